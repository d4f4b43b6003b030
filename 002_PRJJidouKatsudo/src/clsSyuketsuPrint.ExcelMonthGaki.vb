' Exports a class's attendance records to an Excel workbook, either for one month or for one term.
' Each method builds a file name and lets the user pick a save path from a template. It then opens
' that path in XlsCreator1, fills header cells and a grid of student rows, and closes the book
' with CloseBook(True). If anything throws after OpenBook, the book is closed with
' CloseBook(False) and the exception is rethrown. In the two launch modes handled by _ExecMode2, a
' default print record may add a blank top row, and after the book is closed ProcExcelKenin
' processes the saved file. The term export also fills a second remarks sheet from dt2.
Option Explicit On
Option Strict On

Imports System.IO
Imports ComClass.CL
Imports ComShare.GL
Imports AdvanceSoftware.ExcelCreator.Xls
Imports ComShare.MS
Imports ComControl
Imports ComReport.clsExcel
Partial Public Class clsSyuketsuPrint

#Region "メンバー変数"

    'Excelテンプレート用定数
#End Region

#Region "公開プロパティ"
#End Region


#Region "Ex.月別の処理"

    '************************************************************************************************
    '機能      : Excelファイル出力
    '************************************************************************************************
    Public Sub ProcExcelMonth(ByVal dt1 As DataTable, ByVal dt2 As DataTable, ByVal SelMonth As Integer)

        Dim FilePath As String                          'ExcelファイルPATH
        Dim FileName As String
        Dim HeaderName As String

        Dim dr As DataRow                               'データ格納用DataRow
        Dim colCnt As Integer
        Dim SelectMonth As Integer                      '選択月

        Dim blnAutoPrintKen As Boolean
        ' Stays Nothing in any other launch mode. That is harmless because it is read only under
        ' the same two mode checks further down.
        Dim DefltKeninPrint As ComTeacher.TC_PRINT_DEFAULT = Nothing                 '通知票既定値印刷データレコード
        Select Case _ExecMode2
            Case F_SYUKETSU_BIKO.起動モード.通知表
                DefltKeninPrint = C_TC.L_TC_PRINT_DEFAULT.FindData("Kenin")
            Case F_SYUKETSU_BIKO.起動モード.指導要録
                DefltKeninPrint = C_TC.L_TC_PRINT_DEFAULT.FindData("KeninSido")
        End Select


        FilePath = String.Empty
        FileName = String.Empty
        HeaderName = C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組_"

        SelectMonth = 0

        ' SelMonth is a school-year index where 1 is April. Values 1–9 map to calendar months 4–12
        ' and 10–12 map to 1–3, so SelMonth 10 gives 1 (January).
        If SelMonth <= 9 Then
            SelectMonth = SelMonth + 3
        Else
            SelectMonth = SelMonth - 9
        End If


        FilePath = EXL_TMP_FILE_MONTH

        ' Combines the current term's name with the calendar month written in full-width digits,
        ' so SelectMonth 4 yields "４" in the name.
        FileName = "【" & C_SY.L_SY_GAKI.FindData(C_TC.D_TC_INFO.Gakisei, clsGlobal.G_Gaki).NmGaki & "】出欠の記録一覧表【" & StrConv(SelectMonth.ToString, VbStrConv.Wide) & "月】.xlsx"
        FileName = HeaderName & FileName

        ' The template path and proposed file name are handed to the dialog helper. Its return
        ' value replaces FilePath and becomes the book that is opened and written.
        FilePath = ComShare.clsUtil.ExcelSaveFileDialog(frmObj, FilePath, FileName)

        ' An empty path means no file was chosen, so nothing is opened, written or reported.
        If Not String.IsNullOrEmpty(FilePath) Then

            'Excelファイルをオープン
            XlsCreator1.OpenBook(FilePath, String.Empty)
            Try

            'シート選択
            XlsCreator1.SheetName = C_CL.D_CL_INFO.Nen & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"

            ' January to March fall in the next calendar year of the school year. For example,
            ' with G_Nendo N, SelMonth 11 writes year N+1, month 2, while SelMonth 1 writes year
            ' N, month 4.
            Select Case SelMonth

                Case 1, 2, 3, 4, 5, 6, 7, 8, 9

                    XlsCreator1.Cell("C1").Value = "【" & StrConv(clsGlobal.G_Nendo.ToString, VbStrConv.Wide) & "年" & StrConv((SelMonth + 3).ToString, VbStrConv.Wide) & "月】"

                Case 10, 11, 12

                    XlsCreator1.Cell("C1").Value = "【" & StrConv((clsGlobal.G_Nendo + 1).ToString, VbStrConv.Wide) & "年" & StrConv((SelMonth - 9).ToString, VbStrConv.Wide) & "月】"

            End Select


            ' Row 1 carries the class label in K1 and today's output date in Y1, alongside the
            ' period written to C1.
            XlsCreator1.Cell("K1").Value = C_CL.D_CL_INFO.Nen & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"
            XlsCreator1.Cell("Y1").Value = "出力日：" & DateTime.Now.ToString("yyyy/MM/dd")

            'データ設定

            colCnt = 5

            ' Each dt1 row holds two students side by side, with fields suffixed L and R. The left
            ' student goes into columns 2–12 and the right one into columns 15–25. colCnt is
            ' passed as the row argument and starts at 5, so the first record fills row 5 and the
            ' next fills row 6.
            For Each dr In dt1.Rows

                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 2)).Value = dr("JidoNmL").ToString
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 3), dr("JnichiL").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 4), dr("TeishiL").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 5), dr("KibikiL").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 6), dr("YouSyusekiL").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 7), dr("KessekiL").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 8), dr("ByoukiL").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 9), dr("JikoL").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 10), dr("SyusekiL").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 11), dr("ChikokuL").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 12), dr("SoutaiL").ToString)

                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 15)).Value = dr("JidoNmR").ToString
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 16), dr("JnichiR").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 17), dr("TeishiR").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 18), dr("KibikiR").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 19), dr("YouSyusekiR").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 20), dr("KessekiR").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 21), dr("ByoukiR").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 22), dr("JikoR").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 23), dr("SyusekiR").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 24), dr("ChikokuR").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 25), dr("SoutaiR").ToString)

                colCnt += 1

            Next

            ' Only the two report modes set _OutPutDateCol to 25, the last data column, and
            ' possibly reserve a top margin row.
            If _ExecMode2 = F_SYUKETSU_BIKO.起動モード.通知表 OrElse _ExecMode2 = F_SYUKETSU_BIKO.起動モード.指導要録 Then
                'クラス名印刷列
                _OutPutDateCol = 25

                ' A positive S01 in the default print record turns on the extra top row. The row
                ' is inserted only after all cells are written, so every address used above stays
                ' relative to the template layout, and the whole sheet then shifts down by one
                ' row.
                blnAutoPrintKen = CInt(DefltKeninPrint.S01) > 0

                If blnAutoPrintKen Then
                    Me.XlsCreator1.RowInsert(0, 1)
                    Me.XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(1, 1)).RowHeight = Me.KENIN_MARGIN_EX
                End If

            End If
            Catch
                ' Any failure while writing closes the book with False instead of True and
                ' rethrows. The caller then sees the error, and neither ProcExcelKenin nor the
                ' completion message runs.
                XlsCreator1.CloseBook(False)
                Throw
            End Try
            ' Reached only when every write succeeded; closing with True completes the book at
            ' FilePath.
            XlsCreator1.CloseBook(True)

            If (_ExecMode2 = F_SYUKETSU_BIKO.起動モード.通知表 OrElse _ExecMode2 = F_SYUKETSU_BIKO.起動モード.指導要録) Then
                ' ProcExcelKenin is given the saved path, so it must run after CloseBook has
                ' released the book.
                ProcExcelKenin(FilePath, DefltKeninPrint)
            End If

            ' The completion message is shown only after the book is closed and any mode-specific
            ' processing has finished.
            clsMsg.ShowMessage(frmObj, clsMsg.メッセージID.Excel出力完了)

        End If


    End Sub

