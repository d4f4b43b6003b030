' Event handling for a monthly attendance entry form: the user picks a month, then edits per-child
' day counts in two grids, FpSpread1 and FpSpread2, which share one column layout with data rows
' from row 2 down. The shared field _Month gates the work: it is emptied when G_Gaki changes and
' set when a month is picked, and the grid handlers and both bulk buttons exit while it is empty.
' An edited row flows grid → SetJD_SYUSSEKI_M → ControlSyuseki_M → L_JD_SYUSSEKI_M.FindData → back
' into the grid. Print, Excel, month change and G_Gaki change call SetJD_SYUSSEKI_M(Nothing, -1)
' before they act, and both bulk buttons call it after rewriting the grids, followed by
' ControlSyuseki_M(G_Gaki).
Imports ComClass
Imports ComShare
Imports ComShare.GL.clsGlobal
Imports PRJ_JidouKatsudo.C_CL

Partial Public Class F_SYUKETSU_M
    Inherits ComControl.ComHimaFormC

    ''' <summary>
    ''' Starts as 起動モード.児童情報 unless a caller sets ExecMode, which is write-only.
    ''' </summary>
    Private _ExecMode As 起動モード = 起動モード.児童情報

    ''' <summary>起動モード</summary>
    Public WriteOnly Property ExecMode As 起動モード
        Set(value As 起動モード)
            _ExecMode = value
        End Set
    End Property

    ''' <summary>
    ''' Selected month as text; passed through CInt as the month key to FindData, so handlers that
    ''' use it first return when it is empty.
    ''' </summary>
    Private _Month As String = String.Empty

