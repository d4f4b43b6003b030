' Builds and prints attendance sheets on the shared FarPoint spread _FpSpread. PrintSpreadSet lays
' out a multi-month sheet with ten summary columns per month and a final term block.
' SyuketsuBoMonthPrint handles the one-month layout: it derives the year-month fields from
' prmMonth and the print-default flags, resets the sheet, and fills it through PrintMonthSpreadSet
' and PrintMonthJidoSet. It then opens a ComPrintSettei dialog that receives _BreakCol as its
' page-break columns. While the dialog runs, ComPrintMonthSettei_RequestHeaderFooterString builds
' the header and footer and sets _KeninX. FpSpread_PrintBackground reads _KeninX as the x start of
' the seal boxes it draws on page one.
Imports FarPoint.Win.Spread
Imports ComShare
Imports ComShare.GL.clsGlobal
Imports ComClass
Imports ComTeacher

Partial Public Class clsSyuketsuPrint

    ''' <summary>
    ''' SPREADの設定
    ''' </summary>
    ''' <param name="staMonth">開始月</param>
    ''' <param name="endMonth">終了月</param>
    ''' <remarks></remarks>
    Private Sub PrintSpreadSet(ByVal staMonth As Integer, ByVal endMonth As Integer)

        ' nextCnt is the next free index in _BreakCol. setCol is the column being written, Cnt
        ' counts the blocks laid out so far, and prmId is the calendar month shown in a block
        ' title.
        Dim nextCnt As Integer
        Dim setCol As Integer
        Dim Cnt As Integer = 0
        Dim prmId As Integer

        '①列数、行数のセット  
        Const HEADER_ROWS As Integer = 2  'ヘッダー行数
        Const HEADER_COLS As Integer = 2  '項目名称列No

        '②列数、行数のセット
        _FpSpread.ActiveSheet.ColumnCount = 3

        ' One sheet row per entry in C_CL.L_JD_BASE.LIST, below the two header rows; 30 entries
        ' give 32 rows.
        _FpSpread.ActiveSheet.RowCount = C_CL.L_JD_BASE.LIST.Count + HEADER_ROWS

        ' Each month from staMonth to endMonth gets ten columns, and one more block of ten holds
        ' the term totals. The two name columns and one narrow spacer are added on top. For
        ' staMonth 1 and endMonth 4 that is 5 * 10 + 2 + 1 = 53 columns.
        _FpSpread.ActiveSheet.ColumnCount = (endMonth - staMonth + 2) * 10 + HEADER_COLS + 1

        ''ヘッダーを固定する
        _FpSpread.ActiveSheet.FrozenRowCount = HEADER_ROWS
        _FpSpread.ActiveSheet.FrozenColumnCount = HEADER_COLS

        '出欠簿印刷初期設定
        setCol = HEADER_COLS
        nextCnt = 0
        Cnt = 0

        ' Runs one iteration past endMonth; that extra iteration lays out the term block instead
        ' of a month.
        For i As Integer = staMonth To (endMonth + 1)

            '①月を求める
            prmId = i + 3
            ' Month index 1 maps to April, so i + 3 wraps past December: i = 9 gives 12, and i =
            ' 10 gives 13 - 12 = 1.
            If prmId > 12 Then
                prmId = prmId - 12
            End If

            '②年月タイトル
            _FpSpread.CustomCellSetText(0, setCol, CellHorizontalAlignment.Center, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, ImeMode.Disable, True, False)

            If i = (endMonth + 1) Then
                'ヘッダー部に学期名をセット
                _FpSpread.ActiveSheet.Cells(0, setCol).Value = _PrintGakiNm
            Else
                'ヘッダー部に月をセット
                _FpSpread.ActiveSheet.Cells(0, setCol).Value = prmId.ToString & "月"
            End If

            '結合
            _FpSpread.ActiveSheet.Cells(0, setCol).ColumnSpan = 10

            ' Each pass writes one of the ten vertical labels into row 1 and advances setCol, so
            ' every block consumes exactly ten columns.
            For j As Integer = 1 To 10

                '②ヘッダーの設定（上段）
                _FpSpread.CustomCellSetVertical(1, setCol, CellHorizontalAlignment.Center, False, False, "ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, ImeMode.Disable, True, False)

                Select Case j
                    Case 1
                        _FpSpread.ActiveSheet.Cells(1, setCol).Value = "授業日数"
                    Case 2
                        _FpSpread.ActiveSheet.Cells(1, setCol).Value = "出席停止"
                    Case 3
                        _FpSpread.ActiveSheet.Cells(1, setCol).Value = "忌引"
                    Case 4
                        _FpSpread.ActiveSheet.Cells(1, setCol).Value = "要出席日数"
                    Case 5
                        _FpSpread.ActiveSheet.Cells(1, setCol).Value = "欠席日数"
                    Case 6
                        _FpSpread.ActiveSheet.Cells(1, setCol).Value = "（病気）"
                    Case 7
                        _FpSpread.ActiveSheet.Cells(1, setCol).Value = "（事故）"
                    Case 8
                        _FpSpread.ActiveSheet.Cells(1, setCol).Value = "出席日数"
                    Case 9
                        _FpSpread.ActiveSheet.Cells(1, setCol).Value = "（遅刻）"
                    Case 10
                        _FpSpread.ActiveSheet.Cells(1, setCol).Value = "（早退）"
                End Select

                ' The 4th, 7th, 8th and 10th columns of each block get a full-height line from row
                ' 0 to the last row, marking off the groups of labels.
                Select Case j
                    Case 4, 7, 8, 10
                        _FpSpread.CustomCellSetLineOnly(0, setCol, _FpSpread.ActiveSheet.RowCount - 1, setCol, Color.Black, 1, False, False, True, False)
                    Case Else
                End Select

                ' The first column of each block gets the same line style in row 0 only, setting
                ' the merged title cell off from the block before it.
                If j = 1 Then
                    _FpSpread.CustomCellSetLineOnly(0, setCol, 0, setCol, Color.Black, 1, False, False, True, False)
                End If
                setCol = setCol + 1
            Next

            ' After every fourth month block (never the term block), the next column index is
            ' appended to _BreakCol. With staMonth 1, the first break is 2 + 40 = 42.
            Cnt = Cnt + 1
            If i <> (endMonth + 1) Then
                If (Cnt Mod 4) = 0 Then
                    ReDim Preserve _BreakCol(nextCnt)
                    _BreakCol(nextCnt) = setCol
                    nextCnt = nextCnt + 1
                End If
            End If

            ' After the last month, a 2-wide spacer column with its own full-height line separates
            ' off the term block. setCol skips over it, which is why ColumnCount reserves one
            ' extra column.
            If i = endMonth Then
                _FpSpread.ActiveSheet.Columns(setCol).Width = 2
                '縦罫線
                _FpSpread.CustomCellSetLineOnly(0, setCol, _FpSpread.ActiveSheet.RowCount - 1, setCol, Color.Black, 1, False, False, True, False)

                setCol = setCol + 1
            End If

        Next

        '③ヘッダーの設定（下段・左縦）
        _FpSpread.CustomCellSetText(2, 0, _FpSpread.ActiveSheet.RowCount - 1, 0, CellHorizontalAlignment.Right, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, ImeMode.Disable, True, False)
        '（下段・右縦）
        _FpSpread.CustomCellSetText(2, 1, _FpSpread.ActiveSheet.RowCount - 1, 1, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, ImeMode.Disable, True, False)
        '（下段・横）
        _FpSpread.CustomCellSetText(2, HEADER_COLS, _FpSpread.ActiveSheet.RowCount - 1, _FpSpread.ActiveSheet.ColumnCount - 1, CellHorizontalAlignment.Right, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 9.75!, System.Drawing.FontStyle.Regular, ImeMode.Disable, True, False)

        ''行のセット
        _FpSpread.ActiveSheet.Rows(2, _FpSpread.ActiveSheet.RowCount - 1).Height = 20

        ''列のセット
        _FpSpread.ActiveSheet.Columns(HEADER_COLS, _FpSpread.ActiveSheet.ColumnCount - 1 - 10 - 1).Width = 23
        ' The two width ranges stop at ColumnCount - 12 and restart at ColumnCount - 10. Together
        ' with the range above, they leave out ColumnCount - 11, the spacer at 2 + months * 10, so
        ' it keeps its width of 2.
        _FpSpread.ActiveSheet.Columns(_FpSpread.ActiveSheet.ColumnCount - 1 - 10 + 1, _FpSpread.ActiveSheet.ColumnCount - 1).Width = 23

        'ヘッダー部の背景色
        _FpSpread.ActiveSheet.Cells(0, 0, HEADER_ROWS - 1, _FpSpread.ActiveSheet.ColumnCount - 1).BackColor = CS.clsCst.Color_ヘッダ

        '縞模様
        _FpSpread.ActiveSheet.AlternatingRows(1).BackColor = CS.clsCst.Color_Alternate

        '罫線Start
        '横罫線：[ヘッダー部]全段[項目名称列]
        _FpSpread.CustomCellSetLineOnly(0, 0, HEADER_ROWS - 1, 0, Color.Black, 1, False, False, True, False)

        '横罫線[項目名称列]全行
        _FpSpread.CustomCellSetLineOnly(0, 1, _FpSpread.ActiveSheet.RowCount - 1, 1, Color.Black, 1, False, False, True, False)

        '縦罫線
        _FpSpread.CustomCellSetLineOnly(0, 0, 0, _FpSpread.ActiveSheet.ColumnCount - 1 - 10 - 1, Color.Black, 1, False, False, False, True)
        ' Row 0 is split into two ranges around the same spacer column so no line crosses it; the
        ' following pair does the same for row 1.
        _FpSpread.CustomCellSetLineOnly(0, _FpSpread.ActiveSheet.ColumnCount - 1 - 10 + 1, 0, _FpSpread.ActiveSheet.ColumnCount - 1, Color.Black, 1, False, False, False, True)

        '縦罫線 2.12修正
        _FpSpread.CustomCellSetLineOnly(1, 0, 1, _FpSpread.ActiveSheet.ColumnCount - 1 - 10 - 1, Color.Black, 1, False, False, False, True)
        _FpSpread.CustomCellSetLineOnly(1, _FpSpread.ActiveSheet.ColumnCount - 1 - 10 + 1, 1, _FpSpread.ActiveSheet.ColumnCount - 1, Color.Black, 1, False, False, False, True)

        '罫線End

    End Sub

    ''' <summary>
    ''' デフォルトの見開きの県印を印刷するサブ
    ''' </summary>
    Private Sub FpSpread_PrintBackground(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.PrintBackgroundEventArgs) Handles _FpSpread.PrintBackground

        ' In the student-information launch mode nothing is drawn unless this is an
        ' attendance-register print.
        If _SyuketsuBoPrint = False AndAlso _ExecMode2 = F_SYUKETSU_BIKO.起動モード.児童情報 Then
            Exit Sub
        End If

        Dim tmpTcOut As TC_PRINT_DEFAULT
        ' Report-card mode reads the seal settings stored under "Kenin"; every other mode reads
        ' those under "KeninSido".
        If _ExecMode2 = F_SYUKETSU_BIKO.起動モード.通知表 Then
            tmpTcOut = C_TC.L_TC_PRINT_DEFAULT.FindData("Kenin")
        Else
            tmpTcOut = C_TC.L_TC_PRINT_DEFAULT.FindData("KeninSido")
        End If

        '出欠簿印刷
        If _SyuketsuBoPrint = True Then

            ' Attendance-register prints draw seals only when S09 is "1". Their settings then come
            ' from ChangeSyuketsuBoKenin instead of the lookup above.
            If _TC_PRINT_DEFAULT.S09 <> "1" Then
                Exit Sub
            End If

            '県印出力データを取得
            tmpTcOut = ChangeSyuketsuBoKenin(_TC_PRINT_DEFAULT)

        End If

        ' S01 holds the number of seal boxes, and boxes are drawn on the first printed page only.
        If CInt(tmpTcOut.S01) > 0 Then
            If e.PageNumber = 1 Then

                Dim tmpKeninX As Integer = _KeninX
                Using font As New System.Drawing.Font("ＭＳ ゴシック", 7.75!, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point), sf As New Drawing.StringFormat()
                sf.Alignment = Drawing.StringAlignment.Center
                sf.LineAlignment = Drawing.StringAlignment.Center

                ' Boxes are drawn right to left from _KeninX, KENIN_WIDTH apart, so box S01 is
                ' rightmost and box 1 leftmost. With S01 = 3, the labels S04, S03 and S02 land at
                ' _KeninX, _KeninX - W and _KeninX - 2W.
                For i As Integer = CInt(tmpTcOut.S01) To 1 Step -1
                    Dim rect As New Rectangle(tmpKeninX, KENIN_Y, KENIN_WIDTH, KENIN_HEIGHT)
                    Dim rectf As New RectangleF(tmpKeninX, KENIN_Y, KENIN_WIDTH, KENIN_T_HEIGHT)

                    e.Graphics.DrawRectangle(Pens.Black, rect)

                    ' This line splits the box into a label strip KENIN_T_HEIGHT tall on top and
                    ' the stamping area below. rectf covers only that strip, so the label is
                    ' centred in it.
                    e.Graphics.DrawLine(Pens.Black, tmpKeninX, KENIN_Y + KENIN_T_HEIGHT, tmpKeninX + KENIN_WIDTH, KENIN_Y + KENIN_T_HEIGHT)
                    Dim KeninNm As String = String.Empty
                    ' Only boxes 1 to 5 have labels (S02 to S06); any box numbered above 5 is
                    ' drawn without text.
                    Select Case i
                        Case 1 : KeninNm = tmpTcOut.S02
                        Case 2 : KeninNm = tmpTcOut.S03
                        Case 3 : KeninNm = tmpTcOut.S04
                        Case 4 : KeninNm = tmpTcOut.S05
                        Case 5 : KeninNm = tmpTcOut.S06
                    End Select
                    e.Graphics.DrawString(KeninNm, font, System.Drawing.Brushes.Black, rectf, sf)

                    tmpKeninX = tmpKeninX - KENIN_WIDTH
                Next i
                End Using

            End If
        End If

    End Sub

    ''' <summary>
    ''' 出席簿のデータを取得し一覧表に設定する
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SyuketsuBoMonthPrint(ByVal prmMonth As Integer, ByVal FormName As String)

        Dim vsMonth As Integer
        Dim nowNendo As Integer
        Dim vsYear As Integer

        'ローカル変数の初期化
        nowNendo = G_Nendo

        vsMonth = prmMonth

        ' Months 1 to 3 fall in the calendar year after G_Nendo. So prmMonth 2 gives year G_Nendo
        ' + 1 and _YM in the form yyyy/02, while prmMonth 4 keeps G_Nendo.
        If 1 <= vsMonth AndAlso vsMonth <= 3 Then
            vsYear = nowNendo + 1
        Else
            vsYear = nowNendo
        End If

        ' _YM is always yyyy/MM. The Substring(5, 2) below and the day strings built in
        ' PrintMonthJidoSet both rely on that shape.
        _YM = vsYear.ToString & "/" & vsMonth.ToString.PadLeft(2, "0"c)

        '2.13
        If _TC_PRINT_DEFAULT.S07 <> "1" Then
            '備考欄を出力しない場合
            _BikoColNum = 0
        End If

        ' Without absence reasons, the sum block shrinks to eight columns and the offsets are
        ' renumbered without the illness and accident columns. When S08 is "1", the offsets keep
        ' whatever values they already hold.
        If _TC_PRINT_DEFAULT.S08 <> "1" Then
            _JnichiCol = 0
            _TeishiCol = 1
            _KibikiCol = 2
            _YouSyusekiCol = 3
            _KessekiCol = 4
            _SyusekiCol = 5
            _ChikokuCol = 6
            _SoutaiCol = 7
            _SumColNum = 8
        End If

        _Month = CInt(_YM.Substring(5, 2))
        _MonthVal = clsUtil.GetMonthVal(_Month)
        _fstDate = CDate(_YM & "/01")
        ' Last day of the month is found as the first day of the next month minus one day, so a
        ' leap-year February gives 29. PrintMonthJidoSet leaves day columns past this day
        ' unfilled.
        _lstDate = CDate(_fstDate.AddMonths(1).ToString("yyyy/MM") & "/01").AddDays(-1)

        '②列数、行数のセット
        Const HEADER_ROWS As Integer = 2  'ヘッダー行数
        Const HEADER_COLS As Integer = 2  '項目名称列No

        '行列数のセット
        _FpSpread.ActiveSheet.RowCount = HEADER_ROWS
        ' Cuts the sheet back to the two header rows and two name columns, so rows and columns
        ' from an earlier layout are dropped before the next two calls grow it again.
        _FpSpread.ActiveSheet.ColumnCount = HEADER_COLS

        'ヘッダー部とタイトルの設定
        PrintMonthSpreadSet(prmMonth)

        'データの設定（児童・備考）
        PrintMonthJidoSet(prmMonth)

        '印刷設定
        Dim comPrintSettei As New ComControl.ComPrintSettei
        ' The handler is attached only for the dialog's lifetime. Finally disposes the dialog even
        ' if ShowDialog throws, although RemoveHandler is then not reached.
        Try
            '各見開き毎のヘッダーフッターの設定イベントを登録
            AddHandler comPrintSettei.RequestHeaderFooterString, AddressOf ComPrintMonthSettei_RequestHeaderFooterString

            'ﾀｲﾄﾙ
            comPrintSettei.Title = _TC_PRINT_DEFAULT.S01
            'ﾌｧｰﾎﾟｽﾄﾞスプレッドの指定
            comPrintSettei.FpSpread = _FpSpread
            'フォーム名
            comPrintSettei.FormName = FormName
            '改ページする列
            comPrintSettei.SetBreakCol = _BreakCol

            '印刷設定画面を表示
            comPrintSettei.ShowDialog()

            '各見開き毎のヘッダーフッターの設定イベント停止   
            RemoveHandler comPrintSettei.RequestHeaderFooterString, AddressOf ComPrintMonthSettei_RequestHeaderFooterString

        Finally
            comPrintSettei.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' 出席簿の１ヶ月印刷時ﾍｯﾀﾞｰﾌｯﾀﾞｰ設定
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ComPrintMonthSettei_RequestHeaderFooterString(ByVal sender As Object, ByVal e As EventArgs)

        ' sender is taken as the ComPrintSettei that raised the event. Its PaperKind selects the
        ' seal x start; any other paper kind leaves _KeninX at its previous value.
        Dim printSettei As ComControl.ComPrintSettei = sender

        Select Case printSettei.PaperKind
            Case Printing.PaperKind.A3
                _KeninX = KENIN_X_A3_U
            Case Printing.PaperKind.A4
                _KeninX = KENIN_X_A4_U
            Case Printing.PaperKind.B4
                _KeninX = KENIN_X_B4_U
            Case Printing.PaperKind.B5
                _KeninX = KENIN_X_B5_U
        End Select

        '県印表示フラグ
        Dim flgHyouKempu As Boolean = False

        ' The extra top margin for seals applies only when S09 is "1" and S10 is a positive count.
        If _TC_PRINT_DEFAULT.S09 = "1" AndAlso CInt(_TC_PRINT_DEFAULT.S10) > 0 Then
            '県印を表示する場合
            flgHyouKempu = True
        End If

        ' These are Spread header codes: /fn sets the font name, /fz the size, /cl the colour, and
        ' /fb, /fu and /fi switch bold, underline and italic. B5 uses 12pt and 11pt where other
        ' papers use 14pt and 12pt.
        Const SIZEDOWN As String = "/fn""ＭＳ ゴシック""/fz""14"""
        Const NORMAL_KETA As String = "/fn""ＭＳ ゴシック""/fz""12"""
        Const B5_KETA As String = "/fn""ＭＳ ゴシック""/fz""11"""

        'ヘッダーの設定
        Dim sb As New System.Text.StringBuilder

        If printSettei.PaperKind <> Printing.PaperKind.B5 Then
            sb.Append("" & SIZEDOWN & "/cl""0""/fb1/fu0/fi0")
            sb.Append(" " & _TC_PRINT_DEFAULT.S01 & "　" & _PrintMonthNm)

            sb.Append("" & NORMAL_KETA & "/cl""0""/fb1/fu0/fi0")
            sb.Append("  " & _PrintClassNm)

            sb.Append("" & NORMAL_KETA & "/cl""0""/fb0/fu0/fi0")
            ' /p and /pc print the current page and the page count with a literal slash between
            ' them, giving text like (1/3).
            sb.Append(" (/p///pc)")
        Else
            sb.Append("" & NORMAL_KETA & "/cl""0""/fb1/fu0/fi0")
            sb.Append(" " & _TC_PRINT_DEFAULT.S01 & "　" & _PrintMonthNm)

            sb.Append("" & B5_KETA & "/cl""0""/fb1/fu0/fi0")
            sb.Append("  " & _PrintClassNm)

            sb.Append("" & B5_KETA & "/cl""0""/fb0/fu0/fi0")
            sb.Append(" (/p///pc)")
        End If

        printSettei.HeaderString = sb.ToString

        '出力日時付加
        Dim shutsuryokuDate As New System.Text.StringBuilder
        Dim shutsuryokuDateX As Integer = 0

        ' Leading spaces push the output-date footer right in step with the paper width, from 180
        ' on A3 down to 98 on B5. Any other paper kind gets no padding.
        Select Case printSettei.PaperKind
            Case Printing.PaperKind.A3
                shutsuryokuDateX = 180
                Exit Select
            Case Printing.PaperKind.B4
                shutsuryokuDateX = 152
                Exit Select
            Case Printing.PaperKind.A4
                shutsuryokuDateX = 120
                Exit Select
            Case Printing.PaperKind.B5
                shutsuryokuDateX = 98
                Exit Select
        End Select

        shutsuryokuDate.Append("" & B5_KETA & "/cl""0""/fb0/fu0/fi0")
        shutsuryokuDate.Append(Space(shutsuryokuDateX) & "出力日：/ds")

        printSettei.FooterString = shutsuryokuDate.ToString

        '県印を表示する場合
        If flgHyouKempu = True Then
            ' The top margin is only raised here, never reset, and only when seals will be drawn.
            printSettei.TopMargin = KENIN_MARGIN
        End If

    End Sub

    ''' <summary>
    ''' 出席簿のデータを取得し一覧表に設定する
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub PrintMonthJidoSet(ByVal prmMonth As Integer)


        ' setRow walks the student rows and then marks the first total row. startCol walks one
        ' student's columns, and the sum variables hold one student's month totals.
        Dim setRow As Integer 'スプレッドの行数
        Dim setCol As Integer 'スプレッドの列数
        Dim startCol As Integer 'スプレッドの列数
        Dim sumJnichi As Integer
        Dim sumTeishi As Integer
        Dim sumKibiki As Integer
        Dim sumYouSyuseki As Integer
        Dim sumByouki As Integer
        Dim sumJiko As Integer
        Dim sumSyuseki As Integer
        Dim sumChikoku As Integer
        Dim sumSoutai As Integer
        Dim d_Num As Integer
        Dim day As Integer
        Dim vsDay As String
        Dim SyuKrcd As JD_SYUSSEKI_D

        Dim kyujituFlg As Boolean


        Const HEADER_ROWS As Integer = 2
        Const HEADER_COLS As Integer = 2

        startCol = -1

        '児童一覧のスプレッド部分の出欠簿への出力
        setRow = HEADER_ROWS
        ' Each entry of C_CL.L_JD_BASE.LIST fills one row, starting at row 2 below the headers.
        For Each tmp_BaseCls As ComClass.JD_BASE In C_CL.L_JD_BASE.LIST
            '名簿番号
            _FpSpread.ActiveSheet.Cells(setRow, 0).Value = clsUtil.gfncEmptyCnvInt(tmp_BaseCls.MeiboNo)

            '児童名
            _FpSpread.ActiveSheet.Cells(setRow, 1).Value = tmp_BaseCls.Name

            '名簿番号と児童名の分進めておく
            startCol = 2

            '日付の出力（31日分の列を使用する）
            day = 1
            ' Every student always gets 31 day columns, so the total columns start at column 33 in
            ' every month. Cells for days past _lstDate.Day are not written.
            Do While day <= 31
                If day <= _lstDate.Day Then
                    vsDay = _YM & "/" & day.ToString.PadLeft(2, "0"c)

                    ' d_Num is the term of that date; -1 blanks the cell.
                    d_Num = C_TCN.GetGaki(vsDay)

                    '出力対象外の学期は除外
                    If P_OutputGaki.Count <> 0 AndAlso Not P_OutputGaki.Contains(d_Num) Then
                        ' Continue Do skips the increments at the bottom of the loop, so this
                        ' branch must advance startCol and day itself. The cell of a filtered-out
                        ' term is left as it was.
                        startCol = startCol + 1
                        day = day + 1
                        Continue Do
                    End If


                    If d_Num = -1 Then
                        _FpSpread.ActiveSheet.Cells(setRow, startCol).Value = String.Empty
                    Else
                        kyujituFlg = C_TCN.GetKyujitsuFlg(vsDay)
                        SyuKrcd = C_CL.L_JD_SYUSSEKI_D.FindData(tmp_BaseCls.JidoId, d_Num, _MonthVal, day)

                        ' Holidays and days with an empty BoValue stay blank. Any other BoValue
                        ' must be a key of _DicInputKigo, which maps it to the printed symbol.
                        If kyujituFlg = True Then
                            _FpSpread.ActiveSheet.Cells(setRow, startCol).Value = String.Empty
                        ElseIf String.IsNullOrEmpty(SyuKrcd.BoValue) Then
                            _FpSpread.ActiveSheet.Cells(setRow, startCol).Value = String.Empty
                        Else
                            _FpSpread.ActiveSheet.Cells(setRow, startCol).Value = _DicInputKigo.Item(SyuKrcd.BoValue)
                        End If
                    End If
                End If

                startCol = startCol + 1
                day = day + 1
            Loop

            '日数系の計算
            sumJnichi = 0
            sumTeishi = 0
            sumKibiki = 0
            sumYouSyuseki = 0
            sumByouki = 0
            sumJiko = 0
            sumSyuseki = 0
            sumChikoku = 0
            sumSoutai = 0

            ' Totals add up every record FindList returns for this student and _MonthVal, with -1
            ' passed as the term. Records with an empty JidoId or a term outside P_OutputGaki are
            ' skipped.
            For Each syuketsuCls As ComClass.JD_SYUSSEKI_D In C_CL.L_JD_SYUSSEKI_D.FindList(tmp_BaseCls.JidoId, -1, _MonthVal)
                If String.IsNullOrEmpty(syuketsuCls.JidoId) Then Continue For

                '出力対象外の学期は除外
                If P_OutputGaki.Count > 0 AndAlso Not P_OutputGaki.Contains(syuketsuCls.Gaki) Then
                    Continue For
                End If

                sumJnichi = sumJnichi + syuketsuCls.Jnichi
                sumTeishi = sumTeishi + syuketsuCls.Teishi
                sumKibiki = sumKibiki + syuketsuCls.Kibiki
                sumYouSyuseki = sumYouSyuseki + syuketsuCls.YouSyuseki
                sumByouki = sumByouki + syuketsuCls.Byouki
                sumJiko = sumJiko + syuketsuCls.Jiko
                sumSyuseki = sumSyuseki + syuketsuCls.Syuseki
                sumChikoku = sumChikoku + syuketsuCls.Chikoku
                sumSoutai = sumSoutai + syuketsuCls.Soutai

            Next

            '日数系の設定
            _FpSpread.ActiveSheet.Cells(setRow, startCol + _JnichiCol).Value = sumJnichi
            _FpSpread.ActiveSheet.Cells(setRow, startCol + _TeishiCol).Value = sumTeishi
            _FpSpread.ActiveSheet.Cells(setRow, startCol + _KibikiCol).Value = sumKibiki
            _FpSpread.ActiveSheet.Cells(setRow, startCol + _YouSyusekiCol).Value = sumYouSyuseki
            ' Absences are illness plus accident: 2 illness days and 1 accident day print 3, even
            ' when the two breakdown columns are not printed.
            _FpSpread.ActiveSheet.Cells(setRow, startCol + _KessekiCol).Value = sumByouki + sumJiko

            If _TC_PRINT_DEFAULT.S08 = "1" Then
                '病気、事故　表示[欠席理由を出力する場合]
                _FpSpread.ActiveSheet.Cells(setRow, startCol + _ByoukiCol).Value = sumByouki
                _FpSpread.ActiveSheet.Cells(setRow, startCol + _JikoCol).Value = sumJiko
            End If

            '出席
            _FpSpread.ActiveSheet.Cells(setRow, startCol + _SyusekiCol).Value = sumSyuseki
            '遅刻
            _FpSpread.ActiveSheet.Cells(setRow, startCol + _ChikokuCol).Value = sumChikoku
            '早退
            _FpSpread.ActiveSheet.Cells(setRow, startCol + _SoutaiCol).Value = sumSoutai

            ' Moves past the sum block so that the remarks cell, printed when S07 is "1", lands
            ' right after it.
            startCol = startCol + _SumColNum

            '備考の出力
            If _TC_PRINT_DEFAULT.S07 = "1" Then
                '2.13
                'データ取得
                Dim bikoData As ComClass.JD_INFO_M = C_CL.L_JD_INFO_M.FindData(_MonthVal, tmp_BaseCls.JidoId)

                _FpSpread.ActiveSheet.Cells(setRow, startCol).Value = bikoData.Biko

                startCol = startCol + 1

            End If

            '5行間隔で罫線を設定
            If ((setRow - 1) Mod 5 = 0) _
                OrElse setRow = _FpSpread.ActiveSheet.RowCount - 1 - 6 Then
                '罫線設定
                _FpSpread.CustomCellSetLineOnly(setRow, 0, setRow, _FpSpread.ActiveSheet.ColumnCount - 1, Color.Black, 1, False, False, False, True)

            ElseIf (setRow - 1) Mod 5 = 1 AndAlso _
                setRow <> 2 Then '2行目は既に罫線設定済みなので対象外
                '罫線設定
                _FpSpread.CustomCellSetLineOnly(setRow, 0, setRow, _FpSpread.ActiveSheet.ColumnCount - 1, Color.Black, 1, False, True, False, False)
            End If
            ' The block above rules lines on two kinds of rows. Rows 6, 11, 16 and so on (setRow -
            ' 1 divisible by 5), plus the row seven above the sheet's last row, get a line on one
            ' edge. Rows 7, 12, 17 and so on get a line on another edge; row 2 is excluded because
            ' the header already draws it.
            setRow = setRow + 1

        Next

        '日付出力用の列数初期化
        setCol = HEADER_COLS

        ' setRow now marks the first row after the students. This pass writes per-day class totals
        ' into six rows offset by _TeishiRow to _SoutaiRow, one column per day starting at column
        ' 2.
        day = 1
        Do While day <= 31
            If day <= _lstDate.Day Then

                Dim hukaDayKesseki As Integer = 0 '出席停止
                Dim kekkaZugai As Integer = 0 '忌引
                Dim hukaDayByoki As Integer = 0 '病気
                Dim hukaDayJiko As Integer = 0 '事故
                Dim hukaDayHoukagoKesseki As Integer = 0 '早退
                Dim hukaDayChikoku As Integer = 0 '遅刻

                Dim tekiYouKamokuBi As String = _YM & "/" & day.ToString.PadLeft(2, "0"c)

                Dim tmp_Gaki As Integer = C_TCN.GetGaki(tekiYouKamokuBi)

                Dim kyujitu As Boolean = C_TCN.GetKyujitsuFlg(tekiYouKamokuBi)

                ' Holidays leave all six totals at zero. Other days add each class member's record
                ' for that day and term, taken from C_CL.L_JD_BASE.FindList(G_ClassId).
                If kyujitu = False Then
                    For Each tmp_BaseCls As ComClass.JD_BASE In C_CL.L_JD_BASE.FindList(G_ClassId)
                        Dim dayRcd As ComClass.JD_SYUSSEKI_D = C_CL.L_JD_SYUSSEKI_D.FindData(tmp_BaseCls.JidoId, tmp_Gaki, _MonthVal, day)

                        If String.IsNullOrEmpty(dayRcd.JidoId) Then Continue For

                        If P_OutputGaki.Count = 0 _
                            OrElse P_OutputGaki.Contains(dayRcd.Gaki) Then
                            hukaDayKesseki = hukaDayKesseki + clsUtil.gfncZeroCnvInt(dayRcd.Teishi)        '出席停止
                            kekkaZugai = kekkaZugai + clsUtil.gfncZeroCnvInt(dayRcd.Kibiki)        '忌引
                            hukaDayByoki = hukaDayByoki + clsUtil.gfncZeroCnvInt(dayRcd.Byouki)        '病気
                            hukaDayJiko = hukaDayJiko + clsUtil.gfncZeroCnvInt(dayRcd.Jiko)         '事故

                            hukaDayChikoku = hukaDayChikoku + clsUtil.gfncZeroCnvInt(dayRcd.Chikoku)        '遅刻
                            hukaDayHoukagoKesseki = hukaDayHoukagoKesseki + clsUtil.gfncZeroCnvInt(dayRcd.Soutai)        '早退
                        End If
                    Next
                End If

                '項目名称
                _FpSpread.ActiveSheet.Cells(setRow + _TeishiRow, 0).Value = "出席停止"
                _FpSpread.ActiveSheet.Cells(setRow + _KibikiRow, 0).Value = "忌引"
                _FpSpread.ActiveSheet.Cells(setRow + _ByoukiRow, 0).Value = "病気"
                _FpSpread.ActiveSheet.Cells(setRow + _JikoRow, 0).Value = "事故"
                _FpSpread.ActiveSheet.Cells(setRow + _ChikokuRow, 0).Value = "遅刻"
                _FpSpread.ActiveSheet.Cells(setRow + _SoutaiRow, 0).Value = "早退"

                _FpSpread.ActiveSheet.Cells(setRow + _TeishiRow, 0).ColumnSpan = 2
                _FpSpread.ActiveSheet.Cells(setRow + _KibikiRow, 0).ColumnSpan = 2
                _FpSpread.ActiveSheet.Cells(setRow + _ByoukiRow, 0).ColumnSpan = 2
                _FpSpread.ActiveSheet.Cells(setRow + _JikoRow, 0).ColumnSpan = 2
                _FpSpread.ActiveSheet.Cells(setRow + _ChikokuRow, 0).ColumnSpan = 2
                _FpSpread.ActiveSheet.Cells(setRow + _SoutaiRow, 0).ColumnSpan = 2

                _FpSpread.ActiveSheet.Cells(setRow + _TeishiRow, setCol).Value = hukaDayKesseki
                _FpSpread.ActiveSheet.Cells(setRow + _KibikiRow, setCol).Value = kekkaZugai
                _FpSpread.ActiveSheet.Cells(setRow + _ByoukiRow, setCol).Value = hukaDayByoki
                _FpSpread.ActiveSheet.Cells(setRow + _JikoRow, setCol).Value = hukaDayJiko
                _FpSpread.ActiveSheet.Cells(setRow + _ChikokuRow, setCol).Value = hukaDayChikoku
                _FpSpread.ActiveSheet.Cells(setRow + _SoutaiRow, setCol).Value = hukaDayHoukagoKesseki

            End If

            ' Days past month end write nothing, but setCol still advances so the day columns stay
            ' aligned with the student rows above.
            setCol = setCol + 1
            day = day + 1
        Loop
        '罫線設定
        '出席停止行の罫線を設定
        _FpSpread.CustomCellSetLineOnly(setRow + _TeishiRow, 0, setRow + _TeishiRow, _FpSpread.ActiveSheet.ColumnCount - 1, Color.Black, 1, False, True, False, False)
        '事故行の罫線を設定
        _FpSpread.CustomCellSetLineOnly(setRow + _JikoRow, 0, setRow + _JikoRow, _FpSpread.ActiveSheet.ColumnCount - 1, Color.Black, 1, False, False, False, True)
        '早退行の罫線を設定
        _FpSpread.CustomCellSetLineOnly(setRow + _SoutaiRow, 0, setRow + _SoutaiRow, _FpSpread.ActiveSheet.ColumnCount - 1, Color.Black, 1, False, False, False, True)

        ' After the loop setCol is 2 + 31 = 33, the first total column. The input-symbol legend is
        ' merged over the six total rows and across the _SumColNum total columns.
        _FpSpread.ActiveSheet.Cells(setRow, setCol).Value = _InputKigoInfo
        '縦結合
        _FpSpread.ActiveSheet.Cells(setRow, setCol).RowSpan = 6
        '結合
        _FpSpread.ActiveSheet.Cells(setRow, setCol).ColumnSpan = _SumColNum

        '2.13
        If _TC_PRINT_DEFAULT.S07 = "1" Then '備考を出力する時
            ' When remarks are printed, the remarks column beside the legend is merged over the
            ' same six rows.
            _FpSpread.ActiveSheet.Cells(setRow, setCol + _SumColNum).RowSpan = 6
        End If

    End Sub

End Class
