Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports System.Reflection
Imports System.Web
Imports System.Web.UI.HtmlControls

Public Class Casualty_CasualtyHome
    Inherits System.Web.UI.MasterPage

    Protected WithEvents Masterhead As Global.System.Web.UI.WebControls.ContentPlaceHolder
    Protected WithEvents ScriptManager_Master1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents alert1 As Global.ASP.uicomponents_alerts_ascx
    Protected WithEvents hdnIdleTime As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidHideHome As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnPageAutoRefresh As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Carries the current doctor code across postbacks: Page_Load fills it from Session("DoCode")
    ''' only when it is blank, FillHospitalInfo reads it to pick the doctor shown in the header, and
    ''' btnChangeDoctor_ServerClick copies it back into the session.
    ''' </summary>
    Protected WithEvents hdnDocCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents lblHospital As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblHospitalAddress As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblModuleTitle As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents liDashBoard As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents liERList As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents liObservList As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents liBedList As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divHomeMenu As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents hdnIpPageFirstTimeLoad As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnDocSelAll As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents lblCounterName As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblDocName As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents Hidden1 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnNurseSelAll As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents Hidden2 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents divDocSel As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents hdnDocSelClicked As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents lblDocQualification As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblDocSpeciality As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblDocMobile As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents btnChangeDoctor As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents hdnRefStatus As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents divReportMenuSelector As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents Updatepanel_Master1 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents btnCommonProc As Global.System.Web.UI.HtmlControls.HtmlButton
    Protected WithEvents menuContainer As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents ToolBar1 As Global.ASP.uicomponents_toolbar_ascx
    Protected WithEvents DoctorContentPlaceHolder As Global.System.Web.UI.WebControls.ContentPlaceHolder
    Protected WithEvents btnDynamicPageMaster As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents CmbCounter As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

#Region "Page Events"
    ''' <summary>
    ''' Runs the setup only on the first request, because a postback keeps these values in view
    ''' state and hidden fields. hdnDocCode must be seeded before FillHospitalInfo is called, since
    ''' that method reads it to choose the doctor.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objSettingsBLL As New SettingsBLL
        Dim objDoctorSettingsDto As New DoctorSettingsDto
        Dim objHospSetDto As New HospitalSettingsDto

        objHospSetDto = objSettingsBLL.GetHospitalSettings()
        If Not IsPostBack Then

            ' The Boolean True is stored as the text "True", as is hdnDocSelAll below; client
            ' script reads these hidden inputs as strings.
            hdnIpPageFirstTimeLoad.Value = True
            hdnDocSelClicked.Value = ""
            hdnDocSelAll.Value = True
            'Loading Default Settings
            objDoctorSettingsDto = objSettingsBLL.GetDoctorSettings(Session("DoCode"))


            ' A doctor code already posted back is kept, so the session default only fills an
            ' empty field.
            If hdnDocCode.Value.Trim.Length = 0 Then
                hdnDocCode.Value = CStr(Session("DoCode"))
            End If
            FillHospitalInfo()
            LoadMenu()
            LoadSpecificMenu()


            ' Passes the doctor's auto-refresh setting to the page as "Y" or "N".
            If objDoctorSettingsDto.AutoRefresh Then
                hdnPageAutoRefresh.Value = "Y"
            Else
                hdnPageAutoRefresh.Value = "N"
            End If


            Dim objMenuBLL As New Cylaza.Mediware.CAS.Domain.MenuBLL
            Dim dtModl As New DataTable
            ' Only the first row of the module lookup for "CA" is used; with no rows or a null
            ' MODL_NAME, the title keeps its markup text.
            dtModl = objMenuBLL.GetModuleName("CA")
            If dtModl.Rows.Count > 0 Then
                If Not IsDBNull(dtModl.Rows(0)("MODL_NAME")) Then
                    lblModuleTitle.InnerText = dtModl.Rows(0)("MODL_NAME")
                End If
            End If
        End If



    End Sub

#End Region

#Region "Functions"
    ''' <summary>
    ''' Fills the header with the hospital name and address, the current doctor's details and
    ''' counter name, and the doctor picker markup. Any exception is caught and logged with the
    ''' method name and request URL, and labels not yet reached keep their previous text.
    ''' </summary>
    Private Sub FillHospitalInfo()
        Dim objGen As New GenFunction
        Dim objDoctorBLL As New DoctorBLL
        Dim objDoctorDto As New DoctorDto
        Dim objHospDto As New HospitalDto
        Dim objHospitalBLL As New HospitalBLL
        Dim objMultipleHospital As New MultiHospitalBLL
        Dim dtMulHosp As DataTable
        Dim objSpecBLL As New SpecialityBLL
        Dim objSpecDto As New SpecialityDto
        Dim objCriteria As New Criteria
        Dim objHospSetDto As New HospitalSettingsDto
        Dim objSettingsBLL As New SettingsBLL
        Dim doctorMarked As New DataTable

        Try
            ' Takes the first hospital record returned for an empty criteria, and uses its login
            ' validity interval as the alert control's ping interval.
            objHospDto = objHospitalBLL.Retrieve(objCriteria)(0)
            alert1.PingInterval = objHospDto.UserLoginValidityIntervel
            Dim strHospitalAddress As String = ""
            ' For a hospital that is not central, the four address lines are trimmed and joined
            ' with ", ", skipping blank ones. For example, "Main Rd", "", "City", "" gives "Main
            ' Rd, City".
            If objHospDto.CentralHospital = False Then
                lblHospital.InnerText = objHospDto.HospitalName
                If objHospDto.HospitalAddress1.Trim.Length > 0 Then
                    strHospitalAddress = objHospDto.HospitalAddress1.Trim
                End If
                If objHospDto.HospitalAddress2.Trim.Length > 0 Then
                    If strHospitalAddress.Length > 0 Then
                        strHospitalAddress = strHospitalAddress & ", " & objHospDto.HospitalAddress2.Trim
                    Else
                        strHospitalAddress = objHospDto.HospitalAddress2.Trim
                    End If

                End If
                If objHospDto.HospitalAddress3.Trim.Length > 0 Then
                    If strHospitalAddress.Length > 0 Then
                        strHospitalAddress = strHospitalAddress & ", " & objHospDto.HospitalAddress3.Trim
                    Else
                        strHospitalAddress = objHospDto.HospitalAddress3.Trim
                    End If
                End If
                If objHospDto.HospitalAddress4.Trim.Length > 0 Then
                    If strHospitalAddress.Length > 0 Then
                        strHospitalAddress = strHospitalAddress & ", " & objHospDto.HospitalAddress4.Trim
                    Else
                        strHospitalAddress = objHospDto.HospitalAddress4.Trim
                    End If
                End If
            Else
                ' A central hospital instead looks up the multi-hospital row for
                ' Session("HoCode"). Only DBNull columns are skipped here, so an empty column
                ' still adds a ", " separator.
                objCriteria.Clear()
                objCriteria.Add("MH_Code", "=", Session("HoCode").ToString, "")
                dtMulHosp = objMultipleHospital.RetrieveAsDt(objCriteria)
                If Not IsNothing(dtMulHosp) AndAlso dtMulHosp.Rows.Count > 0 Then
                    lblHospital.InnerText = dtMulHosp.Rows(0)("MultiHospitalName")
                    If Not IsDBNull(dtMulHosp.Rows(0)("MultiAddress1")) Then
                        strHospitalAddress = dtMulHosp.Rows(0)("MultiAddress1")
                    End If
                    If Not IsDBNull(dtMulHosp.Rows(0)("MultiAddress2")) Then
                        If strHospitalAddress.Length > 0 Then
                            strHospitalAddress = strHospitalAddress & ", " & dtMulHosp.Rows(0)("MultiAddress2")
                        Else
                            strHospitalAddress = dtMulHosp.Rows(0)("MultiAddress2")
                        End If
                    End If
                    If Not IsDBNull(dtMulHosp.Rows(0)("MultiAddress3")) Then
                        If strHospitalAddress.Length > 0 Then
                            strHospitalAddress = strHospitalAddress & ", " & dtMulHosp.Rows(0)("MultiAddress3")
                        Else
                            strHospitalAddress = dtMulHosp.Rows(0)("MultiAddress3")
                        End If
                    End If
                    If Not IsDBNull(dtMulHosp.Rows(0)("MultiAddress4")) Then
                        If strHospitalAddress.Length > 0 Then
                            strHospitalAddress = strHospitalAddress & ", " & dtMulHosp.Rows(0)("MultiAddress4")
                        Else
                            strHospitalAddress = dtMulHosp.Rows(0)("MultiAddress4")
                        End If
                    End If
                End If
            End If
            ' Removes a trailing comma left by empty parts. For example, "Main Rd, " trims to
            ' "Main Rd," and then to "Main Rd".
            strHospitalAddress = strHospitalAddress.Trim.TrimEnd(",")
            objHospSetDto = objSettingsBLL.GetHospitalSettings()
            ' When HideDrHomePageData is "Y", the address label is left unset and the hidden field
            ' passes "Y" to the client.
            If objHospSetDto.HideDrHomePageData = "Y" Then
                hidHideHome.Value = objHospSetDto.HideDrHomePageData
            Else
                If strHospitalAddress.Length > 0 Then
                    lblHospitalAddress.InnerText = strHospitalAddress
                End If
            End If

            Dim DocCode As String
            DocCode = hdnDocCode.Value
            ' Doctor labels are filled only when hdnDocCode holds a code; otherwise the name label
            ' shows a prompt to set a default doctor.
            If Len(DocCode) > 0 Then
                objCriteria.Clear()
                objCriteria.Add("DoCode", "=", DocCode, "")
                ' Takes the first doctor matching the code. If that entry is Nothing, the labels
                ' fall back to "All" with empty details.
                objDoctorDto = objDoctorBLL.Retrieve(objCriteria)(0)
                If Not objDoctorDto Is Nothing Then
                    lblDocName.InnerText = objDoctorDto.Salutation & " " & StrConv(objDoctorDto.DocName, VbStrConv.ProperCase)
                    lblDocQualification.InnerText = objDoctorDto.DocQualification
                    lblDocMobile.InnerText = objDoctorDto.DocMobile
                    lblDocSpeciality.InnerText = StrConv(objDoctorDto.Speciality, VbStrConv.ProperCase)
                Else
                    lblDocName.InnerText = "All"
                    lblDocQualification.InnerText = ""
                    lblDocMobile.InnerText = ""
                    lblDocSpeciality.InnerText = ""
                End If
                ' The session keeps the displayed doctor name, so it is "All" when no doctor
                ' record was found.
                Session("DocName") = lblDocName.InnerText
                lblCounterName.InnerHtml = CStr(Session("CACounterName"))
            Else
                lblDocName.InnerText = "Default Doctor is not set for this user. Go to settings menu to set it."
            End If

            '----Loading for Doc and Staff Selection
            Dim objSettings As New Cylaza.Mediware.CAS.Domain.SettingsBLL


            Dim strListMarkup As String = ""
            Dim strNick As String = ""
            '***** Doc Db Table
            Dim strSelection As String = ""
            ' Gets the doctors marked for this user and hospital with the "O" flag.
            doctorMarked = objSettings.GetMarkedDoctors(Session("UserCode"), Session("hoCode"), "O", "")
            ' The picker is built only for two or more marked doctors. With one or none, the
            ' picker div is emptied.
            If doctorMarked.Rows.Count > 1 Then
                strListMarkup &= "<span class='DocSelTitle' style='margin-left: 0px;margin-top: 0px;width: 100%;box-sizing: border-box;'>Change Doctor</span> <img id='imgDocClose' src='../Img/whiteclose.png' title='Close' class='BoxClose'><ul>"
                ' "All" is always the first entry, ahead of the doctors sorted by DOC_NAME.
                strListMarkup &= " <li data-docode='All'><a>All</a></li>"

                For Each drw As DataRow In doctorMarked.Select("", "DOC_NAME")
                    ' The row matching the current doctor code gets the Active class, so the
                    ' client can highlight it.
                    If drw("DO_CODE") = DocCode Then
                        strSelection = " class='Active' "
                    Else
                        strSelection = ""
                    End If
                    strListMarkup &= "<li data-docode=" & drw("DO_CODE") & "><a href='#' " & strSelection & " >Dr. " & StrConv(Trim(drw("DOC_NAME")), VbStrConv.ProperCase) & "</a></li>"

                Next
                strListMarkup &= "</ul>"
                divDocSel.InnerHtml = strListMarkup
            Else
                divDocSel.InnerHtml = ""
            End If

        Catch ex As Exception
            ' Logs the method name, message and raw request URL together with the exception.
            objGen.AddToLogFile("Method : " & _
       MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
    ''' <summary>
    ''' Builds the accordion menu HTML and the toolbar buttons from the user's "R" menu rows for
    ''' module "CA". It returns True on success, or False after logging an exception.
    ''' </summary>
    Private Function LoadMenu() As Boolean
        Dim objMenuBLL As New Cylaza.Mediware.CAS.Domain.MenuBLL
        Dim dtMenu As New DataTable
        Dim objmenugroup As Integer
        Dim strMenuItem As New System.Text.StringBuilder
        Dim strUrl As String = ""
        Dim toolBtnCollection As New List(Of ToolBarButton)
        Dim toolbutton As ToolBarButton
        Dim blnReturn As Boolean
        Try

            dtMenu = objMenuBLL.GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "CA", "R", "")
            If dtMenu.Rows.Count > 0 Then
                ' Shows the home menu on the client once the document is ready, but only when the
                ' user has at least one menu row.
                RunScript("$('#divHomeMenu').show();", True)
                strMenuItem.AppendLine("<div class='MenuToolDiv'>")
                strMenuItem.AppendLine("<img src='../img/CommonMenuSeletorWhite.png' style='vertical-align: middle; height: 20px;padding: 5px;'> Menu")
                strMenuItem.AppendLine("</div>")
            End If
            ' Grouping relies on rows arriving ordered by MenuGroupId. A new group opens each time
            ' the id changes from the previous row. For example, ids 3, 3, 5 open group 3, add two
            ' items, close it, then open group 5. Group 5 is closed after the loop.
            For Each drw As DataRow In dtMenu.Select

                If objmenugroup <> drw("MenuGroupId") Then

                    ' objmenugroup starts at 0, so the first group opens without closing a
                    ' previous one.
                    If objmenugroup > 0 Then
                        strMenuItem.AppendLine("</article>")
                        strMenuItem.AppendLine("</div>")
                    End If
                    strMenuItem.AppendLine("<div class='divMenuGroup'>")
                    strMenuItem.AppendLine("<input id='ac-" & drw("MenuGroupId") & "' name='accordion' type='radio' />")
                    strMenuItem.AppendLine("<label class='GroupTitle' for='ac-" & drw("MenuGroupId") & "'>" & drw("MenuGroup") & "</label>")
                    strMenuItem.AppendLine("<article class='ac-medium'>")
                End If


                strUrl = drw("MenuUrl")
                If drw("MenuUrl").ToString.IndexOf("?") > -1 Then
                    strUrl = drw("MenuUrl") & "&"

                Else
                    strUrl = drw("MenuUrl") & "?"
                End If

                ' URLs that already have a query string get "&" and their @Ou_Code, @usercode,
                ' @username and @HoCode placeholders replaced from the session. Other URLs get "?"
                ' and no substitution.
                If drw("MenuUrl").ToString.IndexOf("?") > -1 Then
                    strUrl = drw("MenuUrl") & "&"
                    strUrl = strUrl.Replace("@Ou_Code", Session("OutletCode"))
                    strUrl = strUrl.Replace("@usercode", Session("UserCode"))
                    strUrl = strUrl.Replace("@username", Session("UserName"))
                    strUrl = strUrl.Replace("@HoCode", Session("HoCode"))

                Else
                    strUrl = drw("MenuUrl") & "?"
                End If
                ' Appends the menu, report, group, module and outlet parameters. For example,
                ' "Rpt.aspx?h=@HoCode" with HoCode "H1", MenuId 12, ReportCode 0, group 3 and
                ' module "CA" becomes
                ' "Rpt.aspx?h=H1&Nsubmenuid=12&Submenuid=3&Module=CA&OutletCode=" followed by
                ' Session("CAPHOuCode").
                strUrl = strUrl & "Nsubmenuid=" & drw("MenuId")
                ' The Code parameter is added only for a positive ReportCode.
                If drw("ReportCode") > 0 Then
                    strUrl = strUrl & "&Code=" & drw("ReportCode")
                End If
                strUrl = strUrl & "&Submenuid=" & drw("MenuGroupId")
                strUrl = strUrl & "&Module=" & drw("Module")
                strUrl = strUrl & "&OutletCode=" & Session("CAPHOuCode")

                ' Dynamic report pages are told to run in dynamic mode.
                If drw("MENUURL").ToString.Contains("DynReportForm") Then
                    strUrl &= "&Rtype=Dynamic"
                End If
                ' Each item carries its URL in data-url for client script. It also gets the ExtUrl
                ' class when "exturl" appears in the lowercased URL after its first character.
                strMenuItem.AppendLine("<div id='" & drw("MenuId") & "' data-url='" & strUrl & "' class='SMenu " & IIf(strUrl.ToLower.IndexOf("exturl") > 0, "ExtUrl", "") & "'>" & drw("MenuName") & "</div>")

                ' Rows flagged "Y" also become toolbar buttons, which use the same URL as the menu
                ' item.
                If drw("WMC_TOOLBUTTON") = "Y" Then
                    toolbutton = New ToolBarButton
                    toolbutton.ButtonCaption = drw("MenuName")
                    toolbutton.ButtonUrl = strUrl
                    toolbutton.ButtonId = drw("MenuId")
                    toolbutton.ButtonTooltip = drw("MenuName")
                    toolBtnCollection.Add(toolbutton)
                End If

                objmenugroup = drw("MenuGroupId")
            Next
            ' Closes the last open group, if any row was processed.
            If objmenugroup > 0 Then
                strMenuItem.AppendLine("</article>")
                strMenuItem.AppendLine("</div>")
            End If

            If dtMenu.Rows.Count > 0 Then
                menuContainer.InnerHtml = strMenuItem.ToString
                divHomeMenu.Visible = True

            Else
                ' With no menu rows, the container shows a no-rights message and the home menu is
                ' hidden.
                menuContainer.InnerHtml = "<div style='margin-top:10px;padding-left:10px;font-size:12px;'>There is no menu available for you. You have no rights !<div>"
                divHomeMenu.Visible = False
            End If

            ' The toolbar always receives the list, which is empty when no row is flagged as a
            ' tool button.
            Me.ToolBar1.ToolButtonList = toolBtnCollection

            blnReturn = True
        Catch ex As Exception
            Dim objGen As New GenFunction
            objGen.AddToLogFile("Method : " & _
                                MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            blnReturn = False
        End Try
        Return blnReturn
    End Function
    ''' <summary>
    ''' Registers a client script through the ScriptManager, so it also works on partial postbacks.
    ''' With addScriptTag set, the script is wrapped to run on document ready.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If addScriptTag Then
            Script = "$(document).ready(function() {   " & Script & "});"
        End If
        ' The key combines the time to the second with a random number. ScriptManager ignores a
        ' second block registered with the same type and key, so this lets several calls in one
        ' request all register.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType, DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub
    ''' <summary>
    ''' Reads the user's "S" menu rows for module "CA" and checks each for the "OPLIST" unique id.
    ''' It returns True when no exception occurs, or False after logging one.
    ''' </summary>
    Private Function LoadSpecificMenu() As Boolean
        Dim objMenuBLL As New Cylaza.Mediware.CAS.Domain.MenuBLL
        Dim dtEvents As New DataTable
        Dim blnReturn As Boolean
        Try
            dtEvents = objMenuBLL.GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "CA", "S", "")
            If dtEvents.Rows.Count > 0 Then
                For Each drw As DataRow In dtEvents.Select
                    If drw("CMENU_UNIQUEID") = "OPLIST" Then


                    End If
                Next
            End If
            blnReturn = True
        Catch ex As Exception
            Dim objGen As New GenFunction
            objGen.AddToLogFile("Method : " & _
                                MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            blnReturn = False
        End Try
        Return blnReturn
    End Function

#End Region

    ''' <summary>
    ''' Rebuilds the header from the hdnDocCode value posted by the client before saving it. The
    ''' session default doctor is replaced only when the posted code is not blank.
    ''' </summary>
    Protected Sub btnChangeDoctor_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChangeDoctor.ServerClick
        Call FillHospitalInfo()
        If hdnDocCode.Value.Trim.Length > 0 Then
            Session("DoCode") = hdnDocCode.Value
        End If

    End Sub
End Class
