' Handles the events of an attendance-book form that shows one month at a time, either as a grid
' of daily marks or as a grid of remarks, with the data held in C_CL. Month changes, view switches
' and sub-dialogs follow one pattern. ProcExecute saves what is shown. _LoadFlag silences the
' combo and radio handlers while code sets those controls. The event-plan dialog is opened when
' ExecGyoujiyotei asks for it, and ProcSearch redraws at the end. Sub-dialogs receive C_TCN and
' C_CL while this form is hidden, and a single keypad window is tracked in _TenkeyBo.
Option Explicit On

Imports PRJ_JidouKatsudo.ComNum
Imports GrapeCity.Win.Input
Imports System.ComponentModel

Partial Public Class F_SYUKETSU_BO
    Inherits ComControl.ComHimaFormC

#Region "内部変数"
    ' The start sets these before the form is shown; _Month is a public field already.
    Public WriteOnly Property ExecMode As 起動モード
        Set(ByVal value As 起動モード)
            _ExecMode = value
        End Set
    End Property

    ''' <summary>
    ''' _MenuExec makes PreInitialDataClass clear IsSubDialog and makes ModuleInitialize pick the
    ''' back-button type.
    ''' </summary>
    Public WriteOnly Property MenuExec As Boolean
        Set(ByVal value As Boolean)
            _MenuExec = value
        End Set
    End Property

    ''' <summary>
    ''' _DispMode is passed to the totals form by number and read back from it when that form
    ''' closes.
    ''' </summary>
    Public WriteOnly Property DispMode As 表示モード
        Set(ByVal value As 表示モード)
            _DispMode = value
        End Set
    End Property

    ''' <summary>
    ''' _Preview is handed to the totals form together with the other preview values, and all of
    ''' them are taken back afterwards.
    ''' </summary>
    Public WriteOnly Property Preview As Boolean
        Set(ByVal value As Boolean)
            _Preview = value
        End Set
    End Property
#End Region

#Region "F_TenkeyBoオブジェクト設定処理"
    ''' <summary>
    ''' At most one keypad is kept: CustomEditingControlClick creates it only while this is Nothing
    ''' and refreshes it otherwise.
    ''' </summary>
    Private WithEvents _TenkeyBo As F_TenkeyBo

    ' The keypad can close itself, so the reference is dropped with it.
    Private Sub _TenkeyBo_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles _TenkeyBo.FormClosed
        _TenkeyBo = Nothing
    End Sub
