'-------------------------------------------------------------------------------
'　F_学活掲示物.vb
'-------------------------------------------------------------------------------
Imports ComShare
Imports ComDB
Imports FarPoint.Win
Imports FarPoint.Win.Spread

Partial Public Class F_AYUMI_SOUGOU
    Inherits ComControl.ComHimaFormC

    ''' <summary>
    ''' Write-only switch set by the caller; only 起動モード.通知表 turns on the calls into PRJ_TsutiSakusei
    ''' and the image-preview and font check box handlers.
    ''' </summary>
    Public WriteOnly Property ExecMode() As 起動モード
        Set(ByVal Value As 起動モード)
            _ExecMode = Value
        End Set
    End Property

    ''' <summary>
    ''' When the caller never sets ExecMode, the form stays in 児童情報 mode and every 通知表-only branch
    ''' in this class is skipped.
    ''' </summary>
    Private _ExecMode As 起動モード = 起動モード.児童情報

    ''' <summary>
    ''' Set by the caller, or in 通知表 mode by chkImagePreviewTok, which copies its checked state here
    ''' before ControlCheckImagePreview runs.
    ''' </summary>
    Private _Preview As Boolean = False
    ''' <summary>
    ''' プレビュー処理(呼出元で設定する値)
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property Preview() As Boolean
        Get
            Return _Preview
        End Get
        Set(ByVal Value As Boolean)
            _Preview = Value
        End Set
    End Property

    Private _PreviewMove As Boolean = False
    ''' <summary>
    ''' プレビュー処理(呼出元で設定する値)
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property PreviewMove() As Boolean
        Get
            Return _PreviewMove
        End Get
        Set(ByVal Value As Boolean)
            _PreviewMove = Value
        End Set
    End Property

    ''' <summary>
    ''' Preview position set by the caller; like PreviewY, it starts at 0 when the caller leaves it
    ''' unset.
    ''' </summary>
    Private _PreviewX As Decimal = 0
    ''' <summary>
    ''' プレビュー位置(呼出元で設定する)
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property PreviewX() As Decimal
        Get
            Return _PreviewX
        End Get
        Set(ByVal Value As Decimal)
            _PreviewX = Value
        End Set
    End Property

    Private _PreviewY As Decimal = 0
    ''' <summary>
    ''' プレビュー位置(呼出元で設定する)
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    Public Property PreviewY() As Decimal
        Get
            Return _PreviewY
        End Get
        Set(ByVal Value As Decimal)
            _PreviewY = Value
        End Set
    End Property

    Private _OutPutDateCol As Integer = 1

    ''' <summary>
    ''' One preview window is created with the form and reused; it is hidden on class or term entry,
    ''' tab change, print, Excel and close so it never shows stale data.
    ''' </summary>
    Private _ImagePreview As New PRJ_Preview.F_ImagePreview

    Dim XlsCreator1 As New ComControl.ComExcel

    ''' <summary>
    ''' Excel template file names: per-term, yearly and list layouts.
    ''' </summary>
    Private EXL_TMP_FILE_GAKI As String = "特別活動の記録【学期別】.xlsx"
    Private EXL_TMP_FILE_NENKAN As String = "特別活動の記録【年間】.xlsx"
    Private EXL_TMP_FILE_AYUMI As String = "特別活動の記録一覧表.xlsx"

    ''' <summary>
    ''' Rows 0 to 2 are header rows, so data rows start at ROW_Title3 + 1 = 3, as the paste loop
    ''' shows.
    ''' </summary>
    Private ROW_Title1 As Integer = 0
    Private ROW_Title2 As Integer = 1
    Private ROW_Title3 As Integer = 2
    '学期別のみ使用
    Private COL_MeiboNo As Integer = 0
    ''' <summary>
    ''' This cell's Tag holds the child number used to look up JD_INFO when pasting.
    ''' </summary>
    Private COL_JidoNm As Integer = 1
    ''' <summary>
    ''' In the per-term sheet, each activity is a combo column followed by its M column, e.g. Gkatsu
    ''' at 2 and GkatsuM at 3, Gyoji at 8 and GyojiM at 9.
    ''' </summary>
    Private COL_Gkatsu As Integer = 2
    Private COL_GkatsuM As Integer = 3
    Private COL_Jkatsu As Integer = 4
    Private COL_JkatsuM As Integer = 5
    Private COL_Ckatsu As Integer = 6
    Private COL_CkatsuM As Integer = 7
    Private COL_Gyoji As Integer = 8
    Private COL_GyojiM As Integer = 9

    ''' <summary>
    ''' A second layout with four columns per activity (1, 2, 3, 9) spanning 2 to 17; these indices
    ''' overlap the per-term columns, so an index means a different column depending on which sheet
    ''' it is used on.
    ''' </summary>
    Private COL_GkatsuM1 As Integer = 2
    Private COL_GkatsuM2 As Integer = 3
    Private COL_GkatsuM3 As Integer = 4
    Private COL_GkatsuM9 As Integer = 5
    Private COL_JkatsuM1 As Integer = 6
    Private COL_JkatsuM2 As Integer = 7
    Private COL_JkatsuM3 As Integer = 8
    Private COL_JkatsuM9 As Integer = 9
    Private COL_CkatsuM1 As Integer = 10
    Private COL_CkatsuM2 As Integer = 11
    Private COL_CkatsuM3 As Integer = 12
    Private COL_CkatsuM9 As Integer = 13
    Private COL_GyojiM1 As Integer = 14
    Private COL_GyojiM2 As Integer = 15
    Private COL_GyojiM3 As Integer = 16
    Private COL_GyojiM9 As Integer = 17

    ''' <summary>
    ''' Index 2 is also used by COL_Gkatsu and COL_GkatsuM1; which one applies depends on the sheet.
    ''' </summary>
    Private COL_TSyoken As Integer = 2

    Private CLR_Header As Color = Color.FromArgb(245, 240, 220)
    Private CLR_AlternatingRows As Color = Color.FromArgb(247, 247, 240)
    Private CLR_TenFlg As Color = Color.FromArgb(225, 225, 225)
    Private CLR_Disabled As Color = Color.FromArgb(225, 225, 225)

    ''' <summary>
    ''' The return value passed to the base class is whatever ProcExecute returns, the same call the
    ''' close button uses.
    ''' </summary>
    Protected Overrides Function OnPreClassDataReload() As Boolean
        Return ProcExecute()
    End Function

    ''' <summary>
    ''' Hands the current class to the 通知表 module only in 通知表 mode.
    ''' </summary>
    Protected Overrides Sub OnPostClassDataReload()
        If _ExecMode = 起動モード.通知表 Then
            PRJ_TsutiSakusei.mdlInterface.SetClassInfo(C_CL)
        End If
    End Sub

    Protected Overrides Sub OnEnterClass()
        _ImagePreview.Hide()
    End Sub

    ''' <summary>
    ''' Saves the grid into JD_INFO before the term changes; it always returns True, so this form
    ''' never blocks the change.
    ''' </summary>
    Protected Overrides Function OnPreGakiChanged() As Boolean
        SetJD_INFO()
        Return True
    End Function

    ''' <summary>
    ''' After the term changes, 通知表 mode is told the new G_Gaki first, then ControlGaki updates this
    ''' form.
    ''' </summary>
    Protected Overrides Sub OnPostGakiChanged()
        If _ExecMode = 起動モード.通知表 Then
            PRJ_TsutiSakusei.mdlInterface.ChangeGaki(GL.clsGlobal.G_Gaki, C_TCN)
        End If
        ControlGaki()
    End Sub

    Protected Overrides Sub OnEnterGaki()
        _ImagePreview.Hide()
    End Sub

    ''' <summary>
    ''' One handler serves Enter on both check boxes so the preview closes whenever either gets
    ''' focus.
    ''' </summary>
    Private Sub chkPreviewOff_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkImagePreviewTok.Enter, chkFontControlTok.Enter
        _ImagePreview.Hide()
    End Sub

    ''' <summary>
    ''' _LoadFlag makes changes made while loading be ignored, so only user clicks toggle the
    ''' preview.
    ''' </summary>
    Private Sub chkImagePreview_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkImagePreviewTok.CheckedChanged
        If _LoadFlag Then
            Exit Sub
        End If
        If _ExecMode = 起動モード.通知表 Then
            _Preview = CType(sender, ComControl.ComCheckBox).Checked
            ControlCheckImagePreview(Me)
        End If
    End Sub

    Private Sub chkFontControl_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFontControlTok.CheckedChanged
        If _LoadFlag Then
            Exit Sub
        End If
        If _ExecMode = 起動モード.通知表 Then
            ControlCheckFontControl(CType(sender, ComControl.ComCheckBox))
        End If
    End Sub

    Private Sub btnGakiPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGakiPaste.Click
        Dim rc As DialogResult = System.Windows.Forms.DialogResult.Cancel
        Dim blGkatsu As Boolean = False
        Dim blCkatsu As Boolean = False
        Dim blGyoji As Boolean = False
        Dim blJkatsu As Boolean = False
        Dim iRow As Integer
        ' The chosen categories are read inside the Using block, while the dialog is still alive;
        ' AllJido asks it to apply to all children.
        Using PasteDialog As F_KATSUDO_PASTE = New F_KATSUDO_PASTE
            PasteDialog.AllJido = True
            rc = PasteDialog.ShowDialog(Me)
            blGkatsu = PasteDialog.Gkatsu
            blJkatsu = PasteDialog.Jkatsu
            blCkatsu = PasteDialog.Ckatsu
            blGyoji = PasteDialog.Gyoji
        End Using
        If rc = Windows.Forms.DialogResult.OK Then
            ' Undo and redo history is cleared because cells below are overwritten directly and
            ' older entries would no longer match.
            AllClearUndoRedo()
            ' Loops from row 3 to the last row; with three or fewer rows nothing is pasted.
            For iRow = ROW_Title3 + 1 To FpSpread1_Sheet1.RowCount - 1
                ' Every data row must have a Tag on its name cell, or ToString fails.
                Dim JidoNo As String = FpSpread1_Sheet1.Cells(iRow, COL_JidoNm).Tag.ToString()
                Dim txtValue As String() = Nothing
                Dim txtItemData As String() = Nothing
                Dim cmbValue As String() = Nothing
                Dim cmbItemData As String() = Nothing
                Dim hValue As String() = Nothing
                Dim hItemData As String() = Nothing
                Dim gyojiValue As String() = Nothing
                Dim gyojiItemData As String() = Nothing

                ' The term number is passed minus one, so G_Gaki 2 looks up with 1; the paste
                ' reads the stored JD_INFO values for this child.
                Dim udtJDINFO As ComClass.JD_INFO = C_CL.L_JD_INFO.FindData(GL.clsGlobal.G_Gaki - 1, JidoNo)

                ' For each checked category the combo list is rebuilt from the stored value, then
                ' that value and its M text are written to the pair of columns.
                If blGkatsu = True Then
                    '学活コンボボックス値設定
                    DBGlobal.G_TC.SetGkatsuCombo(txtValue, txtItemData, udtJDINFO.Gkatsu)
                    ' Items and ItemData are set before Value so the stored value can match an
                    ' entry in the new list.
                    CType(FpSpread1_Sheet1.Cells(iRow, COL_Gkatsu).CellType, FarPoint.Win.Spread.CellType.ComboBoxCellType).Items = txtValue
                    CType(FpSpread1_Sheet1.Cells(iRow, COL_Gkatsu).CellType, FarPoint.Win.Spread.CellType.ComboBoxCellType).ItemData = txtItemData
                    FpSpread1_Sheet1.Cells(iRow, COL_Gkatsu).Value = udtJDINFO.Gkatsu
                    FpSpread1_Sheet1.Cells(iRow, COL_GkatsuM).Value = udtJDINFO.GkatsuM
                End If
                ' Same steps for 児活, using columns 4 and 5.
                If blJkatsu = True Then
                    '児活コンボボックス値設定
                    DBGlobal.G_TC.SetJkatsuCombo(cmbValue, cmbItemData, udtJDINFO.Jkatsu)
                    CType(FpSpread1_Sheet1.Cells(iRow, COL_Jkatsu).CellType, FarPoint.Win.Spread.CellType.ComboBoxCellType).Items = cmbValue
                    CType(FpSpread1_Sheet1.Cells(iRow, COL_Jkatsu).CellType, FarPoint.Win.Spread.CellType.ComboBoxCellType).ItemData = cmbItemData
                    FpSpread1_Sheet1.Cells(iRow, COL_Jkatsu).Value = udtJDINFO.Jkatsu
                    FpSpread1_Sheet1.Cells(iRow, COL_JkatsuM).Value = udtJDINFO.JkatsuM
                End If
                ' Same steps for 生活, using columns 6 and 7.
                If blCkatsu = True Then
                    '生活コンボボックス値設定
                    DBGlobal.G_TC.SetCkatsuCombo(hValue, hItemData, udtJDINFO.Ckatsu)
                    CType(FpSpread1_Sheet1.Cells(iRow, COL_Ckatsu).CellType, FarPoint.Win.Spread.CellType.ComboBoxCellType).Items = hValue
                    CType(FpSpread1_Sheet1.Cells(iRow, COL_Ckatsu).CellType, FarPoint.Win.Spread.CellType.ComboBoxCellType).ItemData = hItemData
                    FpSpread1_Sheet1.Cells(iRow, COL_Ckatsu).Value = udtJDINFO.Ckatsu
                    FpSpread1_Sheet1.Cells(iRow, COL_CkatsuM).Value = udtJDINFO.CkatsuM
                End If
                ' Same steps for 行事, using columns 8 and 9.
                If blGyoji = True Then
                    '行事コンボボックス値設定
                    DBGlobal.G_TC.SetGyojiCombo(gyojiValue, gyojiItemData, udtJDINFO.Gyoji)
                    CType(FpSpread1_Sheet1.Cells(iRow, COL_Gyoji).CellType, FarPoint.Win.Spread.CellType.ComboBoxCellType).Items = gyojiValue
                    CType(FpSpread1_Sheet1.Cells(iRow, COL_Gyoji).CellType, FarPoint.Win.Spread.CellType.ComboBoxCellType).ItemData = gyojiItemData
                    FpSpread1_Sheet1.Cells(iRow, COL_Gyoji).Value = udtJDINFO.Gyoji
                    FpSpread1_Sheet1.Cells(iRow, COL_GyojiM).Value = udtJDINFO.GyojiM
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Refresh repaints after hiding the preview; SetJD_INFO must run before ProcPrint so printing
    ''' uses the grid's current edits.
    ''' </summary>
    Protected Overrides Sub OnPrintButton()
        _ImagePreview.Hide()
        Refresh()
        SetJD_INFO()
        ProcPrint()
    End Sub

    ''' <summary>
    ''' Same order as printing: grid edits are saved to JD_INFO before ProcExcel reads them.
    ''' </summary>
    Protected Overrides Sub OnExcelButton()
        _ImagePreview.Hide()
        Refresh()
        SetJD_INFO()
        ProcExcel()
    End Sub

    ''' <summary>
    ''' Closing depends on ProcExecute, which also runs before a class reload.
    ''' </summary>
    Protected Overrides Function OnCloseButton() As Boolean
        _ImagePreview.Hide()
        Refresh()
        Return ProcExecute()
    End Function

    ''' <summary>
    ''' History is cleared because the tab's grid changes; ControlTab runs before ControlFocus so
    ''' focus goes to the newly shown tab.
    ''' </summary>
    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        AllClearUndoRedo()
        ControlTab()
        _ImagePreview.Hide()
        ControlFocus()
    End Sub

    ''' <summary>
    ''' Owner-drawn tabs: the selected tab gets a light fill and the others gray, with the title
    ''' centered.
    ''' </summary>
    Private Sub TabControl1_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles TabControl1.DrawItem
        '描画するタブコントロールを取得
        Dim tc As TabControl = CType(sender, TabControl)

        'タブページのタイトル
        Dim title As String = tc.TabPages(e.Index).Text

        '選択されているタブか調べ、色を決定する
        Dim bs As System.Drawing.Brush = Nothing
        Dim foreBrush As System.Drawing.Brush = Nothing
        ' Only the selected tab gets a newly created brush; the other tabs use the shared
        ' Gainsboro brush.
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            foreBrush = Brushes.Black
            bs = New SolidBrush(Color.FromArgb(250, 250, 240))
        Else
            foreBrush = Brushes.Black
            bs = Brushes.Gainsboro
        End If

        'タブの背景を塗りつぶす
        Dim sf As New StringFormat()
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        ' The background is filled first so the title text is drawn on top of it.
        e.Graphics.FillRectangle(bs, e.Bounds)
        e.Graphics.DrawString(title, e.Font, foreBrush, e.Bounds, sf)
        sf.Dispose()
        ' Only the brush created above is disposed; Brushes.Gainsboro is a shared system brush and
        ' must not be disposed.
        If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
            bs.Dispose()
        End If

    End Sub

End Class
