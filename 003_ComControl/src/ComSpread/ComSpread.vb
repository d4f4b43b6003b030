Imports System.ComponentModel
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Namespace ComSpread

    ''' <summary>
    ''' The grid every screen is built on: the spread control with key actions that move as the
    ''' screen says (EnterKeyAction ...), a paired grid, clipboard paste checked cell by cell that
    ''' runs on into PasteNextSpread, undo, and helpers that set a cell's type and look at once.
    ''' </summary>
    Public Class ComSpread
        Inherits FpSpread

        ''' <summary>Where a key moves the active cell. The screens name the same four moves in
        ''' several words; each name has the value of the move its screen means by it (F_SYUKETSU_M
        ''' puts 後に on its 右→ option and 右に on its 下↓ option; F_SYUKETSU_D passes 1 and 10).</summary>
        Public Enum 移動方向
            なし = 0
            右 = 1
            右へ = 1
            RIGHT = 1
            右移動 = 1
            次 = 1
            [Next] = 1
            後ろのセル = 1
            上から下へ = 1
            後に = 1
            左 = 2
            左へ = 2
            Left = 2
            右から左へ = 2
            先頭列 = 2
            セル選択モード = 2
            下 = 10
            下へ = 10
            DOWN = 10
            下移動 = 10
            元から下へ = 10
            右に = 10
            上 = 11
            上へ = 11
            Up = 11
            下から上へ = 11
        End Enum

        Public Enum カーソル方向
            [Nothing]
            下
            下にする
            横方向
            無し
            通常
        End Enum

        ''' <summary>What a move back from the first cell does; フォーカス開放 hands focus to the previous control.</summary>
        Public Enum 先頭セルアクション
            [Nothing]
            _設定なし_
            ターゲットセル
            フォーカス開放
            復元
            無動作
        End Enum

        ''' <summary>What a move on from the last cell does; フォーカス開放 hands focus to the next control.</summary>
        Public Enum 最終セルアクション
            [Nothing]
            _設定なし_
            フォーカス開放
            無し
            無動作
            終了しない
        End Enum

        Private Class UndoItem
            Public Sheet As SheetView
            Public Row, Col As Integer
            Public OldValue, NewValue As Object
        End Class

        Private Class KeyAction
            Inherits FarPoint.Win.Spread.Action
            Private ReadOnly _run As System.Action

            Public Sub New(run As System.Action)
                _run = run
            End Sub

            Public Overrides Sub PerformAction(sender As Object)
                _run()
            End Sub
        End Class

        Private Shared _focusCounter As Integer
        Private _focusStamp As Integer
        Private ReadOnly _undo As New Stack(Of List(Of UndoItem))
        Private ReadOnly _redo As New Stack(Of List(Of UndoItem))
        Private _editOld As Object
        Private _hooked As Control
        Private ReadOnly _savedBackColor As New Dictionary(Of Long, Color)
        Private ReadOnly _hilighted As New Dictionary(Of Long, Color)
        Private Shared ReadOnly HilightColor As Color = Color.FromArgb(255, 204, 128)

        Public Event CustomEditingControlKeyDown As KeyEventHandler
        Public Event CustomEditingControlKeyPress As KeyPressEventHandler
        Public Event CustomEditingControlClick As EventHandler
        Public Event PasteItemCheck2 As EventHandler(Of PasteItemCheckEventArgs)
        Public Event PasteItemExec As EventHandler(Of PasteItemExecEventArgs)

        Public Property EnterKeyAction As 移動方向 = 移動方向.下
        Public Property TabKeyAction As 移動方向 = 移動方向.右
        Public Property ShiftTabKeyAction As 移動方向 = 移動方向.左
        Public Property DownKeyAction As 移動方向 = 移動方向.下
        Public Property UpKeyAction As 移動方向 = 移動方向.上
        Public Property MoveCellAction As カーソル方向
        Public Property FirstExecActionH As 先頭セルアクション
        Public Property FirstExecActionV As 先頭セルアクション
        Public Property LastExecActionH As 最終セルアクション
        Public Property LastExecActionV As 最終セルアクション
        Public Property EnterMove As Boolean = True
        Public Property PairSpread As ComSpread
        Public Property PasteNextSpread As ComSpread
        Public Property ClipboardPasteFlg As Boolean = True
        Public Property PasteFromExcel As Boolean
        Public Property ExcelPaste As Boolean
        Public Property ColumnsFromExcel As Integer
        Public Property CellModified As Boolean
        Public Property EditCell As Object
        Public Property HilightColumns As Integer
        Public Property HilightRows As Integer
        Public Property ScrollBarControl As Boolean
        Public Property SetContextMenu As Boolean
        Public Property SubjectWordWrapStaRow As Object
        Public Property SubjectWordWrapEndRow As Object
        Public Property SubjectWordWrapPairMoveRow As Integer
        Public Property TangenWordWrapStaColumn As Object
        Public Property TangenWordWrapEndColumn As Object
        Public Property RightClickCellMoveNotFlg As Boolean

        Public Sub New()
            Dim am As ActionMap = GetActionMap()
            am.Put("CustomSimpleActionNextEnter", New KeyAction(Sub() KeyMove(EnterKeyAction, 移動方向.下, EnterMove)))
            am.Put("CustomSimpleActionNextDown", New KeyAction(Sub() KeyMove(DownKeyAction, 移動方向.下, True)))
            am.Put("CustomSimpleActionNextUp", New KeyAction(Sub() KeyMove(UpKeyAction, 移動方向.上, True)))
            am.Put("CustomSimpleActionNextTab", New KeyAction(Sub() KeyMove(TabKeyAction, 移動方向.右, True)))
            am.Put("CustomSimpleActionNextShiftTab", New KeyAction(Sub() KeyMove(ShiftTabKeyAction, 移動方向.左, True)))
            am.Put("CustomUndoAction", New KeyAction(Sub() PerformUndo(False)))
            ' The same moves for grids whose designer maps leave these keys out.
            For Each mode In {InputMapMode.WhenFocused, InputMapMode.WhenAncestorOfFocused}
                Dim m As InputMap = GetInputMap(mode)
                m.Put(New Keystroke(Keys.Enter, Keys.None), "CustomSimpleActionNextEnter")
                m.Put(New Keystroke(Keys.Down, Keys.None), "CustomSimpleActionNextDown")
                m.Put(New Keystroke(Keys.Up, Keys.None), "CustomSimpleActionNextUp")
                m.Put(New Keystroke(Keys.Tab, Keys.None), "CustomSimpleActionNextTab")
                m.Put(New Keystroke(Keys.Tab, Keys.Shift), "CustomSimpleActionNextShiftTab")
            Next
            AddHandler EditModeOn, AddressOf OnEditStarted
            AddHandler Change, AddressOf OnEdited
            AddHandler EnterCell, Sub(s, e) HilightHeader(e.Row, e.Column)
        End Sub

        ''' <summary>This grid or its pair, whichever had the focus last.</summary>
        Public ReadOnly Property ActiveSpread As ComSpread
            Get
                If PairSpread IsNot Nothing AndAlso PairSpread._focusStamp > _focusStamp Then Return PairSpread
                Return Me
            End Get
        End Property

        Protected Overrides Sub OnEnter(e As EventArgs)
            _focusCounter += 1
            _focusStamp = _focusCounter
            MyBase.OnEnter(e)
        End Sub

#Region "Moving"

        Private Sub KeyMove(dir As 移動方向, keyDefault As 移動方向, move As Boolean)
            Dim sh As SheetView = ActiveSheet
            If sh Is Nothing Then Return
            If Not move Then Commit() : Return
            CustomSetNextCell(If(dir = 移動方向.なし, keyDefault, dir), sh.ActiveRowIndex, sh.ActiveColumnIndex, True, True)
        End Sub

        ''' <summary>Moves from (row, col) to the next cell that takes the tab in the given direction:
        ''' along the row (wrapping to the next row) for 右/左, down the column (wrapping to the next
        ''' column) for 下/上. At the end, フォーカス開放 hands the focus on; otherwise the cell stays.</summary>
        Public Sub CustomSetNextCell(dir As 移動方向, row As Integer, col As Integer, b1 As Boolean, b2 As Boolean)
            Dim sh As SheetView = ActiveSheet
            If sh Is Nothing Then Return
            Dim target As Point = NextCell(sh, dir, row, col)
            If target.X >= 0 Then
                MoveActiveCell(target.Y, target.X)
                Return
            End If
            Commit()
            Dim forward As Boolean = (dir = 移動方向.右 OrElse dir = 移動方向.下)
            Dim horizontal As Boolean = (dir = 移動方向.右 OrElse dir = 移動方向.左)
            Dim release As Boolean = If(forward,
                If(horizontal, LastExecActionH, LastExecActionV) = 最終セルアクション.フォーカス開放,
                If(horizontal, FirstExecActionH, FirstExecActionV) = 先頭セルアクション.フォーカス開放)
            If release AndAlso Parent IsNot Nothing Then Parent.SelectNextControl(Me, forward, True, True, True)
        End Sub

        Private Function NextCell(sh As SheetView, dir As 移動方向, row As Integer, col As Integer) As Point
            Dim covered As HashSet(Of Long) = CoveredCells(sh)
            Dim rows As Integer = sh.RowCount, cols As Integer = sh.ColumnCount
            Dim total As Integer = rows * cols
            Dim byRow As Boolean = (dir = 移動方向.右 OrElse dir = 移動方向.左)
            Dim stepBy As Integer = If(dir = 移動方向.右 OrElse dir = 移動方向.下, 1, -1)
            Dim pos As Integer = If(byRow, row * cols + col, col * rows + row)
            For i As Integer = 1 To total
                pos += stepBy
                If pos < 0 OrElse pos >= total Then Exit For
                Dim r As Integer = If(byRow, pos \ cols, pos Mod rows)
                Dim c As Integer = If(byRow, pos Mod cols, pos \ rows)
                If IsStop(sh, covered, r, c) Then Return New Point(c, r)
            Next
            Return New Point(-1, -1)
        End Function

        Private Shared Function IsStop(sh As SheetView, covered As HashSet(Of Long), r As Integer, c As Integer) As Boolean
            Return sh.Cells(r, c).TabStop AndAlso sh.Columns(c).Visible AndAlso sh.Columns(c).Width > 0 AndAlso
                   sh.Rows(r).Visible AndAlso Not covered.Contains(CLng(r) * 100000L + c)
        End Function

        Private Shared Function CoveredCells(sh As SheetView) As HashSet(Of Long)
            Dim hs As New HashSet(Of Long)
            For r As Integer = 0 To sh.RowCount - 1
                For c As Integer = 0 To sh.ColumnCount - 1
                    Dim cell As Cell = sh.Cells(r, c)
                    If cell.RowSpan > 1 OrElse cell.ColumnSpan > 1 Then
                        For rr As Integer = r To r + cell.RowSpan - 1
                            For cc As Integer = c To c + cell.ColumnSpan - 1
                                If rr <> r OrElse cc <> c Then hs.Add(CLng(rr) * 100000L + cc)
                            Next
                        Next
                    End If
                Next
            Next
            Return hs
        End Function

        ''' <summary>Makes (row, col) the active cell; with raiseEvents the move is the user's
        ''' (LeaveCell/EnterCell), else it is set quietly.</summary>
        Public Sub CustomSetActiveCell(row As Integer, col As Integer, raiseEvents As Boolean)
            If raiseEvents Then
                MoveActiveCell(row, col)
            Else
                ActiveSheet.SetActiveCell(row, col)
            End If
        End Sub

        ''' <summary>Puts the active cell on the first cell that takes the tab, scrolled to the top,
        ''' without raising LeaveCell; with setFocus the grid takes the focus.</summary>
        Public Sub CustomSetLeftTopCell(setFocus As Boolean)
            Dim sh As SheetView = ActiveSheet
            If sh Is Nothing OrElse sh.RowCount = 0 OrElse sh.ColumnCount = 0 Then Return
            Dim first As Point = NextCell(sh, 移動方向.右, 0, -1)
            If first.X < 0 Then first = New Point(0, 0)
            SetViewportTopRow(0, sh.FrozenRowCount)
            SetViewportLeftColumn(0, sh.FrozenColumnCount)
            sh.SetActiveCell(first.Y, first.X)
            If setFocus Then Focus()
        End Sub

        ''' <summary>Colours the first HilightColumns cells of the active row and the first HilightRows
        ''' cells of its column, so the pupil and the item being entered stand out.</summary>
        Private Sub HilightHeader(row As Integer, col As Integer)
            DehilightHeader()
            If row < HilightRows OrElse col < HilightColumns Then Return
            For c As Integer = 0 To HilightColumns - 1 : Hilight(row, c) : Next
            For r As Integer = 0 To HilightRows - 1 : Hilight(r, col) : Next
        End Sub

        Private Sub Hilight(row As Integer, col As Integer)
            Dim k As Long = CLng(row) * 100000L + col
            Dim original As Color
            If Not _savedBackColor.TryGetValue(k, original) Then original = ActiveSheet.Cells(row, col).BackColor
            _hilighted(k) = original
            ActiveSheet.Cells(row, col).BackColor = HilightColor
        End Sub

        ''' <summary>Gives the highlighted header cells their colours back.</summary>
        Public Sub DehilightHeader()
            Dim sh As SheetView = ActiveSheet
            For Each kv In _hilighted
                Dim r As Integer = CInt(kv.Key \ 100000L), c As Integer = CInt(kv.Key Mod 100000L)
                If r < sh.RowCount AndAlso c < sh.ColumnCount Then sh.Cells(r, c).BackColor = kv.Value
            Next
            _hilighted.Clear()
        End Sub

#End Region

#Region "Editing"

        ''' <summary>Writes the editor's text into the cell and, in permanent edit mode, goes on editing.</summary>
        Private Sub Commit()
            If Not EditMode Then Return
            StopCellEditing()
            If EditModePermanent AndAlso ContainsFocus Then BeginEdit(Nothing)
        End Sub

        Private Sub OnEditStarted(sender As Object, e As EventArgs)
            _editOld = ActiveSheet.Cells(ActiveSheet.ActiveRowIndex, ActiveSheet.ActiveColumnIndex).Value
            If _hooked Is EditingControl Then Return
            _hooked = EditingControl
            AddHandler _hooked.KeyDown, Sub(s, ke) RaiseEvent CustomEditingControlKeyDown(Me, ke)
            AddHandler _hooked.KeyPress, Sub(s, ke) RaiseEvent CustomEditingControlKeyPress(Me, ke)
            AddHandler _hooked.Click, Sub(s, ce) RaiseEvent CustomEditingControlClick(Me, ce)
        End Sub

        Private Sub OnEdited(sender As Object, e As ChangeEventArgs)
            PushUndo({New UndoItem With {.Sheet = e.View, .Row = e.Row, .Col = e.Column,
                                         .OldValue = _editOld, .NewValue = e.View.Cells(e.Row, e.Column).Value}}.ToList)
        End Sub

        Public Sub SetValue(row As Integer, col As Integer, value As Object)
            Dim cell As Cell = ActiveSheet.Cells(row, col)
            Dim item As New UndoItem With {.Sheet = ActiveSheet, .Row = row, .Col = col, .OldValue = cell.Value, .NewValue = value}
            cell.Value = value
            PushUndo({item}.ToList)
        End Sub

        ''' <summary>True when the active cell's text fits its cell type (number range, length).</summary>
        Public Function CheckValue() As Boolean
            Commit()
            Dim sh As SheetView = ActiveSheet
            If sh Is Nothing Then Return True
            Dim cell As Cell = sh.Cells(sh.ActiveRowIndex, sh.ActiveColumnIndex)
            Dim nt = TryCast(cell.CellType, NumberCellType)
            If nt IsNot Nothing AndAlso cell.Text <> "" Then
                Return IsNumeric(cell.Text) AndAlso CDbl(cell.Text) >= nt.MinimumValue AndAlso CDbl(cell.Text) <= nt.MaximumValue
            End If
            Dim tt = TryCast(cell.CellType, TextCellType)
            Return tt Is Nothing OrElse tt.MaxLength <= 0 OrElse cell.Text.Length <= tt.MaxLength
        End Function

        ''' <summary>Commits the edit and raises Validating as leaving the grid would; True when a handler cancelled.</summary>
        Public Function DoValidatingEvent() As Boolean
            Commit()
            Dim e As New CancelEventArgs
            OnValidating(e)
            Return e.Cancel
        End Function

        Public Sub CustomSaveBackColorAll()
            Dim sh As SheetView = ActiveSheet
            _savedBackColor.Clear()
            _hilighted.Clear()
            For r As Integer = 0 To sh.RowCount - 1
                For c As Integer = 0 To sh.ColumnCount - 1
                    _savedBackColor(CLng(r) * 100000L + c) = sh.Cells(r, c).BackColor
                Next
            Next
        End Sub

        Public Sub CustomSaveBackColorCell(cell As Cell)
            _savedBackColor(CLng(cell.Row) * 100000L + cell.Column) = cell.BackColor
        End Sub

