Imports System.Text

Namespace ComLib.DB

    ''' <summary>
    ''' Builds an INSERT statement from column and value pairs; values become quoted SQL literals.
    ''' </summary>
    Public Class SqlSupporter

        Public Enum Enum種類
            標準 = 0
        End Enum

        Private ReadOnly _Columns As New List(Of String)
        Private ReadOnly _Values As New List(Of String)

        Public Sub Add(ByVal prmColumn As String, ByVal prmValue As Object, ByVal prmKind As Enum種類)
            _Columns.Add(prmColumn)
            _Values.Add(StringBuilderEx.ToLiteral(prmValue))
        End Sub

        Public Function InsertSql(ByVal prmTable As String) As String
            Return "INSERT INTO " & prmTable & " (" & String.Join(", ", _Columns) & ") VALUES (" & String.Join(", ", _Values) & ")"
        End Function

    End Class

End Namespace
