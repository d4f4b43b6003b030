' Shows attendance counts for each row in two spreadsheet grids and sends them to print preview or
' Excel. ModuleInitialize sets up the buttons for _ExecMode, the combo boxes, the cursor option
' and the grid layout. ProcSearch then fills both grids by looking each row up by MeiboNo and then
' by JidoId, G_Gaki and _Month, and the paste handler re-reads one row in the same way. ProcPrint
' and ProcExcel both open F_WHICHI first and act only on OK. They branch on the chosen print mode
' and hand the data work to clsSyuketsuPrint. _PrintGakiNm carries the chosen term name from that
' dialog to the term-by-month output.
Option Strict On
Option Explicit On

Imports GrapeCity.ActiveReports
Imports ComDB

Partial Public Class F_SYUKETSU_M
    Inherits ComControl.ComHimaFormC

#Region " 起動モード定義 "
#End Region

#Region " 処理月を保持 "
#End Region

#Region " 列挙体定義 "

#End Region

    ''' <summary>
    ''' 行で貼付操作を行った後に発生します
    ''' </summary>
    ''' <param name="sender">イベント発生元</param>
    ''' <param name="e">イベントデータ</param>
    ''' <remarks></remarks>
    Private Sub FpSpread_PasteItemExec(ByVal sender As Object, ByVal e As ComSpread.PasteItemExecEventArgs) Handles FpSpread1.PasteItemExec, FpSpread2.PasteItemExec
        'スプレッドシートオブジェクト
        Dim spdSyuseki As ComSpread.ComSpread = DirectCast(sender, ComSpread.ComSpread)

        Dim jD_SYUSSEKI_M As ComClass.JD_SYUSSEKI_M
        ' Holds the row's JidoId taken from the COL_JidoNm cell Tag, which ProcSearch sets to the
        ' JidoId, or to String.Empty for rows with no base record.
        Dim preJidoId As String
        '貼り付け行の児童IDを退避
        preJidoId = spdSyuseki.ActiveSheet.Cells(e.PasteRow, COL_JidoNm).Tag.ToString()

        '貼付行のデータをモジュール変数（クラス配列）にセット
        Call SetJD_SYUSSEKI_M(spdSyuseki, e.PasteRow)

        ' The pasted row is first copied into the module-level data by SetJD_SYUSSEKI_M, and then
        ' ControlSyuseki_M runs with the current G_Gaki and this id. The FindData below runs after
        ' both calls, so it reads the record as they leave it.
        Call ControlSyuseki_M(ComShare.GL.clsGlobal.G_Gaki, preJidoId)

        ' The lookup key is the saved id, the global G_Gaki and _Month converted to an integer.
        jD_SYUSSEKI_M = C_CL.L_JD_SYUSSEKI_M.FindData(preJidoId, ComShare.GL.clsGlobal.G_Gaki, CInt(_Month))
        ' Cells are rewritten only when a record is found, which shows as a non-empty JidoId.
        ' Otherwise the pasted values stay in the row as pasted.
        If Not String.IsNullOrEmpty(jD_SYUSSEKI_M.JidoId) Then
            ' The seven count columns go through gfncZeroEmptyCnvInt, while YouSyuseki and Syuseki
            ' below use gfncZeroMinusEmptyCnvInt. ProcSearch uses the same converter for each
            ' column, so a pasted row and a searched row show their values in the same form.
            spdSyuseki.ActiveSheet.Cells(e.PasteRow, COL_Jnichi).Value = ComShare.clsUtil.gfncZeroEmptyCnvInt(jD_SYUSSEKI_M.Jnichi)
            spdSyuseki.ActiveSheet.Cells(e.PasteRow, COL_Teishi).Value = ComShare.clsUtil.gfncZeroEmptyCnvInt(jD_SYUSSEKI_M.Teishi)
            spdSyuseki.ActiveSheet.Cells(e.PasteRow, COL_Kibiki).Value = ComShare.clsUtil.gfncZeroEmptyCnvInt(jD_SYUSSEKI_M.Kibiki)
            spdSyuseki.ActiveSheet.Cells(e.PasteRow, COL_Byouki).Value = ComShare.clsUtil.gfncZeroEmptyCnvInt(jD_SYUSSEKI_M.Byouki)
            spdSyuseki.ActiveSheet.Cells(e.PasteRow, COL_Jiko).Value = ComShare.clsUtil.gfncZeroEmptyCnvInt(jD_SYUSSEKI_M.Jiko)
            spdSyuseki.ActiveSheet.Cells(e.PasteRow, COL_Chikoku).Value = ComShare.clsUtil.gfncZeroEmptyCnvInt(jD_SYUSSEKI_M.Chikoku)
            spdSyuseki.ActiveSheet.Cells(e.PasteRow, COL_Soutai).Value = ComShare.clsUtil.gfncZeroEmptyCnvInt(jD_SYUSSEKI_M.Soutai)

            ' These two columns use the other converter, as they do in ProcSearch.
            spdSyuseki.ActiveSheet.Cells(e.PasteRow, COL_YouSyuseki).Value = ComShare.clsUtil.gfncZeroMinusEmptyCnvInt(jD_SYUSSEKI_M.YouSyuseki)
            spdSyuseki.ActiveSheet.Cells(e.PasteRow, COL_Syuseki).Value = ComShare.clsUtil.gfncZeroMinusEmptyCnvInt(jD_SYUSSEKI_M.Syuseki)
        End If
    End Sub

