Imports Microsoft.VisualBasic
Imports System.Data
Imports Cylaza.Mediware.CAS
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.Domain
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Web
Imports System.Linq
Imports System.Text

''' <summary>
''' Master page for the doctor home screen. On each request it checks the session, then builds the
''' hospital header, the current doctor's details, a doctor picker, a nursing-station picker and the
''' user's menus as HTML strings written into server-side divs. State between requests is kept in
''' hidden inputs (doctor code, comma-joined doctor list, nursing-station codes, OP/IP mode and
''' saved popup styles) and in Session keys such as UserCode, HoCode and DoCode. On a first request
''' Page_Load resolves the doctor and then calls FillHospitalInfo, LoadMenu and LoadSpecificMenu;
''' the change-doctor and change-station buttons rerun that rendering after a pick made in the
''' browser. Client behaviour is started by jQuery snippets registered through RunScript.
''' </summary>
Public Class EMR_DoctorHome
    Inherits System.Web.UI.MasterPage

    Protected WithEvents Masterhead As Global.System.Web.UI.WebControls.ContentPlaceHolder
    Protected WithEvents ScriptManager_Master1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents alert1 As Global.ASP.uicomponents_alerts_ascx
    Protected WithEvents hdnIdleTime As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hidHideHome As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnPageAutoRefresh As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnCentralHosp As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents lblHospital As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblHospitalAddress As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblModuleTitle As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblSearchFilter As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents liDashboard As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents liOpList As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents liIPlist As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents liAppList As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents liEmpanelledReqList As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents liEmpanelledAdmitList As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents liPatSearch As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents DivTopHeader As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents hdnEnableStopconsult As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents divHomeMenu As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents spnFrom As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents spnTo As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents BtnChangeNS As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents divNurseStationSel As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    ''' <summary>
    ''' Holds an inline style string posted back from the browser. FillHospitalInfo copies it onto
    ''' DivNurseStation and then clears it, so the station popup reopens where it was; when it is
    ''' empty the popup is hidden.
    ''' </summary>
    Protected WithEvents hdnNurseStationSelClicked As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents DivNurseStation As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblDocName As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    ''' <summary>
    ''' Stores the text "True" or "False". It is read as a Boolean when FillHospitalInfo decides
    ''' whether the doctor picker's select-all box starts checked.
    ''' </summary>
    Protected WithEvents hdnDocSelAll As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnNurseSelAll As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Set to True on the first request and reset to False after the inpatient doctor list is first
    ''' rendered. While it is True and no doctor list is stored, every doctor in the picker starts
    ''' active and checked.
    ''' </summary>
    Protected WithEvents hdnIpPageFirstTimeLoad As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents divDocSel As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    ''' <summary>
    ''' Style string for the doctor popup, saved by the browser before a postback. It is applied
    ''' once to divDocSel and then cleared.
    ''' </summary>
    Protected WithEvents hdnDocSelClicked As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents lblDocQualification As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblDocSpeciality As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblDocMobile As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents btnChangeDoctor As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents hdnRefStatus As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Code of the single current doctor. It is pushed into Session("DoCode") by the change-doctor
    ''' button and falls back to the session value when it is blank.
    ''' </summary>
    Protected WithEvents hdnDocCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Comma-separated doctor codes, for example "D1,D2", used in inpatient mode. The value "X" is
    ''' written when the user has no inpatient doctors marked.
    ''' </summary>
    Protected WithEvents hdnDocCodeTemp As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Comma-separated nursing-station codes chosen in the browser. "X" is written when nothing is
    ''' chosen and the doctor setting does not preselect all stations.
    ''' </summary>
    Protected WithEvents hdnNSCode As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Mode flag. The exact value "Ip" selects inpatient behaviour in every method that reads it;
    ''' any other value is treated as outpatient.
    ''' </summary>
    Protected WithEvents hdnOPIP As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnDocName As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnMISPage As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents hdnAutoRefresh As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents divReportMenuSelector As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents Updatepanel_Master1 As Global.System.Web.UI.UpdatePanel
    Protected WithEvents DivDashBoardInfo As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents DivRights As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents btnCommonProc As Global.System.Web.UI.HtmlControls.HtmlButton
    Protected WithEvents menuContainer As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divLeftMenu As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents ToolBar1 As Global.ASP.uicomponents_toolbar_ascx
    Protected WithEvents DoctorContentPlaceHolder As Global.System.Web.UI.WebControls.ContentPlaceHolder
    Protected WithEvents btnDynamicPageMaster As Global.System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents FooterDiv As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents DdlHospital As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

