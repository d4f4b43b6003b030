' Loads one class's monthly attendance into an entry grid and a notes grid, prints or exports it,
' and saves edits back to the database. ProcSearch rebuilds every grid from the in-memory lists on
' C_CL. It writes pupil rows, then adds borders, holiday shading and row colours, and saves those
' colours before setting focus. ProcPrint and ProcExcel both ask F_WHICHI_BO for output options,
' then pass the chosen Gaki value and the print defaults to a section report or to
' clsSyuketsuPrint. ProcExecute copies the grid into memory, recalculates the tallies, and writes
' four tables in one transaction.
Option Strict Off
Option Explicit On
Imports ComDB.DB
Imports ComShare
Imports ComTeacher
Imports ComClass
Imports ComClass.JD_CLS
Imports ComClass.JD_SYUSSEKI_D.JD_SYUSSEKI_D_CLS
Imports ComClass.JD_SYUSSEKI_BO.JD_SYUSSEKI_BO_CLS
Imports ComClass.JD_SYUSSEKI_M.JD_SYUSSEKI_M_CLS
Imports ComClass.JD_BASE.JD_BASE_CLS
Imports ComClass.JD_INFO_M.JD_INFO_M_CLS
Imports ComSpread
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class F_SYUKETSU_BO
    Inherits ComControl.ComHimaFormC

