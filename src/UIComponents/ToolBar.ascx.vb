''' <summary>A button of the toolbar; it lives in view state, so it is serializable.</summary>
<Serializable()> _
Public Class ToolBarButton
    Public Property ButtonId As String
    Public Property ButtonCaption As String
    Public Property ButtonUrl As String
    Public Property ButtonTooltip As String
End Class

''' <summary>
''' The toolbar: a button for each of ToolButtonList, which opens its URL as a menu item does.
''' ShowCaption writes the captions; Autohide shows the bar faded until the pointer is on it.
''' </summary>
Public Class UIComponents_ToolBar
    Inherits System.Web.UI.UserControl

    Protected WithEvents divToolBar As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    Public Property Autohide As Boolean
    Public Property ShowCaption As Boolean

    ''' <summary>Kept in view state, so the buttons stay after a postback.</summary>
    Public Property ToolButtonList As List(Of ToolBarButton)
        Get
            Return If(CType(ViewState("ToolButtonList"), List(Of ToolBarButton)), New List(Of ToolBarButton))
        End Get
        Set(value As List(Of ToolBarButton))
            ViewState("ToolButtonList") = value
        End Set
    End Property

    Protected Overrides Sub OnPreRender(ByVal e As System.EventArgs)
        MyBase.OnPreRender(e)
        Dim strButtons As New System.Text.StringBuilder
        For Each btn As ToolBarButton In ToolButtonList
            strButtons.Append("<a id='" & Me.ClientID & "_" & btn.ButtonId & "' class='ToolButton' data-url='" & btn.ButtonUrl & "' title='" & btn.ButtonTooltip & "'>" & If(ShowCaption, btn.ButtonCaption, "") & "</a>")
        Next
        divToolBar.InnerHtml = strButtons.ToString
        If Autohide Then divToolBar.Attributes("class") = "ToolBar AutoHide"
    End Sub
End Class
