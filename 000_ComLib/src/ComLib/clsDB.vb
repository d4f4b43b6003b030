Imports System.Configuration
Imports System.Reflection
Imports Npgsql

Namespace ComLib.DB

    ''' <summary>
    ''' Database access over PostgreSQL. The connection string is the "KoumuDB" setting of the
    ''' program's config file.
    ''' </summary>
    Public Class clsDB

        Private _Con As NpgsqlConnection
        Private _Tran As NpgsqlTransaction
        Private ReadOnly _ConnectionString As String

        Public Sub New()
            Me.New(ConfigurationManager.ConnectionStrings("KoumuDB").ConnectionString)
        End Sub

        Public Sub New(ByVal prmConnectionString As String)
            _ConnectionString = prmConnectionString
        End Sub

        Public Sub Connect()
            If _Con Is Nothing Then
                _Con = New NpgsqlConnection(_ConnectionString)
                _Con.Open()
            End If
        End Sub

        ''' <summary>
        ''' Closes the connection; a transaction still open is rolled back when prmRollBack is True.
        ''' </summary>
        Public Sub DisConnect(Optional ByVal prmRollBack As Boolean = True)
            If _Tran IsNot Nothing Then
                If prmRollBack Then _Tran.Rollback() Else _Tran.Commit()
                _Tran = Nothing
            End If
            If _Con IsNot Nothing Then
                _Con.Close()
                _Con = Nothing
            End If
        End Sub

        Public Sub BeginTransaction()
            _Tran = _Con.BeginTransaction()
        End Sub

        Public Sub Commit()
            _Tran.Commit()
            _Tran = Nothing
        End Sub

        Public Sub RollBack()
            If _Tran IsNot Nothing Then
                _Tran.Rollback()
                _Tran = Nothing
            End If
        End Sub

        ''' <summary>
        ''' Runs a query; prmValues are bound to @p0, @p1 ... in the SQL.
        ''' </summary>
        Public Function Fill(ByVal prmSql As String, ByVal ParamArray prmValues() As Object) As DataTable
            Dim DT As New DataTable
            Using cmd = CreateCommand(prmSql, prmValues), da As New NpgsqlDataAdapter(cmd)
                da.Fill(DT)
            End Using
            Return DT
        End Function

        ''' <summary>
        ''' Runs a statement and returns the rows affected; prmAutoTran runs it in a transaction of
        ''' its own when none is open. prmValues are bound to @p0, @p1 ... in the SQL.
        ''' </summary>
        Public Function Execute(ByVal prmSql As String, ByVal prmAutoTran As Boolean, ByVal ParamArray prmValues() As Object) As Integer
            Dim own As Boolean = prmAutoTran AndAlso _Tran Is Nothing
            If own Then BeginTransaction()
            Try
                Dim n As Integer
                Using cmd = CreateCommand(prmSql, prmValues)
                    n = cmd.ExecuteNonQuery()
                End Using
                If own Then Commit()
                Return n
            Catch
                If own Then RollBack()
                Throw
            End Try
        End Function

        Private Function CreateCommand(ByVal prmSql As String, ByVal prmValues() As Object) As NpgsqlCommand
            Dim cmd As New NpgsqlCommand(prmSql, _Con, _Tran)
            For i As Integer = 0 To prmValues.Length - 1
                cmd.Parameters.AddWithValue("p" & i, If(prmValues(i), DBNull.Value))
            Next
            Return cmd
        End Function

        ''' <summary>
        ''' Copies each column of prmRow into the property of prmTarget that has the column's name,
        ''' names compared without case (PostgreSQL folds unquoted names to lower case).
        ''' </summary>
        Public Shared Sub SetDataValue(ByVal prmTarget As Object, ByVal prmTable As DataTable, ByVal prmRow As DataRow)
            Dim t As Type = prmTarget.GetType()
            For Each col As DataColumn In prmTable.Columns
                Dim p As PropertyInfo = t.GetProperty(col.ColumnName, BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.IgnoreCase)
                If p Is Nothing OrElse Not p.CanWrite OrElse prmRow.IsNull(col) Then Continue For
                Dim v As Object = prmRow(col)
                Dim pt As Type = If(Nullable.GetUnderlyingType(p.PropertyType), p.PropertyType)
                If pt Is GetType(String) AndAlso TypeOf v Is Date Then
                    v = CDate(v).ToString("yyyyMMdd")
                ElseIf Not pt.IsInstanceOfType(v) Then
                    v = Convert.ChangeType(v, pt, Globalization.CultureInfo.InvariantCulture)
                End If
                p.SetValue(prmTarget, v, Nothing)
            Next
        End Sub

    End Class

End Namespace
