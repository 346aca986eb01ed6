' Stand-in for the hospital system's sign-in, which is not part of this code. It takes a user
' code, looks the user up in the database, fills the session keys that the casualty pages read
' (the counter keys start empty) and opens the example page; it refuses an unknown user.
Imports Cylaza.Mediware.CAS.Core

Public Class SignIn
    Inherits System.Web.UI.Page

    Protected lblMessage As System.Web.UI.WebControls.Label

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If String.IsNullOrEmpty(Request("UserCode")) Then Return
        Dim dtUser As DataTable = DataAccess.GetDataTable("SELECT * FROM users WHERE usercode = @p0", Nothing, Request("UserCode"))
        If dtUser.Rows.Count = 0 Then
            Response.StatusCode = 403
            lblMessage.Text = "Unknown user."
            Return
        End If
        For Each strKey As String In {"UserCode", "UserName", "UserRealName", "Designation", "DoCode", "HoCode", "OutletCode", "CAPHOuCode"}
            Session(strKey) = dtUser.Rows(0)(strKey)
        Next
        Session("CACounterCode") = ""
        Session("CACounterName") = ""
        Response.Redirect("~/Casualty/Home.aspx")
    End Sub
End Class
