' Handles the button and grid events of an entry form where "○" marks go into ten action columns
' on one of two spreadsheet grids: FpSpread1, or FpSpread2 when G_Gaki is 9 and rdbNenkan1 is not
' checked. Edits arrive through Z key presses, left clicks, pastes, leaving a cell and validation,
' and most of these paths pass the touched row and column to ControlSum so the totals follow the
' cell values. Print, Excel and the summary buttons first call SetJD_INFO with the rdbNenkan2
' state. Close and the Excel read/write dialog both go through ProcExecute first. ModuleInitialize
' sets the cursor direction and the mode-dependent buttons, then resets the grids, builds the
' headers and saves the back colours, in that order.
Option Strict On
Imports ComShare
Imports ComShare.GL.clsGlobal
Imports ComSpread.ComSpread

Partial Public Class F_JIDOU_KATSUDOI
    Inherits ComControl.ComHimaFormC

#Region "メンバー変数"

#End Region

#Region "行列番号"

#End Region

#Region "コントロール"
#End Region

#Region "ボタンイベント"

    ''' <summary>
    ''' クリアボタン押下処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnClear_Click(sender As Object, e As System.EventArgs) Handles btnClear.Click
        ' A G_Gaki value of 9 only changes which confirmation message ID is shown; answering No
        ' returns before the undo history or any cell is touched.
        If G_Gaki = 9 Then
            '--------------------------------------
            '３学期の場合
            '--------------------------------------
            'ｸﾘｱしますか？
            If ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.S_905) = DialogResult.No Then
                '「いいえ」ボタン押下時
                Exit Sub
            End If
        Else
            'ｸﾘｱしますか？
            If ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.S_095) = DialogResult.No Then
                '「いいえ」ボタン押下時
                Exit Sub
            End If
        End If

        'すべて元に戻す・やり直す解除
        AllClearUndoRedo()

        'フォーカスを1回目の先頭セルへ
        Dim r As Integer '行
        Dim c As Integer '列
        Dim k As Integer

        ' AndAlso binds tighter than OrElse, so this reads as G_Gaki <> 9 OrElse (G_Gaki = 9
        ' AndAlso rdbNenkan1.Checked), the same grid choice made for focus at the end of the
        ' method.
        If G_Gaki <> 9 OrElse _
           G_Gaki = 9 AndAlso rdbNenkan1.Checked Then
            '次の場合

            'クリア範囲は、全てのセルとする
            For r = ROW_Title3 + 1 To FpSpread1_Sheet1.RowCount - 3
                ' Rows start below the third title row and stop three short of RowCount, so with
                ' 40 rows the last cleared row is 37 and rows 38 and 39 keep their values; columns
                ' run from after the name column to the last one.
                For c = COL_JidoNm + 1 To FpSpread1_Sheet1.ColumnCount - 1
                    ' Every cell in this range is blanked, whether or not it is locked.
                    FpSpread1_Sheet1.Cells(r, c).Value = String.Empty
                Next
            Next
        Else
            For r = ROW_Title3 + 1 To FpSpread2_Sheet1.RowCount - 3
                ' The last three columns of FpSpread2 are left out, and inside the loop only the
                ' ten COL_Koudou*_9 columns are considered.
                For c = COL_JidoNm + 1 To FpSpread2_Sheet1.ColumnCount - 4
                    If c = COL_Koudou1_9 OrElse c = COL_Koudou2_9 OrElse _
                        c = COL_Koudou3_9 OrElse c = COL_Koudou4_9 OrElse _
                        c = COL_Koudou5_9 OrElse c = COL_Koudou6_9 OrElse _
                        c = COL_Koudou7_9 OrElse c = COL_Koudou8_9 OrElse _
                        c = COL_Koudou9_9 OrElse c = COL_Koudou10_9 Then

                        'クリア範囲は、行動の合計を除く01000番台のセルとする
                        If FpSpread2_Sheet1.Cells(r, c).Locked = False Then
                            ' Locked cells in those columns keep their value.
                            FpSpread2_Sheet1.Cells(r, c).Value = String.Empty
                        End If

                    End If
                Next
            Next
        End If

        '小計に集計結果を反映
        ControlSum(-1, -1)

        'フォーカスを1回目の先頭セルへ
        If G_Gaki <> 9 OrElse (G_Gaki = 9 AndAlso rdbNenkan1.Checked) Then
            ' Focus goes to whichever grid was just cleared.
            FpSpread1.Focus()
        Else
            FpSpread2.Focus()
        End If

    End Sub

    ''' <summary>
    ''' 印刷ボタンがクリックされた時に発生する処理です。
    ''' </summary>
    Protected Overrides Sub OnPrintButton()

        '情報表示モード
        SetJD_INFO(rdbNenkan2.Checked)

        '印刷
        ProcPrint()

    End Sub

    ''' <summary>
    ''' Excelボタンがクリックされた時に発生する処理です。
    ''' </summary>
    Protected Overrides Sub OnExcelButton()

        '情報表示モード
        SetJD_INFO(rdbNenkan2.Checked)

        ' Outside linkage mode this stays False, so ProcExcel receives False.
        Dim errFlg As Boolean = False

        If _ExecMode = 起動モード.校務支援連携_指導要録 Then
            'v2.0.5.0 移植

            '校務支援連携用Excel作成処理チェック(不整合が有れば登録しないかの確認メッセージが表示される)
            Dim e As New System.ComponentModel.CancelEventArgs()
            e.Cancel = False
            ' Subscribers get the class code, the class and the chkTenFlg state, so they can check
            ' the data before anything is written.
            RaiseEvent 校務支援連携指導要録(C_TCN, C_CL, chkTenFlg.Checked, e)

            ' A handler that sets Cancel stops the export.
            If e.Cancel Then
                Exit Sub
            End If

            ' In linkage mode ProcExcel always gets True here.
            errFlg = True
        End If

        'Excel
        ProcExcel(errFlg)

    End Sub

    ''' <summary>
    ''' 総括印刷ボタン押下時に発生する処理です。
    ''' </summary>
    ''' <remarks>
    ''' 追加処理時にスーパークラスのOnExcelの処理を行いたくない場合このメソッドをオーバーライドしOnExcel処理を追加します。
    ''' オーバーライドする場合はbtnPrintIchiran_Clickが実行されている必要があります
    ''' </remarks>
    Private Sub btnPrintIchiran_Click()

        '情報表示モード
        SetJD_INFO(rdbNenkan2.Checked)

        '印刷
        ProcPrint()

    End Sub

    ''' <summary>
    ''' 総括出力ボタン押下時に発生する処理です。
    ''' </summary>
    ''' <remarks>
    ''' 追加処理時にスーパークラスのOnExcelの処理を行いたくない場合このメソッドをオーバーライドしOnExcel処理を追加します。
    ''' オーバーライドする場合はbtnExcelClickが実行されている必要はあります
    ''' </remarks>
    Private Sub btnExcelIchiran_Click()

        '情報表示モード
        SetJD_INFO(rdbNenkan2.Checked)

        'Excel
        ProcExcel(False)

    End Sub

    ''' <summary>
    ''' 終了ボタンがクリックされた時に発生する処理です。
    ''' </summary>
    ''' <returns>True：終了する／False：終了しない（フォームを閉じない）</returns>
    ''' <remarks>継承先の フォームで終了ボタンがクリックされた時に行う処理を実装してください</remarks>
    Protected Overrides Function OnCloseButton() As Boolean

        ' The form closes only when ProcExecute returns True, which it does for the rdbNenkan2
        ' state passed in.
        Return ProcExecute(rdbNenkan2.Checked)

    End Function

    ''' <summary>
    ''' Excel読み込み・書き込みボタン押下時の処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub btnExcelRW_Click()

        '更新処理（更新確認メッセージの表示や、更新処理の実行など）
        If ProcExecute(rdbNenkan2.Checked) = False Then
            ' The read/write dialog opens only after ProcExecute has returned True.
            Exit Sub
        End If

        ' Using disposes the dialog once it closes, whatever the result.
        Using fm As New PRJ_ExcelReadWrite.F_ReadWriteSelect()
            fm.P_Kubun = PRJ_ExcelReadWrite.F_ReadWriteSelect.Enumデータ区分.自動活動
            fm.P_TCN = Me.C_TCN
            fm.P_CL = Me.C_CL
            fm.P_Gaki = G_Gaki
            If fm.ShowDialog(Me) = DialogResult.OK Then
                ' A reload needs both an OK dialog result and a True P_Result.
                If fm.P_Result = True Then
                    'すべて元に戻す・やり直す解除
                    AllClearUndoRedo()

                    ' The undo history is cleared before the reload, so undo cannot bring back
                    ' values from before it.
                    ProcSearch(画面表示理由.読込)
                End If
            End If
        End Using

    End Sub
#End Region

#Region "コントロールイベント"
    ''' <summary>
    ''' セル編集終了時処理/Validetedイベントだとスクロールバーのスクロール時に反応してしまうためLeaveCellで実装
    ''' </summary>
    ''' <param name="sender">イベント発生元のオブジェクト</param>
    ''' <param name="e">発生したイベント情報</param>
    ''' <remarks></remarks>
    Private Sub FpSpread_LeaveCell(sender As Object, e As FarPoint.Win.Spread.LeaveCellEventArgs) _
        Handles FpSpread1.LeaveCell, FpSpread2.LeaveCell
        ' Both grids share this handler, so the sender is cast to find which grid's active sheet
        ' to read.
        Dim o As ComSpread.ComSpread = CType(sender, ComSpread.ComSpread)

        ' The row and column come from the sheet's active cell, not from the event arguments.
        Dim r As Integer = o.ActiveSheet.ActiveRowIndex
        Dim c As Integer = o.ActiveSheet.ActiveColumnIndex


        '自動総括処理
        Call ControlSum(r, c)

    End Sub

    ''' <summary>
    ''' セル編集終了時処理
    ''' </summary>
    ''' <param name="sender">イベント発生元のオブジェクト</param>
    ''' <param name="e">発生したイベント情報</param>
    ''' <remarks></remarks>
    Private Sub FpSpread_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) _
        Handles FpSpread1.Validating, FpSpread2.Validating

        ' Validating covers leaving the grid as a whole, which LeaveCell does not report, so
        ' totals also update then.
        Dim o As ComSpread.ComSpread = CType(sender, ComSpread.ComSpread)

        Dim r As Integer = o.ActiveSheet.ActiveRowIndex
        Dim c As Integer = o.ActiveSheet.ActiveColumnIndex

        '自動総括処理
        Call ControlSum(r, c)

    End Sub

    ''' <summary>
    ''' キー押下処理(○の場合はカーソルの動き操作より移動方向を変える)
    ''' </summary>
    ''' <param name="sender">イベント発生元のオブジェクト</param>
    ''' <param name="e">発生したイベント情報</param>
    ''' <remarks></remarks>
    Private Sub FpSpread1_CustomEditingControlKeyDown(sender As Object, e As KeyEventArgs) _
        Handles FpSpread1.CustomEditingControlKeyDown

        Dim r As Integer = FpSpread1_Sheet1.ActiveRowIndex
        Dim c As Integer = FpSpread1_Sheet1.ActiveColumnIndex

        ' Only the ten action columns react; Z with no modifier writes "○" instead of being typed.
        Select Case c
            Case COL_Koudou1 To COL_Koudou10
                If e.KeyCode = Keys.Z And e.Modifiers = Keys.None Then
                    '編集中のセルにZキーが入力された時は○
                    Me.FpSpread1.ActiveSheet.Cells(r, c).Value = "○"
                    'この１行を入れないと　84-91-95と連続で入力したときにおかしくなる 恐らくバグだと思う
                    FpSpread1.DoValidatingEvent()
                    ' Select Case on True runs the first branch whose radio button is checked; if
                    ' neither is checked, the cursor does not move.
                    Dim judge As Boolean = True
                    Select Case judge
                        Case rdbCursor1.Checked
                            '右に移動
                            FpSpread1.CustomSetNextCell(移動方向.右移動, r, c, True, True)
                        Case rdbCursor2.Checked
                            '下に移動
                            FpSpread1.CustomSetNextCell(移動方向.下移動, r, c, True, True)
                    End Select
                    '文字入力規制
                    e.SuppressKeyPress = True
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Works like the FpSpread1 handler, but applies to the column range COL_Koudou1_1 to
    ''' COL_Koudou10_9.
    ''' </summary>
    Private Sub FpSpread2_CustomEditingControlKeyDown(sender As Object, e As KeyEventArgs) _
        Handles FpSpread2.CustomEditingControlKeyDown

        Dim r As Integer = FpSpread2_Sheet1.ActiveRowIndex
        Dim c As Integer = FpSpread2_Sheet1.ActiveColumnIndex

        Select Case c
            Case COL_Koudou1_1 To COL_Koudou10_9
                If e.KeyCode = Keys.Z And e.Modifiers = Keys.None Then
                    '編集中のセルにZキーが入力された時は○
                    Me.FpSpread2.ActiveSheet.Cells(r, c).Value = "○"
                    'この１行を入れないと　84-91-95と連続で入力したときにおかしくなる 恐らくバグだと思う
                    FpSpread2.DoValidatingEvent()
                    Dim judge As Boolean = True
                    Select Case judge
                        Case rdbCursor1.Checked
                            '右に移動
                            FpSpread2.CustomSetNextCell(移動方向.右移動, r, c, True, True)
                        Case rdbCursor2.Checked
                            '下に移動
                            FpSpread2.CustomSetNextCell(移動方向.下移動, r, c, True, True)
                    End Select
                    '文字入力規制
                    e.SuppressKeyPress = True
                End If
        End Select

    End Sub

    ''' <summary>
    ''' キー押下処理(押された文字が〇以外の場合はキーを取り消す)
    ''' </summary>
    ''' <param name="sender">イベント発生元のオブジェクト</param>
    ''' <param name="e">発生したイベント情報</param>
    ''' <remarks></remarks>
    Private Sub FpSpread1_CustomEditingControlKeyPress(sender As Object, e As KeyPressEventArgs) _
        Handles FpSpread1.CustomEditingControlKeyPress

        Dim r As Integer = FpSpread1_Sheet1.ActiveRowIndex
        Dim c As Integer = FpSpread1_Sheet1.ActiveColumnIndex

        ' Every typed character is discarded in the action columns, so a value can only get there
        ' through the Z key, a click or a paste.
        Select Case c
            Case COL_Koudou1 To COL_Koudou10
                'キーの入力を取り消す
                e.Handled = True
        End Select

    End Sub

    ''' <summary>
    ''' Same rule for FpSpread2 over COL_Koudou1_1 to COL_Koudou10_9.
    ''' </summary>
    Private Sub FpSpread2_CustomEditingControlKeyPress(sender As Object, e As KeyPressEventArgs) _
        Handles FpSpread2.CustomEditingControlKeyPress

        Dim r As Integer = FpSpread2_Sheet1.ActiveRowIndex
        Dim c As Integer = FpSpread2_Sheet1.ActiveColumnIndex

        Select Case c
            Case COL_Koudou1_1 To COL_Koudou10_9
                'キーの入力を取り消す
                e.Handled = True
        End Select

    End Sub
    ''' <summary>
    ''' セル編集中外クリック処理
    ''' </summary>
    ''' <param name="sender">イベント発生元のオブジェクト</param>
    ''' <param name="e">発生したイベント情報</param>
    ''' <remarks></remarks>
    Private Sub FpSpread1_EditingControlClick(sender As Object, e As EventArgs) _
        Handles FpSpread1.CustomEditingControlClick

        ' Only mouse clicks are acted on; other event argument types are ignored.
        If TypeOf e Is MouseEventArgs Then
            Dim r As Integer = FpSpread1_Sheet1.ActiveRowIndex
            Dim c As Integer = FpSpread1_Sheet1.ActiveColumnIndex
            Dim mEvent As MouseEventArgs = CType(e, MouseEventArgs)
            ' A left click on an unlocked cell always runs ControlSum, but SetHyokaValue is called
            ' only when the cell is an action column.
            If mEvent.Button = Windows.Forms.MouseButtons.Left AndAlso _
                FpSpread1_Sheet1.Cells(r, c).Locked = False Then
                Select Case c
                    Case COL_Koudou1 To COL_Koudou10
                        Call SetHyokaValue(FpSpread1, r, c)
                End Select
                ControlSum(r, c)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same as the FpSpread1 click handler, over the FpSpread2 action column range.
    ''' </summary>
    Private Sub FpSpread2_EditingControlClick(sender As Object, e As EventArgs) _
        Handles FpSpread2.CustomEditingControlClick

        If TypeOf e Is MouseEventArgs Then
            Dim r As Integer = FpSpread2_Sheet1.ActiveRowIndex
            Dim c As Integer = FpSpread2_Sheet1.ActiveColumnIndex
            Dim mEvent As MouseEventArgs = CType(e, MouseEventArgs)
            If mEvent.Button = Windows.Forms.MouseButtons.Left AndAlso _
                FpSpread2_Sheet1.Cells(r, c).Locked = False Then
                Select Case c
                    Case COL_Koudou1_1 To COL_Koudou10_9
                        Call SetHyokaValue(FpSpread2, r, c)
                End Select
                ControlSum(r, c)
            End If
        End If

    End Sub
    Private Sub FpSpread1_PasteItemCheck2(sender As Object, e As ComSpread.PasteItemCheckEventArgs) _
        Handles FpSpread1.PasteItemCheck2

        ' Empty pasted values skip the check, so pasting a blank clears an action cell.
        If Not String.IsNullOrEmpty(e.PasteValue) Then

            Dim iCol As Integer = e.PasteCol

            Select Case iCol

                ' In action columns any non-empty paste other than exactly "○" is emptied and
                ' cancelled; pastes into other columns are not checked here.
                Case COL_Koudou1 To COL_Koudou10
                    '行動①～⑩

                    If e.PasteValue <> "○" Then
                        e.PasteValue = String.Empty
                        e.Cancel = True
                    End If

            End Select

        End If

    End Sub

    Private Sub FpSpread2_PasteItemCheck2(sender As Object, e As ComSpread.PasteItemCheckEventArgs) _
        Handles FpSpread2.PasteItemCheck2

        ' Same paste rule for FpSpread2: blanks pass and only "○" is accepted in the action range.
        If Not String.IsNullOrEmpty(e.PasteValue) Then

            Dim iCol As Integer = e.PasteCol

            Select Case iCol

                Case COL_Koudou1_1 To COL_Koudou10_9
                    '行動①～⑩

                    If e.PasteValue <> "○" Then
                        e.PasteValue = String.Empty
                        e.Cancel = True
                    End If

            End Select

        End If

    End Sub

    ''' <summary>
    ''' Totals are recomputed for each pasted cell, using the row and column the paste reports.
    ''' </summary>
    Private Sub FpSpread1_PasteItemExec(sender As Object, e As ComSpread.PasteItemExecEventArgs) _
        Handles FpSpread1.PasteItemExec

        '自動総括処理
        Call ControlSum(e.PasteRow, e.PasteCol)

    End Sub

    Private Sub FpSpread2_PasteItemExec(sender As Object, e As ComSpread.PasteItemExecEventArgs) _
        Handles FpSpread2.PasteItemExec

        '自動総括処理
        Call ControlSum(e.PasteRow, e.PasteCol)

    End Sub


