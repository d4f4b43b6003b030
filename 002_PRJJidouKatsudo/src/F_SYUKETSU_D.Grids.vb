' Sets up and drives two attendance grids: FpSpread1 holds 25 pupil rows and FpSpread2 holds 20,
' and most routines walk both through GetFpSpread(1) and GetFpSpread(2), optionally narrowed to
' one grid and one row. DetailCellSetInfo sizes the sheets, clears values and tags, and formats
' cells with flags that depend on whether both _Month and _Day are set. The column 1 Tag of a data
' row holds the pupil key, and rows with an empty tag are skipped. SetSyusekiKigo and SetValue
' edit the marks in columns 2 to 8, and SetJD_SYUSSEKI_D writes them into C_CL.L_JD_SYUSSEKI_D for
' clsGlobal.G_Gaki and the chosen month and day. The ControlSyuseki routines recalculate
' attendance per term or per date.
Imports ComClass
Imports ComDB
Imports ComSys
Imports ComTeacher

Imports ComShare.GL

Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class F_SYUKETSU_D
    Inherits ComControl.ComHimaFormC

#Region "列挙体"

    ''' <summary>
    ''' Only the first member has an explicit value; the other two take 1 and 2 in declaration
    ''' order.
    ''' </summary>
    Public Enum 起動モード
        児童情報 = 0
        通知表
        指導要録
    End Enum

#End Region

