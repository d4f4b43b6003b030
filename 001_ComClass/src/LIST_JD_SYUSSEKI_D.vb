Imports ComLib.DB

''' <summary>
''' Daily attendance of the class's pupils (D_SYUSSEKI_D). Rows carry UpdFlg/DelFlg; only those
''' are written by updateD_SYUSSEKI_D, inside the caller's transaction.
''' </summary>
Public Class LIST_JD_SYUSSEKI_D
    Inherits List(Of JD_SYUSSEKI_D)

    ''' <summary>What CalcSyusekiVal works from: 出席簿基準 from the attendance-book code, the others from the daily marks.</summary>
    Public Enum 算出モード
        全件処理 = 0
        出席簿基準 = 1
        学期 = 2
        月 = 3
        日付 = 4
    End Enum

    Private Shared ReadOnly COLUMNS As String() = {"JidoId", "Gaki", "Month", "Day",
        "Jnichi", "Teishi", "Kibiki", "YouSyuseki", "Byouki", "Jiko", "Syuseki", "Chikoku", "Soutai",
        "SyusekiKigo", "TeishiKigo", "KibikiKigo", "ByoukiKigo", "JikoKigo", "ChikokuKigo", "SoutaiKigo",
        "BoValue", "TenNyuSyu"}

    Private Const MARU As String = "○"

    Private ReadOnly _DB As clsDB

    Sub New(ByVal prmDB As clsDB, ByVal prmClassId As String)
        AddRange(ClassDB.Load(Of JD_SYUSSEKI_D)(prmDB, "D_SYUSSEKI_D", prmClassId))
        _DB = prmDB
    End Sub

    Public ReadOnly Property LIST As List(Of JD_SYUSSEKI_D)
        Get
            Return Me
        End Get
    End Property

    ''' <summary>
    ''' The pupil's row for the day (a term of -1 takes any term), or a new empty one (JidoId "")
    ''' not yet in the list. Rows to be deleted are not found.
    ''' </summary>
    Public Function FindData(ByVal prmJidoId As String, ByVal prmGaki As Integer, ByVal prmMonth As Integer, ByVal prmDay As Integer) As JD_SYUSSEKI_D
        Return If(Find(Function(d) d.DelFlg <> 1 AndAlso d.JidoId = prmJidoId AndAlso (prmGaki = -1 OrElse d.Gaki = prmGaki) _
                       AndAlso d.Month = prmMonth AndAlso d.Day = prmDay), New JD_SYUSSEKI_D)
    End Function

    ''' <summary>Rows of the pupil ("" = every pupil) in the term and month (-1 = any); rows to be deleted are left out.</summary>
    Public Function FindList(ByVal prmJidoId As String, ByVal prmGaki As Integer, Optional ByVal prmMonth As Integer = -1) As List(Of JD_SYUSSEKI_D)
        Return FindAll(Function(d) d.DelFlg <> 1 AndAlso (prmJidoId = String.Empty OrElse d.JidoId = prmJidoId) _
                           AndAlso (prmGaki = -1 OrElse d.Gaki = prmGaki) AndAlso (prmMonth = -1 OrElse d.Month = prmMonth))
    End Function

    ''' <summary>Puts the row in place of the one with its pupil, term, month and day, or adds it.</summary>
    Public Sub SetData(ByVal prmDAT As JD_SYUSSEKI_D)
        Dim i As Integer = FindIndex(Function(d) d.JidoId = prmDAT.JidoId AndAlso d.Gaki = prmDAT.Gaki AndAlso d.Month = prmDAT.Month AndAlso d.Day = prmDAT.Day)
        If i < 0 Then Add(prmDAT) Else Item(i) = prmDAT
    End Sub

    ''' <summary>
    ''' Brings the counts, marks and code of the chosen rows into step (-1 / "" = any term, month,
    ''' day or pupil). 出席簿基準 works from the attendance-book code BoValue; every other mode from
    ''' the daily marks. Rows that change get UpdFlg = 1.
    ''' </summary>
    Public Sub CalcSyusekiVal(ByVal prmCL As CL, ByVal prmGaki As Integer, ByVal prmMonth As Integer, ByVal prmDay As Integer, ByVal prmJidoId As String, ByVal prmMode As 算出モード)
        For Each dat As JD_SYUSSEKI_D In FindList(prmJidoId, prmGaki, prmMonth)
            If prmDay <> -1 AndAlso dat.Day <> prmDay Then Continue For
            Dim before As String = Signature(dat)
            If prmMode = 算出モード.出席簿基準 Then
                FromBoValue(dat)
            Else
                FromKigo(dat)
            End If
            If Signature(dat) <> before Then dat.UpdFlg = 1
        Next
    End Sub

    ''' <summary>
    ''' Code → counts and marks. 8 is a day before transfer-in or after transfer-out: no school day
    ''' for the pupil. An empty code counts nothing else: a row whose code was cleared (it still
    ''' holds a mark or 8) is a day made a holiday, no school day for anyone; a row never coded (a
    ''' school day not marked yet, or a holiday) keeps its school-day count. Any other code is a
    ''' school day.
    ''' </summary>
    Friend Shared Sub FromBoValue(ByVal dat As JD_SYUSSEKI_D)
        Dim c As String = dat.BoValue
        Dim cleared As Boolean = c = String.Empty AndAlso (dat.TenNyuSyu = 1 OrElse
            dat.SyusekiKigo & dat.TeishiKigo & dat.KibikiKigo & dat.ByoukiKigo & dat.JikoKigo & dat.ChikokuKigo & dat.SoutaiKigo <> String.Empty)
        If c = "8" Then
            dat.TenNyuSyu = 1
            dat.Jnichi = 0
        ElseIf c <> String.Empty OrElse cleared Then
            dat.TenNyuSyu = 0
            dat.Jnichi = If(cleared, 0, 1)
        End If
        dat.Teishi = If(c = "2", 1, 0)
        dat.Kibiki = If(c = "3", 1, 0)
        dat.Byouki = If(c = "4", 1, 0)
        dat.Jiko = If(c = "5", 1, 0)
        dat.Chikoku = If(c = "6" OrElse c = "9", 1, 0)
        dat.Soutai = If(c = "7" OrElse c = "9", 1, 0)
        dat.SyusekiKigo = If(c = "1" OrElse c = "6" OrElse c = "7" OrElse c = "9", MARU, String.Empty)
        dat.TeishiKigo = If(dat.Teishi = 1, MARU, String.Empty)
        dat.KibikiKigo = If(dat.Kibiki = 1, MARU, String.Empty)
        dat.ByoukiKigo = If(dat.Byouki = 1, MARU, String.Empty)
        dat.JikoKigo = If(dat.Jiko = 1, MARU, String.Empty)
        dat.ChikokuKigo = If(dat.Chikoku = 1, MARU, String.Empty)
        dat.SoutaiKigo = If(dat.Soutai = 1, MARU, String.Empty)
        ClassDB.CalcDerived(dat)
    End Sub

    ''' <summary>
    ''' Marks → counts and code. Any mark makes the day a school day. With no mark the day keeps its
    ''' school-day count (a 転入前・転出後 day stays one) and a mark code left from before is cleared.
    ''' </summary>
    Private Shared Sub FromKigo(ByVal dat As JD_SYUSSEKI_D)
        Dim has = Function(s As String) Not String.IsNullOrEmpty(s)
        dat.Teishi = If(has(dat.TeishiKigo), 1, 0)
        dat.Kibiki = If(has(dat.KibikiKigo), 1, 0)
        dat.Byouki = If(has(dat.ByoukiKigo), 1, 0)
        dat.Jiko = If(has(dat.JikoKigo), 1, 0)
        dat.Chikoku = If(has(dat.ChikokuKigo), 1, 0)
        dat.Soutai = If(has(dat.SoutaiKigo), 1, 0)
        If has(dat.SyusekiKigo) OrElse dat.Teishi + dat.Kibiki + dat.Byouki + dat.Jiko + dat.Chikoku + dat.Soutai > 0 Then
            dat.Jnichi = 1
            dat.TenNyuSyu = 0
            dat.BoValue = If(dat.Teishi = 1, "2", If(dat.Kibiki = 1, "3", If(dat.Byouki = 1, "4", If(dat.Jiko = 1, "5",
                          If(dat.Chikoku = 1 AndAlso dat.Soutai = 1, "9", If(dat.Chikoku = 1, "6", If(dat.Soutai = 1, "7", "1")))))))
        ElseIf dat.TenNyuSyu = 1 Then
            dat.Jnichi = 0
            dat.BoValue = "8"
        ElseIf dat.BoValue <> "1" Then
            dat.BoValue = String.Empty
        End If
        ClassDB.CalcDerived(dat)
    End Sub

    Private Shared Function Signature(ByVal dat As JD_SYUSSEKI_D) As String
        Return String.Join(",", COLUMNS.Select(Function(c) CStr(GetType(JD_SYUSSEKI_D).GetProperty(c).GetValue(dat, Nothing))))
    End Function

    ''' <summary>Writes the changed rows and deletes the rows marked DelFlg (in the caller's transaction).</summary>
    Public Sub updateD_SYUSSEKI_D()
        For Each dat As JD_SYUSSEKI_D In Me
            If dat.UpdFlg <> 1 AndAlso dat.DelFlg <> 1 Then Continue For
            _DB.Execute("DELETE FROM D_SYUSSEKI_D WHERE JidoId = @p0 AND Gaki = @p1 AND Month = @p2 AND Day = @p3", False,
                        dat.JidoId, dat.Gaki, dat.Month, dat.Day)
            If dat.DelFlg <> 1 Then ClassDB.Insert(_DB, "D_SYUSSEKI_D", COLUMNS, dat)
        Next
    End Sub

    ''' <summary>After the commit: drops the deleted rows and clears UpdFlg.</summary>
    Public Sub ClearUpdFlg_D_SYUSSEKI_D()
        RemoveAll(Function(d) d.DelFlg = 1)
        ForEach(Sub(d) d.UpdFlg = 0)
    End Sub

End Class