#Region "検索処理"
    ''' <summary>
    ''' Does nothing for the startup reason, so the grids are filled only on later calls, and each
    ''' of those calls rebuilds every grid from scratch. The optional params turn on the month-order
    ''' focus search used further down.
    ''' </summary>
    Protected Overrides Sub ProcSearch(ByVal Reason As ComControl.ComHimaFormB.画面表示理由, ByVal ParamArray params() As Object)
        If Reason = ComControl.ComHimaFormB.画面表示理由.起動時 Then Return

        'サブルーチン毎（月）ソート条件(月＋クラス)
        Dim blnMonthOrder As Boolean = False
        ' The month-order flag is set only when params holds exactly one Boolean. For example,
        ' ProcSearch(reason, True) enables it, while ProcSearch(reason, True, 1) or a call with no
        ' params leaves it False.
        If Not IsNothing(params) Then
            If params.Length = 1 AndAlso TypeOf params(0) Is Boolean Then
                blnMonthOrder = CBool(params(0))
            End If
        End If

        '出欠
        'クリア
        ResetSpread()
        'クリア
        ResetSpreadBko()

        'ヘッダーセット
        HeaderCellSetInfo()
        ' Clearing and layout run before any cell is filled, because the fill loops below write to
        ' fixed positions measured from ROW_Title2 and COL_JidoNm.
        HeaderCellSetInfoBko()

        'スプレッド項目設定
        DetailCellSetInfo()
        DetailCellSetInfoBko()

        '記号クラス情報セット
        lblKigo.Text = GetInputKigoInfo()

        'データ設定（出欠入れタブ）
        Dim intRow As Integer = ROW_Title2 + 1
        'クラスに所属する児童を一覧する
        For Each JD_BASE_Data As JD_BASE In C_CL.L_JD_BASE.FindList(GL.clsGlobal.G_ClassId)
            'データ設定
            FpSpreadSyu.ActiveSheet.Cells(intRow, COL_MeiboNo).Value = clsUtil.gfncEmptyCnvInt(JD_BASE_Data.MeiboNo)
            ' Pupil rows begin just below ROW_Title2, in the order FindList returns them. The
            ' pupil id kept in the name cell's Tag is read back by the focus search, which uses it
            ' to look the pupil up again.
            FpSpreadSyu.ActiveSheet.Cells(intRow, COL_JidoNm).Value = JD_BASE_Data.Name
            FpSpreadSyu.ActiveSheet.Cells(intRow, COL_JidoNm).Tag = JD_BASE_Data.JidoId
            '児童の、月に対応するデータを抽出する
            Dim intDate As Integer
            Dim intGaki As Integer
            Dim intCol As Integer
            Dim blnIsKyujitsu As Boolean
            Dim SYUSSEKI_D_DATA As JD_SYUSSEKI_D
            ' Each record goes into a day column at COL_JidoNm plus the day number. For example,
            ' day 1 goes in the column right after the name and day 31 goes 31 columns after it.
            For Each SYUSSEKI_D_DATA In C_CL.L_JD_SYUSSEKI_D.FindList(JD_BASE_Data.JidoId, -1, _MonthVal)
                intDate = SYUSSEKI_D_DATA.Day
                ' The date key is _YM followed by a slash and a two-digit day, so day 7 appends
                ' "/07". The same format is used for both the Gaki lookup and the holiday lookup.
                Dim strYMD As String = _YM & "/" & intDate.ToString().PadLeft(2, "0"c)
                intGaki = C_TCN.GetGaki(strYMD)
                intCol = COL_JidoNm + intDate

                '範囲外ならば
                If intGaki = -1 Then
                    ' When GetGaki gives -1 for the date, the cell is blanked and the record is
                    ' skipped.
                    FpSpreadSyu.ActiveSheet.Cells(intRow, intCol).Tag = String.Empty
                    FpSpreadSyu.ActiveSheet.Cells(intRow, intCol).Value = String.Empty
                    Continue For
                End If

                ' A record is shown only when its Gaki equals the date's Gaki. Otherwise the cell
                ' keeps whatever the reset left in it.
                If SYUSSEKI_D_DATA.Gaki = intGaki Then
                    '休日フラグON
                    blnIsKyujitsu = C_TCN.GetKyujitsuFlg(strYMD)
                    If blnIsKyujitsu Then
                        FpSpreadSyu.ActiveSheet.Cells(intRow, intCol).Tag = String.Empty
                        FpSpreadSyu.ActiveSheet.Cells(intRow, intCol).Value = String.Empty
                    Else
                        If String.IsNullOrEmpty(SYUSSEKI_D_DATA.BoValue) Then
                            ' Holidays and empty codes both leave an empty Tag and an empty Value,
                            ' so later code can treat them the same way.
                            FpSpreadSyu.ActiveSheet.Cells(intRow, intCol).Tag = String.Empty
                            FpSpreadSyu.ActiveSheet.Cells(intRow, intCol).Value = String.Empty
                        Else
                            ' The raw code goes in the Tag and its display symbol, looked up in
                            ' _DicInputKigo, goes in the Value. Code that reads the cell back
                            ' needs the Tag, not the shown text.
                            FpSpreadSyu.ActiveSheet.Cells(intRow, intCol).Tag = SYUSSEKI_D_DATA.BoValue
                            FpSpreadSyu.ActiveSheet.Cells(intRow, intCol).Value = _DicInputKigo(SYUSSEKI_D_DATA.BoValue)
                        End If
                    End If
                End If
            Next

            '日数を表示
            DispNisuR(JD_BASE_Data.JidoId, intRow)
            ' In report-card mode a pupil with TenFlg 1 is coloured, locked and removed from tab
            ' order across the row. The colour is also applied to the same row of the totals grid
            ' FpSpreadR.
            If _ExecMode = 起動モード.通知表 AndAlso JD_BASE_Data.TenFlg = 1 Then
                '2013/08/26 - 表示修正
                FpSpreadSyu.ActiveSheet.Cells(intRow, COL_MeiboNo, intRow, FpSpreadSyu.ActiveSheet.ColumnCount - 1).BackColor = CLR_TenFlg
                FpSpreadR.ActiveSheet.Cells(intRow, 0, intRow, FpSpreadR.ActiveSheet.ColumnCount - 1).BackColor = CLR_TenFlg
                '2013/08/26 - 表示修正
                FpSpreadSyu.ActiveSheet.Cells(intRow, COL_MeiboNo, intRow, FpSpreadSyu.ActiveSheet.ColumnCount - 1).Locked = True
                '2013/09/03 - 通知表出力時、表示行に対し、内部属性にロックを設定し
                '             タブストップにてロックされた対象を含めないように修正
                FpSpreadSyu.ActiveSheet.Cells(intRow, COL_MeiboNo, intRow, FpSpreadSyu.ActiveSheet.ColumnCount - 1).TabStop = False
            Else
                ' Alternate shading falls on even offsets from ROW_Title2. The first pupil row has
                ' offset 1 and stays plain, and the second has offset 2 and is shaded.
                If (intRow - ROW_Title2) Mod 2 = 0 Then
                    FpSpreadSyu.ActiveSheet.Cells(intRow, COL_MeiboNo, intRow, FpSpreadSyu.ActiveSheet.ColumnCount - 1).BackColor = CLR_AlternatingRows
                    FpSpreadR.ActiveSheet.Cells(intRow, 0, intRow, FpSpreadR.ActiveSheet.ColumnCount - 1).BackColor = CLR_AlternatingRows
                End If
            End If
            intRow = intRow + 1
        Next

        '日数を表示
        For i As Integer = COL_JidoNm + 1 To COL_JidoNm + _lstDate.Day
            ' Covers every day column of the month, since _lstDate.Day is the month's last day.
            ' For example, a 30-day month runs from COL_JidoNm+1 to COL_JidoNm+30.
            Call DispNisuD(i)
        Next i

        '罫線を引く
        For intRowCnt As Integer = ROW_Title2 + 1 To FpSpreadSyu.ActiveSheet.RowCount - 1
            ' A bottom line is drawn under every fifth pupil row (offsets 5, 10, 15 and so on) and
            ' under the grid's last row. The same rows get the line in FpSpreadR.
            If (intRowCnt - ROW_Title2) Mod 5 = 0 OrElse intRowCnt = FpSpreadSyu.ActiveSheet.RowCount - 1 Then
                FpSpreadSyu.CustomCellSetLineOnly(intRowCnt, COL_MeiboNo, intRowCnt, FpSpreadSyu.ActiveSheet.ColumnCount - 1, Color.Black, 1, False, False, False, True)
                FpSpreadR.CustomCellSetLineOnly(intRowCnt, 0, intRowCnt, FpSpreadR.ActiveSheet.ColumnCount - 1, Color.Black, 1, False, False, False, True)
            End If
        Next intRowCnt

        '項目が「児童名」、「末日」に罫線
        '2013/08/26 - 表示対象内に無い項目に対する処理の追加
        For intColCnt As Integer = COL_MeiboNo To FpSpreadSyu.ActiveSheet.ColumnCount - 1
            ' Vertical lines go after the name column and after the last day column. They are
            ' drawn in both the entry grid and FpSpreadD, so the two grids line up.
            If intColCnt = COL_JidoNm OrElse intColCnt = COL_JidoNm + _lstDate.Day Then
                FpSpreadSyu.CustomCellSetLineOnly(ROW_Title2 + 1, intColCnt, FpSpreadSyu.ActiveSheet.RowCount - 1, intColCnt, Color.Black, 1, False, False, True, False)
                FpSpreadD.CustomCellSetLineOnly(0, intColCnt, FpSpreadD.ActiveSheet.RowCount - 1, intColCnt, Color.Black, 1, False, False, True, False)
            End If

            '休日の場合、グレーアウト
            If intColCnt >= COL_JidoNm + 1 AndAlso intColCnt <= COL_JidoNm + _lstDate.Day Then
                '日付算出
                Dim intDay As Integer = intColCnt - COL_JidoNm
                ' The date is rebuilt from the column: the day is the column minus COL_JidoNm. A
                ' holiday column is greyed, locked and removed from tab order for every pupil row.
                ' Because this runs after row shading, it replaces the alternating or TenFlg
                ' colour in those cells.
                Dim strDate As String = _YM & "/" & intDay.ToString().PadLeft(2, "0"c)

                '休日情報取得
                Dim blnKyujitsu As Boolean = C_TCN.GetKyujitsuFlg(strDate)

                '休日ならば背景色設定
                If blnKyujitsu Then
                    FpSpreadSyu.ActiveSheet.Cells(ROW_Title2 + 1, intColCnt, FpSpreadSyu.ActiveSheet.RowCount - 1, intColCnt).BackColor = CLR_KyujitsuFlg
                    FpSpreadD.ActiveSheet.Cells(0, intColCnt, FpSpreadD.ActiveSheet.RowCount - 1, intColCnt).BackColor = CLR_KyujitsuFlg
                    FpSpreadSyu.ActiveSheet.Cells(ROW_Title2 + 1, intColCnt, FpSpreadSyu.ActiveSheet.RowCount - 1, intColCnt).Locked = True
                    FpSpreadSyu.ActiveSheet.Cells(ROW_Title2 + 1, intColCnt, FpSpreadSyu.ActiveSheet.RowCount - 1, intColCnt).TabStop = False
                End If
            End If
        Next intColCnt

        '集計項目に罫線
        For rightCol_i As Integer = 0 To FpSpreadR.ActiveSheet.ColumnCount - 1
            ' Vertical lines in the totals grid mark the boundaries after these five total
            ' columns.
            If rightCol_i = COL_R_Jnichi OrElse rightCol_i = COL_R_YouSyuseki OrElse rightCol_i = COL_R_Jiko OrElse rightCol_i = COL_R_Syuseki OrElse rightCol_i = COL_R_Soutai Then
                FpSpreadR.CustomCellSetLineOnly(ROW_Title2 + 1, rightCol_i, FpSpreadR.ActiveSheet.RowCount - 1, rightCol_i, Color.Black, 1, False, False, True, False)
            End If
        Next rightCol_i

        '備考欄設定
        intRow = ROW_Title2 + 1
        ' Walks the same pupil list again in the same order, so notes row N belongs to the same
        ' pupil as attendance row N.
        For Each JD_BASE_Data As JD_BASE In C_CL.L_JD_BASE.FindList(GL.clsGlobal.G_ClassId)
            'データ設定
            FpSpreadBko.ActiveSheet.Cells(intRow, COL_MeiboNo).Value = clsUtil.gfncEmptyCnvInt(JD_BASE_Data.MeiboNo)
            FpSpreadBko.ActiveSheet.Cells(intRow, COL_JidoNm).Value = JD_BASE_Data.Name
            FpSpreadBko.ActiveSheet.Cells(intRow, COL_JidoNm).Tag = JD_BASE_Data.JidoId

            '合計算出
            Dim intJnichi As Integer = 0            '上段   当月在月数（全日）≒授業日数
            Dim intTeishi As Integer = 0            '上段   停止（数）
            Dim intKibiki As Integer = 0            '上段   忌引（数）
            Dim intYouSyuseki As Integer = 0        '上段   要出席日数
            Dim intKesseki As Integer = 0           '上段   欠席（数）
            Dim intByouki As Integer = 0            '中段   （病気・ケガ）病気による欠席の日数
            Dim intJiko As Integer = 0              '中段   （事故）怪我による欠席の日数
            Dim intSyuseki As Integer = 0           '中段   （出席）出席扱いした日数
            Dim intChikoku As Integer = 0           '下段   遅刻（数）
            Dim intSoutai As Integer = 0            '下段   早退（数）

            '備考データ取得
            Dim JD_INFO_M_Data As JD_INFO_M = C_CL.L_JD_INFO_M.FindData(_MonthVal, JD_BASE_Data.JidoId)

            '児童IDを引数で渡す
            GetNisu(JD_BASE_Data.JidoId, intJnichi, intTeishi, intKibiki, intYouSyuseki, intKesseki, intByouki, intJiko, intSyuseki, intChikoku, intSoutai)

            'ＤＢに格納した日数をセット
            FpSpreadBko.ActiveSheet.Cells(intRow, COL_B_Jnichi).Value = clsUtil.gfncZeroEmptyCnvInt(intJnichi)             '上段   当月在月数（全日）≒授業日数
            FpSpreadBko.ActiveSheet.Cells(intRow, COL_B_Teishi).Value = clsUtil.gfncZeroEmptyCnvInt(intTeishi)            '上段   停止（数）
            FpSpreadBko.ActiveSheet.Cells(intRow, COL_B_Kibiki).Value = clsUtil.gfncZeroEmptyCnvInt(intKibiki)            '上段   忌引（数）
            FpSpreadBko.ActiveSheet.Cells(intRow, COL_B_YouSyuseki).Value = clsUtil.gfncZeroEmptyCnvInt(intYouSyuseki)        '上段   要出席日数
            FpSpreadBko.ActiveSheet.Cells(intRow, COL_B_Kesseki).Value = clsUtil.gfncZeroEmptyCnvInt(intKesseki)           '上段   欠席（数）
            FpSpreadBko.ActiveSheet.Cells(intRow, COL_B_Byouki).Value = clsUtil.gfncZeroEmptyCnvInt(intByouki)            '中段   （病気・ケガ）病気による欠席の日数
            FpSpreadBko.ActiveSheet.Cells(intRow, COL_B_Jiko).Value = clsUtil.gfncZeroEmptyCnvInt(intJiko)              '中段   （事故）怪我による欠席の日数
            FpSpreadBko.ActiveSheet.Cells(intRow, COL_B_Syuseki).Value = clsUtil.gfncZeroEmptyCnvInt(intSyuseki)           '中段   （出席）出席扱いした日数
            FpSpreadBko.ActiveSheet.Cells(intRow, COL_B_Chikoku).Value = clsUtil.gfncZeroEmptyCnvInt(intChikoku)           '下段   遅刻（数）
            FpSpreadBko.ActiveSheet.Cells(intRow, COL_B_Soutai).Value = clsUtil.gfncZeroEmptyCnvInt(intSoutai)            '下段   早退（数）

            '備考
            FpSpreadBko.ActiveSheet.Cells(intRow, COL_B_Biko).Value = JD_INFO_M_Data.Biko

            '通知表起動モード、通知表対象児（0以外）
            If _ExecMode = 起動モード.通知表 AndAlso JD_BASE_Data.TenFlg = 1 Then
                ' The same locking and colouring rules as the attendance grid apply here, so a
                ' report-card pupil is read-only in both views.
                FpSpreadBko.ActiveSheet.Cells(intRow, COL_MeiboNo, intRow, FpSpreadBko.ActiveSheet.ColumnCount - 1).BackColor = CLR_TenFlg
                FpSpreadBko.ActiveSheet.Cells(intRow, COL_MeiboNo, intRow, FpSpreadBko.ActiveSheet.ColumnCount - 1).Locked = True
                FpSpreadBko.ActiveSheet.Cells(intRow, COL_MeiboNo, intRow, FpSpreadBko.ActiveSheet.ColumnCount - 1).TabStop = False
            Else
                If (intRow - ROW_Title2) Mod 2 = 0 Then
                    FpSpreadBko.ActiveSheet.Cells(intRow, COL_MeiboNo, intRow, FpSpreadBko.ActiveSheet.ColumnCount - 1).BackColor = CLR_AlternatingRows
                End If
            End If
            intRow = intRow + 1
        Next

        '罫線を引く(備考)
        For i As Integer = ROW_Title2 + 1 To FpSpreadBko.ActiveSheet.RowCount - 1
            ' The same every-fifth-row and last-row bottom-line rule as the attendance grid.
            If (i - ROW_Title2) Mod 5 = 0 OrElse i = FpSpreadBko.ActiveSheet.RowCount - 1 Then
                FpSpreadBko.CustomCellSetLineOnly(i, COL_MeiboNo, i, FpSpreadBko.ActiveSheet.ColumnCount - 1, Color.Black, 1, False, False, False, True)
            End If
        Next

        '項目が「児童名」以降に罫線
        For i As Integer = COL_MeiboNo To FpSpreadBko.ActiveSheet.ColumnCount - 1
            ' Vertical lines mark the end of the name column, of each counter group and of the
            ' notes column.
            If i = COL_JidoNm OrElse i = COL_B_Jnichi OrElse i = COL_B_YouSyuseki OrElse i = COL_B_Jiko OrElse i = COL_B_Syuseki OrElse i = COL_B_Soutai OrElse i = COL_B_Biko Then
                FpSpreadBko.CustomCellSetLineOnly(ROW_Title2 + 1, i, FpSpreadBko.ActiveSheet.RowCount - 1, i, Color.Black, 1, False, False, True, False)
            End If
        Next

        ' Background colours are saved only after all shading (TenFlg, alternating rows, holidays)
        ' is in place, so the saved state includes them. Any new styling must be applied before
        ' these calls.
        FpSpreadSyu.CustomSaveBackColorAll()
        FpSpreadD.CustomSaveBackColorAll()
        FpSpreadR.CustomSaveBackColorAll()
        FpSpreadBko.CustomSaveBackColorAll()

        'フォーカス設定
        Select Case _DispMode
            Case 表示モード.出欠
                If blnMonthOrder Then
                    '月：複数クラス選択時
                    Dim intTabCol As Integer = COL_JidoNm + Date.Today.Day
                    Dim blnSet As Boolean = False
                    For i As Integer = ROW_Title2 + 1 To FpSpreadSyu.ActiveSheet.RowCount - 1
                        Dim JidoId As String = FpSpreadSyu.ActiveSheet.Cells(i, COL_JidoNm).Tag.ToString
                        Dim JidoRec As ComClass.JD_BASE = C_CL.L_JD_BASE.FindData(JidoId)
                        ' Skips pupils that are not found and TenFlg 1 pupils. For each other
                        ' pupil it looks for an unlocked cell, first from today forward to month
                        ' end and then from today back to day 1. The first pupil with an unlocked
                        ' day receives focus.
                        If Not String.IsNullOrEmpty(JidoRec.JidoId) AndAlso JidoRec.TenFlg <> 1 Then
                            '現在日より後
                            For col_idx As Integer = intTabCol To COL_JidoNm + _lstDate.Day
                                If Not FpSpreadSyu.ActiveSheet.Cells(i, col_idx).Locked Then
                                    FpSpreadSyu.CustomSetActiveCell(i, col_idx, True)
                                    blnSet = True
                                    Exit For
                                End If
                            Next
                            If blnSet Then
                                Exit For
                            End If

                            '現在日より前
                            For col_idx As Integer = intTabCol To COL_JidoNm + 1 Step -1
                                If Not FpSpreadSyu.ActiveSheet.Cells(i, col_idx).Locked Then
                                    FpSpreadSyu.CustomSetActiveCell(i, col_idx, True)
                                    blnSet = True
                                    Exit For
                                End If
                            Next
                            If blnSet Then
                                Exit For
                            End If
                        End If
                    Next
                    ' When no unlocked cell was found, or month order is off, focus falls back to
                    ' the top-left cell.
                    If Not blnSet Then
                        FpSpreadSyu.CustomSetLeftTopCell(True)
                    End If
                Else
                    FpSpreadSyu.CustomSetLeftTopCell(True)
                End If

                FpSpreadSyu.Focus()

                ' An empty Tag on the name cell of the active row means it holds no pupil, so the
                ' numeric keypad is closed instead of refreshed.
                If FpSpreadSyu.ActiveSheet.Cells(FpSpreadSyu.ActiveSheet.ActiveRowIndex, COL_JidoNm).Tag Is Nothing Then
                    '児童の存在する行からフォーカス定位置に移動した場合
                    CloseTenkey()
                Else
                    RefreshTenkey()
                End If
            Case 表示モード.備考
                ' The notes view always starts at its top-left cell.
                FpSpreadBko.CustomSetLeftTopCell(True)
                FpSpreadBko.Focus()
        End Select

    End Sub
#End Region

#Region "印刷処理"
    ''' <summary>
    ''' Opens the output-options dialog and prints only when it returns OK. The notes view prints
    ''' through a section report, and the attendance view prints through clsSyuketsuPrint.
    ''' </summary>
    Private Sub ProcPrint()

        '印刷画面Form起動
        Using frmWhichi As New F_WHICHI_BO
            frmWhichi.P_MONTH = _Month
            frmWhichi.P_TCN = C_TCN
            frmWhichi.OutPutMode = F_WHICHI_BO.出力モード.印刷
            frmWhichi.ExecMode2 = _ExecMode
            ' P_BIKO tells the dialog whether the notes view is showing. It is True whenever
            ' rdbDisp1 is not checked.
            If rdbDisp1.Checked Then
                frmWhichi.P_BIKO = False
            Else
                frmWhichi.P_BIKO = True
            End If
            frmWhichi._TC_PRINT_DEFAULT = _TC_PRINT_DEFAULT
            frmWhichi.FormName = TC_PRINT_DEFAULT_NAME
            frmWhichi.ExecMode1 = F_WHICHI_BO.起動モード.月
            If frmWhichi.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                If rdbDisp2.Checked Then
                    '備考
                    Dim target As ComTeacher.TC_PRINT_DEFAULT
                    target = _TC_PRINT_DEFAULT
                    ' The customised report is chosen when S09 is "1" and S10 is above zero. For
                    ' example, S09 "1" with S10 "3" picks R_SyuketsuBo_BIKO_KEN with three entries
                    ' taken from S11 to S15. AndAlso means CInt(S10) is evaluated only when S09 is
                    ' "1".
                    Dim blnCustomize As Boolean = If(target.S09 = "1" AndAlso CInt(target.S10) > 0, True, False)
                    Dim SY As GrapeCity.ActiveReports.SectionReport
                    If blnCustomize Then
                        Dim bo As New R_SyuketsuBo_BIKO_KEN()
                        bo.SetNen = CByte(C_CL.D_CL_INFO.Nen)
                        bo.SetKumi = C_CL.D_CL_INFO.Kumi
                        ' The heading is the year of _fstDate, then 年, then its month, then 月.
                        bo.SetGakki = _fstDate.Year.ToString() & "年" & _fstDate.Month.ToString() & "月"
                        bo._TC_PRINT_DEFAULT = target
                        bo.PrintSheetNm = target.S01
                        bo.PrintClassNm = clsSyuketsuPrint.GetClassNameEx(C_CL, target)
                        bo.m_intKeninsu = CInt(target.S10)
                        bo.SetKenin1 = target.S11
                        bo.SetKenin2 = target.S12
                        bo.SetKenin3 = target.S13
                        bo.SetKenin4 = target.S14
                        bo.SetKenin5 = target.S15
                        SY = bo
                    Else
                        Dim bo As New R_SyuketsuBo_BIKO()
                        bo.SetNen = CByte(C_CL.D_CL_INFO.Nen)
                        bo.SetKumi = C_CL.D_CL_INFO.Kumi
                        bo.SetGakki = _fstDate.Year.ToString() & "年" & _fstDate.Month.ToString() & "月"
                        bo._TC_PRINT_DEFAULT = target
                        bo.PrintSheetNm = target.S01
                        bo.PrintClassNm = clsSyuketsuPrint.GetClassNameEx(C_CL, target)
                        SY = bo
                    End If

                    ' Print rows are built for the Gaki chosen in the dialog. The table is
                    ' disposed only after the viewer dialog closes.
                    Dim dtOutput As DataTable = GetPrintData(frmWhichi.P_OUTPUTGAKI, _MonthVal)
                    Using dt As DataTable = dtOutput
                        SY.DataSource = dt
                        Using VIEW As New ComReport.ComViewer()
                            VIEW.Title = Me.Title & Me.SubTitle
                            VIEW.Report = SY
                            VIEW.ShowDialog()
                        End Using
                    End Using
                Else
                    ' The attendance view goes through clsSyuketsuPrint with ExecMode1 taken from
                    ' F_WHICHI, a different class from the dialog just shown.
                    Dim obj As New clsSyuketsuPrint
                    Try
                        Dim title As String = String.Empty
                        Dim className As String = String.Empty
                        Dim target As ComTeacher.TC_PRINT_DEFAULT
                        target = _TC_PRINT_DEFAULT

                        ' 印刷条件再設定
                        obj.frmObj = Me
                        obj.C_SY = ComDB.DBGlobal.G_SY
                        obj.C_TC = ComDB.DBGlobal.G_TC
                        obj.C_TCN = C_TCN
                        obj.C_CL = C_CL
                        obj.ExecMode1 = F_WHICHI.起動モード.日別
                        obj.ExecMode2 = _ExecMode
                        obj.SyuketsuBoPrint = True
                        title = target.S01
                        className = obj.GetClassName(target)
                        obj.PrintSheetNm = title
                        obj.PrintClassNm = className
                        obj.PrintMonthNm = _fstDate.Year.ToString() & "年" & _fstDate.Month.ToString() & "月"
                        obj._TC_PRINT_DEFAULT = target
                        obj._DicInputKigo = GetPrintInputKigo()
                        obj._InputKigoInfo = GetPrintInputKigoInfo(False)
                        ' １シート出力の形とする
                        Dim newSheet As New FarPoint.Win.Spread.SheetView

                        ' The print sheet is copied through XML into a new SheetView. Printing
                        ' therefore works on a separate sheet object in a temporary ComSpread,
                        ' which is disposed when SyuketsuBoMonthPrint returns.
                        FarPoint.Win.Serializer.SetObjectXml(newSheet, FarPoint.Win.Serializer.GetObjectXml(FpSpreadPrint.Sheets(0), "temp"), "temp")
                        newSheet.SheetName = "NewSheet"
                        Using FpSpread As New ComSpread.ComSpread
                        FpSpread.BorderCollapse = FpSpreadPrint.BorderCollapse
                        FpSpread.BorderStyle = FpSpreadPrint.BorderStyle
                        FpSpread.Sheets.Add(newSheet)
                        FpSpread.LoadFormulas(False)
                        obj.FpSpread = FpSpread

                        ' 印刷処理
                        obj.P_OutputGaki = frmWhichi.P_OUTPUTGAKI
                        ' P_OutputGaki is assigned just before the print call, which prints the
                        ' chosen month on the named paper.
                        obj.SyuketsuBoMonthPrint(_Month, Me.TC_PRINT_PAPER_NAME)
                        End Using
                    Finally
                        If obj IsNot Nothing Then
                            obj = Nothing
                        End If
                    End Try
                End If
            End If
        End Using
    End Sub
#End Region

#Region "Excel処理"
    ''' <summary>
    ''' Follows the print setup, with three differences. The dialog is owned by GetForm(), and the
    ''' symbol info is built with True. The notes view is written by OutPutMonthBkoExcel rather than
    ''' shown as a report.
    ''' </summary>
    Private Sub ProcExcel()

        '印刷画面Form起動
        Using frmWhichi As New F_WHICHI_BO
            frmWhichi.P_MONTH = _Month
            frmWhichi.P_TCN = C_TCN
            frmWhichi.OutPutMode = F_WHICHI_BO.出力モード.Excel
            frmWhichi.ExecMode2 = _ExecMode
            frmWhichi._TC_PRINT_DEFAULT = _TC_PRINT_DEFAULT
            frmWhichi.FormName = TC_PRINT_DEFAULT_NAME
            frmWhichi.ExecMode1 = F_WHICHI_BO.起動モード.月
            If rdbDisp1.Checked Then
                frmWhichi.P_BIKO = False
            Else
                frmWhichi.P_BIKO = True
            End If
            If frmWhichi.ShowDialog(Me.GetForm()) = System.Windows.Forms.DialogResult.OK Then
                Dim obj As New clsSyuketsuPrint
                Try
                    Dim title As String = String.Empty
                    Dim className As String = String.Empty
                    Dim target As ComTeacher.TC_PRINT_DEFAULT
                    target = _TC_PRINT_DEFAULT

                    ' 印刷条件再設定
                    obj.frmObj = Me
                    obj.C_SY = ComDB.DBGlobal.G_SY
                    obj.C_TC = ComDB.DBGlobal.G_TC
                    obj.C_TCN = C_TCN
                    obj.C_CL = C_CL
                    obj.ExecMode1 = F_WHICHI.起動モード.日別
                    obj.ExecMode2 = _ExecMode
                    obj.SyuketsuBoPrint = True
                    title = target.S01
                    className = obj.GetClassName(target)
                    obj.PrintSheetNm = title
                    obj.PrintClassNm = className
                    obj.PrintMonthNm = _fstDate.Year.ToString() & "年" & _fstDate.Month.ToString() & "月"
                    obj._TC_PRINT_DEFAULT = target
                    obj._DicInputKigo = GetPrintInputKigo()
                    obj._InputKigoInfo = GetPrintInputKigoInfo(True)
                    obj.P_OutputGaki = frmWhichi.P_OUTPUTGAKI

                    ' The rdbDisp2 check picks the workbook: notes totals for the month value, or
                    ' the attendance sheet for _Month.
                    If rdbDisp2.Checked Then
                        '備考
                        obj.OutPutMonthBkoExcel(_MonthVal, Nothing)
                    Else
                        obj.ProcExcelSyuketsuBoMonth(_Month)
                    End If

                Finally
                    If obj IsNot Nothing Then
                        obj = Nothing
                    End If
                End Try
            End If
        End Using
    End Sub
