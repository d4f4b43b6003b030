' Writes a class's behavior-record table to an Excel workbook at a path chosen by the user, in two
' passes. The first pass fills the workbook through XlsCreator1: header cells, one row per student
' from the DataTable, a class total row and borders. The file name and header text depend on
' _ExecMode, G_Gaki and the link flag. When the print setting loaded in the 指導要録 modes asks for
' stamp boxes and the call is not linked, a second pass reopens the saved file through Excel
' interop to add labelled text boxes above the output-date column and set print title rows. That
' second pass relies on the top-row insert and _OutPutDateCol from the first pass.
Imports ComClass
Imports ComCl
Imports ComTeacher
Imports ComControl
Imports ComControl.ComSpreadSubEventArgs
Imports ComDB
Imports ComShare
Imports ComShare.GL.clsGlobal
Imports GrapeCity.Win.Input

Partial Public Class F_JIDOU_KATSUDOI
    Inherits ComHimaFormC

    '本様式（指導要録）
    '本様式（年間のみ）

#Region "Method"

    ''' <summary>
    ''' dt holds one row per student with MeiboNo, JidoNm, Koudou1 to Koudou10 and KoudouSum, plus
    ''' class totals in ClassKoudou1 to ClassKoudou10 and ClassKoudouSum; bln連携 switches to the
    ''' linked file names and skips the stamp-box pass.
    ''' </summary>
    Private Sub ProcExcelGaki(ByVal dt As DataTable, ByVal bln連携 As Boolean)

        Dim r As DataRow
        Dim ms_kinyu As TC_PRINT_DEFAULT = Nothing
        Dim FileName As String
        Dim OldFile As String
        Dim SaveFile As String

        ' Only the two 指導要録 modes load the KeninSido print setting; in every other mode ms_kinyu
        ' stays Nothing, which the stamp-box check after saving tests before reading S01.
        Select Case _ExecMode
            Case 起動モード.指導要録, 起動モード.校務支援連携_指導要録
                ms_kinyu = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("KeninSido")
        End Select

        Dim strPath As String = String.Empty
        FileName = String.Empty

        strPath = EXL_TMP_FILE_GAKI
        FileName = System.IO.Path.GetFileNameWithoutExtension(strPath) & ".xlsx"

        If G_Gaki = 9 Then
            FileName = System.IO.Path.GetFileNameWithoutExtension(EXL_NAME_NENKAN_ONLY) & ".xlsx"
        End If

        ' Linked output uses fixed names built from the term name, overriding both template-based
        ' names.
        If bln連携 Then
            If G_Gaki = 9 Then
                FileName = "【年間】行動の記録【指導要録】.xlsx"
            Else
                FileName = "【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki & "】行動の記録【指導要録】.xlsx"
            End If
        End If

        ' With Nen 3 and Kumi 2 this prefix is 3年2組_, so the suggested file name becomes 3年2組_
        ' followed by FileName.
        Dim preName As String = C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組_"

        OldFile = preName & FileName
        SaveFile = clsUtil.ExcelSaveFileDialog(Me, strPath, OldFile)
        ' An empty result means no file was chosen; then nothing is written and no message is
        ' shown.
        If Not String.IsNullOrEmpty(SaveFile) Then
            XlsCreator1.OpenBook(SaveFile, String.Empty)
            ' Any failure while filling closes the book without saving and rethrows, so
            ' XlsCreator1 keeps no half-filled workbook.
            Try
            ' This sheet name is looked up again verbatim in the interop pass, so both strings
            ' must stay identical.
            XlsCreator1.SheetName = C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"
            XlsCreator1.Cell("F1").Value = C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"

            If G_Gaki <> 9 Then
                XlsCreator1.Cell("H1").Value = DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki
            Else
                XlsCreator1.Cell("H1").Value = "年　間"
            End If

            If _ExecMode = 起動モード.児童情報 Then
                XlsCreator1.Cell("M1").Value = "出力日：" & Date.Now.ToString("yyyy/MM/dd")
            End If

            If _ExecMode = 起動モード.校務支援連携_指導要録 Then
                'タイトル設定
                Dim ms_syuke As TC_PRINT_DEFAULT = Nothing
                ms_syuke = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_PrintSetteiKodo")

                ' Row 3, columns C to L, receives the ten column titles Value(1) to Value(10) from
                ' the F_PrintSetteiKodo setting, lining up with the Koudou1 to Koudou10 columns
                ' below.
                For i As Integer = 1 To 10
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, i + 2)).Value = ms_syuke.Value(i)
                Next


            End If

            Dim StartRow As Integer
            Dim EndRow As Integer

            StartRow = 5
            ' Data rows start at row 5 and one extra row follows for totals: with 30 students they
            ' fill rows 5 to 34 and EndRow is 35.
            EndRow = dt.Rows.Count + 5
            ' Hair lines form the grid inside the block from column A of row 5 to column M of
            ' EndRow, then a thin frame is drawn around it.
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(5, 1, EndRow, 13)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.Ltc, AdvanceSoftware.ExcelCreator.BorderStyle.Hair, AdvanceSoftware.ExcelCreator.xlColor.Black)
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(5, 1, EndRow, 13)).Attr.Box(AdvanceSoftware.ExcelCreator.BoxType.Box, AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)

            '明細部分出力
            Dim intRowCount As Integer = 5
            For Each r In dt.Rows

                ' Convert.ToInt32 writes the roster number as a number rather than text; a
                ' non-numeric MeiboNo throws and lands in the Catch that discards the book.
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRowCount, 1)).Value = Convert.ToInt32(r("MeiboNo").ToString)
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRowCount, 2)).Value = r("JidoNm").ToString
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRowCount, 3)).Value = r("Koudou1").ToString
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRowCount, 4)).Value = r("Koudou2").ToString
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRowCount, 5)).Value = r("Koudou3").ToString
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRowCount, 6)).Value = r("Koudou4").ToString
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRowCount, 7)).Value = r("Koudou5").ToString
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRowCount, 8)).Value = r("Koudou6").ToString
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRowCount, 9)).Value = r("Koudou7").ToString
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRowCount, 10)).Value = r("Koudou8").ToString
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRowCount, 11)).Value = r("Koudou9").ToString
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRowCount, 12)).Value = r("Koudou10").ToString
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRowCount, 13)).Value = r("KoudouSum").ToString
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRowCount, 13)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.Center

                '5行毎に罫線：
                If (intRowCount - 4) Mod 5 = 0 Then
                    ' (intRowCount - 4) Mod 5 is 0 at rows 9, 14, 19 and so on, so a thin line
                    ' closes each group of five students.
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRowCount, 1, intRowCount, 13)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)
                End If

                intRowCount = intRowCount + 1
            Next

            ' After the loop intRowCount equals EndRow, so this underlines the last student row
            ' and separates it from the total row even when the count is not a multiple of five.
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(intRowCount - 1, 1, intRowCount - 1, 13)).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)

            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(EndRow, 1)).Value = "合計"
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(EndRow, 1)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.DistributedEqual

            ' The 合計 label spans the number and name columns.
            XlsCreator1.Cell("A" & EndRow & ":" & "B" & EndRow).Attr.MergeCells = True

            ' Class totals are read from the first row only; an empty table fails here and the
            ' book is discarded.
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(EndRow, 3)).Value = dt.Rows(0)("ClassKoudou1").ToString
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(EndRow, 4)).Value = dt.Rows(0)("ClassKoudou2").ToString
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(EndRow, 5)).Value = dt.Rows(0)("ClassKoudou3").ToString
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(EndRow, 6)).Value = dt.Rows(0)("ClassKoudou4").ToString
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(EndRow, 7)).Value = dt.Rows(0)("ClassKoudou5").ToString
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(EndRow, 8)).Value = dt.Rows(0)("ClassKoudou6").ToString
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(EndRow, 9)).Value = dt.Rows(0)("ClassKoudou7").ToString
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(EndRow, 10)).Value = dt.Rows(0)("ClassKoudou8").ToString
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(EndRow, 11)).Value = dt.Rows(0)("ClassKoudou9").ToString
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(EndRow, 12)).Value = dt.Rows(0)("ClassKoudou10").ToString
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(EndRow, 13)).Value = dt.Rows(0)("ClassKoudouSum").ToString
            XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(EndRow, 13)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.Center

            ' Thin verticals after column B and column L set the names and the sum column apart
            ' from the ten item columns.
            XlsCreator1.Cell("B" & 5 & ":" & "B" & EndRow).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)
            XlsCreator1.Cell("L" & 5 & ":" & "L" & EndRow).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)

            If (_ExecMode = 起動モード.指導要録) OrElse (_ExecMode = 起動モード.校務支援連携_指導要録) Then
                ' The date goes in column M one row below the total row, as year/MM/DD with
                ' zero-padded month and day.
                XlsCreator1.Cell("M" & (intRowCount + 1).ToString).Value = "出力日:" & String.Format("{0}/{1}/{2}", Now.Year, Now.Month.ToString.PadLeft(2, "0"c), Now.Day.ToString.PadLeft(2, "0"c))
                XlsCreator1.Cell("M" & (intRowCount + 1).ToString).Attr.FontPoint = 11
                XlsCreator1.Cell("M" & (intRowCount + 1).ToString).Attr.FontStyle = AdvanceSoftware.ExcelCreator.FontStyle.Bold
                XlsCreator1.Cell("M" & (intRowCount + 1).ToString).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.Center

                XlsCreator1.Cell("M" & intRowCount.ToString).RowHeight = 13.5
                XlsCreator1.Cell("M" & (intRowCount + 1).ToString).RowHeight = 13.5

                ' Column M is recorded so the interop pass can align the stamp boxes to its right
                ' edge.
                _OutPutDateCol = 13

                If bln連携 = False Then
                    If CInt(ms_kinyu.S01) > 0 Then

                        ' S01 is the number of stamp boxes; inserting one row at the top pushes
                        ' the header down to leave room for them, which is why the print titles
                        ' later become rows 2 to 4.
                        XlsCreator1.RowInsert(0, 1)
                        XlsCreator1.Cell("B1").RowHeight = KENIN_MARGIN_EX

                    End If
                End If
            End If

            Catch
                XlsCreator1.CloseBook(False)
                Throw
            End Try
            ' The book must be saved here because the interop pass reopens SaveFile from disk.
            XlsCreator1.CloseBook(True)

            If bln連携 = False Then
                ' This repeats the condition of the row insert, plus a Nothing check, so boxes are
                ' added only when the margin row exists.
                If ms_kinyu IsNot Nothing AndAlso CInt(ms_kinyu.S01) > 0 Then

                    Dim xlsApp As Excel.Application = Nothing
                    Dim xlsBooks As Excel.Workbooks = Nothing
                    Dim xlsBook As Excel.Workbook = Nothing
                    Dim xlsSheets As Excel.Sheets = Nothing
                    Dim xlsSheet As Excel.Worksheet = Nothing
                    Dim xlsRange As Excel.Range = Nothing

                    Dim listXlP2 As ArrayList = Nothing
                    Dim listXlP As ArrayList = Nothing

                    ' Process ID lists are taken before and after creating Excel.Application and
                    ' handed to clsExcel.EndProcess in the Finally.
                    Try

                        '############################################
                        'Excel起動前に、プロセスIDを一覧取得
                        '############################################
                        listXlP2 = clsExcel.GetProcessIdList()

                        'Excelファイルを開く
                        xlsApp = New Excel.Application()

                        '############################################
                        'Excel起動後に、プロセスIDを一覧取得し
                        '起動前と起動後で、差分を割り出す
                        '############################################
                        listXlP = clsExcel.GetProcessIdList()

                        xlsBooks = xlsApp.Workbooks
                        xlsBook = xlsBooks.Open(SaveFile)

                        xlsSheets = xlsBook.Worksheets

                        ' Screen updates stay off while shapes are added and are turned back on
                        ' after the save.
                        xlsApp.ScreenUpdating = False

                        xlsSheet = CType(xlsSheets(C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"), Excel.Worksheet)

                        xlsRange = xlsSheet.Cells

                        Dim PointWidth As Integer = 0
                        Dim xlShapeText1 As Excel.Shape
                        Dim xlShapeText2 As Excel.Shape
                        Dim InsText As String
                        Const height As Integer = 16

                        ' The left edge of column N is the right edge of column M; subtracting one
                        ' box width and 1 point places the first box flush against that edge.
                        PointWidth = CInt(CType(xlsRange(1, _OutPutDateCol + 1), Excel.Range).Left.ToString) - KENIN_WIDTH_EX - 1

                        ' Boxes are laid out right to left while i counts down, so with S01 = 3
                        ' the first box (S04) lands rightmost and the last (S02) leftmost, reading
                        ' S02, S03, S04 from left to right.
                        For i As Integer = CInt(ms_kinyu.S01) To 1 Step -1

                            ' The upper box holds the label at KENIN_Y_EX and is 16 points tall;
                            ' the lower box starts at 16 points, is 48 points tall and gets no
                            ' text.
                            xlShapeText1 = xlsSheet.Shapes.AddTextbox(Office.MsoTextOrientation.msoTextOrientationHorizontal, PointWidth, KENIN_Y_EX, KENIN_WIDTH_EX, height)
                            xlShapeText2 = xlsSheet.Shapes.AddTextbox(Office.MsoTextOrientation.msoTextOrientationHorizontal, PointWidth, height, KENIN_WIDTH_EX, height + 16 * 2)

                            Try
                                InsText = String.Empty
                                ' Only i from 1 to 5 map to S02 to S06; for a larger S01 the extra
                                ' boxes get empty labels.
                                Select Case i
                                    Case 1
                                        InsText = ms_kinyu.S02

                                    Case 2
                                        InsText = ms_kinyu.S03

                                    Case 3
                                        InsText = ms_kinyu.S04

                                    Case 4
                                        InsText = ms_kinyu.S05

                                    Case 5
                                        InsText = ms_kinyu.S06


                                End Select

                                xlShapeText1.TextFrame.Characters.Text = InsText
                                With xlShapeText1.TextFrame.Characters.Font
                                    .Name = "ＭＳ ゴシック"
                                    .FontStyle = "標準"
                                    .Size = 7
                                End With

                                xlShapeText1.TextFrame.MarginLeft = 0
                                xlShapeText1.TextFrame.MarginRight = 0
                                xlShapeText1.TextFrame.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                                xlShapeText1.TextFrame.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

                            Finally
                                ' Each shape's COM reference is released on every iteration so
                                ' Excel can exit once the workbook closes.
                                If xlShapeText1 IsNot Nothing Then
                                    If System.Runtime.InteropServices.Marshal.IsComObject(xlShapeText1) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlShapeText1)
                                End If
                                If xlShapeText2 IsNot Nothing Then
                                    If System.Runtime.InteropServices.Marshal.IsComObject(xlShapeText2) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlShapeText2)
                                End If
                            End Try

                            ' The next box goes one box width further left.
                            PointWidth = PointWidth - KENIN_WIDTH_EX

                        Next

                        ' After the top-row insert, rows 2 to 4 hold the header, and they repeat
                        ' on every printed page.
                        xlsSheet.PageSetup.PrintTitleRows = "$2:$4"

                        '上書き保存します。
                        xlsBook.Save()
                        xlsApp.ScreenUpdating = True

                    Catch ex As Exception
                        Throw ex
                    Finally
                        ' References are released from the innermost object outward; the book
                        ' closes without saving because it was already saved, and then Excel is
                        ' quit.
                        If xlsRange IsNot Nothing Then
                            If System.Runtime.InteropServices.Marshal.IsComObject(xlsRange) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlsRange)
                        End If
                        If xlsSheet IsNot Nothing Then
                            If System.Runtime.InteropServices.Marshal.IsComObject(xlsSheet) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlsSheet)
                        End If
                        If xlsSheets IsNot Nothing Then
                            If System.Runtime.InteropServices.Marshal.IsComObject(xlsSheets) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlsSheets)
                        End If
                        If xlsBook IsNot Nothing Then
                            xlsBook.Close(False)
                            If System.Runtime.InteropServices.Marshal.IsComObject(xlsBook) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlsBook)
                        End If
                        If xlsBooks IsNot Nothing Then
                            If System.Runtime.InteropServices.Marshal.IsComObject(xlsBooks) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlsBooks)
                        End If
                        If xlsApp IsNot Nothing Then
                            xlsApp.Quit()
                            If System.Runtime.InteropServices.Marshal.IsComObject(xlsApp) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlsApp)
                        End If

                        ' Both process snapshots are passed so the Excel instance started above
                        ' can be ended even if Quit and the releases leave it running.
                        clsExcel.EndProcess(listXlP2, listXlP)

                    End Try

                End If

            End If

            ' Shown only after a file was saved.
            Call ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.メッセージ16)
        End If

    End Sub

#End Region

End Class