#Region "児童出欠シート(Detail情報)"

    ''' <summary>
    '''  児童出欠シート(明細)の情報を設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub DetailCellSetInfo()

        Dim IntCnt1 As Integer
        Dim wkFpSpread As ComSpread.ComSpread
        For IntCnt1 = 1 To 2
            Dim r As Integer
            Dim c As Integer

            wkFpSpread = GetFpSpread(IntCnt1)

            ' Data rows start just below ROW_Title2, so the first grid ends up with exactly 25
            ' data rows and the second with 20; GetMeiboNo relies on the 25.
            Select Case wkFpSpread.Name
                Case FpSpread1.Name
                    wkFpSpread.ActiveSheet.RowCount = ROW_Title2 + 1 + 25
                Case FpSpread2.Name
                    wkFpSpread.ActiveSheet.RowCount = ROW_Title2 + 1 + 20
            End Select

            ' Clearing both Value and Tag drops any pupil key left from an earlier load, so later
            ' loops treat every row as empty until a key is written again.
            wkFpSpread.ActiveSheet.Cells(ROW_Title2 + 1, 0, wkFpSpread.ActiveSheet.RowCount - 1, wkFpSpread.ActiveSheet.ColumnCount - 1).Value = String.Empty
            wkFpSpread.ActiveSheet.Cells(ROW_Title2 + 1, 0, wkFpSpread.ActiveSheet.RowCount - 1, wkFpSpread.ActiveSheet.ColumnCount - 1).Tag = String.Empty
            For r = (ROW_Title2 + 1) To wkFpSpread.ActiveSheet.RowCount - 1
                For c = 0 To wkFpSpread.ActiveSheet.ColumnCount - 1
                    Select Case c
                        Case 0
                            wkFpSpread.CustomCellSetText(r, c, CellHorizontalAlignment.Right, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 11.25!, FontStyle.Regular, ImeMode.Disable, True, False)
                        Case 1
                            wkFpSpread.CustomCellSetText(r, c, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 11.25!, FontStyle.Regular, ImeMode.Hiragana, True, False)
                        Case 2, 3, 4, 5, 6, 7, 8
                            ' The last two flags are complements: when _Month or _Day is empty the
                            ' first is True and the second False; when both are set it is the
                            ' other way round.
                            wkFpSpread.CustomCellSetText(r, c, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 11.25!, FontStyle.Regular, ImeMode.Off, Not (String.IsNullOrEmpty(_Month) = False AndAlso String.IsNullOrEmpty(_Day) = False), String.IsNullOrEmpty(_Month) = False AndAlso String.IsNullOrEmpty(_Day) = False, 1)
                            ' The cast assumes the call above left a TextCellType in the cell; any
                            ' other cell type would make it fail.
                            CType(wkFpSpread.ActiveSheet.Cells(r, c).CellType, TextCellType).FocusPosition = EditorFocusCursorPosition.[End]
                    End Select
                Next
                wkFpSpread.ActiveSheet.Rows(r).Height = 18
            Next
        Next

    End Sub

    ''' <summary>
    ''' 全てのComSpreadを返す
    ''' </summary>
    ''' <param name="intCnt">順番</param>
    ''' <returns>ComSpread</returns>
    ''' <remarks></remarks>
    Private Function GetFpSpread(intCnt As Integer) As ComSpread.ComSpread

        ' Any value other than 1 or 2 falls back to FpSpread1, so a wrong index never yields
        ' Nothing.
        Select Case intCnt
            Case 1
                Return FpSpread1
            Case 2
                Return FpSpread2
            Case Else
                Return FpSpread1
        End Select

    End Function


    ''' <summary>
    ''' フォーマット項目に記号を設定する
    ''' </summary>
    ''' <param name="prmFpSpread">表示対象のComSpread オブジェクト</param>
    ''' <param name="intPos">表示行(主に現在行) ex)11行目のみ、intPos=10 と設定</param>
    ''' <param name="intCol">表示列</param>
    ''' <remarks></remarks>
    Private Sub SetSyusekiKigo(ByVal prmFpSpread As ComSpread.ComSpread, ByVal intPos As Integer, ByVal intCol As Integer)

        Dim r As Integer
        Dim strTmp As String
        Dim c As Integer

        ' Marks are only normalised once a day is chosen; with no month or no day nothing changes.
        If (String.IsNullOrEmpty(_Month)) Then
            Exit Sub
        End If
        If (String.IsNullOrEmpty(_Day)) Then
            Exit Sub
        End If

        Dim loopCnt As Integer
        For loopCnt = 1 To 2

            Dim ValRow1, ValRow2 As Integer

            Dim WkFpSpread As ComSpread.ComSpread
            WkFpSpread = GetFpSpread(loopCnt) '児童出欠シート情報

            '指定されたComSpreadのみ場合
            If prmFpSpread IsNot Nothing Then
                ' Grids are matched by Name rather than by reference.
                If WkFpSpread.Name <> prmFpSpread.Name Then
                    Continue For
                End If
            End If

            ValRow1 = ROW_Title2 + 1
            ValRow2 = WkFpSpread.ActiveSheet.RowCount - 1

            ' intPos = -1 means every data row; any other value limits the loop to that single
            ' row.
            If intPos <> -1 Then
                '現在行
                ValRow1 = intPos
                ValRow2 = intPos
            End If
            For r = ValRow1 To ValRow2 '行(Row)

                strTmp = WkFpSpread.ActiveSheet.Cells(r, 1).Tag.ToString

                If Not String.IsNullOrEmpty(strTmp) Then

                    '指定された列(中心項目)のみ
                    Select Case intCol
                        ' Only columns 2 to 6 form the mutually exclusive group; a change in
                        ' column 7 or 8, or in any other column, is ignored here.
                        Case 2, 3, 4, 5, 6
                        Case Else
                            Continue For
                    End Select

                    '一覧情報の「項目表示内容」2～6(COLUMN)を順にループ
                    For c = 2 To 6 '項目表示内容情報のループ
                        '出欠情報設定 CHECK！
                        If WkFpSpread.ActiveSheet.Cells(r, intCol).Text = "○" Then
                            '指定位置のみ
                            If intCol = c Then
                                WkFpSpread.ActiveSheet.Cells(r, c).Value = "○"
                            Else
                                WkFpSpread.ActiveSheet.Cells(r, c).Value = String.Empty
                            End If

                        End If

                    Next c

                End If

            Next r

        Next loopCnt

    End Sub

    ''' <summary>
    ''' フォーマット項目に○が設定されていた場合、空白にする
    ''' </summary>
    ''' <param name="FpSpread">表示対象のComSpread オブジェクト</param>
    ''' <param name="intRow">表示行</param>
    ''' <param name="intCol">表示列</param>
    ''' <remarks></remarks>
    Private Sub SetValue(FpSpread As ComSpread.ComSpread, intRow As Integer, intCol As Integer)

        ' Toggles the cell: ○ becomes blank and blank becomes ○. Any other text is left unchanged
        ' because neither test matches.
        If "○".Equals(FpSpread.ActiveSheet.Cells(intRow, intCol).Text) Then
            FpSpread.ActiveSheet.Cells(intRow, intCol).Value = "" '○の場合は空白
            Exit Sub
        End If

        If "".Equals(FpSpread.ActiveSheet.Cells(intRow, intCol).Text) Then
            FpSpread.ActiveSheet.Cells(intRow, intCol).Value = "○" '空白の場合は○
        End If

    End Sub

