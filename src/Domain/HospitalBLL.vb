Imports Cylaza.Mediware.CAS.Core

Namespace Cylaza.Mediware.CAS.Domain
    Public Class HospitalBLL
        ''' <summary>
        ''' A caller may read item (0) even when no row matches, because DtoCollection returns
        ''' Nothing past its end.
        ''' </summary>
        Public Function Retrieve(ByVal objCriteria As Criteria) As DtoCollection(Of HospitalDto)
            Return DataAccess.Retrieve(Of HospitalDto)("SELECT * FROM hospital", objCriteria)
        End Function
    End Class

    Public Class MultiHospitalBLL
        ''' <summary>
        ''' Returns the raw table instead of DTOs, so callers read the multihospital columns by
        ''' name.
        ''' </summary>
        Public Function RetrieveAsDt(ByVal objCriteria As Criteria) As DataTable
            Return DataAccess.GetDataTable("SELECT * FROM multihospital", objCriteria)
        End Function
    End Class
End Namespace
