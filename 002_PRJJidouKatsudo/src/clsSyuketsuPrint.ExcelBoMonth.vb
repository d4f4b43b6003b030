' Builds the month view of the attendance register as an Excel workbook, with pupils down the
' rows, days of the month across columns 3 to 33 and a block of monthly totals to their right. The
' single method works out the month's date range, adapts the column layout to the print options,
' asks for a file name, and opens that file with XlsCreator1. It then fills a header row, one row
' per pupil with daily symbols and per-pupil totals, and six per-day total rows. It saves the
' book, and only then runs the training-schedule pass when that option is on. Class fields such as
' _YM, _lstDate, the column offsets and _BikoColNum carry state from the first part of the method
' into the sheet-writing code.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports AdvanceSoftware.ExcelCreator
Imports XlsBorderStyle = AdvanceSoftware.ExcelCreator.BorderStyle
Imports XlsHAlign = AdvanceSoftware.ExcelCreator.HorizontalAlignment

Imports ComClass
Imports ComTeacher

Imports PRJ_JidouKatsudo.clsSyuketsuMain
Imports PRJ_JidouKatsudo.clsSyuketsuPrint

Partial Public Class clsSyuketsuPrint

    Public Sub ProcExcelSyuketsuBoMonth(ByVal prmMonth As Integer)
        '---------------------------------------------------------------------------------
        ' 機能      : 出欠人数−月単位−Excel出力（縦方向月日）
        '---------------------------------------------------------------------------------

        Dim intNen As Integer
        Dim intTuki As Integer

        'Year
        intNen = ComShare.GL.clsGlobal.G_Nendo

        '月
        intTuki = prmMonth

        ' Months 1 to 3 fall in the calendar year after the school year G_Nendo, so for school
        ' year N, month 2 gives _YM = "(N+1)/02" and month 4 gives "N/04".
        If intTuki >= 1 AndAlso intTuki <= 3 Then
            intNen = ComShare.GL.clsGlobal.G_Nendo + 1
        End If

        _YM = intNen.ToString & "/" & intTuki.ToString().PadLeft(2, "0"c)

        ' _YM always has the form "yyyy/MM", so Substring(5, 2) takes the two month digits after
        ' the slash and _Month ends up equal to intTuki.
        _Month = CInt(_YM.Substring(5, 2))
        _MonthVal = ComShare.clsUtil.GetMonthVal(_Month)

        _fstDate = CDate(_YM & "/" & "01")
        ' The last day is found as the first of the next month minus one day, so month 02 gives
        ' day 28 or 29 and month 04 gives 30; _lstDate.Day later bounds every day loop.
        _lstDate = CDate(_fstDate.AddMonths(1).ToString("yyyy/MM") & "/01").AddDays(-1)

        ' With remarks off the remarks column adds no width to the sheet; otherwise _BikoColNum
        ' keeps the value it already holds.
        If _TC_PRINT_DEFAULT.S07 <> "1" Then _BikoColNum = 0 '備考無し

        ' Without the sick/accident breakdown, the summary offsets are repacked into eight
        ' consecutive columns 0 to 7. _ByoukiCol and _JikoCol keep their values and are only
        ' written to when S08 is "1".
        If _TC_PRINT_DEFAULT.S08 <> "1" Then
            '病欠事故無し

            _JnichiCol = 0
            _TeishiCol = 1
            _KibikiCol = 2
            _YouSyusekiCol = 3
            _KessekiCol = 4
            _SyusekiCol = 5
            _ChikokuCol = 6
            _SoutaiCol = 7

            _SumColNum = 8 '日出からの合計欄

        End If

        Dim strFileName As String = C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組_"
        Dim strDefaultFile As String
        Dim strSaveFileName As String
        Dim strDefaultPath As String
        Dim cTH As TC_PRINT_DEFAULT = Nothing

        ' cTH stays Nothing unless S09 is "1". Its being set later decides both the extra top row
        ' and the call to ProcExcelKenin after saving.
        If _TC_PRINT_DEFAULT.S09 = "1" Then
            '研修の日程出力有り・・・テンプレートTCDを書き換える

            cTH = ChangeSyuketsuBoKenin(_TC_PRINT_DEFAULT)

        End If

        strDefaultPath = String.Empty
        strSaveFileName = String.Empty

        strDefaultPath = EXL_TMP_FILE_BO
        strSaveFileName = "【" & _PrintMonthNm & "】出席簿.xlsx"
        strSaveFileName = strFileName & strSaveFileName
        ' An empty result from the save dialog means nothing was chosen, and the method returns
        ' without opening or writing any book.
        strDefaultFile = ComShare.clsUtil.ExcelSaveFileDialog(frmObj, strDefaultPath, strSaveFileName)

        If String.IsNullOrEmpty(strDefaultFile) Then Exit Sub

        ' The Try starts after OpenBook, so any failure while filling the sheet closes the book
        ' without saving and rethrows the error to the caller.
        XlsCreator1.OpenBook(strDefaultFile, "")
        Try

        ' The template sheet is picked by its fixed name and renamed to the class, for example "3
        ' 年 2 組".
        XlsCreator1.SheetNo = XlsCreator1.SheetNo2("サンプル（日数）")
        XlsCreator1.SheetName = C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"

        Dim intLoopMax As Integer
        Dim intRow As Integer
        Dim intCols As Integer
        Dim strDt As String
        Dim blnKyu As Boolean
        Dim intMaxDays As Integer

        ' The template holds 45 pupil rows, and the surplus is removed. For example, 38 pupils
        ' delete 7 rows, while 45 or more delete none.
        intLoopMax = 45 - C_CL.L_JD_BASE.LIST.Count

        If intLoopMax > 0 Then
            XlsCreator1.RowDelete(3, intLoopMax)
        End If

        ' Drops the two template columns at the sick/accident position in the summary block,
        ' matching the repacked offsets set above.
        If _TC_PRINT_DEFAULT.S08 <> "1" Then
            '病欠事故無し

            XlsCreator1.ColumnDelete(33 + _ByoukiCol, 2)

        End If

        XlsCreator1.Cell("A1").Value = _PrintSheetNm & "　" & _PrintMonthNm
        XlsCreator1.Cell("E1").Value = _PrintClassNm

        ' The rightmost used column is 33 + _SumColNum + _BikoColNum. With S08 off and no remarks
        ' that is 33 + 8 + 0 = 41, the last summary column (34 + 7).
        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(1, 33 + _SumColNum + _BikoColNum)).Value = "出力日：" & System.DateTime.Now.ToString("yyyy/MM/dd")
        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(1, 33 + _SumColNum + _BikoColNum)).Attr.HorizontalAlignment = XlsHAlign.Right

        ' Row 3 + count + 6 is the last total row. With 30 pupils, pupil rows run 4 to 33 and the
        ' six total rows run 34 to 39, so the range ends at row 39.
        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, 2) & ":" & ComShare.clsUtil.ExlR1C1ToA1(3 + C_CL.L_JD_BASE.LIST.Count + 6, 2)).Attr.LineRight(XlsBorderStyle.Thin, xlColor.Black)


        '１行目ヘッダー（日付）
        '-----------------------------
        intCols = 3
        ' All 31 day columns are always laid out so that the summary block always starts at column
        ' 34. Days past _lstDate get no number or weekday but still get borders.
        For intMaxDays = 1 To 31

            blnKyu = False

            If intMaxDays <= _lstDate.Day Then

                strDt = _YM & "/" & intMaxDays.ToString().PadLeft(2, "0"c)
                blnKyu = C_TCN.GetKyujitsuFlg(strDt)

                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, intCols)).Value = intMaxDays.ToString
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(3, intCols)).Value = CDate(strDt).ToString("ddd")

                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, intCols)).Attr.HorizontalAlignment = XlsHAlign.Center
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(3, intCols)).Attr.HorizontalAlignment = XlsHAlign.Center

            End If

            ' blnKyu is only set for days that exist in the month, so columns past the month end
            ' are never shaded. Holiday shading covers the whole column down to the last total
            ' row.
            If blnKyu Then
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, intCols) & ":" & ComShare.clsUtil.ExlR1C1ToA1(3 + C_CL.L_JD_BASE.LIST.Count + 6, intCols)).Attr.BackColor = xlColor.Rose
            End If

            ' A thin line after day 31 separates the day grid from the summary block, and
            ' hairlines separate the days.
            If intMaxDays = 31 Then
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, intCols) & ":" & ComShare.clsUtil.ExlR1C1ToA1(3 + C_CL.L_JD_BASE.LIST.Count + 6, intCols)).Attr.LineRight(XlsBorderStyle.Thin, xlColor.Black)
            Else
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, intCols) & ":" & ComShare.clsUtil.ExlR1C1ToA1(3 + C_CL.L_JD_BASE.LIST.Count + 6, intCols)).Attr.LineRight(XlsBorderStyle.Hair, xlColor.Black)
            End If


            intCols = intCols + 1

        Next

        ' intCols is 34 here, the first column after the day grid.
        SetSumItemMonthExcel(intCols)

        If _TC_PRINT_DEFAULT.S07 = "1" Then
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, intCols)).Value = "備考"
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, intCols)).Attr.HorizontalAlignment = XlsHAlign.Center

            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, intCols) & ":" & ComShare.clsUtil.ExlR1C1ToA1(3, intCols)).Attr.MergeCells = True

            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, intCols) & ":" & ComShare.clsUtil.ExlR1C1ToA1(3 + C_CL.L_JD_BASE.LIST.Count + 6, intCols)).Attr.LineRight(XlsBorderStyle.Thin, xlColor.Black)
            ' The remarks column is widened to 30 so that free text fits.
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, intCols)).ColWidth = 30

        End If
        ''2行目以降に罫線を付ける
        ''-----------------------------
        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, 1) & ":" & ComShare.clsUtil.ExlR1C1ToA1(2, 33 + _SumColNum + _BikoColNum)).Attr.LineTop(XlsBorderStyle.Thin, xlColor.Black)
        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(2, 1) & ":" & ComShare.clsUtil.ExlR1C1ToA1(2, 33 + _SumColNum + _BikoColNum)).Attr.LineBottom(XlsBorderStyle.Hair, xlColor.Black)
        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(3, 1) & ":" & ComShare.clsUtil.ExlR1C1ToA1(3, 33 + _SumColNum + _BikoColNum)).Attr.LineBottom(XlsBorderStyle.Thin, xlColor.Black)

        ' Pupil rows start at row 4, below the day-number row 2 and the weekday row 3.
        intRow = 4

        For Each clsData In C_CL.L_JD_BASE.LIST

            XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(intRow, 1), ComShare.clsUtil.gfncEmptyCnvInt(clsData.MeiboNo))
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, 2)).Value = clsData.Name

            intCols = 3

            For intMaxDays = 1 To 31

                Dim strDate As String
                Dim blnKyujitsu As Boolean
                Dim intGaki As Integer

                If intMaxDays <= _lstDate.Day Then

                    strDate = _YM & "/" & intMaxDays.ToString().PadLeft(2, "0"c)
                    intGaki = C_TCN.GetGaki(strDate)

                    ' A day with no term (GetGaki returns -1) is left blank. A day is also blank
                    ' when a term filter is set and excludes its term. An empty P_OutputGaki means
                    ' every term is printed.
                    If intGaki = -1 OrElse (P_OutputGaki.Count <> 0 AndAlso Not P_OutputGaki.Contains(intGaki)) Then

                        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCols)).Value = String.Empty

                    Else

                        blnKyujitsu = C_TCN.GetKyujitsuFlg(strDate)

                        ' Attendance is looked up per pupil, term, month value and day. On a
                        ' holiday the cell stays blank whatever is recorded.
                        Dim clsSub = C_CL.L_JD_SYUSSEKI_D.FindData(clsData.JidoId, intGaki, _MonthVal, intMaxDays)

                        If blnKyujitsu Then

                            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCols)).Value = String.Empty

                        Else

                            If String.IsNullOrEmpty(clsSub.BoValue) Then

                                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCols)).Value = String.Empty
                            Else

                                ' The stored BoValue is printed as the symbol it maps to in
                                ' _DicInputKigo, not as its raw value.
                                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCols)).Value = _DicInputKigo(clsSub.BoValue)

                            End If

                        End If

                    End If

                End If

                ' Centering is applied to every one of the 31 columns, including days past the
                ' month end.
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCols)).Attr.HorizontalAlignment = XlsHAlign.Center
                intCols = intCols + 1

            Next

            Dim sumJnichi As Integer = 0
            Dim sumTeishi As Integer = 0
            Dim sumKibiki As Integer = 0
            Dim sumYouSyuseki As Integer = 0
            Dim sumByouKeti As Integer = 0
            Dim sumJikoKeti As Integer = 0
            Dim sumSyuseki As Integer = 0
            Dim sumChikoku As Integer = 0
            Dim sumSoutai As Integer = 0

            ' The pupil's monthly records are fetched with -1 in the term position, and the term
            ' filter is applied per record inside the loop. Records with an empty JidoId add
            ' nothing.
            For Each clsSub In C_CL.L_JD_SYUSSEKI_D.FindList(clsData.JidoId, -1, _MonthVal)

                If Not String.IsNullOrEmpty(clsSub.JidoId) Then

                    If P_OutputGaki.Count = 0 OrElse P_OutputGaki.Contains(clsSub.Gaki) Then

                        sumJnichi += clsSub.Jnichi
                        sumTeishi += clsSub.Teishi
                        sumKibiki += clsSub.Kibiki
                        sumYouSyuseki += clsSub.YouSyuseki

                        sumByouKeti += clsSub.Byouki
                        sumJikoKeti += clsSub.Jiko

                        sumSyuseki += clsSub.Syuseki
                        sumChikoku += clsSub.Chikoku
                        sumSoutai += clsSub.Soutai

                    End If

                End If

            Next


            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCols + _JnichiCol)).Value = sumJnichi
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCols + _TeishiCol)).Value = sumTeishi
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCols + _KibikiCol)).Value = sumKibiki
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCols + _YouSyusekiCol)).Value = sumYouSyuseki
            ' The absence column always shows sick plus accident, for example 2 + 1 = 3. The two
            ' parts get their own columns only when S08 is "1".
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCols + _KessekiCol)).Value = sumByouKeti + sumJikoKeti

            If _TC_PRINT_DEFAULT.S08 = "1" Then
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCols + _ByoukiCol)).Value = sumByouKeti
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCols + _JikoCol)).Value = sumJikoKeti
            End If
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCols + _SyusekiCol)).Value = sumSyuseki
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCols + _ChikokuCol)).Value = sumChikoku
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCols + _SoutaiCol)).Value = sumSoutai

            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCols + _JnichiCol)).Attr.HorizontalAlignment = XlsHAlign.Right
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCols + _TeishiCol)).Attr.HorizontalAlignment = XlsHAlign.Right
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCols + _KibikiCol)).Attr.HorizontalAlignment = XlsHAlign.Right
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCols + _YouSyusekiCol)).Attr.HorizontalAlignment = XlsHAlign.Right
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCols + _KessekiCol)).Attr.HorizontalAlignment = XlsHAlign.Right
            If _TC_PRINT_DEFAULT.S08 = "1" Then
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCols + _ByoukiCol)).Attr.HorizontalAlignment = XlsHAlign.Right
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCols + _JikoCol)).Attr.HorizontalAlignment = XlsHAlign.Right
            End If
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCols + _SyusekiCol)).Attr.HorizontalAlignment = XlsHAlign.Right
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCols + _ChikokuCol)).Attr.HorizontalAlignment = XlsHAlign.Right
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCols + _SoutaiCol)).Attr.HorizontalAlignment = XlsHAlign.Right

            ' Skips past the summary block so that the remarks cell lands directly after it.
            intCols = intCols + _SumColNum

            If _TC_PRINT_DEFAULT.S07 = "1" Then
                ' 備考印字の場合

                Dim clsBiko = C_CL.L_JD_INFO_M.FindData(_MonthVal, clsData.JidoId)
                ' The remark comes from the pupil's monthly information record for _MonthVal.
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCols)).Value = clsBiko.Biko

                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, intCols)).Attr.HorizontalAlignment = XlsHAlign.Left
                intCols = intCols + 1
            End If


            ' intRow - 3 is the pupil's 1-based position. With 12 pupils, thin lines go under
            ' pupils 5, 10 and 12, and hairlines go under all the others.
            If (intRow - 3) Mod 5 = 0 OrElse intRow - 3 = C_CL.L_JD_BASE.LIST.Count Then
                '名簿5件毎に罫線
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, 1) & ":" & ComShare.clsUtil.ExlR1C1ToA1(intRow, 33 + _SumColNum + _BikoColNum)).Attr.LineBottom(XlsBorderStyle.Thin, xlColor.Black)
            Else
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, 1) & ":" & ComShare.clsUtil.ExlR1C1ToA1(intRow, 33 + _SumColNum + _BikoColNum)).Attr.LineBottom(XlsBorderStyle.Hair, xlColor.Black)
            End If

            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow, 1)).Attr.LineLeft(XlsBorderStyle.Thin, xlColor.Black)



            intRow = intRow + 1

        Next


        ' After the pupil loop intRow is the first row below the last pupil. The six total rows
        ' sit at intRow plus the _…Row offsets.
        intCols = 3
        For intMaxDays = 1 To 31

            If intMaxDays <= _lstDate.Day Then

                Dim lngJnichi As Integer = 0
                Dim lngTeishi As Integer = 0
                Dim lngBk As Integer = 0
                Dim lngJk As Integer = 0
                Dim lngChk As Integer = 0
                Dim lngSot As Integer = 0

                Dim strDate As String
                Dim intGaki As Integer
                Dim blnKyujitsu As Boolean

                strDate = _YM & "/" & intMaxDays.ToString().PadLeft(2, "0"c)
                intGaki = C_TCN.GetGaki(strDate)
                blnKyujitsu = C_TCN.GetKyujitsuFlg(strDate)

                Dim d As JD_SYUSSEKI_D

                ' On a holiday every counter stays 0, so zeros are written for that day.
                If Not blnKyujitsu Then

                    ' The per-day totals iterate the pupils returned by FindList for G_ClassId,
                    ' not L_JD_BASE.LIST used for the pupil rows.
                    For Each clsY In C_CL.L_JD_BASE.FindList(ComShare.GL.clsGlobal.G_ClassId)

                        d = C_CL.L_JD_SYUSSEKI_D.FindData(clsY.JidoId, intGaki, _MonthVal, intMaxDays)

                        If Not String.IsNullOrEmpty(d.JidoId) Then
                            If P_OutputGaki.Count = 0 OrElse P_OutputGaki.Contains(d.Gaki) Then
                                lngJnichi = lngJnichi + ComShare.clsUtil.gfncZeroCnvInt(d.Teishi)
                                lngTeishi = lngTeishi + ComShare.clsUtil.gfncZeroCnvInt(d.Kibiki)
                                lngBk = lngBk + ComShare.clsUtil.gfncZeroCnvInt(d.Byouki)
                                lngJk = lngJk + ComShare.clsUtil.gfncZeroCnvInt(d.Jiko)
                                lngChk = lngChk + ComShare.clsUtil.gfncZeroCnvInt(d.Chikoku)
                                lngSot = lngSot + ComShare.clsUtil.gfncZeroCnvInt(d.Soutai)
                            End If
                        End If
                    Next clsY
                End If


                ' The row labels in column 1 are rewritten on every day iteration with the same
                ' text.
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _TeishiRow, 1)).Value = "出席停止"
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _KibikiRow, 1)).Value = "忌引"
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _ByoukiRow, 1)).Value = "病気"
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _JikoRow, 1)).Value = "事故"
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _ChikokuRow, 1)).Value = "遅刻"
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _SoutaiRow, 1)).Value = "早退"

                '----------------- センタリング -----------------
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _TeishiRow, 1)).Attr.HorizontalAlignment = XlsHAlign.Center
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _KibikiRow, 1)).Attr.HorizontalAlignment = XlsHAlign.Center
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _ByoukiRow, 1)).Attr.HorizontalAlignment = XlsHAlign.Center
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _JikoRow, 1)).Attr.HorizontalAlignment = XlsHAlign.Center
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _ChikokuRow, 1)).Attr.HorizontalAlignment = XlsHAlign.Center
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _SoutaiRow, 1)).Attr.HorizontalAlignment = XlsHAlign.Center

                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _TeishiRow, intCols)).Value = lngJnichi
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _KibikiRow, intCols)).Value = lngTeishi
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _ByoukiRow, intCols)).Value = lngBk
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _JikoRow, intCols)).Value = lngJk
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _ChikokuRow, intCols)).Value = lngChk
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _SoutaiRow, intCols)).Value = lngSot

                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _TeishiRow, intCols)).Attr.HorizontalAlignment = XlsHAlign.Right
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _KibikiRow, intCols)).Attr.HorizontalAlignment = XlsHAlign.Right
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _ByoukiRow, intCols)).Attr.HorizontalAlignment = XlsHAlign.Right
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _JikoRow, intCols)).Attr.HorizontalAlignment = XlsHAlign.Right
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _ChikokuRow, intCols)).Attr.HorizontalAlignment = XlsHAlign.Right
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _SoutaiRow, intCols)).Attr.HorizontalAlignment = XlsHAlign.Right

            End If

            intCols = intCols + 1

        Next


        ' Column 1 of each total row gets the same thin left edge as the pupil rows.
        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _TeishiRow, 1)).Attr.LineLeft(XlsBorderStyle.Thin, xlColor.Black)
        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _KibikiRow, 1)).Attr.LineLeft(XlsBorderStyle.Thin, xlColor.Black)
        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _ByoukiRow, 1)).Attr.LineLeft(XlsBorderStyle.Thin, xlColor.Black)
        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _JikoRow, 1)).Attr.LineLeft(XlsBorderStyle.Thin, xlColor.Black)
        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _ChikokuRow, 1)).Attr.LineLeft(XlsBorderStyle.Thin, xlColor.Black)
        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _SoutaiRow, 1)).Attr.LineLeft(XlsBorderStyle.Thin, xlColor.Black)

        ' Only the day grid (columns 1 to 33) gets these bottom lines. The thin line under the
        ' accident row splits the six rows into two groups of three, and the last row's line runs
        ' across to the rightmost used column.
        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _TeishiRow, 1) & ":" & ComShare.clsUtil.ExlR1C1ToA1(intRow + _TeishiRow, 33)).Attr.LineBottom(XlsBorderStyle.Hair, xlColor.Black)
        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _KibikiRow, 1) & ":" & ComShare.clsUtil.ExlR1C1ToA1(intRow + _KibikiRow, 33)).Attr.LineBottom(XlsBorderStyle.Hair, xlColor.Black)
        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _ByoukiRow, 1) & ":" & ComShare.clsUtil.ExlR1C1ToA1(intRow + _ByoukiRow, 33)).Attr.LineBottom(XlsBorderStyle.Hair, xlColor.Black)
        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _JikoRow, 1) & ":" & ComShare.clsUtil.ExlR1C1ToA1(intRow + _JikoRow, 33)).Attr.LineBottom(XlsBorderStyle.Thin, xlColor.Black)
        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _ChikokuRow, 1) & ":" & ComShare.clsUtil.ExlR1C1ToA1(intRow + _ChikokuRow, 33)).Attr.LineBottom(XlsBorderStyle.Hair, xlColor.Black)
        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _SoutaiRow, 1) & ":" & ComShare.clsUtil.ExlR1C1ToA1(intRow + _SoutaiRow, 33 + _SumColNum + _BikoColNum)).Attr.LineBottom(XlsBorderStyle.Thin, xlColor.Black)

        ' The symbol legend is placed in the summary area of the total rows, merged from column 34
        ' across the summary columns and down all six rows.
        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _TeishiRow, 34)).Value = _InputKigoInfo
        XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _TeishiRow, 34) & ":" & ComShare.clsUtil.ExlR1C1ToA1(intRow + _SoutaiRow, 33 + _SumColNum)).Attr.MergeCells = True

        If _TC_PRINT_DEFAULT.S07 = "1" Then
            ' The remarks column is merged over the six total rows, leaving one empty block.
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRow + _TeishiRow, 33 + _SumColNum + _BikoColNum) & ":" & ComShare.clsUtil.ExlR1C1ToA1(intRow + _SoutaiRow, 33 + _SumColNum + _BikoColNum)).Attr.MergeCells = True
        End If


        '研修の日程明細処理
        If Not cTH Is Nothing Then

            ' The rightmost used column is kept in _OutPutDateCol for later use.
            _OutPutDateCol = 33 + _SumColNum + _BikoColNum

            ' When cTH.S01 is above 0, a blank row of height KENIN_MARGIN_EX is inserted above
            ' everything, pushing the whole sheet down by one row.
            If CInt(cTH.S01) > 0 Then

                XlsCreator1.RowInsert(0, 1)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(1, 1)).RowHeight = KENIN_MARGIN_EX

            End If

        End If

        ' Selects the first sheet before the book is saved.
        XlsCreator1.SheetNo = 0
        Catch
            XlsCreator1.CloseBook(False)
            Throw
        End Try
        ' Saving happens only on the success path, after all writing has finished.
        XlsCreator1.CloseBook(True)

        ' The training-schedule pass runs on the saved file, after this book has been closed.
        If Not cTH Is Nothing Then
            '研修明細
            ProcExcelKenin(strDefaultFile, cTH)
        End If

        ' The completion message is shown only after a save; a cancelled dialog returns earlier
        ' with no message.
        ComShare.MS.clsMsg.ShowMessage(frmObj, ComShare.MS.clsMsg.メッセージID.処理終了)

    End Sub

End Class
