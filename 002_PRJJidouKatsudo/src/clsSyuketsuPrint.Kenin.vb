' Produces a class's attendance records in two forms: a monthly Excel workbook and a per-term
' FpSpread printout with a print dialog. OutPutMonthBkoExcel writes a workbook through
' XlsCreator1, filling rows from live per-student month sums or from a supplied DataTable. When
' the S09 setting is "1", it saves the book and then calls ProcExcelKenin, which reopens the same
' file in Excel over COM and adds text boxes to the left of the output-date column. GakiMonthPrint
' fills _FpSpread through PrintSpreadSet and PrintJidoSet, then opens ComPrintSettei. While that
' dialog is open, ComPrintSettei_RequestHeaderFooterString supplies its header and footer. The
' _TC_PRINT_DEFAULT flags S07, S08 and S09 decide which columns and extras appear, and
' _OutPutDateCol carries the date column's position from the first Excel step to the second.
Option Strict Off
Option Explicit On

Imports ComClass
Imports ComSpread

Partial Public Class clsSyuketsuPrint

#Region "メンバー変数"

#End Region

#Region "内部データ"

#End Region

#Region "Excel"
    ''' <summary>
    ''' Data rows start at row 5 of the book opened at the chosen path. When dt is Nothing,
    ''' prmMonthVal picks the month summed for each student; otherwise dt supplies every row and
    ''' prmMonthVal is used by neither branch.
    ''' </summary>
    Public Sub OutPutMonthBkoExcel(ByVal prmMonthVal As Integer, ByVal dt As DataTable)
        Dim SaveFileName As String
        Dim SaveFilePath As String

        SaveFileName = String.Empty
        SaveFilePath = String.Empty

        SaveFileName = "出欠簿備考.xlsx"
        SaveFilePath = _PrintMonthNm & "出席簿.xlsx"

        ' The prefix is joined to the default file name, so for Nen 3 and Kumi 2 the dialog
        ' proposes "3年2組_" & _PrintMonthNm & "出席簿.xlsx".
        Dim Nencls As String = Me.C_CL.D_CL_INFO.Nen & "年" & Me.C_CL.D_CL_INFO.Kumi & "組" & "_"

        SaveFilePath = Nencls & SaveFilePath

        '保存ダイアログ
        SaveFilePath = ComShare.clsUtil.ExcelSaveFileDialog(Me.frmObj, SaveFileName, SaveFilePath)

        ' A cancelled dialog returns an empty path, so nothing is written and the completion
        ' message is not shown.
        If (String.IsNullOrEmpty(SaveFilePath)) Then Exit Sub

        ' The book is opened before the Try, so a failure in OpenBook propagates without
        ' CloseBook; failures after it are caught below.
        Me.XlsCreator1.OpenBook(SaveFilePath, String.Empty)
        ' Declared outside the Try because it is read after CloseBook; it stays Nothing unless S09
        ' is "1".
        Dim tcPrintKenin As ComTeacher.TC_PRINT_DEFAULT = Nothing
        Try

        ' ProcExcelKenin looks this sheet up by the same "N 年 K 組" string, spaces included, so the
        ' two formats must stay identical.
        Me.XlsCreator1.SheetName = Me.C_CL.D_CL_INFO.Nen.ToString & " 年 " & Me.C_CL.D_CL_INFO.Kumi & " 組"

        ' Without remarks (S07 not "1"), two columns starting at index 12 are removed and the
        ' widths of M and N are reset for the columns that move into place.
        If Me._TC_PRINT_DEFAULT.S07 <> "1" Then  '通知表設定 S07 備考
            Me.XlsCreator1.ColumnDelete(12, 2)
            Me.XlsCreator1.Cell("M1").ColWidth = 32
            Me.XlsCreator1.Cell("N1").ColWidth = 18
        End If


        '設定値
        Dim outRow As Integer

        'データ出力
        outRow = 5
        Dim jdbase As JD_BASE
        Dim jdbase_sum As JD_SYUSSEKI_D
        Dim jd_info_m As JD_INFO_M
        ' The live branch reads each student in C_CL.L_JD_BASE order and gets that student's
        ' totals for the month from GetJidoMonthSum, using P_OutputGaki.
        If dt Is Nothing Then

            For Each jdbase In Me.C_CL.L_JD_BASE.LIST
                jdbase_sum = GetJidoMonthSum(Me.C_CL, jdbase.JidoId, prmMonthVal, Me.P_OutputGaki)
                Me.XlsCreator1.CellEx(outRow, "A") = jdbase.MeiboNo
                Me.XlsCreator1.CellEx(outRow, "B") = jdbase.Name

                Me.XlsCreator1.CellEx(outRow, "C") = jdbase_sum.Jnichi
                Me.XlsCreator1.CellEx(outRow, "D") = jdbase_sum.Teishi
                Me.XlsCreator1.CellEx(outRow, "E") = jdbase_sum.Kibiki
                Me.XlsCreator1.CellEx(outRow, "F") = jdbase_sum.YouSyuseki
                ' Column G is derived as Byouki + Jiko, e.g. 2 + 1 = 3; the DataTable branch reads
                ' a ready-made "Kesseki" column instead.
                Me.XlsCreator1.CellEx(outRow, "G") = jdbase_sum.Byouki + jdbase_sum.Jiko
                Me.XlsCreator1.CellEx(outRow, "H") = jdbase_sum.Byouki
                Me.XlsCreator1.CellEx(outRow, "I") = jdbase_sum.Jiko
                Me.XlsCreator1.CellEx(outRow, "J") = jdbase_sum.Syuseki
                Me.XlsCreator1.CellEx(outRow, "K") = jdbase_sum.Chikoku
                Me.XlsCreator1.CellEx(outRow, "L") = jdbase_sum.Soutai

                If Me._TC_PRINT_DEFAULT.S07 = "1" Then  '通知表設定 S07 備考

                    ' The remark comes from the L_JD_INFO_M entry found for this month and this
                    ' student.
                    jd_info_m = Me.C_CL.L_JD_INFO_M.FindData(prmMonthVal, jdbase.JidoId)
                    Me.XlsCreator1.CellEx(outRow, "M") = jd_info_m.Biko

                End If

                outRow = outRow + 1
            Next

        Else


            ' Each value is written as its ToString text. The table must provide MeiboNo, JidoNm,
            ' Jnichi, Teishi, Kibiki, YouSyuseki, Kesseki, Byouki, Jiko, Syuseki, Chikoku and
            ' Soutai, plus Biko when S07 is "1".
            For Each dataRow As DataRow In dt.Rows
                Me.XlsCreator1.Cell("A" + outRow.ToString()).Value = dataRow("MeiboNo").ToString()
                Me.XlsCreator1.Cell("B" + outRow.ToString()).Value = dataRow("JidoNm").ToString()
                Me.XlsCreator1.Cell("C" + outRow.ToString()).Value = dataRow("Jnichi").ToString()
                Me.XlsCreator1.Cell("D" + outRow.ToString()).Value = dataRow("Teishi").ToString()
                Me.XlsCreator1.Cell("E" + outRow.ToString()).Value = dataRow("Kibiki").ToString()
                Me.XlsCreator1.Cell("F" + outRow.ToString()).Value = dataRow("YouSyuseki").ToString()
                Me.XlsCreator1.Cell("G" + outRow.ToString()).Value = dataRow("Kesseki").ToString()
                Me.XlsCreator1.Cell("H" + outRow.ToString()).Value = dataRow("Byouki").ToString()
                Me.XlsCreator1.Cell("I" + outRow.ToString()).Value = dataRow("Jiko").ToString()
                Me.XlsCreator1.Cell("J" + outRow.ToString()).Value = dataRow("Syuseki").ToString()
                Me.XlsCreator1.Cell("K" + outRow.ToString()).Value = dataRow("Chikoku").ToString()
                Me.XlsCreator1.Cell("L" + outRow.ToString()).Value = dataRow("Soutai").ToString()

                If Me._TC_PRINT_DEFAULT.S07 = "1" Then  '通知表設定 S07 備考
                    Me.XlsCreator1.Cell("M" + outRow.ToString()).Value = dataRow("Biko").ToString()
                End If

                outRow = outRow + 1

            Next
        End If

        ' Draws the border under header row 4, across A:N when the remark columns were kept and
        ' A:L when they were deleted.
        If Me._TC_PRINT_DEFAULT.S07 = "1" Then  '通知表設定 S07 備考
            Me.XlsCreator1.Cell("A4:N4").Attr.LineBottom(CType(16777216, AdvanceSoftware.ExcelCreator.BorderStyle), CType(1879048200, AdvanceSoftware.ExcelCreator.xlColor))
        Else
            Me.XlsCreator1.Cell("A4:L4").Attr.LineBottom(CType(16777216, AdvanceSoftware.ExcelCreator.BorderStyle), CType(1879048200, AdvanceSoftware.ExcelCreator.xlColor))
        End If

        ' Rows up to 49 are kept for data. With 30 students outRow ends at 35, so RowDelete(34,
        ' 15) runs and the border goes under A34, the last written row. With more than 44 students
        ' outRow exceeds 49 and nothing is deleted.
        If outRow <= 49 Then
            Me.XlsCreator1.RowDelete(outRow - 1, 49 - (outRow - 1))
            If Me._TC_PRINT_DEFAULT.S07 = "1" Then  '通知表設定 S07 備考
                Me.XlsCreator1.Cell("A" & outRow - 1 & ":" & "N" & outRow - 1).Attr.LineBottom(CType(16777216, AdvanceSoftware.ExcelCreator.BorderStyle), CType(1879048200, AdvanceSoftware.ExcelCreator.xlColor))
            Else
                Me.XlsCreator1.Cell("A" & outRow - 1 & ":" & "L" & outRow - 1).Attr.LineBottom(CType(16777216, AdvanceSoftware.ExcelCreator.BorderStyle), CType(1879048200, AdvanceSoftware.ExcelCreator.xlColor))
            End If
        End If

        ' _OutPutDateCol records the date column's position; ProcExcelKenin places its boxes to
        ' the left of column _OutPutDateCol + 1.
        Me.XlsCreator1.Cell("N1").Value = "出力日：" & DateTime.Now.ToString("yyyy/MM/dd")


        Me.XlsCreator1.Cell("N1").Attr.HorizontalAlignment = CType(23, AdvanceSoftware.ExcelCreator.HorizontalAlignment)
        Me._OutPutDateCol = 14
        ' When S08 is not "1", two columns from index 7 are removed and a right border runs down
        ' column G from row 2 to the last data row. Because two columns before the date are gone,
        ' the date column becomes 12.
        If Me._TC_PRINT_DEFAULT.S08 <> "1" Then  '通知表設定 S08

            Me.XlsCreator1.ColumnDelete(7, 2)
            Me.XlsCreator1.Cell("G2" & ":" & "G" & (outRow - 1)).Attr.LineRight(CType(16777216, AdvanceSoftware.ExcelCreator.BorderStyle), CType(1879048200, AdvanceSoftware.ExcelCreator.xlColor))

            Me._OutPutDateCol = 12
        End If

        ' The titles are written after every column deletion, so A1 and E1 are final positions.
        Me.XlsCreator1.Cell("A1").Value = _PrintSheetNm & "　" & _PrintMonthNm
        Me.XlsCreator1.Cell("E1").Value = Me.PrintClassNm

        ' The settings object returned here feeds ProcExcelKenin, which reads S01 as the box count
        ' and S02 to S06 as the box texts.
        If Me._TC_PRINT_DEFAULT.S09 = "1" Then  '通知表設定 S09
            tcPrintKenin = ChangeSyuketsuBoKenin(Me._TC_PRINT_DEFAULT)
        End If

        ' With at least one box, a row of height KENIN_MARGIN_EX is inserted at the top to make
        ' room. A non-numeric S01 makes CInt throw, and the Catch then closes the book unsaved.
        If Not tcPrintKenin Is Nothing AndAlso CInt(tcPrintKenin.S01) > 0 Then
            Me.XlsCreator1.RowInsert(0, 1)
            Me.XlsCreator1.Cell(ComShare.clsUtil.ExlR1C1ToA1(1, 1)).RowHeight = Me.KENIN_MARGIN_EX
        End If
        Catch
            ' On any failure the book is closed without saving, and the bare Throw rethrows the
            ' original exception.
            Me.XlsCreator1.CloseBook(False)
            Throw
        End Try
        ' The book must be saved and closed here, because ProcExcelKenin reopens the same file
        ' through a separate Excel instance.
        Me.XlsCreator1.CloseBook(True)

        ' The call is made whenever settings exist; ProcExcelKenin itself returns early when S01
        ' is 0 or less.
        If Not tcPrintKenin Is Nothing Then
            ProcExcelKenin(SaveFilePath, tcPrintKenin)
        End If

        ComShare.MS.clsMsg.ShowMessage(Me.frmObj, ComShare.MS.clsMsg.メッセージID.ExcelOut)

    End Sub

    ''' <summary>
    ''' Opens the saved workbook in Excel and adds S01 pairs of text boxes from right to left,
    ''' ending just left of the column after the date. It then sets the print title rows and saves,
    ''' and the Finally always closes Excel and releases every COM object.
    ''' </summary>
    Public Sub ProcExcelKenin(ByVal SaveFilePath As String, ByVal TC_PRINT_KENIN As ComTeacher.TC_PRINT_DEFAULT)

        If CInt(TC_PRINT_KENIN.S01) <= 0 Then
            Exit Sub
        End If

        Dim xlApp As Excel.Application = Nothing
        Dim xlBooks As Excel.Workbooks = Nothing
        Dim xlBook As Excel.Workbook = Nothing
        Dim xlSheets As Excel.Sheets = Nothing
        Dim xlSheet As Excel.Worksheet = Nothing

        Dim xlCells As Excel.Range = Nothing
        Dim arPreProcess As ArrayList = Nothing
        Dim arProcess As ArrayList = Nothing

        Try

            ' The Excel process IDs are captured just before and just after starting Application,
            ' so EndProcess in the Finally gets both snapshots.
            arPreProcess = ComShare.clsExcel.GetProcessIdList()    'Excelプロセス確認

            xlApp = New Excel.Application()

            arProcess = ComShare.clsExcel.GetProcessIdList() 'Excelプロセス確認

            xlBooks = xlApp.Workbooks()
            xlBook = xlBooks.Open(SaveFilePath)
            xlSheets = xlBook.Worksheets
            xlApp.ScreenUpdating = False

            xlSheet = xlSheets.Item(Me.C_CL.D_CL_INFO.Nen.ToString & " 年 " & Me.C_CL.D_CL_INFO.Kumi & " 組")

            xlCells = xlSheet.Cells

            ' The first box's left edge is the left edge of column _OutPutDateCol + 1, minus one
            ' box width, minus 1. For example, a Left of 600 and a KENIN_WIDTH_EX of 40 give 559.
            Dim keninXex As Integer = CType(CType(xlCells(1, _OutPutDateCol + 1), Excel.Range).Left.ToString, Integer) - Me.KENIN_WIDTH_EX - 1

            Dim i As Integer
            Dim SetText As String
            ' Counts down so box S01 is placed rightmost, with each next box one KENIN_WIDTH_EX
            ' further left. With S01 = 3, the boxes start at 559, 519 and 479 and show S04, S03
            ' and S02.
            For i = CInt(TC_PRINT_KENIN.S01) To 1 Step -1

                ' shpe sits at KENIN_Y_EX and gets the text. shpe2 has its top at
                ' KENIN_T_HEIGHT_EX with height KENIN_HEIGHT_EX and is given no text.
                Dim shpe As Excel.Shape = xlSheet.Shapes.AddTextbox(Office.MsoTextOrientation.msoTextOrientationHorizontal, keninXex, Me.KENIN_Y_EX, Me.KENIN_WIDTH_EX, Me.KENIN_T_HEIGHT_EX)

                Dim shpe2 As Excel.Shape = xlSheet.Shapes.AddTextbox(Office.MsoTextOrientation.msoTextOrientationHorizontal, keninXex, Me.KENIN_T_HEIGHT_EX, Me.KENIN_WIDTH_EX, Me.KENIN_HEIGHT_EX)

                Try

                    SetText = String.Empty

                    ' Indexes 1 to 5 map to S02 to S06; any higher index leaves the text empty.
                    Select Case i
                        Case 1
                            SetText = TC_PRINT_KENIN.S02
                        Case 2
                            SetText = TC_PRINT_KENIN.S03
                        Case 3
                            SetText = TC_PRINT_KENIN.S04
                        Case 4
                            SetText = TC_PRINT_KENIN.S05
                        Case 5
                            SetText = TC_PRINT_KENIN.S06
                    End Select

                    shpe.TextFrame.Characters().Text = SetText
                    With shpe.TextFrame.Characters().Font
                        .Name = "ＭＳ ゴシック"
                        .FontStyle = "標準"
                        .Size = 7
                    End With

                    shpe.TextFrame.MarginLeft = 0
                    shpe.TextFrame.MarginRight = 0
                    shpe.TextFrame.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                    shpe.TextFrame.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter


                Finally
                    ' Each shape's COM wrapper is released on every pass, even when formatting
                    ' fails, so no references are left holding Excel open.
                    If (shpe IsNot Nothing) AndAlso System.Runtime.InteropServices.Marshal.IsComObject(shpe) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(shpe)
                    If (shpe2 IsNot Nothing) AndAlso System.Runtime.InteropServices.Marshal.IsComObject(shpe2) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(shpe2)
                End Try
                keninXex = keninXex - Me.KENIN_WIDTH_EX

            Next '    回数分繰り返し

            ' Rows 2 to 5 repeat at the top of every printed page.
            xlSheet.PageSetup.PrintTitleRows = "$2:$5"
            xlBook.Save()
            xlApp.ScreenUpdating = True

        Catch ex As Exception

            Throw ex

        Finally
            ' Objects are released child first. The book is closed without saving because it was
            ' saved above, and Excel is quit before EndProcess receives the two process snapshots.
            If (xlCells IsNot Nothing) AndAlso System.Runtime.InteropServices.Marshal.IsComObject(xlCells) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlCells)
            If (xlSheet IsNot Nothing) AndAlso System.Runtime.InteropServices.Marshal.IsComObject(xlSheet) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlSheet)
            If (xlSheets IsNot Nothing) AndAlso System.Runtime.InteropServices.Marshal.IsComObject(xlSheets) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlSheets)
            If (xlBook IsNot Nothing) Then 'オープンしたブックを閉じる
                xlBook.Close(False)
                If System.Runtime.InteropServices.Marshal.IsComObject(xlBook) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlBook)
            End If
            If (xlBooks IsNot Nothing) AndAlso System.Runtime.InteropServices.Marshal.IsComObject(xlBooks) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlBooks)
            If xlApp IsNot Nothing Then
                xlApp.Quit() 'Excelを終了
                If System.Runtime.InteropServices.Marshal.IsComObject(xlApp) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(xlApp)
            End If
            ComShare.clsExcel.EndProcess(arPreProcess, arProcess)

        End Try

    End Sub
