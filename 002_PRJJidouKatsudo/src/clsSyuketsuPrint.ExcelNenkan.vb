' Writes a class's yearly attendance workbook with ExcelCreator. It asks for a save path, then
' fills a per-term count sheet from dt1 one row per student. Outside attendance-register mode it
' also fills a remarks sheet from dt2, and in that mode it deletes a sheet instead. A
' print-default record (tcp), chosen by launch mode or rebuilt from _TC_PRINT_DEFAULT in register
' mode, decides whether a margin row is inserted at the top and whether ProcExcelKenin runs on the
' saved file. Separately, S08 decides whether the count sheet keeps 42 columns or shrinks to 34.
Option Strict Off
Option Explicit On

Imports AdvanceSoftware.ExcelCreator

Imports ComClass
Imports ComControl
Imports ComDB
Imports ComDialog
Imports ComLib
Imports ComSys
Imports ComSpread
Imports ComTeacher
Imports ComReport
Imports ComShare
Imports ComShare.MS

Imports FarPoint.Win.Spread.Model

Imports PRJ_Preview

Partial Public Class clsSyuketsuPrint

    '-------------------------------------------------------------------------------
    '　メンバー変数宣言
    '-------------------------------------------------------------------------------

	'欠席日数、遅刻数集計用

    '余白（ExcelCreatorの単位）


