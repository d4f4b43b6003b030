' Handles cell events for the two grids FpSpread1 and FpSpread2, where each data row is one child,
' column 1's Tag holds the child's JidoId and columns 2 to 8 hold marks that may only be "○" or
' empty. Leaving a cell, validation and paste all run the same steps: SetSyusekiKigo, then
' SetJD_SYUSSEKI_D, then ControlSyuseki_D. After those calls, the row is read back through
' C_CL.L_JD_SYUSSEKI_D.FindData and columns 2 to 8 are rewritten from the result. The Z key and a
' left click put a mark into a cell and then call DoValidatingEvent. Typed characters are
' swallowed in the mark columns. ModuleInitialize sets up the form and grids, and ProcSearch fills
' both pages from C_CL and locks rows that must not be edited. Most handlers do nothing until both
' _Month and _Day are set.
Option Explicit On

Imports ComClass.CL_KOJIN
Imports ComControl
Imports ComDB.DBGlobal
Imports ComLib.LIB_MODULE
Imports ComShare.clsUtil
Imports ComShare.CS.clsCst
Imports ComShare.GL.clsGlobal
Imports ComSpread
Imports ComTeacher.TC_PRINT_DEFAULT
Imports FarPoint.Win
Imports FarPoint.Win.Spread
Imports System.ComponentModel
Imports System.Drawing

Partial Public Class F_SYUKETSU_D
    Inherits ComControl.ComHimaFormC

#Region "フィールド"

#End Region

#Region "定数"


#End Region

#Region "列挙体"

#End Region

