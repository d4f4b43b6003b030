Imports System.Globalization
Imports System.Text

Namespace ComLib

    ''' <summary>
    ''' Builds SQL text line by line; AppendLine(format, values) puts each value into the format as
    ''' a quoted SQL literal.
    ''' </summary>
    Public Class StringBuilderEx

        Private ReadOnly _SB As New StringBuilder

        Public Sub AppendLine(ByVal prmText As String)
            _SB.AppendLine(prmText)
        End Sub

        Public Sub AppendLine(ByVal prmFormat As String, ByVal ParamArray prmValues() As Object)
            Dim lits(prmValues.Length - 1) As Object
            For i As Integer = 0 To prmValues.Length - 1
                lits(i) = ToLiteral(prmValues(i))
            Next
            _SB.AppendLine(String.Format(CultureInfo.InvariantCulture, prmFormat, lits))
        End Sub

        Public Overrides Function ToString() As String
            Return _SB.ToString()
        End Function

        ''' <summary>
        ''' A value as a SQL literal: NULL, a number, TRUE/FALSE or a quoted string.
        ''' </summary>
        Public Shared Function ToLiteral(ByVal prmValue As Object) As String
            If prmValue Is Nothing OrElse TypeOf prmValue Is DBNull Then Return "NULL"
            If TypeOf prmValue Is Boolean Then Return If(CBool(prmValue), "TRUE", "FALSE")
            If TypeOf prmValue Is Date Then Return "'" & CDate(prmValue).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & "'"
            If TypeOf prmValue Is [Enum] Then Return Convert.ToInt64(prmValue).ToString(CultureInfo.InvariantCulture)
            If TypeOf prmValue Is IConvertible AndAlso Not TypeOf prmValue Is String AndAlso Not TypeOf prmValue Is Char Then
                Return Convert.ToString(prmValue, CultureInfo.InvariantCulture)
            End If
            Return "'" & prmValue.ToString().Replace("'", "''") & "'"
        End Function

    End Class

End Namespace