#End Region

#Region "登録処理"
    ''' <summary>
    ''' Returns True only after a successful commit. On failure it rolls back and rethrows, so
    ''' callers see errors as exceptions and never as False.
    ''' </summary>
    Private Overloads Function ProcExecute() As Boolean
        If CBool(_DispMode = 表示モード.出欠) Then
            ' Only the view being shown is copied from its grid into memory: attendance rows or
            ' notes records.
            SetJD_SYUSSEKI_D(-1)
        Else
            SetJD_INFO_M()  '面談事項のデータ格納
        End If
        'メモリ上にデータセット処理
        CalcSyusekiDBoToVal(_MonthVal)
        ' The three recalculations run before the transaction, so the lists written below already
        ' hold the updated tallies.
        CalcSyusekiMVal(_MonthVal)
        CalcSyusekiVal()
        '２０１３/０５/１３　１０：１９修正
        Me.AllClearUndoRedo()
        '２０１３/０５/１３　１０：１９修正

        Try
            ' Connect sits outside the inner Try, so a failed connect skips RollBack but still
            ' reaches DisConnect in Finally.
            ComDB.DBGlobal.G_DB.Connect()
            Try
                ComDB.DBGlobal.G_DB.BeginTransaction()
                '２０１３/０５/１３　１０：１９修正
                C_CL.L_JD_SYUSSEKI_D.updateD_SYUSSEKI_D()
                '２０１３/０５/１３　１０：１９修正
                C_CL.L_JD_INFO_M.updateD_JIDO_INFO_M()  ' 面談事項のデータを更新
                ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()
                C_CL.L_JD_SYUSSEKI_BO.Update()
                ' All four updates commit together or not at all.
                ComDB.DBGlobal.G_DB.Commit()
                ' Update flags are cleared only after the commit, so a rolled-back save is written again.
                C_CL.L_JD_SYUSSEKI_D.ClearUpdFlg_D_SYUSSEKI_D()
                Return True
            Catch ex As Exception
                ComDB.DBGlobal.G_DB.RollBack()
                Throw
            End Try
        Finally
            ComDB.DBGlobal.G_DB.DisConnect(True)
        End Try
    End Function
#End Region

#Region "コンポーネント設定"
    'ComboBox  Month設定
    Private Sub subSetComboBox()
        ' Months are added from 4 to 12 and then 1 to 3, so the list runs April to March in that
        ' order.
        For i As Integer = 4 To 12
            cmbMonth.AddMonth(i)
        Next
        For i As Integer = 1 To 3
            cmbMonth.AddMonth(i)
        Next
    End Sub
#End Region

End Class
