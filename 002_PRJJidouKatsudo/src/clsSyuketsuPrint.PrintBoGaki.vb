' Builds FarPoint Spread sheets for printing pupils' attendance totals, either as a month grid
' with one column per day or as a term summary with a term block followed by one block per month.
' SyuketsuBoGakiPrint drives the term print: it sets the summary column offsets, resets the sheet,
' calls PrintGakiSpreadSet for layout, fills rows with PrintGakiJidoSet, then opens
' ComPrintSettei, whose RequestHeaderFooterString event is answered by
' ComPrintGakiSettei_RequestHeaderFooterString. PrintMonthSpreadSet and SetSumItemMonth share a
' running column index and leave the _BreakCol array for the print dialog. The print flags S07,
' S08 and S16 in _TC_PRINT_DEFAULT decide which columns exist and how they are sized.
Imports ComClass
Imports ComTeacher
Imports ComControl
Imports ComSpread
Imports ComShare
Imports ComShare.CS
Imports ComDialog
Imports FarPoint.Win.Spread
Imports ComDB
Imports GrapeCity.ActiveReports

Partial Public Class clsSyuketsuPrint
#Region "メンバー変数"
#End Region

#Region "メソッド"
    ''' <summary>
    ''' 児童の月別出欠集計取得
    ''' </summary>
    ''' <returns></returns>
    Public Shared Function GetJidoMonthSum(ByVal prmCL As ComClass.CL _
                                        , ByVal strJidoId As String _
                                        , ByVal intMonthVal As Integer _
                                        , ByVal lstGaki As List(Of Integer)) As JD_SYUSSEKI_D
        ' Sums every matching attendance record of one pupil for one month into a new
        ' JD_SYUSSEKI_D whose nine counters start at zero, so a pupil with no matching records
        ' gets an all-zero result rather than Nothing.
        Dim jSum As New JD_SYUSSEKI_D
        jSum.Jnichi = 0
        jSum.Teishi = 0
        jSum.Kibiki = 0
        jSum.YouSyuseki = 0
        jSum.Byouki = 0
        jSum.Jiko = 0
        jSum.Syuseki = 0
        jSum.Chikoku = 0
        jSum.Soutai = 0

        ' The term argument of FindList is -1 here, unlike the term-wise callers below that pass a
        ' term number; any term filtering is done by lstGaki inside the loop.
        For Each md In prmCL.L_JD_SYUSSEKI_D.FindList(strJidoId, -1, intMonthVal)

            ' Records with an empty JidoId are skipped and add nothing to the totals.
            If md.JidoId <> "" Then
                ' An empty lstGaki means no term filter. Otherwise a record counts only if its
                ' Gaki is in the list: with lstGaki {1, 2}, a record of term 3 is skipped.
                If lstGaki.Count > 0 Then
                    If lstGaki.Contains(md.Gaki) = False Then Continue For
                End If
                jSum.Jnichi = jSum.Jnichi + md.Jnichi 'ＣＬ基本集計によってカウント
                jSum.Teishi = jSum.Teishi + md.Teishi '停止＋忌引
                jSum.Kibiki = jSum.Kibiki + md.Kibiki '停止＋忌引
                jSum.YouSyuseki = jSum.YouSyuseki + md.YouSyuseki 'ＣＬ基本集計によってカウント
                jSum.Byouki = jSum.Byouki + md.Byouki
                jSum.Jiko = jSum.Jiko + md.Jiko
                jSum.Syuseki = jSum.Syuseki + md.Syuseki
                jSum.Chikoku = jSum.Chikoku + md.Chikoku
                jSum.Soutai = jSum.Soutai + md.Soutai
            End If

        Next

        Return jSum
    End Function
    ''' <summary>
    '''  月別印刷用スプレッドの項目表示設定
    ''' </summary>
    ''' <param name="prmMonth"></param>
    ''' <remarks></remarks>
    Private Sub PrintMonthSpreadSet(ByVal prmMonth As Integer)
        ' Lays out the month sheet: two frozen header rows and two frozen label columns, 31 day
        ' columns, the summary columns written by SetSumItemMonth, an optional remark column, one
        ' row per pupil and six extra rows at the bottom. intColSetKbn is the running column index
        ' that each section advances, so the order of the sections fixes the column order.
        Dim intColSetKbn As Integer
        Dim intGyoCnt As Integer = Me.C_CL.L_JD_BASE.LIST.Count
        Dim intSetHissuRow As Integer = 2
        Dim intSetHissuCol As Integer = 2
        Dim intBreakCnt As Integer = 0
        Dim sngFontSize As Single

        'スプレッドの行数、列数設定
        Me._FpSpread.ActiveSheet.RowCount = intGyoCnt + intSetHissuRow + 6      'データ件数 + 必須行数
        ' The sheet gets one row per pupil plus two header rows and six bottom rows, so 30 pupils
        ' give 38 rows: 0–1 headers, 2–31 pupils, 32–37 the bottom block. Columns are the two
        ' label columns, 31 day columns, then _SumColNum summary and _BikoColNum remark columns.
        Me._FpSpread.ActiveSheet.ColumnCount = 31 + Me._SumColNum + Me._BikoColNum + intSetHissuCol '//必須列

        '固定行数、固定列数の設定
        Me._FpSpread.ActiveSheet.FrozenRowCount = intSetHissuRow
        Me._FpSpread.ActiveSheet.FrozenColumnCount = intSetHissuCol

        intColSetKbn = intSetHissuCol

        ' All 31 day columns always exist; only days up to _lstDate.Day get a number in row 0 and
        ' a weekday in row 1, so in a 30-day month column 32 keeps blank headers.
        For intCol As Integer = 1 To 31
            '日付
            Me._FpSpread.CustomCellSetText(0, intColSetKbn, 1, intColSetKbn, CellHorizontalAlignment.Center _
        , CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal _
        , False, False, "ＭＳ ゴシック", 9.75, FontStyle.Regular, ImeMode.Disable, True, False)
            Dim kyujitu As Boolean = False
            If intCol <= Me._lstDate.Day Then
                ' Builds the date text from _YM plus a two-digit day, e.g. day 5 appends "/05";
                ' the same text feeds the holiday lookup and CDate, which throws if it does not
                ' parse as a date.
                Dim strDate As String = Me._YM & "/" & intCol.ToString.PadLeft(2, "0"c)
                kyujitu = Me.C_TCN.GetKyujitsuFlg(strDate)
                Me._FpSpread.ActiveSheet.Cells(0, intColSetKbn).Value = (intCol).ToString
                ' "ddd" gives the abbreviated weekday name of the current culture.
                Me._FpSpread.ActiveSheet.Cells(1, intColSetKbn).Value = CDate(strDate).ToString("ddd")
            End If

            ''休校日は違う色をつける 
            If kyujitu = True Then
                ' A holiday colors its whole column, header and bottom rows included; days past
                ' the month's end keep kyujitu False and stay uncolored.
                Me._FpSpread.ActiveSheet.Cells(0, intColSetKbn, Me._FpSpread.ActiveSheet.RowCount - 1, intColSetKbn).BackColor = Me.CLR_KyujitsuFlg
            End If
            intColSetKbn = intColSetKbn + 1

        Next


        ' _BreakCol gets a single entry, the first column after the days (33 with two label
        ' columns), which is handed to the print dialog as its page-break column.
        ReDim Preserve Me._BreakCol(intBreakCnt)
        Me._BreakCol(intBreakCnt) = intColSetKbn  '改ページ設定
        intBreakCnt = intBreakCnt + 1

        ' SetSumItemMonth takes intColSetKbn ByRef and moves it past the summary columns it
        ' writes, so the remark column lands right after them.
        SetSumItemMonth(intColSetKbn)

        ' S07 = "1" adds the remark column: a two-row "備考" heading with a border running down to
        ' the last row.
        If Me._TC_PRINT_DEFAULT.S07 = "1" Then
        Me._FpSpread.CustomCellSetText(0, intColSetKbn, CellHorizontalAlignment.Center _
, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal _
, False, False, "ＭＳ ゴシック", 9.75, FontStyle.Regular, ImeMode.Disable, True, False)

        Me._FpSpread.ActiveSheet.Cells(0, intColSetKbn).Value = "備考"
        Me._FpSpread.ActiveSheet.Cells(0, intColSetKbn).RowSpan = 2
        Me._FpSpread.CustomCellSetLineOnly(0, intColSetKbn, Me._FpSpread.ActiveSheet.RowCount - 1, intColSetKbn, Color.Black, 1, False, False, True, False)

        intColSetKbn = intColSetKbn + 1

        End If
        '学年・組
        Me._FpSpread.CustomCellSetText(intSetHissuRow, 0, Me._FpSpread.ActiveSheet.RowCount - 1 - 6, 0, CellHorizontalAlignment.Right _
        , CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal _
        , False, False, "ＭＳ ゴシック", 9.75, FontStyle.Regular, ImeMode.Disable, True, False)
        '明細番号
        Me._FpSpread.CustomCellSetText(intSetHissuRow, 1, Me._FpSpread.ActiveSheet.RowCount - 1 - 6, 1, CellHorizontalAlignment.Left _
        , CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal _
        , False, False, "ＭＳ ゴシック", 9.75, FontStyle.Regular, ImeMode.Disable, True, False)

        '日付項目
        Me._FpSpread.CustomCellSetText(intSetHissuRow, intSetHissuCol, Me._FpSpread.ActiveSheet.RowCount - 1 - 6, intSetHissuCol + 31 - 1, CellHorizontalAlignment.Center _
                                                            , CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal _
                                                            , False, False, "ＭＳ ゴシック", 9.75, FontStyle.Regular, ImeMode.Disable, True, False)
        '集計項目
        Me._FpSpread.CustomCellSetText(intSetHissuRow, intSetHissuCol + 31, Me._FpSpread.ActiveSheet.RowCount - 1 - 6, intSetHissuCol + 31 + Me._SumColNum - 1, CellHorizontalAlignment.Right _
                                                            , CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal _
                                                            , False, False, "ＭＳ ゴシック", 9.75, FontStyle.Regular, ImeMode.Disable, True, False)

        ' The six bottom rows are styled apart from pupil rows: label columns centered, day
        ' columns right-aligned, and the summary columns below left-aligned with the font size
        ' picked next.
        Me._FpSpread.CustomCellSetText(Me._FpSpread.ActiveSheet.RowCount - 1 - 6 + 1, 0, Me._FpSpread.ActiveSheet.RowCount - 1, 1, CellHorizontalAlignment.Center _
                                                            , CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal _
                                                            , False, False, "ＭＳ ゴシック", 9.75, FontStyle.Regular, ImeMode.Disable, True, False)

        Me._FpSpread.CustomCellSetText(Me._FpSpread.ActiveSheet.RowCount - 1 - 6 + 1, intSetHissuCol, Me._FpSpread.ActiveSheet.RowCount - 1, intSetHissuCol + 31 - 1, CellHorizontalAlignment.Right _
                                                            , CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal _
                                                            , False, False, "ＭＳ ゴシック", 9.75, FontStyle.Regular, ImeMode.Disable, True, False)

        'フォントサイズの設定
        sngFontSize = 10.5
        ' Font for the bottom-block summary cells: 8 when S08 is not "1", 8.5 when S08 and S16 are
        ' both "1", otherwise 10.5.
        If Me._TC_PRINT_DEFAULT.S08 <> "1" Then   '傷病項目なし
            sngFontSize = 8
        Else
            If Me._TC_PRINT_DEFAULT.S16 = "1" Then  '傷病項目あり　かつ　集計項目上下段に表示
                sngFontSize = 8.5
            End If
        End If

        Me._FpSpread.CustomCellSetText(Me._FpSpread.ActiveSheet.RowCount - 1 - 6 + 1, intSetHissuCol + 31, Me._FpSpread.ActiveSheet.RowCount - 1, intSetHissuCol + 31 + Me._SumColNum - 1, CellHorizontalAlignment.Left _
                                                            , CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal _
                                                            , True, True, "ＭＳ ゴシック", sngFontSize, FontStyle.Regular, ImeMode.Disable, True, False)
        ' The remark column is styled from row 2 down to the sheet's last row, bottom block
        ' included.
        If Me._TC_PRINT_DEFAULT.S07 = "1" Then
            Me._FpSpread.CustomCellSetText(intSetHissuRow, Me._FpSpread.ActiveSheet.ColumnCount - 1, Me._FpSpread.ActiveSheet.RowCount - 1, Me._FpSpread.ActiveSheet.ColumnCount - 1, CellHorizontalAlignment.Left _
                                                                , CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal _
                                                                , False, False, "ＭＳ ゴシック", 9.75, FontStyle.Regular, ImeMode.Disable, True, False)

        End If
        ' Every body row is 20 high; the two header rows are then each set to the average of their
        ' current heights, which keeps their combined height.
        Me._FpSpread.ActiveSheet.Rows(intSetHissuRow, Me._FpSpread.ActiveSheet.RowCount - 1).Height = 20

        Me._FpSpread.ActiveSheet.Rows(0, 1).Height = (Me._FpSpread.ActiveSheet.Rows(0).Height + Me._FpSpread.ActiveSheet.Rows(1).Height) / 2

        ' All columns from the first day on start at width 36; the narrower 27 for the summary
        ' area applies only without the illness columns, and the remark width of 300 is set last
        ' so it overrides both.
        Me._FpSpread.ActiveSheet.Columns(intSetHissuCol, Me._FpSpread.ActiveSheet.ColumnCount - 1).Width = 36

        If Me._TC_PRINT_DEFAULT.S08 <> "1" Then   '傷病項目なし
            Me._FpSpread.ActiveSheet.Columns(intSetHissuCol + 31, Me._FpSpread.ActiveSheet.ColumnCount - 1).Width = 27
        End If
        If Me._TC_PRINT_DEFAULT.S07 = "1" Then
            Me._FpSpread.ActiveSheet.Columns(Me._FpSpread.ActiveSheet.ColumnCount - 1, Me._FpSpread.ActiveSheet.ColumnCount - 1).Width = 300
        End If
        '見出し行色設定
        Me._FpSpread.ActiveSheet.Cells(0, 0, intSetHissuRow - 1, Me._FpSpread.ActiveSheet.ColumnCount - 1).BackColor = clsCst.Color_ヘッダ

        '交互色設定
        Me._FpSpread.ActiveSheet.AlternatingRows(1).BackColor = clsCst.Color_Alternate

        ' Border lines are drawn along the label columns, along the last day column over the full
        ' height, along the first summary column within the bottom block, and across both header
        ' rows.
        Me._FpSpread.CustomCellSetLineOnly(0, 0, intSetHissuRow - 1, 0, Color.Black, 1, False, False, True, False)
        Me._FpSpread.CustomCellSetLineOnly(0, 1, Me._FpSpread.ActiveSheet.RowCount - 1 - 6, 1, Color.Black, 1, False, False, True, False)


        Me._FpSpread.CustomCellSetLineOnly(Me._FpSpread.ActiveSheet.RowCount - 1 - 6 + 1, 0, Me._FpSpread.ActiveSheet.RowCount - 1, 0, Color.Black, 1, False, False, True, False)

        Me._FpSpread.CustomCellSetLineOnly(0, intSetHissuCol + 31 - 1, Me._FpSpread.ActiveSheet.RowCount - 1, intSetHissuCol + 31 - 1, Color.Black, 1, False, False, True, False)
        Me._FpSpread.CustomCellSetLineOnly(Me._FpSpread.ActiveSheet.RowCount - 1 - 6 + 1, intSetHissuCol + 31, Me._FpSpread.ActiveSheet.RowCount - 1, intSetHissuCol + 31, Color.Black, 1, False, False, True, False)

        Me._FpSpread.CustomCellSetLineOnly(0, 0, 0, Me._FpSpread.ActiveSheet.ColumnCount - 1, Color.Black, 1, False, False, False, True)
        Me._FpSpread.CustomCellSetLineOnly(1, 0, 1, Me._FpSpread.ActiveSheet.ColumnCount - 1, Color.Black, 1, False, False, False, True)

    End Sub

    ''' <summary>
    '''  月別印刷用スプレッド合計項目の表示設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetSumItemMonth(ByRef intCol As Integer)
        ' Writes up to ten vertical two-row summary headings starting at intCol and returns intCol
        ' moved past them. When S08 is not "1", items 6 and 7 are skipped, leaving 8 columns:
        ' starting at 33, headings fill 33–40 and intCol comes back as 41; with S08 = "1" they
        ' fill 33–42 and intCol is 43.
        Dim sngFontSize As Single

        For intLoop As Integer = 1 To 10

            If Me._TC_PRINT_DEFAULT.S08 <> "1" Then     '傷病項目なし
                If intLoop = 6 OrElse intLoop = 7 Then Continue For
            End If

            sngFontSize = 9.75
            ' Item 4 has the longest label and gets the smaller 9-point font.
            If intLoop = 4 Then
                sngFontSize = 9
            End If
            Me._FpSpread.CustomCellSetVertical(0, intCol, CellHorizontalAlignment.Center _
               , False, False, "ＭＳ ゴシック", sngFontSize, FontStyle.Regular, ImeMode.Disable, True, False)

            '見出し設定
            Select Case intLoop
                Case 1
                    Me._FpSpread.ActiveSheet.Cells(0, intCol).Value = "授業日数"
                Case 2
                    Me._FpSpread.ActiveSheet.Cells(0, intCol).Value = "出席停止"
                Case 3
                    Me._FpSpread.ActiveSheet.Cells(0, intCol).Value = "忌引"
                Case 4
                    Me._FpSpread.ActiveSheet.Cells(0, intCol).Value = "要出席日数"
                Case 5
                    Me._FpSpread.ActiveSheet.Cells(0, intCol).Value = "欠席日数"
                Case 6
                    Me._FpSpread.ActiveSheet.Cells(0, intCol).Value = "（病気）"
                Case 7
                    Me._FpSpread.ActiveSheet.Cells(0, intCol).Value = "（事故）"
                Case 8
                    Me._FpSpread.ActiveSheet.Cells(0, intCol).Value = "出席日数"
                Case 9
                    Me._FpSpread.ActiveSheet.Cells(0, intCol).Value = "（遅刻）"
                Case 10
                    Me._FpSpread.ActiveSheet.Cells(0, intCol).Value = "（早退）"
            End Select

            ''縦2行結合設定
            Me._FpSpread.ActiveSheet.Cells(0, intCol).RowSpan = 2

            '罫線設定
            If intLoop = 4 OrElse (intLoop = 5 AndAlso Me._TC_PRINT_DEFAULT.S08 <> "1") _
                     OrElse (intLoop = 7 AndAlso Me._TC_PRINT_DEFAULT.S08 = "1") OrElse intLoop = 8 OrElse intLoop = 10 Then

                ' A border marks the end of a group: after item 4, after the absence group (item 5
                ' without the breakdown, item 7 with it), after item 8 and after item 10. It stops
                ' above the six bottom rows.
                Me._FpSpread.CustomCellSetLineOnly(0, intCol, Me._FpSpread.ActiveSheet.RowCount - 1 - 6, intCol, Color.Black, 1, False, False, True, False)
            End If

            ' Reached only for items actually written, since skipped items Continue before this
            ' line.
            intCol = intCol + 1
        Next

    End Sub

    ''' <summary>
    ''' スプレッドの学期別設定
    ''' </summary>
    ''' <param name="prmGaki"></param>
    ''' <remarks></remarks>
    Public Sub SyuketsuBoGakiPrint(ByVal prmGaki As Integer, ByVal FormName As String)
        ' Prints the term-wise sheet for term prmGaki, over the months given by C_TCN.StartMonth
        ' and EndMonth; FormName is passed through to the print dialog.
        Dim intSetHissuRow As Integer = 2
        Dim intSetHissuCol As Integer = 2
        Dim intStaMonth As Integer
        Dim intEndMonth As Integer
        intStaMonth = Me.C_TCN.StartMonth(prmGaki)
        intEndMonth = Me.C_TCN.EndMonth(prmGaki)
        ' Without the illness columns the summary block is remapped to eight contiguous offsets
        ' with no Byouki or Jiko slots; with S08 = "1" the instance's existing offsets and
        ' _SumColNum are used unchanged.
        If Me._TC_PRINT_DEFAULT.S08 <> "1" Then
            Me._JnichiCol = 0
            Me._TeishiCol = 1
            Me._KibikiCol = 2
            Me._YouSyusekiCol = 3
            Me._KessekiCol = 4
            Me._SyusekiCol = 5
            Me._ChikokuCol = 6
            Me._SoutaiCol = 7
            Me._SumColNum = 8
        End If

        'スプレッドの行数、列数設定
        Me._FpSpread.ActiveSheet.RowCount = intSetHissuRow
        ' The sheet is cut back to the two header rows and two label columns, so layout and fill
        ' start from a two-by-two sheet.
        Me._FpSpread.ActiveSheet.ColumnCount = intSetHissuCol

        ' Layout comes first because PrintGakiJidoSet writes into rows from 2 and into columns
        ' computed from _SumColNum, and picks its borders from RowCount.
        PrintGakiSpreadSet(prmGaki, intStaMonth, intEndMonth)

        '２．スプレッドへの実データ設定
        PrintGakiJidoSet(prmGaki, intStaMonth, intEndMonth)

        Using objComPrintSettei As New ComPrintSettei
            ' The dialog raises RequestHeaderFooterString to get header and footer text; the
            ' handler is attached before ShowDialog and detached after it returns, before Using
            ' disposes the dialog.
            AddHandler objComPrintSettei.RequestHeaderFooterString, AddressOf ComPrintGakiSettei_RequestHeaderFooterString
            objComPrintSettei.Title = Me._TC_PRINT_DEFAULT.S01

            objComPrintSettei.FpSpread = Me._FpSpread
            objComPrintSettei.FormName = FormName
            ' _BreakCol holds whatever page-break columns the layout step left in it.
            objComPrintSettei.SetBreakCol = Me._BreakCol

            objComPrintSettei.ShowDialog()
            RemoveHandler objComPrintSettei.RequestHeaderFooterString, AddressOf ComPrintGakiSettei_RequestHeaderFooterString
        End Using
    End Sub
    ''' <summary>
    ''' Fills in the header, footer and top margin for the dialog, based on the dialog's current
    ''' PaperKind.
    ''' </summary>
    Private Sub ComPrintGakiSettei_RequestHeaderFooterString(ByVal sender As Object, ByVal e As EventArgs)
        Dim objComPrintSettei As ComPrintSettei = CType(sender, ComPrintSettei)
        Dim sb As Text.StringBuilder
        Dim ptPosX As Integer
        Dim bolTopMargin As Boolean

        ' _KeninX is set only for A3, A4, B4 and B5; any other paper keeps its earlier value.
        Select Case objComPrintSettei.PaperKind
            Case System.Drawing.Printing.PaperKind.A3
                Me._KeninX = Me.KENIN_X_A3_U
            Case System.Drawing.Printing.PaperKind.A4
                Me._KeninX = Me.KENIN_X_A4_U
            Case System.Drawing.Printing.PaperKind.B4
                Me._KeninX = Me.KENIN_X_B4_U
            Case System.Drawing.Printing.PaperKind.B5
                Me._KeninX = Me.KENIN_X_B5_U
        End Select

        bolTopMargin = False

        ' The top margin changes only when S09 is "1" and S10 is positive; S10 is converted only
        ' when S09 is "1", and CInt throws if it is then not numeric.
        If Me._TC_PRINT_DEFAULT.S09 = "1" _
                                AndAlso CInt(Me._TC_PRINT_DEFAULT.S10) > 0 Then

            bolTopMargin = True
        End If

        'ヘッダー設定()
        Dim sbHeader As New Text.StringBuilder
        ' The header text uses FarPoint Spread print codes: /fn font, /fz size, /cl color, /fb,
        ' /fu and /fi bold, underline and italic on or off, and /p and /pc the page number and
        ' page count. B5 gets sizes 12 and 11 instead of 14 and 12.
        If objComPrintSettei.PaperKind <> System.Drawing.Printing.PaperKind.B5 Then
            sbHeader.Append("/fn""ＭＳ ゴシック""/fz""14""/cl""0""/fb1/fu0/fi0")
            sbHeader.Append(" " & Me._TC_PRINT_DEFAULT.S01 & " " & Me._PrintGakiNm)
            sbHeader.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb1/fu0/fi0")
            sbHeader.Append("  " & Me._PrintClassNm)
            sbHeader.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb0/fu0/fi0")
            sbHeader.Append(" (/p///pc)")
        Else
            sbHeader.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb1/fu0/fi0")
            sbHeader.Append(" " & Me._TC_PRINT_DEFAULT.S01 & " " & Me._PrintGakiNm)
            sbHeader.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb1/fu0/fi0")
            sbHeader.Append("  " & Me._PrintClassNm)
            sbHeader.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb0/fu0/fi0")
            sbHeader.Append(" (/p///pc)")
        End If


        objComPrintSettei.HeaderString = sbHeader.ToString

        sb = New Text.StringBuilder
        ptPosX = 0
        ' The footer is aligned with leading spaces whose count depends on paper width (178 for A3
        ' down to 94 for B5, none for other paper), pushing the output-date text, where /ds prints
        ' the date, toward the right.
        Select Case objComPrintSettei.PaperKind
            Case System.Drawing.Printing.PaperKind.A3
                ptPosX = 178
            Case System.Drawing.Printing.PaperKind.B4
                ptPosX = 150
            Case System.Drawing.Printing.PaperKind.A4
                ptPosX = 116
            Case System.Drawing.Printing.PaperKind.B5
                ptPosX = 94
        End Select
        sb.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb0/fu0/fi0")
        sb.Append(Space(ptPosX) & "出力日：/ds")
        objComPrintSettei.FooterString = sb.ToString

        If bolTopMargin = True Then
            objComPrintSettei.TopMargin = Me.KENIN_MARGIN
        End If

    End Sub
    ''' <summary>
    ''' スプレッドの学期別実データ設定
    ''' </summary>
    ''' <param name="prmGaki"></param>
    ''' <param name="staMonth"></param>
    ''' <param name="endMonth"></param>
    ''' <remarks></remarks>
    Private Sub PrintGakiJidoSet(ByVal prmGaki As Integer, ByVal staMonth As Integer _
    , ByVal endMonth As Integer)

        ' Fills one row per pupil in L_JD_BASE.LIST order, starting at row 2. Each row holds a
        ' term-total block from column 2, then one block per month from staMonth to endMonth, each
        ' _SumColNum wide with fields at the _…Col offsets. With _SumColNum 8 and months 4 to 7,
        ' the term block is columns 2–9 and the months take 10–17, 18–25, 26–33 and 34–41.
        Dim intLoopCnt As Integer

        intLoopCnt = 2


        For Each jdBase In Me.C_CL.L_JD_BASE.LIST

            ' Column 0 receives MeiboNo through clsUtil.gfncEmptyCnvInt, column 1 the name.
            Me._FpSpread.ActiveSheet.Cells(intLoopCnt, 0).Value = clsUtil.gfncEmptyCnvInt(jdBase.MeiboNo)
            Me._FpSpread.ActiveSheet.Cells(intLoopCnt, 1).Value = jdBase.Name

            Dim intColSetKbn As Integer = 2 '学年組の後
            Dim intJnichiCnt As Integer = 0
            Dim intTeishiCnt As Integer = 0
            Dim intKibikiCnt As Integer = 0
            Dim intYouSyuCnt As Integer = 0 '要出席
            Dim intKekkaCnt As Integer = 0
            Dim intByoukiCnt As Integer = 0
            Dim intJikoCnt As Integer = 0
            Dim intSyuukaCnt As Integer = 0
            Dim intTikokuCnt As Integer = 0
            Dim intSoutaiCnt As Integer = 0
            '学期別
            For Each jdSyukkesu In Me.C_CL.L_JD_SYUSSEKI_D.FindList(jdBase.JidoId, prmGaki)

                If jdSyukkesu.JidoId <> "" Then
                    intJnichiCnt = intJnichiCnt + jdSyukkesu.Jnichi
                    intTeishiCnt = intTeishiCnt + jdSyukkesu.Teishi
                    intKibikiCnt = intKibikiCnt + jdSyukkesu.Kibiki
                    intYouSyuCnt = intYouSyuCnt + jdSyukkesu.YouSyuseki
                    intByoukiCnt = intByoukiCnt + jdSyukkesu.Byouki
                    intJikoCnt = intJikoCnt + jdSyukkesu.Jiko
                    intSyuukaCnt = intSyuukaCnt + jdSyukkesu.Syuseki
                    intTikokuCnt = intTikokuCnt + jdSyukkesu.Chikoku
                    intSoutaiCnt = intSoutaiCnt + jdSyukkesu.Soutai
                End If

            Next
            Me._FpSpread.ActiveSheet.Cells(intLoopCnt, intColSetKbn + Me._JnichiCol).Value = intJnichiCnt
            Me._FpSpread.ActiveSheet.Cells(intLoopCnt, intColSetKbn + Me._TeishiCol).Value = intTeishiCnt
            Me._FpSpread.ActiveSheet.Cells(intLoopCnt, intColSetKbn + Me._KibikiCol).Value = intKibikiCnt
            Me._FpSpread.ActiveSheet.Cells(intLoopCnt, intColSetKbn + Me._YouSyusekiCol).Value = intYouSyuCnt
            ' The absence count is always illness plus accident; the two parts get their own
            ' columns only when S08 is "1", matching the offsets chosen in SyuketsuBoGakiPrint.
            Me._FpSpread.ActiveSheet.Cells(intLoopCnt, intColSetKbn + Me._KessekiCol).Value = intByoukiCnt + intJikoCnt
            If Me._TC_PRINT_DEFAULT.S08 = "1" Then
                Me._FpSpread.ActiveSheet.Cells(intLoopCnt, intColSetKbn + Me._ByoukiCol).Value = intByoukiCnt
                Me._FpSpread.ActiveSheet.Cells(intLoopCnt, intColSetKbn + Me._JikoCol).Value = intJikoCnt
            End If
            Me._FpSpread.ActiveSheet.Cells(intLoopCnt, intColSetKbn + Me._SyusekiCol).Value = intSyuukaCnt
            Me._FpSpread.ActiveSheet.Cells(intLoopCnt, intColSetKbn + Me._ChikokuCol).Value = intTikokuCnt
            Me._FpSpread.ActiveSheet.Cells(intLoopCnt, intColSetKbn + Me._SoutaiCol).Value = intSoutaiCnt
            ' Moves to the first column of the next block.
            intColSetKbn = intColSetKbn + Me._SumColNum

            '月別
            For intMonth As Integer = staMonth To endMonth
                ' Counters are reset for each month so one month's totals do not carry into the
                ' next.
                intJnichiCnt = 0
                intTeishiCnt = 0
                intKibikiCnt = 0
                intYouSyuCnt = 0 '要出席
                intKekkaCnt = 0
                intByoukiCnt = 0
                intJikoCnt = 0
                intSyuukaCnt = 0
                intTikokuCnt = 0
                intSoutaiCnt = 0

                For Each jdSyuukesu In Me.C_CL.L_JD_SYUSSEKI_D.FindList(jdBase.JidoId, prmGaki, intMonth)

                    If jdSyuukesu.JidoId <> "" Then
                        intJnichiCnt = intJnichiCnt + jdSyuukesu.Jnichi
                        intTeishiCnt = intTeishiCnt + jdSyuukesu.Teishi
                        intKibikiCnt = intKibikiCnt + jdSyuukesu.Kibiki
                        intYouSyuCnt = intYouSyuCnt + jdSyuukesu.YouSyuseki
                        intByoukiCnt = intByoukiCnt + jdSyuukesu.Byouki
                        intJikoCnt = intJikoCnt + jdSyuukesu.Jiko
                        intSyuukaCnt = intSyuukaCnt + jdSyuukesu.Syuseki
                        intTikokuCnt = intTikokuCnt + jdSyuukesu.Chikoku
                        intSoutaiCnt = intSoutaiCnt + jdSyuukesu.Soutai
                    End If

                Next

                Me._FpSpread.ActiveSheet.Cells(intLoopCnt, intColSetKbn + Me._JnichiCol).Value = intJnichiCnt
                Me._FpSpread.ActiveSheet.Cells(intLoopCnt, intColSetKbn + Me._TeishiCol).Value = intTeishiCnt
                Me._FpSpread.ActiveSheet.Cells(intLoopCnt, intColSetKbn + Me._KibikiCol).Value = intKibikiCnt
                Me._FpSpread.ActiveSheet.Cells(intLoopCnt, intColSetKbn + Me._YouSyusekiCol).Value = intYouSyuCnt
                Me._FpSpread.ActiveSheet.Cells(intLoopCnt, intColSetKbn + Me._KessekiCol).Value = intByoukiCnt + intJikoCnt
                If Me._TC_PRINT_DEFAULT.S08 = "1" Then
                    Me._FpSpread.ActiveSheet.Cells(intLoopCnt, intColSetKbn + Me._ByoukiCol).Value = intByoukiCnt
                    Me._FpSpread.ActiveSheet.Cells(intLoopCnt, intColSetKbn + Me._JikoCol).Value = intJikoCnt
                End If
                Me._FpSpread.ActiveSheet.Cells(intLoopCnt, intColSetKbn + Me._SyusekiCol).Value = intSyuukaCnt
                Me._FpSpread.ActiveSheet.Cells(intLoopCnt, intColSetKbn + Me._ChikokuCol).Value = intTikokuCnt
                Me._FpSpread.ActiveSheet.Cells(intLoopCnt, intColSetKbn + Me._SoutaiCol).Value = intSoutaiCnt
                intColSetKbn = intColSetKbn + Me._SumColNum
            Next

            ' Row rules group pupils in fives: rows 6, 11, 16 and so on (every fifth pupil) and
            ' the sheet's last row get one border style, rows 7, 12, 17 and so on another; row 2,
            ' the first pupil, is excluded from the second case.
            If (intLoopCnt - 1) Mod 5 = 0 OrElse intLoopCnt = Me._FpSpread.ActiveSheet.RowCount - 1 Then
                Me._FpSpread.CustomCellSetLineOnly(intLoopCnt, 0, intLoopCnt, Me._FpSpread.ActiveSheet.ColumnCount - 1, Color.Black, 1, False, False, False, True)
            ElseIf (intLoopCnt - 1) Mod 5 = 1 AndAlso intLoopCnt <> 2 Then
                Me._FpSpread.CustomCellSetLineOnly(intLoopCnt, 0, intLoopCnt, Me._FpSpread.ActiveSheet.ColumnCount - 1, Color.Black, 1, False, True, False, False)
            End If

            intLoopCnt = intLoopCnt + 1
        Next

    End Sub
#End Region

End Class
