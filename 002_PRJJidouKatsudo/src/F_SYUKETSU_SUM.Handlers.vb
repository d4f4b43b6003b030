' Handles the events of a form with two sheets for each pupil in the class: FpSpread holds
' attendance counts per block, and FpSpreadBko holds one set of totals plus a Biko remark.
' ModuleInitialize sets captions and visibility from _ExecMode and _DispMode, recalculates the
' totals with CalcSyusekiVal and C_TCN.SetSyuketsuBoGakiMonthInfo, and then calls ProcSearch.
' ProcSearch clears and rebuilds both sheets. Buttons that open another dialog save with
' ProcExecute first, hide this form while the dialog runs, then recalculate and call ProcSearch
' again with 初期表示. The image preview is handled only in 通知表 mode.
Imports ComDB.DBGlobal
Imports ComShare
Imports ComShare.CS
Imports ComShare.clsUtil
Imports ComShare.GL
Imports ComTeacher
Imports PRJ_KoumuRenkei.clsExcel
Imports PRJ_Preview
Imports ComClass

Partial Public Class F_SYUKETSU_SUM : Inherits ComControl.ComHimaFormC

#Region "列挙体・定数"

    '見出し列
    '見出し列(備考タブ)

    '行列色

    'TC_PRINT_DEFAULT用

#End Region

#Region "プロパティー"


#End Region