#Region "描画メソッド"

    ''' <summary>
    ''' Runs when the cursor leaves a cell in either grid. It commits the row of the cell being left
    ''' and then redraws that row from the stored data.
    ''' </summary>
    Private Sub FpSpread_LeaveCell(sender As Object, e As LeaveCellEventArgs) Handles FpSpread1.LeaveCell, FpSpread2.LeaveCell
        If String.IsNullOrEmpty(_Month) = True Then Exit Sub
        If String.IsNullOrEmpty(_Day) = True Then Exit Sub

        With DirectCast(sender, ComSpread.ComSpread)
            With .ActiveSheet
                ' ProcSearch sets this Tag to the child's JidoId, or to String.Empty when no child
                ' matched the roster number, so rows without a child stop here.
                Dim KaiinId As String = .Cells(.ActiveRowIndex, 1).Tag.ToString
                If String.IsNullOrEmpty(KaiinId) = True Then Exit Sub

                ' These three calls run in this order before the lookup below, so the cells end up
                ' showing what FindData returns afterwards rather than what was typed.
                SetSyusekiKigo(DirectCast(sender, ComSpread.ComSpread), .ActiveRowIndex, .ActiveColumnIndex)
                SetJD_SYUSSEKI_D(DirectCast(sender, ComSpread.ComSpread), .ActiveRowIndex)

                ControlSyuseki_D(G_Gaki, KaiinId)

                Dim Syuseki_D As ComClass.JD_SYUSSEKI_D = C_CL.L_JD_SYUSSEKI_D.FindData(KaiinId, G_Gaki, _Month, _Day)

                ' A result with an empty JidoId counts as "no stored record" for this child and
                ' date, and the seven mark cells of the row are cleared.
                If String.IsNullOrEmpty(Syuseki_D.JidoId) = False Then
                    .Cells(.ActiveRowIndex, 2).Value = Syuseki_D.SyusekiKigo
                    .Cells(.ActiveRowIndex, 3).Value = Syuseki_D.TeishiKigo
                    .Cells(.ActiveRowIndex, 4).Value = Syuseki_D.KibikiKigo
                    .Cells(.ActiveRowIndex, 5).Value = Syuseki_D.ByoukiKigo
                    .Cells(.ActiveRowIndex, 6).Value = Syuseki_D.JikoKigo
                    .Cells(.ActiveRowIndex, 7).Value = Syuseki_D.ChikokuKigo
                    .Cells(.ActiveRowIndex, 8).Value = Syuseki_D.SoutaiKigo
                Else
                    .Cells(.ActiveRowIndex, 2).Value = String.Empty
                    .Cells(.ActiveRowIndex, 3).Value = String.Empty
                    .Cells(.ActiveRowIndex, 4).Value = String.Empty
                    .Cells(.ActiveRowIndex, 5).Value = String.Empty
                    .Cells(.ActiveRowIndex, 6).Value = String.Empty
                    .Cells(.ActiveRowIndex, 7).Value = String.Empty
                    .Cells(.ActiveRowIndex, 8).Value = String.Empty
                End If
            End With
        End With
    End Sub

    ''' <summary>
    ''' Repeats the LeaveCell steps when the grid validates, for example when focus moves to another
    ''' control, so the cell being edited is committed even without moving to another cell.
    ''' </summary>
    Private Sub FpSpread_Validating(sender As Object, e As CancelEventArgs) Handles FpSpread1.Validating, FpSpread2.Validating
        If String.IsNullOrEmpty(_Month) = True Then Exit Sub
        If String.IsNullOrEmpty(_Day) = True Then Exit Sub

        With DirectCast(sender, ComSpread.ComSpread)
            With .ActiveSheet
                Dim KaiinId As String = .Cells(.ActiveRowIndex, 1).Tag.ToString
                If String.IsNullOrEmpty(KaiinId) = True Then Exit Sub

                SetSyusekiKigo(DirectCast(sender, ComSpread.ComSpread), .ActiveRowIndex, .ActiveColumnIndex)
                SetJD_SYUSSEKI_D(DirectCast(sender, ComSpread.ComSpread), .ActiveRowIndex)

                ControlSyuseki_D(G_Gaki, KaiinId)

                Dim Syuseki_D As ComClass.JD_SYUSSEKI_D = C_CL.L_JD_SYUSSEKI_D.FindData(KaiinId, G_Gaki, _Month, _Day)

                If String.IsNullOrEmpty(Syuseki_D.JidoId) = False Then
                    .Cells(.ActiveRowIndex, 2).Value = Syuseki_D.SyusekiKigo
                    .Cells(.ActiveRowIndex, 3).Value = Syuseki_D.TeishiKigo
                    .Cells(.ActiveRowIndex, 4).Value = Syuseki_D.KibikiKigo
                    .Cells(.ActiveRowIndex, 5).Value = Syuseki_D.ByoukiKigo
                    .Cells(.ActiveRowIndex, 6).Value = Syuseki_D.JikoKigo
                    .Cells(.ActiveRowIndex, 7).Value = Syuseki_D.ChikokuKigo
                    .Cells(.ActiveRowIndex, 8).Value = Syuseki_D.SoutaiKigo
                Else
                    .Cells(.ActiveRowIndex, 2).Value = String.Empty
                    .Cells(.ActiveRowIndex, 3).Value = String.Empty
                    .Cells(.ActiveRowIndex, 4).Value = String.Empty
                    .Cells(.ActiveRowIndex, 5).Value = String.Empty
                    .Cells(.ActiveRowIndex, 6).Value = String.Empty
                    .Cells(.ActiveRowIndex, 7).Value = String.Empty
                    .Cells(.ActiveRowIndex, 8).Value = String.Empty
                End If
            End With
        End With

    End Sub

    ''' <summary>
    ''' Shortcut for the mark columns 2 to 8: pressing Z with no modifier writes "○" into the active
    ''' cell, validates it and moves the cursor. It works on FpSpread1.ActiveSpread whichever grid
    ''' raised the event.
    ''' </summary>
    Private Sub FpSpread_CustomEditingControlKeyDown(sender As Object, e As KeyEventArgs) Handles FpSpread1.CustomEditingControlKeyDown, FpSpread2.CustomEditingControlKeyDown
        If String.IsNullOrEmpty(_Month) = True Then Exit Sub
        If String.IsNullOrEmpty(_Day) = True Then Exit Sub

        Dim Row As Integer = FpSpread1.ActiveSpread.ActiveSheet.ActiveRowIndex
        Dim Column As Integer = FpSpread1.ActiveSpread.ActiveSheet.ActiveColumnIndex
        Select Case Column
            Case 2, 3, 4, 5, 6, 7, 8
                If e.KeyCode = Keys.Z And
                   e.Modifiers = Keys.None Then
                    With FpSpread1.ActiveSpread
                        .ActiveSheet.Cells(Row, Column).Value = "○"
                        .DoValidatingEvent()
                        ' The first checked radio button decides the step passed to
                        ' CustomSetNextCell: 1 for rdbCursor1, 10 for rdbCursor2. If neither is
                        ' checked, the cursor stays where it is.
                        Select Case True
                            Case rdbCursor1.Checked
                                .CustomSetNextCell(1, Row, Column, True, True)
                            Case rdbCursor2.Checked
                                .CustomSetNextCell(10, Row, Column, True, True)
                        End Select
                        ' Suppressing the key press stops the "Z" itself from reaching the cell,
                        ' so only the "○" remains.
                        e.SuppressKeyPress = True
                    End With
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Swallows every typed character while editing columns 2 to 8, so those cells change only
    ''' through the Z key, a click or a paste. Other columns keep normal typing.
    ''' </summary>
    Private Sub FpSpread_CustomEditingControlKeyPress(sender As Object, e As KeyPressEventArgs) Handles FpSpread1.CustomEditingControlKeyPress, FpSpread2.CustomEditingControlKeyPress
        If String.IsNullOrEmpty(_Month) = True Then Exit Sub
        If String.IsNullOrEmpty(_Day) = True Then Exit Sub

        With FpSpread1.ActiveSpread
            Dim Row As Integer = .ActiveSheet.ActiveRowIndex
            Select Case .ActiveSheet.ActiveColumnIndex
                ' The empty Case arms for 2 to 8 fall through to e.Handled below; only other
                ' columns leave early.
                Case 2
                Case 3
                Case 4
                Case 5
                Case 6
                Case 7
                Case 8
                Case Else
                    Exit Sub
            End Select

            e.Handled = True
        End With
    End Sub

    ''' <summary>
    ''' A left click on an unlocked cell in columns 2 to 8 sets its value through SetValue and then
    ''' validates at once. Rows that ProcSearch locked (no child, or checked rows in 通知表 mode)
    ''' ignore clicks.
    ''' </summary>
    Private Sub FpSpread_EditingControlClick(sender As Object, e As EventArgs) Handles FpSpread1.CustomEditingControlClick, FpSpread2.CustomEditingControlClick
        If String.IsNullOrEmpty(_Month) = True Then Exit Sub
        If String.IsNullOrEmpty(_Day) = True Then Exit Sub

        ' The event hands over a plain EventArgs, so the mouse button can be read only when it is
        ' really a MouseEventArgs.
        If TypeOf e Is MouseEventArgs Then
            With FpSpread1.ActiveSpread
                Dim Row As Integer = .ActiveSheet.ActiveRowIndex
                Dim Column As Integer = .ActiveSheet.ActiveColumnIndex
                Dim Ev = CType(e, MouseEventArgs)
                If Ev.Button = Windows.Forms.MouseButtons.Left AndAlso
                   .ActiveSheet.Cells(Row, Column).Locked = False Then
                    Select Case Column
                        Case 2
                        Case 3
                        Case 4
                        Case 5
                        Case 6
                        Case 7
                        Case 8
                        Case Else
                            Exit Sub
                    End Select

                    SetValue(FpSpread1.ActiveSpread, Row, Column)
                    .DoValidatingEvent()
                End If
            End With
        End If
    End Sub

    ''' <summary>
    ''' Filters pasted values per cell. Empty values and columns outside 2 to 8 pass unchanged. In
    ''' the mark columns, anything other than "○" is blanked and cancelled; for example, pasting "1"
    ''' into column 4 leaves that cell untouched.
    ''' </summary>
    Private Sub FpSpread_PasteItemCheck2(sender As Object, e As PasteItemCheckEventArgs) Handles FpSpread1.PasteItemCheck2, FpSpread2.PasteItemCheck2
        If String.IsNullOrEmpty(e.PasteValue) = True Then Exit Sub

        Select Case e.PasteCol
            Case 2
            Case 3
            Case 4
            Case 5
            Case 6
            Case 7
            Case 8
            Case Else
                Exit Sub
        End Select

        If e.PasteValue <> "○" Then
            e.PasteValue = String.Empty
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Runs for each pasted cell. It uses e.PasteRow and e.PasteCol instead of the active cell, so
    ''' every row covered by a multi-cell paste is committed and redrawn on its own.
    ''' </summary>
    Private Sub FpSpread_PasteItemExec(sender As Object, e As PasteItemExecEventArgs) Handles FpSpread1.PasteItemExec, FpSpread2.PasteItemExec
        With DirectCast(sender, ComSpread.ComSpread)
            With .ActiveSheet
                Dim KaiinId As String = .Cells(e.PasteRow, 1).Tag.ToString
                If String.IsNullOrEmpty(KaiinId) = True Then Exit Sub

                SetSyusekiKigo(DirectCast(sender, ComSpread.ComSpread), e.PasteRow, e.PasteCol)
                SetJD_SYUSSEKI_D(DirectCast(sender, ComSpread.ComSpread), e.PasteRow)

                ControlSyuseki_D(G_Gaki, KaiinId)

                Dim Syuseki_D As ComClass.JD_SYUSSEKI_D = C_CL.L_JD_SYUSSEKI_D.FindData(KaiinId, G_Gaki, _Month, _Day)

                If String.IsNullOrEmpty(Syuseki_D.JidoId) = False Then
                    .Cells(e.PasteRow, 2).Value = Syuseki_D.SyusekiKigo
                    .Cells(e.PasteRow, 3).Value = Syuseki_D.TeishiKigo
                    .Cells(e.PasteRow, 4).Value = Syuseki_D.KibikiKigo
                    .Cells(e.PasteRow, 5).Value = Syuseki_D.ByoukiKigo
                    .Cells(e.PasteRow, 6).Value = Syuseki_D.JikoKigo
                    .Cells(e.PasteRow, 7).Value = Syuseki_D.ChikokuKigo
                    .Cells(e.PasteRow, 8).Value = Syuseki_D.SoutaiKigo
                Else

                    .Cells(e.PasteRow, 2).Value = String.Empty
                    .Cells(e.PasteRow, 3).Value = String.Empty
                    .Cells(e.PasteRow, 4).Value = String.Empty
                    .Cells(e.PasteRow, 5).Value = String.Empty
                    .Cells(e.PasteRow, 6).Value = String.Empty
                    .Cells(e.PasteRow, 7).Value = String.Empty
                    .Cells(e.PasteRow, 8).Value = String.Empty
                End If
            End With
        End With
    End Sub

#End Region

#Region "初期処理"

    ''' <summary>
    ''' 画面を初期化します。
    ''' </summary>
    Protected Overrides Sub ModuleInitialize()

        ' Both 通知表 and 指導要録 modes show the cancel button as 戻る; 通知表 also uses the print icon. Any
        ' other mode keeps the base form's defaults.
        If _ExecMode = 起動モード.通知表 Then
            Me.IconImage = ComHimaForm.タイトルアイコン.印刷
            Me.キャンセルボタン = True
            Me.キャンセルボタン種類 = ComHimaFormB.キャンセル種類.戻る
        ElseIf _ExecMode = 起動モード.指導要録 Then
            Me.キャンセルボタン = True
            Me.キャンセルボタン種類 = ComHimaFormB.キャンセル種類.戻る
        End If

        CreateComboBox()

        ' The saved S01 setting chooses which cursor radio button starts checked ("1" or "2"). Any
        ' other value leaves both as they are, and then the Z key does not move the cursor.
        Dim TcPrintDefault As ComTeacher.TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(TC_PRINT_DEFAULT_NAME)
        With TcPrintDefault
            Select Case .S01
                Case "1"
                    rdbCursor1.Checked = True
                Case "2"
                    rdbCursor2.Checked = True
            End Select
        End With

        ' Called with no arguments here, before the grids are reset, while the event handlers pass
        ' the term and a JidoId.
        ControlSyuseki_D()

        Call ResetSpread()
        Call HeaderCellSetInfo()

        ' The background colours are assigned before CustomSaveBackColorAll runs, so that call
        ' works with the alternate row colour already in place.
        FpSpread1_Sheet1.AlternatingRows(1).BackColor = Color_Alternate
        FpSpread2_Sheet1.AlternatingRows(1).BackColor = Color_Alternate
        FpSpread1.CustomSaveBackColorAll()
        FpSpread2.CustomSaveBackColorAll()
    End Sub


