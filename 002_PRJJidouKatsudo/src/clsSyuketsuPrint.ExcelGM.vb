' Writes one class's attendance for a term into an Excel book, with ten figures per month plus a
' block of term totals. The user picks a save path from a dialog, and the book at that path is
' opened. The heading rows, borders and one row per student are then written. For the report-card
' and guidance-record launch modes, the method records the last output column and may insert a
' blank top row. After the book is saved it is handed to ProcExcelKenin. Any exception while
' writing closes the book without saving and is rethrown.
Imports AdvanceSoftware.ExcelCreator
Imports ComShare
Imports ComClass

Partial Public Class clsSyuketsuPrint

#Region "変数定義"

#End Region

#Region "プロパティ"

#End Region

#Region "定数定義"


#End Region

#Region "GM ① 月別Excel出力処理"
    ''' <summary>
    ''' prmGaki selects the term; its start and end months come from C_TC.D_TC_INFO. Each month
    ''' takes ten columns starting at column 3, and the term-total block follows the last month.
    ''' </summary>
    Public Sub ProcExcelGM(ByVal prmGaki As Integer)
        Dim DispStartMonth As Integer
        Dim DispEndMonth As Integer
        Dim DispRow As Integer
        Dim i As Integer
        Dim Month As Integer
        Dim wkHead As String

        'ワークシート＆タイトル初期値用
        wkHead = C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組_"

        'タームの開始月
        DispStartMonth = C_TC.D_TC_INFO.StartMonth(prmGaki)

        'タームの終了月
        DispEndMonth = C_TC.D_TC_INFO.EndMonth(prmGaki)

        '他の帳票との連携用
        Dim KojinInfo As ComTeacher.TC_PRINT_DEFAULT = Nothing
        ' KojinInfo is filled only in the two linked-report modes and stays Nothing otherwise.
        ' Every later use of it is guarded by the same two modes.
        Select Case _ExecMode2
            Case F_SYUKETSU_BIKO.起動モード.通知表
                KojinInfo = C_TC.L_TC_PRINT_DEFAULT.FindData("Kenin")
            Case F_SYUKETSU_BIKO.起動モード.指導要録
                KojinInfo = C_TC.L_TC_PRINT_DEFAULT.FindData("KeninSido")
        End Select

        Dim tmpExcelFIle As String = String.Empty
        Dim SaveFile As String = String.Empty
        tmpExcelFIle = Me.EXL_TMP_FILE_GM                           'GM出力テンプレートファイル

        'ExcelのFormatの決定
        SaveFile = ComShare.clsUtil.ExcelSaveFileDialog(Me.frmObj, tmpExcelFIle, wkHead & "【" & _PrintGakiNm & "】" & System.IO.Path.GetFileNameWithoutExtension(tmpExcelFIle) & ".xlsx")
        ' If the dialog is cancelled, the method returns before any book is opened and shows no
        ' message.
        If String.IsNullOrEmpty(SaveFile) Then Exit Sub

        'Excelのテンプレートオープン
        XlsCreator1.OpenBook(SaveFile, String.Empty)
        ' The Try starts after OpenBook so that a failure while writing can close the opened book
        ' without saving.
        Try
        ' The sheet is found by its template name before it is renamed below, so this lookup must
        ' come first.
        XlsCreator1.SheetNo = XlsCreator1.SheetNo2("サンプル（日数）")

        '動作用
        XlsCreator1.SheetName = C_CL.D_CL_INFO.Nen.ToString() & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"

        XlsCreator1.Cell("A1").Value = "出欠の記録【" & _PrintGakiNm & "】"
        XlsCreator1.Cell("E1").Value = C_CL.D_CL_INFO.Nen.ToString() & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"
        ' This is the last used column: 2 + (number of months + 1) * 10. For a term of months 1 to
        ' 4 that is 2 + (4 - 1 + 2) * 10 = 52, the end of the total block that spans columns 43 to
        ' 52.
        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(1, 2 + (DispEndMonth - DispStartMonth + 2) * 10)).Value = "出力日：" & DateTime.Now.ToString("yyyy/MM/dd")
        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(1, 2 + (DispEndMonth - DispStartMonth + 2) * 10)).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.RIGHT

        ' Puts a right border on the name column from the heading row down to the last student
        ' row, which is row 3 + student count.
        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(2, 2) & ":" & ClsUtil.ExlR1C1ToA1(3 + C_CL.L_JD_BASE.LIST.Count, 2)).Attr.LineRight(BorderStyle.thin, xlColor.Black)     '右罫線


        'タイトル見出し出力
        DispRow = 3
        ' The loop runs one step past the end month so that the last block of headings is labelled
        ' with the term name instead of a month.
        For Month = DispStartMonth To DispEndMonth + 1
            ' Turns the month index into a calendar month by adding 3 and wrapping past 12. Index
            ' 1 gives 4月 and index 10 gives 13 - 12 = 1月. i is reused as the inner loop counter
            ' below, so this label must be written first.
            i = Month + 3
            If i > 12 Then
                i = i - 12
            End If

            If Month = DispEndMonth + 1 Then
                XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(2, DispRow)).Value = _PrintGakiNm
            Else
                XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(2, DispRow)).Value = i.ToString() & "月"
            End If

            ' Merges row 2 across the block's ten columns so the month or term label spans all ten
            ' figures.
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(2, DispRow) & ":" & ClsUtil.ExlR1C1ToA1(2, DispRow + 9)).Attr.MergeCells = True

            For i = 1 To 10
                Select Case i
                    Case 1
                        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(3, DispRow)).Value = "授業日数"
                    Case 2
                        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(3, DispRow)).Value = "出席停止"
                    Case 3
                        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(3, DispRow)).Value = "忌引"
                    Case 4
                        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(3, DispRow)).Value = "要出席日数"
                    Case 5
                        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(3, DispRow)).Value = "欠席日数"
                    Case 6
                        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(3, DispRow)).Value = "（病気）"
                    Case 7
                        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(3, DispRow)).Value = "（事故）"
                    Case 8
                        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(3, DispRow)).Value = "出席日数"
                    Case 9
                        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(3, DispRow)).Value = "（遅刻）"
                    Case 10
                        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(3, DispRow)).Value = "（早退）"
                End Select

                '一番右の罫線は結合した最後のセルを選択
                Select Case i
                    ' Thin right borders separate groups after 要出席日数, 事故 and 出席日数; the other
                    ' columns get hairlines. The 10th column's border starts at row 2 so that it
                    ' also edges the merged heading.
                    Case 4, 7, 8
                        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(3, DispRow) & ":" & ClsUtil.ExlR1C1ToA1(3 + C_CL.L_JD_BASE.LIST.Count, DispRow)).Attr.LineRight(BorderStyle.thin, xlColor.Black)     '右罫線

                    Case 10
                        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(2, DispRow) & ":" & ClsUtil.ExlR1C1ToA1(3 + C_CL.L_JD_BASE.LIST.Count, DispRow)).Attr.LineRight(BorderStyle.thin, xlColor.Black)     '右罫線

                    Case Else
                        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(3, DispRow) & ":" & ClsUtil.ExlR1C1ToA1(3 + C_CL.L_JD_BASE.LIST.Count, DispRow)).Attr.LineRight(BorderStyle.hairline, xlColor.Black)     '右罫線
                End Select

                DispRow += 1
            Next i
        Next

        ' Rows 2 and 3 get top and bottom borders across columns 1 to the last block column.
        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(2, 1) & ":" & ClsUtil.ExlR1C1ToA1(2, 2 + (DispEndMonth - DispStartMonth + 2) * 10)).Attr.LineTop(BorderStyle.thin, xlColor.Black)   '上罫線
        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(2, 1) & ":" & ClsUtil.ExlR1C1ToA1(2, 2 + (DispEndMonth - DispStartMonth + 2) * 10)).Attr.LineBottom(BorderStyle.thin, xlColor.Black)   '下罫線
        XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(3, 1) & ":" & ClsUtil.ExlR1C1ToA1(3, 2 + (DispEndMonth - DispStartMonth + 2) * 10)).Attr.LineBottom(BorderStyle.thin, xlColor.Black)   '下罫線

        ' Student rows start at row 4, in the order of C_CL.L_JD_BASE.LIST.
        Dim ExcelRow As Integer = 4
        For Each Jido As ComClass.JD_BASE In C_CL.L_JD_BASE.LIST
            ' The roll number is written as a number after gfncEmptyCnvInt converts it.
            XlsCreator1.SetNumValueInt(ClsUtil.ExlR1C1ToA1(ExcelRow, 1), ClsUtil.gfncEmptyCnvInt(Jido.MeiboNo))
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ExcelRow, 2)).Value = Jido.Name

            Dim MonthSum As Integer = 0     '授業日数の累計
            Dim TeishiSum As Integer = 0    '出席停止の累計
            Dim KibikiSum As Integer = 0    '忌引き
            Dim YouSyusekiSum As Integer = 0    '要出席日数の累計日数
            Dim ByoukiSum As Integer = 0    '病気欠席の累計(事故含まず)
            Dim JikoSum As Integer = 0      '事故欠席の累計
            Dim SyusekiSum As Integer = 0   '出席日数の累計
            Dim ChikokuSum As Integer = 0   '遅刻の累計
            Dim SoutaiSum As Integer = 0    '早退の累計

            Dim Jnichi As Integer = 0   'その月の授業日数
            Dim Teishi As Integer = 0   '出席停止日数
            Dim Kibiki As Integer = 0   '忌引き日数
            Dim YouSyuseki As Integer = 0   '要出席日数
            Dim Byouki As Integer = 0   '病気欠席(事故含まず)
            Dim Jiko As Integer = 0     '事故欠席
            Dim Syuseki As Integer = 0  '出席日数
            Dim Chikoku As Integer = 0  '遅刻
            Dim Soutai As Integer = 0   '早退

            ' DispRow is in fact a column index here. It is reset to column 3 for each student.
            DispRow = 3

            For Month = DispStartMonth To DispEndMonth
                Jnichi = 0
                Teishi = 0
                Kibiki = 0
                YouSyuseki = 0
                Byouki = 0
                Jiko = 0
                Syuseki = 0
                Chikoku = 0
                Soutai = 0

                ' In daily mode the month's figures are summed over every daily record for this
                ' student, term and month, skipping records with an empty JidoId. In monthly mode
                ' a single record is read, and an empty JidoId leaves all figures at zero. Any
                ' other mode writes zeros.
                Select Case _ExecMode1
                    Case F_WHICHI.起動モード.日別
                        For Each JidoSyusseki As ComClass.JD_SYUSSEKI_D In C_CL.L_JD_SYUSSEKI_D.FindList(Jido.JidoId, prmGaki, Month)
                            If Not String.IsNullOrEmpty(JidoSyusseki.JidoId) Then
                                Jnichi += JidoSyusseki.Jnichi
                                Teishi += JidoSyusseki.Teishi
                                Kibiki += JidoSyusseki.Kibiki
                                YouSyuseki += JidoSyusseki.YouSyuseki
                                Byouki += JidoSyusseki.Byouki
                                Jiko += JidoSyusseki.Jiko
                                Syuseki += JidoSyusseki.Syuseki
                                Chikoku += JidoSyusseki.Chikoku
                                Soutai += JidoSyusseki.Soutai
                            End If
                        Next
                    Case F_WHICHI.起動モード.月別
                        ' wkData.JidoId is read without a Nothing check, so FindData is expected
                        ' to return an object even when nothing matches.
                        Dim wkData As JD_SYUSSEKI_M = C_CL.L_JD_SYUSSEKI_M.FindData(Jido.JidoId, prmGaki, Month)

                        If Not String.IsNullOrEmpty(wkData.JidoId) Then
                            Jnichi = wkData.Jnichi
                            Teishi = wkData.Teishi
                            Kibiki = wkData.Kibiki
                            YouSyuseki = wkData.YouSyuseki
                            Byouki = wkData.Byouki
                            Jiko = wkData.Jiko
                            Syuseki = wkData.Syuseki
                            Chikoku = wkData.Chikoku
                            Soutai = wkData.Soutai
                        End If
                End Select

                XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ExcelRow, DispRow + 0)).Value = Jnichi                '授業日数
                XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ExcelRow, DispRow + 1)).Value = Teishi                 '出席停止
                XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ExcelRow, DispRow + 2)).Value = Kibiki                 '忌引
                XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ExcelRow, DispRow + 3)).Value = YouSyuseki             '要出席日数
                ' Absences are not stored; they are derived as illness plus other reasons. For
                ' example, 2 + 1 writes 3.
                XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ExcelRow, DispRow + 4)).Value = Byouki + Jiko          '欠席日数
                XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ExcelRow, DispRow + 5)).Value = Byouki                 '（病気）
                XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ExcelRow, DispRow + 6)).Value = Jiko                   '（事故）
                XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ExcelRow, DispRow + 7)).Value = Syuseki                '出席日数
                XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ExcelRow, DispRow + 8)).Value = Chikoku                '遅刻
                XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ExcelRow, DispRow + 9)).Value = Soutai                 '早退

                ' The running totals add the same values that were just written, so the total
                ' block always equals the sum of the month blocks.
                MonthSum += Jnichi
                TeishiSum += Teishi
                KibikiSum += Kibiki
                YouSyusekiSum += YouSyuseki
                ByoukiSum += Byouki
                JikoSum += Jiko
                SyusekiSum += Syuseki
                ChikokuSum += Chikoku
                SoutaiSum += Soutai

                DispRow += 10
            Next Month

            ' After the month loop, DispRow already points at the first column of the total block.
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ExcelRow, DispRow + 0)).Value = MonthSum       '開始月からの授業日数
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ExcelRow, DispRow + 1)).Value = TeishiSum      '開始月からの出席停止日数
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ExcelRow, DispRow + 2)).Value = KibikiSum      '開始月からの忌引き日数
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ExcelRow, DispRow + 3)).Value = YouSyusekiSum  '開始月からの要出席日数
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ExcelRow, DispRow + 4)).Value = ByoukiSum + JikoSum '全体の欠席
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ExcelRow, DispRow + 5)).Value = ByoukiSum      '（病気）の日数
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ExcelRow, DispRow + 6)).Value = JikoSum        '（事故）の日数
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ExcelRow, DispRow + 7)).Value = SyusekiSum     '全体の出席日数
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ExcelRow, DispRow + 8)).Value = ChikokuSum     '（遅刻）の日数
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ExcelRow, DispRow + 9)).Value = SoutaiSum      '（早退）の日数

            DispRow += 10

            ' ExcelRow - 3 is the 1-based student number. The 5th, 10th and so on, and the last
            ' student get a thin bottom border; the others get a hairline. For example, ExcelRow 8
            ' is student 5 and gets a thin line.
            If (ExcelRow - 3) Mod 5 = 0 OrElse ExcelRow - 3 = C_CL.L_JD_BASE.LIST.Count Then
                XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ExcelRow, 1) & ":" & ClsUtil.ExlR1C1ToA1(ExcelRow, 2 + (DispEndMonth - DispStartMonth + 2) * 10)).Attr.LineBottom(BorderStyle.thin, xlColor.Black)   '下罫線
            Else
                XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ExcelRow, 1) & ":" & ClsUtil.ExlR1C1ToA1(ExcelRow, 2 + (DispEndMonth - DispStartMonth + 2) * 10)).Attr.LineBottom(BorderStyle.hairline, xlColor.Black)   '下罫線
            End If

            ' Adds a left border to column 1 of each student row so the table's outer edge is
            ' closed.
            XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(ExcelRow, 1)).Attr.LineLeft(BorderStyle.thin, xlColor.Black)    '左罫線
            ExcelRow += 1
        Next

        '他の帳票との連携用
        If _ExecMode2 = F_SYUKETSU_BIKO.起動モード.通知表 OrElse _ExecMode2 = F_SYUKETSU_BIKO.起動モード.指導要録 Then

            '出力先Col位置記憶
            _OutPutDateCol = 2 + (DispEndMonth - DispStartMonth + 2) * 10

            ' When S01 is positive, a row is inserted at the top and given the KENIN_MARGIN_EX
            ' height. This shifts the whole table down by one row. It runs after every cell is
            ' written, so the row numbers used above stay valid.
            If CInt(KojinInfo.S01) > 0 Then
                XlsCreator1.RowInsert(0, 1)     '賢人使用時に1行空ける
                XlsCreator1.Cell(ClsUtil.ExlR1C1ToA1(1, 1)).RowHeight = KENIN_MARGIN_EX
            End If

        End If

        ' Selects sheet 0 again before the book is saved.
        XlsCreator1.SheetNo = 0
        Catch
            XlsCreator1.CloseBook(False)
            Throw
        End Try
        ' The book is saved only when every step inside the Try succeeded.
        XlsCreator1.CloseBook(True)


        '他帳票との連携(通知表用)
        If _ExecMode2 = F_SYUKETSU_BIKO.起動モード.通知表 OrElse _ExecMode2 = F_SYUKETSU_BIKO.起動モード.指導要録 Then
            ' ProcExcelKenin receives the path of the saved and closed book, along with the
            ' default print settings found for the launch mode.
            ProcExcelKenin(SaveFile, KojinInfo)
        End If

        ' The completion message is shown only when the dialog was not cancelled and no exception
        ' was raised.
        ComShare.MS.clsMsg.ShowMessage(Me.frmObj, ComShare.MS.clsMsg.メッセージID.処理終了メッセージ)
    End Sub

#End Region


End Class
