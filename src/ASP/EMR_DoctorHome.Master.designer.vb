Imports System.Globalization
Imports System.Runtime.CompilerServices
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
<CompilerGlobalScope()> _
Partial Public Class emr_doctorhome_master
    Inherits Global.EMR_DoctorHome

    Private __Template_Masterhead As ITemplate
    Private __Template_DoctorContentPlaceHolder As ITemplate
    Private Shared __initialized As Boolean
    Private Shared __stringResource As Object

    <DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        Me.AppRelativeVirtualPath = "~/EMR/DoctorHome.master"
        If Not __initialized Then
            __stringResource = Me.ReadStringResource()
            __initialized = True
        End If
        Me.ContentPlaceHolders.Add("masterhead")
        Me.ContentPlaceHolders.Add("doctorcontentplaceholder")
    End Sub

    <TemplateContainer(GetType(MasterPage))> _
    <TemplateInstanceAttribute(TemplateInstance.Single)> _
    Public Overridable Property Template_Masterhead() As ITemplate
        Get
            Return __Template_Masterhead
        End Get
        Set(ByVal value As ITemplate)
            __Template_Masterhead = value
        End Set
    End Property

    <TemplateContainer(GetType(MasterPage))> _
    <TemplateInstanceAttribute(TemplateInstance.Single)> _
    Public Overridable Property Template_DoctorContentPlaceHolder() As ITemplate
        Get
            Return __Template_DoctorContentPlaceHolder
        End Get
        Set(ByVal value As ITemplate)
            __Template_DoctorContentPlaceHolder = value
        End Set
    End Property

    <DebuggerNonUserCode()> _
    Private Function __BuildControlMasterhead() As ContentPlaceHolder
        Dim ctrl As New ContentPlaceHolder()
        Me.Masterhead = ctrl
        ctrl.ID = "Masterhead"
        If Me.ContentTemplates IsNot Nothing Then
            __Template_Masterhead = Me.ContentTemplates("Masterhead")
        End If
        If __Template_Masterhead IsNot Nothing Then
            Me.InstantiateInContentPlaceHolder(ctrl, __Template_Masterhead)
        Else
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        End If
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlScriptManager_Master1() As ScriptManager
        Dim ctrl As New ScriptManager()
        Me.ScriptManager_Master1 = ctrl
        ctrl.ID = "ScriptManager_Master1"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlalert1() As uicomponents_alerts_ascx
        Dim ctrl As New uicomponents_alerts_ascx()
        Me.alert1 = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "alert1"
        ctrl.CurrentModule = "WE"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhdnIdleTime() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnIdleTime = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnIdleTime"
        ctrl.Value = ""
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhidHideHome() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hidHideHome = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hidHideHome"
        ctrl.Value = ""
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhdnPageAutoRefresh() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnPageAutoRefresh = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnPageAutoRefresh"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhdnCentralHosp() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnCentralHosp = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnCentralHosp"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControllblHospital() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("h1")
        Me.lblHospital = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "HospName")
        ctrl.ID = "lblHospital"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin: 0px; margin-top: 5px;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                Hospital Name"))
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControllblHospitalAddress() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("h2")
        Me.lblHospitalAddress = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "HospAddress")
        ctrl.ID = "lblHospitalAddress"
        ctrl.Visible = True
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-left: 10px;" & vbCrLf & "                margin-top: -6px;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                Address, City, State. 38245385"))
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControllblModuleTitle() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("h1")
        Me.lblModuleTitle = ctrl
        ctrl.ID = "lblModuleTitle"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "ModuleName")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin: 0px;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                EMR"))
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControllblSearchFilter() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("span")
        Me.lblSearchFilter = ctrl
        ctrl.ID = "lblSearchFilter"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "HospAddress")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "cursor: pointer;" & vbCrLf & "                text-align: right;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl("Patient ID"))
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlliDashboard() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("li")
        Me.liDashboard = ctrl
        ctrl.ID = "liDashboard"
        ctrl.Visible = False
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl("<a href=""EMRDashboard.aspx"" id=""mnuDashboard"">" & vbCrLf & "                    Dash Board</a>"))
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlliOpList() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("li")
        Me.liOpList = ctrl
        ctrl.ID = "liOpList"
        ctrl.Visible = False
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl("<a href=""#"" id=""mnuOutPatient"">Out-Patients</a>"))
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlliIPlist() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("li")
        Me.liIPlist = ctrl
        ctrl.ID = "liIPlist"
        ctrl.Visible = False
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl("<a href=""#"" id=""mnuInPatients"">In-Patients</a>"))
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlliAppList() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("li")
        Me.liAppList = ctrl
        ctrl.ID = "liAppList"
        ctrl.Visible = False
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl("<a href=""#"" id=""mnuAppointment"">Appointments</a>"))
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlliEmpanelledReqList() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("li")
        Me.liEmpanelledReqList = ctrl
        ctrl.ID = "liEmpanelledReqList"
        ctrl.Visible = False
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl("<a href=""#"" id=""mnuRefRequest"">" & vbCrLf & "                    Pending External Admission</a>"))
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlliEmpanelledAdmitList() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("li")
        Me.liEmpanelledAdmitList = ctrl
        ctrl.ID = "liEmpanelledAdmitList"
        ctrl.Visible = False
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl("<a href=""#"" id=""mnuRefAdmit"">" & vbCrLf & "                    External In-Patients</a>"))
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlliPatSearch() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("li")
        Me.liPatSearch = ctrl
        ctrl.ID = "liPatSearch"
        ctrl.Visible = False
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl("<a href=""PatientSearch.aspx""" & vbCrLf & "                    id=""mnuPatientSearch"">Patient Search</a>"))
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlDivTopHeader() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.DivTopHeader = ctrl
        ctrl.ID = "DivTopHeader"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "TopHeader")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(Me.__BuildControlhdnIdleTime())
        parser.AddParsedSubObject(Me.__BuildControlhidHideHome())
        parser.AddParsedSubObject(Me.__BuildControlhdnPageAutoRefresh())
        parser.AddParsedSubObject(Me.__BuildControlhdnCentralHosp())
        parser.AddParsedSubObject(Me.__BuildControllblHospital())
        parser.AddParsedSubObject(Me.__BuildControllblHospitalAddress())
        parser.AddParsedSubObject(Me.__BuildControllblModuleTitle())
        parser.AddParsedSubObject(Me.__BuildControllblSearchFilter())
        parser.AddParsedSubObject(Me.__BuildControlliDashboard())
        parser.AddParsedSubObject(Me.__BuildControlliOpList())
        parser.AddParsedSubObject(Me.__BuildControlliIPlist())
        parser.AddParsedSubObject(Me.__BuildControlliAppList())
        parser.AddParsedSubObject(Me.__BuildControlliEmpanelledReqList())
        parser.AddParsedSubObject(Me.__BuildControlliEmpanelledAdmitList())
        parser.AddParsedSubObject(Me.__BuildControlliPatSearch())
        ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__RenderDivTopHeader))
        Return ctrl
    End Function

    Private Sub __RenderDivTopHeader(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        Me.WriteUTF8ResourceString(__w, 0, 343, True)
        parameterContainer.Controls(0).RenderControl(__w)
        __w.Write(vbCrLf & "        ")
        parameterContainer.Controls(1).RenderControl(__w)
        __w.Write(vbCrLf & "        ")
        parameterContainer.Controls(2).RenderControl(__w)
        __w.Write(vbCrLf & "        ")
        parameterContainer.Controls(3).RenderControl(__w)
        __w.Write(vbCrLf & "        <div id=""DivProductLogo"">" & vbCrLf & "            <img src=""../Img/")
        __w.Write(AssemblyInfo.GetProductLogo())
        __w.Write(""" id=""imgProdLogo"" style=""height: 57px;" & vbCrLf & "                padding: 3px 8px;"" border=""0"" />" & vbCrLf & "        </div>" & vbCrLf & "        <div id=""DivHospitalInfo"" style=""width: 42%"">" & vbCrLf & "            ")
        parameterContainer.Controls(4).RenderControl(__w)
        __w.Write(vbCrLf & "            ")
        parameterContainer.Controls(5).RenderControl(__w)
        __w.Write(vbCrLf & "            ")
        parameterContainer.Controls(6).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 343, 314, True)
        parameterContainer.Controls(7).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 657, 1572, True)
        parameterContainer.Controls(8).RenderControl(__w)
        __w.Write(vbCrLf & "                ")
        parameterContainer.Controls(9).RenderControl(__w)
        __w.Write(vbCrLf & "                ")
        parameterContainer.Controls(10).RenderControl(__w)
        __w.Write(vbCrLf & "                ")
        parameterContainer.Controls(11).RenderControl(__w)
        __w.Write(vbCrLf & "                ")
        parameterContainer.Controls(12).RenderControl(__w)
        __w.Write(vbCrLf & "                ")
        parameterContainer.Controls(13).RenderControl(__w)
        __w.Write(vbCrLf & "                ")
        parameterContainer.Controls(14).RenderControl(__w)
        __w.Write(vbCrLf & "            </ul>" & vbCrLf & "        </div>" & vbCrLf & "    ")
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhdnEnableStopconsult() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnEnableStopconsult = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnEnableStopconsult"
        ctrl.Value = "C"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControldivHomeMenu() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.divHomeMenu = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divHomeMenu"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <img src=""../img/CommonMenuSeletorWhite.png"" style=""vertical-align: middle; height: 20px;" & vbCrLf & "                        padding-right: 5px;"">Menu" & vbCrLf & "                "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlspnFrom() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("span")
        Me.spnFrom = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "spnFrom"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "UserName")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "cursor: default; margin-left: 10px;" & vbCrLf & "                    padding-right: 25px; display: none;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl("From"))
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlspnTo() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("span")
        Me.spnTo = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "spnTo"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "UserName")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "cursor: default; margin-left: 10px;" & vbCrLf & "                    padding-right: 25px; display: none;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl("To"))
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlBtnChangeNS() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        Me.BtnChangeNS = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "BtnChangeNS"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
        ctrl.Value = "Change NS"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControldivNurseStationSel() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.divNurseStationSel = ctrl
        ctrl.ID = "divNurseStationSel"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "LGShadow")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "left: 9px; border-left-width: 2px;" & vbCrLf & "                        border-left-style: solid; border-left-color: #37A800; display: none;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhdnNurseStationSelClicked() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnNurseStationSelClicked = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnNurseStationSelClicked"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlDivNurseStation() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.DivNurseStation = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "DivNurseStation"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        parser.AddParsedSubObject(Me.__BuildControlBtnChangeNS())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <span id=""lblNurseStationName"" class=""DropDownPanel"" style=""margin-left: 10px;"">Nursing" & vbCrLf & "                        Station</span>" & vbCrLf & "                    <span class=""Spacer""></span>" & vbCrLf & "                    "))
        parser.AddParsedSubObject(Me.__BuildControldivNurseStationSel())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        parser.AddParsedSubObject(Me.__BuildControlhdnNurseStationSelClicked())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControllblDocName() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("span")
        Me.lblDocName = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "DropDownPanel")
        ctrl.ID = "lblDocName"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: 3px;" & vbCrLf & "                    margin-left: 10px; font-weight: bold;")
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhdnDocSelAll() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnDocSelAll = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnDocSelAll"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhdnNurseSelAll() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnNurseSelAll = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnNurseSelAll"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhdnIpPageFirstTimeLoad() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnIpPageFirstTimeLoad = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnIpPageFirstTimeLoad"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControldivDocSel() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.divDocSel = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divDocSel"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "LGShadow")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "left: 9px; border-left: 2px solid red;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhdnDocSelClicked() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnDocSelClicked = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hdnDocSelClicked"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControllblDocQualification() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("span")
        Me.lblDocQualification = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "DocEducation")
        ctrl.ID = "lblDocQualification"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControllblDocSpeciality() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("span")
        Me.lblDocSpeciality = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "Speciality")
        ctrl.ID = "lblDocSpeciality"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControllblDocMobile() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("span")
        Me.lblDocMobile = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "DocMobile")
        ctrl.ID = "lblDocMobile"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlbtnChangeDoctor() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        Me.btnChangeDoctor = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnChangeDoctor"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
        ctrl.Value = "Change Doctor"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhdnRefStatus() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnRefStatus = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnRefStatus"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhdnDocCode() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnDocCode = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnDocCode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhdnDocCodeTemp() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnDocCodeTemp = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnDocCodeTemp"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhdnNSCode() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnNSCode = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnNSCode"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhdnOPIP() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnOPIP = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnOPIP"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhdnDocName() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnDocName = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnDocName"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhdnMISPage() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnMISPage = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnMISPage"
        ctrl.Value = ""
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhdnAutoRefresh() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.hdnAutoRefresh = ctrl
        ctrl.TemplateControl = Me
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "hdnAutoRefresh"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControldivReportMenuSelector() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.divReportMenuSelector = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divReportMenuSelector"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "CommonMenuSelector LGBorder LGShadow ac-container")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    Menu area" & vbCrLf & "                "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control2(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(Me.__BuildControlhdnEnableStopconsult())
        parser.AddParsedSubObject(Me.__BuildControldivHomeMenu())
        parser.AddParsedSubObject(Me.__BuildControlspnFrom())
        parser.AddParsedSubObject(Me.__BuildControlspnTo())
        parser.AddParsedSubObject(Me.__BuildControlDivNurseStation())
        parser.AddParsedSubObject(Me.__BuildControllblDocName())
        parser.AddParsedSubObject(Me.__BuildControlhdnDocSelAll())
        parser.AddParsedSubObject(Me.__BuildControlhdnNurseSelAll())
        parser.AddParsedSubObject(Me.__BuildControlhdnIpPageFirstTimeLoad())
        parser.AddParsedSubObject(Me.__BuildControldivDocSel())
        parser.AddParsedSubObject(Me.__BuildControlhdnDocSelClicked())
        parser.AddParsedSubObject(Me.__BuildControllblDocQualification())
        parser.AddParsedSubObject(Me.__BuildControllblDocSpeciality())
        parser.AddParsedSubObject(Me.__BuildControllblDocMobile())
        parser.AddParsedSubObject(Me.__BuildControlbtnChangeDoctor())
        parser.AddParsedSubObject(Me.__BuildControlhdnRefStatus())
        parser.AddParsedSubObject(Me.__BuildControlhdnDocCode())
        parser.AddParsedSubObject(Me.__BuildControlhdnDocCodeTemp())
        parser.AddParsedSubObject(Me.__BuildControlhdnNSCode())
        parser.AddParsedSubObject(Me.__BuildControlhdnOPIP())
        parser.AddParsedSubObject(Me.__BuildControlhdnDocName())
        parser.AddParsedSubObject(Me.__BuildControlhdnMISPage())
        parser.AddParsedSubObject(Me.__BuildControlhdnAutoRefresh())
        parser.AddParsedSubObject(Me.__BuildControldivReportMenuSelector())
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control2))
    End Sub

    Private Sub __Render__control2(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        __w.Write(vbCrLf & "                ")
        parameterContainer.Controls(0).RenderControl(__w)
        __w.Write(vbCrLf & "                ")
        parameterContainer.Controls(1).RenderControl(__w)
        __w.Write(vbCrLf & "                ")
        parameterContainer.Controls(2).RenderControl(__w)
        __w.Write(vbCrLf & "                <input type=""text"" id=""txtFDate"" name=""txtFDate"" style=""width: 70px; margin-left: 5px;" & vbCrLf & "                    display: none;"" tabindex=""1"" />" & vbCrLf & "                ")
        parameterContainer.Controls(3).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 2229, 352, True)
        parameterContainer.Controls(4).RenderControl(__w)
        __w.Write(vbCrLf & "                <div id=""divIndROP"" class=""LGShadow LGBorder"" style=""display: none;"">" & vbCrLf & "                </div>" & vbCrLf & "                <div id=""divDiscReq"" class=""LGShadow LGBorder"" style=""display: none;"">" & vbCrLf & "                </div>" & vbCrLf & "                ")
        parameterContainer.Controls(5).RenderControl(__w)
        __w.Write(vbCrLf & "                ")
        parameterContainer.Controls(6).RenderControl(__w)
        __w.Write(vbCrLf & "                ")
        parameterContainer.Controls(7).RenderControl(__w)
        __w.Write(vbCrLf & "                ")
        parameterContainer.Controls(8).RenderControl(__w)
        __w.Write(vbCrLf & "                <span class=""Spacer""></span>" & vbCrLf & "                ")
        parameterContainer.Controls(9).RenderControl(__w)
        __w.Write(vbCrLf & "                ")
        parameterContainer.Controls(10).RenderControl(__w)
        __w.Write(vbCrLf & "                ")
        parameterContainer.Controls(11).RenderControl(__w)
        __w.Write("<span class=""Spacer""></span>")
        parameterContainer.Controls(12).RenderControl(__w)
        __w.Write("<span" & vbCrLf & "                    class=""Spacer""></span>")
        parameterContainer.Controls(13).RenderControl(__w)
        __w.Write(vbCrLf & "                ")
        parameterContainer.Controls(14).RenderControl(__w)
        __w.Write(vbCrLf & "                <div id=""DivUserInfo"" style=""margin-top: 3px;"">" & vbCrLf & "                    ")
        parameterContainer.Controls(15).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 2581, 913, True)
        __w.Write(StrConv(IIf(Me.Session("UserRealName").ToString().Trim().Length > 0, Me.Session("UserRealName"), Me.Session("UserName")), VbStrConv.ProperCase))
        __w.Write("</span><br />" & vbCrLf & "                            <span class=""TextNormal"">" & vbCrLf & "                                ")
        __w.Write(StrConv(Me.Session("Designation"), VbStrConv.ProperCase))
        Me.WriteUTF8ResourceString(__w, 3494, 454, True)
        __w.Write(StrConv(IIf(Me.Session("UserRealName").ToString().Trim().Length > 0, Me.Session("UserRealName"), Me.Session("UserName")), VbStrConv.ProperCase))
        __w.Write("</span>" & vbCrLf & "                    ")
        parameterContainer.Controls(16).RenderControl(__w)
        __w.Write(vbCrLf & "                    ")
        parameterContainer.Controls(17).RenderControl(__w)
        __w.Write(vbCrLf & "                    ")
        parameterContainer.Controls(18).RenderControl(__w)
        __w.Write(vbCrLf & "                    ")
        parameterContainer.Controls(19).RenderControl(__w)
        __w.Write(vbCrLf & "                    ")
        parameterContainer.Controls(20).RenderControl(__w)
        __w.Write(vbCrLf & "                    ")
        parameterContainer.Controls(21).RenderControl(__w)
        __w.Write(vbCrLf & "                    ")
        parameterContainer.Controls(22).RenderControl(__w)
        __w.Write(vbCrLf & "                </div>" & vbCrLf & "                <div id=""DivServerTime"">" & vbCrLf & "                    <span id=""spnServerDate"" class=""ServerDate"">" & vbCrLf & "                        ")
        __w.Write(DateTime.Today.ToString("dd dddd, MMM yyyy", CultureInfo.InvariantCulture))
        __w.Write("</span>" & vbCrLf & "                    <span id=""spnServerTime"" class=""ServerTime"">" & vbCrLf & "                        ")
        __w.Write(DateTime.Now.ToString("hh:mm tt", CultureInfo.InvariantCulture))
        Me.WriteUTF8ResourceString(__w, 3948, 1208, True)
        parameterContainer.Controls(23).RenderControl(__w)
        __w.Write(vbCrLf & "            ")
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControlUpdatepanel_Master1() As UpdatePanel
        Dim ctrl As New UpdatePanel()
        Me.Updatepanel_Master1 = ctrl
        ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control2))
        ctrl.ID = "Updatepanel_Master1"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlDivDashBoardInfo() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.DivDashBoardInfo = ctrl
        ctrl.ID = "DivDashBoardInfo"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "LGShadow")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        parser.AddParsedSubObject(Me.__BuildControlUpdatepanel_Master1())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlDivRights() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.DivRights = ctrl
        ctrl.ID = "DivRights"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none; position: absolute; left: 20%;" & vbCrLf & "        top: 20%; padding: 5px 5px; border: 1px solid rgb(173, 155, 155); background-color: rgb(225, 240, 253);" & vbCrLf & "        color: red; font-weight: bold; font-size: 14px;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        There is no menu available for you. You have no rights !" & vbCrLf & "    "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlbtnCommonProc() As HtmlButton
        Dim ctrl As New HtmlButton()
        Me.btnCommonProc = ctrl
        ctrl.ID = "btnCommonProc"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlmenuContainer() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("section")
        Me.menuContainer = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "ac-container")
        ctrl.ID = "menuContainer"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "margin-top: 0px;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControldivLeftMenu() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.divLeftMenu = ctrl
        ctrl.ID = "divLeftMenu"
        CType(ctrl, IAttributeAccessor).SetAttribute("data-out", "0")
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "width: 20%; float: left; display: none;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
        parser.AddParsedSubObject(Me.__BuildControlmenuContainer())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlToolBar1() As uicomponents_toolbar_ascx
        Dim ctrl As New uicomponents_toolbar_ascx()
        Me.ToolBar1 = ctrl
        ctrl.InitializeAsUserControl(Me.Page)
        ctrl.ID = "ToolBar1"
        ctrl.Autohide = True
        ctrl.ShowCaption = True
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlDoctorContentPlaceHolder() As ContentPlaceHolder
        Dim ctrl As New ContentPlaceHolder()
        Me.DoctorContentPlaceHolder = ctrl
        ctrl.ID = "DoctorContentPlaceHolder"
        If Me.ContentTemplates IsNot Nothing Then
            __Template_DoctorContentPlaceHolder = Me.ContentTemplates("DoctorContentPlaceHolder")
        End If
        If __Template_DoctorContentPlaceHolder IsNot Nothing Then
            Me.InstantiateInContentPlaceHolder(ctrl, __Template_DoctorContentPlaceHolder)
        Else
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        End If
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlbtnDynamicPageMaster() As HtmlInputButton
        Dim ctrl As New HtmlInputButton()
        Me.btnDynamicPageMaster = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.ID = "btnDynamicPageMaster"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "display: none")
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlFooterDiv() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        Me.FooterDiv = ctrl
        ctrl.ID = "FooterDiv"
        ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__RenderFooterDiv))
        Return ctrl
    End Function

    Private Sub __RenderFooterDiv(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        __w.Write(vbCrLf & "        <p>" & vbCrLf & "            ")
        __w.Write(AssemblyInfo.GetApplicationFooterNote())
        __w.Write(vbCrLf & "        </p>" & vbCrLf & "    ")
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control4() As ListItem
        Dim item As New ListItem()
        item.Value = "0"
        item.Text = "--Select--"
        Return item
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control3(ByVal __ctrl As ListItemCollection)
        __ctrl.Add(Me.__BuildControl__control4())
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControlDdlHospital() As DropDownList
        Dim ctrl As New DropDownList()
        Me.DdlHospital = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "DdlHospital"
        CType(ctrl, IAttributeAccessor).SetAttribute("class", "chooseCombo")
        Me.__BuildControl__control3(ctrl.Items)
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlform1() As HtmlForm
        Dim ctrl As New HtmlForm()
        Me.form1 = ctrl
        ctrl.ID = "form1"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        parser.AddParsedSubObject(Me.__BuildControlScriptManager_Master1())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        parser.AddParsedSubObject(Me.__BuildControlalert1())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        parser.AddParsedSubObject(Me.__BuildControlDivTopHeader())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        parser.AddParsedSubObject(Me.__BuildControlDivDashBoardInfo())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        parser.AddParsedSubObject(Me.__BuildControlDivRights())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <!--For Calling Other Pages in Dialog Box-->" & vbCrLf & "    <div id=""CallingPage"" style=""display: none"">" & vbCrLf & "        <iframe id=""CallingPageDiv"" style=""width: 700px; height: 600px; border: 0px; display: none"">" & vbCrLf & "        </iframe>" & vbCrLf & "        "))
        parser.AddParsedSubObject(Me.__BuildControlbtnCommonProc())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    <iframe id=""ReportViewIF"" style=""width: 700px; height: 600px; border: 0px; display: none"">" & vbCrLf & "    </iframe>" & vbCrLf & "    <input id=""hidoutCode"" type=""hidden"" />" & vbCrLf & "    "))
        parser.AddParsedSubObject(Me.__BuildControldivLeftMenu())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        parser.AddParsedSubObject(Me.__BuildControlToolBar1())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        parser.AddParsedSubObject(Me.__BuildControlDoctorContentPlaceHolder())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <iframe id=""iframeForDynamicPage"" style=""display: none; width: 100%; height: 600px;"">" & vbCrLf & "    </iframe>" & vbCrLf & "    "))
        parser.AddParsedSubObject(Me.__BuildControlbtnDynamicPageMaster())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
        parser.AddParsedSubObject(Me.__BuildControlFooterDiv())
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(5156, 318, True))
        parser.AddParsedSubObject(Me.__BuildControlDdlHospital())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </td>" & vbCrLf & "            </tr>" & vbCrLf & "        </table>" & vbCrLf & "        <div id=""divMsg"" class=""Error"" style=""display: none; color: rgb(255, 255, 255); padding: 3px;"">" & vbCrLf & "        </div>" & vbCrLf & "    </div>" & vbCrLf & "    "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControlTree(ByVal __ctrl As emr_doctorhome_master)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(Me.__BuildControlMasterhead())
        parser.AddParsedSubObject(Me.__BuildControlform1())
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
    End Sub

    Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        Me.WriteUTF8ResourceString(__w, 5474, 903, False)
        __w.Write(Me.Session("HoCode"))
        Me.WriteUTF8ResourceString(__w, 6377, 49030, True)
        __w.Write(Me.Session("HoCode"))
        Me.WriteUTF8ResourceString(__w, 55407, 11959, True)
        __w.Write(Me.Session("UserCode"))
        Me.WriteUTF8ResourceString(__w, 67366, 420, True)
        __w.Write(Me.Session("UserCode"))
        __w.Write("' + '&Module=' + MenuId + '&Nsubmenuid=' + SubMenuId + '&GroupKey=' + GroupCode + '&UserName=' + '")
        __w.Write(Me.Session("UserName"))
        Me.WriteUTF8ResourceString(__w, 67786, 452, True)
        __w.Write(Me.Session("UserCode"))
        __w.Write("' + '&Module=' + MenuId + '&Nsubmenuid=' + SubMenuId + '&GroupKey=' + GroupCode + '&UserName=' + '")
        __w.Write(Me.Session("UserName"))
        __w.Write("' + '&MHCode=' + '")
        __w.Write(Me.Session("HoCode"))
        Me.WriteUTF8ResourceString(__w, 68238, 338, True)
        __w.Write(Me.Session("UserCode"))
        __w.Write("' + '&Module=' + MenuId + '&Nsubmenuid=' + SubMenuId + '&GroupKey=' + GroupCode + '&UserName=' + '")
        __w.Write(Me.Session("UserName"))
        Me.WriteUTF8ResourceString(__w, 68576, 10146, True)
        parameterContainer.Controls(0).RenderControl(__w)
        __w.Write(vbCrLf & "</head>" & vbCrLf & "<body id='FullPage'>" & vbCrLf & "    ")
        parameterContainer.Controls(1).RenderControl(__w)
        __w.Write(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf)
    End Sub

    <DebuggerNonUserCode()> _
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(__stringResource, 0)
        Me.__BuildControlTree(Me)
    End Sub
End Class
End Namespace
