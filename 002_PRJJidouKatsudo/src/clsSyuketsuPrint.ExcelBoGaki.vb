' Builds the term attendance register for one class as an Excel sheet, with one column block for
' the term total followed by one block per month, and a row per student. ProcExcelSyuketsuBoGaki
' drives the whole export, and SetSumItemGakiExcel writes each block's item labels while advancing
' the shared column counter. The flag _TC_PRINT_DEFAULT.S08 sets the layout: when it is "1", sick
' and accident absences get their own columns, giving ten items per block; otherwise those two
' items are dropped and the block is eight columns wide. The block width _SumColNum and the column
' offset fields must match the number of labels the helpers write, or later blocks drift out of
' line with their headers.
Partial Public Class clsSyuketsuPrint


#Region "Excel"

    ''' <summary>
    ''' Writes the item labels for one block into row 2, merging each label down through row 3, and
    ''' moves intCol past every column it writes. The label order matches SetSumItemGakiExcel, but
    ''' each label here spans both header rows.
    ''' </summary>
    Private Sub SetSumItemMonthExcel(ByRef intCol As Integer)
        For i As Integer = 1 To 10
            ' When S08 is not "1", items 6 and 7 are skipped, so the block takes eight columns
            ' instead of ten. Only in this mode are the written columns narrowed to 3.5.
            If _TC_PRINT_DEFAULT.S08 <> "1" Then
                If i = 6 OrElse i = 7 Then
                    Continue For
                End If

                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, intCol)).ColWidth = 3.5
            End If

            Select Case i
                Case 1
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, intCol)).Value = "授業日数"
                Case 2
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, intCol)).Value = "出席停止"
                Case 3
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, intCol)).Value = "忌引"
                Case 4
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, intCol)).Value = "要出席日数"
                Case 5
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, intCol)).Value = "欠席日数"
                Case 6
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, intCol)).Value = "（病気）"
                Case 7
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, intCol)).Value = "（事故）"
                Case 8
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, intCol)).Value = "出席日数"
                Case 9
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, intCol)).Value = "（遅刻）"
                Case 10
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, intCol)).Value = "（早退）"
            End Select
            ' Rows 2 and 3 are merged for each item because this variant has no separate block
            ' heading row.
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, intCol) & ":" & ComShare.clsUtil.ExlR1C1ToA1(3, intCol)).Attr.MergeCells = True

            ' The 16777216 style marks the item group boundaries: after required days, after the
            ' absence group (item 5, or item 7 when the breakdown is shown), and after attendance
            ' days. The border runs from row 2 down to the last student row, which is 3 plus the
            ' student count.
            If i = 4 OrElse (i = 5 AndAlso _TC_PRINT_DEFAULT.S08 <> "1") OrElse (i = 7 AndAlso _TC_PRINT_DEFAULT.S08 = "1") OrElse i = 8 Then
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, intCol) & ":" & ComShare.clsUtil.ExlR1C1ToA1(3 + C_CL.L_JD_BASE.LIST.Count, intCol)).Attr.LineRight(CType(16777216, AdvanceSoftware.ExcelCreator.BorderStyle), CType(1879048200, AdvanceSoftware.ExcelCreator.xlColor))
            Else
                ' Item 10 closes the block, and its border runs six rows past the last student.
                If i = 10 Then
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, intCol) & ":" & ComShare.clsUtil.ExlR1C1ToA1(3 + C_CL.L_JD_BASE.LIST.Count + 6, intCol)).Attr.LineRight(CType(16777216, AdvanceSoftware.ExcelCreator.BorderStyle), CType(1879048200, AdvanceSoftware.ExcelCreator.xlColor))
                Else
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, intCol) & ":" & ComShare.clsUtil.ExlR1C1ToA1(3 + C_CL.L_JD_BASE.LIST.Count, intCol)).Attr.LineRight(CType(117440512, AdvanceSoftware.ExcelCreator.BorderStyle), CType(1879048200, AdvanceSoftware.ExcelCreator.xlColor))
                End If
            End If

            intCol += 1
        Next
    End Sub

    ''' <summary>
    ''' Exports the register for term prmGaki, asking the user for a save path first. If the dialog
    ''' returns an empty path, nothing is written and no completion message is shown.
    ''' </summary>
    Public Sub ProcExcelSyuketsuBoGaki(ByVal prmGaki As Integer)
        ' Without the sick and accident breakdown, the column offsets are packed into eight slots
        ' so they match the eight labels SetSumItemGakiExcel writes in this mode. The sick and
        ' accident offsets are left unchanged.
        If _TC_PRINT_DEFAULT.S08 <> "1" Then
            '病気事故別出力しない場合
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

        Dim strClassNm As String = C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組_"
        Dim strTmpBook As String
        Dim strDstPath As String
        Dim strDstBook As String

        Dim intStrMonth As Integer
        Dim intEndMonth As Integer
        Dim intMonth As Integer
        Dim intWkMonth As Integer
        Dim intRow As Integer
        Dim intColumn As Integer

        '期間取得
        intStrMonth = C_TCN.StartMonth(prmGaki)
        ' Start and end are month indexes within the school year, not calendar months. The loops
        ' below turn each index into a calendar month.
        intEndMonth = C_TCN.EndMonth(prmGaki)

        Dim tcKenin As ComTeacher.TC_PRINT_DEFAULT = Nothing
        ' The optional seal area settings are set up only when S09 is "1". A non-Nothing tcKenin
        ' later triggers the extra row and the ProcExcelKenin pass.
        If _TC_PRINT_DEFAULT.S09 = "1" Then
            tcKenin = ChangeSyuketsuBoKenin(_TC_PRINT_DEFAULT)
        End If

        strTmpBook = EXL_TMP_FILE_GM
        strDstBook = _PrintGakiNm & "出席簿.xlsx"
        strDstBook = strClassNm & strDstBook
        ' The dialog is given the template file and a default name such as class prefix, term name
        ' and the word for register. Its returned path is opened directly as the workbook to fill
        ' in.
        strDstPath = ComShare.clsUtil.ExcelSaveFileDialog(frmObj, strTmpBook, strDstBook)
        If String.IsNullOrEmpty(strDstPath) = False Then
            XlsCreator1.OpenBook(strDstPath, String.Empty)
            Try

            'テンプレートシートを選択
            XlsCreator1.SheetNo = XlsCreator1.SheetNo2("サンプル（日数）")

            'コピー先のシート名を変更する
            XlsCreator1.SheetName = (C_CL.D_CL_INFO.Nen).ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"
            XlsCreator1.Cell("A1").Value = _PrintSheetNm & "　" & _PrintGakiNm
            XlsCreator1.Cell("E1").Value = _PrintClassNm
            ' The last sheet column is 2 plus (months + 1) blocks times the block width. For
            ' example, months 1 to 3 with 8 columns per block gives 2 + 4 * 8 = 34. The output
            ' date goes into this last column on row 1, right next to the title cells.
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(1, 2 + ((intEndMonth - intStrMonth + 2) * _SumColNum))).Value = "出力日：" & Date.Now.ToString("yyyy/MM/dd")
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(1, 2 + ((intEndMonth - intStrMonth + 2) * _SumColNum))).Attr.HorizontalAlignment = CType(23, AdvanceSoftware.ExcelCreator.HorizontalAlignment)


            ''項目部分を罫線を引く
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, 2) & ":" & ComShare.clsUtil.ExlR1C1ToA1(3 + C_CL.L_JD_BASE.LIST.Count, 2)).Attr.LineRight(CType(16777216, AdvanceSoftware.ExcelCreator.BorderStyle), CType(1879048200, AdvanceSoftware.ExcelCreator.xlColor))

            ' Columns 1 and 2 hold the roster number and the name. The first block, holding the
            ' term totals, starts at column 3.
            intColumn = 3

            ' The term total block gets the term heading from C_TCN.SyuuanGaki, merged across the
            ' full block width on row 2.
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, intColumn)).Value = C_TCN.SyuuanGaki(ComDB.DBGlobal.G_TC, prmGaki)
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, intColumn) & ":" & ComShare.clsUtil.ExlR1C1ToA1(2, intColumn + (_SumColNum - 1))).Attr.MergeCells = True

            ' intColumn is passed ByRef, so after this call it points at the first column of the
            ' next block.
            Call SetSumItemGakiExcel(intColumn)

            For intMonth = intStrMonth To intEndMonth
                ' Adding 3 and wrapping past 12 turns a school year index into a calendar month
                ' starting from April. For example, index 1 becomes 4月, index 9 becomes 12月, and
                ' index 10 becomes 13, which wraps to 1月.
                intWkMonth = intMonth + 3
                If 12 < intWkMonth Then intWkMonth = intWkMonth - 12
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, intColumn)).Value = intWkMonth.ToString & "月"
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, intColumn) & ":" & ComShare.clsUtil.ExlR1C1ToA1(2, intColumn + (_SumColNum - 1))).Attr.MergeCells = True

                Call SetSumItemGakiExcel(intColumn)
            Next

            ''項目部分を罫線を引く
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, 1) & ":" & ComShare.clsUtil.ExlR1C1ToA1(2, 2 + ((intEndMonth - intStrMonth + 2) * _SumColNum))).Attr.LineTop(CType(16777216, AdvanceSoftware.ExcelCreator.BorderStyle), CType(1879048200, AdvanceSoftware.ExcelCreator.xlColor))
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, 1) & ":" & ComShare.clsUtil.ExlR1C1ToA1(2, 2 + ((intEndMonth - intStrMonth + 2) * _SumColNum))).Attr.LineBottom(CType(16777216, AdvanceSoftware.ExcelCreator.BorderStyle), CType(1879048200, AdvanceSoftware.ExcelCreator.xlColor))
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(3, 1) & ":" & ComShare.clsUtil.ExlR1C1ToA1(3, 2 + ((intEndMonth - intStrMonth + 2) * _SumColNum))).Attr.LineBottom(CType(16777216, AdvanceSoftware.ExcelCreator.BorderStyle), CType(1879048200, AdvanceSoftware.ExcelCreator.xlColor))

            ''入力するセルを取得する為の行を設定
            intRow = 4
            For Each jd In C_CL.L_JD_BASE.LIST

                ' The roster number is written as a number, converted from its stored form through
                ' gfncEmptyCnvInt.
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(intRow, 1), ComShare.clsUtil.gfncEmptyCnvInt(jd.MeiboNo))
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, 2)).Value = jd.Name

                Dim intTtlJnichi As Integer = 0
                Dim intTtlTeishi As Integer = 0
                Dim intTtlKibiki As Integer = 0
                Dim intTtlYouSyuseki As Integer = 0
                Dim intTtlByouki As Integer = 0
                Dim intTtlJiko As Integer = 0
                Dim intTtlSyuseki As Integer = 0
                Dim intTtlChikoku As Integer = 0
                Dim intTtlSoutai As Integer = 0


                intColumn = 3


                '合計部分
                For Each sd In C_CL.L_JD_SYUSSEKI_D.FindList(jd.JidoId, prmGaki)
                    If String.IsNullOrEmpty(sd.JidoId) = False Then
                        intTtlJnichi += sd.Jnichi
                        intTtlTeishi += sd.Teishi
                        intTtlKibiki += sd.Kibiki
                        intTtlYouSyuseki += sd.YouSyuseki
                        intTtlByouki += sd.Byouki
                        intTtlJiko += sd.Jiko
                        intTtlSyuseki += sd.Syuseki
                        intTtlChikoku += sd.Chikoku
                        intTtlSoutai += sd.Soutai
                    End If
                Next
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intColumn + _JnichiCol)).Value = intTtlJnichi
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intColumn + _TeishiCol)).Value = intTtlTeishi
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intColumn + _KibikiCol)).Value = intTtlKibiki
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intColumn + _YouSyusekiCol)).Value = intTtlYouSyuseki
                ' The absence days cell is always sick plus accident, whether or not the breakdown
                ' columns are shown.
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intColumn + _KessekiCol)).Value = intTtlByouki + intTtlJiko
                ' The sick and accident totals are written separately only when the breakdown
                ' layout is active.
                If _TC_PRINT_DEFAULT.S08 = "1" Then
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intColumn + _ByoukiCol)).Value = intTtlByouki
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intColumn + _JikoCol)).Value = intTtlJiko
                End If
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intColumn + _SyusekiCol)).Value = intTtlSyuseki
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intColumn + _ChikokuCol)).Value = intTtlChikoku
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intColumn + _SoutaiCol)).Value = intTtlSoutai

                ' Skips to the first monthly block. This assumes the labels written for the term
                ' block used exactly _SumColNum columns.
                intColumn += _SumColNum

                For intMonth = intStrMonth To intEndMonth
                    Dim intJNowMonth As Integer = 0
                    Dim intTeishiNowMonth As Integer = 0
                    Dim intKibikiNowMonth As Integer = 0
                    Dim intYouSyusekiNowMonth As Integer = 0
                    Dim intByoukiNowMonth As Integer = 0
                    Dim intJikoNowMonth As Integer = 0
                    Dim intSyusekiNowMonth As Integer = 0
                    Dim intChikokuNowMonth As Integer = 0
                    Dim intSoutaiNowMonth As Integer = 0

                    ' Same summing as the term total, but FindList is narrowed to one month index,
                    ' so each monthly block shows only that month's records.
                    For Each sd In C_CL.L_JD_SYUSSEKI_D.FindList(jd.JidoId, prmGaki, intMonth)
                        If String.IsNullOrEmpty(sd.JidoId) = False Then
                            intJNowMonth += sd.Jnichi
                            intTeishiNowMonth += sd.Teishi
                            intKibikiNowMonth += sd.Kibiki
                            intYouSyusekiNowMonth += sd.YouSyuseki
                            intByoukiNowMonth += sd.Byouki
                            intJikoNowMonth += sd.Jiko
                            intSyusekiNowMonth += sd.Syuseki
                            intChikokuNowMonth += sd.Chikoku
                            intSoutaiNowMonth += sd.Soutai
                        End If
                    Next

                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intColumn + _JnichiCol)).Value = intJNowMonth
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intColumn + _TeishiCol)).Value = intTeishiNowMonth
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intColumn + _KibikiCol)).Value = intKibikiNowMonth
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intColumn + _YouSyusekiCol)).Value = intYouSyusekiNowMonth
                    ' Each month's absence days is again sick plus accident, summed from the same
                    ' records as the other columns.
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intColumn + _KessekiCol)).Value = intByoukiNowMonth + intJikoNowMonth
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intColumn + _ByoukiCol)).Value = intByoukiNowMonth
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intColumn + _JikoCol)).Value = intJikoNowMonth
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intColumn + _SyusekiCol)).Value = intSyusekiNowMonth
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intColumn + _ChikokuCol)).Value = intChikokuNowMonth
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intColumn + _SoutaiCol)).Value = intSoutaiNowMonth

                    ' Moves to the next month's block. After the last month, intColumn is one past
                    ' the last block column.
                    intColumn += _SumColNum
                Next


                '5行毎に行表示を終わる罫線を引く
                If (intRow - 3) Mod 5 = 0 OrElse intRow - 3 = C_CL.L_JD_BASE.LIST.Count Then
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, 1) & ":" & ComShare.clsUtil.ExlR1C1ToA1(intRow, 2 + ((intEndMonth - intStrMonth + 2) * _SumColNum))).Attr.LineBottom(CType(16777216, AdvanceSoftware.ExcelCreator.BorderStyle), CType(1879048200, AdvanceSoftware.ExcelCreator.xlColor))
                Else
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, 1) & ":" & ComShare.clsUtil.ExlR1C1ToA1(intRow, 2 + ((intEndMonth - intStrMonth + 2) * _SumColNum))).Attr.LineBottom(CType(117440512, AdvanceSoftware.ExcelCreator.BorderStyle), CType(1879048200, AdvanceSoftware.ExcelCreator.xlColor))
                End If
                ' Only column 1 of each row gets a left border, forming the sheet's outer left
                ' edge.
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, 1)).Attr.LineLeft(CType(16777216, AdvanceSoftware.ExcelCreator.BorderStyle), CType(1879048200, AdvanceSoftware.ExcelCreator.xlColor))

                '次の行へ
                intRow += 1
            Next

            If tcKenin IsNot Nothing Then
                ' Records the last block column, the same value used for the output date cell, in
                ' _OutPutDateCol for the seal step.
                _OutPutDateCol = 2 + ((intEndMonth - intStrMonth + 2) * _SumColNum)

                ' A positive S01 adds a margin row at the top of the sheet, sized KENIN_MARGIN_EX.
                ' This runs after all rows are filled, so it shifts every row written above down
                ' by one. A non-numeric S01 makes CInt throw, which is handled by the Catch below.
                If CInt(tcKenin.S01) > 0 Then
                    XlsCreator1.RowInsert(0, 1)
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(1, 1)).RowHeight = KENIN_MARGIN_EX
                End If
            End If

            'Top Sheet
            XlsCreator1.SheetNo = 0

            Catch
                ' Any failure while filling the sheet closes the book with False instead of True
                ' and rethrows, so the caller sees the error and no completion message appears.
                XlsCreator1.CloseBook(False)
                Throw
            End Try
            ' The book is closed with True only after the Try completes. The seal pass then works
            ' on the same destination path.
            Call XlsCreator1.CloseBook(True)

            If tcKenin IsNot Nothing Then
                ' ProcExcelKenin runs only after the book has been closed, and it uses the
                ' adjusted settings from ChangeSyuketsuBoKenin.
                Call ProcExcelKenin(strDstPath, tcKenin)
            End If

            ComShare.MS.clsMsg.ShowMessage(frmObj, ComShare.MS.clsMsg.メッセージID.印刷完了_INFO)
        End If
    End Sub

    ''' <summary>
    ''' Writes one block's item labels on row 3, below the block heading on row 2, and moves intCol
    ''' ByRef past each label written. It advances 10 columns when S08 is "1" and 8 otherwise, which
    ''' must equal _SumColNum.
    ''' </summary>
    Private Sub SetSumItemGakiExcel(ByRef intCol As Integer)
        For i As Integer = 1 To 10
            ' Skips the sick and accident labels, matching the eight-slot offsets set in
            ' ProcExcelSyuketsuBoGaki.
            If _TC_PRINT_DEFAULT.S08 <> "1" Then
                If i = 6 OrElse i = 7 Then
                    Continue For
                End If
            End If

            Select Case i
                Case 1
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(3, intCol)).Value = "授業日数"
                Case 2
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(3, intCol)).Value = "出席停止"
                Case 3
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(3, intCol)).Value = "忌引"
                Case 4
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(3, intCol)).Value = "要出席日数"
                Case 5
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(3, intCol)).Value = "欠席日数"
                Case 6
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(3, intCol)).Value = "（病気）"
                Case 7
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(3, intCol)).Value = "（事故）"
                Case 8
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(3, intCol)).Value = "出席日数"
                Case 9
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(3, intCol)).Value = "（遅刻）"
                Case 10
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(3, intCol)).Value = "（早退）"
            End Select

            ' Group borders start at row 3 so they do not cut through the merged block heading on
            ' row 2. They extend to the last student row.
            If i = 4 OrElse (i = 5 AndAlso _TC_PRINT_DEFAULT.S08 <> "1") OrElse (i = 7 AndAlso _TC_PRINT_DEFAULT.S08 = "1") OrElse i = 8 Then
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(3, intCol) & ":" & ComShare.clsUtil.ExlR1C1ToA1(3 + C_CL.L_JD_BASE.LIST.Count, intCol)).Attr.LineRight(CType(16777216, AdvanceSoftware.ExcelCreator.BorderStyle), CType(1879048200, AdvanceSoftware.ExcelCreator.xlColor))
            Else
                If i = 10 Then
                    ' Only the closing item's border starts at row 2, so the right edge of each
                    ' block also runs through its merged heading.
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, intCol) & ":" & ComShare.clsUtil.ExlR1C1ToA1(3 + C_CL.L_JD_BASE.LIST.Count, intCol)).Attr.LineRight(CType(16777216, AdvanceSoftware.ExcelCreator.BorderStyle), CType(1879048200, AdvanceSoftware.ExcelCreator.xlColor))
                Else
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(3, intCol) & ":" & ComShare.clsUtil.ExlR1C1ToA1(3 + C_CL.L_JD_BASE.LIST.Count, intCol)).Attr.LineRight(CType(117440512, AdvanceSoftware.ExcelCreator.BorderStyle), CType(1879048200, AdvanceSoftware.ExcelCreator.xlColor))
                End If
            End If

            ' The counter moves once per written label, so skipped items take no column.
            intCol += 1
        Next
    End Sub

#End Region

End Class