#Region "スプレッド関連列定数定義"
    '------------------------------------------------
    '列定数定義
    '------------------------------------------------
    Private ReadOnly ROW_Title1 As Integer = 0
    ''' <summary>
    ''' Two title rows (0 and 1) head each grid, so every row loop starts at ROW_Title2 + 1 = 2.
    ''' </summary>
    Private ReadOnly ROW_Title2 As Integer = 1
    ''' <summary>
    ''' Columns C to K (indexes 2 to 10) hold the nine counts that the clear button empties; A and B
    ''' identify the child, and B's cell Tag holds the child's ID.
    ''' </summary>
    Private ReadOnly COL_MeiboNo As Integer = 0     ' A列(1)　名簿№
    Private ReadOnly COL_JidoNm As Integer = 1      ' B列(2)　児童名
    Private ReadOnly COL_Jnichi As Integer = 2      ' C列(3)　授業日数
    Private ReadOnly COL_Teishi As Integer = 3      ' D列(4)　出席停止日数
    Private ReadOnly COL_Kibiki As Integer = 4      ' E列(5)　忌引日数
    Private ReadOnly COL_YouSyuseki As Integer = 5  ' F列(6)　要出席日数
    Private ReadOnly COL_Byouki As Integer = 6      ' G列(7)　病気日数
    Private ReadOnly COL_Jiko As Integer = 7        ' H列(8)　事故日数
    Private ReadOnly COL_Syuseki As Integer = 8     ' I列(9)　出席日数
    Private ReadOnly COL_Chikoku As Integer = 9     ' J列(10)　遅刻日数
    Private ReadOnly COL_Soutai As Integer = 10     ' K列(11)　早退日数
    Private ReadOnly CLR_Header As Color = Color.FromArgb(245, 240, 220)
    Private ReadOnly CLR_AlternatingRows As Color = Color.FromArgb(247, 247, 240)
    Private ReadOnly CLR_TenFlg As Color = Color.FromArgb(225, 225, 225)
#End Region

    Private ReadOnly TC_PRINT_DEFAULT_NAME As String = "F_SYUKETSU"
    Private ReadOnly TC_PRINT_GAKI_MONTH_NAME As String = "F_SYUKETSU_GM"
    Private _PrintGakiNm As String = String.Empty

    ' 検印イメージ縦横サイズ
    Private ReadOnly KENIN_WIDTH As Integer = 60
    Private ReadOnly KENIN_HEIGHT As Integer = 80
    Private ReadOnly KENIN_T_HEIGHT As Integer = 20
    Private ReadOnly KENIN_Y As Integer = 10
    Private ReadOnly KENIN_MARGIN As Integer = 90

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' 再描画
    ''' </summary>
    Protected Overrides Function OnPreClassDataReload() As Boolean
        ' The reload goes ahead on the result of ProcExecute, the same call the close button
        ' returns.
        Return Me.ProcExecute
    End Function

    ''' <summary>
    ''' 終了処理
    ''' </summary>
    Protected Overrides Sub OnPostClassDataReload()
        ' After reload, header highlighting is removed and ControlSyuseki_M runs with no
        ' arguments.
        Me.FpSpread1.ActiveSpread.DehilightHeader()
        Me.ControlSyuseki_M()
    End Sub

#Region "ComFactory"

    Protected Overrides Function OnPreGakiChanged() As Boolean
        Me.FpSpread1.ActiveSpread.DehilightHeader()
        ' Runs while the old G_Gaki and old _Month are still in effect, before the class context
        ' switches.
        Me.SetJD_SYUSSEKI_M(Nothing, -1)
        Return True
    End Function

    Protected Overrides Sub OnPostGakiChanged()
        Me.FpSpread1.ActiveSpread.DehilightHeader()

        Try
            ' _LoadFlag makes cmbMonth_SelectedIndexChanged exit while the combo is refilled and
            ' reset, so no search fires mid-load; Finally clears it even if loading throws.
            _LoadFlag = True
            ComDB.DBGlobal.G_TC.SetMonthCombo(cmbMonth, CStr(G_Gaki))
            cmbMonth.SelectedIndex = -1
        Finally
            _LoadFlag = False
        End Try
        ' With SelectedIndex at -1, SelectedValue is Nothing and CStr gives an empty or null
        ' string, so _Month is empty and the grid handlers stay idle until a month is chosen.
        _Month = CStr(cmbMonth.SelectedValue)

    End Sub
#End Region

    Private Sub cmbMonth_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMonth.SelectedIndexChanged
        If _LoadFlag Then Exit Sub

        ' Called before _Month takes the new value, so it runs while the previous month is still
        ' current.
        Me.SetJD_SYUSSEKI_M(Nothing, -1)

        _Month = CStr(cmbMonth.SelectedValue)
        Me.ProcSearch(ComControl.ComHimaFormB.画面表示理由.初期表示, Nothing)
    End Sub

    Private Sub rdbCursor_CheckedChanged(sender As Object, e As EventArgs) Handles rdbCursor1.CheckedChanged, rdbCursor2.CheckedChanged
        ' Focus goes back to the active grid so keyboard entry continues after a radio button is
        ' clicked.
        Me.ControlCursor()
        Me.FpSpread1.ActiveSpread.Focus()
    End Sub

    ''' <summary>
    ''' 日数一括セットイベント
    ''' </summary>
    Private Sub btnJnichi_Click(sender As Object, e As EventArgs) Handles btnJnichi.Click
        ' Needs both a selected month and a day count; zero is refused with a range message.
        If String.IsNullOrEmpty(_Month) Then Exit Sub
        If String.IsNullOrEmpty(txtJnichi.Text) Then Exit Sub
        If CInt(txtJnichi.Text) = 0 Then
            ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.txt入力範囲不正1)
            Exit Sub
        End If

        Dim SpreadNo As Integer
        Dim Idx As Integer
        Dim MeiboNo As Integer
        Dim MotoCL As JD_BASE
        Dim sJidoId As String

        ' First pass writes the count into column C of each row whose ID tag is non-empty and
        ' whose child has TenFlg 0; rows with any other TenFlg keep their value. Example: entering
        ' 20 puts "20" in C on every such row of both grids.
        For SpreadNo = 1 To 2
            Dim MySpreadObj As ComSpread.ComSpread = Me.GetFpSpread(SpreadNo)

            For Idx = ROW_Title2 + 1 To MySpreadObj.ActiveSheet.RowCount - 1
                sJidoId = MySpreadObj.ActiveSheet.Cells(Idx, COL_JidoNm).Tag.ToString()
                MeiboNo = Me.GetMeiboNo(MySpreadObj, Idx)
                MotoCL = C_CL.L_JD_BASE.FindDataMeiboNo(MeiboNo)
                If Not String.IsNullOrEmpty(sJidoId) AndAlso MotoCL.TenFlg = 0 Then
                    MySpreadObj.ActiveSheet.Cells(Idx, COL_Jnichi).Text = txtJnichi.Text
                End If
            Next
        Next

        ' The filled values go through SetJD_SYUSSEKI_M(Nothing, -1), then
        ' ControlSyuseki_M(G_Gaki) for the whole G_Gaki, before the second pass reads records
        ' back.
        Me.SetJD_SYUSSEKI_M(Nothing, -1)
        Me.ControlSyuseki_M(G_Gaki)

        Dim ClassDB As JD_SYUSSEKI_M
        For SpreadNo = 1 To 2
            Dim MySpreadObj As ComSpread.ComSpread = Me.GetFpSpread(SpreadNo)

            ' Second pass copies only the two derived columns, F and I, from the record back to
            ' the grid; rows with a name-list number below 1, no child ID, no record or a non-zero
            ' TenFlg are skipped.
            For rowNo As Integer = ROW_Title2 + 1 To MySpreadObj.ActiveSheet.RowCount - 1
                MeiboNo = Me.GetMeiboNo(MySpreadObj, rowNo)
                If MeiboNo < 1 Then Continue For

                MotoCL = C_CL.L_JD_BASE.FindDataMeiboNo(MeiboNo)
                If String.IsNullOrEmpty(MotoCL.JidoId) Then Continue For

                ClassDB = C_CL.L_JD_SYUSSEKI_M.FindData(MotoCL.JidoId, G_Gaki, CInt(_Month))
                ' 展開フラグは除く
                If Not String.IsNullOrEmpty(ClassDB.JidoId) AndAlso MotoCL.TenFlg = 0 Then
                    MySpreadObj.ActiveSheet.Cells(rowNo, COL_YouSyuseki).Value = clsUtil.gfncZeroMinusEmptyCnvInt(ClassDB.YouSyuseki)
                    MySpreadObj.ActiveSheet.Cells(rowNo, COL_Syuseki).Value = clsUtil.gfncZeroMinusEmptyCnvInt(ClassDB.Syuseki)
                End If
            Next
        Next
        ' Both grids are reset with CustomSetLeftTopCell(True), and input focus ends on FpSpread1.
        Me.FpSpread2.CustomSetLeftTopCell(True)

        Me.FpSpread1.CustomSetLeftTopCell(True)
        Me.FpSpread1.Focus()
    End Sub

    ''' <summary>
    ''' 児童クリアイベント
    ''' </summary>
    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        If String.IsNullOrEmpty(_Month) Then Exit Sub

        ' Message Y0020 asks for confirmation; answering No leaves every grid unchanged.
        If ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.Y0020, "全児童の入力データ") = DialogResult.No Then
            Exit Sub
        End If

        ' AllClearUndoRedo runs before any cell is emptied.
        Me.AllClearUndoRedo()


        Dim SpreadNo As Integer
        For SpreadNo = 1 To 2
            Dim MySpreadObj As ComSpread.ComSpread = Me.GetFpSpread(SpreadNo)

            Dim Idx As Integer
            Dim sJidoId As String

            ' Empties columns C to K on every row that has a child ID in column B's Tag; the
            ' name-list number and name stay.
            For Idx = ROW_Title2 + 1 To MySpreadObj.ActiveSheet.RowCount - 1
                sJidoId = MySpreadObj.ActiveSheet.Cells(Idx, COL_JidoNm).Tag.ToString()
                If Not String.IsNullOrEmpty(sJidoId) Then
                    MySpreadObj.ActiveSheet.Cells(Idx, COL_Jnichi).Text = String.Empty
                    MySpreadObj.ActiveSheet.Cells(Idx, COL_Teishi).Text = String.Empty
                    MySpreadObj.ActiveSheet.Cells(Idx, COL_Kibiki).Text = String.Empty
                    MySpreadObj.ActiveSheet.Cells(Idx, COL_YouSyuseki).Text = String.Empty
                    MySpreadObj.ActiveSheet.Cells(Idx, COL_Byouki).Text = String.Empty
                    MySpreadObj.ActiveSheet.Cells(Idx, COL_Jiko).Text = String.Empty
                    MySpreadObj.ActiveSheet.Cells(Idx, COL_Syuseki).Text = String.Empty
                    MySpreadObj.ActiveSheet.Cells(Idx, COL_Chikoku).Text = String.Empty
                    MySpreadObj.ActiveSheet.Cells(Idx, COL_Soutai).Text = String.Empty
                End If
            Next
        Next
        ' Same commit-then-recalculate order as the bulk day-count button, so stored records
        ' follow the cleared grids.
        Me.SetJD_SYUSSEKI_M(Nothing, -1)
        Me.ControlSyuseki_M(G_Gaki)


        Me.FpSpread2.CustomSetLeftTopCell(True)

        Me.FpSpread1.CustomSetLeftTopCell(True)
        Me.FpSpread1.Focus()
    End Sub

    ''' <summary>
    ''' 印刷ボタンイベント
    ''' </summary>
    Protected Overrides Sub OnPrintButton()

        ' Called ahead of ProcPrint, as OnExcelButton does before ProcExcel.
        Me.SetJD_SYUSSEKI_M(Nothing, -1)

        Me.ProcPrint()

    End Sub

    ''' <summary>
    ''' エクセル印刷ボタンイベント
    ''' </summary>
    Protected Overrides Sub OnExcelButton()
        ' 入力完了後の状態でエクセル出力
        Me.SetJD_SYUSSEKI_M(Nothing, -1)

        Me.ProcExcel()
    End Sub

    ''' <summary>
    ''' 閉じる
    ''' </summary>
    Protected Overrides Function OnCloseButton() As Boolean
        ' The close result is ProcExecute's result.
        Return Me.ProcExecute
    End Function


    ''' <summary>
    ''' セル移動イベント
    ''' </summary>
    ''' <remarks>Validatingイベントは発生するがLeaveCellイベントは発生しないケースあり</remarks>
    Private Sub FpSpread_LeaveCell(sender As Object, e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles FpSpread1.LeaveCell, FpSpread2.LeaveCell
        ' The same steps appear in FpSpread_Validating, because per the remark either event can
        ' arrive without the other.
        If String.IsNullOrEmpty(_Month) Then Exit Sub

        Dim MySpreadObj As ComSpread.ComSpread = DirectCast(sender, ComSpread.ComSpread)

        ' The ID comes from column B's Tag on the sheet's active row; FindData later uses it with
        ' G_Gaki and the month.
        Dim sJidoId As String = MySpreadObj.ActiveSheet.Cells(MySpreadObj.ActiveSheet.ActiveRowIndex, COL_JidoNm).Tag.ToString()
        Dim DispData As JD_SYUSSEKI_M

        ' 表示していた内容を更新
        Me.SetJD_SYUSSEKI_M(MySpreadObj, MySpreadObj.ActiveSheet.ActiveRowIndex)

        ' コントロールの中身を入れ替える
        Me.ControlSyuseki_M(G_Gaki, sJidoId)

        ' クラスから最新データを検索
        DispData = C_CL.L_JD_SYUSSEKI_M.FindData(sJidoId, G_Gaki, CInt(_Month))

        ' 存在する時のみ表示を入れ替える
        If Not String.IsNullOrEmpty(DispData.JidoId) Then
            MySpreadObj.ActiveSheet.Cells(MySpreadObj.ActiveSheet.ActiveRowIndex, COL_Jnichi).Value = clsUtil.gfncZeroEmptyCnvInt(DispData.Jnichi)
            MySpreadObj.ActiveSheet.Cells(MySpreadObj.ActiveSheet.ActiveRowIndex, COL_Teishi).Value = clsUtil.gfncZeroEmptyCnvInt(DispData.Teishi)
            MySpreadObj.ActiveSheet.Cells(MySpreadObj.ActiveSheet.ActiveRowIndex, COL_Kibiki).Value = clsUtil.gfncZeroEmptyCnvInt(DispData.Kibiki)
            MySpreadObj.ActiveSheet.Cells(MySpreadObj.ActiveSheet.ActiveRowIndex, COL_Byouki).Value = clsUtil.gfncZeroEmptyCnvInt(DispData.Byouki)
            MySpreadObj.ActiveSheet.Cells(MySpreadObj.ActiveSheet.ActiveRowIndex, COL_Jiko).Value = clsUtil.gfncZeroEmptyCnvInt(DispData.Jiko)
            MySpreadObj.ActiveSheet.Cells(MySpreadObj.ActiveSheet.ActiveRowIndex, COL_Chikoku).Value = clsUtil.gfncZeroEmptyCnvInt(DispData.Chikoku)
            MySpreadObj.ActiveSheet.Cells(MySpreadObj.ActiveSheet.ActiveRowIndex, COL_Soutai).Value = clsUtil.gfncZeroEmptyCnvInt(DispData.Soutai)
            MySpreadObj.ActiveSheet.Cells(MySpreadObj.ActiveSheet.ActiveRowIndex, COL_YouSyuseki).Value = clsUtil.gfncZeroMinusEmptyCnvInt(DispData.YouSyuseki)
            MySpreadObj.ActiveSheet.Cells(MySpreadObj.ActiveSheet.ActiveRowIndex, COL_Syuseki).Value = clsUtil.gfncZeroMinusEmptyCnvInt(DispData.Syuseki)
        End If
    End Sub

    ''' <summary>
    ''' コントロールのデータを検証
    ''' </summary>
    Private Sub FpSpread_Validating(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles FpSpread1.Validating, FpSpread2.Validating
        ' Mirrors FpSpread_LeaveCell so the active row is saved and refreshed when the grid
        ' validates without a LeaveCell event.
        If String.IsNullOrEmpty(_Month) Then Exit Sub

        Dim MySpreadObj As ComSpread.ComSpread = DirectCast(sender, ComSpread.ComSpread)

        Dim sJidoId As String = MySpreadObj.ActiveSheet.Cells(MySpreadObj.ActiveSheet.ActiveRowIndex, COL_JidoNm).Tag.ToString()
        Dim DispData As JD_SYUSSEKI_M

        ' 表示していた内容を更新
        Me.SetJD_SYUSSEKI_M(MySpreadObj, MySpreadObj.ActiveSheet.ActiveRowIndex)

        ' コントロールの中身を入れ替える
        Me.ControlSyuseki_M(G_Gaki, sJidoId)

        ' クラスから最新データを検索
        DispData = C_CL.L_JD_SYUSSEKI_M.FindData(sJidoId, G_Gaki, CInt(_Month))

        ' 存在する時のみ表示を入れ替える
        If Not String.IsNullOrEmpty(DispData.JidoId) Then
            ' When FindData returns a record with an empty JidoId, none of these nine cells is
            ' rewritten.
            MySpreadObj.ActiveSheet.Cells(MySpreadObj.ActiveSheet.ActiveRowIndex, COL_Jnichi).Value = clsUtil.gfncZeroEmptyCnvInt(DispData.Jnichi)
            MySpreadObj.ActiveSheet.Cells(MySpreadObj.ActiveSheet.ActiveRowIndex, COL_Teishi).Value = clsUtil.gfncZeroEmptyCnvInt(DispData.Teishi)
            MySpreadObj.ActiveSheet.Cells(MySpreadObj.ActiveSheet.ActiveRowIndex, COL_Kibiki).Value = clsUtil.gfncZeroEmptyCnvInt(DispData.Kibiki)
            MySpreadObj.ActiveSheet.Cells(MySpreadObj.ActiveSheet.ActiveRowIndex, COL_Byouki).Value = clsUtil.gfncZeroEmptyCnvInt(DispData.Byouki)
            MySpreadObj.ActiveSheet.Cells(MySpreadObj.ActiveSheet.ActiveRowIndex, COL_Jiko).Value = clsUtil.gfncZeroEmptyCnvInt(DispData.Jiko)
            MySpreadObj.ActiveSheet.Cells(MySpreadObj.ActiveSheet.ActiveRowIndex, COL_Chikoku).Value = clsUtil.gfncZeroEmptyCnvInt(DispData.Chikoku)
            MySpreadObj.ActiveSheet.Cells(MySpreadObj.ActiveSheet.ActiveRowIndex, COL_Soutai).Value = clsUtil.gfncZeroEmptyCnvInt(DispData.Soutai)
            MySpreadObj.ActiveSheet.Cells(MySpreadObj.ActiveSheet.ActiveRowIndex, COL_YouSyuseki).Value = clsUtil.gfncZeroMinusEmptyCnvInt(DispData.YouSyuseki)
            MySpreadObj.ActiveSheet.Cells(MySpreadObj.ActiveSheet.ActiveRowIndex, COL_Syuseki).Value = clsUtil.gfncZeroMinusEmptyCnvInt(DispData.Syuseki)
        End If
    End Sub

End Class
