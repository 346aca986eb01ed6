Imports Cylaza.Mediware.CAS.Core

''' <summary>
''' The casualty module's requests from script (~/Casualty/CAAjaxRequest.aspx?ReqType=...):
''' CA_LoadCACounter gives the counters of hospital MHCODE as JSON; CA_SetCACounter stores the
''' counter CounterCode of the session's hospital in the session and gives its name.
''' </summary>
Public Class CAAjaxRequest
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Select Case Request("ReqType")
            Case "CA_LoadCACounter"
                Dim dtCounter As DataTable = DataAccess.GetDataTable("SELECT counter_code, counter_name FROM cacounter WHERE mh_code = @p0 ORDER BY counter_name", Nothing, CStr(Request("MHCODE")))
                Response.ContentType = "application/json"
                Response.Write(New System.Web.Script.Serialization.JavaScriptSerializer().Serialize(
                    dtCounter.Rows.Cast(Of DataRow).Select(Function(r) New With {.Code = r("counter_code"), .Name = r("counter_name")})))
            Case "CA_SetCACounter"
                Dim dtCounter As DataTable = DataAccess.GetDataTable("SELECT counter_code, counter_name FROM cacounter WHERE counter_code = @p0 AND mh_code = @p1", Nothing, CStr(Request("CounterCode")), CStr(Session("HoCode")))
                If dtCounter.Rows.Count > 0 Then
                    Session("CACounterCode") = dtCounter.Rows(0)("counter_code")
                    Session("CACounterName") = dtCounter.Rows(0)("counter_name")
                    Response.Write(Session("CACounterName"))
                End If
        End Select
        Response.End()
    End Sub
End Class