#Region "コントロールイベント"
    ''' <summary>
    ''' Pastes each term's Biko into the pupil's term-9 record. It applies either to the pupil on
    ''' the active row of FpSpreadBko or to every pupil in the class, following the choice made in
    ''' F_PasteOption.
    ''' </summary>
    Private Sub btnGakiPasteNen_Click(sender As Object, e As EventArgs) Handles btnGakiPasteNen.Click
        ' The result starts as Cancel, so closing the option dialog any way other than OK changes
        ' nothing.
        Dim dlgRst As DialogResult = Windows.Forms.DialogResult.Cancel
        Dim ExeMode As PRJ_Sido.F_PasteOption.児童 = Nothing

        'パスオプション画面を起動する
        Using fp As New PRJ_Sido.F_PasteOption
            fp.ExecMode = PRJ_Sido.F_PasteOption.起動モード.欠席その他
            dlgRst = fp.ShowDialog(Me)
            ' Jido is read inside the Using block, before the dialog is disposed.
            ExeMode = fp.Jido
        End Using

        If dlgRst = System.Windows.Forms.DialogResult.OK Then
            'UnDo・Reｄｏリストを１件にする
            AllClearUndoRedo()

            '起動時ロード
            SetJD_INFO()
            Dim jidoid As String
            ' The pupil id is taken from the Tag that ProcSearch stores on the COL_JidoNm cell of
            ' each FpSpreadBko row.
            jidoid = CType(FpSpreadBko.ActiveSheet.Cells(FpSpreadBko.ActiveSheet.ActiveRowIndex, COL_JidoNm).Tag, String)
            For Each jdBase As JD_BASE In C_CL.L_JD_BASE.FindList(GL.G_ClassId)
                If ExeMode = PRJ_Sido.F_PasteOption.児童.クラスの全員 OrElse jdBase.JidoId = jidoid Then
                    ' Terms are visited in ascending order, and only those listed in
                    ' C_TCN.GakiList are used. With terms 1, 2 and 3 listed, the term-9 remark
                    ' ends up as PasteBko(PasteBko(PasteBko(t9, b1), b2), b3).
                    For gaki As Integer = 1 To 3
                        If C_TCN.GakiList.Contains(gaki) Then

                            'jd_info (gaki,jidoid) 上の合計学期分になるデータを登録する。
                            Dim jdInfo As JD_INFO = C_CL.L_JD_INFO.FindData(gaki, jdBase.JidoId)
                            ' The term-9 record is looked up again on every term pass. Building up
                            ' text across terms therefore depends on SetData making the updated
                            ' record the one that FindData(9, ...) returns next. The key fields
                            ' are set explicitly so the record written back carries this pupil and
                            ' term 9.
                            Dim targetJdInfo As JD_INFO = C_CL.L_JD_INFO.FindData(9, jdBase.JidoId)
                            targetJdInfo.JidoId = jdBase.JidoId
                            targetJdInfo.Gaki = 9
                            targetJdInfo.Biko = PasteBko(targetJdInfo.Biko, jdInfo.Biko)

                            C_CL.L_JD_INFO.SetData(targetJdInfo)
                        End If
                    Next
                End If
            Next
            ' Rebuilds both sheets so the pasted remarks appear.
            ProcSearch(Reason:=画面表示理由.初期表示)
        End If


    End Sub

    ''' <summary>
    ''' Saves first, then opens F_Gyoujiyotei as a sub-dialog while sharing this form's C_TCN and
    ''' C_CL objects. This form is hidden meanwhile, so the dialog is owned by Me.Owner.
    ''' </summary>
    Private Sub btnEventPlan_Click(sender As Object, e As EventArgs) Handles btnEventPlan.Click
        ProcExecute()

        Me.Hide()

        ' G_Gaki is saved here and restored afterward. Whatever the dialog leaves in it does not
        ' reach ProcSearch, which reads G_Gaki to choose each pupil's remark record.
        Dim cGakki As Integer = GL.clsGlobal.G_Gaki
        Using fp As New PRJ_Gyoujiyotei.F_Gyoujiyotei
            fp.IsSubDialog = True
            fp.execMode = 処理モード.行事予定
            fp.C_TCN = C_TCN
            fp.C_CL = C_CL
            fp.ShowDialog(Me.Owner)
        End Using
        GL.clsGlobal.G_Gaki = cGakki
        Me.Show()

        _ClassReload = True

        ' Totals are recalculated before ProcSearch because the sheets show these values, and the
        ' dialog worked on the same C_TCN and C_CL objects.
        CalcSyusekiVal()                        '出席関連集計
        C_TCN.SetSyuketsuBoGakiMonthInfo()      'KOUMUMULTIDB_SETSYUKETSUBOGAKISYOKIONLY       '学期単位の処理

        ProcSearch(Reason:=画面表示理由.初期表示)
    End Sub

    ''' <summary>
    ''' Same save, hide and show pattern as btnEventPlan_Click, but for term settings. This one also
    ''' reloads the class data from the database before recalculating.
    ''' </summary>
    Private Sub btnGakkiSet_Click(sender As Object, e As EventArgs) Handles btnGakkiSet.Click
        ProcExecute()

        Me.Hide()

        Using Gakki As New PRJ_Syuuan.F_Gakki
            Gakki.起動モード = PRJ_Syuuan.F_Gakki.Enum起動モード.学期設定
            Gakki.C_TCN = C_TCN
            Gakki.C_CL = C_CL
            Gakki.ShowDialog(Me.Owner)
        End Using
        ' LoadData runs between Connect and DisConnect(True), so the class data reflects whatever
        ' F_Gakki stored.
        G_DB.Connect()
        C_CL.LoadData(G_TeacherId, G_ClassId, ComShare.CS.clsCst.メニューNO.メニュー_６b)
        G_DB.DisConnect(True)
        Me.Show()

        _ClassReload = True

        CalcSyusekiVal()                         '出席関連集計
        C_TCN.SetSyuketsuBoGakiMonthInfo()       'KOUMUMULTIDB_SETSYUKETSUBOGAKISYOKIONLY       '学期単位の処理

        ProcSearch(Reason:=画面表示理由.初期表示)
    End Sub

    ''' <summary>
    ''' 画面が閉じられる時にトリガーされるイベント
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function OnCloseButton() As Boolean

        ' Every close attempt runs ProcExecute, and its Boolean result is returned as this
        ' function's result.
        Return ProcExecute()

    End Function

    ''' <summary>
    ''' Shares its logic with FpSpreadBko_EnterCell. Outside 通知表 mode nothing happens. Header rows
    ''' and every column except COL_B_Biko hide the preview, while COL_B_Biko shows it through
    ''' RealPreview with True.
    ''' </summary>
    Private Sub FpSpreadBko_Enter(sender As System.Object, e As System.EventArgs) Handles FpSpreadBko.Enter
        Dim row As Integer = FpSpreadBko.ActiveSheet.ActiveRowIndex
        Dim col As Integer = FpSpreadBko.ActiveSheet.ActiveColumnIndex

        If _ExecMode <> 起動モード.通知表 Then
            Exit Sub
        End If

        ' ROW_Title2 + 1 is the first pupil row, the same starting row that ProcSearch fills.
        If row < ROW_Title2 + 1 Then
            _ImagePreview.Hide()
            Exit Sub
        End If


        Select Case col
            Case COL_B_Biko
                RealPreview(CType(sender, ComSpread.ComSpread), True)
            Case Else
                _ImagePreview.Hide()

        End Select
    End Sub

    ''' <summary>
    ''' セルENTER時
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FpSpreadBko_EnterCell(sender As Object, e As FarPoint.Win.Spread.EnterCellEventArgs) Handles FpSpreadBko.EnterCell

        Dim row As Integer = FpSpreadBko.ActiveSheet.ActiveRowIndex
        Dim col As Integer = FpSpreadBko.ActiveSheet.ActiveColumnIndex

        If _ExecMode <> 起動モード.通知表 Then
            Exit Sub
        End If

        If row < ROW_Title2 + 1 Then
            _ImagePreview.Hide()
            Exit Sub
        End If

        Select Case col
            Case COL_B_Biko
                RealPreview(CType(sender, ComSpread.ComSpread), True)
            Case Else
                _ImagePreview.Hide()
        End Select
    End Sub

    ''' <summary>
    ''' While text is being edited in COL_B_Biko, the preview is refreshed only if it is already
    ''' visible (RealPreview with False). Typing never opens it; editing any other column hides it.
    ''' </summary>
    Private Sub FpSpreadBko_EditChange(sender As Object, e As FarPoint.Win.Spread.EditorNotifyEventArgs) Handles FpSpreadBko.EditChange

        Dim row As Integer = FpSpreadBko.ActiveSheet.ActiveRowIndex
        Dim col As Integer = FpSpreadBko.ActiveSheet.ActiveColumnIndex

        If _ExecMode <> 起動モード.通知表 Then
            Exit Sub
        End If

        If row < ROW_Title2 + 1 Then
            _ImagePreview.Hide()
            Exit Sub
        End If

        Select Case col
            Case COL_B_Biko
                If _ImagePreview.Visible = True Then
                    RealPreview(FpSpreadBko, False)
                End If
            Case Else
                '備考以外はクリア
                _ImagePreview.Hide()
        End Select
    End Sub