#Region " 初期処理 "
    ''' <summary>
    ''' フォームの初期処理を行います
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub ModuleInitialize()
        ' Only the 通知表 mode sets the title icon. Both 通知表 and 指導要録 enable a single-press cancel
        ' button, and any other mode keeps the base form's settings.
        If _ExecMode = 起動モード.通知表 Then
            IconImage = ComControl.ComHimaForm.タイトルアイコン.CLASS
            キャンセルボタン = True
            キャンセルボタン種類 = ComControl.ComHimaFormB.キャンセル種類.単押し終了
        ElseIf _ExecMode = 起動モード.指導要録 Then
            キャンセルボタン = True
            キャンセルボタン種類 = ComControl.ComHimaFormB.キャンセル種類.単押し終了
        End If

        'コンボボックスセット
        CreateComboBox()

        'カーソル初期値セット
        Dim TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(TC_PRINT_DEFAULT_NAME)
        ' The S01 field of the print-default record named TC_PRINT_DEFAULT_NAME picks the starting
        ' cursor option. Any value other than "1" or "2" leaves both radio buttons as they were.
        ' ProcExcel reads the same record again for the yearly export.
        Select Case TC_PRINT_DEFAULT.S01
            Case "1"
                rdbCursor1.Checked = True
            Case "2"
                rdbCursor2.Checked = True
        End Select

        ' Called here with no arguments, before the grids are reset and their headers built. The
        ' paste handler calls it with G_Gaki and a JidoId instead.
        ControlSyuseki_M()
        ResetSpread()
        HeaderCellSetInfo()

        '背景色設定（隔行に縞を設定）
        FpSpread1_Sheet1.AlternatingRows(1).BackColor = ComShare.CS.clsCst.Color_Alternate
        ' AlternatingRows(1) is the second row style in the alternation, so every other row gets
        ' Color_Alternate.
        FpSpread2_Sheet1.AlternatingRows(1).BackColor = ComShare.CS.clsCst.Color_Alternate

        ' Runs after the stripe colours are set, so whatever these calls save already includes the
        ' stripes.
        FpSpread1.CustomSaveBackColorAll()
        FpSpread2.CustomSaveBackColorAll()
    End Sub
#End Region

