Imports ComLib.DB

''' <summary>
''' Per-term records of the class's pupils (D_JIDO_INFO). Saved whole by updateD_JIDO_INFO inside
''' the caller's transaction.
''' </summary>
Public Class LIST_JD_INFO
    Inherits List(Of JD_INFO)

    Private Shared ReadOnly COLUMNS As String() = {"JidoId", "Gaki", "Koudou1", "Koudou2", "Koudou3", "Koudou4", "Koudou5",
        "Koudou6", "Koudou7", "Koudou8", "Koudou9", "Koudou10", "Gkatsu", "Jkatsu", "Ckatsu", "Gyoji",
        "GkatsuM", "JkatsuM", "CkatsuM", "GyojiM", "Biko",
        "Jnichi", "Teishi", "Kibiki", "YouSyuseki", "Byouki", "Jiko", "Syuseki", "Chikoku", "Soutai"}

    Private ReadOnly _DB As clsDB
    Private ReadOnly _ClassId As String

    Sub New(ByVal prmDB As clsDB, ByVal prmClassId As String)
        AddRange(ClassDB.Load(Of JD_INFO)(prmDB, "D_JIDO_INFO", prmClassId))
        _DB = prmDB
        _ClassId = prmClassId
    End Sub

    Public ReadOnly Property LIST As List(Of JD_INFO)
        Get
            Return Me
        End Get
    End Property

    ''' <summary>The pupil's record for the term, or a new empty one (JidoId "") not yet in the list.</summary>
    Public Function FindData(ByVal prmGaki As Integer, ByVal prmJidoId As String) As JD_INFO
        Return If(Find(Function(d) d.Gaki = prmGaki AndAlso d.JidoId = prmJidoId), New JD_INFO)
    End Function

    ''' <summary>Puts the record in place of the one with its pupil and term, or adds it.</summary>
    Public Sub SetData(ByVal prmDAT As JD_INFO)
        Dim i As Integer = FindIndex(Function(d) d.Gaki = prmDAT.Gaki AndAlso d.JidoId = prmDAT.JidoId)
        If i < 0 Then Add(prmDAT) Else Item(i) = prmDAT
    End Sub

    ''' <summary>
    ''' Works out the term's attendance totals (Gaki 9: the year) of one pupil, or of every pupil of
    ''' prmCL when prmJidoId is "". A term is the sum of its months, each taken as its month block
    ''' takes it (LIST_JD_INFO_M.MonthRows: the daily rows, else the monthly figures); a term with
    ''' neither takes the term figures. The year is the sum of its terms. Months the teacher's
    ''' settings leave out of attendance are skipped. The year record is worked out again each time.
    ''' </summary>
    Public Sub CalcSyusekiVal(ByVal prmTC As ComTeacher.TC, ByVal prmCL As CL, ByVal prmGaki As Integer, ByVal prmJidoId As String)
        For Each jd As JD_BASE In prmCL.L_JD_BASE.LIST
            If prmJidoId <> String.Empty AndAlso jd.JidoId <> prmJidoId Then Continue For
            Calc(prmTC, prmCL, prmGaki, jd.JidoId)
            If prmGaki <> 9 Then Calc(prmTC, prmCL, 9, jd.JidoId)
        Next
    End Sub

    Private Sub Calc(ByVal prmTC As ComTeacher.TC, ByVal prmCL As CL, ByVal prmGaki As Integer, ByVal prmJidoId As String)
        Dim dat As JD_INFO = FindData(prmGaki, prmJidoId)
        dat.JidoId = prmJidoId
        dat.Gaki = prmGaki
        ClassDB.ZeroCounts(dat)

        For Each g As Integer In If(prmGaki = 9, {1, 2, 3}, {prmGaki})
            Dim src As New List(Of Object)
            For Each m As Integer In Enumerable.Range(1, 12)
                If prmTC.SyuketsuMonthYuko(m) Then src.AddRange(LIST_JD_INFO_M.MonthRows(prmCL, prmJidoId, m, g))
            Next
            If src.Count = 0 Then src.AddRange(prmCL.L_JD_SYUSSEKI_S.FindAll(Function(s) s.JidoId = prmJidoId AndAlso s.Gaki = g))
            For Each s As Object In src
                ClassDB.AddCounts(dat, s)
            Next
        Next
        SetData(dat)
    End Sub

    ''' <summary>Writes the list over the class's rows of D_JIDO_INFO (in the caller's transaction).</summary>
    Public Sub updateD_JIDO_INFO()
        ClassDB.DeleteClass(_DB, "D_JIDO_INFO", _ClassId)
        For Each dat As JD_INFO In Me
            ClassDB.Insert(_DB, "D_JIDO_INFO", COLUMNS, dat)
        Next
    End Sub

End Class