#End Region

#Region "Paste and undo"

        Protected Overrides Sub ClipboardPaste()
            If Not ClipboardPasteFlg Then Return
            Dim text As String = Clipboard.GetText()
            If Not String.IsNullOrEmpty(text) Then Paste(text)
        End Sub

        ''' <summary>Pastes tab/line separated text from the active cell on. Locked cells and cells a
        ''' PasteItemCheck2 handler cancels are left as they are; every pasted cell raises PasteItemExec.
        ''' Rows past the last row run on into PasteNextSpread from its first row below the frozen rows.</summary>
        Friend Sub Paste(text As String)
            Dim sh As SheetView = ActiveSheet
            If sh Is Nothing Then Return
            StopCellEditing()
            Dim lines As String() = text.Replace(vbCrLf, vbLf).TrimEnd(ControlChars.Lf).Split(ControlChars.Lf)
            Dim col0 As Integer = sh.ActiveColumnIndex
            Dim target As ComSpread = Me
            Dim row As Integer = sh.ActiveRowIndex
            Dim items As New List(Of UndoItem)
            For Each line In lines
                If row >= target.ActiveSheet.RowCount Then
                    If target.PasteNextSpread Is Nothing Then Exit For
                    target = target.PasteNextSpread
                    row = target.ActiveSheet.FrozenRowCount
                    If row >= target.ActiveSheet.RowCount Then Exit For
                End If
                Dim values As String() = line.Split(ControlChars.Tab)
                For j As Integer = 0 To values.Length - 1
                    If col0 + j >= target.ActiveSheet.ColumnCount Then Exit For
                    Dim item As UndoItem = target.PasteCell(row, col0 + j, values(j))
                    If item IsNot Nothing Then items.Add(item)
                Next
                row += 1
            Next
            If items.Count > 0 Then PushUndo(items)
            If EditModePermanent AndAlso ContainsFocus Then BeginEdit(Nothing)
        End Sub

        Private Function PasteCell(row As Integer, col As Integer, value As String) As UndoItem
            Dim cell As Cell = ActiveSheet.Cells(row, col)
            If cell.Locked Then Return Nothing
            Dim chk As New PasteItemCheckEventArgs With {.PasteValue = value, .PasteCol = col}
            RaiseEvent PasteItemCheck2(Me, chk)
            If chk.Cancel Then Return Nothing
            Dim item As New UndoItem With {.Sheet = ActiveSheet, .Row = row, .Col = col, .OldValue = cell.Value}
            cell.Text = chk.PasteValue
            item.NewValue = cell.Value
            RaiseEvent PasteItemExec(Me, New PasteItemExecEventArgs With {.PasteRow = row, .PasteCol = col})
            Return item
        End Function

        Private Sub PushUndo(items As List(Of UndoItem))
            _undo.Push(items)
            _redo.Clear()
        End Sub

        Protected Overrides Sub PerformUndo(redo As Boolean)
            StopCellEditing()
            Dim from As Stack(Of List(Of UndoItem)) = If(redo, _redo, _undo)
            If from.Count = 0 Then Return
            Dim items As List(Of UndoItem) = from.Pop()
            For Each it In items
                it.Sheet.Cells(it.Row, it.Col).Value = If(redo, it.NewValue, it.OldValue)
            Next
            If redo Then _undo.Push(items) Else _redo.Push(items)
            If EditModePermanent AndAlso ContainsFocus Then BeginEdit(Nothing)
        End Sub

        ''' <summary>Forgets every change that undo or redo could bring back.</summary>
        Public Sub AllClearUndoRedo()
            _undo.Clear()
            _redo.Clear()
        End Sub

