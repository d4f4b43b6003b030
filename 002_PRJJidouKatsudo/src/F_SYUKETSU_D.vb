' Drives a form where the pupils of the current term get a mark per row for a chosen month and
' day, split across two spreadsheet grids. Month and day combos fill _Month and _Day. Changing
' either combo first passes the grids to SetJD_SYUSSEKI_D and ControlSyuseki_D, then searches
' again. The all-present and clear buttons rewrite grid cells in bulk and then make the same two
' calls. Print, Excel export and term changes also run that pair before acting, and _LoadFlag
' stops the combo handlers from reacting while the code refills the combos itself.
Option Explicit On 

Imports ComDB
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class F_SYUKETSU_D
    Inherits ComControl.ComHimaFormC

    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' FpSpread1 is the grid whose header highlighting is removed and which gets focus after bulk
    ''' edits; FpSpread2 is only moved back to its top-left cell.
    ''' </summary>
    Friend WithEvents FpSpread1 As ComSpread.ComSpread
    Friend WithEvents FpSpread1_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents FpSpread2 As ComSpread.ComSpread
    Friend WithEvents FpSpread2_Sheet1 As FarPoint.Win.Spread.SheetView
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbMonth As ComControl.ComClassicComboBox
    Friend WithEvents cmbDay As ComControl.ComClassicComboBox
    Friend WithEvents btnClear As ComControl.ComHimaButton
    Friend WithEvents btnAllSyuseki As ComControl.ComHimaButton
    Friend WithEvents ComHimaSubPanel2 As ComControl.ComHimaSubPanel
    Friend WithEvents rdbCursor2 As ComControl.ComRadioButton
    Friend WithEvents rdbCursor1 As ComControl.ComRadioButton
    Friend WithEvents ComHimaSubPanel1 As ComControl.ComHimaSubPanel
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents FpSpread3 As ComSpread.ComSpread
    Friend WithEvents FpSpread3_Sheet1 As FarPoint.Win.Spread.SheetView

    '===========================================================================
    '  画面定数
    '===========================================================================
    Public WriteOnly Property ExecMode() As 起動モード
        Set(ByVal Value As 起動モード)
            _ExecMode = Value
        End Set
    End Property
    ''' <summary>
    ''' Only written through the write-only ExecMode property; if no caller assigns it, it stays
    ''' 児童情報.
    ''' </summary>
    Private _ExecMode As 起動モード = 起動モード.児童情報

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' _Month and _Day hold the values last read from the combos; both must be non-empty before the
    ''' all-present or clear button does anything.
    ''' </summary>
    Dim _Month As String = String.Empty
    Dim _Day As String = String.Empty

    ' スプレッドのレイアウト定数 
    Private ReadOnly ROW_Title1 As Integer = 0
    ''' <summary>
    ''' Rows 0 and 1 of each grid are titles, so pupil rows begin at ROW_Title2 + 1, that is row 2.
    ''' </summary>
    Private ReadOnly ROW_Title2 As Integer = 1

    'カラーパレット
    Private ReadOnly CLR_Header As Color = Color.FromArgb(245, 240, 220)
    Private ReadOnly CLR_AlternatingRows As Color = Color.FromArgb(247, 247, 240)
    Private ReadOnly CLR_TenFlg As Color = Color.FromArgb(225, 225, 225)

    ' TC_PRINTテーブル用定数
    Private ReadOnly TC_PRINT_DEFAULT_NAME As String = "F_SYUKETSU"
    Private ReadOnly TC_PRINT_GAKI_MONTH_NAME As String = "F_SYUKETSU_GM"

    ' 帳票に出力する学期・月情報
    Private _PrintGakiNm As String = String.Empty

    ' 印鑑：大きさ等
    Private ReadOnly KENIN_WIDTH As Integer = 60
    Private ReadOnly KENIN_HEIGHT As Integer = 80
    Private ReadOnly KENIN_T_HEIGHT As Integer = 20
    Private ReadOnly KENIN_Y As Integer = 10
    Private ReadOnly KENIN_MARGIN As Integer = 90

    '=========================================
    Protected Overrides Function OnPreClassDataReload() As Boolean
        ' The Boolean handed back before a reload is whatever ProcExecute returns, the same
        ' routine the close button relies on.
        Return ProcExecute()
    End Function

    Protected Overrides Sub OnPostClassDataReload()
        '画面の使用しているスプレッドの見出し解除 2012/06/14
        FpSpread1.ActiveSpread.DehilightHeader()

        '出席情報設定
        ControlSyuseki_D()
    End Sub

    '前学期変更処理
    Protected Overrides Function OnPreGakiChanged() As Boolean
        ' 各種設定
        SetJD_SYUSSEKI_D(Nothing, -1)
        '出席情報設定
        ControlSyuseki_D(ComShare.GL.clsGlobal.G_Gaki)

        ' Returns True in every case, after the same SetJD_SYUSSEKI_D and ControlSyuseki_D pair
        ' that runs before searches, printing and export.
        Return True
    End Function

    '前学期変更処理　後
    Protected Overrides Sub OnPostGakiChanged()
        '画面の使用しているスプレッドの見出し解除 2012/06/14
        FpSpread1.ActiveSpread.DehilightHeader()

        Try
            ' _LoadFlag makes the combo SelectedIndexChanged handlers return at once while the
            ' combo is refilled and reset; Finally clears it even if filling throws.
            _LoadFlag = True
            '月コンボをセットする
            Call DBGlobal.G_TC.SetMonthCombo(cmbMonth, ComShare.GL.clsGlobal.G_Gaki)
            ' Resets the selection inside the guarded block, so this change does not start a
            ' search.
            cmbMonth.SelectedIndex = -1
        Finally
            _LoadFlag = False
        End Try
        '月コンボ(0)で月のデータを取得 2014/07/30 
        _Month = cmbMonth.SelectedValue
        Try
            _LoadFlag = True
            ' The day list depends on the month just read, so it must be rebuilt after _Month is
            ' assigned.
            Call DBGlobal.G_TC.SetDayCombo(cmbDay, _Month)
            cmbDay.SelectedIndex = -1
        Finally
            _LoadFlag = False
        End Try
        '日コンボ取得(0)で日のデータを取得  2014/12/09
        _Day = Me.cmbDay.SelectedValue
    End Sub

    '****************************************************************
    ' [月]コンボボックス変更イベント
    '   機能：[月]コンボボックス部品が変更された時の処理 
    '   引数：sender :イベントの発生元
    '         e      :イベント
    '   戻値：なし
    '****************************************************************
    Private Sub cmbMonth_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMonth.SelectedIndexChanged
        ' Skips changes made by the code itself while it fills the combos.
        If Me._LoadFlag Then Return

        '画面の使用しているスプレッドの見出し解除 2012/06/14
        FpSpread1.ActiveSpread.DehilightHeader()
        ' Runs before _Month is reassigned, so any use of it in these two calls still refers to
        ' the month that was selected before.
        SetJD_SYUSSEKI_D(Nothing, -1)

        ControlSyuseki_D(ComShare.GL.clsGlobal.G_Gaki)
        '月コンボ(0)で月のデータを取得 2014/07/30 
        _Month = cmbMonth.SelectedValue
        Try
            _LoadFlag = True
            Call DBGlobal.G_TC.SetDayCombo(cmbDay, _Month)
            cmbDay.SelectedIndex = -1
        Finally
            _LoadFlag = False
        End Try
        '日コンボ取得(0)で日のデータを取得  2014/12/09
        _Day = Me.cmbDay.SelectedValue
        ' Reloads the grids with the new month and the first-read day, using the 再表示 reason.
        Call ProcSearch(ComControl.ComHimaFormB.画面表示理由.再表示, Nothing)

    End Sub

    '****************************************************************
    ' [日]コンボボックス変更イベント
    '   機能：[日]コンボボックス部品が変更された時の処理 
    '   引数：sender :イベントの発生元
    '         e      :イベント
    '   戻値：なし
    '****************************************************************
    Private Sub cmbDay_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDay.SelectedIndexChanged
        If Me._LoadFlag Then Return

        ' As with the month combo, the grids are passed on before _Day changes.
        SetJD_SYUSSEKI_D(Nothing, -1)
        ControlSyuseki_D(ComShare.GL.clsGlobal.G_Gaki)
        '日コンボ取得(0)で日のデータを取得  2014/12/09
        _Day = Me.cmbDay.SelectedValue
        Call ProcSearch(ComControl.ComHimaFormB.画面表示理由.再表示, Nothing)
    End Sub


    '****************************************************************
    '   全員出席・遅刻
    '****************************************************************
    ' カーソルイベント
    Private Sub rdbCursor_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles rdbCursor2.CheckedChanged, _
            rdbCursor1.CheckedChanged

        ' Focus goes back to the grid so typing continues there after a radio button is clicked.
        ControlCursor()
        FpSpread1.ActiveSpread.Focus()

    End Sub

    Private Sub btnAllSyuseki_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAllSyuseki.Click
        ' With no month or day chosen, there is no date to fill, so the button does nothing.
        If String.IsNullOrEmpty(_Month) Then
            Return
        End If

        If String.IsNullOrEmpty(_Day) Then
            Return
        End If

        ' The bulk edit is not meant to be undone cell by cell, so undo and redo history is
        ' cleared first.
        Call AllClearUndoRedo()
        Dim SP As ComSpread.ComSpread   ' ComSpreadタイプ

        '１，２行目が学期・月
        For i As Integer = 1 To 2
            ' i picks the grid (1 and 2), not a row; both grids get the same treatment.
            SP = GetFpSpread(i)

            ' With RowCount 5, r runs over 2, 3 and 4, so the title rows are never touched.
            For r As Integer = ROW_Title2 + 1 To SP.ActiveSheet.RowCount - 1
                ' 児童コードのセルを調べる
                Dim UID As String = SP.ActiveSheet.Cells(r, 1).Tag.ToString
                ' Rows whose column 1 Tag gives an empty string have no pupil and are skipped.
                If Not String.IsNullOrEmpty(UID) Then
                    '転学を除く　'2011/09/30　追加
                    Dim JD_BASE As ComClass.JD_BASE = C_CL.L_JD_BASE.FindData(UID)
                    ' Pupils whose TenFlg is 1 keep their existing values; every other pupil is
                    ' marked present.
                    If JD_BASE.TenFlg <> 1 Then
                        ' Column 2 gets "○" and columns 3 to 6 are emptied, so no earlier entry
                        ' stays next to the present mark.
                        SP.ActiveSheet.Cells(r, 2).Text = "○"
                        SP.ActiveSheet.Cells(r, 3).Value = String.Empty
                        SP.ActiveSheet.Cells(r, 4).Value = String.Empty
                        SP.ActiveSheet.Cells(r, 5).Value = String.Empty
                        SP.ActiveSheet.Cells(r, 6).Value = String.Empty
                    End If
                End If
            Next
        Next
        ' Passes the rewritten grids on and refreshes the attendance state before the view is
        ' reset.
        SetJD_SYUSSEKI_D(Nothing, -1)
        '出席情報設定
        ControlSyuseki_D(ComShare.GL.clsGlobal.G_Gaki)


        '先頭セルへ
        FpSpread2.CustomSetLeftTopCell(True)
        ' FpSpread2 is reset before FpSpread1, and FpSpread1 then receives focus, so the cursor
        ' ends at FpSpread1's first cell.
        FpSpread1.CustomSetLeftTopCell(True)

        'フォーカス初期設定
        FpSpread1.Focus()

    End Sub

    '****************************************************************
    '   クリアボタンクリック時処理
    '****************************************************************
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Dim SP As ComSpread.ComSpread   ' ComSpreadタイプ

        If String.IsNullOrEmpty(_Month) Then
            Return
        End If

        If String.IsNullOrEmpty(_Day) Then
            Return
        End If



        '確認ダイアログ
        Const QM_ID As ComShare.MS.clsMsg.メッセージID = ComShare.MS.clsMsg.メッセージID.全項目クリア確認メッセージ
        ' Answering No leaves both the grids and the undo history as they were.
        If ComShare.MS.clsMsg.ShowMessage(Me, QM_ID, "全児童の入力データ") = System.Windows.Forms.DialogResult.No Then Exit Sub

        Call AllClearUndoRedo()
        '１，２行目が学期・月
        For i As Integer = 1 To 2
            SP = GetFpSpread(i)

            For r As Integer = ROW_Title2 + 1 To SP.ActiveSheet.RowCount - 1
                ' 児童コードのセルを調べる
                Dim UID As String = SP.ActiveSheet.Cells(r, 1).Tag.ToString
                ' Unlike the all-present button, this does not check TenFlg, and it empties
                ' columns 2 to 8 for every pupil row.
                If Not String.IsNullOrEmpty(UID) Then
                    SP.ActiveSheet.Cells(r, 2).Value = String.Empty '2011/09/22
                    SP.ActiveSheet.Cells(r, 3).Value = String.Empty
                    SP.ActiveSheet.Cells(r, 4).Value = String.Empty
                    SP.ActiveSheet.Cells(r, 5).Value = String.Empty
                    SP.ActiveSheet.Cells(r, 6).Value = String.Empty
                    SP.ActiveSheet.Cells(r, 7).Value = String.Empty
                    SP.ActiveSheet.Cells(r, 8).Value = String.Empty
                End If
            Next
        Next

        ' 各種設定
        SetJD_SYUSSEKI_D(Nothing, -1)
        ' Same pair as after all-present, so the emptied cells are passed on before the view is
        ' reset.
        ControlSyuseki_D(ComShare.GL.clsGlobal.G_Gaki)

        '先頭セルへ
        FpSpread2.CustomSetLeftTopCell(True)
        FpSpread1.CustomSetLeftTopCell(True)

        'フォーカス初期設定
        FpSpread1.Focus()

    End Sub

#Region "オーバーライド"

    '******************************************************************************
    '   Print
    '******************************************************************************
    Protected Overrides Sub OnPrintButton()

        ' 各種設定
        SetJD_SYUSSEKI_D(Nothing, -1)
        ControlSyuseki_D(ComShare.GL.clsGlobal.G_Gaki)

        ' Printing starts only after the grid contents have been passed through SetJD_SYUSSEKI_D,
        ' so the report reflects unsaved edits held in the grids.
        ProcPrint()

    End Sub

    '******************************************************************************
    '   Excel
    '******************************************************************************
    Protected Overrides Sub OnExcelButton()

        ' 各種設定
        SetJD_SYUSSEKI_D(Nothing, -1)
        ControlSyuseki_D(ComShare.GL.clsGlobal.G_Gaki)

        ' Export follows the same order as printing, with the grid contents passed on first.
        ProcExcel()

    End Sub

    Protected Overrides Function OnCloseButton() As Boolean
        ' Closing relies on the same ProcExecute result as the reload check.
        Return Me.ProcExecute()

    End Function
#End Region

End Class