#End Region

#Region "検索処理"

    ''' <summary>
    ''' Fills both grid pages: first the detail cells, then each data row below ROW_Title2, then the
    ''' separator lines. Finally it puts the cursor on FpSpread1.
    ''' </summary>
    Protected Overrides Sub ProcSearch(ByVal Reason As ComHimaFormB.画面表示理由, ByVal ParamArray params() As Object)

        DetailCellSetInfo()

        For PageNo As Integer = 1 To 2
            Dim FpSpread As ComSpread.ComSpread = GetFpSpread(PageNo)

            For Row As Integer = ROW_Title2 + 1 To FpSpread.ActiveSheet.RowCount - 1
                ' A roster number below 1 skips the child lookup, so the row gets no Tag or values
                ' here and TenFlg stays False.
                Dim MeiboNo As Integer = GetMeiboNo(FpSpread, Row)
                Dim TenFlg As Boolean = False
                If MeiboNo >= 1 Then
                    ' 児童検索
                    Dim CL As ComClass.JD_BASE = C_CL.L_JD_BASE.FindDataMeiboNo(MeiboNo)
                    ' An empty JidoId means no child has this roster number. The row gets an empty
                    ' Tag, which the event handlers check, and its mark columns are locked and
                    ' taken out of the tab order.
                    If String.IsNullOrEmpty(CL.JidoId) = False Then
                        With FpSpread.ActiveSheet
                            .Cells(Row, 0).Value = gfncEmptyCnvInt(CL.MeiboNo.ToString)
                            .Cells(Row, 1).Value = CL.Name
                            .Cells(Row, 1).Tag = CL.JidoId
                            ' Marks are loaded only when both _Month and _Day are set; otherwise
                            ' only the number and the name are filled in.
                            If Not (String.IsNullOrEmpty(_Month)) _
                                AndAlso Not (String.IsNullOrEmpty(_Day)) Then

                                Dim JD_SYUSSEKI_D As ComClass.JD_SYUSSEKI_D = C_CL.L_JD_SYUSSEKI_D.FindData(CL.JidoId, G_Gaki, _Month, _Day)
                                If String.IsNullOrEmpty(JD_SYUSSEKI_D.JidoId) = False Then
                                    .Cells(Row, 2).Value = JD_SYUSSEKI_D.SyusekiKigo
                                    .Cells(Row, 3).Value = JD_SYUSSEKI_D.TeishiKigo
                                    .Cells(Row, 4).Value = JD_SYUSSEKI_D.KibikiKigo
                                    .Cells(Row, 5).Value = JD_SYUSSEKI_D.ByoukiKigo
                                    .Cells(Row, 6).Value = JD_SYUSSEKI_D.JikoKigo
                                    .Cells(Row, 7).Value = JD_SYUSSEKI_D.ChikokuKigo
                                    .Cells(Row, 8).Value = JD_SYUSSEKI_D.SoutaiKigo
                                End If
                            End If
                        End With
                    Else
                        FpSpread.ActiveSheet.Cells(Row, 1).Tag = String.Empty
                        FpSpread.ActiveSheet.Cells(Row, 2, Row, 8).Locked = True
                        FpSpread.ActiveSheet.Cells(Row, 2, Row, 8).TabStop = False
                    End If
                    ' Read from the FindDataMeiboNo result whether or not a child was found.
                    TenFlg = (CL.TenFlg = 1)
                End If
                ' Only in 通知表 mode, a row whose TenFlg is 1 is coloured CLR_TenFlg across every
                ' column, locked and removed from the tab order.
                If _ExecMode = 起動モード.通知表 Then
                    If TenFlg = True Then
                        ' 点検済みフラグ
                        FpSpread.ActiveSheet.Cells(Row, 0, Row, FpSpread.ActiveSheet.ColumnCount - 1).BackColor = CLR_TenFlg
                        FpSpread.ActiveSheet.Cells(Row, 0, Row, FpSpread.ActiveSheet.ColumnCount - 1).Locked = True
                        FpSpread.ActiveSheet.Cells(Row, 0, Row, FpSpread.ActiveSheet.ColumnCount - 1).TabStop = False
                    End If
                End If
            Next

            For Row As Integer = ROW_Title2 + 1 To FpSpread.ActiveSheet.RowCount - 1
                ' 5人ごとに実線表示
                If (Row - ROW_Title2) Mod 5 = 0 OrElse Row = FpSpread.ActiveSheet.RowCount - 1 Then
                    FpSpread.CustomCellSetLineOnly(Row, 0, Row, FpSpread.ActiveSheet.ColumnCount - 1, System.Drawing.Color.Black, 1, False, False, False, True)
                End If
            Next

            ' Only columns 1, 6 and 8 get a black vertical line over the data rows; every other
            ' column is skipped.
            For Column As Integer = 0 To FpSpread.ActiveSheet.ColumnCount - 1
                Select Case Column
                    Case 1, 6, 8
                        FpSpread.CustomCellSetLineOnly(ROW_Title2 + 1, Column, FpSpread.ActiveSheet.RowCount - 1, Column, System.Drawing.Color.Black, 1, False, False, True, False)
                    Case Else
                        Continue For
                End Select
            Next

        Next

        ' Runs after both pages are filled, so the cursor setup and the scroll to the top-left
        ' cell see the final locked state of the rows.
        Call ControlCursor()

        FpSpread1.CustomSetLeftTopCell(True)

        FpSpread1.Focus()
    End Sub

#End Region

#Region "独自メソッド"


#End Region

End Class
