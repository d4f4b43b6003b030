Imports ComLib.DB

''' <summary>
''' Monthly attendance of the class's pupils as entered on the monthly screen (D_SYUSSEKI_M).
''' Saved whole by updateD_SYUSSEKI_M inside the caller's transaction.
''' </summary>
Public Class LIST_JD_SYUSSEKI_M
    Inherits List(Of JD_SYUSSEKI_M)

    Private Shared ReadOnly COLUMNS As String() = {"JidoId", "Gaki", "Month",
        "Jnichi", "Teishi", "Kibiki", "YouSyuseki", "Byouki", "Jiko", "Syuseki", "Chikoku", "Soutai"}

    Private ReadOnly _DB As clsDB
    Private ReadOnly _ClassId As String

    Sub New(ByVal prmDB As clsDB, ByVal prmClassId As String)
        AddRange(ClassDB.Load(Of JD_SYUSSEKI_M)(prmDB, "D_SYUSSEKI_M", prmClassId))
        _DB = prmDB
        _ClassId = prmClassId
    End Sub

    Public ReadOnly Property LIST As List(Of JD_SYUSSEKI_M)
        Get
            Return Me
        End Get
    End Property

    ''' <summary>The pupil's figures for the month of the term, or a new empty record (JidoId "", counts -1).</summary>
    Public Function FindData(ByVal prmJidoId As String, ByVal prmGaki As Integer, ByVal prmMonth As Integer) As JD_SYUSSEKI_M
        Return If(Find(Function(d) d.JidoId = prmJidoId AndAlso d.Gaki = prmGaki AndAlso d.Month = prmMonth), New JD_SYUSSEKI_M)
    End Function

    ''' <summary>Puts the record in place of the one with its pupil, term and month, or adds it.</summary>
    Public Sub SetData(ByVal prmDAT As JD_SYUSSEKI_M)
        Dim i As Integer = FindIndex(Function(d) d.JidoId = prmDAT.JidoId AndAlso d.Gaki = prmDAT.Gaki AndAlso d.Month = prmDAT.Month)
        If i < 0 Then Add(prmDAT) Else Item(i) = prmDAT
    End Sub

    ''' <summary>
    ''' Derives days required and days present for the term's records; a month of -1 takes every
    ''' month and a pupil of "" every pupil.
    ''' </summary>
    Public Sub CalcSyusekiVal(ByVal prmCL As CL, ByVal prmGaki As Integer, ByVal prmMonth As Integer, ByVal prmJidoId As String)
        For Each dat As JD_SYUSSEKI_M In Me
            If dat.Gaki = prmGaki AndAlso (prmMonth = -1 OrElse dat.Month = prmMonth) AndAlso (prmJidoId = String.Empty OrElse dat.JidoId = prmJidoId) Then
                ClassDB.CalcDerived(dat)
            End If
        Next
    End Sub

    ''' <summary>Writes the list over the class's rows of D_SYUSSEKI_M (in the caller's transaction).</summary>
    Public Sub updateD_SYUSSEKI_M()
        ClassDB.DeleteClass(_DB, "D_SYUSSEKI_M", _ClassId)
        For Each dat As JD_SYUSSEKI_M In Me
            ClassDB.Insert(_DB, "D_SYUSSEKI_M", COLUMNS, dat)
        Next
    End Sub

End Class