#Region "年間出力用"


    ''' <summary>
    ''' dt1 needs MeiboNo, JidoNm and ten count columns for each of the suffixes 9, 1, 2 and 3,
    ''' written in that order into columns 3-12, 13-22, 23-32 and 33-42. dt2 needs MeiboNo, JidoNm
    ''' and Biko9/1/2/3. Rows are written in table order.
    ''' </summary>
    Public Sub ProcExcelNenkan(dt1 As DataTable, dt2 As DataTable)
        Dim tcp As ComTeacher.TC_PRINT_DEFAULT = Nothing

        ' Prefix for the suggested file name, e.g. Nen 3 and Kumi 2 give "3年2組_".
        Dim strSTxt As String = C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組_"
        ' Any launch mode other than these two leaves tcp as Nothing, so no margin row is added
        ' and ProcExcelKenin is not called.
        Select Case Me._ExecMode2
            Case F_SYUKETSU_BIKO.起動モード.通知表
                tcp = C_TC.L_TC_PRINT_DEFAULT.FindData("Kenin")
            Case F_SYUKETSU_BIKO.起動モード.指導要録
                tcp = C_TC.L_TC_PRINT_DEFAULT.FindData("KeninSido")
        End Select

        ' Register mode overrides the mode-based choice: tcp comes from ChangeSyuketsuBoKenin only
        ' when S09 is "1", otherwise the follow-up step is disabled.
        If _SyuketsuBoPrint Then
            '出席簿の時は、所見の情報は指導要録から持ってくる
            If Me._TC_PRINT_DEFAULT.S09 = "1" Then
                tcp = Me.ChangeSyuketsuBoKenin(Me._TC_PRINT_DEFAULT)
            Else
                tcp = Nothing
            End If
        End If

        Dim saveFile As String = String.Empty
        Dim strDateFileNm As String = String.Empty
        ' The template path doubles as the source of the default name outside register mode, which
        ' keeps its base name but forces the .xlsx extension.
        saveFile = EXL_TMP_FILE_NENKAN
        If _SyuketsuBoPrint Then
            strDateFileNm = "【年　間】出席簿.xlsx"
        Else
            strDateFileNm = System.IO.Path.GetFileNameWithoutExtension(saveFile) & ".xlsx"
        End If

        strDateFileNm = strSTxt & strDateFileNm

        Dim outputFileName As String
        ' An empty result means no path was chosen; then nothing is opened, saved or reported.
        outputFileName = clsUtil.ExcelSaveFileDialog(frmObj, saveFile, strDateFileNm)

        If String.IsNullOrEmpty(outputFileName) = False Then
            ' The Try begins only after the book is open, so the Catch can always close it without
            ' saving before rethrowing.
            Me.XlsCreator1.OpenBook(outputFileName, String.Empty)
            Try

            ' SheetNo2 finds the template sheet by name; it is renamed to the class label so the
            ' output no longer shows the sample name.
            Me.XlsCreator1.SheetNo = Me.XlsCreator1.SheetNo2("サンプル（日数）")
            Me.XlsCreator1.SheetName = C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"

            '評価欄　～学期　文字フォーマット
            If _SyuketsuBoPrint Then
                ' Register mode takes the three term headings from SyuuanGaki with term indexes 1
                ' to 3 instead of the fixed texts below.
                Me.XlsCreator1.Cell("M2").Value = C_TCN.SyuuanGaki(C_TC, 1)
                Me.XlsCreator1.Cell("W2").Value = C_TCN.SyuuanGaki(C_TC, 2)
                Me.XlsCreator1.Cell("AG2").Value = C_TCN.SyuuanGaki(C_TC, 3)
            Else
                ' Gakisei 0 fills three term headings; 1 and 2 fill two and blank AG2. Any other
                ' value leaves the template's own text.
                Select Case Me.C_TC.D_TC_INFO.Gakisei '前期・後期・３期
                    Case 0
                        Me.XlsCreator1.Cell("M2").Value = "１学期"
                        Me.XlsCreator1.Cell("W2").Value = "２学期"
                        Me.XlsCreator1.Cell("AG2").Value = "３学期"
                    Case 1
                        Me.XlsCreator1.Cell("M2").Value = "前　期"
                        Me.XlsCreator1.Cell("W2").Value = "後　期"
                        Me.XlsCreator1.Cell("AG2").Value = ""
                    Case 2
                        Me.XlsCreator1.Cell("M2").Value = "１学期"
                        Me.XlsCreator1.Cell("W2").Value = "２学期"
                        Me.XlsCreator1.Cell("AG2").Value = ""
                End Select
            End If

            ' Data starts at row 5 in R1C1 terms, the template's sample row.
            Dim actMeiroRowCnt As Integer = 5
            Dim row As Integer

            'データのカウント、最終列名、列数
            Dim strRetu As String
            Dim lineCnt As String
            Dim strDataEndCol As String
            Dim lastColNo As Integer

            For row = 0 To dt1.Rows.Count - 1

                ' Before a row is overwritten, the sample row is copied into the row below it so
                ' the next student inherits its formatting. RowCopy counts rows from zero, so
                ' RowCopy(4, 5) copies sheet row 5 into row 6. The last student skips the copy,
                ' leaving no spare formatted row; an empty dt1 leaves the sample row untouched.
                If row < dt1.Rows.Count - 1 Then
                    Me.XlsCreator1.RowCopy(4, actMeiroRowCnt)
                End If
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 1), dt1.Rows(row)("MeiboNo").ToString)
                Me.XlsCreator1.Cell(ExlR1C1ToA1(actMeiroRowCnt, 2)).Value = dt1.Rows(row)("JidoNm").ToString()

                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 3), dt1.Rows(row)("Jnichi9").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 4), dt1.Rows(row)("Teishi9").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 5), dt1.Rows(row)("Kibiki9").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 6), dt1.Rows(row)("YouSyuseki9").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 7), dt1.Rows(row)("Kesseki9").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 8), dt1.Rows(row)("Byouki9").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 9), dt1.Rows(row)("Jiko9").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 10), dt1.Rows(row)("Syuseki9").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 11), dt1.Rows(row)("Chikoku9").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 12), dt1.Rows(row)("Soutai9").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 13), dt1.Rows(row)("Jnichi1").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 14), dt1.Rows(row)("Teishi1").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 15), dt1.Rows(row)("Kibiki1").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 16), dt1.Rows(row)("YouSyuseki1").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 17), dt1.Rows(row)("Kesseki1").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 18), dt1.Rows(row)("Byouki1").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 19), dt1.Rows(row)("Jiko1").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 20), dt1.Rows(row)("Syuseki1").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 21), dt1.Rows(row)("Chikoku1").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 22), dt1.Rows(row)("Soutai1").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 23), dt1.Rows(row)("Jnichi2").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 24), dt1.Rows(row)("Teishi2").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 25), dt1.Rows(row)("Kibiki2").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 26), dt1.Rows(row)("YouSyuseki2").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 27), dt1.Rows(row)("Kesseki2").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 28), dt1.Rows(row)("Byouki2").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 29), dt1.Rows(row)("Jiko2").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 30), dt1.Rows(row)("Syuseki2").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 31), dt1.Rows(row)("Chikoku2").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 32), dt1.Rows(row)("Soutai2").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 33), dt1.Rows(row)("Jnichi3").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 34), dt1.Rows(row)("Teishi3").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 35), dt1.Rows(row)("Kibiki3").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 36), dt1.Rows(row)("YouSyuseki3").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 37), dt1.Rows(row)("Kesseki3").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 38), dt1.Rows(row)("Byouki3").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 39), dt1.Rows(row)("Jiko3").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 40), dt1.Rows(row)("Syuseki3").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 41), dt1.Rows(row)("Chikoku3").ToString)
                Me.XlsCreator1.SetNumValueInt(ExlR1C1ToA1(actMeiroRowCnt, 42), dt1.Rows(row)("Soutai3").ToString)
                actMeiroRowCnt += 1
            Next

            Me.XlsCreator1.Cell("A4:AP3").Attr.LineBottom(BorderStyle.HairLine, xlColor.Automatic)

            ' R runs to Count inclusive and borders row R+4: the header row, every fifth student
            ' and the last one. For 12 students (rows 5-16), R = 0, 5, 10, 12 mark rows 4, 9, 14
            ' and 16.
            For R As Integer = 0 To dt1.Rows.Count
                If R Mod 5 = 0 OrElse R.Equals(dt1.Rows.Count) Then
                    Me.XlsCreator1.Cell("A" & (R + 4).ToString & ":AP" & (R + 4).ToString).Attr.LineBottom(BorderStyle.HairLine, xlColor.Automatic)
                End If
            Next

            ' Defaults for the full 42-column layout: the class label goes in R1 and the output
            ' date in AP1.
            lineCnt = "A"
            strRetu = "R"
            strDataEndCol = "AP"
            lastColNo = 42


            ' Unless S08 is "1", two columns are removed from each term group. Indexes are
            ' zero-based, so (37, 2) removes columns 38-39 (Byouki3, Jiko3), and likewise 28-29,
            ' 18-19 and 8-9. Deleting right to left keeps the lower indexes valid. 42 - 8 leaves
            ' 34 columns, so the last column becomes AH.
            If Me._TC_PRINT_DEFAULT.S08 <> "1" Then
                Me.XlsCreator1.ColumnDelete(37, 2)
                Me.XlsCreator1.ColumnDelete(27, 2)
                Me.XlsCreator1.ColumnDelete(17, 2)
                Me.XlsCreator1.ColumnDelete(7, 2)
                lineCnt = "A"
                strRetu = "N"
                strDataEndCol = "AH"
                lastColNo = 34

                '列の区切りの線に色をつけ直します
                Me.XlsCreator1.Cell("G2:G" & (actMeiroRowCnt - 1)).Attr.LineRight(BorderStyle.HairLine, xlColor.Automatic)
                Me.XlsCreator1.Cell("O2:O" & (actMeiroRowCnt - 1)).Attr.LineRight(BorderStyle.HairLine, xlColor.Automatic)
                Me.XlsCreator1.Cell("W2:W" & (actMeiroRowCnt - 1)).Attr.LineRight(BorderStyle.HairLine, xlColor.Automatic)
                Me.XlsCreator1.Cell("AE2:AE" & (actMeiroRowCnt - 1)).Attr.LineRight(BorderStyle.HairLine, xlColor.Automatic)

            End If

            ' In register mode lineCnt is always "A", so the sheet title lands in A1, with the
            ' class name in E1 and C1 cleared. Otherwise the class label goes to R1 or N1
            ' depending on the layout.
            If _SyuketsuBoPrint Then
                Me.XlsCreator1.Cell(lineCnt + "1").Value = Me._PrintSheetNm
                Me.XlsCreator1.Cell("E1").Value = Me._PrintClassNm
                Me.XlsCreator1.Cell("C1").Clear()
            Else
                Me.XlsCreator1.Cell(strRetu + "1").Value = C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"
            End If

            ' The date goes in the current last data column, AP or AH.
            Me.XlsCreator1.Cell(strDataEndCol + "1").Value = "出力日：" & DateTime.Now.ToString("yyyy/MM/dd")

            ' _OutPutDateCol is set only when a follow-up record exists.
            If Not tcp Is Nothing Then
                '見開き用余白を上部にいれる
                _OutPutDateCol = lastColNo
                ' CInt throws if S01 is not numeric; the Catch then closes the book unsaved. The
                ' inserted row is at zero-based index 0, so every row shifts down by one and the
                ' new R1C1 row 1 gets the KENIN_MARGIN_EX height.
                If CInt(tcp.S01) > 0 Then
                    Me.XlsCreator1.RowInsert(0, 1)
                    Me.XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(1, 1)).RowHeight = KENIN_MARGIN_EX
                End If
            End If

            If _SyuketsuBoPrint Then
                ' Register mode removes one sheet starting at index 1 instead of filling remarks,
                ' so dt2 is unused there.
                Me.XlsCreator1.DeleteSheet(1, 1)
            Else
                ' The remarks sheet follows the same pattern as the count sheet: rename, class
                ' label and date, term headings, then one row per dt2 record from row 5.
                Me.XlsCreator1.SheetNo = Me.XlsCreator1.SheetNo2("サンプル（備考）")
                Me.XlsCreator1.SheetName = C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組（備考）"
                Me.XlsCreator1.Cell("D1").Value = C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"
                Me.XlsCreator1.Cell("F1").Value = "出力日：" & DateTime.Now.ToString("yyyy/MM/dd")

                '評価欄　～学期　文字フォーマット
                Select Case Me.C_TC.D_TC_INFO.Gakisei '前期・後期・３期
                    Case 0
                        Me.XlsCreator1.Cell("D2").Value = "１学期"
                        Me.XlsCreator1.Cell("E2").Value = "２学期"
                        Me.XlsCreator1.Cell("F2").Value = "３学期"
                    Case 1
                        Me.XlsCreator1.Cell("D2").Value = "前期"
                        Me.XlsCreator1.Cell("E2").Value = "後期"
                        Me.XlsCreator1.Cell("F2").Value = ""
                    Case 2
                        Me.XlsCreator1.Cell("D2").Value = "１学期"
                        Me.XlsCreator1.Cell("E2").Value = "２学期"
                        Me.XlsCreator1.Cell("F2").Value = ""
                End Select

                actMeiroRowCnt = 5
                Dim row2 As Integer
                ' dt2 is walked on its own, so its row order and count need not match dt1.
                For row2 = 0 To dt2.Rows.Count - 1
                    If row2 < dt2.Rows.Count - 1 Then
                        Me.XlsCreator1.RowCopy(4, actMeiroRowCnt)
                    End If

                    ' Convert.ToInt32 throws on a blank or non-numeric MeiboNo, which aborts the
                    ' export unsaved.
                    Me.XlsCreator1.Cell(ExlR1C1ToA1(actMeiroRowCnt, 1)).Value = Convert.ToInt32(dt2.Rows(row2)("MeiboNo").ToString)
                    Me.XlsCreator1.Cell(ExlR1C1ToA1(actMeiroRowCnt, 2)).Value = dt2.Rows(row2)("JidoNm").ToString()
                    Me.XlsCreator1.Cell(ExlR1C1ToA1(actMeiroRowCnt, 3)).Value = dt2.Rows(row2)("Biko9").ToString
                    Me.XlsCreator1.Cell(ExlR1C1ToA1(actMeiroRowCnt, 4)).Value = dt2.Rows(row2)("Biko1").ToString
                    Me.XlsCreator1.Cell(ExlR1C1ToA1(actMeiroRowCnt, 5)).Value = dt2.Rows(row2)("Biko2").ToString
                    ' Biko3 is written only in three-term mode, matching the blank F2 heading
                    ' otherwise.
                    If Me.C_TC.D_TC_INFO.Gakisei = 0 Then
                        Me.XlsCreator1.Cell(ExlR1C1ToA1(actMeiroRowCnt, 6)).Value = dt2.Rows(row2)("Biko3").ToString
                    End If
                    actMeiroRowCnt += 1
                Next

                Me.XlsCreator1.Cell("A4:F3").Attr.LineBottom(BorderStyle.HairLine, xlColor.Automatic)

                ' Same every-fifth-row rule as the count sheet, limited to columns A-F.
                For R As Integer = 0 To dt2.Rows.Count
                    If R Mod 5 = 0 OrElse R.Equals(dt2.Rows.Count) Then
                        Me.XlsCreator1.Cell("A" & (R + 4).ToString & ":F" & (R + 4).ToString).Attr.LineBottom(BorderStyle.HairLine, xlColor.Automatic)
                    End If
                Next

            End If

            ' The first sheet is selected so the saved workbook opens on it.
            Me.XlsCreator1.SheetNo() = 0

            Catch
                ' Any failure discards the partly written book and passes the error on, so neither
                ' ProcExcelKenin nor the message runs.
                Me.XlsCreator1.CloseBook(False)
                Throw
            End Try
            ' The book is saved before ProcExcelKenin runs, because that step works on the saved
            ' file at outputFileName.
            Me.XlsCreator1.CloseBook(True)

            If Not tcp Is Nothing Then
                ProcExcelKenin(outputFileName, tcp)
            End If

            ' The completion message is shown only after saving and any follow-up step succeed.
            clsMsg.ShowMessage(Me.frmObj, clsMsg.メッセージID.Katsudo_0016)

        End If
    End Sub

#End Region

End Class
