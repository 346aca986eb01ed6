Imports Cylaza.Mediware.CAS.Core

Namespace Cylaza.Mediware.CAS.Domain
    Public Class DoctorBLL
        ''' <summary>
        ''' Returns every doctor row, narrowed by the WHERE clause of objCriteria when one is given,
        ''' and mapped onto DoctorDto by column name.
        ''' </summary>
        Public Function Retrieve(ByVal objCriteria As Criteria) As DtoCollection(Of DoctorDto)
            Return DataAccess.Retrieve(Of DoctorDto)("SELECT * FROM doctor", objCriteria)
        End Function
    End Class

    Public Class SpecialityBLL
    End Class
End Namespace