#Region "Page Events"
    ''' <summary>
    ''' Runs on every request. It authenticates (or switches to the PRSERVICE mode), does the
    ''' one-time setup of hidden fields and rendering on the first request, and then refreshes the
    ''' central-hospital and stop-consult flags on every request, postbacks included.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim objSettings As New SettingsBLL
        Dim objDocSettings As New DoctorSettingsDto
        Dim objHospSettings As New HospitalSettingsDto
        Dim objUserBLL As New UserProfileBLL
        Try
            ' A PRSERVICE=Y request skips the login check by writing a fixed UserCode into the
            ' session, and it hides the search, date, doctor, dashboard and rights panels and most
            ' list tabs. The later menu queries then run for that user code.
            If Request("PRSERVICE") = "Y" Then
                Session("UserCode") = "PRSERVICE"
                RunScript("$('#DivPatientSearch,#DivRightDate,#divDocSel,#DivDashBoardInfo,#DivRights').hide();", True)
                liOpList.Visible = False
                liIPlist.Visible = False
                liAppList.Visible = False
                liPatSearch.Visible = False
                liEmpanelledReqList.Visible = False
            Else
                ' Len of an unset session value is 0, so both a missing and an empty UserCode send
                ' the user to the error page.
                If Len(Session("UserCode")) <= 0 Then
                    Response.Redirect("ErrorForm.aspx?Message=Session Expired.")
                End If
            End If

            ' Hospital settings are read on every request because CentralHospital is needed both
            ' in the first-load block and in the hdnCentralHosp flag below.
            objHospSettings = objSettings.GetHospitalSettings
            ' The hidden fields set here survive postbacks in view state. Resetting them only on
            ' the first request keeps selections the browser made between postbacks.
            If Not IsPostBack Then
                hdnIpPageFirstTimeLoad.Value = True
                hdnDocSelClicked.Value = ""
                hdnDocSelAll.Value = True
                hdnNurseStationSelClicked.Value = ""

                ''Load Hospital Data
                LoadHospital()

                ' Resolves the doctor only when the hidden field is still blank. For a central
                ' hospital, an unset session DoCode (Nothing compares equal to "" in VB) is filled
                ' from the user's default doctor for the current hospital. Otherwise the session
                ' value is copied as it is, even if empty.
                If hdnDocCode.Value.Trim.Length = 0 Then
                    If objHospSettings.CentralHospital Then
                        If Session("DoCode") = "" Then
                            hdnDocCode.Value = objUserBLL.GetDefaultDoctor(Session("UserCode"), Session("HoCode"))
                            Session("DoCode") = hdnDocCode.Value
                        Else
                            hdnDocCode.Value = Session("DoCode")
                        End If
                    Else
                        hdnDocCode.Value = Session("DoCode")
                    End If
                End If

                ' Uses Session("DoCode") and not hdnDocCode, so the settings match the doctor that
                ' was just stored in the session above.
                objDocSettings = objSettings.GetDoctorSettings(Session("DoCode"))

                hdnNurseSelAll.Value = objDocSettings.NsListSelect
                ' Order matters. FillHospitalInfo reads hdnDocCode and hdnDocCodeTemp, and it runs
                ' before hdnDocCodeTemp is rebuilt below, so here it sees whatever value that
                ' field already held.
                FillHospitalInfo()
                LoadMenu()
                LoadSpecificMenu()
                Dim dtCodes As New DataTable
                Dim CodeList As String = ""

                ' The PRSERVICE case deliberately does nothing; no marked-doctor list is built for
                ' it.
                If Request("PRSERVICE") = "Y" Then
                Else
                    ' The mode letter passed is "I" when hdnOPIP is "Ip", else "O". Rows are then
                    ' kept when UserOpIp is 'I' or NULL, so unassigned rows count as inpatient.
                    dtCodes = objSettings.GetMarkedDoctors(Session("UserCode"), Session("hoCode"), IIf(hdnOPIP.Value = "Ip", "I", "O"), "")

                    If dtCodes.Select("UserOpIp='I' or UserOpIp is null").Count > 0 Then
                        dtCodes = dtCodes.Select("UserOpIp='I'  or UserOpIp is null").CopyToDataTable
                        ' Joins the non-null DO_CODE values with trailing commas. Rows D1, NULL,
                        ' D2 give "D1,D2,".
                        For Each dr As DataRow In dtCodes.Rows
                            If Not IsDBNull(dr("DO_CODE")) Then
                                CodeList += dr("DO_CODE") & ","
                            End If
                        Next
                        If Not String.IsNullOrEmpty(CodeList) Then
                            ' Cuts at the last comma. "D1,D2," becomes "D1,D2"; a single "D1,"
                            ' becomes "D1".
                            hdnDocCodeTemp.Value = CodeList.Substring(0, CodeList.LastIndexOf(","))
                        Else
                            hdnDocCodeTemp.Value = ""
                        End If

                        ' The auto-refresh flag is written only when at least one
                        ' inpatient-or-unassigned doctor row exists. Otherwise hdnPageAutoRefresh
                        ' keeps its markup value.
                        If objDocSettings.AutoRefresh = True Then
                            hdnPageAutoRefresh.Value = "Y"
                        Else
                            hdnPageAutoRefresh.Value = "N"
                        End If
                    End If
                End If
                If objDocSettings.EnableStopConsult = "Y" Then
                    hdnEnableStopconsult.Value = "Y"
                Else
                    hdnEnableStopconsult.Value = "N"
                End If
            End If

            ' Recomputed on every request so the client always reads the current hospital setting
            ' as "Y" or "N".
            If objHospSettings.CentralHospital Then
                hdnCentralHosp.Value = "Y"
            Else
                hdnCentralHosp.Value = "N"
            End If

            ' Doctor settings are reloaded on every request, from the hidden doctor code when one
            ' exists and from the session otherwise. The stop-consult flag therefore follows the
            ' doctor most recently picked in the browser.
            If hdnDocCode.Value.Trim.Length = 0 Then
                objDocSettings = objSettings.GetDoctorSettings(Session("DoCode"))
            Else
                objDocSettings = objSettings.GetDoctorSettings(hdnDocCode.Value)
            End If
            If objDocSettings.EnableStopConsult = "Y" Then
                hdnEnableStopconsult.Value = "Y"
            Else
                hdnEnableStopconsult.Value = "N"
            End If

        Catch ex As Exception
            Dim objFunc As New GenFunction
            objFunc.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Fills the header and doctor panel and rebuilds the HTML of both pickers. It is called on the
    ''' first load (through Page_Load and Load_Details) and again by BtnChangeNS. It reads hdnOPIP,
    ''' hdnDocCode, hdnDocCodeTemp, hdnNSCode and the saved popup styles, and it may overwrite
    ''' hdnDocCode, hdnDocCodeTemp and hdnNSCode with "X" markers.
    ''' </summary>
    Private Sub FillHospitalInfo()
        Dim objFunc As New GenFunction
        Dim objDocBLL As New DoctorBLL
        Dim objDto As New DoctorDto
        Dim objHospBll As New HospitalBLL
        Dim objHospDto As New HospitalDto
        Dim objMultHospBLL As New MultiHospitalBLL
        Dim objCriteria As New Core.Criteria
        Dim objHospSettings As New HospitalSettingsDto
        Dim objSettingsBLL As New SettingsBLL
        Dim dtMultDocs As New DataTable
        Dim dt As New DataTable

        Try

            Dim strTemp, strLiActive, strChecked As String
            Dim rowDocAdd As DataRow
            Dim saCodeList() As String
            Dim nsCodeList() As String
            ' Retrieve is called with an empty criteria, and element 0 of the result is used as
            ' the hospital record.
            objHospDto = objHospBll.Retrieve(objCriteria)(0)

            'Case 1 :CentralHospital,CenHosp Name, Md_Address
            'case 2: MultiHospitals, Selected Hosp Name and address
            '''''CASE 1
            Me.alert1.PingInterval = objHospDto.UserLoginValidityIntervel

            lblHospital.InnerText = objHospDto.HospitalName
            Dim strAdd As String = ""
            ' For a non-central hospital, the four address lines are trimmed and joined with ", ",
            ' and blank lines are skipped. Lines "A1", "", "A3", "" give "A1, A3".
            If objHospDto.CentralHospital = False Then

                lblHospital.InnerText = objHospDto.HospitalName
                If objHospDto.HospitalAddress1.Trim.Length > 0 Then
                    strAdd = objHospDto.HospitalAddress1.Trim
                End If
                If objHospDto.HospitalAddress2.Trim.Length > 0 Then
                    If strAdd.Length > 0 Then
                        strAdd += ", " & objHospDto.HospitalAddress2.Trim
                    Else
                        strAdd = objHospDto.HospitalAddress2.Trim
                    End If
                End If
                If objHospDto.HospitalAddress3.Trim.Length > 0 Then
                    If strAdd.Length > 0 Then
                        strAdd += ", " & objHospDto.HospitalAddress3.Trim
                    Else
                        strAdd = objHospDto.HospitalAddress3.Trim
                    End If
                End If
                If objHospDto.HospitalAddress4.Trim.Length > 0 Then
                    If strAdd.Length > 0 Then
                        strAdd += ", " & objHospDto.HospitalAddress4.Trim
                    Else
                        strAdd = objHospDto.HospitalAddress4.Trim
                    End If
                End If

            Else
                ' For a central hospital, the name and address come from the multi-hospital row
                ' whose MH_Code equals Session("HoCode").
                objCriteria.Clear()
                objCriteria.Add("MH_Code", "=", Session("HoCode").ToString, "")

                dt = objMultHospBLL.RetrieveAsDt(objCriteria)
                If Not IsNothing(dt) Then
                    If dt.Rows.Count > 0 Then
                        lblHospital.InnerText = dt.Rows(0)("MultiHospitalName")
                        If Not IsDBNull(dt.Rows(0)("MultiAddress1")) Then
                            strAdd = dt.Rows(0)("MultiAddress1")
                        End If
                        If Not IsDBNull(dt.Rows(0)("MultiAddress2")) Then
                            If strAdd.Length > 0 Then
                                strAdd = strAdd & ", " & dt.Rows(0)("MultiAddress2")
                            Else
                                strAdd = dt.Rows(0)("MultiAddress2")
                            End If
                        End If
                        If Not IsDBNull(dt.Rows(0)("MultiAddress3")) Then
                            If strAdd.Length > 0 Then
                                strAdd = strAdd & ", " & dt.Rows(0)("MultiAddress3")
                            Else
                                strAdd = dt.Rows(0)("MultiAddress3")
                            End If
                        End If
                        If Not IsDBNull(dt.Rows(0)("MultiAddress4")) Then
                            If strAdd.Length > 0 Then
                                strAdd = strAdd & ", " & dt.Rows(0)("MultiAddress4")
                            Else
                                strAdd = dt.Rows(0)("MultiAddress4")
                            End If
                        End If

                    End If
                End If

            End If

            ' Trims spaces and then any trailing commas, so "A1, A2," becomes "A1, A2".
            strAdd = strAdd.Trim().TrimEnd(","c)
            lblHospitalAddress.InnerText = strAdd.Trim().TrimEnd(","c)

            'Case 2:
            dtMultDocs = objHospBll.GetMultiHospital(Session("usercode"), Session("HoCode"))
            If dtMultDocs.Rows.Count > 0 Then
                lblHospital.InnerText = dtMultDocs.Rows(0)("MHC_DESC")
                objHospSettings = objSettingsBLL.GetHospitalSettings()
                ' When HideDrHomePageData is "Y", the flag is passed to the browser and the
                ' address label keeps the value from the first source. Otherwise the label is
                ' replaced by MHC_ADD1, or by the earlier strAdd when that column is null.
                If objHospSettings.HideDrHomePageData = "Y" Then
                    hidHideHome.Value = objHospSettings.HideDrHomePageData
                Else
                    If Not IsDBNull(dtMultDocs.Rows(0)("MHC_ADD1")) Then
                        strAdd = dtMultDocs.Rows(0)("MHC_ADD1")
                    End If
                    lblHospitalAddress.InnerText = strAdd
                End If
            End If

            ''''Doctor Info'''''''''
            Dim strDrID As String = hdnDocCode.Value
            ' Prefers the hidden doctor code and copies it into an unset session DoCode. When the
            ' field is blank it falls back to the session value.
            If strDrID.Trim.Length > 0 Then
                If Session("DoCode") = "" Then
                    Session("DoCode") = strDrID.Trim
                End If
            Else
                strDrID = Session("DoCode")
            End If


            ' In inpatient mode the labels describe the doctor list in hdnDocCodeTemp and not the
            ' single doctor code.
            If hdnOPIP.Value = "Ip" Then

                Dim strDoc As String = hdnDocCodeTemp.Value
                If Len(strDoc) > 0 Then
                    objCriteria.Clear()
                    objCriteria.Add("DoCode", "like", strDoc, "")
                    ' The number of doctors the criteria returns picks the label. More than one
                    ' gives the "Selected Doctor" heading, exactly one gives that doctor's full
                    ' details, and none gives "No Doctors Selected".
                    If objDocBLL.Retrieve(objCriteria).Count > 1 Then
                        lblDocName.InnerText = "Selected Doctor"
                        lblDocQualification.InnerText = ""
                        lblDocMobile.InnerText = ""
                        lblDocSpeciality.InnerText = StrConv(objDto.Speciality, VbStrConv.ProperCase)
                    ElseIf objDocBLL.Retrieve(objCriteria).Count = 1 Then
                        objDto = objDocBLL.Retrieve(objCriteria)(0)
                        lblDocName.InnerText = objDto.Salutation & " " & StrConv(objDto.DocName, VbStrConv.ProperCase)
                        lblDocQualification.InnerText = objDto.DocQualification
                        lblDocMobile.InnerText = objDto.DocMobile
                        lblDocSpeciality.InnerText = StrConv(objDto.Speciality, VbStrConv.ProperCase)
                    Else
                        lblDocName.InnerText = "No Doctors Selected"
                        lblDocQualification.InnerText = ""
                        lblDocMobile.InnerText = ""
                        lblDocSpeciality.InnerText = ""
                    End If
                Else
                    lblDocName.InnerText = "No Doctors Selected"
                    lblDocQualification.InnerText = ""
                    lblDocMobile.InnerText = ""
                    lblDocSpeciality.InnerText = ""
                End If
            Else
                ' In outpatient mode the labels show the single doctor from strDrID. A code with
                ' no matching record shows "All", and an empty code shows the default-doctor hint.
                If Len(strDrID) > 0 Then
                    objCriteria.Clear()
                    objCriteria.Add("DoCode", "=", strDrID, "")
                    objDto = objDocBLL.Retrieve(objCriteria).FirstOrDefault()
                    If Not (objDto Is Nothing) Then
                        lblDocName.InnerText = objDto.Salutation & " " & StrConv(objDto.DocName, VbStrConv.ProperCase)
                        lblDocQualification.InnerText = objDto.DocQualification
                        lblDocMobile.InnerText = objDto.DocMobile
                        lblDocSpeciality.InnerText = StrConv(objDto.Speciality, VbStrConv.ProperCase)
                        ' Apostrophes in the name are escaped as \' so the name can sit inside the
                        ' single-quoted JavaScript string literal.
                        RunScript("$('#lblDocName').text('" & objDto.Salutation & " " & StrConv(objDto.DocName.Replace("'", "\'"), VbStrConv.ProperCase) & "');")
                    Else
                        lblDocName.InnerText = "All"
                        lblDocQualification.InnerText = ""
                        lblDocMobile.InnerText = ""
                        lblDocSpeciality.InnerText = ""
                    End If
                    ' The displayed name, or "All", is kept in the session for use outside this
                    ' method.
                    Session("DocName") = lblDocName.InnerText
                Else
                    lblDocName.InnerText = "Default Doctor is not set for this user. Go to settings menu to set it."
                End If
            End If

            ''Display Doctor Selection
            strTemp = ""
            strLiActive = ""
            strChecked = ""

            ' Reloads the marked doctors. This table drives the picker HTML and the "no doctors"
            ' checks below.
            dtMultDocs = objSettingsBLL.GetMarkedDoctors(Session("UserCode"), Session("hoCode"), IIf(hdnOPIP.Value = "Ip", "I", "O"), "")
            If hdnOPIP.Value = "Ip" Then
                If dtMultDocs.Rows.Count > 0 Then
                    ' Without inpatient-or-unassigned rows, both doctor hidden fields are set to
                    ' "X". Later lookups then run on "X" instead of an empty value.
                    If dtMultDocs.Select("UserOpIp='I' or UserOpIp is null").Count > 0 Then
                        dtMultDocs = dtMultDocs.Select("UserOpIp='I'  or UserOpIp is null").CopyToDataTable
                    Else
                        dtMultDocs.Clear()
                        lblDocName.InnerText = "No Doctors Set for this user"
                        lblDocQualification.InnerText = ""
                        lblDocMobile.InnerText = ""
                        lblDocSpeciality.InnerText = ""
                        hdnDocCodeTemp.Value = "X"
                        hdnDocCode.Value = "X"
                    End If
                Else
                    lblDocName.InnerText = "No Doctors Set  for this user"
                    lblDocQualification.InnerText = ""
                    lblDocMobile.InnerText = ""
                    lblDocSpeciality.InnerText = ""
                    hdnDocCodeTemp.Value = "X"
                    hdnDocCode.Value = "X"
                End If
                ' Recomputes the labels from the stored list. With two or more codes the heading
                ' is shown with the session doctor's speciality; with one code that doctor's
                ' details are shown.
                If hdnDocCodeTemp.Value <> "" Then
                    saCodeList = hdnDocCodeTemp.Value.Split(",")
                    If saCodeList.Length > 1 Then
                        lblDocName.InnerText = "Selected Doctor's"
                        lblDocQualification.InnerText = ""
                        lblDocMobile.InnerText = ""
                        objCriteria.Clear()
                        objCriteria.Add("DoCode", "=", Session("DoCode"), "")
                        objDto = objDocBLL.Retrieve(objCriteria).FirstOrDefault()
                        If Not (objDto Is Nothing) Then
                            lblDocSpeciality.InnerText = StrConv(objDto.Speciality, VbStrConv.ProperCase)
                        End If
                    Else
                        objCriteria.Clear()
                        objCriteria.Add("DoCode", "=", hdnDocCodeTemp.Value, "")
                        objDto = objDocBLL.Retrieve(objCriteria).FirstOrDefault()
                        If Not (objDto Is Nothing) Then
                            lblDocName.InnerText = objDto.Salutation & " " & StrConv(objDto.DocName, VbStrConv.ProperCase)
                            lblDocQualification.InnerText = objDto.DocQualification
                            lblDocMobile.InnerText = objDto.DocMobile
                            lblDocSpeciality.InnerText = StrConv(objDto.Speciality, VbStrConv.ProperCase)
                        End If
                    End If
                End If

                ' The picker is built only when more than one doctor remains; with zero or one the
                ' div is emptied.
                If dtMultDocs.Rows.Count > 1 Then
                    strTemp = "<div style='background-color: rgb(100, 93, 93);'><span id='SpanDoc' class='DocSelTitle' style='margin-left: 0px;margin-top: 0px;width: 100%;box-sizing: border-box;cursor:pointer'>Select Doctors<img id='btnDocChkDrAll' class='NewButton' style='width: 10px;height: 10px;float: right;margin-top: 1px;margin-right: 10%;display:none'  title='Select All' src='../img/Confirm.png'/>"
                    ' The hidden value is the text "True" or "False", which VB converts to a
                    ' Boolean here.
                    If hdnDocSelAll.Value Then
                        strTemp = strTemp & "<input type='checkbox' id='ChkDrAll' title='Select All' style='float: right;margin-right: 19px;top: 3px;display:none' checked='ckecked'/>"
                    Else
                        strTemp = strTemp & "<input type='checkbox' id='ChkDrAll' title='Select All' style='float: right;margin-right: 19px;top: 3px;display:none' />"
                    End If
                    strTemp = strTemp & "</span> <img id='imgDocClose' src='../Img/whiteclose.png' title='Close' class='BoxClose'></div><ul>"
                    Dim TempDrCode() As String
                    ' Rows are sorted by DOC_NAME so the list is alphabetical.
                    For Each rowDocAdd In dtMultDocs.Select("", "DOC_NAME")
                        TempDrCode = hdnDocCodeTemp.Value.Split(",")
                        If hdnDocCodeTemp.Value <> "" Then
                            strLiActive = ""
                            strChecked = ""
                            ' A doctor is marked active and checked when its DO_CODE equals any
                            ' code in hdnDocCodeTemp. With "D1,D3" and rows D1, D2, D3, the rows
                            ' D1 and D3 are marked.
                            For recI = 0 To TempDrCode.Length - 1
                                If rowDocAdd("DO_CODE") = TempDrCode(recI) Then
                                    strLiActive = " class='Active' "
                                    strChecked = " checked='checked' "
                                End If
                            Next
                        Else
                            ' With no stored list, every doctor is preselected, but only on the
                            ' first inpatient render; later renders leave all of them unchecked.
                            If hdnOPIP.Value = "Ip" And hdnIpPageFirstTimeLoad.Value Then
                                strLiActive = " class='Active' "
                                strChecked = " checked='checked' "
                            Else
                                strLiActive = ""
                                strChecked = ""
                            End If
                        End If
                        strTemp = strTemp & "<li data-docode=" & rowDocAdd("DO_CODE") & " data-docname=""" & StrConv(Trim(rowDocAdd("DOC_NAME")), VbStrConv.ProperCase) & """><a href='#' " & strLiActive & " >" & rowDocAdd("DocSalutAlias") & " " & StrConv(Trim(rowDocAdd("DOC_NAME")), VbStrConv.ProperCase) & "<input type='checkbox' " & strChecked & " " & strLiActive & " style='float: right;margin-right: 19px;top: 3px;border-style: none;display:none'/></a></li>"
                    Next
                    ' After the first inpatient render the flag is cleared, so an empty list no
                    ' longer preselects everyone.
                    If hdnIpPageFirstTimeLoad.Value Then
                        hdnIpPageFirstTimeLoad.Value = False
                    End If
                    strTemp = strTemp & "</ul>"
                    strTemp = strTemp & "<div style='height:10px;'></div>"
                    strTemp = strTemp & "<input type='button' class='NewButton' id='btnDrOk' value='Ok' runat='server' style='width: 55px;margin-left: 101px;margin-top: 2px;display:none'/>"
                    strTemp = strTemp & "<input type='button' class='NewButton' id='btnDrClose' value='Cancel' runat='server' style='width: 55px;margin-left: 4px;display:none' />"
                    Me.divDocSel.InnerHtml = strTemp

                    ' A style saved by the browser reopens the popup in the same place and is then
                    ' consumed. Otherwise the popup is positioned but hidden.
                    If Not String.IsNullOrEmpty(hdnDocSelClicked.Value) Then
                        divDocSel.Attributes.Add("style", hdnDocSelClicked.Value)
                        hdnDocSelClicked.Value = ""
                    Else
                        divDocSel.Attributes.Add("style", "left: 142px;border-left-width: 2px;border-left-style: solid;border-left-color: red;top: 88px;display: none;")
                    End If
                Else
                    Me.divDocSel.InnerHtml = ""
                End If
            Else
                ' In outpatient mode, when no 'O' or unassigned rows exist the method exits here.
                ' The nursing-station part below is then skipped and the client script is not
                ' registered.
                If dtMultDocs.Select("UserOpIp = 'O' or UserOpIp is null ").Count > 0 Then
                    dtMultDocs = dtMultDocs.Select("UserOpIp = 'O' or UserOpIp is null ").CopyToDataTable
                Else
                    dtMultDocs.Clear()
                    Exit Sub
                End If

                If dtMultDocs.Rows.Count > 1 Then
                    strTemp = "<span class='DocSelTitle' style='margin-left: 0px;margin-top: 0px;width: 100%;box-sizing: border-box;'>Change Doctor</span> <img id='imgDocClose' src='../Img/whiteclose.png' title='Close' class='BoxClose'><ul>"
                    For Each rowDocAdd In dtMultDocs.Select("", "DOC_NAME")
                        ' Only the doctor equal to strDrID is marked active; the outpatient picker
                        ' is single-select and has no checkboxes.
                        If rowDocAdd("DO_CODE") = strDrID Then
                            strLiActive = " class='Active' "
                        Else
                            strLiActive = ""
                        End If
                        strTemp = strTemp & "<li data-docode=" & rowDocAdd("DO_CODE") & "><a href='#' " & strLiActive & " >" & rowDocAdd("DocSalutAlias") & " " & StrConv(Trim(rowDocAdd("DOC_NAME")), VbStrConv.ProperCase) & "</a></li>"
                    Next
                    strTemp = strTemp & "</ul>"
                    strTemp = strTemp & "<div style='height:10px;'></div>"

                    Me.divDocSel.InnerHtml = strTemp
                Else
                    Me.divDocSel.InnerHtml = ""
                End If
            End If

            ''Bind Nursing Station
            strTemp = ""
            strLiActive = ""
            dtMultDocs.Clear()
            Dim objNurseStation As New NurseStationBLL()
            ''Fill Nursing Station for the selected Doctor 
            If hdnDocCodeTemp.Value <> "" Then
                dtMultDocs = objNurseStation.GetDrwiseNurseStations(hdnDocCodeTemp.Value)
            Else
                dtMultDocs = objNurseStation.GetDrwiseNurseStations(hdnDocCode.Value)
            End If

            Dim dtNurseStdistinct As DataTable = New DataTable()
            Dim rowNurseadd As DataRow
            Dim objSettingsDto As New DoctorSettingsDto
            ' Read from Session("DoCode"), which can differ from the doctors in hdnDocCodeTemp;
            ' NsListSelect decides the default selection.
            objSettingsDto = objSettingsBLL.GetDoctorSettings(Session("DoCode"))

            dtNurseStdistinct.Columns.Add("OutletName")
            dtNurseStdistinct.Columns.Add("OutletNSCodeList")
            dtNurseStdistinct.Columns.Add("OutletOrder")
            ' Groups stations by outlet. Each distinct outlet gets one row whose OutletNSCodeList
            ' holds its NS_CODE values, for example outlet O1 with stations N1 and N2 gives
            ' "N1,N2".
            For Each dr As DataRow In dtMultDocs.DefaultView.ToTable(True, "outletcode", "OutletDesc", "OutletSortOrder").Rows
                rowNurseadd = dtNurseStdistinct.NewRow
                Dim strSortCol As String = "999"
                Dim strNSCode As String = ""
                For i = 0 To dtMultDocs.Rows.Count - 1

                    If dr("outletcode").ToString = dtMultDocs.Rows(i)("outletcode") Then
                        strNSCode += dtMultDocs.Rows(i)("NS_CODE") & ","
                    End If

                Next
                ' Drops the trailing comma from the joined station codes.
                strNSCode = strNSCode.Substring(0, strNSCode.Length - 1)
                rowNurseadd("OutletName") = dr("OutletDesc")
                rowNurseadd("OutletOrder") = dr("OutletSortOrder")
                rowNurseadd("OutletNSCodeList") = strNSCode
                dtNurseStdistinct.Rows.Add(rowNurseadd)
            Next
            ' With no outlets the station panel is emptied and hidden on the client.
            If dtNurseStdistinct.Rows.Count > 0 Then
                strTemp = "<ul><div style='background-color: rgb(100, 93, 93); width: 105%;'><span id='SpanNurse' class='DocSelTitle' style='width:90%;cursor:pointer'>Select Nursing Station<img id='btnNurseChkAll' class='NewButton' style='width: 10px;height: 10px;float: right;margin-top: 1px;margin-right: 10%;display:none'  title='Select All' src='../img/Confirm.png'/>"

                ' The hidden value holds the "True" or "False" text written from NsListSelect and
                ' is compared as a Boolean.
                If hdnNurseSelAll.Value = True Then
                    strTemp = strTemp & "<input type='checkbox' id='ChkAll' title='Select All' runat='server' style='float: right;margin-right: 19px;top: 3px;display:none' checked='checked'/>"
                Else
                    strTemp = strTemp & "<input type='checkbox' id='ChkAll' title='Select All' runat='server' style='float: right;margin-right: 19px;top: 3px;display:none'/>"
                End If

                strTemp = strTemp & "</span> <img id='imgNurseClose' src='../Img/whiteclose.png' title='Close' class='BoxClose' style=''></div>"

                For Each rownurse In dtNurseStdistinct.Select()
                    ' With stored station codes, an outlet is active when any of its station codes
                    ' appears in hdnNSCode. Without them, every outlet is active when NsListSelect
                    ' is true.
                    If Not hdnNSCode.Value = "" Then
                        nsCodeList = hdnNSCode.Value.Split(",")
                        strLiActive = ""
                        strChecked = ""
                        For recI = 0 To nsCodeList.Length - 1
                            ' Compares whole codes after splitting, so "N1" does not match "N10".
                            If rownurse("OutletNSCodeList").ToString.Split(",").Contains(nsCodeList(recI)) Then
                                strLiActive = " class='Active' "
                                strChecked = " checked='checked' "
                            End If

                        Next
                    Else
                        If objSettingsDto.NsListSelect Then
                            strLiActive = " class='Active' "
                            strChecked = " checked='checked' "
                        End If
                    End If

                    ' The data-Nscode attribute carries the outlet's full station list, so one
                    ' click in the browser selects all of that outlet's stations.
                    strTemp = strTemp & "<li data-Nscode=" & rownurse("OutletNSCodeList") & "><a href='#' " & strLiActive & " >" & StrConv(Trim(rownurse("OutletName")), VbStrConv.ProperCase) & "<input type='checkbox' " & strChecked & " " & strLiActive & " style='float: right;margin-right: 19px;top: 3px;border-style: none;display:none'/></a></li>"
                Next
                strTemp = strTemp & "</ul>"

                strTemp = strTemp & "<input type='button' class='NewButton' id='btnNurseOk' value='Ok' runat='server' style='width: 55px;margin-left: 95px;margin-top: 2px;display:none'/>"
                strTemp = strTemp & "<input type='button' class='NewButton' id='btnNurseClose' value='Cancel' runat='server' style='width: 55px;margin-left: 4px;display:none' />"
                divNurseStationSel.InnerHtml = strTemp

                ' When nothing is stored and stations are not preselected, "X" is written so that
                ' later requests do not treat the field as empty.
                If objSettingsDto.NsListSelect = False And hdnNSCode.Value = "" Then
                    hdnNSCode.Value = "X"
                End If

                ' Restores the popup style posted by the browser once, then clears it.
                ' Page_PreRender later sets the style again, after this value.
                If Not String.IsNullOrEmpty(hdnNurseStationSelClicked.Value) Then
                    DivNurseStation.Attributes.Add("style", hdnNurseStationSelClicked.Value)
                    hdnNurseStationSelClicked.Value = ""
                Else
                    DivNurseStation.Attributes.Add("style", "display: none;")
                End If
            Else
                divNurseStationSel.InnerHtml = ""
                RunScript("$('#divNurseStationSel').hide();", True)
            End If
            ' Registered with no document-ready wrapper; it runs the client check on whether all
            ' inpatient doctors are selected.
            objFunc.RunScript(Me, "SelectBoxCheckForIfAllIpDocSelected();", False)
        Catch ex As Exception
            objFunc.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try

    End Sub

    ''' <summary>
    ''' Builds the accordion menu and the toolbar buttons from the user's "R" menu rows. It returns
    ''' True when the build finishes and False when an exception was logged.
    ''' </summary>
    Private Function LoadMenu() As Boolean
        Dim objMenu As New MenuBLL
        Dim dtMenu As New DataTable
        Dim nGroupId As Integer
        Dim objDr As DataRow
        Dim strMenu As New System.Text.StringBuilder
        Dim strMenuUrl As String = ""
        Dim blnStatus As Boolean
        Dim objToolBarButton As ToolBarButton
        Dim ToolBarbuttons As New List(Of ToolBarButton)
        Try
            ' Menu rows for the current hospital and user, for channel "WE" and type "R".
            dtMenu = objMenu.GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "WE", "R", "")

            If dtMenu.Rows.Count > 0 Then
                RunScript("$('#divHomeMenu').show();", True)
                strMenu.AppendLine("<div class='MenuToolDiv'>")
                strMenu.AppendLine("<img src='../img/CommonMenuSeletorWhite.png' style='vertical-align: middle; height: 20px;padding: 5px;'> Menu")
                strMenu.AppendLine("</div>")

            End If
            ' Groups are opened when MenuGroupId changes from the previous row, so rows must come
            ' grouped by that id. nGroupId starts at 0, so no closing tags are written before the
            ' first group.
            For Each objDr In dtMenu.Select()
                If nGroupId <> objDr("MenuGroupId") Then
                    If nGroupId > 0 Then
                        strMenu.AppendLine("</article>")
                        strMenu.AppendLine("</div>")
                    End If
                    strMenu.AppendLine("<div class='divMenuGroup'>")
                    strMenu.AppendLine("<input id='ac-" & objDr("MenuGroupId") & "' name='accordion' type='radio' />")
                    strMenu.AppendLine("<label class='GroupTitle' for='ac-" & objDr("MenuGroupId") & "'>" & objDr("MenuGroup") & "</label>")
                    strMenu.AppendLine("<article class='ac-medium'>")
                End If
                ' When the URL already has a query string, the session placeholders are replaced
                ' and "&" is added; otherwise "?" is added. Then the menu ids follow. "a.aspx"
                ' with MenuId 5, group 2, module M and no report gives
                ' "a.aspx?Nsubmenuid=5&Submenuid=2&Module=M".
                strMenuUrl = objDr("MenuUrl")
                If objDr("MenuUrl").ToString.IndexOf("?") > -1 Then
                    strMenuUrl = objDr("MenuUrl") & "&"
                    strMenuUrl = strMenuUrl.Replace("@Ou_Code", Session("OutletCode"))
                    strMenuUrl = strMenuUrl.Replace("@usercode", Session("UserCode"))
                    strMenuUrl = strMenuUrl.Replace("@username", Session("UserName"))
                    strMenuUrl = strMenuUrl.Replace("@HoCode", Session("HoCode"))
                    strMenuUrl = strMenuUrl.Replace("@DoCode", Session("DoCode"))
                Else
                    strMenuUrl = objDr("MenuUrl") & "?"
                End If
                strMenuUrl = strMenuUrl & "Nsubmenuid=" & objDr("MenuId")
                ' The report code is added only when it is greater than zero.
                If objDr("ReportCode") > 0 Then
                    strMenuUrl = strMenuUrl & "&Code=" & objDr("ReportCode")
                End If
                strMenuUrl = strMenuUrl & "&Submenuid=" & objDr("MenuGroupId")
                strMenuUrl = strMenuUrl & "&Module=" & objDr("Module")

                ' The ExtUrl class is added when "exturl" appears anywhere after the first
                ' character of the lower-cased URL; a match at index 0 does not count.
                strMenu.AppendLine("<div id='" & objDr("MenuId") & "' data-url='" & strMenuUrl & "' class='SMenu " & IIf(strMenuUrl.ToLower.IndexOf("exturl") > 0, "ExtUrl", "") & "'>" & objDr("MenuName") & "</div>")
                ' Rows flagged "Y" also become toolbar buttons that share the same URL, id and
                ' caption.
                If objDr("WMC_TOOLBUTTON") = "Y" Then
                    objToolBarButton = New ToolBarButton
                    objToolBarButton.ButtonCaption = objDr("MenuName")
                    objToolBarButton.ButtonUrl = strMenuUrl
                    objToolBarButton.ButtonId = objDr("MenuId")
                    objToolBarButton.ButtonTooltip = objDr("MenuName")
                    ToolBarbuttons.Add(objToolBarButton)
                End If
                nGroupId = objDr("MenuGroupId")
            Next
            ' Closes the last open group after the loop.
            If nGroupId > 0 Then
                strMenu.AppendLine("</article>")
                strMenu.AppendLine("</div>")
            End If

            ' With no rows the container shows a no-rights message and the menu block is hidden.
            If dtMenu.Rows.Count > 0 Then
                menuContainer.InnerHtml = strMenu.ToString
                divHomeMenu.Visible = True
            Else
                menuContainer.InnerHtml = "<div style='margin-top:10px;padding-left:10px;font-size:12px;'>There is no menu available for you. You have no rights !<div>"
                divHomeMenu.Visible = False
            End If
            ' The toolbar gets the list even when it is empty, which clears any earlier buttons.
            ToolBar1.ToolButtonList = ToolBarbuttons
            blnStatus = True

        Catch ex As Exception
            Dim objFunc As New GenFunction
            objFunc.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            blnStatus = False
        End Try
        Return blnStatus
    End Function

    ''' <summary>
    ''' Registers a script through ScriptManager, so it also works during partial postbacks. With
    ''' addScriptTag the script is wrapped in a jQuery document-ready handler.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If addScriptTag = True Then
            Script = "$(document).ready(function() {   " & Script & "});"
        End If
        ' The key is built from the current second plus a Rnd value. Scripts registered in the
        ' same second then usually get distinct keys and are not dropped as duplicates.
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
    End Sub

    ''' <summary>
    ''' Runs after the browser stores the chosen doctor in hdnDocCode. The code is copied into the
    ''' session before Load_Details, because the settings and menus there read Session("DoCode").
    ''' </summary>
    Protected Sub btnChangeDoctor_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChangeDoctor.ServerClick
        If hdnDocCode.Value.Trim.Length > 0 Then
            Session("DoCode") = hdnDocCode.Value
        End If

        Load_Details()
        ' Marks the button so client script can tell that the doctor was just changed.
        btnChangeDoctor.Attributes.Add("data-docchanged", "Y")
    End Sub

    ''' <summary>
    ''' Rebuilds the pickers first and then stores the station codes in the session.
    ''' FillHospitalInfo may first replace an empty hdnNSCode with "X", which is then saved.
    ''' </summary>
    Protected Sub BtnChangeNS_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnChangeNS.ServerClick
        FillHospitalInfo()

        If hdnNSCode.Value.Trim.Length > 0 Then
            Session("NsCode") = hdnNSCode.Value
        End If
    End Sub

    ''' <summary>
    ''' Opens one of four common procedure or medicine pages, chosen by hdnMISPage: CP, CPD, CM or
    ''' CMD map to menu unique ids. Any other value leaves dtURL empty and nothing is opened.
    ''' </summary>
    Protected Sub btnCommonProc_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCommonProc.ServerClick
        Dim objPaBll As New PAssessmentBLL
        Dim objMenu As New MenuBLL
        Dim objFn As New GenFunction
        Dim objCriteria As New Core.Criteria
        Dim strBillURL As String = ""
        Dim dtURL As New DataTable
        Dim objUserBLL As New UserProfileBLL
        Dim objUserProfn As List(Of UserProfileDto)
        If hdnMISPage.Value = "CP" Then
            dtURL = objMenu.GetMenuFromUniqId("COMMONPROCD")
        ElseIf hdnMISPage.Value = "CPD" Then
            dtURL = objMenu.GetMenuFromUniqId("COMMONPROCDEPT")
        ElseIf hdnMISPage.Value = "CM" Then
            dtURL = objMenu.GetMenuFromUniqId("COMMONMEDICINE")
        ElseIf hdnMISPage.Value = "CMD" Then
            dtURL = objMenu.GetMenuFromUniqId("COMMONMEDDEPT")
        End If
        ' The bill-history URL is fetched with an empty argument and passed on to the client
        ' loader.
        strBillURL = objPaBll.GetBillHistoryUrl("")
        objCriteria.Clear()
        objCriteria.Add("A.US_CODE", "=", Session("UserCode").ToString.Trim, "")
        ' Loads the current user's profile; element 0 is used for the group code.
        objUserProfn = objUserBLL.Retrieve(objCriteria)
        If Not dtURL Is Nothing Then
            If dtURL.Rows.Count > 0 Then

                ' Hands the URL, module, submenu id and the user's group code to the client
                ' function LoadMISPage.
                objFn.RunScript(Me, "LoadMISPage('" & strBillURL & "','" & dtURL.Rows(0)("CMODULE") & "','" & dtURL.Rows(0)("NSUBMENU_ID") & "','" & objUserProfn(0).GroupCode.ToString() & "');", True)

            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows the list tabs whose unique ids appear in the user's "S" menu rows. It returns True
    ''' when this finishes and False when an exception was logged.
    ''' </summary>
    Private Function LoadSpecificMenu() As Boolean
        Dim objMenu As New MenuBLL
        Dim dtSpecificMenu As New DataTable
        Dim objDr As DataRow
        Dim blnStatus As Boolean
        Try
            dtSpecificMenu = objMenu.GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "WE", "S", "")
            If dtSpecificMenu.Rows.Count > 0 Then


                ' Each row turns on at most one tab; rows with an unknown id are ignored. This
                ' method only sets tabs to visible and never hides them.
                For Each objDr In dtSpecificMenu.Select()
                    If objDr("CMENU_UNIQUEID") = "OPLIST" Then
                        liOpList.Visible = True
                        Continue For
                    End If
                    If objDr("CMENU_UNIQUEID") = "IPLIST" Then
                        liIPlist.Visible = True
                        Continue For
                    End If
                    If objDr("CMENU_UNIQUEID") = "APPLIST" Then
                        liAppList.Visible = True
                        Continue For
                    End If
                    If objDr("CMENU_UNIQUEID") = "PATSEARCH" Then
                        liPatSearch.Visible = True
                        Continue For
                    End If
                    If objDr("CMENU_UNIQUEID") = "EMPADMIT" Then
                        liEmpanelledAdmitList.Visible = True
                        Continue For
                    End If
                    If objDr("CMENU_UNIQUEID") = "EMPREQUEST" Then
                        liEmpanelledReqList.Visible = True
                        Continue For
                    End If
                    If objDr("CMENU_UNIQUEID") = "EMRDASHBOARD" Then
                        liDashboard.Visible = True
                        Continue For
                    End If

                Next
            Else
                ' When the user has no "S" rows, the search, date and doctor panels are hidden.
                ' The rights message is shown, except in PRSERVICE mode.
                RunScript("$('#DivPatientSearch,#DivRightDate,#divDocSel').hide();", True)
                If Request("PRSERVICE") <> "Y" Then
                    RunScript("$('#DivRights').show();", True)
                End If
            End If
            ' The patient search box is hidden in the browser whenever its tab is not visible.
            If liPatSearch.Visible = False Then
                RunScript("$('#DivPatientSearch').hide();", True)
            End If
            blnStatus = True
        Catch ex As Exception
            Dim objFunc As New GenFunction
            objFunc.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            blnStatus = False
        End Try

        Return blnStatus
    End Function

    ''' <summary>
    ''' PreRender runs after Load and the button handlers, so this style replaces the one
    ''' FillHospitalInfo set on DivNurseStation. The station panel is shown inline only in inpatient
    ''' mode.
    ''' </summary>
    Protected Sub Page_PreRender(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreRender
        If hdnOPIP.Value.Trim = "Ip" Then
            DivNurseStation.Attributes.Add("style", "display: inline;")
        Else
            DivNurseStation.Attributes.Add("style", "display: none;")
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Finds the hospitals mapped to the user. With one hospital it fixes Session("HoCode") and
    ''' renders straight away; with several it fills the hospital dropdown.
    ''' </summary>
    Private Sub LoadHospital()
        Dim objHospBll As New HospitalBLL
        Dim dt As New DataTable
        Dim strAdd As String = ""
        Try
            dt = objHospBll.GetMultiHospital(Session("UserCode"), "")
            If dt.Rows.Count > 0 Then

                If (dt.Rows.Count = 1) Then
                    ' With exactly one hospital, its code becomes the session hospital and the
                    ' label shows the code. Load_Details then renders the doctor and menus for it,
                    ' and the address label gets MHC_ADD1 afterwards.
                    Session.Add("HoCode", dt.Rows(0)("MH_CODE"))
                    Me.lblHospital.InnerText = dt.Rows(0)("MH_CODE")
                    Load_Details()
                    If Not IsDBNull(dt.Rows(0)("MHC_ADD1")) Then
                        strAdd = dt.Rows(0)("MHC_ADD1")
                    End If
                    Me.lblHospitalAddress.InnerText = strAdd

                ElseIf (dt.Rows.Count > 1) Then
                    ' With several hospitals the dropdown gets a "--Select--" entry with value "0"
                    ' at the top.
                    DdlHospital.DataSource = dt
                    DdlHospital.DataTextField = "MHC_DESC"
                    DdlHospital.DataValueField = "MH_CODE"
                    DdlHospital.DataBind()
                    DdlHospital.Items.Insert(0, New ListItem("--Select--", "0"))
                End If
            End If
        Catch ex As Exception
            Dim objFunc As New GenFunction
            objFunc.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Re-renders the doctor panel, pickers and menus for Session("DoCode"). It then rebuilds
    ''' hdnDocCodeTemp and the auto-refresh flag. It is used by LoadHospital and by the
    ''' change-doctor button.
    ''' </summary>
    Private Sub Load_Details()
        Dim objSettings As New SettingsBLL
        Dim objDocSettings As New DoctorSettingsDto
        Dim objHospSettings As New HospitalSettingsDto
        Try

            ' hdnNurseSelAll is refreshed from the session doctor's settings before
            ' FillHospitalInfo reads it.
            objDocSettings = objSettings.GetDoctorSettings(Session("DoCode"))
            hdnNurseSelAll.Value = objDocSettings.NsListSelect
            If hdnDocCode.Value.Trim.Length = 0 Then
                hdnDocCode.Value = Session("DoCode")
            End If
            ' As in Page_Load, the pickers are built before hdnDocCodeTemp is rebuilt below, so
            ' FillHospitalInfo uses the list that was stored before this call.
            FillHospitalInfo()
            LoadMenu()
            LoadSpecificMenu()
            Dim dtCodes As New DataTable
            Dim CodeList As String = ""
            dtCodes = objSettings.GetMarkedDoctors(Session("UserCode"), Session("hoCode"), IIf(hdnOPIP.Value = "Ip", "I", "O"), "")
            ' Rebuilds the inpatient doctor list, for example rows D1 and D2 give "D1,D2". Unlike
            ' Page_Load, an empty result leaves hdnDocCodeTemp unchanged.
            If dtCodes.Select("UserOpIp='I' or UserOpIp is null").Count > 0 Then
                dtCodes = dtCodes.Select("UserOpIp='I'  or UserOpIp is null").CopyToDataTable
                For Each dr As DataRow In dtCodes.Rows
                    If Not IsDBNull(dr("DO_CODE")) Then
                        CodeList += dr("DO_CODE") & ","
                    End If
                Next
                If Not String.IsNullOrEmpty(CodeList) Then
                    Me.hdnDocCodeTemp.Value = CodeList.Substring(0, CodeList.LastIndexOf(","))
                End If
            End If
            ' Unlike Page_Load, the auto-refresh flag is set whether or not any inpatient doctors
            ' exist.
            If objDocSettings.AutoRefresh = True Then
                Me.hdnPageAutoRefresh.Value = "Y"
            Else
                Me.hdnPageAutoRefresh.Value = "N"
            End If
        Catch ex As Exception
            Dim objFunc As New GenFunction
            objFunc.AddToLogFile("Method : " & System.Reflection.MethodInfo.GetCurrentMethod.Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")

        End Try

    End Sub

End Class