#End Region

#Region "月指定でのプリントすぷれっど"
    ''' <summary>
    ''' The term's start and end months come from D_TC_INFO. PrintSpreadSet must lay out the spread
    ''' before PrintJidoSet fills it.
    ''' </summary>
    Public Sub GakiMonthPrint(ByVal prmGaki As Integer, ByVal FormName As String)

        '開始月
        Dim staMonth As Integer = Me.C_TC.D_TC_INFO.StartMonth(prmGaki)
        Dim endMonth As Integer = Me.C_TC.D_TC_INFO.EndMonth(prmGaki)

        '**出席簿
        PrintSpreadSet(staMonth, endMonth)

        '*出欠情報

        PrintJidoSet(prmGaki, staMonth, endMonth)

        Using PrntWin As New ComControl.ComPrintSettei

            'ヘッダー・フッター変更イベント追加
            AddHandler PrntWin.RequestHeaderFooterString, AddressOf ComPrintSettei_RequestHeaderFooterString

            PrntWin.Title = "学期別一覧表"
            PrntWin.FpSpread = Me._FpSpread
            PrntWin.FormName = FormName

            PrntWin.SetBreakCol = Me._BreakCol

            'ダイアログ表示
            PrntWin.ShowDialog()
            'イベント削除
            RemoveHandler PrntWin.RequestHeaderFooterString, AddressOf ComPrintSettei_RequestHeaderFooterString

        End Using


    End Sub


    ''' <summary>
    ''' Picks _KeninX from the paper code (8, 9, 12 or 13); any other code leaves _KeninX as it was.
    ''' It then builds the header string using the spread's /fn, /fz, /fb, /p, /pc and /ds codes.
    ''' </summary>
    Private Sub ComPrintSettei_RequestHeaderFooterString(sender As Object, e As EventArgs)


        Dim win As ComControl.ComPrintSettei = CType(sender, ComControl.ComPrintSettei)

        Select Case win.PaperKind
            Case 8 'A3
                Me._KeninX = Me.KENIN_X_A3_U
            Case 9 'A4
                Me._KeninX = Me.KENIN_X_A4_U
            Case 12 'B4
                Me._KeninX = Me.KENIN_X_B4_U
            Case 13 'B5
                Me._KeninX = Me.KENIN_X_B5_U
        End Select

        Dim ClClassName As String = Me.C_CL.D_CL_INFO.Nen.ToString & " 年 " & Me.C_CL.D_CL_INFO.Kumi & " 組"
        Dim Tuuti As Boolean = False
        ' Tuuti becomes True only outside 児童情報 mode, and only when the chosen settings record has
        ' S01 > 0. 通知表 mode reads "Kenin"; every other mode reads "KeninSido".
        If Me._ExecMode2 <> F_SYUKETSU_BIKO.起動モード.児童情報 Then
            Dim TC_PRINT_KENIN As ComTeacher.TC_PRINT_DEFAULT

            If Me._ExecMode2 = F_SYUKETSU_BIKO.起動モード.通知表 Then
                TC_PRINT_KENIN = Me.C_TC.L_TC_PRINT_DEFAULT.FindData("Kenin")
            Else
                TC_PRINT_KENIN = Me.C_TC.L_TC_PRINT_DEFAULT.FindData("KeninSido")
            End If
            If CInt(TC_PRINT_KENIN.S01) > 0 Then
                Tuuti = True
            End If
        End If

        'ヘッダー
        Dim HeaderBuilder As New System.Text.StringBuilder
        ' Non-B5 paper gets the title, then the class, then the page. B5 gets the title, then the
        ' page, then the class, with shorter padding.
        If win.PaperKind <> 13 Then
            HeaderBuilder.Append("/fn""ＭＳ ゴシック""/fz""14""/cl""0""/fb1/fu0/fi0")
            HeaderBuilder.Append(" 出欠の記録" & " 【" & Me._PrintGakiNm & "】")   '文字を追加
            HeaderBuilder.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb1/fu0/fi0")
            HeaderBuilder.Append("   " & ClClassName)   '文字を追加
            HeaderBuilder.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb0/fu0/fi0")
            HeaderBuilder.Append("                             (/p///pc)")   '文字を追加

            If Not Tuuti Then
                ' The date's padding depends on the class name's LenB and the paper. Names under
                ' 10 get 31 spaces; longer ones get 28 on A4 and 26 on other sizes.
                If (ComShare.clsUtil.LenB(ClClassName) < 10) Then
                    HeaderBuilder.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb0/fu0/fi0")
                    HeaderBuilder.Append("                               出力日：/ds") '文字を追加
                Else
                    If win.PaperKind <> 9 Then
                        HeaderBuilder.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb0/fu0/fi0")
                        HeaderBuilder.Append("                          出力日：/ds") '文字を追加
                    Else
                        HeaderBuilder.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb0/fu0/fi0")
                        HeaderBuilder.Append("                            出力日：/ds") '文字を追加
                    End If
                End If
            End If
        Else
            HeaderBuilder.Append("/fn""ＭＳ ゴシック""/fz""14""/cl""0""/fb1/fu0/fi0")
            HeaderBuilder.Append(" 出欠の記録" & " 【" & Me._PrintGakiNm & "】")   '文字を追加
            HeaderBuilder.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb0/fu0/fi0")
            HeaderBuilder.Append(" (/p///pc)")   '文字を追加
            HeaderBuilder.Append("/fn""ＭＳ ゴシック""/fz""12""/cl""0""/fb1/fu0/fi0")
            HeaderBuilder.Append("  " & ClClassName)   '文字を追加
            If Not Tuuti Then
                HeaderBuilder.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb0/fu0/fi0")
                HeaderBuilder.Append("    出力日：/ds") '文字を追加
            End If
        End If

        win.HeaderString = HeaderBuilder.ToString

        ' When Tuuti is set, the date appears only in the footer, and the top margin becomes
        ' KENIN_MARGIN.
        If Tuuti Then

            Dim FooterBuilder As New System.Text.StringBuilder

            'フッター
            FooterBuilder.Append("/fn""ＭＳ ゴシック""/fz""11""/cl""0""/fb0/fu0/fi0")
            FooterBuilder.Append("出力日：/ds") '文字を追加
            win.FooterString = FooterBuilder.ToString

            'マージン
            win.TopMargin = Me.KENIN_MARGIN
        End If
    End Sub

    ''' <summary>
    ''' Writes one spread row per student from row 2, with the number in column 0 and the name in
    ''' column 1. Each month takes a block of 10 columns from column 2; after one skipped column
    ''' come the 10 term totals. For months 4 to 7 the blocks start at 2, 12, 22 and 32, and the
    ''' totals fill 43 to 52.
    ''' </summary>
    Private Sub PrintJidoSet(ByVal prmGaki As Integer, ByVal staMonth As Integer, ByVal endMonth As Integer)

        Const PROW As Integer = 2

        Dim gouKeiRow As Integer = 2
        Dim jdbase As JD_BASE

        Dim sumJnichi As Integer
        Dim sumTeishi As Integer
        Dim sumKibiki As Integer
        Dim sumYouSyuseki As Integer
        Dim sumByouki As Integer
        Dim sumJiko As Integer
        Dim sumSyuseki As Integer
        Dim sumChikoku As Integer
        Dim sumSoutai As Integer

        Dim jnichi As Integer
        Dim teishi As Integer
        Dim kibiki As Integer
        Dim YouSyuseki As Integer
        Dim byouki As Integer
        Dim jiko As Integer
        Dim syuseki As Integer
        Dim chikoku As Integer
        Dim soutai As Integer

        Dim col As Integer

        Dim jd_syusseki_d As JD_SYUSSEKI_D
        Dim jd_syusseki_m As JD_SYUSSEKI_M

        Dim outMonth As Integer

        For Each jdbase In Me.C_CL.L_JD_BASE.LIST

            sumJnichi = 0
            sumTeishi = 0
            sumKibiki = 0
            sumYouSyuseki = 0
            sumByouki = 0
            sumJiko = 0
            sumSyuseki = 0
            sumChikoku = 0
            sumSoutai = 0


            '番号と名前
            Me._FpSpread.ActiveSheet.Cells(gouKeiRow, 0).Value = ComShare.clsUtil.gfncEmptyCnvInt(jdbase.MeiboNo)
            Me._FpSpread.ActiveSheet.Cells(gouKeiRow, 1).Value = jdbase.Name


            col = PROW

            For outMonth = staMonth To endMonth

                jnichi = 0
                teishi = 0
                kibiki = 0
                YouSyuseki = 0
                byouki = 0
                jiko = 0
                syuseki = 0
                chikoku = 0
                soutai = 0

                ' In daily mode every daily record for the month is summed; in monthly mode the
                ' single month record is copied. Records with an empty JidoId are skipped, and any
                ' other _ExecMode1 value leaves the month at zero.
                Select Case Me._ExecMode1
                    Case F_WHICHI.起動モード.日別
                        For Each jd_syusseki_d In Me.C_CL.L_JD_SYUSSEKI_D.FindList(jdbase.JidoId, prmGaki, outMonth)
                            If Not String.IsNullOrEmpty(jd_syusseki_d.JidoId) Then
                                jnichi = jnichi + jd_syusseki_d.Jnichi
                                teishi = teishi + jd_syusseki_d.Teishi
                                kibiki = kibiki + jd_syusseki_d.Kibiki
                                YouSyuseki = YouSyuseki + jd_syusseki_d.YouSyuseki
                                byouki = byouki + jd_syusseki_d.Byouki
                                jiko = jiko + jd_syusseki_d.Jiko
                                syuseki = syuseki + jd_syusseki_d.Syuseki
                                chikoku = chikoku + jd_syusseki_d.Chikoku
                                soutai = soutai + jd_syusseki_d.Soutai
                            End If
                        Next

                    Case F_WHICHI.起動モード.月別
                        jd_syusseki_m = Me.C_CL.L_JD_SYUSSEKI_M.FindData(jdbase.JidoId, prmGaki, outMonth)
                        If Not String.IsNullOrEmpty(jd_syusseki_m.JidoId) Then
                            jnichi = jd_syusseki_m.Jnichi
                            teishi = jd_syusseki_m.Teishi
                            kibiki = jd_syusseki_m.Kibiki
                            YouSyuseki = jd_syusseki_m.YouSyuseki
                            byouki = jd_syusseki_m.Byouki
                            jiko = jd_syusseki_m.Jiko
                            syuseki = jd_syusseki_m.Syuseki
                            chikoku = jd_syusseki_m.Chikoku
                            soutai = jd_syusseki_m.Soutai
                        End If
                End Select

                'その月の合計をセット
                Me._FpSpread.ActiveSheet.Cells(gouKeiRow, col + 0).Value = jnichi
                Me._FpSpread.ActiveSheet.Cells(gouKeiRow, col + 1).Value = teishi
                Me._FpSpread.ActiveSheet.Cells(gouKeiRow, col + 2).Value = kibiki
                Me._FpSpread.ActiveSheet.Cells(gouKeiRow, col + 3).Value = YouSyuseki
                ' The absence column is derived as byouki + jiko, matching column G of the Excel
                ' output.
                Me._FpSpread.ActiveSheet.Cells(gouKeiRow, col + 4).Value = byouki + jiko
                Me._FpSpread.ActiveSheet.Cells(gouKeiRow, col + 5).Value = byouki
                Me._FpSpread.ActiveSheet.Cells(gouKeiRow, col + 6).Value = jiko
                Me._FpSpread.ActiveSheet.Cells(gouKeiRow, col + 7).Value = syuseki
                Me._FpSpread.ActiveSheet.Cells(gouKeiRow, col + 8).Value = chikoku
                Me._FpSpread.ActiveSheet.Cells(gouKeiRow, col + 9).Value = soutai

                '児童ごとの最後の合計を出す
                sumJnichi = sumJnichi + jnichi
                sumTeishi = sumTeishi + teishi
                sumKibiki = sumKibiki + kibiki
                sumYouSyuseki = sumYouSyuseki + YouSyuseki
                sumByouki = sumByouki + byouki
                sumJiko = sumJiko + jiko
                sumSyuseki = sumSyuseki + syuseki
                sumChikoku = sumChikoku + chikoku
                sumSoutai = sumSoutai + soutai

                col = col + 10

            Next outMonth


            ' This skips the one column between the last month block and the term totals.
            col = col + 1
            '児童の最後の合計
            Me._FpSpread.ActiveSheet.Cells(gouKeiRow, col + 0).Value = sumJnichi
            Me._FpSpread.ActiveSheet.Cells(gouKeiRow, col + 1).Value = sumTeishi
            Me._FpSpread.ActiveSheet.Cells(gouKeiRow, col + 2).Value = sumKibiki
            Me._FpSpread.ActiveSheet.Cells(gouKeiRow, col + 3).Value = sumYouSyuseki
            Me._FpSpread.ActiveSheet.Cells(gouKeiRow, col + 4).Value = sumByouki + sumJiko
            Me._FpSpread.ActiveSheet.Cells(gouKeiRow, col + 5).Value = sumByouki
            Me._FpSpread.ActiveSheet.Cells(gouKeiRow, col + 6).Value = sumJiko
            Me._FpSpread.ActiveSheet.Cells(gouKeiRow, col + 7).Value = sumSyuseki
            Me._FpSpread.ActiveSheet.Cells(gouKeiRow, col + 8).Value = sumChikoku
            Me._FpSpread.ActiveSheet.Cells(gouKeiRow, col + 9).Value = sumSoutai

            col = col + 10


            ' Rows 6, 11, 16 … and the last row get one border call; rows 7, 12, 17 … get another,
            ' and row 2 is excluded. Each call covers two ranges and leaves out column ColumnCount
            ' - 11, the column just before the last ten.
            If ((gouKeiRow - 1) Mod 5 = 0) OrElse (gouKeiRow = Me._FpSpread.ActiveSheet.RowCount - 1) Then
                Me._FpSpread.CustomCellSetLineOnly(gouKeiRow, 0, gouKeiRow, Me._FpSpread.ActiveSheet.ColumnCount - 1 - 10 - 1, Color.Black, 1, False, False, False, True)
                Me._FpSpread.CustomCellSetLineOnly(gouKeiRow, Me._FpSpread.ActiveSheet.ColumnCount - 1 - 10 + 1, gouKeiRow, Me._FpSpread.ActiveSheet.ColumnCount - 1, Color.Black, 1, False, False, False, True)
            ElseIf ((gouKeiRow - 1) Mod 5 = 1) AndAlso gouKeiRow <> 2 Then
                Me._FpSpread.CustomCellSetLineOnly(gouKeiRow, 0, gouKeiRow, Me._FpSpread.ActiveSheet.ColumnCount - 1 - 10 - 1, Color.Black, 1, False, True, False, False)
                Me._FpSpread.CustomCellSetLineOnly(gouKeiRow, Me._FpSpread.ActiveSheet.ColumnCount - 1 - 10 + 1, gouKeiRow, Me._FpSpread.ActiveSheet.ColumnCount - 1, Color.Black, 1, False, True, False, False)
            End If

            gouKeiRow = gouKeiRow + 1

        Next
    End Sub
#End Region

End Class
