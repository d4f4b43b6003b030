' Writes a class's annual behaviour-record table from a DataTable into an Excel workbook at a path
' the user picks, and can then reopen it through Excel automation to add stamp boxes. The first
' phase uses XlsCreator1 to write the headers, one row per student, a totals row and the borders,
' then saves the book. The second phase runs only for non-linked output whose print default asks
' for boxes. It reopens the saved file, finds the sheet by the same name built in the first phase,
' and uses _OutPutDateCol, which the first phase sets. The completion message appears only when
' the dialog is not cancelled and neither phase throws.
Imports AdvanceSoftware.ExcelCreator
Imports ComDB
Imports ComShare

Partial Public Class F_JIDOU_KATSUDOI
    Inherits ComControl.ComHimaFormC

    '================================================================================
    '   別クラス関連
    '================================================================================

#Region "年間計画ワークシート連携"

#Region "Excel 行動の記録"

    '********************************************************************************
    '　機能：Excel年間処理
    '
    '　引数：[IN]bln連携　：　通常処理／連携処理区分
    '
    '　戻値：なし
    '
    '　機能詳細：
    '
    '　備考：
    '********************************************************************************
    Private Sub ProcExcelNenkan(ByVal dt As DataTable, ByVal bln連携 As Boolean)
        '画面情報を取得'2008/11/26

        Dim DefaultRecord As ComTeacher.TC_PRINT_DEFAULT

        '印刷設定の情報を取得
        Select Case _ExecMode
            ' Both record modes read the same print-default key. In any other mode DefaultRecord
            ' stays Nothing, and the check before the stamp-box phase relies on that.
            Case 起動モード.指導要録
                DefaultRecord = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("KeninSido")
            Case 起動モード.校務支援連携_指導要録
                DefaultRecord = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("KeninSido")
        End Select

        Dim strFolderPath As String = String.Empty

        Dim strFileName As String = String.Empty

        Dim strSaveFilePath As String = String.Empty

        ' The save dialog opens in the template folder constant.
        strFolderPath = EXL_TMP_FILE_NENKAN
        ' Keeps the base name of EXL_NAME_NENKAN but forces an .xlsx extension, so a constant
        ' ending in .xls still gives an .xlsx name.
        strFileName = IO.Path.GetFileNameWithoutExtension(EXL_NAME_NENKAN) & ".xlsx"

        If bln連携 = True Then
            ' Linked output replaces the default name with a fixed title.
            strFileName = "【年間】行動の記録【指導要録】" & ".xlsx"
        End If

        'テキストファイルの保存場所
        Dim strSaveTxtPath As String = C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組" & "_"
        ' The suggested name gets a grade-and-class prefix: grade 3, class 2 gives "3年2組_"
        ' followed by the file name.
        Dim strSaveTxtFile As String = strSaveTxtPath & strFileName

        ' Returns the chosen full path; an empty result is treated as a cancel just below.
        strSaveFilePath = ComShare.clsUtil.ExcelSaveFileDialog(Me, strFolderPath, strSaveTxtFile)

        ' Returning here writes nothing and skips the completion message.
        If String.IsNullOrEmpty(strSaveFilePath) = True Then
            Return
        End If

        ' Every later XlsCreator1 write goes to the book opened at the chosen path; the Catch
        ' below closes it if layout fails.
        XlsCreator1.OpenBook(strSaveFilePath, String.Empty)

        Try
        With XlsCreator1
            ' The sheet name is "N 年 K 組". The automation phase looks the sheet up by this exact
            ' string, so the two must change together.
            .SheetName = C_CL.D_CL_INFO.Nen.ToString() & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"    'シート名指定

            ' O1 repeats the grade/class text, and T1 marks the sheet as the annual view.
            XlsCreator1.Cell("O1").Value = C_CL.D_CL_INFO.Nen.ToString() & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"

            XlsCreator1.Cell("T1").Value = "年　間"

            ' In 児童情報 mode the output date goes in the top-right header cell; the record modes put
            ' it below the table instead.
            If _ExecMode = 起動モード.児童情報 Then
                XlsCreator1.Cell("AT1").Value = "出力日：" & DateTime.Now.ToString("yyyy/MM/dd")
            End If

            '学期名
            For Each ADO_Kikan As ComSys.SY_GAKI In DBGlobal.G_SY.L_SY_GAKI.FindList(DBGlobal.G_TC.D_TC_INFO.Gakisei)
                ' Row 4 holds term labels in 11 four-column groups starting at column 3: term 1, 2
                ' and 3 names, then the year. For example, term 2 fills columns 4, 8, … 44. Terms
                ' other than 1–3 are ignored.
                Select Case ADO_Kikan.Gaki
                    Case 1
                        For intRow As Integer = 3 To 43 Step 4

                            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(4, intRow)).Value = ADO_Kikan.NmGakiOmit1
                        Next
                    Case 2
                        For intRow As Integer = 4 To 44 Step 4

                            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(4, intRow)).Value = ADO_Kikan.NmGakiOmit1
                        Next
                    Case 3
                        For intRow As Integer = 5 To 45 Step 4

                            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(4, intRow)).Value = ADO_Kikan.NmGakiOmit1
                        Next
                End Select
            Next

            ' The fourth column of each group (6, 10, … 46) always gets the year label, whatever
            ' terms are configured.
            For intRow As Integer = 6 To 46 Step 4

                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(4, intRow)).Value = "年"
            Next
            '行動の記録連携
            If _ExecMode = 起動モード.校務支援連携_指導要録 Then

                ' In linked mode row 3 gets ten item headings from the linked print setting, one
                ' per group. Value(1) lands in column 3 and Value(10) in column 39; the totals
                ' group at column 43 gets no heading.
                Dim DefaultRecord2 As ComTeacher.TC_PRINT_DEFAULT
                DefaultRecord2 = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_PrintSetteiKodo")

                Dim intCol As Integer
                intCol = 3
                ' intRow is the heading index into Value, while intCol is the sheet column, which
                ' advances by the group width of 4.
                For intRow As Integer = 1 To 10
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(3, intCol)).Value = DefaultRecord2.Value(intRow)
                    intCol = intCol + 4
                Next
            End If

            ' Student rows start at row 5, directly under the four header rows. The totals row is
            ' dt.Rows.Count + 5, so 30 students fill rows 5–34 and the totals go in row 35.
            Dim intRowIndex As Integer = 5
            Dim intRowEnd As Integer = dt.Rows.Count + 5

            ' Borders cover all student rows plus the totals row across columns 1–46: Ltc box-type
            ' hair lines first, then a thin outer Box over the same range.
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(5, 1, intRowEnd, 46)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.Ltc, AdvanceSoftware.ExcelCreator.BorderStyle.Hair, xlColor.Black)
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(5, 1, intRowEnd, 46)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.Box, AdvanceSoftware.ExcelCreator.BorderStyle.Thin, xlColor.Black)

            For Each dr As DataRow In dt.Rows
                ' MeiboNo is converted so it is stored as a number. A non-numeric value throws,
                ' and the Catch below then closes the book unsaved.
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 1)).Value = Convert.ToInt32(dr("MeiboNo").ToString())                                               'A
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 2)).Value = dr("JidoNm").ToString()                                                                  'B
                ' Columns 3–42 hold ten items in four-column groups in the order _1, _2, _3, _9,
                ' lining up with the term/year groups in row 4.
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 3)).Value = dr("Koudou1_1").ToString()    '年間学習計画 (_01)                                                          'C
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 4)).Value = dr("Koudou1_2").ToString()    '年間学習計画 (_02)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 5)).Value = dr("Koudou1_3").ToString()    '年間学習計画 (_03)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 6)).Value = dr("Koudou1_9").ToString() '行動の評価（01）
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 7)).Value = dr("Koudou2_1").ToString()    '年間学習計画 (_01)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 8)).Value = dr("Koudou2_2").ToString()    '年間学習計画 (_02)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 9)).Value = dr("Koudou2_3").ToString()    '年間学習計画 (_03)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 10)).Value = dr("Koudou2_9").ToString() '行動の評価（01）
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 11)).Value = dr("Koudou3_1").ToString()    '年間学習計画 (_01)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 12)).Value = dr("Koudou3_2").ToString()    '年間学習計画 (_02)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 13)).Value = dr("Koudou3_3").ToString()    '年間学習計画 (_03)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 14)).Value = dr("Koudou3_9").ToString() '行動の評価（01）
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 15)).Value = dr("Koudou4_1").ToString()    '年間学習計画 (_01)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 16)).Value = dr("Koudou4_2").ToString()    '年間学習計画 (_02)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 17)).Value = dr("Koudou4_3").ToString()    '年間学習計画 (_03)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 18)).Value = dr("Koudou4_9").ToString() '行動の評価（01）
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 19)).Value = dr("Koudou5_1").ToString()    '年間学習計画 (_01)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 20)).Value = dr("Koudou5_2").ToString()    '年間学習計画 (_02)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 21)).Value = dr("Koudou5_3").ToString()    '年間学習計画 (_03)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 22)).Value = dr("Koudou5_9").ToString() '行動の評価（01）
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 23)).Value = dr("Koudou6_1").ToString()    '年間学習計画 (_01)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 24)).Value = dr("Koudou6_2").ToString()    '年間学習計画 (_02)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 25)).Value = dr("Koudou6_3").ToString()    '年間学習計画 (_03)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 26)).Value = dr("Koudou6_9").ToString() '行動の評価（01）
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 27)).Value = dr("Koudou7_1").ToString()    '年間学習計画 (_01)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 28)).Value = dr("Koudou7_2").ToString()    '年間学習計画 (_02)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 29)).Value = dr("Koudou7_3").ToString()    '年間学習計画 (_03)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 30)).Value = dr("Koudou7_9").ToString() '行動の評価（01）
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 31)).Value = dr("Koudou8_1").ToString()    '年間学習計画 (_01)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 32)).Value = dr("Koudou8_2").ToString()    '年間学習計画 (_02)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 33)).Value = dr("Koudou8_3").ToString()    '年間学習計画 (_03)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 34)).Value = dr("Koudou8_9").ToString() '行動の評価（01）
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 35)).Value = dr("Koudou9_1").ToString()    '年間学習計画 (_01)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 36)).Value = dr("Koudou9_2").ToString()    '年間学習計画 (_02)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 37)).Value = dr("Koudou9_3").ToString()    '年間学習計画 (_03)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 38)).Value = dr("Koudou9_9").ToString() '行動の評価（01）
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 39)).Value = dr("Koudou10_1").ToString()    '年間学習計画 (_01)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 40)).Value = dr("Koudou10_2").ToString()    '年間学習計画 (_02)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 41)).Value = dr("Koudou10_3").ToString()    '年間学習計画 (_03)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 42)).Value = dr("Koudou10_9").ToString() '行動の評価（01）
                ' The Sum columns 43–46 form the last group and are the only right-aligned cells
                ' in each student row.
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 43)).Value = dr("KoudouSum_1").ToString()    '年間学習計画 (_01)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 44)).Value = dr("KoudouSum_2").ToString()    '年間学習計画 (_02)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 45)).Value = dr("KoudouSum_3").ToString()    '年間学習計画 (_03)
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 46)).Value = dr("KoudouSum_9").ToString() '行動の評価（01）

                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 43)).Attr.HorizontalAlignment = HorizontalAlignment.right_Just
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 44)).Attr.HorizontalAlignment = HorizontalAlignment.right_Just
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 45)).Attr.HorizontalAlignment = HorizontalAlignment.right_Just
                XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 46)).Attr.HorizontalAlignment = HorizontalAlignment.right_Just

                ' Draws a thin line under every fifth student. Row 9 gives (9 - 4) Mod 5 = 0, so
                ' lines fall under rows 9, 14, 19 and so on.
                If (intRowIndex - 4) Mod 5 = 0 Then
                    XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex, 1, intRowIndex, 46)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, xlColor.Black)
                End If
                ' After the loop, intRowIndex equals intRowEnd; the date placement further down
                ' depends on this.
                intRowIndex = intRowIndex + 1

            Next

            ' Closes off the last student row with a thin line, whether or not it fell on a
            ' fifth-student boundary.
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowIndex - 1, 1, intRowIndex - 1, 46)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, xlColor.Black)

            '集計行
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 1)).Value = "合計"
            ' The "合計" label spans A:B, the number and name columns.
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 1)).Attr.HorizontalAlignment = HorizontalAlignment.left_Just
            XlsCreator1.Cell("A" & intRowEnd & ":B" & intRowEnd).Attr.MergeCells = True

            ' Class totals are read only from the first DataTable row, so the query must supply
            ' the ClassKoudou columns there. An empty table throws at this line, and the book is
            ' then closed unsaved.
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 3)).Value = dt.Rows(0).Item("ClassKoudou1_1").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 4)).Value = dt.Rows(0).Item("ClassKoudou1_2").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 5)).Value = dt.Rows(0).Item("ClassKoudou1_3").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 6)).Value = dt.Rows(0).Item("ClassKoudou1_9").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 7)).Value = dt.Rows(0).Item("ClassKoudou2_1").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 8)).Value = dt.Rows(0).Item("ClassKoudou2_2").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 9)).Value = dt.Rows(0).Item("ClassKoudou2_3").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 10)).Value = dt.Rows(0).Item("ClassKoudou2_9").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 11)).Value = dt.Rows(0).Item("ClassKoudou3_1").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 12)).Value = dt.Rows(0).Item("ClassKoudou3_2").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 13)).Value = dt.Rows(0).Item("ClassKoudou3_3").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 14)).Value = dt.Rows(0).Item("ClassKoudou3_9").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 15)).Value = dt.Rows(0).Item("ClassKoudou4_1").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 16)).Value = dt.Rows(0).Item("ClassKoudou4_2").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 17)).Value = dt.Rows(0).Item("ClassKoudou4_3").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 18)).Value = dt.Rows(0).Item("ClassKoudou4_9").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 19)).Value = dt.Rows(0).Item("ClassKoudou5_1").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 20)).Value = dt.Rows(0).Item("ClassKoudou5_2").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 21)).Value = dt.Rows(0).Item("ClassKoudou5_3").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 22)).Value = dt.Rows(0).Item("ClassKoudou5_9").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 23)).Value = dt.Rows(0).Item("ClassKoudou6_1").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 24)).Value = dt.Rows(0).Item("ClassKoudou6_2").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 25)).Value = dt.Rows(0).Item("ClassKoudou6_3").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 26)).Value = dt.Rows(0).Item("ClassKoudou6_9").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 27)).Value = dt.Rows(0).Item("ClassKoudou7_1").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 28)).Value = dt.Rows(0).Item("ClassKoudou7_2").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 29)).Value = dt.Rows(0).Item("ClassKoudou7_3").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 30)).Value = dt.Rows(0).Item("ClassKoudou7_9").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 31)).Value = dt.Rows(0).Item("ClassKoudou8_1").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 32)).Value = dt.Rows(0).Item("ClassKoudou8_2").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 33)).Value = dt.Rows(0).Item("ClassKoudou8_3").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 34)).Value = dt.Rows(0).Item("ClassKoudou8_9").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 35)).Value = dt.Rows(0).Item("ClassKoudou9_1").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 36)).Value = dt.Rows(0).Item("ClassKoudou9_2").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 37)).Value = dt.Rows(0).Item("ClassKoudou9_3").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 38)).Value = dt.Rows(0).Item("ClassKoudou9_9").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 39)).Value = dt.Rows(0).Item("ClassKoudou10_1").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 40)).Value = dt.Rows(0).Item("ClassKoudou10_2").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 41)).Value = dt.Rows(0).Item("ClassKoudou10_3").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 42)).Value = dt.Rows(0).Item("ClassKoudou10_9").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 43)).Value = dt.Rows(0).Item("ClassKoudouSum_1").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 44)).Value = dt.Rows(0).Item("ClassKoudouSum_2").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 45)).Value = dt.Rows(0).Item("ClassKoudouSum_3").ToString
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 46)).Value = dt.Rows(0).Item("ClassKoudouSum_9").ToString

            ' The totals-group cells in the totals row are right-aligned, the same as in the
            ' student rows.
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 43)).Attr.HorizontalAlignment = HorizontalAlignment.right_Just
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 44)).Attr.HorizontalAlignment = HorizontalAlignment.right_Just
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 45)).Attr.HorizontalAlignment = HorizontalAlignment.right_Just
            XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(intRowEnd, 46)).Attr.HorizontalAlignment = HorizontalAlignment.right_Just

            ' Thin right-hand lines after column B and after AP (column 42) run from row 5 through
            ' the totals row. They separate the name area from the items, and the ten items from
            ' the totals group.
            XlsCreator1.Cell("B" & 5 & ":B" & intRowEnd).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, xlColor.Black)
            XlsCreator1.Cell("AP" & 5 & ":AP" & intRowEnd).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, xlColor.Black)

            ' The record modes put the output date one row below the totals row (intRowIndex + 1),
            ' formatted yyyy/MM/dd with zero-padded month and day.
            If _ExecMode = 起動モード.指導要録 OrElse _ExecMode = 起動モード.校務支援連携_指導要録 Then

                XlsCreator1.Cell("AT" & (intRowIndex + 1).ToString()).Value = "出力日:" & _
                                    String.Format("{0}/{1}/{2}", Now.Year, Now.Month.ToString().PadLeft(2, "0"c), Now.Day.ToString().PadLeft(2, "0"c))

                XlsCreator1.Cell("AT" & (intRowIndex + 1).ToString()).Attr.FontPoint = 11
                XlsCreator1.Cell("AT" & (intRowIndex + 1).ToString()).Attr.FontStyle = FontStyle.Bold
                XlsCreator1.Cell("AT" & (intRowIndex + 1).ToString()).Attr.HorizontalAlignment = HorizontalAlignment.right_Just
                ' Both the totals row and the date row get a height of 13.5.
                XlsCreator1.Cell("AT" & intRowIndex.ToString()).RowHeight = 13.5
                XlsCreator1.Cell("AT" & (intRowIndex + 1).ToString()).RowHeight = 13.5
                ' Stores the date column (AT = 46) so the automation phase can right-align the
                ' stamp boxes to it.
                _OutPutDateCol = 46

                If bln連携 = False Then
                    ' When the print default asks for stamp boxes (S01 > 0), a blank row is
                    ' inserted at the top and sized to KENIN_MARGIN_EX to make room for them,
                    ' shifting every written row down by one. S01 must convert to an integer.
                    If CInt(DefaultRecord.S01) > 0 Then
                        '行を挿入
                        XlsCreator1.RowInsert(0, 1)
                        XlsCreator1.Cell("B1").RowHeight = KENIN_MARGIN_EX
                    End If

                End If


            End If

        End With
        Catch
            ' Any failure during layout closes the book without saving and rethrows, so the
            ' completion message is not shown.
            XlsCreator1.CloseBook(False)
            Throw
        End Try

        ' Saves the finished book; the automation phase below reopens this saved file.
        XlsCreator1.CloseBook(True)

        ' Stamp boxes are added only for non-linked output in the record modes. In 児童情報 mode
        ' DefaultRecord is Nothing, so this block is skipped.
        If bln連携 = False AndAlso DefaultRecord IsNot Nothing Then

            If CInt(DefaultRecord.S01) > 0 Then
                ' Process ID lists taken before and after starting Excel let EndProcess in the
                ' Finally target only the instance started here.
                Dim ProcessId As List(Of Integer) = Nothing

                Dim ProcessIdAfter As List(Of Integer) = Nothing

                ' Each COM object is held in its own variable so the Finally can release them one
                ' by one.
                Dim ExcelApp As Excel.Application = Nothing

                Dim ExcelBooks As Excel.Workbooks = Nothing
                Dim ExcelBook As Excel.Workbook = Nothing
                Dim ExcelSheets As Excel.Sheets = Nothing
                Dim ExcelSheet As Excel.Worksheet = Nothing
                Dim ExcelCells As Excel.Range = Nothing

                Try


                    ' The snapshots are taken immediately around creating the Excel instance, so
                    ' the difference between them is just the new process.
                    ProcessId = ComShare.clsExcel.GetProcessIdList()

                    ' エクセル アプリケーション起動
                    ExcelApp = New Excel.Application()
                    '前後にエクセルのプロセスIDを取得し、前にないものを後から取得すれば、起動したプロセスもわかっちゃうもんね……。
                    ProcessIdAfter = ComShare.clsExcel.GetProcessIdList()


                    ' オブジェクト作成
                    ExcelBooks = ExcelApp.Workbooks
                    ' Opens the file that CloseBook(True) saved above.
                    ExcelBook = ExcelBooks.Open(strSaveFilePath)
                    ExcelSheets = ExcelBook.Worksheets
                    ' Screen updating is off while the shapes are added and is restored after the
                    ' save.
                    ExcelApp.ScreenUpdating = False
                    ' Finds the sheet by the same "N 年 K 組" name set in the first phase; changing
                    ' the name in only one place breaks this lookup.
                    ExcelSheet = CType(ExcelSheets(C_CL.D_CL_INFO.Nen.ToString() + " 年 " + C_CL.D_CL_INFO.Kumi + " 組"), Excel.Worksheet)
                    ExcelCells = CType(ExcelSheet.Cells, Excel.Range)

                    Dim ExcelShapes As Excel.Shapes = Nothing

                    Dim ExcelShape As Excel.Shape = Nothing

                    Dim ExcelShapeTitle As Excel.Shape = Nothing

                    ' The starting x is the left of column 47, minus one box width, minus 1 point,
                    ' so the first box ends just inside the date column AT. For example, if column
                    ' 47 starts at 800 and the width is 50, the first box starts at 749.
                    Dim intX As Integer = CInt(CType(ExcelCells(1, _OutPutDateCol + 1), Excel.Range).Left.ToString()) - KENIN_WIDTH_EX - 1

                    ' Boxes are created from the highest index down while moving left, so box 1
                    ' ends up leftmost. With S01 = 3, the labels S04, S03 and S02 run from right
                    ' to left.
                    For index As Integer = CInt(DefaultRecord.S01) To 1 Step -1

                        ' Each stamp is a title textbox at KENIN_Y_EX with height
                        ' KENIN_T_HEIGHT_EX, plus a second textbox whose top is KENIN_T_HEIGHT_EX;
                        ' the second box is left without text.
                        ExcelShapeTitle = ExcelSheet.Shapes.AddTextbox(Office.MsoTextOrientation.msoTextOrientationHorizontal, intX, KENIN_Y_EX, KENIN_WIDTH_EX, KENIN_T_HEIGHT_EX)
                        ExcelShape = ExcelSheet.Shapes.AddTextbox(Office.MsoTextOrientation.msoTextOrientationHorizontal, intX, KENIN_T_HEIGHT_EX, KENIN_WIDTH_EX, KENIN_HEIGHT_EX)

                        Try

                            Dim ShowValue As String = String.Empty

                            ' Only indices 1–5 have labels (S02–S06). A larger S01 still creates
                            ' boxes, but their titles stay empty.
                            Select Case index

                                Case 1
                                    ShowValue = DefaultRecord.S02
                                Case 2
                                    ShowValue = DefaultRecord.S03
                                Case 3
                                    ShowValue = DefaultRecord.S04
                                Case 4
                                    ShowValue = DefaultRecord.S05
                                Case 5
                                    ShowValue = DefaultRecord.S06
                            End Select


                            ExcelShapeTitle.TextFrame.Characters().Text = ShowValue
                            ' The title uses 7-point ＭＳ ゴシック with no side margins, centred both
                            ' horizontally and vertically.
                            With ExcelShapeTitle.TextFrame.Characters().Font
                                .Name = "ＭＳ ゴシック"
                                .FontStyle = "標準"
                                .Size = 7
                            End With
                            ExcelShapeTitle.TextFrame.MarginLeft = 0
                            ExcelShapeTitle.TextFrame.MarginRight = 0

                            ExcelShapeTitle.TextFrame.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                            ExcelShapeTitle.TextFrame.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

                        Finally
                            ' Both shape references are released on every iteration, even when
                            ' setting the text fails.
                            If ExcelShapeTitle IsNot Nothing Then
                                If System.Runtime.InteropServices.Marshal.IsComObject(ExcelShapeTitle) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelShapeTitle)
                            End If
                            If ExcelShape IsNot Nothing Then
                                If System.Runtime.InteropServices.Marshal.IsComObject(ExcelShape) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelShape)
                            End If
                        End Try


                        ' Moves left by exactly one box width so neighbouring boxes touch.
                        intX = intX - KENIN_WIDTH_EX

                    Next


                    ' Repeats rows 2–5 on every printed page. These are the four header rows,
                    ' which now sit below the blank row inserted in the first phase. The book is
                    ' then saved over the same file.
                    ExcelSheet.PageSetup.PrintTitleRows = "$2:$5"

                    '上書き保存
                    ExcelBook.Save()

                    ' Restored only after a successful save; on failure the instance is still quit
                    ' in the Finally.
                    ExcelApp.ScreenUpdating = True

                Catch ex As Exception
                    'エラー発生時
                    Throw ex
                Finally
                    ' COMオブジェクト解放
                    If ExcelCells IsNot Nothing Then
                        ' COM references are released from the innermost object outward, ending
                        ' with the application.
                        If System.Runtime.InteropServices.Marshal.IsComObject(ExcelCells) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelCells)
                    End If
                    If ExcelSheet IsNot Nothing Then
                        If System.Runtime.InteropServices.Marshal.IsComObject(ExcelSheet) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelSheet)
                    End If
                    If ExcelSheets IsNot Nothing Then
                        If System.Runtime.InteropServices.Marshal.IsComObject(ExcelSheets) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelSheets)
                    End If
                    ' The book is closed without saving because the Save above already wrote it,
                    ' and a failed run should not be saved.
                    If ExcelBook IsNot Nothing Then
                        ' ブックを破棄
                        ExcelBook.Close(False)
                        If System.Runtime.InteropServices.Marshal.IsComObject(ExcelBook) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelBook)
                    End If
                    If ExcelBooks IsNot Nothing Then
                        If System.Runtime.InteropServices.Marshal.IsComObject(ExcelBooks) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelBooks)
                    End If
                    ' Quit and release come first; EndProcess then uses the before/after ID lists
                    ' to end the Excel process started here if it is still running.
                    If ExcelApp IsNot Nothing Then
                        ExcelApp.Quit()
                        If System.Runtime.InteropServices.Marshal.IsComObject(ExcelApp) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(ExcelApp)
                    End If

                    ComShare.clsExcel.EndProcess(ProcessId, ProcessIdAfter)

                End Try

            End If

        End If

        ' Reached only after a successful write: a cancel returns earlier, and errors propagate
        ' past this line.
        ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.メッセージ16)

    End Sub

#End Region

#End Region

End Class
