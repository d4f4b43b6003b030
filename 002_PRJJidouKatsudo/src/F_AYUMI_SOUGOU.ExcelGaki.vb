' Writes a class's special-activity records from a DataTable into an Excel workbook the user
' picks, with the form's startup mode (_ExecMode) choosing the suggested file name, the last
' column (J or K), the header cells and whether column 11 is filled. The workbook is first filled
' and saved through the XlsCreator1 component. Only after that, in 通知表 and 指導要録 modes when the
' print default record asks for boxes, is the saved file reopened through Excel automation to add
' text boxes and print title rows. The order matters because the blank top row inserted in the
' first pass is the space the boxes sit in, and Excel opens the file only after XlsCreator1 has
' saved and closed it. The Excel COM objects taken here are released and the Excel process is
' cleaned up in a Finally, even on failure.
Imports ComSpread
Imports AdvanceSoftware.ExcelCreator
Imports ComShare
Imports ComShare.FM
Imports ComShare.GL.clsGlobal
Imports ComDB
Imports C_CL
Imports PRJ_TsutiSakusei.mdlGlobals

Partial Public Class F_AYUMI_SOUGOU : Inherits ComControl.ComHimaFormC

    ''' <summary>
    ''' dt must have MeiboNo, JidoNm, Gkatsu, GkatsuM, Jkatsu, JkatsuM, Ckatsu, CkatsuM, Gyoji and
    ''' GyojiM, plus TSyoken in 通知表 mode. MeiboNo must convert to an integer, or Convert.ToInt32
    ''' throws and the workbook is closed unsaved. Nothing is written if the save dialog returns an
    ''' empty name.
    ''' </summary>
    Private Sub ProcExcelGaki(ByVal dt As DataTable)
        Dim tmpFileWk As String
        Dim pfncout As String
        Dim DB As ComTeacher.TC_PRINT_DEFAULT

        ' DB is assigned only for 通知表 and 指導要録. In 児童情報 mode it stays Nothing, so every later read
        ' of DB.S01 sits behind a check for those two modes.
        Select Case _ExecMode
            Case 起動モード.通知表
                '初期データを取得
                DB = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("Kenin")
            Case 起動モード.指導要録
                '初期データを取得
                DB = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("KeninSido")
        End Select

        Dim OutputFilePath As String = String.Empty
        tmpFileWk = String.Empty
        ' Prefix for the suggested file name, e.g. G_Nen 3 and Kumi "2" give "3年2組_".
        pfncout = G_Nen & "年" & C_CL.D_CL_INFO.Kumi & "組_"

        Select Case _ExecMode
            Case 起動モード.児童情報, 起動モード.指導要録
                OutputFilePath = EXL_TMP_FILE_GAKI
                ' The suggested name is the base name of the EXL_TMP_FILE_GAKI path with .xlsx,
                ' after the prefix. OutputFilePath keeps the full path for the dialog.
                tmpFileWk = System.IO.Path.GetFileNameWithoutExtension(OutputFilePath) & ".xlsx"
                tmpFileWk = pfncout & tmpFileWk
            Case 起動モード.通知表
                OutputFilePath = EXL_TMP_FILE_AYUMI
                ' For 通知表 the suggested name uses the current term's name from the term list,
                ' looked up by term system and G_Gaki.
                tmpFileWk = "【" & DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki & "】特別活動の記録.xlsx"
                tmpFileWk = pfncout & tmpFileWk
        End Select

        '出力するファイルを指定
        Dim strFileName As String = clsUtil.ExcelSaveFileDialog(Me, OutputFilePath, tmpFileWk)

        If Not String.IsNullOrEmpty(strFileName) Then
            ' Holds the letter of the last used column, not a row: J for ten data columns, K when
            ' 通知表 adds column 11. Borders and the output date reach up to this column.
            Dim ExcelEndRow As String = "J"

            Select Case _ExecMode
                Case 起動モード.児童情報, 起動モード.指導要録
                    ExcelEndRow = "J"
                Case 起動モード.通知表
                    ExcelEndRow = "K"
            End Select

            'Excel出力テンプレート（エクセルファイル）を開く
            XlsCreator1.OpenBook(strFileName, String.Empty)
            ' Until the save below, any exception closes the book without saving and is rethrown.
            Try

            '組名をシート名にする
            XlsCreator1.SheetName = C_CL.D_CL_INFO.Nen.ToString() & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"

            '組名をセル(E1)に書式する
            XlsCreator1.Cell("E1").Value = C_CL.D_CL_INFO.Nen.ToString() & "年" & C_CL.D_CL_INFO.Kumi & "組"
            '学期をセル(G1)に表記する
            XlsCreator1.Cell("G1").Value = DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki

            Select Case _ExecMode
                Case 起動モード.児童情報 : XlsCreator1.Cell("J1").Value = "出力日：" & Date.Now.ToString("yyyy/MM/dd")
                Case 起動モード.通知表
                    'ここで予定データを取得

                    Dim ks As String = String.Empty         '学級活動
                    Dim jk As String = String.Empty         '児童会活動
                    Dim sp As String = String.Empty         'クラブ活動
                    Dim gy As String = String.Empty         '学校行事


                    Dim i As Integer
                    For i = 0 To 3
                        ' Detail(0) to Detail(3) are matched by their Field label, not their
                        ' position. A label that matches none of the four leaves that header
                        ' blank. Detail(4) always goes to column 11.
                        Select Case G_Page(G_Nen).SEIKATSU.Tokkatsu.Detail(i).Field
                            Case "学級活動"
                                ks = G_Page(G_Nen).SEIKATSU.Tokkatsu.Detail(i).Title
                            Case "児童会活動"
                                jk = G_Page(G_Nen).SEIKATSU.Tokkatsu.Detail(i).Title
                            Case "クラブ活動"
                                sp = G_Page(G_Nen).SEIKATSU.Tokkatsu.Detail(i).Title
                            Case "学校行事"
                                gy = G_Page(G_Nen).SEIKATSU.Tokkatsu.Detail(i).Title
                        End Select
                    Next

                    ' Row 3 gets the activity headers in columns 3, 5, 7 and 9, each over its pair
                    ' of data columns, and the Detail(4) title over column 11.
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(1, 1)).Value = EditTitle(G_Page(G_Nen).SEIKATSU.Tokkatsu.Title)
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 3)).Value = ks
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 5)).Value = jk
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 7)).Value = sp
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 9)).Value = gy
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(3, 11)).Value = G_Page(G_Nen).SEIKATSU.Tokkatsu.Detail(4).Title
            End Select

            ' r is the 1-based sheet row of the next record and ends one past the last written
            ' row. Afterwards, if r ≤ 49, RowDelete starts at r - 1 and removes 50 - r rows. For
            ' example, 30 records give r = 34 and remove 16 rows. With 46 or more records nothing
            ' is removed.
            Dim r As Integer = 4   '明細の出力開始行
            Dim j As Integer

            For Each row As DataRow In dt.Rows

                '名簿
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(r, 1)).Value = Convert.ToInt32(row("MeiboNo").ToString())
                '児童名
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(r, 2)).Value = row("JidoNm").ToString()
                '学習活動
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(r, 3)).Value = row("Gkatsu").ToString()
                '学習活動担任
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(r, 4)).Value = row("GkatsuM").ToString()
                '児童会活動
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(r, 5)).Value = row("Jkatsu").ToString()
                '児童会活動担任
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(r, 6)).Value = row("JkatsuM").ToString()
                'クラブ活動
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(r, 7)).Value = row("Ckatsu").ToString()
                'クラブ活動担任
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(r, 8)).Value = row("CkatsuM").ToString()
                '学校行事
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(r, 9)).Value = row("Gyoji").ToString()
                '学校行事担任
                XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(r, 10)).Value = row("GyojiM").ToString()

                '通知表出力時　総合所見をセット
                If _ExecMode = 起動モード.通知表 Then
                    ' Column 11 is written only in 通知表 mode, matching ExcelEndRow K.
                    XlsCreator1.Cell(clsUtil.ExlR1C1ToA1(r, 11)).Value = row("TSyoken").ToString()
                End If

                r += 1

            Next

            ' Border under header row 3, drawn even when dt is empty.
            XlsCreator1.Cell("A3:" & ExcelEndRow & "3").Attr.LineBottom(BorderStyle.Thin, xlColor.Black)

            '5行ごとと最後のレコードに罫線を引く
            For j = 0 To dt.Rows.Count - 1
                ' Record j sits on row j + 4. The test hits j = 3, 8, 13, …, and row j + 5 is then
                ' the fifth record of that group, so a border falls under every fifth record. The
                ' last record gets a border on its own row. With 12 records the borders land on
                ' rows 8, 13 and 15.
                If (j + 1) Mod 5 = 4 OrElse j = dt.Rows.Count - 1 Then
                    Dim lineRow As Integer = If(j = dt.Rows.Count - 1, j + 4, j + 5)
                    XlsCreator1.Cell("A" & lineRow.ToString & ":" & ExcelEndRow & lineRow.ToString).Attr.LineBottom(BorderStyle.Thin, xlColor.Black)
                End If
            Next


            '行数が指定件数に満たない場合
            If r <= 49 Then

                '余分な行を削除する
                XlsCreator1.RowDelete(r - 1, 49 - (r - 1))

                '最後の行の罫線
                XlsCreator1.Cell("A" & (r - 1).ToString & ":" & ExcelEndRow & (r - 1).ToString).Attr.LineBottom(BorderStyle.Thin, xlColor.Black)

            End If

            ' The date goes in the last column at row r + 1, leaving row r empty, with month and
            ' day padded to two digits. 児童情報 mode writes its date in J1 instead.
            If Me._ExecMode = 起動モード.通知表 OrElse Me._ExecMode = 起動モード.指導要録 Then

                '出力日付をセット
                XlsCreator1.Cell(ExcelEndRow & (r + 1).ToString).Value = "出力日:" & String.Format("{0}/{1}/{2}", Now.Year, Now.Month.ToString.PadLeft(2, "0"c), Now.Day.ToString.PadLeft(2, "0"c))
                XlsCreator1.Cell(ExcelEndRow & (r + 1).ToString).Attr.FontPoint = 11.0
                XlsCreator1.Cell(ExcelEndRow & (r + 1).ToString).Attr.FontStyle = FontStyle.Bold
                XlsCreator1.Cell(ExcelEndRow & (r + 1).ToString).Attr.HorizontalAlignment = HorizontalAlignment.Right
                XlsCreator1.Cell(ExcelEndRow & r.ToString).RowHeight = 13.5
                XlsCreator1.Cell(ExcelEndRow & (r + 1).ToString).RowHeight = 13.5

                '通知表
                Select Case Me._ExecMode
                    Case 起動モード.通知表
                        ' _OutPutDateCol is the number of the last column (K = 11, J = 10). The
                        ' text box pass measures the left edge of the column after it.
                        Me._OutPutDateCol = 11
                    Case 起動モード.指導要録
                        Me._OutPutDateCol = 10
                End Select

                'Textboxの行を先頭に挿入
                If CInt(DB.S01) > 0 Then
                    ' A blank first row is inserted at index 0 and sized by KENIN_MARGIN_EX. It
                    ' shifts the header to rows 2 to 4, which is why the print titles are later
                    ' set to $2:$4.
                    XlsCreator1.RowInsert(0, 1)
                    XlsCreator1.Cell("B1").RowHeight = KENIN_MARGIN_EX
                End If

            End If

            Catch
                XlsCreator1.CloseBook(False)
                Throw
            End Try
            'ファイルを閉じる
            XlsCreator1.CloseBook(True)

            ' This pass runs only after CloseBook(True) has written the file, because Excel
            ' reopens it by the same path.
            If Me._ExecMode = 起動モード.通知表 OrElse Me._ExecMode = 起動モード.指導要録 Then

                'Textboxを追加
                If CInt(DB.S01) > 0 Then
                    Dim appExcel As Excel.Application = Nothing
                    Dim newExcel As Excel.Workbooks = Nothing
                    Dim bok As Excel.Workbook = Nothing
                    Dim shs As Excel.Sheets = Nothing
                    Dim sh As Excel.Worksheet = Nothing
                    Dim objRng As Excel.Range = Nothing
                    Dim Processes_Before As ArrayList = Nothing
                    Dim Processes_After As ArrayList = Nothing

                    Try
                        'Excelの二重起動を抑止するIDのリスト
                        Processes_Before = clsExcel.GetProcessIdList()

                        ' Process IDs are listed before and after starting Excel, and both lists
                        ' go to clsExcel.EndProcess in the Finally for the process cleanup.
                        appExcel = New Excel.Application()
                        Processes_After = clsExcel.GetProcessIdList()
                        newExcel = appExcel.Workbooks
                        bok = newExcel.Open(strFileName)
                        shs = bok.Worksheets
                        ' Screen updating is off while shapes are added. It is turned back on only
                        ' after a successful save.
                        appExcel.ScreenUpdating = False

                        sh = CType(shs.Item(C_CL.D_CL_INFO.Nen.ToString() & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"), Excel.Worksheet)
                        objRng = sh.Cells

                        ' l is the left edge, in points, of the column after the last used one.
                        ' The first box starts one box width plus one point to its left.
                        Dim l As Integer = CInt(CType(objRng(1, Me._OutPutDateCol + 1), Excel.Range).Left.ToString())
                        Dim t1 As Integer = l - KENIN_WIDTH_EX - 1

                        ' Boxes are placed from i = S01 down to 1, each one width further left, so
                        ' box 1 ends up leftmost. With S01 = 3 and width W = KENIN_WIDTH_EX, boxes
                        ' 3, 2 and 1 start at l - W - 1, l - 2W - 1 and l - 3W - 1.
                        For i As Integer = CInt(DB.S01) To 1 Step -1

                            ' Each i gets a box with text at top KENIN_Y_EX and height
                            ' KENIN_T_HEIGHT_EX, plus an empty box at top KENIN_T_HEIGHT_EX and
                            ' height KENIN_HEIGHT_EX, both in the same left position.
                            Dim objT1 As Excel.Shape = sh.Shapes.AddTextbox(Office.MsoTextOrientation.msoTextOrientationHorizontal, t1, KENIN_Y_EX, KENIN_WIDTH_EX, KENIN_T_HEIGHT_EX)
                            Dim objT2 As Excel.Shape = sh.Shapes.AddTextbox(Office.MsoTextOrientation.msoTextOrientationHorizontal, t1, KENIN_T_HEIGHT_EX, KENIN_WIDTH_EX, KENIN_HEIGHT_EX)

                            Try

                                Dim strText As String = String.Empty

                                ' Text comes from S02 to S06 for i = 1 to 5. For i above 5 the box
                                ' stays empty.
                                Select Case i
                                    Case 1 : strText = DB.S02
                                    Case 2 : strText = DB.S03
                                    Case 3 : strText = DB.S04
                                    Case 4 : strText = DB.S05
                                    Case 5 : strText = DB.S06
                                End Select

                                objT1.TextFrame.Characters().Text = strText
                                With objT1.TextFrame.Characters.Font
                                    .Name = "ＭＳ ゴシック"
                                    .FontStyle = "標準"
                                    .Size = 7
                                End With

                                objT1.TextFrame.MarginLeft = 0
                                objT1.TextFrame.MarginRight = 0
                                objT1.TextFrame.HorizontalAlignment = Excel.XlHAlign.xlHAlignCenter
                                objT1.TextFrame.VerticalAlignment = Excel.XlVAlign.xlVAlignCenter

                            Finally
                                ' Only the .NET wrappers are released here; the shapes stay on the
                                ' sheet.
                                If Not objT1 Is Nothing Then
                                    If System.Runtime.InteropServices.Marshal.IsComObject(objT1) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objT1)
                                End If
                                If Not objT2 Is Nothing Then
                                    If System.Runtime.InteropServices.Marshal.IsComObject(objT2) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objT2)
                                End If

                            End Try

                            t1 = t1 - KENIN_WIDTH_EX

                        Next

                        'タイトル行の設定
                        sh.PageSetup.PrintTitleRows = "$2:$4"

                        ' Boxes and print titles are saved here because the workbook is later
                        ' closed with Close(False).
                        bok.Save()
                        appExcel.ScreenUpdating = True

                    Catch ex As Exception
                        Throw ex
                    Finally
                        ' Objects are released in reverse order of acquisition. The workbook is
                        ' closed without saving because it was already saved on success, and Excel
                        ' is quit before EndProcess runs.
                        If Not objRng Is Nothing Then
                            If System.Runtime.InteropServices.Marshal.IsComObject(objRng) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(objRng)
                        End If

                        If Not sh Is Nothing Then
                            If System.Runtime.InteropServices.Marshal.IsComObject(sh) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(sh)
                        End If

                        If Not shs Is Nothing Then
                            If System.Runtime.InteropServices.Marshal.IsComObject(shs) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(shs)
                        End If

                        If Not bok Is Nothing Then
                            bok.Close(False)
                            If System.Runtime.InteropServices.Marshal.IsComObject(bok) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(bok)
                        End If

                        If Not newExcel Is Nothing Then
                            If System.Runtime.InteropServices.Marshal.IsComObject(newExcel) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(newExcel)
                        End If

                        If Not appExcel Is Nothing Then
                            appExcel.Quit()
                            If System.Runtime.InteropServices.Marshal.IsComObject(appExcel) Then System.Runtime.InteropServices.Marshal.ReleaseComObject(appExcel)
                        End If

                        'プロセス片付け
                        clsExcel.EndProcess(Processes_Before, Processes_After)
                    End Try
                End If
            End If

            ' Shown only when a file name was chosen and no exception escaped.
            ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.EXCEL_OUTPUT_KANRYO)
        End If
    End Sub

End Class
