Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>
    ''' Filled by SettingsBLL.GetHospitalSettings from the lowest-coded hospital row, or left at its
    ''' defaults when there is none.
    ''' </summary>
    Public Class HospitalSettingsDto
        Public Property CentralHospital As Boolean
        Public Property HideDrHomePageData As String
    End Class

    ''' <summary>
    ''' Filled by GetDoctorSettings. A doctor without a settings row gets False, False and Nothing.
    ''' </summary>
    Public Class DoctorSettingsDto
        Public Property NsListSelect As Boolean
        Public Property AutoRefresh As Boolean
        Public Property EnableStopConsult As String
    End Class

    Public Class UserProfileDto
        Public Property GroupCode As String
    End Class

    Public Class DoctorDto
        Public Property Salutation As String
        Public Property DocName As String
        Public Property DocQualification As String
        Public Property DocMobile As String
        Public Property Speciality As String
    End Class

    ''' <summary>
    ''' As built by HospitalBLL.Retrieve, the four address properties hold "" rather than Nothing
    ''' for NULL columns.
    ''' </summary>
    Public Class HospitalDto
        Public Property HospitalName As String
        Public Property CentralHospital As Boolean
        Public Property HospitalAddress1 As String
        Public Property HospitalAddress2 As String
        Public Property HospitalAddress3 As String
        Public Property HospitalAddress4 As String
        Public Property UserLoginValidityIntervel As Integer
    End Class

End Namespace