#End Region

#Region "Ex.学期の処理"

    '************************************************************************************************
    '機能      : Excelファイル出力
    '************************************************************************************************
    Public Sub ProcExcelGaki(ByVal dt1 As DataTable, ByVal dt2 As DataTable)

        ' Term version of the monthly export. It fills the same attendance grid from dt1 and also
        ' lists remarks from dt2 on a second sheet.
        Dim FilePath As String                          'ExcelファイルPATH
        Dim FileName As String
        Dim HeaderName As String
        Dim i As Integer
        Dim j As Integer

        Dim dr As DataRow                               'データ格納用DataRow
        Dim colCnt As Integer

        Dim blnAutoPrintKen As Boolean
        Dim DefltKeninPrint As ComTeacher.TC_PRINT_DEFAULT = Nothing                 '通知票既定値印刷データレコード

        HeaderName = C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組_"

        Select Case _ExecMode2
            Case F_SYUKETSU_BIKO.起動モード.通知表
                DefltKeninPrint = C_TC.L_TC_PRINT_DEFAULT.FindData("Kenin")
            Case F_SYUKETSU_BIKO.起動モード.指導要録
                DefltKeninPrint = C_TC.L_TC_PRINT_DEFAULT.FindData("KeninSido")
        End Select

        FilePath = String.Empty
        FileName = String.Empty

        FilePath = EXL_TMP_FILE_GAKI

        ' The name combines the selected term (_SelGaki) with the template's own base name, so the
        ' saved file keeps the template's title.
        FileName = "【" & C_SY.L_SY_GAKI.FindData(C_TC.D_TC_INFO.Gakisei, CInt(_SelGaki)).NmGaki & "】" & System.IO.Path.GetFileNameWithoutExtension(FilePath) & ".xlsx"
        FileName = HeaderName & FileName

        FilePath = ComShare.clsUtil.ExcelSaveFileDialog(frmObj, FilePath, FileName)
        If Not String.IsNullOrEmpty(FilePath) Then

            'Excelファイルをオープン
            XlsCreator1.OpenBook(FilePath, String.Empty)
            Try

            ' The attendance sheet is located by its template sheet name and then renamed to the
            ' class label.
            XlsCreator1.SheetNo = XlsCreator1.SheetNo2("サンプル（日数）")
            XlsCreator1.SheetName = C_CL.D_CL_INFO.Nen & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"
            XlsCreator1.Cell("C1").Value = "【" & C_SY.L_SY_GAKI.FindData(C_TC.D_TC_INFO.Gakisei, CInt(_SelGaki)).NmGaki & "】"
            XlsCreator1.Cell("K1").Value = C_CL.D_CL_INFO.Nen & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"
            XlsCreator1.Cell("Y1").Value = "出力日：" & DateTime.Now.ToString("yyyy/MM/dd")


            'データ設定

            colCnt = 5

            For Each dr In dt1.Rows

                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 2)).Value = dr("JidoNmL").ToString
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 3), dr("JnichiL").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 4), dr("TeishiL").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 5), dr("KibikiL").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 6), dr("YouSyusekiL").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 7), dr("KessekiL").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 8), dr("ByoukiL").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 9), dr("JikoL").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 10), dr("SyusekiL").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 11), dr("ChikokuL").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 12), dr("SoutaiL").ToString)

                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 15)).Value = dr("JidoNmR").ToString
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 16), dr("JnichiR").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 17), dr("TeishiR").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 18), dr("KibikiR").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 19), dr("YouSyusekiR").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 20), dr("KessekiR").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 21), dr("ByoukiR").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 22), dr("JikoR").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 23), dr("SyusekiR").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 24), dr("ChikokuR").ToString)
                XlsCreator1.SetNumValueInt(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 25), dr("SoutaiR").ToString)

                colCnt += 1

            Next

            ' The margin row is inserted on the attendance sheet before the code switches sheets,
            ' so the remarks sheet gets no extra row.
            If _ExecMode2 = F_SYUKETSU_BIKO.起動モード.通知表 OrElse _ExecMode2 = F_SYUKETSU_BIKO.起動モード.指導要録 Then
                'クラス名印刷列
                _OutPutDateCol = 25

                blnAutoPrintKen = CInt(DefltKeninPrint.S01) > 0

                If blnAutoPrintKen Then
                    Me.XlsCreator1.RowInsert(0, 1)
                    Me.XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(1, 1)).RowHeight = Me.KENIN_MARGIN_EX
                End If

            End If

            'データ設定2
            XlsCreator1.SheetNo = XlsCreator1.SheetNo2("サンプル（備考）")
            ' The " 組（備考）" suffix keeps this sheet's name distinct from the attendance sheet
            ' renamed above.
            XlsCreator1.SheetName = C_CL.D_CL_INFO.Nen & " 年 " & C_CL.D_CL_INFO.Kumi & " 組（備考）"
            XlsCreator1.Cell("C1").Value = "【" & C_SY.L_SY_GAKI.FindData(C_TC.D_TC_INFO.Gakisei, CInt(_SelGaki)).NmGaki & "】"
            XlsCreator1.Cell("D1").Value = C_CL.D_CL_INFO.Nen & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"
            XlsCreator1.Cell("J1").Value = "出力日：" & DateTime.Now.ToString("yyyy/MM/dd")
            XlsCreator1.Cell("C2").Value = C_SY.L_SY_GAKI.FindData(C_TC.D_TC_INFO.Gakisei, CInt(_SelGaki)).NmGaki

            ' Remarks rows also begin at row 5, one record per row: roster number, name and remark
            ' in columns 1–3.
            colCnt = 5

            'データ設定

            For i = 0 To dt2.Rows.Count - 1

                ' RowCopy(4, colCnt) is called before each record except the last. With three
                ' records it runs for rows 5 and 6, and row 7 is written without it. With no
                ' records, the loop body never runs.
                If i < dt2.Rows.Count - 1 Then
                    XlsCreator1.RowCopy(4, colCnt)
                End If

                ' Convert.ToInt32 throws if MeiboNo is empty or not numeric. The exception reaches
                ' the Catch, so the book is closed without being kept.
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 1)).Value = Convert.ToInt32(dt2.Rows(i)("MeiboNo").ToString)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 2)).Value = dt2.Rows(i)("JidoNm").ToString
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(colCnt, 3)).Value = dt2.Rows(i)("Biko").ToString

                colCnt += 1
            Next

            ' Draws a thin black bottom border on the range A4:C3, across the header row just
            ' above the first record.
            XlsCreator1.Cell("A4:C3").Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)

            ' The loop runs from 0 through Count inclusive and draws a thin black line under row
            ' j+4, across columns A to J, every fifth record and after the last one. With seven
            ' records it draws under rows 4, 9 and 11, where row 11 is the last record (5 + 6).
            For j = 0 To dt2.Rows.Count
                If (j Mod 5 = 0) OrElse j.Equals(dt2.Rows.Count) Then
                    XlsCreator1.Cell("A" & (j + 4).ToString & ":J" & (j + 4).ToString).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)
                End If
            Next

            Catch
                ' Same failure handling as the monthly export: close with False, then rethrow so
                ' the caller sees the error.
                XlsCreator1.CloseBook(False)
                Throw
            End Try
            ' Both sheets are complete at this point, so the book is closed with True.
            XlsCreator1.CloseBook(True)

            If (_ExecMode2 = F_SYUKETSU_BIKO.起動モード.通知表 OrElse _ExecMode2 = F_SYUKETSU_BIKO.起動モード.指導要録) Then
                ' As in the monthly export, this runs on the saved path only in the two report
                ' modes, after the book has been closed.
                ProcExcelKenin(FilePath, DefltKeninPrint)
            End If

            ' Reached only when a path was chosen and every step above succeeded without throwing.
            clsMsg.ShowMessage(frmObj, clsMsg.メッセージID.Excel出力完了)

        End If


    End Sub

#End Region


End Class
