Imports Npgsql

Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>
    ''' The conditions of a query: each is a column name, an operator and a value, joined to the
    ''' one before by its conjunction (AND when empty). The values go to the command as parameters.
    ''' </summary>
    Public Class Criteria
        Private ReadOnly _conditions As New List(Of (Field As String, Op As String, Value As Object, Conjunction As String))

        Public Sub Clear()
            _conditions.Clear()
        End Sub

        Public Sub Add(ByVal field As String, ByVal op As String, ByVal value As Object, ByVal conjunction As String)
            _conditions.Add((field, op, value, conjunction))
        End Sub

        ''' <summary>Gives " WHERE ..." (or nothing) and adds the values to cmd as @c0, @c1, ...</summary>
        Friend Function ToWhereClause(ByVal cmd As NpgsqlCommand) As String
            Dim sql As New System.Text.StringBuilder
            For i As Integer = 0 To _conditions.Count - 1
                With _conditions(i)
                    If i > 0 Then sql.Append(" " & If(.Conjunction = "", "AND", .Conjunction) & " ")
                    sql.Append(.Field & " " & .Op & " @c" & i)
                    cmd.Parameters.AddWithValue("c" & i, .Value)
                End With
            Next
            Return If(sql.Length = 0, "", " WHERE " & sql.ToString)
        End Function
    End Class
End Namespace
