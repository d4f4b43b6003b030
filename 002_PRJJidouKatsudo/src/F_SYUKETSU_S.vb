' Edits per-term attendance day counts for every pupil of the current class in two linked grids,
' the first holding roster numbers 1–25 and the second 26–45. ProcSearch fills the grids from the
' records for term G_Gaki, keyed by the pupil id kept in each name cell's Tag. Each cell leave,
' focus loss or paste runs the same cycle: SetJD_SYUSSEKI_S copies cells into the records,
' ControlSyuseki_S recalculates them, and the derived columns are written back to the grid.
' Closing or reloading the class saves the records and this form's cursor setting in one database
' transaction. Print and Excel output first flush every row, then ask F_WHICHI for a term-by-term
' or whole-year layout.
Imports ComShare
Imports ComShare.clsUtil
Imports ComShare.GL.clsGlobal
Imports ComDB.DBGlobal

Public Class F_SYUKETSU_S
    Inherits ComControl.ComHimaFormC

#Region "定数・変数宣言"
    ''' <summary>
    ''' The mode drives three things: the title icon and cancel button in ModuleInitialize, whether
    ''' TenFlg rows are greyed and locked in ProcSearch, and which report classes and print-default
    ''' key ProcPrint uses. It is also converted to F_SYUKETSU_BIKO.起動モード with CType, which maps by
    ''' underlying integer value, so the member order here must stay aligned with that enum.
    ''' </summary>
    Public Enum 起動モード
        児童情報
        通知表
        指導要録
    End Enum

    ''' <summary>
    ''' Read in ModuleInitialize, so the caller must set ExecMode before the form initialises;
    ''' without a setting the form runs as 児童情報.
    ''' </summary>
    Private _ExecMode As 起動モード = 起動モード.児童情報

    ''' <summary>起動モードの設定</summary>
    Public WriteOnly Property ExecMode() As 起動モード
        Set(ByVal value As 起動モード)
            ' The property is write-only, so nothing outside the form can read the mode back; all
            ' reads go through this field.
            _ExecMode = value
        End Set
    End Property

    ''' <summary>
    ''' Rows 0 and 1 are the two header rows, and pupil rows start at ROW_Title2 + 1 = 2; every row
    ''' loop and GetMeiboNo's arithmetic (row minus ROW_Title2) depend on these values.
    ''' </summary>
    ReadOnly ROW_Title1 As Integer = 0         'タイトル(上の階層)格納行
    ReadOnly ROW_Title2 As Integer = 1         'タイトル(下の階層)格納行

    ''' <summary>
    ''' Column indices are shared by both grids and must match their designer layout;
    ''' SetJD_SYUSSEKI_S, ProcSearch and the three cell handlers all read and write by these
    ''' indices.
    ''' </summary>
    ReadOnly COL_MeiboNo As Integer = 0     '名簿№格納列
    ReadOnly COL_JidoNm As Integer = 1      '児童氏名格納列
    ReadOnly COL_Jnichi As Integer = 2      '授業日数格納列
    ReadOnly COL_Teishi As Integer = 3      '出停日数格納列
    ReadOnly COL_Kibiki As Integer = 4      '忌引日数格納列
    ReadOnly COL_YouSyuseki As Integer = 5  '要出席日数格納列
    ReadOnly COL_Byouki As Integer = 6      '病気格納列
    ReadOnly COL_Jiko As Integer = 7        '事故格納列
    ReadOnly COL_Syuseki As Integer = 8     '出席日数格納列
    ReadOnly COL_Chikoku As Integer = 9     '遅刻日数格納列
    ReadOnly COL_Soutai As Integer = 10     '早退日数格納列

    ''' <summary>ヘッダー部分の色</summary>
    ReadOnly CLR_Header As Color = Color.FromArgb(245, 240, 220)

    ''' <summary>交互に色を変えて見やすくする為の色</summary>
    ReadOnly CLR_AlternatingRows As Color = Color.FromArgb(247, 247, 240)

    ''' <summary>
    ''' Background applied in ProcSearch to whole rows whose pupil has TenFlg = 1, and only in 通知表
    ''' mode.
    ''' </summary>
    ReadOnly CLR_TenFlg As Color = Color.FromArgb(225, 225, 225)

    '印刷ファイル用定義
    ReadOnly TC_PRINT_DEFAULT_NAME As String = "F_SYUKETSU"

#End Region

