Imports ComLib.DB

''' <summary>
''' Per-month records of the class's pupils (D_JIDO_INFO_M). Saved whole by updateD_JIDO_INFO_M
''' inside the caller's transaction.
''' </summary>
Public Class LIST_JD_INFO_M
    Inherits List(Of JD_INFO_M)

    Private Shared ReadOnly COLUMNS As String() = {"JidoId", "Month", "Biko",
        "Jnichi", "Teishi", "Kibiki", "YouSyuseki", "Byouki", "Jiko", "Syuseki", "Chikoku", "Soutai"}

    Private ReadOnly _DB As clsDB
    Private ReadOnly _ClassId As String

    Sub New(ByVal prmDB As clsDB, ByVal prmClassId As String)
        AddRange(ClassDB.Load(Of JD_INFO_M)(prmDB, "D_JIDO_INFO_M", prmClassId))
        _DB = prmDB
        _ClassId = prmClassId
    End Sub

    Public ReadOnly Property LIST As List(Of JD_INFO_M)
        Get
            Return Me
        End Get
    End Property

    ''' <summary>The pupil's record for the month, or a new empty one (JidoId "") not yet in the list.</summary>
    Public Function FindData(ByVal prmMonth As Integer, ByVal prmJidoId As String) As JD_INFO_M
        Return If(Find(Function(d) d.Month = prmMonth AndAlso d.JidoId = prmJidoId), New JD_INFO_M)
    End Function

    ''' <summary>Puts the record in place of the one with its pupil and month, or adds it.</summary>
    Public Sub SetData(ByVal prmDAT As JD_INFO_M)
        Dim i As Integer = FindIndex(Function(d) d.Month = prmDAT.Month AndAlso d.JidoId = prmDAT.JidoId)
        If i < 0 Then Add(prmDAT) Else Item(i) = prmDAT
    End Sub

    ''' <summary>
    ''' Works out the month's attendance totals of one pupil from the daily rows of that month, or
    ''' from the monthly figures when the pupil has no daily rows in it. A month the teacher's
    ''' settings leave out of attendance totals 0.
    ''' </summary>
    Public Sub CalcSyusekiVal(ByVal prmTC As ComTeacher.TC, ByVal prmCL As CL, ByVal prmMonth As Integer, ByVal prmJidoId As String)
        Dim dat As JD_INFO_M = FindData(prmMonth, prmJidoId)
        dat.JidoId = prmJidoId
        dat.Month = prmMonth
        ClassDB.ZeroCounts(dat)
        If prmTC.SyuketsuMonthYuko(prmMonth) Then
            For Each s As Object In MonthRows(prmCL, prmJidoId, prmMonth, -1)
                ClassDB.AddCounts(dat, s)
            Next
        End If
        SetData(dat)
    End Sub

    ''' <summary>
    ''' What the pupil's month counts from, in one term (-1: every term): the daily rows when the
    ''' month has any, else the monthly figures. A term's total (LIST_JD_INFO) sums these.
    ''' </summary>
    Friend Shared Function MonthRows(ByVal prmCL As CL, ByVal prmJidoId As String, ByVal prmMonth As Integer, ByVal prmGaki As Integer) As IEnumerable(Of Object)
        Dim inGaki = Function(g As Integer) prmGaki = -1 OrElse g = prmGaki
        Dim days = prmCL.L_JD_SYUSSEKI_D.FindList(prmJidoId, -1, prmMonth)
        If days.Count > 0 Then Return days.FindAll(Function(d) inGaki(d.Gaki)).Cast(Of Object)
        Return prmCL.L_JD_SYUSSEKI_M.FindAll(Function(m) m.JidoId = prmJidoId AndAlso m.Month = prmMonth AndAlso inGaki(m.Gaki)).Cast(Of Object)
    End Function

    ''' <summary>Writes the list over the class's rows of D_JIDO_INFO_M (in the caller's transaction).</summary>
    Public Sub updateD_JIDO_INFO_M()
        ClassDB.DeleteClass(_DB, "D_JIDO_INFO_M", _ClassId)
        For Each dat As JD_INFO_M In Me
            ClassDB.Insert(_DB, "D_JIDO_INFO_M", COLUMNS, dat)
        Next
    End Sub

End Class
