Imports Cylaza.Mediware.CAS.Core

Namespace Cylaza.Mediware.CAS.Domain
    Public Class SettingsBLL
        Public Function GetHospitalSettings() As HospitalSettingsDto
            Return If(DataAccess.Retrieve(Of HospitalSettingsDto)("SELECT * FROM hospitalsettings", Nothing)(0), New HospitalSettingsDto)
        End Function

        Public Function GetDoctorSettings(ByVal doCode As String) As DoctorSettingsDto
            Return If(DataAccess.Retrieve(Of DoctorSettingsDto)("SELECT * FROM doctorsettings WHERE docode = @p0", Nothing, doCode)(0), New DoctorSettingsDto)
        End Function

        ''' <summary>
        ''' The doctors that the user marked in the hospital for the mark type (DO_CODE, DOC_NAME);
        ''' a non-empty doCode keeps only that doctor.
        ''' </summary>
        Public Function GetMarkedDoctors(ByVal userCode As String, ByVal hoCode As String, ByVal markType As String, ByVal doCode As String) As DataTable
            Return DataAccess.GetDataTable("SELECT d.docode AS do_code, d.docname AS doc_name FROM usermarkeddoctor m JOIN doctor d ON d.docode = m.docode" &
                " WHERE m.usercode = @p0 AND m.hocode = @p1 AND m.marktype = @p2 AND (@p3 = '' OR m.docode = @p3)", Nothing, userCode, hoCode, markType, doCode)
        End Function
    End Class
End Namespace
