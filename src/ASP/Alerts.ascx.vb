Namespace ASP
    ''' <summary>
    ''' This is the compiled class of ~/UIComponents/Alerts.ascx. It renders the keep-alive script
    ''' with the control's module and interval through a render delegate.
    ''' </summary>
    Public Class uicomponents_alerts_ascx
        Inherits Global.Alerts

        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/UIComponents/Alerts.ascx"
        End Sub

        ''' <summary>
        ''' The interval is written in milliseconds: PingInterval is in minutes.
        ''' </summary>
        Private Sub __Render__control1(ByVal __w As System.Web.UI.HtmlTextWriter, ByVal parameterContainer As System.Web.UI.Control)
            __w.Write(vbCrLf & "<script type=""text/javascript"">" & vbCrLf & "    setInterval(function () { $.post('")
            __w.Write(Me.ResolveUrl("~/UIComponents/KeepAlive.aspx"))
            __w.Write("?Module=")
            __w.Write(Me.CurrentModule)
            __w.Write("'); }, ")
            __w.Write(Me.PingInterval * 60000)
            __w.Write(");" & vbCrLf & "</script>" & vbCrLf)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetRenderMethodDelegate(New System.Web.UI.RenderMethod(AddressOf Me.__Render__control1))
        End Sub
    End Class
End Namespace
