Imports ComLib.DB
Imports ComShare

Namespace ComTeacher

    ''' <summary>
    ''' The teacher's settings for a school year, loaded from the database at start: term system
    ''' and months (D_TC_INFO), saved form settings, activity names, classes, function switches
    ''' and subjects; and the combo fillers built on them.
    ''' </summary>
    Public Class TC

        Public Property D_TC_INFO As TC_INFO
        Public Property L_TC_PRINT_DEFAULT As LIST_TC_PRINT_DEFAULT
        Public Property L_TC_KOMOKU As LIST_TC_KOMOKU
        Public Property L_TC_CLASS As LIST_TC_CLASS
        Public Property L_TC_FNC As LIST_TC_FNC
        Public Property L_TC_SENKA As LIST_TC_SENKA

        Private ReadOnly _Nendo As Integer

        ''' <summary>
        ''' Loads the teacher's rows for the school year; prmDB must be connected. It is kept for
        ''' L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT.
        ''' </summary>
        Public Sub New(ByVal prmDB As clsDB, ByVal prmTeacherId As String, ByVal prmNendo As Integer)
            _Nendo = prmNendo
            D_TC_INFO = New TC_INFO With {.TeacherId = prmTeacherId, .Nendo = prmNendo}
            Using dt As DataTable = prmDB.Fill("SELECT * FROM M_TC_INFO WHERE TeacherId = @p0 AND Nendo = @p1", prmTeacherId, prmNendo)
                If dt.Rows.Count > 0 Then clsDB.SetDataValue(D_TC_INFO, dt, dt.Rows(0))
            End Using
            L_TC_PRINT_DEFAULT = New LIST_TC_PRINT_DEFAULT(prmDB, prmTeacherId)
            L_TC_KOMOKU = New LIST_TC_KOMOKU(prmDB, prmTeacherId)
            L_TC_CLASS = New LIST_TC_CLASS(prmDB, prmTeacherId, prmNendo)
            L_TC_FNC = New LIST_TC_FNC(prmDB, prmTeacherId, prmNendo)
            L_TC_SENKA = New LIST_TC_SENKA(prmDB, prmTeacherId, prmNendo)
        End Sub

        ''' <summary>Whether a month value (April = 1) falls in one of the terms.</summary>
        Public Function SyuketsuMonthYuko(ByVal prmMonth As Integer) As Boolean
            For g As Integer = 1 To D_TC_INFO.GakiCount
                If D_TC_INFO.StartMonth(g) <= prmMonth AndAlso prmMonth <= D_TC_INFO.EndMonth(g) Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' Fills a combo with the months of a term (9: the year): the value is the month value
        ''' (April = 1), the text the calendar month ("4月").
        ''' </summary>
        Public Sub SetMonthCombo(ByVal prmCombo As ComboBox, ByVal prmGaki As String)
            Dim dt As DataTable = clsUtil.NewComboTable(GetType(Integer))
            For m As Integer = D_TC_INFO.StartMonth(prmGaki) To D_TC_INFO.EndMonth(prmGaki)
                If m > 0 Then dt.Rows.Add(m, clsUtil.GetMonth(m).ToString() & "月")
            Next
            clsUtil.SetComboItems(prmCombo, dt)
        End Sub

        ''' <summary>
        ''' Fills a combo with the days of a month value (April = 1) in the school year; empty
        ''' when no month is given. The value is the day.
        ''' </summary>
        Public Sub SetDayCombo(ByVal prmCombo As ComboBox, ByVal prmMonth As String)
            Dim dt As DataTable = clsUtil.NewComboTable(GetType(Integer))
            If Not String.IsNullOrEmpty(prmMonth) Then
                Dim month As Integer = clsUtil.GetMonth(CInt(prmMonth))
                Dim year As Integer = If(month <= 3, _Nendo + 1, _Nendo)
                For d As Integer = 1 To Date.DaysInMonth(year, month)
                    dt.Rows.Add(d, d.ToString() & "日")
                Next
            End If
            clsUtil.SetComboItems(prmCombo, dt)
        End Sub

        ''' <summary>Fills a combo with the terms of the term system; the value is the term.</summary>
        Public Sub SetGakiCombo(ByVal prmCombo As ComboBox)
            Dim dt As DataTable = clsUtil.NewComboTable(GetType(Integer))
            For Each g In ComDB.DBGlobal.G_SY.L_SY_GAKI.FindList(D_TC_INFO.Gakisei)
                dt.Rows.Add(g.Gaki, g.NmGaki)
            Next
            clsUtil.SetComboItems(prmCombo, dt)
        End Sub

        ''' <summary>The 学級活動 choices for a grid combo (see SetKomokuCombo).</summary>
        Public Sub SetGkatsuCombo(ByRef prmValues As String(), ByRef prmItemData As String(), ByVal prmCurrent As String)
            SetKomokuCombo(L_TC_KOMOKU.LIST.Select(Function(k) k.Gkatsu), prmValues, prmItemData, prmCurrent)
        End Sub

        ''' <summary>The 児童会活動 choices for a grid combo.</summary>
        Public Sub SetJkatsuCombo(ByRef prmValues As String(), ByRef prmItemData As String(), ByVal prmCurrent As String)
            SetKomokuCombo(L_TC_KOMOKU.LIST.Select(Function(k) k.Jkatsu), prmValues, prmItemData, prmCurrent)
        End Sub

        ''' <summary>The クラブ活動 choices for a grid combo.</summary>
        Public Sub SetCkatsuCombo(ByRef prmValues As String(), ByRef prmItemData As String(), ByVal prmCurrent As String)
            SetKomokuCombo(L_TC_KOMOKU.LIST.Select(Function(k) k.Ckatsu), prmValues, prmItemData, prmCurrent)
        End Sub

        ''' <summary>The 学校行事 choices for a grid combo.</summary>
        Public Sub SetGyojiCombo(ByRef prmValues As String(), ByRef prmItemData As String(), ByVal prmCurrent As String)
            SetKomokuCombo(L_TC_KOMOKU.LIST.Select(Function(k) k.Gyoji), prmValues, prmItemData, prmCurrent)
        End Sub

        ''' <summary>
        ''' A blank first, then the non-empty names in RenNo order; the current value is added at
        ''' the end when it is not among them, so a name no longer listed still shows. Items and
        ''' item data are the same names.
        ''' </summary>
        Private Sub SetKomokuCombo(ByVal prmNames As IEnumerable(Of String), ByRef prmValues As String(), ByRef prmItemData As String(), ByVal prmCurrent As String)
            Dim items As New List(Of String) From {String.Empty}
            items.AddRange(prmNames.Where(Function(n) Not String.IsNullOrEmpty(n)))
            If Not String.IsNullOrEmpty(prmCurrent) AndAlso Not items.Contains(prmCurrent) Then items.Add(prmCurrent)
            prmValues = items.ToArray()
            prmItemData = items.ToArray()
        End Sub

    End Class

End Namespace