#End Region

    ''' <summary>
    ''' Steps forward through the school year: 12 wraps to 1, and 3 is the last month, so the button
    ''' does nothing there; otherwise it runs the same steps as ChangeMonth.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext.Click
        If _Month = 3 Then
            Return
        End If
        ' The month still shown is saved before the combo moves on; the result of ProcExecute is
        ' not checked.
        ProcExecute()
        Try
            ' While this is True, setting cmbMonth below does not re-enter ChangeMonth through
            ' cmbMonth_SelectedIndexChanged; Finally clears it even when a step throws.
            _LoadFlag = True
            If _Month = 12 Then
                cmbMonth.SelectedValue = 1
            Else
                cmbMonth.SelectedValue = _Month + 1
            End If
            subChkMonth()
            ' When ExecGyoujiyotei returns True, the event-plan dialog opens on the new month; the
            ' keypad is closed first so it is not left over the hidden form.
            If ExecGyoujiyotei() Then
                ComShare.MS.clsMsg.ShowMessage(Me.Owner, ComShare.MS.clsMsg.メッセージID.行事予定未登録, StrConv(_Month.ToString(), VbStrConv.Wide))
                CloseTenkey()
                Me.Hide()
                ' The global G_Gaki is saved before the dialog and restored after it, so whatever
                ' the dialog leaves in it is undone.
                Dim gaki As Integer = ComShare.GL.clsGlobal.G_Gaki
                Using frm As New PRJ_Gyoujiyotei.F_Gyoujiyotei()
                    frm.IsSubDialog = True
                    frm.execMode = 2
                    frm.InitMonth = _Month
                    frm.C_TCN = C_TCN
                    frm.C_CL = C_CL
                    frm.ShowDialog(Me)
                End Using
                ComShare.GL.clsGlobal.G_Gaki = gaki
                Me.Show()
                _ClassReload = True
            End If
            ' Day records are rebuilt only when ExecCreateJD_SYUSSEKI_D says so, in a fixed order:
            ' build the records, compute the values, then copy the values into the grid.
            If ExecCreateJD_SYUSSEKI_D() Then
                CreateJD_SYUSSEKI_D()
                CalcSyusekiVal()
                CalcSyusekiDValToBo()
            End If
            ' Every redraw in this file ends with this same call and the same reason value.
            ProcSearch(CType(4, ComControl.ComHimaFormB.画面表示理由), Nothing)
            Me.Cursor = Cursors.Default
        Finally
            _LoadFlag = False
        End Try
    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack.Click
        ' Month 4 is the first month; 1 steps back to 12.
        If _Month = 4 Then
            Return
        End If
        If _Month = 1 Then
            ChangeMonth(12)
        Else
            ChangeMonth(_Month - 1)
        End If
    End Sub

    ''' <summary>
    ''' Goes through ChangeMonth even when today's month is already shown, so it still saves and
    ''' redraws.
    ''' </summary>
    Private Sub btnToday_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnToday.Click
        ChangeMonth(Date.Today.Month)
    End Sub

    Private Sub cmbMonth_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbMonth.SelectedIndexChanged
        ' Only a user's pick reaches ChangeMonth; values set from code while _LoadFlag is True are
        ' ignored.
        If _LoadFlag Then Exit Sub
        ChangeMonth(CInt(cmbMonth.SelectedValue))
    End Sub

    ''' <summary>
    ''' Saves the month shown, moves to another one and shows it, as btnNext does.
    ''' </summary>
    Private Sub ChangeMonth(ByVal month As Integer)
        ' ProcExecute runs before the combo changes, so it saves the month being left.
        ProcExecute()
        Try
            _LoadFlag = True
            cmbMonth.SelectedValue = month
            subChkMonth()
            If ExecGyoujiyotei() Then
                ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.行事予定未登録, StrConv(_Month.ToString(), VbStrConv.Wide))
                CloseTenkey()
                Me.Hide()
                Dim gaki As Integer = ComShare.GL.clsGlobal.G_Gaki
                Using frm As New PRJ_Gyoujiyotei.F_Gyoujiyotei()
                    frm.IsSubDialog = True
                    frm.execMode = 2
                    frm.InitMonth = _Month
                    frm.C_TCN = C_TCN
                    frm.C_CL = C_CL
                    frm.ShowDialog(Me)
                End Using
                ComShare.GL.clsGlobal.G_Gaki = gaki
                Me.Show()
                _ClassReload = True
            End If
            ' As in btnNext, the records are rebuilt only on request, and the redraw below runs in
            ' either case.
            If ExecCreateJD_SYUSSEKI_D() Then
                CreateJD_SYUSSEKI_D()
                CalcSyusekiVal()
                CalcSyusekiDValToBo()
            End If
            ProcSearch(CType(4, ComControl.ComHimaFormB.画面表示理由), Nothing)
            Me.Cursor = Cursors.Default
        Finally
            _LoadFlag = False
        End Try
    End Sub

    Private Sub rdbDisp_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles rdbDisp1.CheckedChanged, rdbDisp2.CheckedChanged
        If _LoadFlag Then Exit Sub
        ' Each switch raises the event on both buttons; only the one that changes the mode acts.
        Dim mode As 表示モード = If(rdbDisp2.Checked, 表示モード.備考, 表示モード.出欠)
        If mode = _DispMode Then Exit Sub
        ' The view being left is stored in memory before the other one is built from it.
        StoreView()
        ' Undo history is cleared, so undo cannot reach edits made in the view being left.
        Me.AllClearUndoRedo()
        CloseTenkey()
        _DispMode = mode
        ControlDisp()
        ' The grid shown takes the focus before the rebuild, so the hidden one is validated while
        ' its active cell is still a pupil's day.
        If _DispMode = 表示モード.出欠 Then FpSpreadSyu.Focus() Else FpSpreadBko.Focus()
        ProcSearch(CType(4, ComControl.ComHimaFormB.画面表示理由), Nothing)
    End Sub

    ''' <summary>
    ''' Stores the view shown (the marks and their counts, or the remarks) in C_CL.
    ''' </summary>
    Private Sub StoreView()
        If _DispMode = 表示モード.出欠 Then
            ' The marks are stored first, then the day and month counts for _MonthVal are derived
            ' from them; the remarks view stores only through SetJD_INFO_M.
            SetJD_SYUSSEKI_D(-1)
            CalcSyusekiDBoToVal(CStr(_MonthVal))
            CalcSyusekiMVal(CStr(_MonthVal))
        Else
            SetJD_INFO_M()
        End If
    End Sub

    ' The printout and the Excel book are made from C_CL, so the view shown is stored first.
    Protected Overrides Sub OnPrintButton()
        StoreView()
        ProcPrint()
    End Sub

    Protected Overrides Sub OnExcelButton()
        StoreView()
        ProcExcel()
    End Sub

    ''' <summary>
    ''' On OK both views are stored, the counts are recomputed, undo is cleared and SetInputKigo
    ''' reloads the marks before the redraw; on Cancel nothing changes.
    ''' </summary>
    Private Sub btnKigoSet_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnKigoSet.Click
        Dim result As DialogResult = DialogResult.Cancel
        Using frm As New F_SyuketsuBoInputSet()
            result = frm.ShowDialog(GetForm())
        End Using
        If result = DialogResult.OK Then
            SetJD_SYUSSEKI_D(-1)
            SetJD_INFO_M()
            CalcSyusekiDBoToVal(CStr(_MonthVal))
            CalcSyusekiMVal(CStr(_MonthVal))
            Me.AllClearUndoRedo()
            SetInputKigo()
            ProcSearch(CType(4, ComControl.ComHimaFormB.画面表示理由), Nothing)
        End If
    End Sub

    ''' <summary>
    ''' After a Yes, the remarks cell is blanked in every row below the second title row; if
    ''' RowCount equals ROW_Title2 + 1, the loop runs zero times.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClear.Click
        If ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.出席簿クリア確認) = DialogResult.No Then
            Return
        End If
        Me.AllClearUndoRedo()
        For row As Integer = ROW_Title2 + 1 To FpSpreadBko.ActiveSheet.RowCount - 1
            FpSpreadBko.ActiveSheet.Cells(row, COL_B_Biko).Value = String.Empty
        Next
    End Sub

    ''' <summary>
    ''' Opens the totals form with this form's mode, data and preview settings, and afterwards takes
    ''' back its display mode, preview settings and class-reload flag.
    ''' </summary>
    Private Sub btnGakiSyukei_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGakiSyukei.Click
        ProcExecute()
        CloseTenkey()
        Me.Hide()
        Using frm As New F_SYUKETSU_SUM()
            ' The enums are converted by their numbers, so both forms' 起動モード and 表示モード must keep
            ' the same numbering.
            frm.ExecMode = CType(_ExecMode, F_SYUKETSU_SUM.起動モード)
            frm.DispMode = CType(_DispMode, F_SYUKETSU_SUM.表示モード)
            frm.C_TCN = C_TCN
            frm.C_CL = C_CL
            frm.Preview = _Preview
            frm.PreviewMove = _PreviewMove
            frm.PreviewX = _PreviewX
            frm.PreviewY = _PreviewY
            frm.ShowDialog(Me)
            _DispMode = CType(frm.DispMode, 表示モード)
            _Preview = frm.Preview
            _PreviewMove = frm.PreviewMove
            _PreviewX = frm.PreviewX
            _PreviewY = frm.PreviewY
            _ClassReload = frm.ClassReload
        End Using
        Me.Show()
        ' Raised so that setting the radio buttons from code does not store or rebuild through
        ' rdbDisp_CheckedChanged; it is cleared again before the recompute.
        _LoadFlag = True
        ' The class combo is set again from the global G_ClassId after the dialog closes.
        Me.cmbClass.SelectedValue = ComShare.GL.clsGlobal.G_ClassId
        Select Case _DispMode
            Case 表示モード.出欠
                rdbDisp1.Checked = True
                rdbDisp2.Checked = False
            Case 表示モード.備考
                rdbDisp1.Checked = False
                rdbDisp2.Checked = True
        End Select
        ControlDisp()
        _LoadFlag = False
        CalcSyusekiVal()
        CalcSyusekiDValToBo()
        ProcSearch(CType(4, ComControl.ComHimaFormB.画面表示理由), Nothing)
    End Sub

    ''' <summary>
    ''' Unlike a month change, this always opens the event plan and always rebuilds the day records
    ''' afterwards, without asking ExecCreateJD_SYUSSEKI_D.
    ''' </summary>
    Private Sub btnEventPlan_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnEventPlan.Click
        ProcExecute()
        CloseTenkey()
        Me.Hide()
        Dim gaki As Integer = ComShare.GL.clsGlobal.G_Gaki
        Using frm As New PRJ_Gyoujiyotei.F_Gyoujiyotei()
            frm.IsSubDialog = True
            frm.execMode = 2
            frm.InitMonth = _Month
            frm.C_TCN = C_TCN
            frm.C_CL = C_CL
            frm.ShowDialog(Me)
        End Using
        ComShare.GL.clsGlobal.G_Gaki = gaki
        Me.Show()
        _ClassReload = True
        CreateJD_SYUSSEKI_D()
        CalcSyusekiVal()
        CalcSyusekiDValToBo()
        ProcSearch(CType(4, ComControl.ComHimaFormB.画面表示理由), Nothing)
    End Sub

    ''' <summary>
    ''' After the term dialog, the day list for the current class is reloaded from the database
    ''' before the records are rebuilt.
    ''' </summary>
    Private Sub btnGakkiSet_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGakkiSet.Click
        ProcExecute()
        CloseTenkey()
        Me.Hide()
        Using frm As New PRJ_Syuuan.F_Gakki()
            frm.起動モード = CType(2, PRJ_Syuuan.F_Gakki.Enum起動モード)
            frm.C_TCN = C_TCN
            frm.C_CL = C_CL
            frm.ShowDialog(Me)
            ComDB.DBGlobal.G_DB.Connect()
            Try
                C_CL.L_JD_SYUSSEKI_D = New ComClass.LIST_JD_SYUSSEKI_D(ComDB.DBGlobal.G_DB, ComShare.GL.clsGlobal.G_ClassId)
            Catch ex As Exception
                Throw
            Finally
                ' DisConnect runs in Finally, so it happens even when loading fails; the exception
                ' is rethrown to the caller.
                ComDB.DBGlobal.G_DB.DisConnect(True)
            End Try
        End Using
        Me.Show()
        _ClassReload = True
        CreateJD_SYUSSEKI_D()
        CalcSyusekiVal()
        CalcSyusekiDValToBo()
        ProcSearch(CType(4, ComControl.ComHimaFormB.画面表示理由), Nothing)
    End Sub

    Protected Overrides Function OnCloseButton() As Boolean
        ' Closing runs the same save as a month change, and the Boolean it returns is handed back
        ' to the base form.
        Return ProcExecute()
    End Function

    ''' <summary>
    ''' Leaving a cell passes the active cell to SetSyusekiBoValue.
    ''' </summary>
    Private Sub FpSpreadSyu_LeaveCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeaveCellEventArgs) Handles FpSpreadSyu.LeaveCell
        SetSyusekiBoValue(FpSpreadSyu.ActiveSheet.ActiveRowIndex, FpSpreadSyu.ActiveSheet.ActiveColumnIndex)
    End Sub

    Private Sub FpSpreadSyu_Validating(ByVal sender As Object, ByVal e As CancelEventArgs) Handles FpSpreadSyu.Validating
        ' Validating also covers the last edited cell when focus leaves the grid without a cell
        ' change, applying SetKigo before the value is taken.
        SetKigo(FpSpreadSyu_Sheet1.ActiveRowIndex, FpSpreadSyu_Sheet1.ActiveColumnIndex)
        SetSyusekiBoValue(FpSpreadSyu.ActiveSheet.ActiveRowIndex, FpSpreadSyu.ActiveSheet.ActiveColumnIndex)
    End Sub

    Private Sub FpSpreadSyu_CustomEditingControlClick(ByVal sender As Object, ByVal e As EventArgs) Handles FpSpreadSyu.CustomEditingControlClick
        Dim col As Integer
        Dim row As Integer = FpSpreadSyu.ActiveSheet.ActiveRowIndex
        col = FpSpreadSyu.ActiveSheet.ActiveColumnIndex
        ' The keypad opens only on unlocked cells.
        If FpSpreadSyu.ActiveSheet.Cells(row, col).Locked Then
            Return
        End If
        ' A new keypad gets the data, the marks dictionary, _YM, the first pupil row and
        ' COL_JidoNm, which is passed as both the ID column and the name column.
        If _TenkeyBo Is Nothing Then
            _TenkeyBo = New F_TenkeyBo()
            _TenkeyBo.SetStartPosition(Me)
            _TenkeyBo.P_TCN = C_TCN
            _TenkeyBo.P_CL = C_CL
            _TenkeyBo.OyaForm = Me
            _TenkeyBo.OyaFpSpread = FpSpreadSyu
            _TenkeyBo.DicInputKigo = _DicInputKigo
            _TenkeyBo.YM = _YM
            _TenkeyBo.JidoStartRow = ROW_Title2 + 1
            _TenkeyBo.JidoIdCol = COL_JidoNm
            _TenkeyBo.JidoNmCol = COL_JidoNm
            _TenkeyBo.Show(Me)
        Else
            RefreshTenkey()
        End If
    End Sub

    ''' <summary>
    ''' Keeps FpSpreadR scrolled to the same top row as the marks grid, in both directions; the two
    ''' senders are told apart by Name.
    ''' </summary>
    Private Sub FpSpread_TopChange(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.TopChangeEventArgs) Handles FpSpreadSyu.TopChange, FpSpreadR.TopChange
        Dim spreadName As String = CType(sender, ComSpread.ComSpread).Name
        If spreadName = FpSpreadSyu.Name Then
            FpSpreadR.SetViewportTopRow(0, e.NewTop)
        ElseIf spreadName = FpSpreadR.Name Then
            FpSpreadSyu.SetViewportTopRow(0, e.NewTop)
        End If
    End Sub

    ''' <summary>
    ''' Keeps FpSpreadD and the marks grid on the same left column, in both directions.
    ''' </summary>
    Private Sub FpSpread_LeftChange(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.LeftChangeEventArgs) Handles FpSpreadSyu.LeftChange, FpSpreadD.LeftChange
        Dim spreadName As String = CType(sender, ComSpread.ComSpread).Name
        If spreadName = FpSpreadSyu.Name Then
            FpSpreadD.SetViewportLeftColumn(0, e.NewLeft)
        ElseIf spreadName = FpSpreadD.Name Then
            FpSpreadSyu.SetViewportLeftColumn(0, e.NewLeft)
        End If
    End Sub

    Protected Overrides Sub PreInitialDataClass()
        ' When the form is not started from the menu, IsSubDialog keeps whatever value it already
        ' has.
        If _MenuExec Then
            Me.IsSubDialog = False
        End If
    End Sub

    Protected Overrides Sub ModuleInitialize()
        ' Only 通知表 changes the icon; 通知表 and 指導要録 both get the cancel button, and 児童情報 keeps the
        ' defaults.
        Select Case _ExecMode
            Case 起動モード.児童情報
            Case 起動モード.通知表
                Me.IconImage = CType(4, ComControl.ComHimaForm.タイトルアイコン)
                Me.キャンセルボタン = True
                Me.キャンセルボタン種類 = CType(2, ComControl.ComHimaFormB.キャンセル種類)
            Case 起動モード.指導要録
                Me.キャンセルボタン = True
                Me.キャンセルボタン種類 = CType(2, ComControl.ComHimaFormB.キャンセル種類)
        End Select
        If _MenuExec Then
            Me.戻るボタン = CType(3, ComControl.ComHimaFormB.クローズ種類)
        Else
            Me.戻るボタン = CType(0, ComControl.ComHimaFormB.クローズ種類)
        End If
        subSetComboBox()
        SetInputKigo()
        ControlDisp()
        ' The combo is set to _Month before the grids are reset and built.
        cmbMonth.SelectedValue = _Month
        subChkMonth()
        _TC_PRINT_DEFAULT = ComDB.DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(TC_PRINT_DEFAULT_NAME)
        ResetSpread()
        InitSpread()
        ' With no term periods set, the term dialog opens first; if the user cancels there, the
        ' form closes and none of the steps below run.
        If C_TCN.L_TC_PERIOD.LIST.Count = 0 Then
            ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.学期期間未設定)
            Me.Hide()
            Dim cancelClick As Boolean = False
            Using frm As New PRJ_Syuuan.F_Gakki()
                frm.起動モード = CType(3, PRJ_Syuuan.F_Gakki.Enum起動モード)
                frm.C_TCN = C_TCN
                frm.C_CL = C_CL
                frm.ShowDialog(Me)
                cancelClick = frm.CancelClick
            End Using
            Me.Show()
            If cancelClick Then
                Me.Close()
                Return
            End If
            _ClassReload = True
        End If
        ' As on a month change, the event-plan dialog may open before the first build, with G_Gaki
        ' restored around it.
        If ExecGyoujiyotei() Then
            ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.行事予定未登録, StrConv(_Month.ToString(), VbStrConv.Wide))
            Me.Hide()
            Dim gaki As Integer = ComShare.GL.clsGlobal.G_Gaki
            Using frm As New PRJ_Gyoujiyotei.F_Gyoujiyotei()
                frm.IsSubDialog = True
                frm.execMode = 2
                frm.InitMonth = _Month
                frm.C_TCN = C_TCN
                frm.C_CL = C_CL
                frm.ShowDialog(Me)
            End Using
            ComShare.GL.clsGlobal.G_Gaki = gaki
            Me.Show()
            _ClassReload = True
        End If
        ' The first load always builds the day records, while a month change asks
        ' ExecCreateJD_SYUSSEKI_D first.
        CreateJD_SYUSSEKI_D()
        CalcSyusekiVal()
        CalcSyusekiDValToBo()
        ProcSearch(CType(4, ComControl.ComHimaFormB.画面表示理由), Nothing)
        Me.Cursor = Cursors.Default
    End Sub

End Class
