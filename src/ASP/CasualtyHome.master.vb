' Builds the control tree and output of the casualty module's master page: a head placeholder,
' then a form that holds a script manager, hidden fields, headings, menu items, an update panel, a
' toolbar, a doctor content placeholder and a counter drop-down. FrameworkInitialize points at the
' shared string resource and calls __BuildControlTree, which calls __BuildControlMasterhead and
' __BuildControlform1; each builder creates one control, stores it in an inherited field, sets its
' ID and attributes, and returns it for its parent to add. Rendering is done by delegates that
' write fixed markup, session values and slices of the string resource between child controls
' taken by position, so each parent's add order must match the indexes in its render method. The
' string resource is read by the first instance into a Shared field and reused by every later
' instance in the application domain.
Imports CylazaFx40.Sysatro.CAS.Domain

Namespace ASP
    ''' <summary>
    ''' Every control field assigned below (Masterhead, form1, CmbCounter, Updatepanel_Master1 and
    ''' the rest) is declared in Casualty_CasualtyHome, so code in that class sees the same
    ''' instances that are built and rendered here.
    ''' </summary>
    Public Class casualty_casualtyhome_master
        Inherits Global.Casualty_CasualtyHome

        ''' <summary>
        ''' Holds the template for the Masterhead region. It can be set through Template_Masterhead,
        ''' and __BuildControlMasterhead replaces it from ContentTemplates. When it is Nothing the
        ''' region gets only default whitespace.
        ''' </summary>
        Private __Template_Masterhead As System.Web.UI.ITemplate
        ''' <summary>
        ''' Holds the template for the doctor region. It follows the same rules as
        ''' __Template_Masterhead, and __BuildControlDoctorContentPlaceHolder reads and writes it.
        ''' </summary>
        Private __Template_DoctorContentPlaceHolder As System.Web.UI.ITemplate
        ''' <summary>
        ''' __initialized and __stringResource are Shared, so they belong to the type rather than to
        ''' one request's instance and outlive each page.
        ''' </summary>
        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object

        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub New()
            MyBase.New()
            ' Records which .master file, relative to the application root, this class renders.
            Me.AppRelativeVirtualPath = "~/Casualty/CasualtyHome.master"
            ' Only the first instance reads the resource, and later instances go straight to
            ' registering placeholders. The flag is set after the read, so a read that throws
            ' leaves it False and the next instance tries again.
            If Not __initialized Then
                __stringResource = Me.ReadStringResource()
                __initialized = True
            End If
            ' These are the two regions content pages can fill. Their templates are looked up by
            ' ID in __BuildControlMasterhead and __BuildControlDoctorContentPlaceHolder.
            Me.ContentPlaceHolders.Add("masterhead")
            Me.ContentPlaceHolders.Add("doctorcontentplaceholder")
        End Sub

        ''' <summary>
        ''' TemplateInstance.Single tells the framework the template is instantiated once, so
        ''' controls inside it can be exposed as fields. TemplateContainer names MasterPage as the
        ''' naming and binding container of its contents.
        ''' </summary>
        <System.Web.UI.TemplateContainer(GetType(System.Web.UI.MasterPage)), System.Web.UI.TemplateInstanceAttribute(System.Web.UI.TemplateInstance.Single)> _
        Public Overridable Property Template_Masterhead() As System.Web.UI.ITemplate
            Get
                Return Me.__Template_Masterhead
            End Get
            Set(value As System.Web.UI.ITemplate)
                Me.__Template_Masterhead = value
            End Set
        End Property

        ''' <summary>
        ''' The attributes mean the same as on Template_Masterhead; only the backing field differs.
        ''' </summary>
        <System.Web.UI.TemplateContainer(GetType(System.Web.UI.MasterPage)), System.Web.UI.TemplateInstanceAttribute(System.Web.UI.TemplateInstance.Single)> _
        Public Overridable Property Template_DoctorContentPlaceHolder() As System.Web.UI.ITemplate
            Get
                Return Me.__Template_DoctorContentPlaceHolder
            End Get
            Set(value As System.Web.UI.ITemplate)
                Me.__Template_DoctorContentPlaceHolder = value
            End Set
        End Property

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlMasterhead() As System.Web.UI.WebControls.ContentPlaceHolder
            ' The field is assigned before the ID so the inherited Masterhead field refers to this
            ' placeholder from the moment it exists.
            Dim __ctrl As New System.Web.UI.WebControls.ContentPlaceHolder()
            Me.Masterhead = __ctrl
            __ctrl.ID = "Masterhead"
            ' ContentTemplates is keyed by placeholder ID and comes from the attached content
            ' page. When it is Nothing, any template already stored through Template_Masterhead is
            ' kept.
            If Me.ContentTemplates IsNot Nothing Then
                ' When ContentTemplates exists but has no "Masterhead" entry, the lookup gives
                ' Nothing and overwrites any template set earlier through the property.
                Me.__Template_Masterhead = CType(Me.ContentTemplates("Masterhead"), System.Web.UI.ITemplate)
            End If
            ' With a template, its controls are instantiated inside the placeholder. Without one,
            ' the placeholder gets a line break and four spaces, the default content of the
            ' region.
            If Me.__Template_Masterhead IsNot Nothing Then
                Me.InstantiateInContentPlaceHolder(__ctrl, Me.__Template_Masterhead)
            Else
                Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
                __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "    "))
            End If
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlScriptManager_Master1() As System.Web.UI.ScriptManager
            ' The script manager is child 0 of form1 and renders first, ahead of the UpdatePanel
            ' at index 13, which needs a ScriptManager on the page.
            Dim __ctrl As New System.Web.UI.ScriptManager()
            Me.ScriptManager_Master1 = __ctrl
            __ctrl.ID = "ScriptManager_Master1"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlalert1() As uicomponents_alerts_ascx
            Dim __ctrl As New uicomponents_alerts_ascx()
            Me.alert1 = __ctrl
            ' The user control is tied to the page with InitializeAsUserControl before its ID and
            ' CurrentModule are set. CurrentModule receives "CA", the same prefix used by the
            ' CACounterName and CACounterCode session keys read in __Render__control1.
            __ctrl.InitializeAsUserControl(Me.Page)
            __ctrl.ID = "alert1"
            __ctrl.CurrentModule = "CA"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlhdnIdleTime() As System.Web.UI.HtmlControls.HtmlInputHidden
            ' hdnIdleTime and hidHideHome start with an explicit empty Value. hdnPageAutoRefresh
            ' and hdnDocCode below leave Value unset, so whatever view state or postback data
            ' restores is all they carry.
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            Me.hdnIdleTime = __ctrl
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnIdleTime"
            __ctrl.Value = ""
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlhidHideHome() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            Me.hidHideHome = __ctrl
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hidHideHome"
            __ctrl.Value = ""
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlhdnPageAutoRefresh() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            Me.hdnPageAutoRefresh = __ctrl
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnPageAutoRefresh"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlhdnDocCode() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            Me.hdnDocCode = __ctrl
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnDocCode"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControllblHospital() As System.Web.UI.HtmlControls.HtmlGenericControl
            ' The heading's only child is the literal "Hospital Name", which is default text.
            ' Setting InnerText or InnerHtml on lblHospital replaces that child.
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("h1")
            Me.lblHospital = __ctrl
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "HospName")
            __ctrl.ID = "lblHospital"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "margin:0px; margin-top: 5px;")
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                Hospital Name"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControllblHospitalAddress() As System.Web.UI.HtmlControls.HtmlGenericControl
            ' Visible is set explicitly to True. The negative top margin in the style pulls this
            ' heading up under the hospital name, and its literal child is placeholder address
            ' text until something replaces it.
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("h2")
            Me.lblHospitalAddress = __ctrl
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "HospAddress")
            __ctrl.ID = "lblHospitalAddress"
            __ctrl.Visible = True
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "margin-left: 10px;" & vbCrLf & "                margin-top: -14px;")
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                Address, City, State. 38245385"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControllblModuleTitle() As System.Web.UI.HtmlControls.HtmlGenericControl
            ' The module title defaults to "Casualty". Its class and style are set after the ID,
            ' unlike the two headings above, which has no effect on the output.
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("h1")
            Me.lblModuleTitle = __ctrl
            __ctrl.ID = "lblModuleTitle"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "ModuleName")
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "")
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                Casualty"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlliDashBoard() As System.Web.UI.HtmlControls.HtmlGenericControl
            ' Each menu item is a server-side li whose anchor is plain literal markup with href
            ' "#". Only the li is reachable from server code; the anchor ids (mnuDashBoard and the
            ' rest) are for client script.
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("li")
            Me.liDashBoard = __ctrl
            __ctrl.ID = "liDashBoard"
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("<a href=""#"" id=""mnuDashBoard"">Dash Board</a>"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlliERList() As System.Web.UI.HtmlControls.HtmlGenericControl
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("li")
            Me.liERList = __ctrl
            __ctrl.ID = "liERList"
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("<a href=""#"" id=""mnuERList"">Out-Patients</a>"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlliObservList() As System.Web.UI.HtmlControls.HtmlGenericControl
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("li")
            Me.liObservList = __ctrl
            __ctrl.ID = "liObservList"
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("<a href=""#"" id=""mnuObservList"">Observations</a>"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlliBedList() As System.Web.UI.HtmlControls.HtmlGenericControl
            ' The li ID is liBedList but its anchor id is mnuBedStatusList, so script must look up
            ' the latter.
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("li")
            Me.liBedList = __ctrl
            __ctrl.ID = "liBedList"
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("<a href=""#"" id=""mnuBedStatusList"">Bed Status</a>"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControldivHomeMenu() As System.Web.UI.HtmlControls.HtmlGenericControl
            ' This builder and those down to divReportMenuSelector serve the UpdatePanel's content
            ' template. Each sets TemplateControl to this master page because these controls are
            ' created inside a template rather than directly under the page.
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("div")
            Me.divHomeMenu = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "divHomeMenu"
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    <img src=""../img/CommonMenuSeletorWhite.png"" style=""vertical-align: middle; height: 20px;" & vbCrLf & "                        padding-right: 5px;"">Menu"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlhdnIpPageFirstTimeLoad() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            Me.hdnIpPageFirstTimeLoad = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnIpPageFirstTimeLoad"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlhdnDocSelAll() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            Me.hdnDocSelAll = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnDocSelAll"
            Return __ctrl
        End Function

        ''' <summary>
        ''' The span starts with "Select Counter" and calls the client function loadCaCounter on
        ''' click. The startup script in __Render__control1 writes the session counter name into an
        ''' element with id lblCounterName when that name is non-empty.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControllblCounterName() As System.Web.UI.HtmlControls.HtmlGenericControl
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("span")
            Me.lblCounterName = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "lblCounterName"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "DropDownPanel")
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("title", "Current counter. Click here to change counter")
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("onclick", "loadCaCounter();")
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "margin-left:10px;")
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("Select Counter"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControllblDocName() As System.Web.UI.HtmlControls.HtmlGenericControl
            ' No child is added, so the span renders empty until its content is set.
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("span")
            Me.lblDocName = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "DropDownPanel")
            __ctrl.ID = "lblDocName"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "margin-left: 10px;font-weight: bold;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlHidden1() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            Me.Hidden1 = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "Hidden1"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlhdnNurseSelAll() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            Me.hdnNurseSelAll = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnNurseSelAll"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlHidden2() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            Me.Hidden2 = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "Hidden2"
            Return __ctrl
        End Function

        ''' <summary>
        ''' The only child is whitespace, so the panel is an empty shell with a shadow class and a
        ''' red left border; its content must come from code that fills divDocSel.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControldivDocSel() As System.Web.UI.HtmlControls.HtmlGenericControl
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("div")
            Me.divDocSel = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "divDocSel"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "LGShadow")
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "left: 9px; border-left: 2px solid red;")
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlhdnDocSelClicked() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            Me.hdnDocSelClicked = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hdnDocSelClicked"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControllblDocQualification() As System.Web.UI.HtmlControls.HtmlGenericControl
            ' lblDocQualification, lblDocSpeciality and lblDocMobile start empty and carry only
            ' CSS classes, so they render as empty spans unless filled.
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("span")
            Me.lblDocQualification = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "DocEducation")
            __ctrl.ID = "lblDocQualification"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControllblDocSpeciality() As System.Web.UI.HtmlControls.HtmlGenericControl
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("span")
            Me.lblDocSpeciality = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "Speciality")
            __ctrl.ID = "lblDocSpeciality"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControllblDocMobile() As System.Web.UI.HtmlControls.HtmlGenericControl
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("span")
            Me.lblDocMobile = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "DocMobile")
            __ctrl.ID = "lblDocMobile"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlbtnChangeDoctor() As System.Web.UI.HtmlControls.HtmlInputButton
            ' The button renders with display: none, so it stays hidden until its style is
            ' changed. Value supplies its caption, "Change Doctor".
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputButton()
            Me.btnChangeDoctor = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnChangeDoctor"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "display: none")
            __ctrl.Value = "Change Doctor"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlhdnRefStatus() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputHidden()
            Me.hdnRefStatus = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "hdnRefStatus"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControldivReportMenuSelector() As System.Web.UI.HtmlControls.HtmlGenericControl
            ' This div is child 15 of the panel template, the last one, and renders after the
            ' server date and time.
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("div")
            Me.divReportMenuSelector = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "divReportMenuSelector"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "CommonMenuSelector LGBorder LGShadow ac-container")
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    Menu area" & vbCrLf & "                "))
            Return __ctrl
        End Function

        ''' <summary>
        ''' The CompiledTemplateBuilder calls this each time the UpdatePanel instantiates its
        ''' content template, passing the template container as __ctrl. Sixteen children go in at
        ''' indexes 0 to 15 in this order, and __Render__control2 renders them by those indexes, so
        ''' inserting, removing or reordering a line here shifts every later index there.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control2(ByVal __ctrl As System.Web.UI.Control)
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            __parser.AddParsedSubObject(Me.__BuildControldivHomeMenu())
            __parser.AddParsedSubObject(Me.__BuildControlhdnIpPageFirstTimeLoad())
            __parser.AddParsedSubObject(Me.__BuildControlhdnDocSelAll())
            __parser.AddParsedSubObject(Me.__BuildControllblCounterName())
            __parser.AddParsedSubObject(Me.__BuildControllblDocName())
            __parser.AddParsedSubObject(Me.__BuildControlHidden1())
            __parser.AddParsedSubObject(Me.__BuildControlhdnNurseSelAll())
            __parser.AddParsedSubObject(Me.__BuildControlHidden2())
            __parser.AddParsedSubObject(Me.__BuildControldivDocSel())
            __parser.AddParsedSubObject(Me.__BuildControlhdnDocSelClicked())
            __parser.AddParsedSubObject(Me.__BuildControllblDocQualification())
            __parser.AddParsedSubObject(Me.__BuildControllblDocSpeciality())
            __parser.AddParsedSubObject(Me.__BuildControllblDocMobile())
            __parser.AddParsedSubObject(Me.__BuildControlbtnChangeDoctor())
            __parser.AddParsedSubObject(Me.__BuildControlhdnRefStatus())
            __parser.AddParsedSubObject(Me.__BuildControldivReportMenuSelector())
            ' The render delegate replaces normal child rendering, so the markup between children
            ' is written as text by __Render__control2 rather than held as literal controls.
            __ctrl.SetRenderMethodDelegate(New System.Web.UI.RenderMethod(AddressOf Me.__Render__control2))
        End Sub

        ''' <summary>
        ''' Writes the panel content in a fixed order: child controls by index with fixed markup
        ''' between them, then a user info block built from session values, then the server date and
        ''' time, then the report menu selector. A child left out of this method is built but never
        ''' rendered.
        ''' </summary>
        Private Sub __Render__control2(ByVal __w As System.Web.UI.HtmlTextWriter, ByVal parameterContainer As System.Web.UI.Control)
            __w.Write(vbCrLf & "                ")
            parameterContainer.Controls(0).RenderControl(__w)
            ' divIndROP exists only as written markup, with no server control behind it, so only
            ' client script can reach it.
            __w.Write(vbCrLf & "                <div id=""divIndROP"" class=""LGShadow LGBorder"" style=""display: none;""></div> " & vbCrLf & "                ")
            parameterContainer.Controls(1).RenderControl(__w)
            __w.Write(vbCrLf & "                ")
            parameterContainer.Controls(2).RenderControl(__w)
            __w.Write(vbCrLf & "                <div style=""display: inline-block;margin-top: 3px;"">" & vbCrLf & "                ")
            parameterContainer.Controls(3).RenderControl(__w)
            __w.Write(vbCrLf & "                    </div>" & vbCrLf & "                    <span class=""Spacer""></span>" & vbCrLf & "                ")
            parameterContainer.Controls(4).RenderControl(__w)
            __w.Write(vbCrLf & "                ")
            parameterContainer.Controls(5).RenderControl(__w)
            __w.Write(vbCrLf & "                ")
            parameterContainer.Controls(6).RenderControl(__w)
            __w.Write(vbCrLf & "                ")
            parameterContainer.Controls(7).RenderControl(__w)
            __w.Write(vbCrLf & "                " & vbCrLf & "                <span class=""Spacer""></span>" & vbCrLf & "                ")
            parameterContainer.Controls(8).RenderControl(__w)
            __w.Write(vbCrLf & "                ")
            parameterContainer.Controls(9).RenderControl(__w)
            __w.Write(vbCrLf & "                ")
            parameterContainer.Controls(10).RenderControl(__w)
            __w.Write(vbCrLf & "                <span class=""Spacer""></span>" & vbCrLf & "                ")
            parameterContainer.Controls(11).RenderControl(__w)
            __w.Write("<span class=""Spacer""></span>" & vbCrLf & "                ")
            parameterContainer.Controls(12).RenderControl(__w)
            __w.Write(vbCrLf & "                ")
            parameterContainer.Controls(13).RenderControl(__w)
            __w.Write(vbCrLf & "                <div id=""DivUserInfo"" style=""margin-top:3px;"">" & vbCrLf & "                    ")
            parameterContainer.Controls(14).RenderControl(__w)
            ' Resource slice 0 to 100 is written between hdnRefStatus (child 14) and the user
            ' name.
            Me.WriteUTF8ResourceString(__w, 0, 100, True)
            ' Shows UserRealName when its trimmed text is non-empty, otherwise UserName, in proper
            ' case. For example, a real name of "  " trims to length 0, so UserName is shown, and
            ' "ward CLERK" becomes "Ward Clerk". IIf evaluates both session lookups before it
            ' chooses.
            __w.Write(StrConv(CStr(IIf(Me.Session("UserRealName").ToString().Trim().Length > 0, Me.Session("UserRealName"), Me.Session("UserName"))), VbStrConv.ProperCase))
            __w.Write("</span><br />" & vbCrLf & "                            <span class=""TextNormal"">" & vbCrLf & "                                ")
            ' Designation is proper-cased the same way, with no fallback value.
            __w.Write(StrConv(CStr(Me.Session("Designation")), VbStrConv.ProperCase))
            ' Slice 100 to 204 sits between the designation and a second copy of the same
            ' display-name expression.
            Me.WriteUTF8ResourceString(__w, 100, 104, True)
            __w.Write(StrConv(CStr(IIf(Me.Session("UserRealName").ToString().Trim().Length > 0, Me.Session("UserRealName"), Me.Session("UserName"))), VbStrConv.ProperCase))
            __w.Write("</span>" & vbCrLf & "                </div>" & vbCrLf & "                <div id=""DivServerTime"">" & vbCrLf & "                    <span id=""spnServerDate"" class=""ServerDate"">" & vbCrLf & "                        ")
            ' The date and time come from the server clock and use the invariant culture, so day
            ' and month names are English whatever the request culture. "dd dddd, MMM yyyy" gives
            ' a two-digit day, the full day name, the short month name and a four-digit year.
            __w.Write(DateTime.Today.ToString("dd dddd, MMM yyyy", System.Globalization.CultureInfo.InvariantCulture))
            __w.Write("</span>" & vbCrLf & "                    <span id=""spnServerTime"" class=""ServerTime"">" & vbCrLf & "                        ")
            ' "hh:mm tt" is a 12-hour clock with AM or PM, so 14:05 renders as 02:05 PM and 00:30
            ' as 12:30 AM.
            __w.Write(DateTime.Now.ToString("hh:mm tt", System.Globalization.CultureInfo.InvariantCulture))
            ' Slice 204 to 321 lies between the time and the report menu selector.
            Me.WriteUTF8ResourceString(__w, 204, 117, True)
            parameterContainer.Controls(15).RenderControl(__w)
            __w.Write(vbCrLf & "            ")
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlUpdatepanel_Master1() As System.Web.UI.UpdatePanel
            Dim __ctrl As New System.Web.UI.UpdatePanel()
            Me.Updatepanel_Master1 = __ctrl
            ' The content template is built only when the panel instantiates it, so none of the
            ' sixteen panel children exist when this method returns. Only the Updatepanel_Master1
            ' field is set at this point.
            __ctrl.ContentTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf Me.__BuildControl__control2))
            __ctrl.ID = "Updatepanel_Master1"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlbtnCommonProc() As System.Web.UI.HtmlControls.HtmlButton
            ' A hidden server button with only whitespace inside. It is child 14 of form1 and sits
            ' inside DivDashBoardInfo after the update panel.
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlButton()
            Me.btnCommonProc = __ctrl
            __ctrl.ID = "btnCommonProc"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "display: none;")
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "        "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlmenuContainer() As System.Web.UI.HtmlControls.HtmlGenericControl
            ' An empty section (child 15) rendered inside divLeftMenu, which is written as 20%
            ' wide and floated left.
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlGenericControl("section")
            Me.menuContainer = __ctrl
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "ac-container")
            __ctrl.ID = "menuContainer"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "margin-top: 0px;")
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & vbTab & vbTab))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlToolBar1() As uicomponents_toolbar_ascx
            Dim __ctrl As New uicomponents_toolbar_ascx()
            Me.ToolBar1 = __ctrl
            ' As with alert1, the control is initialised with the page before Autohide and
            ' ShowCaption are set.
            __ctrl.InitializeAsUserControl(Me.Page)
            __ctrl.ID = "ToolBar1"
            __ctrl.Autohide = True
            __ctrl.ShowCaption = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlDoctorContentPlaceHolder() As System.Web.UI.WebControls.ContentPlaceHolder
            ' Uses the same template lookup and whitespace fallback as __BuildControlMasterhead,
            ' keyed by "DoctorContentPlaceHolder". Because it is added inside form1 after the
            ' toolbar, content that pages put here renders within the form.
            Dim __ctrl As New System.Web.UI.WebControls.ContentPlaceHolder()
            Me.DoctorContentPlaceHolder = __ctrl
            __ctrl.ID = "DoctorContentPlaceHolder"
            If Me.ContentTemplates IsNot Nothing Then
                Me.__Template_DoctorContentPlaceHolder = CType(Me.ContentTemplates("DoctorContentPlaceHolder"), System.Web.UI.ITemplate)
            End If
            If Me.__Template_DoctorContentPlaceHolder IsNot Nothing Then
                Me.InstantiateInContentPlaceHolder(__ctrl, Me.__Template_DoctorContentPlaceHolder)
            Else
                Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
                __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "    "))
            End If
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlbtnDynamicPageMaster() As System.Web.UI.HtmlControls.HtmlInputButton
            ' A hidden button (child 18) with no caption and no children, rendered just after the
            ' iframeForDynamicPage markup.
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlInputButton()
            Me.btnDynamicPageMaster = __ctrl
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.ID = "btnDynamicPageMaster"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "display: none")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control4() As System.Web.UI.WebControls.ListItem
            ' The default item has only Text set. With no Value, a ListItem's value falls back to
            ' its text, so this entry posts "----Select----".
            Dim __ctrl As New System.Web.UI.WebControls.ListItem()
            __ctrl.Text = "----Select----"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control3(ByVal __ctrl As System.Web.UI.WebControls.ListItemCollection)
            ' Adds the single default entry, so the list always starts with exactly one item
            ' before anything else fills it.
            Dim __item As System.Web.UI.WebControls.ListItem = Me.__BuildControl__control4()
            __ctrl.Add(__item)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCmbCounter() As System.Web.UI.WebControls.DropDownList
            Dim __ctrl As New System.Web.UI.WebControls.DropDownList()
            Me.CmbCounter = __ctrl
            ' The skin is applied before the properties below, so the explicit class and the
            ' 181-pixel width override what the page's skin sets for a DropDownList.
            __ctrl.ApplyStyleSheetSkin(Me.Page)
            __ctrl.ID = "CmbCounter"
            CType(__ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("class", "chooseCombo")
            __ctrl.Width = New System.Web.UI.WebControls.Unit(181.0R, System.Web.UI.WebControls.UnitType.Pixel)
            Me.__BuildControl__control3(__ctrl.Items)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlform1() As System.Web.UI.HtmlControls.HtmlForm
            Dim __ctrl As New System.Web.UI.HtmlControls.HtmlForm()
            Me.form1 = __ctrl
            __ctrl.ID = "form1"
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            ' Twenty children go in at indexes 0 to 19. Each builder runs inline, so a child's own
            ' subtree is complete before it is added. __Renderform1 uses positions, not IDs, so
            ' reordering these lines puts children in the wrong places within the fixed markup
            ' without any error.
            __parser.AddParsedSubObject(Me.__BuildControlScriptManager_Master1())
            __parser.AddParsedSubObject(Me.__BuildControlalert1())
            __parser.AddParsedSubObject(Me.__BuildControlhdnIdleTime())
            __parser.AddParsedSubObject(Me.__BuildControlhidHideHome())
            __parser.AddParsedSubObject(Me.__BuildControlhdnPageAutoRefresh())
            __parser.AddParsedSubObject(Me.__BuildControlhdnDocCode())
            __parser.AddParsedSubObject(Me.__BuildControllblHospital())
            __parser.AddParsedSubObject(Me.__BuildControllblHospitalAddress())
            __parser.AddParsedSubObject(Me.__BuildControllblModuleTitle())
            __parser.AddParsedSubObject(Me.__BuildControlliDashBoard())
            __parser.AddParsedSubObject(Me.__BuildControlliERList())
            __parser.AddParsedSubObject(Me.__BuildControlliObservList())
            __parser.AddParsedSubObject(Me.__BuildControlliBedList())
            __parser.AddParsedSubObject(Me.__BuildControlUpdatepanel_Master1())
            __parser.AddParsedSubObject(Me.__BuildControlbtnCommonProc())
            __parser.AddParsedSubObject(Me.__BuildControlmenuContainer())
            __parser.AddParsedSubObject(Me.__BuildControlToolBar1())
            __parser.AddParsedSubObject(Me.__BuildControlDoctorContentPlaceHolder())
            __parser.AddParsedSubObject(Me.__BuildControlbtnDynamicPageMaster())
            __parser.AddParsedSubObject(Me.__BuildControlCmbCounter())
            __ctrl.SetRenderMethodDelegate(New System.Web.UI.RenderMethod(AddressOf Me.__Renderform1))
            Return __ctrl
        End Function

        ''' <summary>
        ''' This uses the same positional rule as the panel, following the add order in __BuildControlform1.
        ''' 0 is the script manager, 2 to 5 are the hidden fields, 6 to 8 are the hospital and
        ''' module headings, 9 to 12 are the menu items, 13 is the update panel, 17 is the doctor
        ''' placeholder and 19 is the counter list.
        ''' </summary>
        Private Sub __Renderform1(ByVal __w As System.Web.UI.HtmlTextWriter, ByVal parameterContainer As System.Web.UI.Control)
            __w.Write(vbCrLf & "    ")
            parameterContainer.Controls(0).RenderControl(__w)
            __w.Write(vbCrLf & "    ")
            parameterContainer.Controls(1).RenderControl(__w)
            ' Slice 321 to 355 is written between alert1 and the first hidden field.
            Me.WriteUTF8ResourceString(__w, 321, 34, True)
            parameterContainer.Controls(2).RenderControl(__w)
            __w.Write(vbCrLf & "        ")
            parameterContainer.Controls(3).RenderControl(__w)
            __w.Write(vbCrLf & "        ")
            parameterContainer.Controls(4).RenderControl(__w)
            __w.Write(vbCrLf & "        ")
            parameterContainer.Controls(5).RenderControl(__w)
            __w.Write(vbCrLf & "        <div id=""DivProductLogo"">" & vbCrLf & "            <img src=""../Img/")
            ' The logo file name comes from AssemblyInfo and is appended to the ../Img/ path
            ' inside the src attribute, so it must be a bare file name relative to that folder.
            __w.Write(Global.AssemblyInfo.GetProductLogo())
            __w.Write(""" id=""imgProdLogo"" style=""height: 57px; padding: 3px 8px;""" & vbCrLf & "                border=""0"" />" & vbCrLf & "        </div>" & vbCrLf & "        <div id=""DivHospitalInfo"">" & vbCrLf & "            ")
            parameterContainer.Controls(6).RenderControl(__w)
            __w.Write(vbCrLf & "            ")
            parameterContainer.Controls(7).RenderControl(__w)
            __w.Write(vbCrLf & "            ")
            parameterContainer.Controls(8).RenderControl(__w)
            __w.Write(vbCrLf & "        </div>" & vbCrLf & "        <div id=""DivTopMenu"">" & vbCrLf & "            <ul>" & vbCrLf & "                ")
            parameterContainer.Controls(9).RenderControl(__w)
            __w.Write(vbCrLf & "                ")
            parameterContainer.Controls(10).RenderControl(__w)
            __w.Write(vbCrLf & "                ")
            parameterContainer.Controls(11).RenderControl(__w)
            __w.Write(vbCrLf & "                ")
            parameterContainer.Controls(12).RenderControl(__w)
            __w.Write(vbCrLf & "            </ul>" & vbCrLf & "        </div>" & vbCrLf & "    </div>" & vbCrLf & "    <div id=""DivDashBoardInfo"" class=""LGShadow"">" & vbCrLf & "        ")
            parameterContainer.Controls(13).RenderControl(__w)
            ' Slice 355 to 405 separates the update panel from btnCommonProc inside
            ' DivDashBoardInfo.
            Me.WriteUTF8ResourceString(__w, 355, 50, True)
            parameterContainer.Controls(14).RenderControl(__w)
            ' ReportViewIF, hidoutCode, divLeftMenu and iframeForDynamicPage are written as text,
            ' not server controls, so server code cannot reach them.
            __w.Write(vbCrLf & "    </div>" & vbCrLf & "    <iframe id=""ReportViewIF"" style=""width: 700px; height: 600px; border: 0px; display: none"">" & vbCrLf & "    </iframe>" & vbCrLf & "    <input id=""hidoutCode"" type=""hidden"" />" & vbCrLf & "    <div id=""divLeftMenu"" data-out=""0"" style=""width: 20%; float: left"">" & vbCrLf & "        ")
            parameterContainer.Controls(15).RenderControl(__w)
            __w.Write(vbCrLf & "    </div>" & vbCrLf & "    ")
            parameterContainer.Controls(16).RenderControl(__w)
            __w.Write(vbCrLf & "    ")
            parameterContainer.Controls(17).RenderControl(__w)
            __w.Write(vbCrLf & "    <iframe id=""iframeForDynamicPage"" style=""display: none; width: 100%; height: 600px;"">" & vbCrLf & "    </iframe>" & vbCrLf & "    ")
            parameterContainer.Controls(18).RenderControl(__w)
            __w.Write(vbCrLf & "    <div id=""FooterDiv"" class='")
            ' The license type string becomes the footer div's CSS class, so its value decides
            ' which footer style applies.
            __w.Write(Global.AssemblyInfo.GetLicenseType())
            __w.Write("'>" & vbCrLf & "        <p>" & vbCrLf & "            ")
            __w.Write(Global.AssemblyInfo.GetApplicationFooterNote())
            ' Slice 405 to 594 follows the footer note and precedes the counter list. The text
            ' written after CmbCounter closes a cell, row and table, which places the drop-down
            ' inside that table.
            Me.WriteUTF8ResourceString(__w, 405, 189, True)
            parameterContainer.Controls(19).RenderControl(__w)
            __w.Write(vbCrLf & "                </td>" & vbCrLf & "            </tr>" & vbCrLf & "        </table>" & vbCrLf & "    </div>" & vbCrLf & "    ")
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControlTree(ByVal __ctrl As casualty_casualtyhome_master)
            ' Adds exactly two children to the master page itself: the Masterhead placeholder and
            ' then form1. Everything else at this level is text written by __Render__control1.
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl, System.Web.UI.IParserAccessor)
            __parser.AddParsedSubObject(Me.__BuildControlMasterhead())
            __parser.AddParsedSubObject(Me.__BuildControlform1())
            __ctrl.SetRenderMethodDelegate(New System.Web.UI.RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        ''' <summary>
        ''' This renders the whole document: the opening markup with session values embedded in
        ''' script, then the head placeholder (child 0), then the form (child 1) inside body. The
        ''' child order comes from __BuildControlTree.
        ''' </summary>
        Private Sub __Render__control1(ByVal __w As System.Web.UI.HtmlTextWriter, ByVal parameterContainer As System.Web.UI.Control)
            ' This slice, 594 to 919, opens the document even though it lies after the panel and
            ' form slices in the resource.
            Me.WriteUTF8ResourceString(__w, 594, 325, False)
            ' CACounterName is written twice, first inside a quoted string whose length the script
            ' tests and then as the html for lblCounterName. An empty name therefore leaves the
            ' span's "Select Counter" text in place.
            __w.Write(Me.Session("CACounterName"))
            __w.Write("'.length != 0) {" & vbCrLf & "                $('#lblCounterName').html('")
            __w.Write(Me.Session("CACounterName"))
            Me.WriteUTF8ResourceString(__w, 919, 43, True)
            ' CACounterCode is compared with the script variable Countercode, and loadCaCounter is
            ' called when the session code is empty or differs. For example, an empty code
            ' triggers the call, and a code equal to Countercode skips it.
            __w.Write(Me.Session("CACounterCode"))
            __w.Write("'.length == 0 || '")
            __w.Write(Me.Session("CACounterCode"))
            __w.Write("' != Countercode) {" & vbCrLf & "                loadCaCounter();" & vbCrLf & "            }" & vbCrLf & vbCrLf & "            var url = '../casualty/CAAjaxRequest.aspx?ReqType=CA_LoadCACounter' + '&MHCODE=' + '")
            ' HoCode is appended as the MHCODE query value of the counter-loading request. Slice
            ' 962 to 6147, the longest, continues the script and head markup up to the
            ' placeholder.
            __w.Write(Me.Session("HoCode"))
            Me.WriteUTF8ResourceString(__w, 962, 5185, True)
            ' The Masterhead placeholder renders at the end of head, after the master's own
            ' script, so content pages can add head elements that follow it.
            parameterContainer.Controls(0).RenderControl(__w)
            __w.Write(vbCrLf & "</head>" & vbCrLf & "<body id='FullPage'>" & vbCrLf & "    ")
            parameterContainer.Controls(1).RenderControl(__w)
            __w.Write(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' Every WriteUTF8ResourceString call reads a slice of this one shared UTF-8 resource.
            ' The slices lie end to end in the order they appear in this class, not the order they
            ' are written to the response. Each offset is the previous offset plus its length: 0 +
            ' 100 = 100, 100 + 104 = 204, 204 + 117 = 321, and the last slice ends at 962 +
            ' 5185 = 6147. Changing one slice's length shifts every later offset.
            Me.SetStringResourcePointer(__stringResource, 0)
            ' The tree is built inside FrameworkInitialize, before the control's Init and Load
            ' events, so every inherited control field is assigned by the time those handlers run.
            Me.__BuildControlTree(Me)
        End Sub

        ''' <summary>
        ''' The base class joins its handlers with Handles clauses, so automatic event wiring is
        ''' off; with it on, Page_Load would run twice.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property
    End Class
End Namespace
