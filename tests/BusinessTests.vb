''' <summary>The rules of the business layer that the jobs rest on, against the stand-in data (stubs/Data.sql).</summary>
Public Class BusinessTests

    ''' <summary>
    ''' Joins one column of every row with commas in row order, so an assertion checks both the rows
    ''' and their order. No rows give "".
    ''' </summary>
    Private Shared Function Column(ByVal Dt As DataTable, ByVal Name As String) As String
        Return String.Join(",", Dt.Rows.Cast(Of DataRow)().Select(Function(r) r(Name).ToString()))
    End Function

    <Fact>
    Public Sub MarkedDoctorsAreTheUsersInTheHospitalForOutOrInPatients()
        Dim Settings As New SettingsBLL
        ' D1 appears for both "O" and "I" because its md_op_ip is NULL, which the UserOpIp check
        ' shows as an empty first value.
        Assert.Equal("D1,D2", Column(Settings.GetMarkedDoctors("DR1", "MH1", "O", ""), "DO_CODE"))
        Assert.Equal("D1,D3", Column(Settings.GetMarkedDoctors("DR1", "MH1", "I", ""), "DO_CODE"))
        Assert.Equal(",I", Column(Settings.GetMarkedDoctors("DR1", "MH1", "I", ""), "UserOpIp"))
        Assert.Equal("", Column(Settings.GetMarkedDoctors("NUR1", "MH2", "O", ""), "DO_CODE"))
    End Sub

    <Fact>
    Public Sub UsersHospitalsAreAllOfThemOrTheOneAsked()
        Dim Hospitals As New HospitalBLL
        ' An empty HoCode gives all of NUR1's hospitals ordered by description, so City Care
        ' Clinic (MH2) precedes City Care Hospital (MH1).
        Assert.Equal("MH2,MH1", Column(Hospitals.GetMultiHospital("NUR1", ""), "MH_CODE"))
        Assert.Equal("City Care Hospital", Column(Hospitals.GetMultiHospital("NUR1", "MH1"), "MHC_DESC"))
        Assert.Equal(0, Hospitals.GetMultiHospital("DR1", "MH2").Rows.Count)
    End Sub

    <Fact>
    Public Sub NurseStationsAreThoseOfEachDoctorInTheList()
        Dim Stations = New NurseStationBLL().GetDrwiseNurseStations("D1,D3")
        ' The rows follow outlet order, then station, so OU1's NS1 and NS2 come before OU2's NS12.
        ' D2 has no station rows.
        Assert.Equal("NS1,NS2,NS12", Column(Stations, "NS_CODE"))
        Assert.Equal("OU1,OU1,OU2", Column(Stations, "outletcode"))
        Assert.Equal(0, New NurseStationBLL().GetDrwiseNurseStations("D2").Rows.Count)
    End Sub

    <Fact>
    Public Sub MenusFollowTheUsersRightsAndTypeWithAGroupsRowsTogether()
        Dim Menus As New MenuBLL
        Dim Rows = Menus.GetUserMenuData("MH1", "DR1", "dr1", "WE", "R", "")
        ' Menu 13 precedes 12 because rows are sorted by group first.
        Assert.Equal("11,13,12", Column(Rows, "MenuId"))
        Assert.Equal("1,1,2", Column(Rows, "MenuGroupId"))
        Assert.Equal(7, Menus.GetUserMenuData("MH1", "DR1", "dr1", "WE", "S", "").Rows.Count)
        Assert.Equal("11", Column(Menus.GetUserMenuData("MH1", "NUR1", "nur1", "WE", "R", ""), "MenuId"))
        Assert.Equal(0, Menus.GetUserMenuData("MH2", "NODOC", "nodoc", "WE", "R", "").Rows.Count)
        Assert.Equal("MIS/31", Column(Menus.GetMenuFromUniqId("COMMONPROCD"), "CMODULE") & "/" & Column(Menus.GetMenuFromUniqId("COMMONPROCD"), "NSUBMENU_ID"))
    End Sub

    <Fact>
    Public Sub DefaultDoctorIsTheUsersInTheHospitalOrNone()
        Assert.Equal("D1", New UserProfileBLL().GetDefaultDoctor("DR1", "MH1"))
        Assert.Equal("", New UserProfileBLL().GetDefaultDoctor("NODOC", "MH2"))
        Assert.Equal("", New UserProfileBLL().GetDefaultDoctor("DR1", "MH2"))
    End Sub

    <Fact>
    Public Sub CriteriaCompareEachFieldWithItsValue()
        Dim Doctors As New DoctorBLL, Where As New Criteria
        Where.Add("DoCode", "=", "D2", "")
        Assert.Equal("RAVI KUMAR", Doctors.Retrieve(Where).Single().DocName)
        Where.Clear()
        Where.Add("DoCode", "like", "D%", "")
        Assert.Equal(3, Doctors.Retrieve(Where).Count)
        ' The Criteria keeps its items until Clear, so this second Add narrows "D%" to codes that
        ' also end in 3.
        Where.Add("DoCode", "like", "%3", "")
        Assert.Equal("PAEDIATRICS", Doctors.Retrieve(Where).Single().Speciality)
        Where.Clear()
        ' The quoted text travels as a parameter value, so it is compared as one literal code and
        ' matches no doctor.
        Where.Add("DoCode", "=", "D1' OR 'x'='x", "")
        Assert.Empty(Doctors.Retrieve(Where))
    End Sub

End Class