#Region " データ検索 "
    ''' <summary>
    ''' 検索を行います
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub ProcSearch(ByVal Reason As ComControl.ComHimaFormB.画面表示理由, ByVal ParamArray params() As Object)
        'ヘッダーセット
        DetailCellSetInfo()

        ' The same fill logic runs for FpSpread1 and then FpSpread2, and GetFpSpread returns the
        ' grid for the index.
        Dim fpSpread As ComSpread.ComSpread

        For i As Integer = 1 To 2
            fpSpread = Me.GetFpSpread(i)

            ' Data rows start just below ROW_Title2 and run to the last row of the sheet.
            For Row As Integer = ROW_Title2 + 1 To fpSpread.ActiveSheet.RowCount - 1
                Dim wMeiboNo As Integer
                ' A row whose number is below 1 gets no lookup, and its wTenFlg stays False.
                wMeiboNo = GetMeiboNo(fpSpread, Row)

                Dim wTenFlg As Boolean = False

                If wMeiboNo >= 1 Then
                    ' Looks up the base record by MeiboNo. The following check on JidoId tells
                    ' whether a record was found.
                    Dim wJD_BASE As ComClass.JD_BASE = C_CL.L_JD_BASE.FindDataMeiboNo(wMeiboNo)

                    If Not String.IsNullOrEmpty(wJD_BASE.JidoId) Then
                        ' MeiboNo is turned into a string and back into an integer before
                        ' gfncEmptyCnvInt formats it for the cell.
                        fpSpread.ActiveSheet.Cells(Row, COL_MeiboNo).Value = ComShare.clsUtil.gfncEmptyCnvInt(CInt(wJD_BASE.MeiboNo.ToString()))
                        fpSpread.ActiveSheet.Cells(Row, COL_JidoNm).Value = wJD_BASE.Name
                        ' The JidoId kept in the Tag is what FpSpread_PasteItemExec reads back
                        ' later to identify the row.
                        fpSpread.ActiveSheet.Cells(Row, COL_JidoNm).Tag = wJD_BASE.JidoId

                        ' With no month selected, only the number and the name are filled and the
                        ' count cells are left as they are.
                        If Not String.IsNullOrEmpty(_Month) Then
                            Dim jD_SYUSSEKI_M As ComClass.JD_SYUSSEKI_M
                            ' Uses the same key as the paste handler: JidoId, G_Gaki and the
                            ' month.
                            jD_SYUSSEKI_M = C_CL.L_JD_SYUSSEKI_M.FindData(wJD_BASE.JidoId, ComShare.GL.clsGlobal.G_Gaki, CInt(_Month))
                            If Not String.IsNullOrEmpty(jD_SYUSSEKI_M.JidoId) Then
                                fpSpread.ActiveSheet.Cells(Row, COL_Jnichi).Value = ComShare.clsUtil.gfncZeroEmptyCnvInt(jD_SYUSSEKI_M.Jnichi)
                                fpSpread.ActiveSheet.Cells(Row, COL_Teishi).Value = ComShare.clsUtil.gfncZeroEmptyCnvInt(jD_SYUSSEKI_M.Teishi)
                                fpSpread.ActiveSheet.Cells(Row, COL_Kibiki).Value = ComShare.clsUtil.gfncZeroEmptyCnvInt(jD_SYUSSEKI_M.Kibiki)
                                fpSpread.ActiveSheet.Cells(Row, COL_YouSyuseki).Value = ComShare.clsUtil.gfncZeroMinusEmptyCnvInt(jD_SYUSSEKI_M.YouSyuseki)
                                fpSpread.ActiveSheet.Cells(Row, COL_Byouki).Value = ComShare.clsUtil.gfncZeroEmptyCnvInt(jD_SYUSSEKI_M.Byouki)
                                fpSpread.ActiveSheet.Cells(Row, COL_Jiko).Value = ComShare.clsUtil.gfncZeroEmptyCnvInt(jD_SYUSSEKI_M.Jiko)
                                fpSpread.ActiveSheet.Cells(Row, COL_Syuseki).Value = ComShare.clsUtil.gfncZeroMinusEmptyCnvInt(jD_SYUSSEKI_M.Syuseki)
                                fpSpread.ActiveSheet.Cells(Row, COL_Chikoku).Value = ComShare.clsUtil.gfncZeroEmptyCnvInt(jD_SYUSSEKI_M.Chikoku)
                                fpSpread.ActiveSheet.Cells(Row, COL_Soutai).Value = ComShare.clsUtil.gfncZeroEmptyCnvInt(jD_SYUSSEKI_M.Soutai)

                            End If
                        End If
                    Else
                        ' No base record for this number: the Tag is cleared, and every cell from
                        ' COL_MeiboNo to the last column is locked and taken out of the tab order.
                        fpSpread.ActiveSheet.Cells(Row, COL_JidoNm).Tag = String.Empty
                        fpSpread.ActiveSheet.Cells(Row, COL_MeiboNo, Row, fpSpread.ActiveSheet.ColumnCount - 1).Locked = True
                        fpSpread.ActiveSheet.Cells(Row, COL_MeiboNo, Row, fpSpread.ActiveSheet.ColumnCount - 1).TabStop = False
                    End If
                    ' Set for every row whose number is 1 or more, from whatever record
                    ' FindDataMeiboNo returned, so the flag decides the highlight below even when
                    ' no attendance record was found.
                    wTenFlg = (wJD_BASE.TenFlg = 1)
                End If

                '起動モードが「通知表」の場合のみ（点フラグによる背景色変更）
                If _ExecMode = 起動モード.通知表 Then
                    ' In 通知表 mode, a row with TenFlg = 1 gets the CLR_TenFlg background and is
                    ' locked across all its columns, even if it holds data.
                    If wTenFlg Then
                        fpSpread.ActiveSheet.Cells(Row, COL_MeiboNo, Row, fpSpread.ActiveSheet.ColumnCount - 1).BackColor = CLR_TenFlg
                        fpSpread.ActiveSheet.Cells(Row, COL_MeiboNo, Row, fpSpread.ActiveSheet.ColumnCount - 1).Locked = True
                        fpSpread.ActiveSheet.Cells(Row, COL_MeiboNo, Row, fpSpread.ActiveSheet.ColumnCount - 1).TabStop = False
                    End If
                End If

            Next

            '横線
            For Row As Integer = ROW_Title2 + 1 To fpSpread.ActiveSheet.RowCount - 1
                ' Draws a line on every fifth data row counted from ROW_Title2, and on the last
                ' row. For example, if ROW_Title2 were 2, rows 7, 12, 17 and so on would get it.
                ' Only the last of the four Boolean flags is True here.
                If (Row - ROW_Title2) Mod 5 = 0 OrElse Row = fpSpread.ActiveSheet.RowCount - 1 Then
                    fpSpread.CustomCellSetLineOnly(Row, COL_MeiboNo, Row, fpSpread.ActiveSheet.ColumnCount - 1, Color.Black, 1, _
                                          False, False, False, True)
                End If

            Next

            '縦線
            For colMeiboNo As Integer = COL_MeiboNo To fpSpread.ActiveSheet.ColumnCount - 1
                ' Only these six columns get a vertical line, which groups the count columns
                ' visually.
                If colMeiboNo = COL_JidoNm OrElse _
                colMeiboNo = COL_Jnichi OrElse _
                colMeiboNo = COL_YouSyuseki OrElse _
                colMeiboNo = COL_Jiko OrElse _
                colMeiboNo = COL_Syuseki OrElse _
                colMeiboNo = COL_Soutai Then
                    ' The line runs from the first data row to the last row, with only the third
                    ' Boolean flag set.
                    fpSpread.CustomCellSetLineOnly(ROW_Title2 + 1, colMeiboNo, fpSpread.ActiveSheet.RowCount - 1, colMeiboNo, Color.Black, 1, _
                                          False, False, True, False)
                End If
            Next
        Next

        'カーソル移動の設定
        ControlCursor()

        ' FpSpread1 is scrolled to its top-left cell and given focus only after both grids are
        ' filled, so the user starts in the first grid.
        FpSpread1.CustomSetLeftTopCell(True)
        FpSpread1.Focus()

    End Sub
