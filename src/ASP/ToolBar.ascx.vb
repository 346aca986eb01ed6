Namespace ASP
    ''' <summary>
    ''' This is the compiled class of ~/UIComponents/ToolBar.ascx. Its one control is the bar that
    ''' the base class fills with the buttons.
    ''' </summary>
    Public Class uicomponents_toolbar_ascx
        Inherits Global.UIComponents_ToolBar

        ''' <summary>
        ''' Records the control's app-relative path, which ASP.NET uses to resolve relative URLs
        ''' inside the control.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/UIComponents/ToolBar.ascx"
        End Sub

        ''' <summary>
        ''' Stores the new div in the divToolBar field before returning it, so that the base class's
        ''' OnPreRender can fill its InnerHtml; the class "ToolBar" set here is what Autohide later
        ''' replaces with "ToolBar AutoHide".
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControldivToolBar() As System.Web.UI.HtmlControls.HtmlGenericControl
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("div")
            Me.divToolBar = __ctrl
            __ctrl.ID = "divToolBar"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "ToolBar")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControlTree(ByVal __ctrl As uicomponents_toolbar_ascx)
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf))
            __parser.AddParsedSubObject(Me.__BuildControldivToolBar())
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.__BuildControlTree(Me)
        End Sub
    End Class
End Namespace
