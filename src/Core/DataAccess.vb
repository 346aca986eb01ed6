Imports System.Configuration
Imports Npgsql

Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>
    ''' Runs queries on the database of the connection string "Casualty" in web.config. The values
    ''' are parameters @p0, @p1, ... in the order given; criteria add their WHERE clause at the end.
    ''' </summary>
    Public Class DataAccess
        Public Shared Function GetDataTable(ByVal sql As String, ByVal criteria As Criteria, ByVal ParamArray values() As Object) As DataTable
            Using con As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("Casualty").ConnectionString),
                  cmd As New NpgsqlCommand(sql, con)
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("p" & i, values(i))
                Next
                If criteria IsNot Nothing Then cmd.CommandText &= criteria.ToWhereClause(cmd)
                Dim dt As New DataTable
                Using da As New NpgsqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
                Return dt
            End Using
        End Function

        ''' <summary>Each row becomes a T whose properties take the columns of the same name.</summary>
        Public Shared Function Retrieve(Of T As New)(ByVal sql As String, ByVal criteria As Criteria, ByVal ParamArray values() As Object) As DtoCollection(Of T)
            Dim list As New DtoCollection(Of T)
            For Each row As DataRow In GetDataTable(sql, criteria, values).Rows
                Dim dto As New T
                For Each prop As System.Reflection.PropertyInfo In GetType(T).GetProperties()
                    If row.Table.Columns.Contains(prop.Name) AndAlso Not IsDBNull(row(prop.Name)) Then prop.SetValue(dto, row(prop.Name))
                Next
                list.Add(dto)
            Next
            Return list
        End Function
    End Class

    ''' <summary>A list of DTOs whose items past the end read Nothing, for "no such row".</summary>
    Public Class DtoCollection(Of T)
        Inherits List(Of T)

        Default Public Shadows ReadOnly Property Item(ByVal index As Integer) As T
            Get
                If index < Count Then Return MyBase.Item(index)
                Return Nothing
            End Get
        End Property
    End Class
End Namespace
