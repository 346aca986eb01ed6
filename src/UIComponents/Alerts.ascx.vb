''' <summary>
''' Keeps the signed-in session alive: its script posts to KeepAlive.aspx for CurrentModule every
''' PingInterval minutes.
''' </summary>
Public Class Alerts
    Inherits System.Web.UI.UserControl

    Public Property CurrentModule As String

    ''' <summary>Minutes between two requests; kept in view state across postbacks.</summary>
    Public Property PingInterval As Integer
        Get
            Return CInt(If(ViewState("PingInterval"), 0))
        End Get
        Set(value As Integer)
            ViewState("PingInterval") = value
        End Set
    End Property
End Class
