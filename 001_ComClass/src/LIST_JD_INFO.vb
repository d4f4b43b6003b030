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
    ''' prmCL when prmJidoId is "". They come from the daily rows; a pupil with none in the term
    ''' takes the monthly figures, and with none of those the term figures. Months the teacher's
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
        Dim inGaki = Function(g As Integer) prmGaki = 9 OrElse g = prmGaki
        Dim dat As JD_INFO = FindData(prmGaki, prmJidoId)
        dat.JidoId = prmJidoId
        dat.Gaki = prmGaki
        ClassDB.ZeroCounts(dat)

        Dim days = prmCL.L_JD_SYUSSEKI_D.FindList(prmJidoId, -1).FindAll(Function(d) inGaki(d.Gaki) AndAlso prmTC.SyuketsuMonthYuko(d.Month))
        Dim months = prmCL.L_JD_SYUSSEKI_M.FindAll(Function(m) m.JidoId = prmJidoId AndAlso inGaki(m.Gaki) AndAlso prmTC.SyuketsuMonthYuko(m.Month))
        Dim terms = prmCL.L_JD_SYUSSEKI_S.FindAll(Function(s) s.JidoId = prmJidoId AndAlso inGaki(s.Gaki) AndAlso s.Gaki <> 9)
        Dim src As IEnumerable(Of Object) = If(days.Count > 0, days.Cast(Of Object), If(months.Count > 0, months.Cast(Of Object), terms.Cast(Of Object)))
        For Each s As Object In src
            ClassDB.AddCounts(dat, s)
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