#Region "フォームイベントハンドラ - オーバーライド"

    ''' <summary>
    ''' クラスデータの再読み込み開催前
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Protected Overrides Function OnPreClassDataReload() As Boolean
        ' Saves before the class data is replaced; ProcExecute either returns True or throws, so
        ' this never vetoes the reload by returning False.
        Return ProcExecute()
    End Function

    '----------------------------------------------------------------------------------------------------
    'ClassDataの変更後に通知されます
    '----------------------------------------------------------------------------------------------------
    Protected Overrides Sub OnPostClassDataReload()
        ' After new class data arrives, recalculates the per-term records for every term listed
        ' for the current Gakisei.
        ControlSyuseki_S()
    End Sub

    '----------------------------------------------------------------------------------------------------
    'Gakiを変更する前に通知されます
    '----------------------------------------------------------------------------------------------------
    Protected Overrides Function OnPreGakiChanged() As Boolean
        ' Must run while G_Gaki still holds the old term, because SetJD_SYUSSEKI_S files each row
        ' under G_Gaki; flushing after the change would store the old term's cells under the new
        ' term. The change itself is never blocked.
        SetJD_SYUSSEKI_S(Nothing, -1)
        Return True
    End Function

    ''' <summary>
    ''' Both radio buttons share this handler, so switching fires it for the button being unchecked
    ''' and again for the one being checked; ControlCursor reads only the final Checked state, so
    ''' the result is the same.
    ''' </summary>
    Private Sub rdbCursor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbCursor1.CheckedChanged, rdbCursor2.CheckedChanged
        Dim Actspd As ComSpread.ComSpread

        'Enter動作の設定
        ControlCursor()

        'ＳＰにフォーカスを設定する。
        Actspd = FpSpread1.ActiveSpread
        Actspd.Focus()
    End Sub

    ''' <summary>授業日数一括入力ボタン押下処理</summary>
    ''' <remarks></remarks>
    Private Sub btnJnichi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnJnichi.Click

        ' An empty box leaves the grids untouched.
        If String.IsNullOrEmpty(txtJnichi.Text) Then Exit Sub

        ' Zero is rejected with a message; any other value is passed through CInt, so the box must
        ' hold numeric text.
        If CInt(txtJnichi.Text) = 0 Then
            ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.授業日数に0は入力できません)
            Exit Sub
        End If

        Dim Actspd As ComSpread.ComSpread

        '「授業日数」列へ一括入力する。
        For intCnt As Integer = 1 To 2
            ' Both grids are filled, covering all roster numbers 1–45.
            Actspd = GetFpSpread(intCnt)
            '↓2行目より下にある児童を対象とする。
            Dim intRow As Integer
            For intRow = ROW_Title2 + 1 To Actspd.ActiveSheet.RowCount - 1

                ' The Tag was set to the pupil id in ProcSearch and to an empty string for unused
                ' roster slots, so the empty check below skips slots with no pupil.
                Dim JidoId As String = Actspd.ActiveSheet.Cells(intRow, COL_JidoNm).Tag.ToString

                ' The record is looked up by roster number, e.g. row 3 of FpSpread2 gives 3 − 1 +
                ' 25 = 27.
                Dim intMeibo As Integer = GetMeiboNo(Actspd, intRow)
                Dim CL_BASE As ComClass.JD_BASE = C_CL.L_JD_BASE.FindDataMeiboNo(intMeibo)

                ' The empty branch skips vacant slots; TenFlg is checked only for real pupils, and
                ' rows with a nonzero TenFlg keep their own class-day count in every mode, not
                ' just 通知表.
                If String.IsNullOrEmpty(JidoId) Then
                ElseIf (CL_BASE.TenFlg = 0) Then
                    Actspd.ActiveSheet.Cells(intRow, COL_Jnichi).Text = txtJnichi.Text
                End If
            Next
        Next

        'クラスオブジェクトに状態を設定する
        SetJD_SYUSSEKI_S(Nothing, -1)

        '集計
        ControlSyuseki_S(G_Gaki)

        ' Second pass: the cells were pushed into the records and recalculated above, and the
        ' recalculated derived values are now copied back so the grid shows them without waiting
        ' for a cell event.
        Dim intCnt1 As Integer
        Dim intRow1 As Integer
        Dim intMeibo1 As Integer
        Dim CL_BASE1 As ComClass.JD_BASE
        Dim CL_JSS As ComClass.JD_SYUSSEKI_S

        ' The same roster-number lookup as ProcSearch, so row and pupil stay matched in both
        ' grids.
        For intCnt1 = 1 To 2
            Actspd = GetFpSpread(intCnt1)
            '↓2行目より下にある児童を対象とする。
            For intRow1 = ROW_Title2 + 1 To Actspd.ActiveSheet.RowCount - 1

                intMeibo1 = GetMeiboNo(Actspd, intRow1)
                If intMeibo1 >= 1 Then
                    CL_BASE1 = C_CL.L_JD_BASE.FindDataMeiboNo(intMeibo1)
                    If Not String.IsNullOrEmpty(CL_BASE1.JidoId) Then
                        CL_JSS = C_CL.L_JD_SYUSSEKI_S.FindData(CL_BASE1.JidoId, G_Gaki)
                        ' Only pupils that have a record for G_Gaki and TenFlg = 0 are refreshed,
                        ' which are the rows the first pass wrote to.
                        If Not String.IsNullOrEmpty(CL_JSS.JidoId) AndAlso CL_BASE1.TenFlg = 0 Then
                            Actspd.ActiveSheet.Cells(intRow1, COL_YouSyuseki).Value = gfncZeroMinusEmptyCnvInt(CL_JSS.YouSyuseki)
                            Actspd.ActiveSheet.Cells(intRow1, COL_Syuseki).Value = gfncZeroMinusEmptyCnvInt(CL_JSS.Syuseki)
                        End If
                    End If
                End If
            Next
        Next

        FpSpread2.CustomSetLeftTopCell(True)
        FpSpread1.CustomSetLeftTopCell(True)

        'ＳＰにフォーカスを設定する。
        FpSpread1.Focus()

    End Sub

    ''' <summary>クリアボタン押下処理</summary>
    ''' <remarks></remarks>
    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click

        ' Answering No leaves every cell and record unchanged.
        If ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.一括クリア確認, "全児童の入力データ") = DialogResult.No Then Exit Sub

        'アンドゥリドゥクリア
        Me.AllClearUndoRedo()

        ' Undo and redo history was cleared just before the bulk change, so the clear cannot be
        ' undone cell by cell.
        Dim Actspd As ComSpread.ComSpread
        Dim intCnt As Integer

        For intCnt = 1 To 2
            Actspd = GetFpSpread(intCnt)
            '↓2行目より下にある児童を対象とする。
            Dim intRow As Integer
            For intRow = ROW_Title2 + 1 To Actspd.ActiveSheet.RowCount - 1

                Dim JidoId As String = Actspd.ActiveSheet.Cells(intRow, COL_JidoNm).Tag.ToString

                ' Vacant slots are skipped; no TenFlg check is made, so rows locked in 通知表 mode
                ' are emptied as well.
                If String.IsNullOrEmpty(JidoId) Then
                Else
                    ' All nine value columns are emptied, including the derived 要出席日数 and 出席
                    ' columns.
                    Actspd.ActiveSheet.Cells(intRow, COL_Jnichi).Text = String.Empty         '授業日数
                    Actspd.ActiveSheet.Cells(intRow, COL_Teishi).Text = String.Empty         '出停日数
                    Actspd.ActiveSheet.Cells(intRow, COL_Kibiki).Text = String.Empty         '忌引日数
                    Actspd.ActiveSheet.Cells(intRow, COL_YouSyuseki).Text = String.Empty     '要出席日数
                    Actspd.ActiveSheet.Cells(intRow, COL_Byouki).Text = String.Empty         '病気
                    Actspd.ActiveSheet.Cells(intRow, COL_Jiko).Text = String.Empty           '事故
                    Actspd.ActiveSheet.Cells(intRow, COL_Syuseki).Text = String.Empty        '出席
                    Actspd.ActiveSheet.Cells(intRow, COL_Chikoku).Text = String.Empty        '遅刻日数
                    Actspd.ActiveSheet.Cells(intRow, COL_Soutai).Text = String.Empty         '早退日数
                End If
            Next
        Next

        'クラスオブジェクトに状態を設定する
        SetJD_SYUSSEKI_S(Nothing, -1)
        '集計
        ControlSyuseki_S(G_Gaki)

        ' The recalculation above updates only the records; unlike the bulk class-day input, no
        ' pass copies derived values back, so those cells stay empty until a row is refreshed by a
        ' cell handler or a reload.
        FpSpread2.CustomSetLeftTopCell(True)
        FpSpread1.CustomSetLeftTopCell(True)

        'ＳＰにフォーカスを設定する。
        FpSpread1.Focus()

    End Sub
    ''' <summary>印刷メニューボタン押下処理</summary>
    ''' <remarks></remarks>
    Protected Overrides Sub OnPrintButton()
        ' Flushes every row first so the records handed to clsSyuketsuPrint through C_CL reflect
        ' what is on screen.
        Call SetJD_SYUSSEKI_S(Nothing, -1)
        ProcPrint()
    End Sub
    ''' <summary>エクセルメニューボタン押下処理</summary>
    ''' <remarks></remarks>
    Protected Overrides Sub OnExcelButton()
        ' Same flush as printing, for the same reason.
        Call SetJD_SYUSSEKI_S(Nothing, -1)
        ProcExcel()
    End Sub
    ''' <summary>閉じるボタン押下処理</summary>
    ''' <remarks></remarks>
    Protected Overrides Function OnCloseButton() As Boolean
        ' Closing saves everything; since ProcExecute returns True or throws, a failed save
        ' surfaces as an exception rather than a False result.
        Return ProcExecute()
    End Function

    ''' <summary>セルリーブ処理</summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub FpSpread_LeaveCell(ByVal sender As System.Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles FpSpread1.LeaveCell, _
                                                                                                                  FpSpread2.LeaveCell
        ' The sender is whichever of the two grids raised the event, so one handler serves both.
        Dim Actspd As ComSpread.ComSpread = DirectCast(sender, ComSpread.ComSpread)
        Dim JidoId As String = Actspd.ActiveSheet.Cells(Actspd.ActiveSheet.ActiveRowIndex, COL_JidoNm).Tag.ToString
        ' One-row cycle: copy this row into its record, recalculate only this pupil for G_Gaki,
        ' then redisplay the record, so derived columns update as soon as the cell is left.
        SetJD_SYUSSEKI_S(Actspd, Actspd.ActiveSheet.ActiveRowIndex)
        ControlSyuseki_S(G_Gaki, JidoId)
        Dim WK_SSK_S As ComClass.JD_SYUSSEKI_S = C_CL.L_JD_SYUSSEKI_S.FindData(JidoId, G_Gaki)

        ' Without a record for this pupil and term (or on a vacant slot) the cells keep what was
        ' typed.
        If String.IsNullOrEmpty(WK_SSK_S.JidoId) Then
        Else
            Actspd.ActiveSheet.Cells(Actspd.ActiveSheet.ActiveRowIndex, COL_Jnichi).Value = gfncZeroEmptyCnvInt(WK_SSK_S.Jnichi)              '授業日数
            Actspd.ActiveSheet.Cells(Actspd.ActiveSheet.ActiveRowIndex, COL_Teishi).Value = gfncZeroEmptyCnvInt(WK_SSK_S.Teishi)              '出停日数
            Actspd.ActiveSheet.Cells(Actspd.ActiveSheet.ActiveRowIndex, COL_Kibiki).Value = gfncZeroEmptyCnvInt(WK_SSK_S.Kibiki)              '忌引日数
            Actspd.ActiveSheet.Cells(Actspd.ActiveSheet.ActiveRowIndex, COL_Byouki).Value = gfncZeroEmptyCnvInt(WK_SSK_S.Byouki)              '病気
            Actspd.ActiveSheet.Cells(Actspd.ActiveSheet.ActiveRowIndex, COL_Jiko).Value = gfncZeroEmptyCnvInt(WK_SSK_S.Jiko)                  '事故
            Actspd.ActiveSheet.Cells(Actspd.ActiveSheet.ActiveRowIndex, COL_Chikoku).Value = gfncZeroEmptyCnvInt(WK_SSK_S.Chikoku)            '遅刻
            Actspd.ActiveSheet.Cells(Actspd.ActiveSheet.ActiveRowIndex, COL_Soutai).Value = gfncZeroEmptyCnvInt(WK_SSK_S.Soutai)              '早退

            ' Derived columns go through a different conversion helper than the input columns,
            ' matching how ProcSearch displays them.
            Actspd.ActiveSheet.Cells(Actspd.ActiveSheet.ActiveRowIndex, COL_YouSyuseki).Value = gfncZeroMinusEmptyCnvInt(WK_SSK_S.YouSyuseki) '要出席日数
            Actspd.ActiveSheet.Cells(Actspd.ActiveSheet.ActiveRowIndex, COL_Syuseki).Value = gfncZeroMinusEmptyCnvInt(WK_SSK_S.Syuseki)      '出席
        End If

    End Sub

    Private Sub FpSpread_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles FpSpread1.Validating, _
                                                                                                                    FpSpread2.Validating
        ' Validating fires when the grid itself loses focus, so an edit in the last cell is stored
        ' and recalculated even though no other cell was entered.
        Dim Actspd As ComSpread.ComSpread = DirectCast(sender, ComSpread.ComSpread)
        Dim JidoId As String = Actspd.ActiveSheet.Cells(Actspd.ActiveSheet.ActiveRowIndex, COL_JidoNm).Tag.ToString
        SetJD_SYUSSEKI_S(Actspd, Actspd.ActiveSheet.ActiveRowIndex)
        ControlSyuseki_S(G_Gaki, JidoId)
        Dim WK_SSK_S As ComClass.JD_SYUSSEKI_S = C_CL.L_JD_SYUSSEKI_S.FindData(JidoId, G_Gaki)

        If String.IsNullOrEmpty(WK_SSK_S.JidoId) Then
        Else
            Actspd.ActiveSheet.Cells(Actspd.ActiveSheet.ActiveRowIndex, COL_Jnichi).Value = gfncZeroEmptyCnvInt(WK_SSK_S.Jnichi)              '授業日数
            Actspd.ActiveSheet.Cells(Actspd.ActiveSheet.ActiveRowIndex, COL_Teishi).Value = gfncZeroEmptyCnvInt(WK_SSK_S.Teishi)              '出停日数
            Actspd.ActiveSheet.Cells(Actspd.ActiveSheet.ActiveRowIndex, COL_Kibiki).Value = gfncZeroEmptyCnvInt(WK_SSK_S.Kibiki)              '忌引日数
            Actspd.ActiveSheet.Cells(Actspd.ActiveSheet.ActiveRowIndex, COL_Byouki).Value = gfncZeroEmptyCnvInt(WK_SSK_S.Byouki)              '病気
            Actspd.ActiveSheet.Cells(Actspd.ActiveSheet.ActiveRowIndex, COL_Jiko).Value = gfncZeroEmptyCnvInt(WK_SSK_S.Jiko)                  '事故
            Actspd.ActiveSheet.Cells(Actspd.ActiveSheet.ActiveRowIndex, COL_Chikoku).Value = gfncZeroEmptyCnvInt(WK_SSK_S.Chikoku)            '遅刻
            Actspd.ActiveSheet.Cells(Actspd.ActiveSheet.ActiveRowIndex, COL_Soutai).Value = gfncZeroEmptyCnvInt(WK_SSK_S.Soutai)              '早退

            Actspd.ActiveSheet.Cells(Actspd.ActiveSheet.ActiveRowIndex, COL_YouSyuseki).Value = gfncZeroMinusEmptyCnvInt(WK_SSK_S.YouSyuseki) '要出席日数
            Actspd.ActiveSheet.Cells(Actspd.ActiveSheet.ActiveRowIndex, COL_Syuseki).Value = gfncZeroMinusEmptyCnvInt(WK_SSK_S.Syuseki)      '出席
        End If

    End Sub

    ''' <summary>
    ''' Paste is handled per pasted row, using e.PasteRow rather than the active row; ResetSpread
    ''' lets a paste into FpSpread1 continue into FpSpread2.
    ''' </summary>
    Private Sub FpSpread_PasteItemExec(ByVal sender As Object, ByVal e As ComSpread.PasteItemExecEventArgs) Handles FpSpread1.PasteItemExec, _
                                                                                                                    FpSpread2.PasteItemExec

        Dim Actspd As ComSpread.ComSpread = DirectCast(sender, ComSpread.ComSpread)
        ' The pupil id comes from the pasted row's name cell, so the recalculation and redisplay
        ' target that row's pupil.
        Dim JidoId As String = Actspd.ActiveSheet.Cells(e.PasteRow, COL_JidoNm).Tag.ToString
        SetJD_SYUSSEKI_S(Actspd, e.PasteRow)
        ControlSyuseki_S(G_Gaki, JidoId)
        Dim WK_SSK_S As ComClass.JD_SYUSSEKI_S = C_CL.L_JD_SYUSSEKI_S.FindData(JidoId, G_Gaki)

        If String.IsNullOrEmpty(WK_SSK_S.JidoId) Then
        Else
            Actspd.ActiveSheet.Cells(e.PasteRow, COL_Jnichi).Value = gfncZeroEmptyCnvInt(WK_SSK_S.Jnichi)              '授業日数
            Actspd.ActiveSheet.Cells(e.PasteRow, COL_Teishi).Value = gfncZeroEmptyCnvInt(WK_SSK_S.Teishi)              '出停日数
            Actspd.ActiveSheet.Cells(e.PasteRow, COL_Kibiki).Value = gfncZeroEmptyCnvInt(WK_SSK_S.Kibiki)              '忌引日数
            Actspd.ActiveSheet.Cells(e.PasteRow, COL_Byouki).Value = gfncZeroEmptyCnvInt(WK_SSK_S.Byouki)              '病気
            Actspd.ActiveSheet.Cells(e.PasteRow, COL_Jiko).Value = gfncZeroEmptyCnvInt(WK_SSK_S.Jiko)                  '事故
            Actspd.ActiveSheet.Cells(e.PasteRow, COL_Chikoku).Value = gfncZeroEmptyCnvInt(WK_SSK_S.Chikoku)            '遅刻
            Actspd.ActiveSheet.Cells(e.PasteRow, COL_Soutai).Value = gfncZeroEmptyCnvInt(WK_SSK_S.Soutai)              '早退

            Actspd.ActiveSheet.Cells(e.PasteRow, COL_YouSyuseki).Value = gfncZeroMinusEmptyCnvInt(WK_SSK_S.YouSyuseki) '要出席日数
            Actspd.ActiveSheet.Cells(e.PasteRow, COL_Syuseki).Value = gfncZeroMinusEmptyCnvInt(WK_SSK_S.Syuseki)      '出席
        End If

    End Sub

#End Region

#Region "内部処理"

    ''' <summary>初期処理</summary>
    ''' <remarks></remarks>
    Protected Overrides Sub ModuleInitialize()

        ' 児童情報 keeps the base form's defaults; the two other modes show a cancel button of the
        ' print kind, and 通知表 also changes the title icon.
        If _ExecMode = 起動モード.通知表 Then
            Me.IconImage = ComControl.ComHimaForm.タイトルアイコン.直右
            Me.キャンセルボタン = True
            Me.キャンセルボタン種類 = ComControl.ComHimaFormB.キャンセル種類.印刷
        ElseIf _ExecMode = 起動モード.指導要録 Then
            Me.キャンセルボタン = True
            Me.キャンセルボタン種類 = ComControl.ComHimaFormB.キャンセル種類.印刷
        End If

        '印刷設定
        Dim TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT
        ' The saved S01 restores the Enter-key direction; any value other than "1" or "2" leaves
        ' the radio buttons as designed.
        TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(TC_PRINT_DEFAULT_NAME)

        'カーソルの設定
        Select Case TC_PRINT_DEFAULT.S01
            Case "1"
                rdbCursor1.Checked = True
            Case "2"
                rdbCursor2.Checked = True
        End Select

        ' Every term is recalculated before the grids are built, so the first ProcSearch shows
        ' derived values that are consistent.
        ControlSyuseki_S()

        'スプレッドの初期処理を行う
        ResetSpread()

        '項目部分のセル情報を設定する
        HeaderCellSetInfo()

        '交互に色を設定する
        FpSpread1_Sheet1.AlternatingRows(1).BackColor = ComShare.CS.clsCst.Color_Alternate
        ' Alternating-row style index 1 of each sheet gets the shared alternate colour.
        FpSpread2_Sheet1.AlternatingRows(1).BackColor = ComShare.CS.clsCst.Color_Alternate

        FpSpread1.CustomSaveBackColorAll()
        FpSpread2.CustomSaveBackColorAll()

    End Sub

    ''' <summary>画面表示処理（検索ボタン押下処理）</summary>
    ''' <param name="Reason">画面表示理由(初期表示、更新後の再表示)</param>
    ''' <param name="params">タグ</param>
    ''' <remarks></remarks>
    Protected Overrides Sub ProcSearch(ByVal Reason As ComControl.ComHimaFormB.画面表示理由, ByVal ParamArray params() As Object)

        'スプレッドの詳細部分のセル属性を設定する
        DetailCellSetInfo()

        'スプレッドに情報を設定する
        Dim Actspd As ComSpread.ComSpread

        ' Pupil rows are rebuilt from scratch by DetailCellSetInfo above, so values and Tags from
        ' a previous term or class cannot survive into this fill.
        Dim intCnt As Integer

        For intCnt = 1 To 2
            Actspd = GetFpSpread(intCnt)
            '↓2行目より下に表示していく。
            Dim intRow As Integer
            For intRow = ROW_Title2 + 1 To Actspd.ActiveSheet.RowCount - 1

                'レコード作成中の名簿№を求める
                Dim intMeibo As Integer = GetMeiboNo(Actspd, intRow)
                ' Stays False for slots with no roster number; GetMeiboNo returns at least 1 for
                ' every pupil row of these two grids.
                Dim IsTen As Boolean = False
                If intMeibo >= 1 Then
                    Dim CL_BASE As ComClass.JD_BASE = C_CL.L_JD_BASE.FindDataMeiboNo(intMeibo)
                    If Not String.IsNullOrEmpty(CL_BASE.JidoId) Then
                        ' The roster number is converted to a string and back to Integer before
                        ' the display conversion.
                        Actspd.ActiveSheet.Cells(intRow, COL_MeiboNo).Value = gfncEmptyCnvInt(CInt(CL_BASE.MeiboNo.ToString))               '名簿番号設定
                        Actspd.ActiveSheet.Cells(intRow, COL_JidoNm).Value = CL_BASE.Name                                                   '名前
                        ' The pupil id stored here is the link every other method uses to find
                        ' this row's record.
                        Actspd.ActiveSheet.Cells(intRow, COL_JidoNm).Tag = CL_BASE.JidoId                                                   '児童ID

                        Dim CL_JSS As ComClass.JD_SYUSSEKI_S = C_CL.L_JD_SYUSSEKI_S.FindData(CL_BASE.JidoId, G_Gaki)
                        ' Without a record for G_Gaki, the day cells stay empty as
                        ' DetailCellSetInfo left them.
                        If Not String.IsNullOrEmpty(CL_JSS.JidoId) Then
                            Actspd.ActiveSheet.Cells(intRow, COL_Jnichi).Value = gfncZeroEmptyCnvInt(CL_JSS.Jnichi)                         '授業日数
                            Actspd.ActiveSheet.Cells(intRow, COL_Teishi).Value = gfncZeroEmptyCnvInt(CL_JSS.Teishi)                         '出停日数
                            Actspd.ActiveSheet.Cells(intRow, COL_Kibiki).Value = gfncZeroEmptyCnvInt(CL_JSS.Kibiki)                         '忌引日数
                            Actspd.ActiveSheet.Cells(intRow, COL_YouSyuseki).Value = gfncZeroMinusEmptyCnvInt(CL_JSS.YouSyuseki)            '要出席日数
                            Actspd.ActiveSheet.Cells(intRow, COL_Byouki).Value = gfncZeroEmptyCnvInt(CL_JSS.Byouki)                         '病気
                            Actspd.ActiveSheet.Cells(intRow, COL_Jiko).Value = gfncZeroEmptyCnvInt(CL_JSS.Jiko)                             '事故
                            Actspd.ActiveSheet.Cells(intRow, COL_Syuseki).Value = gfncZeroMinusEmptyCnvInt(CL_JSS.Syuseki)                 '出席
                            Actspd.ActiveSheet.Cells(intRow, COL_Chikoku).Value = gfncZeroEmptyCnvInt(CL_JSS.Chikoku)                       '遅刻
                            Actspd.ActiveSheet.Cells(intRow, COL_Soutai).Value = gfncZeroEmptyCnvInt(CL_JSS.Soutai)                         '早退
                        End If
                    Else
                        ' A vacant roster slot gets an empty Tag, so every row loop skips it, and
                        ' it is locked and dropped from tab order so it cannot be typed into.
                        Actspd.ActiveSheet.Cells(intRow, COL_JidoNm).Tag = String.Empty
                        Actspd.ActiveSheet.Cells(intRow, COL_MeiboNo, intRow, Actspd.ActiveSheet.ColumnCount - 1).Locked = True
                        Actspd.ActiveSheet.Cells(intRow, COL_MeiboNo, intRow, Actspd.ActiveSheet.ColumnCount - 1).TabStop = False
                    End If
                    ' TenFlg is read from whatever the roster lookup returned, including the
                    ' result for a vacant slot.
                    IsTen = (CL_BASE.TenFlg = 1)
                End If

                ' Only 通知表 greys and locks TenFlg rows; in the other modes they stay editable,
                ' though the bulk class-day input skips them in every mode.
                If _ExecMode = 起動モード.通知表 Then
                    If IsTen Then
                        Actspd.ActiveSheet.Cells(intRow, COL_MeiboNo, intRow, Actspd.ActiveSheet.ColumnCount - 1).BackColor = CLR_TenFlg
                        Actspd.ActiveSheet.Cells(intRow, COL_MeiboNo, intRow, Actspd.ActiveSheet.ColumnCount - 1).Locked = True
                        Actspd.ActiveSheet.Cells(intRow, COL_MeiboNo, intRow, Actspd.ActiveSheet.ColumnCount - 1).TabStop = False
                    End If
                End If

            Next

            '罫線を設定する
            Dim intLineRow As Integer
            ' A line is drawn every fifth pupil and on the last row: in FpSpread1 row 6 gives (6 −
            ' 1) Mod 5 = 0, after roster number 5, and the last row 26 gives 25 Mod 5 = 0 anyway.
            For intLineRow = ROW_Title2 + 1 To Actspd.ActiveSheet.RowCount - 1
                If (intLineRow - ROW_Title2) Mod 5 = 0 OrElse _
                    intLineRow = Actspd.ActiveSheet.RowCount - 1 Then
                    Actspd.CustomCellSetLineOnly(intLineRow, COL_MeiboNo, _
                                                    intLineRow, Actspd.ActiveSheet.ColumnCount - 1, _
                                                    Color.Black, 1, False, False, False, True)
                End If
            Next

            '罫線を設定する
            Dim intCol As Integer
            ' Column rules are drawn on the pupil rows only, after the name, class days, 要出席日数,
            ' 事故, 出席 and 早退 columns, grouping the related counts.
            For intCol = COL_MeiboNo To Actspd.ActiveSheet.ColumnCount - 1
                If intCol = COL_JidoNm OrElse _
                    intCol = COL_Jnichi OrElse _
                    intCol = COL_YouSyuseki OrElse _
                    intCol = COL_Jiko OrElse _
                    intCol = COL_Syuseki OrElse _
                    intCol = COL_Soutai Then
                    Actspd.CustomCellSetLineOnly(ROW_Title2 + 1, intCol, _
                                                 Actspd.ActiveSheet.RowCount - 1, intCol, _
                                                 Color.Black, 1, False, False, True, False)
                End If
            Next

        Next

        'Enter動作の設定
        ControlCursor()

        FpSpread1.CustomSetLeftTopCell(True)

        'ＳＰにフォーカスを設定する。
        FpSpread1.Focus()

    End Sub

    ''' <summary>印刷処理</summary>
    ''' <remarks></remarks>
    Private Sub ProcPrint()
        ' The choice of term and layout comes from the modal F_WHICHI dialog; the report pair is
        ' then chosen from that layout and from _ExecMode.
        Dim dlgRet As DialogResult
        Dim RD As GrapeCity.ActiveReports.SectionReport = Nothing
        Dim RDBikou As GrapeCity.ActiveReports.SectionReport = Nothing
        dlgRet = System.Windows.Forms.DialogResult.Cancel
        Dim PrintMode As F_WHICHI.印刷モード = F_WHICHI.印刷モード.学期別
        Dim intSelGakki As Integer = -1

        '印刷条件入力
        Using objFRM As New F_WHICHI
            objFRM.OutPutMode = F_WHICHI.出力モード.印刷
            objFRM.ExecMode1 = F_WHICHI.起動モード.学期別
            ' CType maps the mode by its integer value into the other form's enum.
            objFRM.ExecMode2 = CType(_ExecMode, F_SYUKETSU_BIKO.起動モード)
            objFRM.Gaki = ComShare.GL.clsGlobal.G_Gaki
            'モーダル表示
            dlgRet = objFRM.ShowDialog(Me)
            PrintMode = objFRM.PrintMode
            intSelGakki = objFRM.SelGaki
        End Using

        Dim TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT = Nothing
        ' For 児童情報 the entry stays Nothing; only the AYUMI report branches below read it, and they
        ' run only in the two other modes.
        Select Case _ExecMode
            Case 起動モード.通知表
                TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("Kenin")
            Case 起動モード.指導要録
                TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("KeninSido")
        End Select

        ' Any result other than OK, such as cancelling the dialog, ends without output.
        If dlgRet = System.Windows.Forms.DialogResult.OK Then
            '印刷プレビュー表示
            Dim Syuketu As New clsSyuketsuPrint
            Try

                Syuketu.frmObj = Me
                Syuketu.C_SY = G_SY
                Syuketu.C_TC = G_TC
                Syuketu.C_CL = C_CL

                Syuketu.ExecMode1 = F_WHICHI.起動モード.学期別
                Syuketu.ExecMode2 = CType(_ExecMode, F_SYUKETSU_BIKO.起動モード)

                '印刷データ作成
                Select Case PrintMode
                    Case F_WHICHI.印刷モード.学期別
                        Select Case _ExecMode
                            Case 起動モード.児童情報
                                RD = New R_Syusseki_S
                                RDBikou = New R_Syusseki_BikouGakki
                                DirectCast(RD, R_Syusseki_S).SetNen = C_CL.D_CL_INFO.Nen                                                                        '学級データの年度
                                DirectCast(RD, R_Syusseki_S).SetKumi = C_CL.D_CL_INFO.Kumi                                                                      '学級データの組
                                ' The term caption is the name of the term chosen in the dialog,
                                ' looked up for the teacher's Gakisei.
                                DirectCast(RD, R_Syusseki_S).SetGakki = G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, intSelGakki).NmGaki                     '学制マスタから取得した「学期」の表示文字列
                                DirectCast(RD, R_Syusseki_S).SetPage = "2"                                                                                      'ページ数表示をしない
                                DirectCast(RDBikou, R_Syusseki_BikouGakki).SetNen = C_CL.D_CL_INFO.Nen                                                          '学級データの年度
                                DirectCast(RDBikou, R_Syusseki_BikouGakki).SetKumi = C_CL.D_CL_INFO.Kumi                                                        '学級データの組
                                DirectCast(RDBikou, R_Syusseki_BikouGakki).SetGakki = G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, intSelGakki).NmGaki       '学制マスタから取得した「学期」の表示文字列
                            Case 起動モード.通知表, 起動モード.指導要録
                                RD = New R_Syusseki_S_AYUMI
                                RDBikou = New R_Syusseki_BikouGakki
                                DirectCast(RD, R_Syusseki_S_AYUMI).SetNen = C_CL.D_CL_INFO.Nen                                                                  '学級データの年度
                                DirectCast(RD, R_Syusseki_S_AYUMI).SetKumi = C_CL.D_CL_INFO.Kumi                                                                '学級データの組
                                DirectCast(RD, R_Syusseki_S_AYUMI).SetGakki = G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, intSelGakki).NmGaki              '学制マスタから取得した「学期」の表示文字列
                                DirectCast(RD, R_Syusseki_S_AYUMI).SetPage = "2"                                                                                'ページ数表示をしない
                                ' S01 of the chosen entry is converted with CInt into the count of
                                ' seal boxes, and S02–S06 supply their captions.
                                DirectCast(RD, R_Syusseki_S_AYUMI).m_intKeninsu = CInt(TC_PRINT_DEFAULT.S01)                                                    '印刷物の印面人数
                                DirectCast(RD, R_Syusseki_S_AYUMI).SetKenin1 = TC_PRINT_DEFAULT.S02                                                             '印刷物の印面項目
                                DirectCast(RD, R_Syusseki_S_AYUMI).SetKenin2 = TC_PRINT_DEFAULT.S03                                                             '印刷物の印面項目
                                DirectCast(RD, R_Syusseki_S_AYUMI).SetKenin3 = TC_PRINT_DEFAULT.S04                                                             '印刷物の印面項目
                                DirectCast(RD, R_Syusseki_S_AYUMI).SetKenin4 = TC_PRINT_DEFAULT.S05                                                             '印刷物の印面項目
                                DirectCast(RD, R_Syusseki_S_AYUMI).SetKenin5 = TC_PRINT_DEFAULT.S06                                                             '印刷物の印面項目
                                DirectCast(RDBikou, R_Syusseki_BikouGakki).SetNen = C_CL.D_CL_INFO.Nen                                                          '学級データの年度
                                DirectCast(RDBikou, R_Syusseki_BikouGakki).SetKumi = C_CL.D_CL_INFO.Kumi                                                        '学級データの組
                                DirectCast(RDBikou, R_Syusseki_BikouGakki).SetGakki = G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, intSelGakki).NmGaki       '学制マスタから取得した「学期」の表示文字列
                        End Select
                        'アクティブレポート設定
                        Try
                            ' When either data table has no rows the method returns without a
                            ' message or preview; the Finally below still disposes both reports.
                            Using dtPrint As DataTable = Syuketu.GetPrintDataGaki(intSelGakki)
                                If dtPrint.Rows.Count = 0 Then
                                    Exit Sub
                                End If
                                RD.DataSource = dtPrint
                            End Using
                            Using dtPrintBikou As DataTable = Syuketu.GetPrintDataBiko(PrintMode, intSelGakki)
                                If dtPrintBikou.Rows.Count = 0 Then
                                    Exit Sub
                                End If
                                RDBikou.DataSource = dtPrintBikou
                            End Using

                            ' Both reports go to one modal viewer as Report and Report2, and the
                            ' method waits until it is closed.
                            Using FRMPRV As New ComReport.ComViewer
                                FRMPRV.Title = Me.Title() & "【学期別】"
                                FRMPRV.Report = RD
                                FRMPRV.Report2 = RDBikou
                                FRMPRV.ShowDialog()
                            End Using
                        Finally
                            ' Disposal sits in Finally so both reports are released on every exit
                            ' path, including the empty-data returns.
                            If Not RD Is Nothing Then
                                RD.Dispose()
                                RD = Nothing
                            End If
                            If Not RDBikou Is Nothing Then
                                RDBikou.Dispose()
                                RDBikou = Nothing
                            End If
                        End Try
                    ' The whole-year layout fetches year data with no term argument, while the
                    ' remarks table still receives the dialog's mode and term.
                    Case F_WHICHI.印刷モード.年間
                        Select Case _ExecMode
                            Case 起動モード.児童情報
                                RD = New R_Syusseki_N
                                RDBikou = New R_Syusseki_Bikou
                                DirectCast(RD, R_Syusseki_N).SetNen = C_CL.D_CL_INFO.Nen                                                        '学級データの年度
                                DirectCast(RD, R_Syusseki_N).SetKumi = C_CL.D_CL_INFO.Kumi                                                      '学級データの組
                                ' In the whole-year layout SetGakki receives the Gakisei value as
                                ' a string, not a term name.
                                DirectCast(RD, R_Syusseki_N).SetGakki = CType(G_TC.D_TC_INFO.Gakisei, String)                                   '学制
                                DirectCast(RDBikou, R_Syusseki_Bikou).SetNen = C_CL.D_CL_INFO.Nen                                               '学級データの年度
                                DirectCast(RDBikou, R_Syusseki_Bikou).SetKumi = C_CL.D_CL_INFO.Kumi                                             '学級データの組
                                DirectCast(RDBikou, R_Syusseki_Bikou).SetGakki = CType(G_TC.D_TC_INFO.Gakisei, String)                          '学制
                            Case 起動モード.通知表, 起動モード.指導要録
                                RD = New R_Syusseki_N_AYUMI
                                RDBikou = New R_Syusseki_Bikou
                                DirectCast(RD, R_Syusseki_N_AYUMI).SetNen = C_CL.D_CL_INFO.Nen                                                  '学級データの年度
                                DirectCast(RD, R_Syusseki_N_AYUMI).SetKumi = C_CL.D_CL_INFO.Kumi                                                '学級データの組
                                DirectCast(RD, R_Syusseki_N_AYUMI).SetGakki = CType(G_TC.D_TC_INFO.Gakisei, String)                             '学制
                                DirectCast(RD, R_Syusseki_N_AYUMI).m_intKeninsu = CInt(TC_PRINT_DEFAULT.S01)                                    '印刷物の印面人数
                                DirectCast(RD, R_Syusseki_N_AYUMI).SetKenin1 = TC_PRINT_DEFAULT.S02                                             '印刷物の印面項目
                                DirectCast(RD, R_Syusseki_N_AYUMI).SetKenin2 = TC_PRINT_DEFAULT.S03                                             '印刷物の印面項目
                                DirectCast(RD, R_Syusseki_N_AYUMI).SetKenin3 = TC_PRINT_DEFAULT.S04                                             '印刷物の印面項目
                                DirectCast(RD, R_Syusseki_N_AYUMI).SetKenin4 = TC_PRINT_DEFAULT.S05                                             '印刷物の印面項目
                                DirectCast(RD, R_Syusseki_N_AYUMI).SetKenin5 = TC_PRINT_DEFAULT.S06                                             '印刷物の印面項目
                                DirectCast(RDBikou, R_Syusseki_Bikou).SetNen = C_CL.D_CL_INFO.Nen                                               '学級データの年度
                                DirectCast(RDBikou, R_Syusseki_Bikou).SetKumi = C_CL.D_CL_INFO.Kumi                                             '学級データの組
                                DirectCast(RDBikou, R_Syusseki_Bikou).SetGakki = CType(G_TC.D_TC_INFO.Gakisei, String)                          '学制
                        End Select
                        'アクティブレポート設定
                        Try
                            Using dtPrint As DataTable = Syuketu.GetPrintDataNenkan()
                                If dtPrint.Rows.Count = 0 Then
                                    Exit Sub
                                End If
                                RD.DataSource = dtPrint
                            End Using
                            Using dtPrintBikou As DataTable = Syuketu.GetPrintDataBiko(PrintMode, intSelGakki)
                                If dtPrintBikou.Rows.Count = 0 Then
                                    Exit Sub
                                End If
                                RDBikou.DataSource = dtPrintBikou
                            End Using

                            Using FRMPRV As New ComReport.ComViewer
                                FRMPRV.Title = Me.Title() & "【年間】"
                                FRMPRV.Report = RD
                                FRMPRV.Report2 = RDBikou
                                FRMPRV.ShowDialog()
                            End Using
                        Finally
                            If Not RD Is Nothing Then
                                RD.Dispose()
                                RD = Nothing
                            End If
                            If Not RDBikou Is Nothing Then
                                RDBikou.Dispose()
                                RDBikou = Nothing
                            End If
                        End Try
                End Select
            Finally
                ' Only drops the reference to the print helper; nothing is disposed here.
                If Not Syuketu Is Nothing Then
                    Syuketu = Nothing
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    '''Excel出力処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcExcel()
        ' Runs the same F_WHICHI dialog as printing, but in Excel output mode.
        Dim dlgRet As DialogResult
        dlgRet = System.Windows.Forms.DialogResult.Cancel
        Dim PrintMode As F_WHICHI.印刷モード = F_WHICHI.印刷モード.学期別
        Dim intSelGakki As Integer = -1

        '印刷条件入力
        Using objFRM As New F_WHICHI
            objFRM.OutPutMode = F_WHICHI.出力モード.Excel
            objFRM.ExecMode1 = F_WHICHI.起動モード.学期別
            objFRM.ExecMode2 = CType(_ExecMode, F_SYUKETSU_BIKO.起動モード)
            objFRM.Gaki = ComShare.GL.clsGlobal.G_Gaki
            'モーダル表示
            dlgRet = objFRM.ShowDialog(Me)
            PrintMode = objFRM.PrintMode
            intSelGakki = objFRM.SelGaki
        End Using

        If dlgRet = System.Windows.Forms.DialogResult.OK Then

            Dim Syuketu As New clsSyuketsuPrint
            Dim dtPrint As DataTable = Nothing
            Dim dtPrintBikou As DataTable = Nothing

            Try
                Syuketu.frmObj = Me
                Syuketu.C_SY = G_SY
                Syuketu.C_TC = G_TC
                Syuketu.C_CL = C_CL

                Syuketu.ExecMode1 = F_WHICHI.起動モード.学期別
                Syuketu.ExecMode2 = CType(_ExecMode, F_SYUKETSU_BIKO.起動モード)
                ' The selected term is handed to the helper as a string here, which the print path
                ' does not do.
                Syuketu.SelGaki = CStr(intSelGakki)

                Select Case PrintMode
                    '学期別
                    Case F_WHICHI.印刷モード.学期別
                        ' Both tables are fetched before either is checked; the Finally disposes
                        ' whichever were created, even when an empty table ends the method early.
                        dtPrint = Syuketu.GetPrintDataGaki(intSelGakki)
                        dtPrintBikou = Syuketu.GetPrintDataBiko(PrintMode, intSelGakki)
                        If dtPrint.Rows.Count = 0 Then
                            Exit Sub
                        End If
                        If dtPrintBikou.Rows.Count = 0 Then
                            Exit Sub
                        End If
                        'ExcelBook作成
                        Syuketu.ProcExcelGaki(dtPrint, dtPrintBikou)
                        '年間
                    Case F_WHICHI.印刷モード.年間
                        dtPrint = Syuketu.GetPrintDataNenkan()
                        dtPrintBikou = Syuketu.GetPrintDataBiko(PrintMode, intSelGakki)
                        If dtPrint.Rows.Count = 0 Then
                            Exit Sub
                        End If
                        If dtPrintBikou.Rows.Count = 0 Then
                            Exit Sub
                        End If
                        ' The whole-year workbook also receives this form's own print-default
                        ' entry, the one holding the cursor setting.
                        Syuketu._TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(TC_PRINT_DEFAULT_NAME)
                        Syuketu.ProcExcelNenkan(dtPrint, dtPrintBikou)

                End Select
            Finally
                If Not dtPrint Is Nothing Then
                    dtPrint.Dispose()
                    dtPrint = Nothing
                End If
                If Not dtPrintBikou Is Nothing Then
                    dtPrintBikou.Dispose()
                    dtPrintBikou = Nothing
                End If

                If Not Syuketu Is Nothing Then
                    Syuketu = Nothing
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' 実行処理
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function ProcExecute() As Boolean
        ' Order matters: the cursor choice is put into the print-default list, the grid is
        ' flushed, all terms are recalculated, and only then is everything written in one
        ' transaction.
        Dim TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT

        TC_PRINT_DEFAULT = SetTC_PRINT_DEFAULT()
        ' Storing the entry in the list before connecting lets updateM_PRINT_DEFAULT write it in
        ' the same transaction as the attendance records.
        G_TC.L_TC_PRINT_DEFAULT.SetData(TC_PRINT_DEFAULT)

        'クラスオブジェクトに状態を設定する
        SetJD_SYUSSEKI_S(Nothing, -1)
        ' This recalculation goes through L_JD_INFO, a different list from the one
        ' ControlSyuseki_S updates, and covers every term of the Gakisei.
        ControlSyuseki()

        Try
            G_DB.Connect()

            Try
                ' Both updates share one transaction, so either both tables change or neither
                ' does.
                G_DB.BeginTransaction()
                C_CL.L_JD_SYUSSEKI_S.updateD_SYUSSEKI_S()
                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()
                G_DB.Commit()
                Return True
            Catch ex As Exception
                ' The transaction is rolled back and the original exception rethrown, so callers
                ' see the failure instead of a False result.
                G_DB.RollBack()
                Throw
            End Try
        Finally
            ' The connection is closed on success and on failure alike.
            G_DB.DisConnect(True)
        End Try
    End Function

#End Region

#Region "サブルーチン"


    Private Sub ResetSpread()
        'このスプレッドの相手スプレッドを設定する
        FpSpread1.PairSpread = FpSpread2
        ' The two grids are paired, and a paste into FpSpread1 continues into FpSpread2.
        FpSpread2.PairSpread = FpSpread1
        'このスプレッドの貼り付け後に続けて動作させるスプレッドをセットする
        FpSpread1.PasteNextSpread = FpSpread2

        Dim Actspd As ComSpread.ComSpread
        Dim intCnt As Integer
        ' Both grids get the same display settings, and each is cut down to its two header rows;
        ' DetailCellSetInfo later adds the pupil rows.
        For intCnt = 1 To 2
            Actspd = GetFpSpread(intCnt)
            'フォーカスセルの表示を設定する。
            Actspd.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
            'インターフェースレンダラーの設定
            Actspd.InterfaceRenderer = Nothing
            '罫線の設定
            Actspd.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Single
            Actspd.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
            Actspd.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
            '常に編集モードになるように設定する
            Actspd.EditModePermanent = True
            '行ヘッダーの2行分を作る
            Actspd.ActiveSheet.RowCount = ROW_Title2 + 1
        Next
    End Sub

    ''' <summary>
    ''' Formats the two header rows of both grids: alignment and font per column group, line breaks
    ''' in header text, and the header background.
    ''' </summary>
    Private Sub HeaderCellSetInfo()

        Dim Actspd As ComSpread.ComSpread
        Dim intCnt As Integer
        For intCnt = 1 To 2
            Actspd = GetFpSpread(intCnt)
            Dim intRow As Integer
            For intRow = ROW_Title1 To ROW_Title2
                Dim intCol As Integer
                For intCol = 0 To Actspd.ActiveSheet.ColumnCount - 1
                    Select Case intCol
                        ' The roster column's upper header cell is top-centred with its own
                        ' colour, while its lower cell is right- and bottom-aligned like the other
                        ' columns.
                        Case COL_MeiboNo
                            Select Case intRow
                                Case ROW_Title1
                                    Actspd.CustomCellSetText(intRow, intCol, _
                                                             FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                                                             FarPoint.Win.Spread.CellVerticalAlignment.Top, _
                                                             FarPoint.Win.TextOrientation.Default, True, True, _
                                                             "ＭＳ ゴシック", 11.25!, _
                                                             System.Drawing.FontStyle.Regular, _
                                                             System.Windows.Forms.ImeMode.Hiragana, _
                                                             True, False)
                                    Actspd.ActiveSheet.Cells(intRow, intCol).BackColor = ComShare.CS.clsCst.Color_強調タイトルベース
                                Case ROW_Title2
                                    Actspd.CustomCellSetText(intRow, intCol, _
                                                             FarPoint.Win.Spread.CellHorizontalAlignment.Right, _
                                                             FarPoint.Win.Spread.CellVerticalAlignment.Bottom, _
                                                             FarPoint.Win.TextOrientation.Default, True, True, _
                                                             "ＭＳ ゴシック", 11.25!, _
                                                             System.Drawing.FontStyle.Regular, _
                                                             System.Windows.Forms.ImeMode.Hiragana, _
                                                             True, False)
                            End Select

                        ' For the day columns, the upper header's designer text gets a line break
                        ' from SetCrLfString only when it has none, so calling this twice does not
                        ' add a second break.
                        Case COL_Jnichi, COL_Teishi, COL_Kibiki, COL_YouSyuseki, COL_Syuseki, COL_Chikoku, COL_Soutai
                            Actspd.CustomCellSetText(intRow, intCol, _
                                                     FarPoint.Win.Spread.CellHorizontalAlignment.Right, _
                                                     FarPoint.Win.Spread.CellVerticalAlignment.Bottom, _
                                                     FarPoint.Win.TextOrientation.Default, True, True, _
                                                     "ＭＳ ゴシック", 11.25!, _
                                                     System.Drawing.FontStyle.Regular, _
                                                     System.Windows.Forms.ImeMode.Hiragana, _
                                                     True, False)
                            '１行目の時だけ改行が入っていない場合は改行を入れる。
                            If intRow = ROW_Title1 Then
                                Dim strText As String
                                strText = Actspd.ActiveSheet.Cells(intRow, intCol).Text
                                If strText.IndexOf(ControlChars.CrLf) < 0 Then
                                    Actspd.ActiveSheet.Cells(intRow, intCol).Value = clsUtil.SetCrLfString(strText)
                                End If
                            End If

                        ' 病気 and 事故 both get the fixed upper caption "欠席 / 日数", and their lower
                        ' headers receive a line break when they have none.
                        Case COL_Byouki, COL_Jiko
                            Actspd.CustomCellSetText(intRow, intCol, _
                                                     FarPoint.Win.Spread.CellHorizontalAlignment.Right, _
                                                     FarPoint.Win.Spread.CellVerticalAlignment.Bottom, _
                                                     FarPoint.Win.TextOrientation.Default, True, True, _
                                                     "ＭＳ ゴシック", 11.25!, _
                                                     System.Drawing.FontStyle.Regular, _
                                                     System.Windows.Forms.ImeMode.Hiragana, _
                                                     True, False)
                            Select Case intRow
                                Case ROW_Title1
                                    Actspd.ActiveSheet.Cells(intRow, intCol).Value = "欠席" & ControlChars.CrLf & "日数"
                                Case ROW_Title2
                                    Dim strText As String
                                    strText = Actspd.ActiveSheet.Cells(intRow, intCol).Text
                                    If strText.IndexOf(ControlChars.CrLf) < 0 Then
                                        Actspd.ActiveSheet.Cells(intRow, intCol).Value = clsUtil.SetCrLfString(strText)
                                    End If
                            End Select
                        ' The name column and any column not listed get no text formatting, only
                        ' the header background below.
                        Case Else
                    End Select
                    ' This runs for every header cell after the Select, except the roster-number
                    ' column's first title row.
                    If Not (intCol = COL_MeiboNo AndAlso intRow = ROW_Title1) Then
                        Actspd.ActiveSheet.Cells(intRow, intCol).BackColor = CLR_Header
                    End If
                Next
            Next
        Next
    End Sub

    ''' <summary>
    ''' 明細部分のセル属性の設定: 25 pupil rows in grid 1 and 20 in grid 2 (GetMeiboNo numbers grid 2
    ''' from 26), emptied, with an empty Tag on every cell (the handlers read the name cell's Tag).
    ''' 要出席日数 and 出席日数 are derived, so they stay locked.
    ''' </summary>
    Private Sub DetailCellSetInfo()
        ' Value and Tag are emptied across the whole detail range, so a pupil id from an earlier
        ' fill cannot stay in a row.
        Dim Actspd As ComSpread.ComSpread
        For intCnt As Integer = 1 To 2
            Actspd = GetFpSpread(intCnt)
            ' RowCount is set again on every call, so rows are never added on top of the previous
            ' ones.
            Actspd.ActiveSheet.RowCount = ROW_Title2 + 1 + If(intCnt = 1, 25, 20)
            Actspd.ActiveSheet.Cells(ROW_Title2 + 1, 0, Actspd.ActiveSheet.RowCount - 1, Actspd.ActiveSheet.ColumnCount - 1).Value = String.Empty
            Actspd.ActiveSheet.Cells(ROW_Title2 + 1, 0, Actspd.ActiveSheet.RowCount - 1, Actspd.ActiveSheet.ColumnCount - 1).Tag = String.Empty

            For intRow As Integer = ROW_Title2 + 1 To Actspd.ActiveSheet.RowCount - 1
                For intCol As Integer = 0 To Actspd.ActiveSheet.ColumnCount - 1
                    Select Case intCol
                        Case COL_MeiboNo
                            Actspd.CustomCellSetText(intRow, intCol, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Windows.Forms.ImeMode.Disable, True, False)
                        Case COL_JidoNm
                            Actspd.CustomCellSetText(intRow, intCol, FarPoint.Win.Spread.CellHorizontalAlignment.Left, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Windows.Forms.ImeMode.Hiragana, True, False)
                        Case COL_YouSyuseki, COL_Syuseki
                            ' Number cells accept 0 to 999; the derived columns pass the final two
                            ' flags in the opposite order to the input columns.
                            Actspd.CustomCellSetNumber(intRow, intCol, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, 0, 999, 0, "ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Windows.Forms.ImeMode.Disable, True, False)
                        Case Else
                            Actspd.CustomCellSetNumber(intRow, intCol, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, 0, 999, 0, "ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Windows.Forms.ImeMode.Disable, False, True)
                    End Select
                Next
                ' Each pupil row is set to a fixed height of 18.
                Actspd.ActiveSheet.Rows(intRow).Height = 18
            Next
        Next
    End Sub

    ''' <summary>スプレッドシートの取得</summary>
    ''' <param name="intCnt">カウンタ</param>
    ''' <returns>ComSpread.ComSpread</returns>
    ''' <remarks></remarks>
    Private Function GetFpSpread(ByVal intCnt As Integer) As ComSpread.ComSpread

        ' Any value other than 1 or 2 falls back to FpSpread1.
        Select Case intCnt
            Case 1 : Return Me.FpSpread1
            Case 2 : Return Me.FpSpread2
            Case Else : Return Me.FpSpread1
        End Select

    End Function

    ''' <summary>カーソル方向の設定処理</summary>
    ''' <remarks></remarks>
    Private Sub ControlCursor()
        ' If neither button is checked, the Enter-key direction of both grids stays as it was.
        Select Case True
            Case rdbCursor1.Checked
                FpSpread1.EnterKeyAction = ComSpread.ComSpread.移動方向.右
                FpSpread2.EnterKeyAction = ComSpread.ComSpread.移動方向.右
            Case rdbCursor2.Checked
                FpSpread1.EnterKeyAction = ComSpread.ComSpread.移動方向.下
                FpSpread2.EnterKeyAction = ComSpread.ComSpread.移動方向.下
        End Select
    End Sub

    ''' <summary>全学期の出席日数の集計処理</summary>
    ''' <remarks></remarks>
    Private Sub ControlSyuseki()
        ' Recalculates L_JD_INFO for every term the SY_GAKI list holds for the teacher's Gakisei;
        ' only ProcExecute calls it, just before saving.
        For Each SY_GAKI As ComSys.SY_GAKI In G_SY.L_SY_GAKI.FindList(G_TC.D_TC_INFO.Gakisei)
            C_CL.L_JD_INFO.CalcSyusekiVal(G_TC, C_CL, SY_GAKI.Gaki, String.Empty)
        Next
    End Sub

    ''' <summary>全学期の学期別出席日数の集計処理</summary>
    ''' <remarks></remarks>
    Private Sub ControlSyuseki_S()
        ' Recalculates the per-term records for all terms of the Gakisei; used on initialisation
        ' and after a class data reload.
        For Each SY_GAKI As ComSys.SY_GAKI In G_SY.L_SY_GAKI.FindList(G_TC.D_TC_INFO.Gakisei)
            C_CL.L_JD_SYUSSEKI_S.CalcSyusekiVal(C_CL, SY_GAKI.Gaki, String.Empty)
        Next
    End Sub

    ''' <summary>指定学期の学期別出席日数の集計処理</summary>
    ''' <param name="Gaki">学期</param>
    ''' <remarks></remarks>
    Private Sub ControlSyuseki_S(ByVal Gaki As Integer)
        ' Recalculates only the given term; used by the bulk buttons after all rows have been
        ' flushed.
        C_CL.L_JD_SYUSSEKI_S.CalcSyusekiVal(C_CL, Gaki, String.Empty)
    End Sub

    ''' <summary>指定学期・児童の学期別出席日数の集計処理</summary>
    ''' <param name="Gaki">学期</param>
    ''' <param name="JidoId">児童ID</param>
    ''' <remarks></remarks>
    Private Sub ControlSyuseki_S(ByVal Gaki As Integer, ByVal JidoId As String)
        ' Recalculates one pupil in one term; used by the cell handlers after a single row is
        ' flushed.
        C_CL.L_JD_SYUSSEKI_S.CalcSyusekiVal(C_CL, Gaki, JidoId)
    End Sub

    ''' <summary>名簿№を求める処理</summary>
    ''' <param name="intRow">行</param>
    ''' <returns>Integer</returns>
    ''' <remarks></remarks>
    Private Function GetMeiboNo(ByVal FpSpread As ComSpread.ComSpread, ByVal intRow As Integer) As Integer
        ' FpSpread1 row 2 gives 2 − 1 = 1 and its last row 26 gives 25; FpSpread2 row 2 gives 26
        ' and its last row 21 gives 45. A grid whose Name matches neither gives −1, so the two
        ' grids must keep distinct Names.
        Dim Meibo As Integer = -1
        Select Case FpSpread.Name
            Case FpSpread1.Name
                Meibo = intRow - ROW_Title2
            Case FpSpread2.Name
                Meibo = intRow - ROW_Title2 + 25
            Case Else
        End Select
        Return Meibo
    End Function

    ''' <summary>印刷デフォルトの設定処理</summary>
    ''' <returns>TC_PRINT_DEFAULT</returns>
    ''' <remarks></remarks>
    Private Function SetTC_PRINT_DEFAULT() As ComTeacher.TC_PRINT_DEFAULT
        Dim TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT

        ' The entry found in the list is modified in place and returned; ProcExecute then stores
        ' it back with SetData.
        TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(TC_PRINT_DEFAULT_NAME)

        TC_PRINT_DEFAULT.TeacherId = G_TeacherId
        TC_PRINT_DEFAULT.Title = TC_PRINT_DEFAULT_NAME

        'カーソルの設定
        Select Case True
            Case rdbCursor1.Checked
                TC_PRINT_DEFAULT.S01 = "1"
            Case rdbCursor2.Checked
                TC_PRINT_DEFAULT.S01 = "2"
        End Select

        Return TC_PRINT_DEFAULT

    End Function

    ''' <summary>クラスオブジェクトに状態を設定する処理</summary>
    ''' <param name="prmFpSpread">対象スプレッドシート(nothingを渡せば全てのスプレッド)</param>
    ''' <param name="intPos">行 (-1を渡せば全行、それ以外は対象行のみ)</param>
    ''' <remarks></remarks>
    Private Sub SetJD_SYUSSEKI_S(ByVal prmFpSpread As ComSpread.ComSpread, ByVal intPos As Integer)

        ' Copies grid cells into the per-term records for G_Gaki; Nothing for the grid means both
        ' grids, and −1 for the row means every pupil row, otherwise only that row index.
        Dim intRetEnd As Integer
        Dim Actspd As ComSpread.ComSpread
        Dim intCnt As Integer
        For intCnt = 1 To 2
            Actspd = GetFpSpread(intCnt)
            ' Grids are matched by Name, the same way GetMeiboNo tells them apart.
            If prmFpSpread Is Nothing OrElse _
                Actspd.Name = prmFpSpread.Name Then
            Else
                Continue For
            End If

            'データループのカウンタ準備（ヘッダー分を加算）
            Dim intRow As Integer = ROW_Title2 + 1
            intRetEnd = Actspd.ActiveSheet.RowCount - 1
            ' A single row is processed as a one-step loop from intPos to intPos; with Nothing as
            ' the grid that index would be taken in both grids.
            If intPos <> -1 Then
                intRow = intPos
                intRetEnd = intPos
            End If

            Dim intRetCnt As Integer
            Dim CL_JSS As ComClass.JD_SYUSSEKI_S
            Dim JidoId As String

            For intRetCnt = intRow To intRetEnd
                ' Vacant slots carry an empty Tag and are skipped, so no record is created for
                ' them.
                JidoId = Actspd.ActiveSheet.Cells(intRetCnt, COL_JidoNm).Tag.ToString
                If String.IsNullOrEmpty(JidoId) Then
                Else
                    ' JidoId and Gaki are assigned after the lookup, so a result without a pupil
                    ' id, which the other methods treat as no record, is filled in before SetData
                    ' stores it.
                    CL_JSS = C_CL.L_JD_SYUSSEKI_S.FindData(JidoId, G_Gaki)
                    CL_JSS.JidoId = JidoId
                    CL_JSS.Gaki = G_Gaki
                    ' All nine columns are read from the cell Text, the derived ones included, so
                    ' the values on screen go into the record before it is recalculated.
                    CL_JSS.Jnichi = gfncNullZeroInt(Actspd.ActiveSheet.Cells(intRetCnt, COL_Jnichi).Text)       '授業日数
                    CL_JSS.Teishi = gfncNullZeroInt(Actspd.ActiveSheet.Cells(intRetCnt, COL_Teishi).Text)       '出停
                    CL_JSS.Kibiki = gfncNullZeroInt(Actspd.ActiveSheet.Cells(intRetCnt, COL_Kibiki).Text)       '忌引
                    CL_JSS.YouSyuseki = gfncNullZeroInt(Actspd.ActiveSheet.Cells(intRetCnt, COL_YouSyuseki).Text) '要出席
                    CL_JSS.Byouki = gfncNullZeroInt(Actspd.ActiveSheet.Cells(intRetCnt, COL_Byouki).Text)       '病気
                    CL_JSS.Jiko = gfncNullZeroInt(Actspd.ActiveSheet.Cells(intRetCnt, COL_Jiko).Text)           '事故
                    CL_JSS.Syuseki = gfncNullZeroInt(Actspd.ActiveSheet.Cells(intRetCnt, COL_Syuseki).Text)     '出席
                    CL_JSS.Chikoku = gfncNullZeroInt(Actspd.ActiveSheet.Cells(intRetCnt, COL_Chikoku).Text)     '遅刻
                    CL_JSS.Soutai = gfncNullZeroInt(Actspd.ActiveSheet.Cells(intRetCnt, COL_Soutai).Text)       '早退
                    '状態設定
                    C_CL.L_JD_SYUSSEKI_S.SetData(CL_JSS)
                End If
            Next
        Next
    End Sub

#End Region

End Class