#End Region

#Region " 印刷処理 "
    ''' <summary>
    ''' 印刷or Excel処理を行います
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcPrint()
        ' The two reports are declared outside the Try blocks so each Finally can dispose
        ' whichever one was created.
        Dim Active_Report As SectionReport = Nothing
        Dim Active_Report2 As SectionReport = Nothing
        Dim DialogRes As DialogResult = DialogResult.Cancel
        ' This default is never used unless the dialog returns OK, and then it is replaced by the
        ' dialog's choice.
        Dim PrintMode As F_WHICHI.印刷モード = F_WHICHI.印刷モード.月別
        Dim PrintGaki As Integer = -1
        Dim PrintMonth As Integer = -1
        Dim GakiMonth As Boolean = False

        '何期と出力月を選択する
        Using fum100 As New F_WHICHI
            fum100.OutPutMode = F_WHICHI.出力モード.印刷
            fum100.ExecMode1 = F_WHICHI.起動モード.月別
            ' CType between two enum types converts by the underlying numeric value, so this
            ' relies on 起動モード and F_SYUKETSU_BIKO.起動モード having matching values.
            fum100.ExecMode2 = CType(_ExecMode, F_SYUKETSU_BIKO.起動モード)
            fum100.Gaki = ComShare.GL.clsGlobal.G_Gaki
            ' _Month is converted with CInt here, and the dialog starts with the current term and
            ' month.
            fum100.Month = CInt(_Month)
            DialogRes = fum100.ShowDialog(Me)
            PrintMode = fum100.PrintMode
            PrintGaki = fum100.SelGaki
            PrintMonth = fum100.SelMonth
            GakiMonth = fum100.GakiMonth
            ' Stored in a field because GakiMonthPrint reads it later instead of taking it as a
            ' parameter.
            _PrintGakiNm = fum100.GakiNm
        End Using

        '在校生・進学保持者の件数を通知表から取得する
        Dim wTCPD As ComTeacher.TC_PRINT_DEFAULT = Nothing
        ' The Kenin record is fetched before the OK check. In 児童情報 mode wTCPD stays Nothing, and
        ' the report branches for that mode never read it.
        Select Case _ExecMode
            Case 起動モード.通知表
                wTCPD = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("Kenin")
            Case 起動モード.指導要録
                wTCPD = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("KeninSido")
        End Select

        If DialogRes = Windows.Forms.DialogResult.OK Then
            Dim SyuketsuPrint As New clsSyuketsuPrint
            Try
                SyuketsuPrint.frmObj = Me
                SyuketsuPrint.C_SY = DBGlobal.G_SY
                SyuketsuPrint.C_TC = DBGlobal.G_TC
                SyuketsuPrint.C_CL = C_CL
                SyuketsuPrint.ExecMode1 = F_WHICHI.起動モード.月別
                SyuketsuPrint.ExecMode2 = CType(_ExecMode, F_SYUKETSU_BIKO.起動モード)
                ' PrintMode chooses between three layouts: 月別 (one month), 学期別 (one term, or term
                ' by month) and 年間 (the whole year).
                Select Case PrintMode
                    Case F_WHICHI.印刷モード.月別
                        '印刷処理
                        Select Case _ExecMode
                            ' The 児童情報 mode uses R_Syusseki_S, and the other two modes use the
                            ' AYUMI layout, which also receives the Kenin values.
                            Case 起動モード.児童情報
                                Active_Report = New R_Syusseki_S
                                CType(Active_Report, R_Syusseki_S).SetNen = CType(C_CL.D_CL_INFO.Nen, Byte)
                                CType(Active_Report, R_Syusseki_S).SetKumi = C_CL.D_CL_INFO.Kumi
                                ' Index 1–9 maps to the year G_Nendo and month index + 3, and
                                ' index 10–12 maps to G_Nendo + 1 and month index − 9. For
                                ' example, 1 gives "４月" and 10 gives "１月", both in full-width
                                ' digits. An index outside 1–12 leaves SetGakki unset.
                                Select Case PrintMonth
                                    Case 1 To 9
                                        CType(Active_Report, R_Syusseki_S).SetGakki = StrConv(ComShare.GL.clsGlobal.G_Nendo.ToString, VbStrConv.Wide) & "年" & _
                                                                                      StrConv((PrintMonth + 3).ToString, VbStrConv.Wide) & "月"
                                    Case 10 To 12
                                        CType(Active_Report, R_Syusseki_S).SetGakki = StrConv((ComShare.GL.clsGlobal.G_Nendo + 1).ToString, VbStrConv.Wide) & "年" & _
                                                                                      StrConv((PrintMonth - 9).ToString, VbStrConv.Wide) & "月"
                                End Select
                                ' The page marker is "1" for the monthly report and "2" for the
                                ' term report.
                                CType(Active_Report, R_Syusseki_S).SetPage = "1"

                            ' Both 通知表 and 指導要録 share this layout. Only the source of wTCPD,
                            ' "Kenin" or "KeninSido", differs.
                            Case 起動モード.通知表, 起動モード.指導要録
                                Active_Report = New R_Syusseki_S_AYUMI
                                CType(Active_Report, R_Syusseki_S_AYUMI).SetNen = CType(C_CL.D_CL_INFO.Nen, Byte)
                                CType(Active_Report, R_Syusseki_S_AYUMI).SetKumi = C_CL.D_CL_INFO.Kumi
                                Select Case PrintMonth
                                    Case 1 To 9
                                        CType(Active_Report, R_Syusseki_S_AYUMI).SetGakki = StrConv(ComShare.GL.clsGlobal.G_Nendo.ToString, VbStrConv.Wide) & "年" & _
                                                                                            StrConv((PrintMonth + 3).ToString, VbStrConv.Wide) & "月"
                                    Case 10 To 12
                                        CType(Active_Report, R_Syusseki_S_AYUMI).SetGakki = StrConv((ComShare.GL.clsGlobal.G_Nendo + 1).ToString, VbStrConv.Wide) & "年" & _
                                                                                            StrConv((PrintMonth - 9).ToString, VbStrConv.Wide) & "月"
                                End Select
                                CType(Active_Report, R_Syusseki_S_AYUMI).SetPage = "1"
                                ' 他のレポートフォームに比べ縦長なので２度読みの量が大きすぎるため台紙からデータを取得していましたが
                                ' 別シートの在校生・進学保持者欄に記録されていたためそこからデータを取得するよう変更致しました
                                CType(Active_Report, R_Syusseki_S_AYUMI).m_intKeninsu = CInt(wTCPD.S01)
                                CType(Active_Report, R_Syusseki_S_AYUMI).SetKenin1 = wTCPD.S02
                                CType(Active_Report, R_Syusseki_S_AYUMI).SetKenin2 = wTCPD.S03
                                CType(Active_Report, R_Syusseki_S_AYUMI).SetKenin3 = wTCPD.S04
                                CType(Active_Report, R_Syusseki_S_AYUMI).SetKenin4 = wTCPD.S05
                                CType(Active_Report, R_Syusseki_S_AYUMI).SetKenin5 = wTCPD.S06
                        End Select

                        Try
                            Using dt As DataTable = SyuketsuPrint.GetPrintDataMonth(PrintGaki, PrintMonth)
                                ' Exit Sub leaves from inside the Using and Try blocks, so the
                                ' Finally below still disposes the report. No viewer opens when
                                ' there is no data.
                                If dt.Rows.Count = 0 Then
                                    Exit Sub
                                End If
                                Active_Report.DataSource = dt
                            End Using

                            '印刷イメージ
                            Using ComViewer As New ComReport.ComViewer
                                ' The viewer title is the form title with a suffix for the mode.
                                ComViewer.Title = Me.Title & "【月別】"
                                ComViewer.Report = Active_Report
                                ComViewer.ShowDialog()
                            End Using
                        Finally
                            If Active_Report IsNot Nothing Then
                                Active_Report.Dispose()
                                Active_Report = Nothing
                            End If
                        End Try

                    Case F_WHICHI.印刷モード.学期別

                        ' GakiMonth comes from the dialog. False prints one term summary with a
                        ' Biko report, and True hands off to GakiMonthPrint for a month-by-month
                        ' layout.
                        If GakiMonth = False Then
                            '印刷処理
                            Select Case _ExecMode
                                Case 起動モード.児童情報
                                    Active_Report = New R_Syusseki_S
                                    Active_Report2 = New R_Syusseki_BikouGakki
                                    CType(Active_Report, R_Syusseki_S).SetNen = CType(C_CL.D_CL_INFO.Nen, Byte)
                                    CType(Active_Report, R_Syusseki_S).SetKumi = C_CL.D_CL_INFO.Kumi
                                    ' The term name is looked up by Gakisei and the chosen term,
                                    ' and the same name goes to both reports.
                                    CType(Active_Report, R_Syusseki_S).SetGakki = DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, PrintGaki).NmGaki
                                    CType(Active_Report, R_Syusseki_S).SetPage = "2"
                                    CType(Active_Report2, R_Syusseki_BikouGakki).SetNen = CType(C_CL.D_CL_INFO.Nen, Byte)
                                    CType(Active_Report2, R_Syusseki_BikouGakki).SetKumi = C_CL.D_CL_INFO.Kumi
                                    CType(Active_Report2, R_Syusseki_BikouGakki).SetGakki = DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, PrintGaki).NmGaki
                                Case 起動モード.通知表, 起動モード.指導要録
                                    Active_Report = New R_Syusseki_S_AYUMI
                                    Active_Report2 = New R_Syusseki_BikouGakki
                                    CType(Active_Report, R_Syusseki_S_AYUMI).SetNen = CType(C_CL.D_CL_INFO.Nen, Byte)
                                    CType(Active_Report, R_Syusseki_S_AYUMI).SetKumi = C_CL.D_CL_INFO.Kumi
                                    CType(Active_Report, R_Syusseki_S_AYUMI).SetGakki = DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, PrintGaki).NmGaki
                                    CType(Active_Report, R_Syusseki_S_AYUMI).SetPage = "2"
                                    CType(Active_Report, R_Syusseki_S_AYUMI).m_intKeninsu = CInt(wTCPD.S01)
                                    CType(Active_Report, R_Syusseki_S_AYUMI).SetKenin1 = wTCPD.S02
                                    CType(Active_Report, R_Syusseki_S_AYUMI).SetKenin2 = wTCPD.S03
                                    CType(Active_Report, R_Syusseki_S_AYUMI).SetKenin3 = wTCPD.S04
                                    CType(Active_Report, R_Syusseki_S_AYUMI).SetKenin4 = wTCPD.S05
                                    CType(Active_Report, R_Syusseki_S_AYUMI).SetKenin5 = wTCPD.S06
                                    CType(Active_Report2, R_Syusseki_BikouGakki).SetNen = CType(C_CL.D_CL_INFO.Nen, Byte)
                                    CType(Active_Report2, R_Syusseki_BikouGakki).SetKumi = C_CL.D_CL_INFO.Kumi
                                    CType(Active_Report2, R_Syusseki_BikouGakki).SetGakki = DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, PrintGaki).NmGaki
                            End Select

                            Try
                                ' The term data is read first. If it is empty, the Biko data is
                                ' never fetched.
                                Using dt As DataTable = SyuketsuPrint.GetPrintDataGaki(PrintGaki)
                                    If dt.Rows.Count = 0 Then
                                        Exit Sub
                                    End If
                                    Active_Report.DataSource = dt
                                End Using

                                ' The Biko data also has to have rows, or the sub exits without
                                ' showing anything.
                                Using dt2 As DataTable = SyuketsuPrint.GetPrintDataBiko(PrintMode, PrintGaki)
                                    If dt2.Rows.Count = 0 Then
                                        Exit Sub
                                    End If
                                    Active_Report2.DataSource = dt2
                                End Using
                                '印刷イメージ
                                Using ComViewer As New ComReport.ComViewer
                                    ComViewer.Title = Me.Title & "【学期別】"
                                    ComViewer.Report = Active_Report
                                    ' The Biko report goes to the viewer as a second report,
                                    ' together with the main one.
                                    ComViewer.Report2 = Active_Report2
                                    ComViewer.ShowDialog()
                                End Using
                            Finally
                                ' Both reports are disposed even when an early Exit Sub skipped
                                ' the viewer.
                                If Active_Report IsNot Nothing Then
                                    Active_Report.Dispose()
                                    Active_Report = Nothing
                                End If
                                If Active_Report2 IsNot Nothing Then
                                    Active_Report2.Dispose()
                                    Active_Report2 = Nothing
                                End If
                            End Try
                        Else
                            ' GakiMonthPrint builds its own helper and reads _PrintGakiNm, which
                            ' was set from the dialog above.
                            GakiMonthPrint(PrintGaki)

                        End If

                    ' The yearly layout passes Gakisei as a string to SetGakki instead of a term
                    ' name, and pairs it with R_Syusseki_Bikou.
                    Case F_WHICHI.印刷モード.年間
                        '印刷処理
                        Select Case _ExecMode
                            Case 起動モード.児童情報
                                Active_Report = New R_Syusseki_N
                                Active_Report2 = New R_Syusseki_Bikou
                                CType(Active_Report, R_Syusseki_N).SetNen = CType(C_CL.D_CL_INFO.Nen, Byte)
                                CType(Active_Report, R_Syusseki_N).SetKumi = C_CL.D_CL_INFO.Kumi
                                CType(Active_Report, R_Syusseki_N).SetGakki = CType(DBGlobal.G_TC.D_TC_INFO.Gakisei, String)
                                CType(Active_Report2, R_Syusseki_Bikou).SetNen = CType(C_CL.D_CL_INFO.Nen, Byte)
                                CType(Active_Report2, R_Syusseki_Bikou).SetKumi = C_CL.D_CL_INFO.Kumi
                                CType(Active_Report2, R_Syusseki_Bikou).SetGakki = CType(DBGlobal.G_TC.D_TC_INFO.Gakisei, String)
                            Case 起動モード.通知表, 起動モード.指導要録
                                Active_Report = New R_Syusseki_N_AYUMI
                                Active_Report2 = New R_Syusseki_Bikou
                                CType(Active_Report, R_Syusseki_N_AYUMI).SetNen = CType(C_CL.D_CL_INFO.Nen, Byte)
                                CType(Active_Report, R_Syusseki_N_AYUMI).SetKumi = C_CL.D_CL_INFO.Kumi
                                CType(Active_Report, R_Syusseki_N_AYUMI).SetGakki = CType(DBGlobal.G_TC.D_TC_INFO.Gakisei, String)
                                CType(Active_Report, R_Syusseki_N_AYUMI).m_intKeninsu = CInt(wTCPD.S01)
                                CType(Active_Report, R_Syusseki_N_AYUMI).SetKenin1 = wTCPD.S02
                                CType(Active_Report, R_Syusseki_N_AYUMI).SetKenin2 = wTCPD.S03
                                CType(Active_Report, R_Syusseki_N_AYUMI).SetKenin3 = wTCPD.S04
                                CType(Active_Report, R_Syusseki_N_AYUMI).SetKenin4 = wTCPD.S05
                                CType(Active_Report, R_Syusseki_N_AYUMI).SetKenin5 = wTCPD.S06
                                CType(Active_Report2, R_Syusseki_Bikou).SetNen = CType(C_CL.D_CL_INFO.Nen, Byte)
                                CType(Active_Report2, R_Syusseki_Bikou).SetKumi = C_CL.D_CL_INFO.Kumi
                                CType(Active_Report2, R_Syusseki_Bikou).SetGakki = CType(DBGlobal.G_TC.D_TC_INFO.Gakisei, String)
                        End Select

                        Try
                            ' The yearly data takes no term or month. The Biko query below still
                            ' receives PrintGaki.
                            Using dt As DataTable = SyuketsuPrint.GetPrintDataNenkan()
                                If dt.Rows.Count = 0 Then
                                    Exit Sub
                                End If
                                Active_Report.DataSource = dt
                            End Using

                            Using dt2 As DataTable = SyuketsuPrint.GetPrintDataBiko(PrintMode, PrintGaki)
                                If dt2.Rows.Count = 0 Then
                                    Exit Sub
                                End If
                                Active_Report2.DataSource = dt2
                            End Using

                            '印刷イメージ
                            Using ComViewer As New ComReport.ComViewer
                                ComViewer.Title = Me.Title & "【年間】"
                                ComViewer.Report = Active_Report
                                ComViewer.Report2 = Active_Report2
                                ComViewer.ShowDialog()
                            End Using
                        Finally
                            If Active_Report IsNot Nothing Then
                                Active_Report.Dispose()
                                Active_Report = Nothing
                            End If
                            If Active_Report2 IsNot Nothing Then
                                Active_Report2.Dispose()
                                Active_Report2 = Nothing
                            End If
                        End Try
                End Select
            Finally
                ' Only clears the reference. Nothing on clsSyuketsuPrint is disposed here.
                If SyuketsuPrint IsNot Nothing Then
                    SyuketsuPrint = Nothing
                End If
            End Try
        End If
    End Sub


    ''' <summary>
    ''' 学期(月別)の印刷をします
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub GakiMonthPrint(ByVal prmGaki As Integer)
        ' Uses a separate clsSyuketsuPrint instance, so the helper in ProcPrint passes no state to
        ' this one.
        Dim CL_Print As New clsSyuketsuPrint
        Try
            CL_Print.frmObj = Me
            CL_Print.C_SY = DBGlobal.G_SY
            CL_Print.C_TC = DBGlobal.G_TC
            CL_Print.C_CL = C_CL
            CL_Print.ExecMode1 = F_WHICHI.起動モード.月別
            CL_Print.ExecMode2 = CType(_ExecMode, F_SYUKETSU_BIKO.起動モード)
            ' Only this path gives the helper FpSpread3.
            CL_Print.FpSpread = FpSpread3
            ' Reads the term name that ProcPrint stored from the dialog, so ProcPrint must set
            ' _PrintGakiNm before calling this.
            CL_Print.PrintGakiNm = _PrintGakiNm

            ' The print-default name constant is passed along with the term, for the helper to
            ' use.
            CL_Print.GakiMonthPrint(prmGaki, TC_PRINT_GAKI_MONTH_NAME)
        Finally
            If CL_Print IsNot Nothing Then
                CL_Print = Nothing
            End If
        End Try
    End Sub

