''' <summary>Each job of the doctor home as a user runs it: signed in through the stand-in, the start page opened and
''' posted back as its own script posts it. Against the stand-in data (stubs/Data.sql).</summary>
Public Class JobTests
    ''' <summary>
    ''' Every test opens or posts back to this start page; PostBack posts to it too.
    ''' </summary>
    Private Const Home As String = "/EMR/DoctorHome.aspx"

    <Fact>
    Public Sub HeaderShowsTheHospitalTheUserTheDateTheLogoAndTheFooter()
        ' SignIn follows the redirect, so Html is the doctor home itself.
        Dim Html = Site.SignIn("DR1", "MH1", "D1").Html
        Assert.Contains(">City Care Hospital</h1>", Html)
        Assert.Contains(">12 Park Road</h2>", Html)
        ' Site.SignIn sends ANITA MENON and CONSULTANT; the page shows them in title case.
        Assert.Matches("<span class=""UserName"">\s*Anita Menon</span><br />\s*<span class=""TextNormal"">\s*Consultant</span>", Html)
        Assert.Contains(DateTime.Today.ToString("dd dddd, MMM yyyy", Globalization.CultureInfo.InvariantCulture), Html)
        Assert.Contains("<img src=""../Img/ProductLogo.png""", Html)
        Assert.Matches("<div id=""FooterDiv"">\s*<p>\s*Hospital EMR - Doctor Home", Html)
    End Sub

    <Fact>
    Public Sub DoctorPanelShowsTheSignedInDoctorAndTheDoctorsToChangeTo()
        Dim Html = Site.SignIn("DR1", "MH1", "D1").Html
        Assert.Contains(">Dr Anita Menon</span>", Html)
        Assert.Contains("id=""lblDocQualification"" class=""DocEducation"">MBBS, MD</span>", Html)
        Assert.Contains("id=""lblDocSpeciality"" class=""Speciality"">Cardiology</span>", Html)
        Assert.Contains(">9800000001</span>", Html)
        Assert.Contains("Change Doctor</span>", Html)
        ' D1, the signed-in doctor, carries the Active class among DR1's out-patient doctors D1
        ' and D2.
        Assert.Contains("<li data-docode=D1><a href='#'  class='Active'  >Dr Anita Menon</a></li><li data-docode=D2><a href='#'  >Dr Ravi Kumar</a></li>", Html)
        ' D9 is not one of DR1's marked doctors, so the panel reads All and no item is active.
        Html = Site.SignIn("DR1", "MH1", "D9").Html
        Assert.Contains(">All</span>", Html)
        Assert.Contains("<li data-docode=D1><a href='#'  >Dr Anita Menon</a></li>", Html)
    End Sub

    <Fact>
    Public Sub ChangeDoctorShowsTheChosenDoctorFromThenOn()
        Dim Browser = Site.SignIn("DR1", "MH1", "D1")
        ' The hidden hdnDocCode is set to D2 before btnChangeDoctor is raised. The auto-refresh
        ' flag then follows D2's settings, which are off.
        Browser.PostBack("ctl00$btnChangeDoctor", "hdnDocCode", "D2")
        Assert.Contains(">Dr Ravi Kumar</span>", Browser.Html)
        Assert.Contains("<li data-docode=D2><a href='#'  class='Active'  >", Browser.Html)
        Assert.Equal("N", Browser.Field("hdnPageAutoRefresh"))
        ' A fresh GET, not a postback, still shows D2, so the choice outlives the request that
        ' made it.
        Browser.Open(Home)
        Assert.Contains(">Dr Ravi Kumar</span>", Browser.Html)
        Assert.Equal("D2", Browser.Field("hdnDocCode"))
    End Sub

    <Fact>
    Public Sub InPatientModeListsTheInPatientDoctorsAndTheirNursingStations()
        Dim Browser = Site.SignIn("DR1", "MH1", "D1")
        ' hdnOPIP Ip with D1,D3 in hdnDocCodeTemp switches to in-patient mode. Stations are
        ' grouped per outlet, with NS1 and NS2 under Ward A, and every group starts Active.
        Browser.PostBack("ctl00$btnChangeDoctor", "hdnOPIP", "Ip", "hdnDocCodeTemp", "D1,D3")
        Assert.Contains("Select Doctors", Browser.Html)
        Assert.Contains(">Selected Doctor&#39;s</span>", Browser.Html)
        Assert.Contains("<li data-docode=D3 data-docname=""Sara Joseph""><a href='#'  class='Active'  >Dr Sara Joseph", Browser.Html)
        Assert.Contains("<li data-Nscode=NS1,NS2><a href='#'  class='Active'  >Ward A", Browser.Html)
        Assert.Contains("<li data-Nscode=NS12><a href='#'  class='Active'  >Intensive Care", Browser.Html)
        Assert.Contains("<div id=""DivNurseStation"" style=""display: inline;"">", Browser.Html)
        ' With D3 alone only that doctor's stations remain, and Ward A is gone.
        Browser.PostBack("ctl00$btnChangeDoctor", "hdnOPIP", "Ip", "hdnDocCodeTemp", "D3")
        Assert.Contains(">Dr Sara Joseph</span>", Browser.Html)
        Assert.DoesNotContain("Ward A", Browser.Html)
        ' A signed-in doctor outside the chosen list still gets the chosen doctors' stations.
        Browser = Site.SignIn("DR1", "MH1", "D9")
        Browser.PostBack("ctl00$btnChangeDoctor", "hdnOPIP", "Ip", "hdnDocCodeTemp", "D1,D3")
        Assert.Contains("<li data-Nscode=NS12>", Browser.Html)
    End Sub

    <Fact>
    Public Sub ChangeNursingStationMakesTheChosenActive()
        Dim Browser = Site.SignIn("DR1", "MH1", "D1")
        Browser.PostBack("ctl00$btnChangeDoctor", "hdnOPIP", "Ip", "hdnDocCodeTemp", "D1,D3")
        ' BtnChangeNS makes only the posted group Active and keeps its code in hdnNSCode.
        Browser.PostBack("ctl00$BtnChangeNS", "hdnNSCode", "NS12")
        Assert.Contains("<li data-Nscode=NS1,NS2><a href='#'  >Ward A", Browser.Html)
        Assert.Contains("<li data-Nscode=NS12><a href='#'  class='Active'  >Intensive Care", Browser.Html)
        Assert.Equal("NS12", Browser.Field("hdnNSCode"))
        Browser.PostBack("ctl00$BtnChangeNS", "hdnNSCode", "NS1,NS2")
        Assert.Contains("<li data-Nscode=NS12><a href='#'  >Intensive Care", Browser.Html)
        Browser = Site.SignIn("DR1", "MH1", "D2")
        Browser.PostBack("ctl00$btnChangeDoctor", "hdnOPIP", "Ip", "hdnDocCodeTemp", "D1,D3")
        ' Signed in as D2, the in-patient switch leaves hdnNSCode at X until a station is chosen.
        Assert.Equal("X", Browser.Field("hdnNSCode"))
        Browser.PostBack("ctl00$BtnChangeNS", "hdnNSCode", "NS12")
        Assert.Equal("NS12", Browser.Field("hdnNSCode"))
    End Sub

    <Fact>
    Public Sub MenuHasTheUsersItemsWithTheirUrlsAndTheToolButtons()
        Dim Html = Site.SignIn("DR1", "MH1", "D1").Html
        Assert.Contains(">Clinical</label>", Html)
        ' The Vitals url carries outlet, user, name, hospital and doctor. The report url carries
        ' only its own codes and module.
        Assert.Contains("<div id='11' data-url='../EMR/Vitals.aspx?Ou=OU1&User=DR1&Name=dr1&Ho=MH1&Doc=D1&Nsubmenuid=11&Submenuid=1&Module=EMR' class='SMenu '>Vitals</div>", Html)
        Assert.Contains("<div id='12' data-url='../MIS/Report.aspx?Nsubmenuid=12&Code=7&Submenuid=2&Module=MIS' class='SMenu '>Census Report</div>", Html)
        Assert.Contains("class='SMenu ExtUrl'>Lab Portal</div>", Html)
        Assert.Matches("Census Report</div>\s*</article>\s*</div>\s*</section>", Html)
        Assert.Contains("$('#divHomeMenu').show();", Html)
        ' Only Vitals is a tool button. ToolBar attribute-encodes the url, so & is written as
        ' &amp;.
        Assert.Matches("<div id='ToolBar1' class='ToolBar'>Tools <a href='#' id='tb11' class='SMenu' data-url='../EMR/Vitals.aspx\?Ou=OU1&amp;[^']*' title='Vitals'>Vitals</a> </div>", Html)
    End Sub

    <Fact>
    Public Sub TabsAreThoseTheRightsGive()
        Dim Html = Site.SignIn("DR1", "MH1", "D1").Html
        For Each Id In {"liDashboard", "liOpList", "liIPlist", "liAppList", "liEmpanelledReqList", "liEmpanelledAdmitList", "liPatSearch"}
            Assert.Contains("<li id=""" & Id & """>", Html)
        Next
        ' NUR1's rights give the in-patient tab but not the out-patient one, and the patient
        ' search is hidden.
        Html = Site.SignIn("NUR1", "MH1", "D2").Html
        Assert.Contains("<li id=""liIPlist"">", Html)
        Assert.DoesNotContain("<li id=""liOpList"">", Html)
        Assert.Contains("$('#DivPatientSearch').hide();", Html)
    End Sub

    <Fact>
    Public Sub CommonProceduresOpenTheBillHistoryPageOfTheirMenu()
        Dim Browser = Site.SignIn("DR1", "MH1", "D1")
        ' hdnMISPage chooses the menu: CP loads 31 and CMD loads 34, both through BillHistory in
        ' MIS.
        Browser.PostBack("ctl00$btnCommonProc", "hdnMISPage", "CP")
        Assert.Contains("LoadMISPage('../MIS/BillHistory.aspx','MIS','31','DOC');", Browser.Html)
        Browser.PostBack("ctl00$btnCommonProc", "hdnMISPage", "CMD")
        Assert.Contains("LoadMISPage('../MIS/BillHistory.aspx','MIS','34','DOC');", Browser.Html)
    End Sub

    <Fact>
    Public Sub ServiceUserSeesThePageWithoutTabs()
        Dim Browser = Site.SignIn("DR1", "MH1", "D1")
        ' PRSERVICE=Y hides the search, date, doctor, dashboard and rights blocks, and renders no
        ' tab items.
        Browser.Open(Home & "?PRSERVICE=Y")
        Assert.Contains("$('#DivPatientSearch,#DivRightDate,#divDocSel,#DivDashBoardInfo,#DivRights').hide();", Browser.Html)
        Assert.DoesNotContain("<li id=""li", Browser.Html)
        Assert.DoesNotContain("$('#DivRights').show();", Browser.Html)
    End Sub

    <Fact>
    Public Sub WithoutASessionThePageSendsToTheErrorForm()
        ' A new Site has no cookie and so no session. The page redirects to ErrorForm, which
        ' HTML-encodes the message into its paragraph.
        Dim Browser As New Site
        Browser.Open(Home)
        Assert.Contains("/EMR/ErrorForm.aspx?Message=Session", Browser.Url)
        Assert.Contains(">Session Expired.</p>", Browser.Html)
    End Sub

    <Fact>
    Public Sub UserWithTwoHospitalsChoosesOne()
        Dim Html = Site.SignIn("NUR1", "MH1", "D2").Html
        Assert.Matches("<option value=""0"">--Select--</option>\s*<option value=""MH2"">City Care Clinic</option>\s*<option value=""MH1"">City Care Hospital</option>\s*</select>", Html)
    End Sub

    <Fact>
    Public Sub FlagsForContentPagesFollowTheSettings()
        Dim Browser = Site.SignIn("DR1", "MH1", "D1")
        Assert.Equal("Y", Browser.Field("hdnPageAutoRefresh"))
        Assert.Equal("Y", Browser.Field("hdnEnableStopconsult"))
        Assert.Equal("N", Browser.Field("hdnCentralHosp"))
        Assert.Equal("", Browser.Field("hidHideHome"))
        Browser = Site.SignIn("DR1", "MH1", "D2")
        Assert.Equal("N", Browser.Field("hdnPageAutoRefresh"))
        Assert.Equal("N", Browser.Field("hdnEnableStopconsult"))
    End Sub

    <Fact>
    Public Sub AlertsCheckTheSessionAndTheToolBarHidesUntilHovered()
        Dim Browser = Site.SignIn("DR1", "MH1", "D1")
        ' 300000 is a PingInterval of 5 minutes times 60000 ms.
        Assert.Contains("$.get(location.pathname + '?AlertPing=1&Module=WE', function (r) { if (r != 'Y') location.href = 'ErrorForm.aspx?Message=Session Expired.'; }); }, 300000);", Browser.Html)
        Assert.Contains("<style>#ToolBar1 a{display:none}#ToolBar1:hover a{display:inline}</style>", Browser.Html)
        ' The ping answers Y while the session holds a UserCode. A fresh Site without a session
        ' gets N.
        Assert.Equal("Y", Browser.Open(Home & "?AlertPing=1"))
        Assert.Equal("N", New Site().Open(Home & "?AlertPing=1"))
    End Sub

    <Fact>
    Public Sub AnErrorIsLoggedAndThePageStillRenders()
        ' The log is in the site's App_Data. The length read before the run restricts the check to
        ' text this test appends.
        Dim Log = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../site/App_Data/EMR.log")
        Dim Before = If(IO.File.Exists(Log), IO.File.ReadAllText(Log).Length, 0)
        ' With the hospital table renamed, Page_Load's query fails and is logged, yet the user
        ' name still renders. Finally renames the table back for the other tests.
        Site.Sql("ALTER TABLE hospital RENAME TO hospital_gone")
        Try
            Dim Html = Site.SignIn("DR1", "MH1", "D1").Html
            Assert.Matches("<span class=""UserName"">\s*Anita Menon</span>", Html)
            Assert.Contains("Method : Page_Load , Exception: 42P01: relation ""hospital"" does not exist", IO.File.ReadAllText(Log).Substring(Before))
        Finally
            Site.Sql("ALTER TABLE hospital_gone RENAME TO hospital")
        End Try
    End Sub

    <Fact>
    Public Sub CentralHospitalShowsItsHospitalsAddressAndTheDefaultDoctor()
        ' Every hospital row becomes central with home data hidden. The header then shows the
        ' whole address joined with commas, and an empty DoCode falls back to DR1's default doctor
        ' D1.
        Site.Sql("UPDATE hospital SET ho_central = true, ho_hide_home = 'Y'")
        Try
            Dim Browser = Site.SignIn("DR1", "MH1", "")
            Assert.Contains(">12 Park Road, Riverside, Kochi, 682001</h2>", Browser.Html)
            Assert.Contains(">Dr Anita Menon</span>", Browser.Html)
            Assert.Equal("Y", Browser.Field("hdnCentralHosp"))
            Assert.Equal("Y", Browser.Field("hidHideHome"))
            Assert.Contains(">4 Lake View, Aluva, 683101</h2>", Site.SignIn("NUR1", "MH2", "D2").Html)
        Finally
            ' Both columns are restored so that later tests see a non-central hospital again.
            Site.Sql("UPDATE hospital SET ho_central = false, ho_hide_home = 'N'")
        End Try
    End Sub

    <Fact>
    Public Sub UserWithoutDoctorsOrRightsIsToldSo()
        ' NODOC in MH2 has no default doctor, no menu rights and, as the in-patient postback
        ' shows, no marked doctors.
        Dim Browser = Site.SignIn("NODOC", "MH2", "")
        Assert.Contains(">Default Doctor is not set for this user. Go to settings menu to set it.</span>", Browser.Html)
        Assert.Contains("There is no menu available for you. You have no rights !<div>", Browser.Html)
        Assert.Contains("$('#DivRights').show();", Browser.Html)
        Browser.PostBack("ctl00$btnChangeDoctor", "hdnOPIP", "Ip")
        Assert.Contains(">No Doctors Set  for this user</span>", Browser.Html)
    End Sub

End Class