#End Region

    ''' <summary>
    ''' モジュール別初期処理を行います。
    ''' </summary>
    Protected Overrides Sub ModuleInitialize()

        '--------------------------------------------------
        'デフォルトのカーソル移動方向を取得
        '--------------------------------------------------
        With ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)
            ' S01 "1" selects rightward movement and "2" downward; any other value leaves the
            ' radio buttons as designed.
            Select Case .S01
                Case "1"
                    rdbCursor1.Checked = True
                Case "2"
                    rdbCursor2.Checked = True
            End Select
        End With

        ' ControlGaki runs before the mode-specific setup and before the grids are reset.
        ControlGaki()

        '--------------------------------------------------
        '校務支援
        '--------------------------------------------------
        If _ExecMode = 起動モード.校務支援連携_指導要録 Then

            'v2.0.5.0 移植
            Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.指導

            Me.SubTitle = "【指導要録】"
            Me.btnExcel.ImageName = "B_連携用データ出力"
            '起動時に「所見一覧出力ボタン」を使用可能にします true:使用可能 false:使用不可
            Me.所見一覧出力ボタン = True

            ' In linkage mode the print button is set to the 自動活動 print type and a cancel button
            ' of the 指導要録 kind is shown.
            Me.印刷ボタン = ComControl.ComHimaFormB.印刷種類.自動活動
            Me.キャンセルボタン = True
            Me.キャンセルボタン種類 = ComControl.ComHimaFormB.キャンセル種類.指導要録


            'Excel読込み・書込みボタン　使用可能
            btnExcelRW.Visible = True
            'チェックボックス
            ''デフォルトの「先生コメント」への反映を取得
            With ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("F_KoumuSidoL")
                ' These settings are read under the key "F_KoumuSidoL", not under this form's
                ' name; S03 equal to "1" checks chkTenFlg and any other value unchecks it.
                If .S03 = "1" Then
                    chkTenFlg.Checked = True
                Else
                    chkTenFlg.Checked = False
                End If
            End With

        Else
            'Excel読込み・書込みボタン　使用不可
            btnExcelRW.Visible = False

            '総括印刷・Excelボタン　使用不可
            btnExcelIchiran.Visible = False
            ' Outside linkage mode the read/write, summary, info and linkage controls are hidden,
            ' and the panel is shortened to 88 to close the gap.
            btnPrintIchiran.Visible = False

            '小学１年は情報表示非表示
            chkDisp.Visible = False

            '小学１年校務支援連携チェックボックス
            chkTenFlg.Visible = False

            '画面レイアウト調整
            pnlNenkan.Height = 88

        End If

        '指導要録ボタン Visibleがインスペクトから変更できなかったため処理変更
        If _ExecMode = 起動モード.指導要録 Then
            ' 指導要録 mode also gets the 指導要録 cancel button; linkage mode sets its own in the branch
            ' above.
            Me.キャンセルボタン = True
            Me.キャンセルボタン種類 = ComControl.ComHimaFormB.キャンセル種類.指導要録
        End If

        '画面初期化
        ResetSpread()

        'ヘッダセルセット処理（タイトル行を作成します。）
        HeaderCellSetInfo()

        'スプレッド交互行背景色初期化
        FpSpread1_Sheet1.AlternatingRows(0).BackColor = ComShare.CS.clsCst.Color_Alternate
        ' Alternating row colours are set before the back colours are saved, so the saved colours
        ' include them.
        FpSpread2_Sheet1.AlternatingRows(0).BackColor = ComShare.CS.clsCst.Color_Alternate

        'スプレッドの背景色を保存(今後のShow/Hide制御でも元に戻せるように、表示前に処理を行う)
        FpSpread1.CustomSaveBackColorAll()
        ' Both grids are saved here, before the form is shown, so later show/hide handling can
        ' restore the colours.
        FpSpread2.CustomSaveBackColorAll()

    End Sub

    ''' <summary>
    ''' Linkage mode gets the 自動活動 frame; every other mode keeps the 通常 frame.
    ''' </summary>
    Private Sub F_JIDOU_KATSUDOI_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown

        Dim mode As ComControl.ComHimaFormB.フレームモード = ComControl.ComHimaFormB.フレームモード.通常
        Select Case _ExecMode
            Case 起動モード.校務支援連携_指導要録
                mode = ComControl.ComHimaFormB.フレームモード.自動活動
        End Select
        Me.SetExecModeFrame(mode)

    End Sub

End Class