#End Region

    ''' <summary>
    ''' カーソル移動方向ラジオボタンの状態に合わせてカーソルを制御する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ControlCursor()

        ' If neither radio button is checked, both grids keep their current Enter key direction.
        Select Case True
            Case rdbCursor1.Checked
                Me.FpSpread1.EnterKeyAction = ComSpread.ComSpread.移動方向.右
                Me.FpSpread2.EnterKeyAction = ComSpread.ComSpread.移動方向.右
            Case rdbCursor2.Checked
                Me.FpSpread1.EnterKeyAction = ComSpread.ComSpread.移動方向.下
                Me.FpSpread2.EnterKeyAction = ComSpread.ComSpread.移動方向.下
        End Select

    End Sub

    ''' <summary>
    ''' 学期毎の出席情報を算出する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ControlSyuseki()
        ' Runs the pupil-level calculation once for each term returned for the teacher's Gakisei,
        ' passing an empty string where the per-date overloads pass a pupil id.
        For Each gaki As SY_GAKI In DBGlobal.G_SY.L_SY_GAKI.FindList(DBGlobal.G_TC.D_TC_INFO.Gakisei)
            C_CL.L_JD_INFO.CalcSyusekiVal(DBGlobal.G_TC, C_CL, gaki.Gaki, String.Empty)
        Next
    End Sub

    ''' <summary>
    ''' 学期毎の日別出席情報を算出する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ControlSyuseki_D()
        For Each gaki As SY_GAKI In DBGlobal.G_SY.L_SY_GAKI.FindList(DBGlobal.G_TC.D_TC_INFO.Gakisei)
            ' Month and day of -1 together with the term mode make the calculation cover the whole
            ' term instead of a single date.
            C_CL.L_JD_SYUSSEKI_D.CalcSyusekiVal(C_CL, gaki.Gaki, -1, -1, String.Empty, LIST_JD_SYUSSEKI_D.算出モード.学期)
        Next
    End Sub

    ''' <summary>
    ''' 日付の制御処理を行う
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ControlSyuseki_D(ByVal Gaki As Integer)
        ' Without both a month and a day there is no date to calculate, so the call is skipped;
        ' CType to Integer needs numeric text in both.
        If String.IsNullOrEmpty(_Month) Then
            Exit Sub
        End If
        If String.IsNullOrEmpty(_Day) Then
            Exit Sub
        End If
        Call C_CL.L_JD_SYUSSEKI_D.CalcSyusekiVal(C_CL, Gaki, CType(_Month, Integer), CType(_Day, Integer), String.Empty, LIST_JD_SYUSSEKI_D.算出モード.日付)
    End Sub

    ''' <summary>
    ''' 日付の制御処理を行う
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ControlSyuseki_D(ByVal Gaki As Integer, ByVal JidoId As String)
        If String.IsNullOrEmpty(_Month) Then
            Exit Sub
        End If
        If String.IsNullOrEmpty(_Day) Then
            Exit Sub
        End If
        ' Same as the overload above, but JidoId is passed in place of the empty string.
        Call C_CL.L_JD_SYUSSEKI_D.CalcSyusekiVal(C_CL, Gaki, CType(_Month, Integer), CType(_Day, Integer), JidoId, LIST_JD_SYUSSEKI_D.算出モード.日付)
    End Sub

    ''' <summary>
    ''' 出席番号を取得する
    ''' </summary>
    ''' <param name="FpSpread">対象FpSpread</param>
    ''' <param name="intRow">対象行</param>
    ''' <returns>出席番号</returns>
    ''' <remarks></remarks>
    Private Function GetMeiboNo(FpSpread As ComSpread.ComSpread, intRow As Integer) As Integer

        Dim iRet As Integer = -1

        '処理中の ComSpread か
        Select Case FpSpread.Name
            Case FpSpread1.Name
                ' Example: the first data row ROW_Title2 + 1 gives 1 in FpSpread1 and 26 in
                ' FpSpread2, because the second grid continues after the 25 rows of the first. A
                ' grid matching neither name gives -1.
                iRet = intRow - ROW_Title2
            Case FpSpread2.Name
                iRet = intRow - ROW_Title2 + 25
        End Select

        Return iRet

    End Function

    ''' <summary>
    ''' TC_PRINT_DEFAULTにセットする内容
    ''' </summary>
    ''' <returns>TC_PRINT_DEFAULT</returns>
    ''' <remarks></remarks>
    Private Function SetTC_PRINT_DEFAULT() As TC_PRINT_DEFAULT

        Dim tc_print_default_r As TC_PRINT_DEFAULT
        ' The record found under TC_PRINT_DEFAULT_NAME is filled in and returned. S01 stores the
        ' cursor direction as "1" (right) or "2" (down), the same two cases ControlCursor reads;
        ' with neither radio checked S01 keeps its found value.
        tc_print_default_r = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(TC_PRINT_DEFAULT_NAME)

        tc_print_default_r.TeacherId = clsGlobal.G_TeacherId
        tc_print_default_r.Title = TC_PRINT_DEFAULT_NAME
        Select Case True
            Case rdbCursor1.Checked
                tc_print_default_r.S01 = "1"
            Case rdbCursor2.Checked
                tc_print_default_r.S01 = "2"
        End Select

        Return tc_print_default_r

    End Function


    ''' <summary>
    ''' 児童情報設定処理
    ''' </summary>
    ''' <param name="prmFpSpread">表示対象のComSpread オブジェクト</param>
    ''' <param name="intPos">表示行(主に現在行) ex)11行目のみ、intPos=10 と設定</param>
    ''' <remarks></remarks>
    Private Sub SetJD_SYUSSEKI_D(ByVal prmFpSpread As ComSpread.ComSpread, ByVal intPos As Integer)

        Dim r As Integer
        Dim strTmp As String

        If (String.IsNullOrEmpty(_Month)) Then
            Exit Sub
        End If
        If (String.IsNullOrEmpty(_Day)) Then
            Exit Sub
        End If

        Dim loopCnt As Integer
        For loopCnt = 1 To 2

            Dim ValRow1, ValRow2 As Integer

            Dim WkFpSpread As ComSpread.ComSpread
            WkFpSpread = GetFpSpread(loopCnt) '児童出欠シート情報

            '指定されたComSpreadのみ場合
            If prmFpSpread IsNot Nothing Then
                If WkFpSpread.Name <> prmFpSpread.Name Then
                    Continue For
                End If
            End If

            ValRow1 = ROW_Title2 + 1
            ValRow2 = WkFpSpread.ActiveSheet.RowCount - 1

            ' Same row selection as SetSyusekiKigo: -1 means all data rows of each chosen grid,
            ' otherwise only row intPos.
            If intPos <> -1 Then
                '現在行
                ValRow1 = intPos
                ValRow2 = intPos
            End If
            For r = ValRow1 To ValRow2 '行(Row)

                strTmp = WkFpSpread.ActiveSheet.Cells(r, 1).Tag.ToString

                If Not String.IsNullOrEmpty(strTmp) Then

                    'キーにする
                    Dim d As JD_SYUSSEKI_D = C_CL.L_JD_SYUSSEKI_D.FindData(strTmp, clsGlobal.G_Gaki, CType(_Month, Integer), CType(_Day, Integer))
                    d.JidoId = strTmp
                    d.Gaki = clsGlobal.G_Gaki
                    d.Month = CType(_Month, Integer)
                    d.Day = CType(_Day, Integer)
                    ' Columns 2 to 8 map in order to the seven mark fields; the displayed text is
                    ' stored, so blank cells store an empty string.
                    d.SyusekiKigo = WkFpSpread.ActiveSheet.Cells(r, 2).Text
                    d.TeishiKigo = WkFpSpread.ActiveSheet.Cells(r, 3).Text
                    d.KibikiKigo = WkFpSpread.ActiveSheet.Cells(r, 4).Text
                    d.ByoukiKigo = WkFpSpread.ActiveSheet.Cells(r, 5).Text
                    d.JikoKigo = WkFpSpread.ActiveSheet.Cells(r, 6).Text
                    d.ChikokuKigo = WkFpSpread.ActiveSheet.Cells(r, 7).Text
                    d.SoutaiKigo = WkFpSpread.ActiveSheet.Cells(r, 8).Text
                    ' UpdFlg = 1 marks each saved row as changed, even when its marks are the same
                    ' as before.
                    d.UpdFlg = 1
                    C_CL.L_JD_SYUSSEKI_D.SetData(d)

                End If

            Next r

        Next loopCnt

    End Sub


End Class