#End Region

#Region "Cell set-up"

        ''' <summary>Gives a cell a text type (CustomTextCellType) with its look; without tabStop the
        ''' cell takes the tab when it is not locked.</summary>
        Public Sub CustomCellSetText(row As Integer, col As Integer, hAlign As CellHorizontalAlignment, vAlign As CellVerticalAlignment,
                                     orientation As FarPoint.Win.TextOrientation, multiLine As Boolean, wordWrap As Boolean,
                                     fontName As String, fontSize As Single, fontStyle As FontStyle, ime As ImeMode, locked As Boolean,
                                     Optional tabStop As Boolean? = Nothing, Optional maxLength As Integer = 0)
            CustomCellSetText(row, col, row, col, hAlign, vAlign, orientation, multiLine, wordWrap, fontName, fontSize, fontStyle, ime, locked, tabStop.GetValueOrDefault(Not locked))
            If maxLength > 0 Then DirectCast(ActiveSheet.Cells(row, col).CellType, TextCellType).MaxLength = maxLength
        End Sub

        Public Sub CustomCellSetText(row As Integer, col As Integer, row2 As Integer, col2 As Integer,
                                     hAlign As CellHorizontalAlignment, vAlign As CellVerticalAlignment,
                                     orientation As FarPoint.Win.TextOrientation, multiLine As Boolean, wordWrap As Boolean,
                                     fontName As String, fontSize As Single, fontStyle As FontStyle, ime As ImeMode, locked As Boolean, tabStop As Boolean)
            Dim ct As New CustomTextCellType With {.Multiline = multiLine, .WordWrap = wordWrap, .TextOrientation = orientation}
            SetLook(ActiveSheet.Cells(row, col, row2, col2), ct, hAlign, vAlign, fontName, fontSize, fontStyle, ime, locked, tabStop)
        End Sub

        ''' <summary>Gives a cell a number type holding min to max with the given decimals.</summary>
        Public Sub CustomCellSetNumber(row As Integer, col As Integer, hAlign As CellHorizontalAlignment, vAlign As CellVerticalAlignment,
                                       orientation As FarPoint.Win.TextOrientation, separator As Boolean,
                                       min As Integer, max As Integer, decimals As Integer,
                                       fontName As String, fontSize As Single, fontStyle As FontStyle, ime As ImeMode, locked As Boolean, tabStop As Boolean)
            Dim nt As New NumberCellType With {.MinimumValue = min, .MaximumValue = max, .DecimalPlaces = decimals, .ShowSeparator = separator}
            SetLook(ActiveSheet.Cells(row, col), nt, hAlign, vAlign, fontName, fontSize, fontStyle, ime, locked, tabStop)
        End Sub

        ''' <summary>Gives a cell a text type written top to bottom.</summary>
        Public Sub CustomCellSetVertical(row As Integer, col As Integer, hAlign As CellHorizontalAlignment, multiLine As Boolean, wordWrap As Boolean,
                                         fontName As String, fontSize As Single, fontStyle As FontStyle, ime As ImeMode, locked As Boolean, tabStop As Boolean)
            Dim ct As New CustomTextCellType With {.Multiline = multiLine, .WordWrap = wordWrap, .TextOrientation = FarPoint.Win.TextOrientation.TextTopDownRTL}
            SetLook(ActiveSheet.Cells(row, col), ct, hAlign, CellVerticalAlignment.Center, fontName, fontSize, fontStyle, ime, locked, tabStop)
        End Sub

        Private Shared Sub SetLook(cells As Cell, ct As ICellType, hAlign As CellHorizontalAlignment, vAlign As CellVerticalAlignment,
                                   fontName As String, fontSize As Single, fontStyle As FontStyle, ime As ImeMode, locked As Boolean, tabStop As Boolean)
            cells.CellType = ct
            cells.HorizontalAlignment = hAlign
            cells.VerticalAlignment = vAlign
            cells.Font = New Font(fontName, fontSize, fontStyle)
            cells.ImeMode = ime
            cells.Locked = locked
            cells.TabStop = tabStop
        End Sub

        ''' <summary>Adds lines on the named sides of every cell of the block; lines already there stay.</summary>
        Public Sub CustomCellSetLineOnly(row As Integer, col As Integer, row2 As Integer, col2 As Integer, color As Color, width As Integer,
                                         left As Boolean, top As Boolean, right As Boolean, bottom As Boolean)
            Dim sh As SheetView = ActiveSheet
            For r As Integer = row To row2
                For c As Integer = col To col2
                    Dim old As FarPoint.Win.LineBorder = sh.Cells(r, c).Border
                    sh.Cells(r, c).Border = New FarPoint.Win.LineBorder(color, width,
                        left OrElse (old IsNot Nothing AndAlso old.Left), top OrElse (old IsNot Nothing AndAlso old.Top),
                        right OrElse (old IsNot Nothing AndAlso old.Right), bottom OrElse (old IsNot Nothing AndAlso old.Bottom))
                Next
            Next
        End Sub

#End Region

    End Class

    ''' <summary>The text type the Custom* helpers put on a cell.</summary>
    <Serializable>
    Public Class CustomTextCellType
        Inherits TextCellType
        Public Property HilightAllways As Boolean
        Public Property NoContextMenu As Boolean
    End Class

    ''' <summary>One pasted value before it goes in: a handler may change PasteValue or refuse it with Cancel.</summary>
    Public Class PasteItemCheckEventArgs
        Inherits EventArgs
        Public Property PasteValue As String
        Public Property PasteCol As Integer
        Public Property Cancel As Boolean
    End Class

    ''' <summary>A cell a paste has written.</summary>
    Public Class PasteItemExecEventArgs
        Inherits EventArgs
        Public Property PasteRow As Integer
        Public Property PasteCol As Integer
    End Class

    Public Class CustomCellEventArgs
        Inherits EventArgs
    End Class

End Namespace
