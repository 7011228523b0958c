Namespace Cylaza.Mediware.CAS

    Public Class SettingsBLL
        Public Function GetHospitalSettings() As HospitalSettingsDto
            Dim Settings As New HospitalSettingsDto
            ' ORDER BY ho_code with LIMIT 1 reads only the row with the lowest code. With no row
            ' the loop never runs, so CentralHospital stays False and HideDrHomePageData stays
            ' Nothing.
            For Each Row As DataRow In GetTable("SELECT ho_central, ho_hide_home FROM hospital ORDER BY ho_code LIMIT 1").Rows
                ' The value is converted to the property's type on assignment, and DBNull does not
                ' convert to Boolean, so ho_central must hold a value.
                Settings.CentralHospital = Row("ho_central")
                Settings.HideDrHomePageData = Row("ho_hide_home")
            Next
            Return Settings
        End Function

        ''' <summary>The doctor's settings; a doctor without any has them all off.</summary>
        Public Function GetDoctorSettings(ByVal DoCode As String) As DoctorSettingsDto
            Dim Settings As New DoctorSettingsDto
            ' Each matching row overwrites the same Dto, so the last row read wins. With no row,
            ' the flags stay False and EnableStopConsult stays Nothing.
            For Each Row As DataRow In GetTable("SELECT * FROM doctor_settings WHERE do_code = @p0", DoCode).Rows
                Settings.NsListSelect = Row("ds_ns_list_select")
                Settings.AutoRefresh = Row("ds_auto_refresh")
                Settings.EnableStopConsult = Row("ds_enable_stop_consult")
            Next
            Return Settings
        End Function

        ''' <summary>The doctors the user works for in the hospital, for OpIp "O" or "I" (doctors marked for both too).</summary>
        Public Function GetMarkedDoctors(ByVal UserCode As String, ByVal HoCode As String, ByVal OpIp As String, ByVal Filter As String) As DataTable
            ' The aliases are quoted because PostgreSQL folds unquoted names to lower case. The OR
            ' IS NULL test admits doctors marked for both kinds of patient. For DR1 in MH1, "I"
            ' gives D1 (NULL) and D3 ("I"), ordered by name.
            Return GetTable("SELECT m.do_code AS ""DO_CODE"", d.do_name AS ""DOC_NAME"", d.do_salutation AS ""DocSalutAlias"", m.md_op_ip AS ""UserOpIp"" " &
                            "FROM marked_doctor m JOIN doctor d ON d.do_code = m.do_code " &
                            "WHERE m.us_code = @p0 AND m.mh_code = @p1 AND (m.md_op_ip = @p2 OR m.md_op_ip IS NULL) ORDER BY d.do_name", UserCode, HoCode, OpIp)
        End Function
    End Class

    Public Class UserProfileBLL
        ''' <summary>
        ''' Gives "" when the user has no row in that hospital, and also when the column is NULL,
        ''' since DBNull.ToString() is empty.
        ''' </summary>
        Public Function GetDefaultDoctor(ByVal UserCode As String, ByVal HoCode As String) As String
            Dim Dt = GetTable("SELECT uh_default_doctor FROM user_hospital WHERE us_code = @p0 AND mh_code = @p1", UserCode, HoCode)
            Return If(Dt.Rows.Count = 0, "", Dt.Rows(0)(0).ToString())
        End Function

        ''' <summary>
        ''' The Criteria clause is appended after "FROM user_profile A", so its fields name columns
        ''' of that table, with or without the A prefix.
        ''' </summary>
        Public Function Retrieve(ByVal Where As Criteria) As List(Of UserProfileDto)
            Return (From Row In GetTable("SELECT A.us_group_code FROM user_profile A", Where).AsEnumerable()
                    Select New UserProfileDto With {.GroupCode = Row("us_group_code")}).ToList()
        End Function
    End Class

    Public Class DoctorBLL
        ''' <summary>
        ''' The subquery makes the alias DoCode visible to the appended WHERE. A select-list alias
        ''' cannot be filtered at its own level, and unquoted DoCode folds to docode on both sides.
        ''' </summary>
        Public Function Retrieve(ByVal Where As Criteria) As List(Of DoctorDto)
            Return (From Row In GetTable("SELECT * FROM (SELECT do_code AS DoCode, do_salutation, do_name, do_qualification, do_mobile, do_speciality FROM doctor) D", Where).AsEnumerable()
                    Select New DoctorDto With {.Salutation = Row("do_salutation"), .DocName = Row("do_name"), .DocQualification = Row("do_qualification"),
                                               .DocMobile = Row("do_mobile"), .Speciality = Row("do_speciality")}).ToList()
        End Function
    End Class

    Public Class HospitalBLL
        ''' <summary>
        ''' The addresses go through ToString, so a NULL address becomes "". The name, the flag and
        ''' the interval are converted directly.
        ''' </summary>
        Public Function Retrieve(ByVal Where As Criteria) As List(Of HospitalDto)
            Return (From Row In GetTable("SELECT * FROM hospital", Where).AsEnumerable()
                    Select New HospitalDto With {.HospitalName = Row("ho_name"), .CentralHospital = Row("ho_central"),
                                                 .HospitalAddress1 = Row("ho_add1").ToString(), .HospitalAddress2 = Row("ho_add2").ToString(),
                                                 .HospitalAddress3 = Row("ho_add3").ToString(), .HospitalAddress4 = Row("ho_add4").ToString(),
                                                 .UserLoginValidityIntervel = Row("ho_login_interval")}).ToList()
        End Function

        ''' <summary>The user's hospitals; HoCode "" for all of them.</summary>
        Public Function GetMultiHospital(ByVal UserCode As String, ByVal HoCode As String) As DataTable
            ' COALESCE turns a Nothing HoCode (sent as DBNull) into "", so an empty or missing
            ' code drops the hospital filter and a code keeps only that hospital. Results are
            ' ordered by description.
            Return GetTable("SELECT m.mh_code AS ""MH_CODE"", m.mhc_desc AS ""MHC_DESC"", m.mhc_add1 AS ""MHC_ADD1"" " &
                            "FROM user_hospital u JOIN multi_hospital m ON m.mh_code = u.mh_code " &
                            "WHERE u.us_code = @p0 AND (COALESCE(@p1, '') = '' OR m.mh_code = @p1) ORDER BY m.mhc_desc", UserCode, HoCode)
        End Function
    End Class

    Public Class MultiHospitalBLL
        ''' <summary>
        ''' The aliases are quoted so that callers get the mixed-case column names exactly.
        ''' </summary>
        Public Function RetrieveAsDt(ByVal Where As Criteria) As DataTable
            Return GetTable("SELECT mhc_desc AS ""MultiHospitalName"", mhc_add1 AS ""MultiAddress1"", mhc_add2 AS ""MultiAddress2"", " &
                            "mhc_add3 AS ""MultiAddress3"", mhc_add4 AS ""MultiAddress4"" FROM multi_hospital", Where)
        End Function
    End Class

    Public Class NurseStationBLL
        ''' <summary>The nursing stations of the doctors in DocCodes ("D1,D2"), each with its outlet.</summary>
        Public Function GetDrwiseNurseStations(ByVal DocCodes As String) As DataTable
            ' CObj makes the String array a single argument, so it is bound to @p0 for ANY.
            ' Without it, the array would fill the ParamArray with one parameter per code. Codes
            ' are split on bare commas, so "D1, D3" keeps a space and misses D3. DISTINCT drops
            ' stations shared by two doctors, and the rows are ordered by outlet sort order,
            ' outlet code, then station.
            Return GetTable("SELECT DISTINCT o.ou_code AS outletcode, o.ou_desc AS ""OutletDesc"", o.ou_sort_order AS ""OutletSortOrder"", n.ns_code AS ""NS_CODE"" " &
                            "FROM doctor_nurse_station d JOIN nurse_station n ON n.ns_code = d.ns_code JOIN outlet o ON o.ou_code = n.ou_code " &
                            "WHERE d.do_code = ANY(@p0) ORDER BY 3, 1, 4", CObj(DocCodes.Split(","c)))
        End Function
    End Class

    Public Class MenuBLL
        ''' <summary>The menus of MenuType ("R" menu, "S" tabs) of the module that the user's group has rights to in the
        ''' hospital, the rows of a group together.</summary>
        Public Function GetUserMenuData(ByVal HoCode As String, ByVal UserCode As String, ByVal UserName As String, ByVal ModuleCode As String,
                                        ByVal MenuType As String, ByVal Filter As String) As DataTable
            ' Rights come through the user's group for the hospital, and sorting by group id first
            ' keeps each group's rows together. DR1 gets 11 and 13 (group 1) and then 12 (group
            ' 2). A user without a profile or rights gets no rows.
            Return GetTable("SELECT g.mg_id AS ""MenuGroupId"", g.mg_name AS ""MenuGroup"", m.menu_url AS ""MenuUrl"", m.nsubmenu_id AS ""MenuId"", " &
                            "m.report_code AS ""ReportCode"", m.cmodule AS ""Module"", m.menu_name AS ""MenuName"", m.toolbutton AS ""WMC_TOOLBUTTON"", " &
                            "m.cmenu_uniqueid AS ""CMENU_UNIQUEID"" FROM menu m JOIN menu_group g ON g.mg_id = m.mg_id " &
                            "JOIN menu_rights r ON r.nsubmenu_id = m.nsubmenu_id JOIN user_profile u ON u.us_group_code = r.group_code " &
                            "WHERE r.mh_code = @p0 AND u.us_code = @p1 AND g.mg_module = @p2 AND m.menu_type = @p3 ORDER BY g.mg_id, m.nsubmenu_id",
                            HoCode, UserCode, ModuleCode, MenuType)
        End Function

        Public Function GetMenuFromUniqId(ByVal UniqueId As String) As DataTable
            ' Every menu row with that unique id is returned, and none when it is unknown.
            ' COMMONPROCD gives module MIS and menu 31.
            Return GetTable("SELECT cmodule AS ""CMODULE"", nsubmenu_id AS ""NSUBMENU_ID"" FROM menu WHERE cmenu_uniqueid = @p0", UniqueId)
        End Function
    End Class

    Public Class PAssessmentBLL
        Public Function GetBillHistoryUrl(ByVal HoCode As String) As String
            ' The setting is read by the fixed key BILLHISTORYURL, and "" is returned when the key
            ' is absent.
            Dim Dt = GetTable("SELECT as_value FROM app_settings WHERE as_key = @p0", "BILLHISTORYURL")
            Return If(Dt.Rows.Count = 0, "", Dt.Rows(0)(0).ToString())
        End Function
    End Class

End Namespace
