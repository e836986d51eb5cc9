Namespace Cylaza.Mediware.CAS.Core
    ''' <summary>An ordered list of conditions that the Domain classes turn into the WHERE clause of their own SQL.
    ''' Fields and operators are code's own text; each value goes in as a parameter.</summary>
    Public Class Criteria
        ''' <summary>Each condition as field, operator, value and conjunction.</summary>
        Private ReadOnly _conditions As New List(Of Object())

        ''' <summary>strConjunction joins this condition to the next one ("And", or empty for the last).</summary>
        Public Sub Add(ByVal strField As String, ByVal strOperator As String, ByVal objValue As Object, ByVal strConjunction As String)
            _conditions.Add({strField, strOperator, objValue, strConjunction})
        End Sub

        Public Sub Clear()
            _conditions.Clear()
        End Sub

        ''' <summary>" WHERE ..." with a parameter on the command for each value, or "" when there is no condition.</summary>
        Public Function ToWhereClause(ByVal command As IDbCommand) As String
            If _conditions.Count = 0 Then Return ""
            Dim sql As New Text.StringBuilder(" WHERE")
            For i As Integer = 0 To _conditions.Count - 1
                Dim parameter As IDbDataParameter = command.CreateParameter()
                parameter.ParameterName = "@criteria" & i
                parameter.Value = If(_conditions(i)(2), DBNull.Value)
                command.Parameters.Add(parameter)
                sql.Append(" " & _conditions(i)(0) & " " & _conditions(i)(1) & " " & parameter.ParameterName & " ")
                If i < _conditions.Count - 1 Then sql.Append(_conditions(i)(3))
            Next
            Return sql.ToString()
        End Function
    End Class
End Namespace