#End Region

#Region "画面制御"
    ''' <summary>
    ''' データクラス生成前の処理
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub PreInitialDataClass()

        ' Picks the term combo kind before the data classes are built. Modes not listed leave
        ' 学期コンボ種類 unchanged.
        Select Case _ExecMode
            '児童名,生年月日指定
            Case 起動モード.児童情報, 起動モード.指導要録
                '学期情報
                学期コンボ種類 = 学期種類.学期７
                '通知表作成
            Case 起動モード.通知表
                '学期情報
                学期コンボ種類 = 学期種類.学期６
        End Select

    End Sub

    ''' <summary>
    ''' モジュール初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub ModuleInitialize()

        ' Sets the paste button's caption from the teacher's term system. Any other Gakisei value
        ' keeps the existing caption.
        Select Case G_TC.D_TC_INFO.Gakisei
            Case CS.clsCst.学期制.三期制.ToID
                btnGakiPasteNen.Caption = "１～３学期の備考を貼り付け"
            Case CS.clsCst.学期制.二期制.ToID
                btnGakiPasteNen.Caption = "１・２学期の備考を貼り付け"
            Case CS.clsCst.学期制.前後期制.ToID
                btnGakiPasteNen.Caption = "前・後期の備考を貼り付け"
        End Select

        ' The two radio buttons mirror _DispMode, which also decides which sheet ProcSearch
        ' focuses at the end.
        Select Case _DispMode
            Case 表示モード.出欠
                rdbDisp1.Checked = True
                rdbDisp2.Checked = False

            Case 表示モード.備考
                rdbDisp1.Checked = False
                rdbDisp2.Checked = True
        End Select


        ' In 児童情報 and 指導要録 modes the preview and font panels are hidden and _Preview is cleared.
        ' In 通知表 mode the preview is placed at _PreviewX/_PreviewY, and the font switch follows
        ' the teacher's TC_FNC setting for G_Nen.
        Select Case _ExecMode
            Case 起動モード.児童情報, 起動モード.指導要録
                pnlImagePreviewSbk.Visible = False  '画像プレビュー非表示
                pnlFontControl.Visible = False      'フォントコントロール
                _Preview = False
            Case 起動モード.通知表
                Me.IconImage = タイトルアイコン.通知表
                _ImagePreview.PreviewMove = _PreviewMove
                _ImagePreview.Location = New System.Drawing.Point(Convert.ToInt32(_PreviewX), Convert.ToInt32(_PreviewY))

                Dim TcFnc As TC_FNC = G_TC.L_TC_FNC.FindData(G_TeacherId, G_Nen)
                ' The box is checked only when SyuFontControl is exactly 1; any other value shows
                ' ＯＦＦ.
                chkFontControlSyu.Checked = (TcFnc.SyuFontControl = 1)

                If chkFontControlSyu.Checked Then
                    chkFontControlSyu.Text = "ＯＮ"
                Else
                    chkFontControlSyu.Text = "ＯＦＦ"
                End If
        End Select


        ' Both print-default records are loaded before ControlDisp runs.
        _TC_PRINT_DEFAULT_G = G_TC.L_TC_PRINT_DEFAULT.FindData(TC_PRINT_DEFAULT_G_NAME)
        _TC_PRINT_DEFAULT_N = G_TC.L_TC_PRINT_DEFAULT.FindData(TC_PRINT_DEFAULT_N_NAME)
        ControlDisp()

        ' Totals are recalculated before the first ProcSearch so the first display uses current
        ' data.
        CalcSyusekiVal()                        '出席関連集計
        C_TCN.SetSyuketsuBoGakiMonthInfo()      'KOUMUMULTIDB_SETSYUKETSUBOGAKISYOKIONLY       '学期単位の処理

        ProcSearch(Reason:=画面表示理由.初期表示)

    End Sub


    ''' <summary>
    ''' 検索処理
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub ProcSearch(ByVal Reason As 画面表示理由, ByVal ParamArray params() As Object)
        Dim row As Integer
        Dim RowJido As Integer
        Dim JidoCntAll As Integer           '児童数
        Dim nssJido As JD_BASE

        ' On Undo_Redo the method returns at once and both sheets keep their current contents.
        If Reason = 画面表示理由.Undo_Redo Then Exit Sub

        SetGakiInfo()       '各学期の項目を更新


        '出欠初期
        ResetSpread()
        '備考初期
        ResetSpreadBko()
        '出欠見出し・明細行高さ設定
        HeaderCellSetInfo()
        '備考見出し・明細行高さ設定
        HeaderCellSetInfoBko()
        '出欠見出し・明細項目設定
        DetailCellSetInfo()
        '備考見出し・明細項目設定
        DetailCellSetInfoBko()

        ' The kth pupil returned by FindList goes on row ROW_Title2 + 1 + k. The remarks sheet
        ' below uses the same order, so the two sheets line up row by row.
        row = ROW_Title2 + 1
        For Each nssJido In C_CL.L_JD_BASE.FindList(GL.G_ClassId)
            '名簿順番号
            FpSpread.ActiveSheet.Cells(row, COL_MeiboNo).Value = gfncEmptyCnvInt(nssJido.MeiboNo)
            '児童名
            FpSpread.ActiveSheet.Cells(row, COL_JidoNm).Value = nssJido.Name
            FpSpread.ActiveSheet.Cells(row, COL_JidoNm).Tag = nssJido.JidoId

            Dim Jnissu As Integer = 0
            Dim TeisiNissu As Integer = 0
            Dim KibikiNissu As Integer = 0
            Dim YouSyuseki As Integer = 0
            Dim Kesseki As Integer = 0
            Dim Byouki As Integer = 0
            Dim Jiko As Integer = 0
            Dim Syuseki As Integer = 0
            Dim Chikoku As Integer = 0
            Dim Soutai As Integer = 0

            ' Runs GetLoopCnt() + 1 times, since the range is inclusive. Each pass fills one block
            ' of count columns for this pupil.
            For RowJido = 0 To GetLoopCnt()
                '出欠BOX項目
                DispNisu(nssJido.JidoId, RowJido, row)
            Next

            ' In 通知表 mode a pupil with TenFlg = 1 gets CLR_TenFlg across the whole row. Otherwise
            ' rows at an even offset from ROW_Title2 are shaded: the second pupil (offset 2) is
            ' shaded and the first (offset 1) is not.
            If _ExecMode = 起動モード.通知表 AndAlso nssJido.TenFlg = 1 Then
                FpSpread.ActiveSheet.Cells(row, COL_MeiboNo, row, FpSpread.ActiveSheet.ColumnCount - 1).BackColor = CLR_TenFlg
            Else
                If (row - ROW_Title2) Mod 2 = 0 Then
                    FpSpread.ActiveSheet.Cells(row, COL_MeiboNo, row, FpSpread.ActiveSheet.ColumnCount - 1).BackColor = CLR_AlternatingRows
                End If
            End If

            row = row + 1
        Next

        For RowJido = ROW_Title2 + 1 To FpSpread.ActiveSheet.RowCount - 1
            ' Draws a line under every fifth pupil row (offsets 5, 10, ...) and under the last row
            ' of the sheet.
            If (RowJido - ROW_Title2) Mod 5 = 0 OrElse RowJido = FpSpread.ActiveSheet.RowCount - 1 Then
                FpSpread.CustomCellSetLineOnly(RowJido, COL_MeiboNo, RowJido,
                                   FpSpread.ActiveSheet.ColumnCount - 1, Color.Black, 1, False, False, False, True)
            End If
        Next

        For col = COL_MeiboNo To FpSpread.ActiveSheet.ColumnCount - 1
            '児童名
            If col = COL_JidoNm Then
                FpSpread.CustomCellSetLineOnly(ROW_Title2 + 1, col, FpSpread.ActiveSheet.RowCount - 1,
                                  col, Color.Black, 1, False, False, True, False)
            End If
        Next

        For RowJido = 0 To GetLoopCnt()
            ' Each block is shifted right by COL_SUM_CNT columns. Block 2, for example, places its
            ' COL_Jnichi line at COL_JidoNm + 2 * COL_SUM_CNT + COL_Jnichi.
            Dim colj As Integer = COL_JidoNm + RowJido * COL_SUM_CNT
            For cols As Integer = COL_Jnichi To COL_Soutai

                '縦線
                If cols = COL_Jnichi OrElse
                    cols = COL_YouSyuseki OrElse
                    cols = COL_Jiko OrElse
                    cols = COL_Syuseki Then
                    ' Within each block, vertical lines run down the pupil rows at the COL_Jnichi,
                    ' COL_YouSyuseki, COL_Jiko, COL_Syuseki and COL_Soutai offsets.
                    FpSpread.CustomCellSetLineOnly(ROW_Title2 + 1, colj + cols, FpSpread.ActiveSheet.RowCount - 1,
                                  colj + cols, Color.Black, 1, False, False, True, False)

                ElseIf cols = COL_Soutai Then
                    FpSpread.CustomCellSetLineOnly(ROW_Title2 + 1, colj + cols, FpSpread.ActiveSheet.RowCount - 1,
                                  colj + cols, Color.Black, 1, False, False, True, False)
                End If
            Next
        Next

        ' Second pass over the same pupil list, this time filling the remarks sheet.
        row = ROW_Title2 + 1
        For Each nssJido In C_CL.L_JD_BASE.FindList(GL.G_ClassId)
            '名簿順番号
            FpSpreadBko.ActiveSheet.Cells(row, COL_MeiboNo).Value = gfncEmptyCnvInt(nssJido.MeiboNo)
            '児童名
            FpSpreadBko.ActiveSheet.Cells(row, COL_JidoNm).Value = nssJido.Name
            ' This Tag is the pupil id that btnGakiPasteNen_Click reads from the active row.
            FpSpreadBko.ActiveSheet.Cells(row, COL_JidoNm).Tag = nssJido.JidoId

            Dim grjidoth As JD_INFO

            '合計用
            Dim wNissu As Integer = 0
            Dim wTeisiNissu As Integer = 0
            Dim wKibikiNissu As Integer = 0
            Dim wYouSyuseki As Integer = 0
            Dim wKesseki As Integer = 0
            Dim wByouki As Integer = 0
            Dim wJiko As Integer = 0
            Dim wSyuseki As Integer = 0
            Dim wChikoku As Integer = 0
            Dim wSoutai As Integer = 0


            ' The remark shown is from the record for the current G_Gaki, not necessarily term 9.
            grjidoth = C_CL.L_JD_INFO.FindData(G_Gaki, nssJido.JidoId)
            'BOX項目
            GetNisu(nssJido.JidoId, 0, wNissu, wTeisiNissu, wKibikiNissu, wYouSyuseki, wKesseki, wByouki, wJiko,
                     wSyuseki, wChikoku, wSoutai)

            '日数
            FpSpreadBko.ActiveSheet.Cells(row, COL_B_Jnichi).Value = gfncZeroEmptyCnvInt(wNissu)
            '停止
            FpSpreadBko.ActiveSheet.Cells(row, COL_B_Teishi).Value = gfncZeroEmptyCnvInt(wTeisiNissu)
            '既引き
            FpSpreadBko.ActiveSheet.Cells(row, COL_B_Kibiki).Value = gfncZeroEmptyCnvInt(wKibikiNissu)
            '要出席
            FpSpreadBko.ActiveSheet.Cells(row, COL_B_YouSyuseki).Value = gfncZeroEmptyCnvInt(wYouSyuseki)
            '欠席
            FpSpreadBko.ActiveSheet.Cells(row, COL_B_Kesseki).Value = gfncZeroEmptyCnvInt(wKesseki)
            '病気
            FpSpreadBko.ActiveSheet.Cells(row, COL_B_Byouki).Value = gfncZeroEmptyCnvInt(wByouki)
            '事故他
            FpSpreadBko.ActiveSheet.Cells(row, COL_B_Jiko).Value = gfncZeroEmptyCnvInt(wJiko)
            '出席
            FpSpreadBko.ActiveSheet.Cells(row, COL_B_Syuseki).Value = gfncZeroEmptyCnvInt(wSyuseki)
            '遅刻他
            FpSpreadBko.ActiveSheet.Cells(row, COL_B_Chikoku).Value = gfncZeroEmptyCnvInt(wChikoku)
            '早退
            FpSpreadBko.ActiveSheet.Cells(row, COL_B_Soutai).Value = gfncZeroEmptyCnvInt(wSoutai)
            '備考の表示
            FpSpreadBko.ActiveSheet.Cells(row, COL_B_Biko).Value = grjidoth.Biko


            ' In the remarks sheet, TenFlg rows are also locked and removed from tab order, so
            ' their remark cannot be edited. The attendance sheet only colours these rows.
            If _ExecMode = 起動モード.通知表 AndAlso nssJido.TenFlg = 1 Then
                FpSpreadBko.ActiveSheet.Cells(row, COL_MeiboNo, row, FpSpreadBko.ActiveSheet.ColumnCount - 1).BackColor = CLR_TenFlg
                FpSpreadBko.ActiveSheet.Cells(row, COL_MeiboNo, row, FpSpreadBko.ActiveSheet.ColumnCount - 1).Locked = True
                FpSpreadBko.ActiveSheet.Cells(row, COL_MeiboNo, row, FpSpreadBko.ActiveSheet.ColumnCount - 1).TabStop = False
            Else
                If (row - ROW_Title2) Mod 2 = 0 Then
                    FpSpreadBko.ActiveSheet.Cells(row, COL_MeiboNo, row, FpSpreadBko.ActiveSheet.ColumnCount - 1).BackColor = CLR_AlternatingRows
                End If
            End If

            row = row + 1
        Next

        '罫線
        For RowJido = ROW_Title2 + 1 To FpSpreadBko.ActiveSheet.RowCount - 1
            ' Uses the same every-fifth-row and last-row rule as the attendance sheet.
            If (RowJido - ROW_Title2) Mod 5 = 0 OrElse RowJido = FpSpreadBko.ActiveSheet.RowCount - 1 Then
                FpSpreadBko.CustomCellSetLineOnly(RowJido, COL_MeiboNo, RowJido,
                                   FpSpreadBko.ActiveSheet.ColumnCount - 1, Color.Black, 1, False, False, False, True)
            End If
        Next

        ' Vertical lines are drawn at the name column, at the group boundaries among the totals,
        ' and at the remark column.
        For col = COL_MeiboNo To FpSpreadBko.ActiveSheet.ColumnCount - 1
            '備考列
            If col = COL_JidoNm OrElse
                col = COL_B_Jnichi OrElse col = COL_B_YouSyuseki OrElse
                col = COL_B_Jiko OrElse col = COL_B_Syuseki OrElse col = COL_B_Soutai OrElse col = COL_B_Biko Then
                FpSpreadBko.CustomCellSetLineOnly(ROW_Title2 + 1, col,
                                                   FpSpreadBko.ActiveSheet.RowCount - 1,
                                                   col, Color.Black, 1, False, False, True, False)
            End If

        Next

        ' The preview state is checked only in 通知表 mode, matching the event handlers above.
        If _ExecMode = 起動モード.通知表 Then
            ControlCheckImagePreview(Me)
        End If


        'バックカラー保存
        FpSpread.CustomSaveBackColorAll()

        'バックカラー保存
        FpSpreadBko.CustomSaveBackColorAll()

        ' Focus goes to the top-left of whichever sheet _DispMode selects.
        Select Case _DispMode
            Case 表示モード.出欠
                'ｱｸﾃｨﾌﾞｽﾌﾟﾚｯﾄﾞを一番左上
                FpSpread.CustomSetLeftTopCell(True)
                FpSpread.Focus()
            Case 表示モード.備考
                'ｱｸﾃｨﾌﾞｽﾌﾟﾚｯﾄﾞを一番左上
                FpSpreadBko.CustomSetLeftTopCell(True)
                FpSpreadBko.Focus()
        End Select


    End Sub
#End Region

End Class