#End Region

#Region " ＥＸＣＥＬ処理 "
    ''' <summary>
    ''' Excel出力を行います
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcExcel()

        Dim DialogRes As DialogResult = DialogResult.Cancel
        ' Nothing on an enum gives its zero value. The dialog's PrintMode replaces it before any
        ' use.
        Dim PrintMode As F_WHICHI.印刷モード = Nothing
        Dim PrintGaki As Integer = -1
        Dim PrintMonth As Integer = -1
        Dim GakiMonth As Boolean = False

        '何期と出力月を選択する
        Using fum100 As New F_WHICHI
            fum100.OutPutMode = F_WHICHI.出力モード.Excel
            fum100.ExecMode1 = F_WHICHI.起動モード.月別
            fum100.ExecMode2 = CType(_ExecMode, F_SYUKETSU_BIKO.起動モード)
            fum100.Gaki = ComShare.GL.clsGlobal.G_Gaki
            fum100.Month = CInt(_Month)
            DialogRes = fum100.ShowDialog(Me)
            PrintMode = fum100.PrintMode
            PrintGaki = fum100.SelGaki
            PrintMonth = fum100.SelMonth
            GakiMonth = fum100.GakiMonth
            _PrintGakiNm = fum100.GakiNm
        End Using

        ' A cancelled dialog skips all export work.
        If DialogRes = Windows.Forms.DialogResult.OK Then
            '印刷処理
            Dim CL_Print As New clsSyuketsuPrint

            ' Declared outside the Try so the Finally can dispose any table created, including
            ' after an early Exit Sub.
            Dim dt As DataTable = Nothing
            Dim dt2 As DataTable = Nothing

            Try
                CL_Print.frmObj = Me
                CL_Print.C_SY = DBGlobal.G_SY
                CL_Print.C_TC = DBGlobal.G_TC
                CL_Print.C_CL = C_CL
                CL_Print.ExecMode1 = F_WHICHI.起動モード.月別
                CL_Print.ExecMode2 = CType(_ExecMode, F_SYUKETSU_BIKO.起動モード)
                ' Only the Excel path passes the chosen term to the helper, as a string.
                CL_Print.SelGaki = CType(PrintGaki, String)

                Select Case PrintMode

                    Case F_WHICHI.印刷モード.月別
                        ' Monthly export fetches one table, and dt2 stays Nothing when passed to
                        ' ProcExcelMonth.
                        dt = CL_Print.GetPrintDataMonth(PrintGaki, PrintMonth)

                        If dt.Rows.Count = 0 Then
                            Exit Sub
                        End If

                        CL_Print.ProcExcelMonth(dt, dt2, PrintMonth)

                    Case F_WHICHI.印刷モード.学期別

                        If GakiMonth = False Then
                            ' Both tables are fetched before either is checked, unlike the print
                            ' path, and either one being empty stops the export.
                            dt = CL_Print.GetPrintDataGaki(PrintGaki)
                            dt2 = CL_Print.GetPrintDataBiko(PrintMode, PrintGaki)

                            If dt.Rows.Count = 0 Then
                                Exit Sub
                            End If

                            If dt2.Rows.Count = 0 Then
                                Exit Sub
                            End If

                            CL_Print.ProcExcelGaki(dt, dt2)

                        Else

                            ' The term name is given to the helper only in this branch, where
                            ' ProcExcelGM needs it.
                            CL_Print.PrintGakiNm = _PrintGakiNm

                            CL_Print.ProcExcelGM(PrintGaki)
                        End If


                    Case F_WHICHI.印刷モード.年間
                        dt = CL_Print.GetPrintDataNenkan()
                        dt2 = CL_Print.GetPrintDataBiko(PrintMode, PrintGaki)

                        If dt.Rows.Count = 0 Then
                            Exit Sub
                        End If

                        If dt2.Rows.Count = 0 Then
                            Exit Sub
                        End If
                        ' The same print-default record that set the cursor option in
                        ' ModuleInitialize goes to the yearly export.
                        CL_Print._TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(TC_PRINT_DEFAULT_NAME)
                        CL_Print.ProcExcelNenkan(dt, dt2)

                End Select
            Finally
                ' Disposes whichever tables were filled, on normal exit or after an Exit Sub.
                If dt IsNot Nothing Then
                    dt.Dispose()
                    dt = Nothing
                End If
                If dt2 IsNot Nothing Then
                    dt2.Dispose()
                    dt2 = Nothing
                End If
            End Try


        End If
    End Sub
#End Region

End Class
