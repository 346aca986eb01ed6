Namespace Cylaza.Mediware.CAS.Domain
    ''' <summary>A row of hospital.</summary>
    Public Class HospitalDto
        ''' <summary>
        ''' DataAccess.Retrieve fills each property from the column of the same name, which
        ''' DataColumnCollection matches without regard to case; a property with no column or a null
        ''' value keeps its default.
        ''' </summary>
        Public Property HospitalName As String
        Public Property HospitalAddress1 As String
        Public Property HospitalAddress2 As String
        Public Property HospitalAddress3 As String
        Public Property HospitalAddress4 As String
        Public Property CentralHospital As Boolean
        ''' <summary>
        ''' Home pages ping the site every this many minutes: the tests set it to 5 and expect
        ''' 300000 ms in the script.
        ''' </summary>
        Public Property UserLoginValidityIntervel As Integer
    End Class

    ''' <summary>A row of doctor.</summary>
    Public Class DoctorDto
        Public Property Salutation As String
        Public Property DocName As String
        Public Property DocQualification As String
        Public Property DocMobile As String
        Public Property Speciality As String
    End Class

    Public Class HospitalSettingsDto
        ''' <summary>
        ''' Holds a flag: "Y" hides the hospital address on the home page.
        ''' </summary>
        Public Property HideDrHomePageData As String
    End Class

    Public Class DoctorSettingsDto
        ''' <summary>
        ''' Stays False when the doctor has no settings row, because GetDoctorSettings then returns
        ''' a new DTO.
        ''' </summary>
        Public Property AutoRefresh As Boolean
    End Class

    Public Class SpecialityDto
    End Class
End Namespace
