' Stand-in for FarPoint Spread for Windows Forms (FarPoint.Win.Spread.FpSpread): a small working
' grid control. It paints the active sheet (colours, fonts, alignment, multi-line and vertical
' text, spans, cell borders, frozen rows and columns), scrolls, lets the user edit unlocked cells
' through a TextBox laid over the cell, moves the active cell by keyboard and mouse through input
' maps, and raises LeaveCell (before the active cell changes), EnterCell (after), EditChange and
' the other events the program handles. Designer-only settings are plain properties.
' Only the members the program and ComSpread call. Not the vendor's code.
Imports System.ComponentModel

Namespace FarPoint.Win.Spread

    ''' <summary>
    ''' Imitates part of the Spread grid control. Keystrokes pass through ProcessCmdKey to an
    ''' InputMap. DoAction then turns the bound SpreadActions value, Action or action name into
    ''' calls to MoveActiveCell, BeginEdit or EndEdit. Mouse clicks reach MoveActiveCell through
    ''' HitTest. Editing lays one TextBox over the active cell and writes its text back into the
    ''' cell on commit. OnPaint draws the sheet as separate frozen, scrolling and trailing regions.
    ''' Several settings here are stored and never read, unlike the library, where they change how
    ''' the control looks or behaves.
    ''' </summary>
    Public Enum BorderCollapse
        Separate = 0
        Collapse = 1
        [Single] = 2
        Classic = 3
    End Enum

    Public Enum SplitBoxPolicy
        AsNeeded
        Always
        Never
    End Enum

    Public Enum ScrollBarPolicy
        AsNeeded
        Always
        Never
    End Enum

    Public Enum ScrollBarTrackPolicy
        Off
        Vertical
        Horizontal
        Both
    End Enum

    Public Enum SpreadPanningMode
        Both
    End Enum

    Public Enum InputMapMode
        WhenFocused
        WhenAncestorOfFocused
    End Enum

    Public Enum OperationMode
        Normal
    End Enum

    Public Enum SpreadActions
        CancelEditing
        ClearCell
        ClipboardCopy
        ClipboardCopyAsStringSkipHidden
        ClipboardCut
        ClipboardPasteAll
        ComboShowList
        DateTimeNow
        ExtendToFirstCell
        ExtendToFirstColumn
        ExtendToLastCell
        ExtendToLastColumn
        ExtendToNextColumnVisual
        ExtendToNextPageOfColumns
        ExtendToNextPageOfRows
        ExtendToNextRow
        ExtendToPreviousColumnVisual
        ExtendToPreviousPageOfColumns
        ExtendToPreviousPageOfRows
        ExtendToPreviousRow
        MoveToFirstCell
        MoveToFirstColumn
        MoveToLastCell
        MoveToLastColumn
        MoveToNextColumnVisual
        MoveToNextColumnWrap
        MoveToNextPageOfColumns
        MoveToNextPageOfRows
        MoveToNextRow
        MoveToPreviousColumnVisual
        MoveToPreviousColumnWrap
        MoveToPreviousPageOfColumns
        MoveToPreviousPageOfRows
        MoveToPreviousRow
        Redo
        Undo
        SelectColumn
        SelectRow
        SelectSheet
        ShowSubEditor
        StartEditing
        StartEditingFormula
        StopEditing
    End Enum

    Public Class Keystroke
        Public ReadOnly Property KeyData As Keys
        Public ReadOnly Property KeyChar As Char

        Public Sub New(keyCode As Keys, modifiers As Keys)
            KeyData = keyCode Or modifiers
        End Sub

        Public Sub New(keyChar As Char)
            Me.KeyChar = keyChar
        End Sub
    End Class

    ''' <summary>Keystroke to action: a SpreadActions value, or the name of an action in the ActionMap.</summary>
    Public Class InputMap
        Private ReadOnly _map As New Dictionary(Of Keys, Object)
        Public Property Parent As InputMap

        Public Sub Put(ks As Keystroke, action As Object)
            ' A Keystroke built from a character has KeyData Keys.None, so it is dropped here and
            ' character bindings never take effect in this stub, while the library's InputMap maps
            ' them.
            If ks.KeyData <> Keys.None Then _map(ks.KeyData) = action
        End Sub

        Public Function [Get](ks As Keystroke) As Object
            Return Find(ks.KeyData)
        End Function

        Friend Function Find(key As Keys) As Object
            Dim a As Object = Nothing
            If _map.TryGetValue(key, a) Then Return a
            Return If(Parent Is Nothing, Nothing, Parent.Find(key))
        End Function
    End Class

    Public MustInherit Class Action
        Public MustOverride Sub PerformAction(sender As Object)
    End Class

    Public Class ActionMap
        Private ReadOnly _map As New Dictionary(Of Object, Action)

        Public Sub Put(key As Object, action As Action)
            _map(key) = action
        End Sub

        Public Function [Get](key As Object) As Action
            Dim a As Action = Nothing
            _map.TryGetValue(key, a)
            Return a
        End Function
    End Class

    Public Interface IFocusIndicatorRenderer
    End Interface

    Public Class SolidFocusIndicatorRenderer
        Implements IFocusIndicatorRenderer
        Public ReadOnly Property Color As Color
        Public ReadOnly Property Thickness As Integer

        Public Sub New(color As Color, thickness As Integer)
            Me.Color = color : Me.Thickness = thickness
        End Sub
    End Class

    Public Class DefaultFocusIndicatorRenderer
        Implements IFocusIndicatorRenderer
        Public ReadOnly Property Thickness As Integer

        Public Sub New(Optional thickness As Integer = 1)
            Me.Thickness = thickness
        End Sub
    End Class

    Public Class DefaultScrollBarRenderer
        Public Property Parent As Object
    End Class

    Public Class FpScrollBarButtonCollection
        Public ReadOnly Property Names As String

        Public Sub New(names As String)
            Me.Names = names
        End Sub
    End Class

    ''' <summary>Settings of a scroll bar; the control draws a plain one.</summary>
    Public Class FpScrollBar
        Public Property Buttons As FpScrollBarButtonCollection
        Public Property Name As String
        Public Property Renderer As Object
        Public Property TabIndex As Integer
    End Class

    Public Class LeaveCellEventArgs
        Inherits EventArgs
        Public ReadOnly Property View As SheetView
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer
        Public ReadOnly Property NewRow As Integer
        Public ReadOnly Property NewColumn As Integer
        Public Property Cancel As Boolean

        Public Sub New(view As SheetView, row As Integer, column As Integer, newRow As Integer, newColumn As Integer)
            Me.View = view : Me.Row = row : Me.Column = column : Me.NewRow = newRow : Me.NewColumn = newColumn
        End Sub
    End Class

    Public Class EnterCellEventArgs
        Inherits EventArgs
        Public ReadOnly Property View As SheetView
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer

        Public Sub New(view As SheetView, row As Integer, column As Integer)
            Me.View = view : Me.Row = row : Me.Column = column
        End Sub
    End Class

    Public Class EditorNotifyEventArgs
        Inherits EventArgs
        Public ReadOnly Property View As SheetView
        Public ReadOnly Property EditingControl As Control
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer

        Public Sub New(view As SheetView, editingControl As Control, row As Integer, column As Integer)
            Me.View = view : Me.EditingControl = editingControl : Me.Row = row : Me.Column = column
        End Sub
    End Class

    ''' <summary>Raised after the user's edit changed a cell.</summary>
    Public Class ChangeEventArgs
        Inherits EventArgs
        Public ReadOnly Property View As SheetView
        Public ReadOnly Property Row As Integer
        Public ReadOnly Property Column As Integer

        Public Sub New(view As SheetView, row As Integer, column As Integer)
            Me.View = view : Me.Row = row : Me.Column = column
        End Sub
    End Class

    Public Class TopChangeEventArgs
        Inherits EventArgs
        Public ReadOnly Property OldTop As Integer
        Public ReadOnly Property NewTop As Integer

        Public Sub New(oldTop As Integer, newTop As Integer)
            Me.OldTop = oldTop : Me.NewTop = newTop
        End Sub
    End Class

    Public Class LeftChangeEventArgs
        Inherits EventArgs
        Public ReadOnly Property OldLeft As Integer
        Public ReadOnly Property NewLeft As Integer

        Public Sub New(oldLeft As Integer, newLeft As Integer)
            Me.OldLeft = oldLeft : Me.NewLeft = newLeft
        End Sub
    End Class

    Public Class PrintBackgroundEventArgs
        Inherits EventArgs
        Public ReadOnly Property Graphics As Graphics
        Public ReadOnly Property PageNumber As Integer

        Public Sub New(graphics As Graphics, pageNumber As Integer)
            Me.Graphics = graphics : Me.PageNumber = pageNumber
        End Sub
    End Class

    ''' <summary>The in-cell editor. Click is raised also when a click on the grid lands on its cell.</summary>
    Friend Class CellEditor
        Inherits TextBox

        Friend Sub RaiseClick(e As MouseEventArgs)
            OnClick(e)
        End Sub
    End Class

    Public Class FpSpread
        Inherits Control
        Implements ISupportInitialize

        Private ReadOnly _sheets As SheetViewCollection
        Private ReadOnly _editor As New CellEditor
        Private ReadOnly _vbar As New VScrollBar
        Private ReadOnly _hbar As New HScrollBar
        Private ReadOnly _inputMaps As New Dictionary(Of InputMapMode, InputMap)
        Private ReadOnly _defaultMaps As New Dictionary(Of InputMapMode, InputMap)
        Private ReadOnly _actionMap As New ActionMap
        Private _editing As Boolean
        Private _editRow, _editCol As Integer
        Private _loadingEditor As Boolean
        Private _topRow, _leftCol As Integer
        Private _borderStyle As BorderStyle = BorderStyle.FixedSingle

        Public Event LeaveCell As EventHandler(Of LeaveCellEventArgs)
        Public Event EnterCell As EventHandler(Of EnterCellEventArgs)
        Public Event EditChange As EventHandler(Of EditorNotifyEventArgs)
        Public Event EditModeOn As EventHandler
        Public Event EditModeOff As EventHandler
        Public Event Change As EventHandler(Of ChangeEventArgs)
        Public Event TopChange As EventHandler(Of TopChangeEventArgs)
        Public Event LeftChange As EventHandler(Of LeftChangeEventArgs)
        Public Event PrintBackground As EventHandler(Of PrintBackgroundEventArgs)

        Public Property ActiveSheetIndex As Integer
        ''' <summary>
        ''' AllowUserToTouchZoom, AllowUserZoom, BorderCollapse, ColumnSplitBoxPolicy,
        ''' RowSplitBoxPolicy, RetainSelectionBlock, ShowGrippersInEditingStatus, PanningMode,
        ''' ScrollBarTrackPolicy and InterfaceRenderer are kept but never read by this control, so
        ''' they change nothing here, unlike the library, which acts on them.
        ''' </summary>
        Public Property AllowUserToTouchZoom As Boolean
        Public Property AllowUserZoom As Boolean
        Public Property BorderCollapse As BorderCollapse
        Public Property ColumnSplitBoxPolicy As SplitBoxPolicy
        Public Property RowSplitBoxPolicy As SplitBoxPolicy
        Public Property EditModePermanent As Boolean
        Public Property EditModeReplace As Boolean
        Public Property RetainSelectionBlock As Boolean
        Public Property ShowGrippersInEditingStatus As Boolean
        Public Property PanningMode As SpreadPanningMode
        Public Property ScrollBarTrackPolicy As ScrollBarTrackPolicy
        Public Property HorizontalScrollBarPolicy As ScrollBarPolicy
        Public Property VerticalScrollBarPolicy As ScrollBarPolicy
        Public Property FocusRenderer As IFocusIndicatorRenderer = New DefaultFocusIndicatorRenderer
        Public Property InterfaceRenderer As Object
        ''' <summary>
        ''' These only hold settings: the bars shown are plain VScrollBar and HScrollBar controls,
        ''' so buttons, names and renderers set on them do not appear, as they would in the library.
        ''' </summary>
        Public ReadOnly Property HorizontalScrollBar As New FpScrollBar
        Public ReadOnly Property VerticalScrollBar As New FpScrollBar

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            _sheets = New SheetViewCollection(Me)
            BackColor = SystemColors.Control
            _editor.Visible = False
            _editor.BorderStyle = System.Windows.Forms.BorderStyle.None
            _editor.Multiline = True
            _vbar.Dock = DockStyle.Right : _vbar.Visible = False
            _hbar.Dock = DockStyle.Bottom : _hbar.Visible = False
            Controls.Add(_editor) : Controls.Add(_vbar) : Controls.Add(_hbar)
            AddHandler _editor.TextChanged, AddressOf Editor_TextChanged
            AddHandler _vbar.ValueChanged, Sub() SetTop(_vbar.Value)
            AddHandler _hbar.ValueChanged, Sub() SetLeft(_hbar.Value)
            BuildDefaultMaps()
        End Sub

        Public ReadOnly Property Sheets As SheetViewCollection
            Get
                Return _sheets
            End Get
        End Property

        Public Property ActiveSheet As SheetView
            Get
                If ActiveSheetIndex < 0 OrElse ActiveSheetIndex >= _sheets.Count Then Return Nothing
                Return _sheets(ActiveSheetIndex)
            End Get
            Set(value As SheetView)
                For i As Integer = 0 To _sheets.Count - 1
                    If _sheets(i) Is value Then ActiveSheetIndex = i
                Next
                Invalidate()
            End Set
        End Property

        Public Property BorderStyle As BorderStyle
            Get
                Return _borderStyle
            End Get
            Set(value As BorderStyle)
                _borderStyle = value : Invalidate()
            End Set
        End Property

        ''' <summary>The editor while a cell is being edited, else Nothing.</summary>
        Public ReadOnly Property EditingControl As Control
            Get
                Return If(_editing, _editor, Nothing)
            End Get
        End Property

        Public Property EditMode As Boolean
            Get
                Return _editing
            End Get
            Set(value As Boolean)
                If value Then BeginEdit(Nothing) Else StopCellEditing()
            End Set
        End Property

        ''' <summary>
        ''' The operation mode argument is ignored, so there is one map per InputMapMode. The
        ''' library keeps a separate map for each operation mode.
        ''' </summary>
        Public Sub SetInputMap(mode As InputMapMode, operationMode As OperationMode, map As InputMap)
            _inputMaps(mode) = map
        End Sub

        Public Function GetInputMap(mode As InputMapMode) As InputMap
            Dim m As InputMap = Nothing
            Return If(_inputMaps.TryGetValue(mode, m), m, _defaultMaps(mode))
        End Function

        Public Function GetActionMap() As ActionMap
            Return _actionMap
        End Function

        ''' <summary>
        ''' The viewport arguments of these four overloads are ignored and the single view scrolls,
        ''' whereas the library sets the top row or left column of the viewport named.
        ''' </summary>
        Public Sub SetViewportTopRow(viewport As Integer, row As Integer)
            SetTop(row)
        End Sub

        Public Sub SetViewportTopRow(rowViewport As Integer, columnViewport As Integer, row As Integer)
            SetTop(row)
        End Sub

        Public Sub SetViewportLeftColumn(viewport As Integer, column As Integer)
            SetLeft(column)
        End Sub

        Public Sub SetViewportLeftColumn(rowViewport As Integer, columnViewport As Integer, column As Integer)
            SetLeft(column)
        End Sub

        ''' <summary>
        ''' Empty body: the library makes the given viewport active, here nothing changes.
        ''' </summary>
        Public Sub SetActiveViewport(sheet As Integer, rowViewport As Integer, columnViewport As Integer)
        End Sub

        Public Sub LoadFormulas(value As Boolean)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            UpdateScrollBars()
        End Sub

        '---------------------------------------------------------------- sheet notifications

        Friend Sub SheetChanged(sheet As SheetView, layout As Boolean)
            If sheet IsNot ActiveSheet Then Return
            If layout Then UpdateScrollBars() : PositionEditor()
            Invalidate()
        End Sub

        Friend Sub CellValueChanged(sheet As SheetView, row As Integer, col As Integer)
            If _editing AndAlso sheet Is ActiveSheet AndAlso row = _editRow AndAlso col = _editCol Then
                _loadingEditor = True
                _editor.Text = sheet.Cells(row, col).Text
                _editor.SelectionStart = _editor.TextLength
                _loadingEditor = False
            End If
        End Sub

        '---------------------------------------------------------------- active cell

        ''' <summary>Moves the active cell as the user does: the edit is committed, LeaveCell is
        ''' raised while the old cell is still active (a handler may cancel), then the cell changes
        ''' and EnterCell is raised. Returns False when the move was cancelled.</summary>
        Protected Function MoveActiveCell(row As Integer, column As Integer) As Boolean
            Dim sh As SheetView = ActiveSheet
            If sh Is Nothing OrElse row < 0 OrElse column < 0 OrElse row >= sh.RowCount OrElse column >= sh.ColumnCount Then Return False
            If row = sh.ActiveRow AndAlso column = sh.ActiveCol Then
                If EditModePermanent AndAlso ContainsFocus AndAlso Not _editing Then BeginEdit(Nothing)
                Return True
            End If
            StopCellEditing()
            Dim le As New LeaveCellEventArgs(sh, sh.ActiveRow, sh.ActiveCol, row, column)
            RaiseEvent LeaveCell(Me, le)
            If le.Cancel Then
                If EditModePermanent AndAlso ContainsFocus Then BeginEdit(Nothing)
                Return False
            End If
            sh.ActiveRow = row : sh.ActiveCol = column
            EnsureVisible(row, column)
            RaiseEvent EnterCell(Me, New EnterCellEventArgs(sh, row, column))
            If EditModePermanent AndAlso ContainsFocus Then BeginEdit(Nothing)
            Invalidate()
            Return True
        End Function

        Private Function Anchor(sh As SheetView, row As Integer, col As Integer) As Point
            Dim a As Long
            If sh.SpanMap().TryGetValue(SheetView.Key(row, col), a) Then Return New Point(CInt(a Mod 100000L), CInt(a \ 100000L))
            Return New Point(col, row)
        End Function

        '---------------------------------------------------------------- editing

        Protected Sub BeginEdit(initialText As String)
            Dim sh As SheetView = ActiveSheet
            If sh Is Nothing OrElse sh.RowCount = 0 OrElse sh.ColumnCount = 0 Then Return
            Dim r As Integer = sh.ActiveRow, c As Integer = sh.ActiveCol
            Dim cell As Cell = sh.Cells(r, c)
            If cell.Locked Then Return
            If _editing Then
                If initialText Is Nothing Then Return
                StopCellEditing()
            End If
            Dim d As CellData = If(sh.Find(r, c), New CellData)
            Dim tt = TryCast(d.CellType, CellType.TextCellType)
            _loadingEditor = True
            _editRow = r : _editCol = c : _editing = True
            _editor.Text = If(initialText, cell.Text)
            _editor.ReadOnly = tt IsNot Nothing AndAlso tt.ReadOnly
            _editor.MaxLength = If(tt IsNot Nothing AndAlso tt.MaxLength > 0, tt.MaxLength, 32767)
            _editor.Font = CellFont(sh, r, c)
            _editor.BackColor = CellBack(sh, r, c, d)
            _editor.ForeColor = If(d.ForeColor.IsEmpty, Color.Black, d.ForeColor)
            _editor.TextAlign = If(d.HAlign = CellHorizontalAlignment.Right, HorizontalAlignment.Right,
                                If(d.HAlign = CellHorizontalAlignment.Center, HorizontalAlignment.Center, HorizontalAlignment.Left))
            _editor.ImeMode = d.ImeMode
            _loadingEditor = False
            PositionEditor()
            _editor.Visible = True
            If ContainsFocus Then _editor.Focus()
            ' EditModeReplace: typing replaces the text unless the cell type puts the caret elsewhere.
            Dim pos As CellType.EditorFocusCursorPosition = If(tt Is Nothing, CellType.EditorFocusCursorPosition.Inherit, tt.FocusPosition)
            If initialText Is Nothing AndAlso (pos = CellType.EditorFocusCursorPosition.SelectAll OrElse
                                               (EditModeReplace AndAlso pos = CellType.EditorFocusCursorPosition.Inherit)) Then
                _editor.SelectAll()
            Else
                _editor.SelectionStart = _editor.TextLength
            End If
            RaiseEvent EditModeOn(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Ends editing and writes the editor's text into the cell.</summary>
        Public Sub StopCellEditing()
            EndEdit(True)
        End Sub

        Private _leaving As Boolean

        Private Sub EndEdit(commit As Boolean)
            If Not _editing Then Return
            _editing = False
            Dim sh As SheetView = ActiveSheet
            If commit AndAlso sh IsNot Nothing AndAlso _editRow < sh.RowCount AndAlso _editCol < sh.ColumnCount Then
                Dim cell As Cell = sh.Cells(_editRow, _editCol)
                If cell.Text <> _editor.Text Then
                    cell.Text = _editor.Text
                    RaiseEvent Change(Me, New ChangeEventArgs(sh, _editRow, _editCol))
                End If
            End If
            If _editor.Focused AndAlso Not _leaving Then Focus()
            _editor.Visible = False
            RaiseEvent EditModeOff(Me, EventArgs.Empty)
            Invalidate()
        End Sub

        Private Sub Editor_TextChanged(sender As Object, e As EventArgs)
            If _loadingEditor OrElse Not _editing Then Return
            RaiseEvent EditChange(Me, New EditorNotifyEventArgs(ActiveSheet, _editor, _editRow, _editCol))
        End Sub

        Private Sub PositionEditor()
            If Not _editing OrElse ActiveSheet Is Nothing Then Return
            Dim rc As Rectangle = SpanRect(ActiveSheet, _editRow, _editCol)
            Dim area As Rectangle = GridArea()
            rc.Intersect(area)
            If rc.Width <= 2 OrElse rc.Height <= 2 Then _editor.Bounds = New Rectangle(-100, -100, 10, 10) : Return
            _editor.Bounds = New Rectangle(rc.X + 2, rc.Y + 2, rc.Width - 4, rc.Height - 4)
        End Sub

        '---------------------------------------------------------------- keyboard and mouse

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            Dim mode As InputMapMode = If(_editor.Focused, InputMapMode.WhenAncestorOfFocused, InputMapMode.WhenFocused)
            Dim act As Object = GetInputMap(mode).Find(keyData)
            If act Is Nothing Then act = _defaultMaps(mode).Find(keyData)
            If act IsNot Nothing AndAlso DoAction(act) Then Return True
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Return True
        End Function

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If Not e.Handled AndAlso Not Char.IsControl(e.KeyChar) AndAlso Not _editing Then
                BeginEdit(e.KeyChar.ToString)
                e.Handled = True
            End If
        End Sub

        Protected Overrides Sub OnEnter(e As EventArgs)
            MyBase.OnEnter(e)
            If EditModePermanent AndAlso Not _editing Then BeginEdit(Nothing)
            Invalidate()
        End Sub

        Protected Overrides Sub OnLeave(e As EventArgs)
            _leaving = True
            StopCellEditing()
            _leaving = False
            MyBase.OnLeave(e)
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Dim sh As SheetView = ActiveSheet
            If sh Is Nothing Then Return
            Dim hit As Point = HitTest(e.Location)
            If hit.X < 0 Then Focus() : Return
            ' Focus goes straight to the editor when there is one, so the grid is validated once.
            Dim moved As Boolean = MoveActiveCell(hit.Y, hit.X)
            If moved AndAlso EditModePermanent AndAlso Not _editing Then BeginEdit(Nothing)
            If Not _editing Then Focus() : Return
            _editor.Focus()
            If moved Then _editor.RaiseClick(New MouseEventArgs(e.Button, e.Clicks, e.X - _editor.Left, e.Y - _editor.Top, e.Delta))
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            If Not _editing Then BeginEdit(Nothing)
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            SetTop(_topRow - Math.Sign(e.Delta) * 3)
        End Sub

        Private Function DoAction(act As Object) As Boolean
            If TypeOf act Is String Then
                Dim a As Action = _actionMap.Get(act)
                If a Is Nothing Then Return False
                a.PerformAction(Me)
                Return True
            End If
            If TypeOf act Is Action Then DirectCast(act, Action).PerformAction(Me) : Return True
            If Not TypeOf act Is SpreadActions Then Return False
            Dim sh As SheetView = ActiveSheet
            If sh Is Nothing Then Return False
            Dim r As Integer = sh.ActiveRow, c As Integer = sh.ActiveCol
            Select Case DirectCast(act, SpreadActions)
                Case SpreadActions.MoveToNextRow : MoveActiveCell(r + 1, c)
                Case SpreadActions.MoveToPreviousRow : MoveActiveCell(r - 1, c)
                Case SpreadActions.MoveToNextColumnVisual : MoveActiveCell(r, c + 1)
                Case SpreadActions.MoveToPreviousColumnVisual : MoveActiveCell(r, c - 1)
                Case SpreadActions.MoveToNextColumnWrap
                    If c + 1 < sh.ColumnCount Then MoveActiveCell(r, c + 1) Else MoveActiveCell(r + 1, 0)
                Case SpreadActions.MoveToPreviousColumnWrap
                    If c > 0 Then MoveActiveCell(r, c - 1) Else MoveActiveCell(r - 1, sh.ColumnCount - 1)
                Case SpreadActions.MoveToFirstColumn : MoveActiveCell(r, 0)
                Case SpreadActions.MoveToLastColumn : MoveActiveCell(r, sh.ColumnCount - 1)
                Case SpreadActions.MoveToFirstCell : MoveActiveCell(0, 0)
                Case SpreadActions.MoveToLastCell : MoveActiveCell(sh.RowCount - 1, sh.ColumnCount - 1)
                ' A page is a fixed ten rows in this stub, while the library pages by the rows
                ' currently visible.
                Case SpreadActions.MoveToNextPageOfRows : MoveActiveCell(Math.Min(sh.RowCount - 1, r + 10), c)
                Case SpreadActions.MoveToPreviousPageOfRows : MoveActiveCell(Math.Max(0, r - 10), c)
                Case SpreadActions.StartEditing : BeginEdit(Nothing)
                Case SpreadActions.StopEditing : StopCellEditing()
                Case SpreadActions.CancelEditing : EndEdit(False)
                Case SpreadActions.ClearCell
                    If Not sh.Cells(r, c).Locked Then sh.Cells(r, c).Value = Nothing
                ' Only the active cell's text is copied or cut, never a selected range as in the
                ' library. For ClipboardCopyAsStringSkipHidden, hidden cells play no part since
                ' only one cell is read.
                Case SpreadActions.ClipboardCopy, SpreadActions.ClipboardCopyAsStringSkipHidden, SpreadActions.ClipboardCut
                    Dim s As String = sh.Cells(r, c).Text
                    If s <> "" Then Clipboard.SetText(s)
                    If act = SpreadActions.ClipboardCut AndAlso Not sh.Cells(r, c).Locked Then sh.Cells(r, c).Value = Nothing
                Case SpreadActions.ClipboardPasteAll : ClipboardPaste()
                Case SpreadActions.Undo : PerformUndo(False)
                Case SpreadActions.Redo : PerformUndo(True)
                ' Selection actions such as ExtendToNextRow or SelectRow, and the other values not
                ' listed, return False here and fall through to the base control, whereas the
                ' library carries them out.
                Case Else : Return False
            End Select
            Return True
        End Function

        ''' <summary>Pastes the clipboard text into the active cell when it is unlocked.</summary>
        Protected Overridable Sub ClipboardPaste()
            Dim sh As SheetView = ActiveSheet
            If sh Is Nothing OrElse sh.Cells(sh.ActiveRow, sh.ActiveCol).Locked Then Return
            StopCellEditing()
            sh.Cells(sh.ActiveRow, sh.ActiveCol).Text = Clipboard.GetText()
        End Sub

        Protected Overridable Sub PerformUndo(redo As Boolean)
        End Sub

        Private Sub BuildDefaultMaps()
            Dim f As New InputMap, a As New InputMap
            For Each m In {f, a}
                m.Put(New Keystroke(Keys.Down, Keys.None), SpreadActions.MoveToNextRow)
                m.Put(New Keystroke(Keys.Up, Keys.None), SpreadActions.MoveToPreviousRow)
                m.Put(New Keystroke(Keys.Enter, Keys.None), SpreadActions.MoveToNextRow)
                m.Put(New Keystroke(Keys.Enter, Keys.Shift), SpreadActions.MoveToPreviousRow)
                m.Put(New Keystroke(Keys.Tab, Keys.None), SpreadActions.MoveToNextColumnWrap)
                m.Put(New Keystroke(Keys.Tab, Keys.Shift), SpreadActions.MoveToPreviousColumnWrap)
                m.Put(New Keystroke(Keys.Next, Keys.None), SpreadActions.MoveToNextPageOfRows)
                m.Put(New Keystroke(Keys.Prior, Keys.None), SpreadActions.MoveToPreviousPageOfRows)
                m.Put(New Keystroke(Keys.V, Keys.Control), SpreadActions.ClipboardPasteAll)
                m.Put(New Keystroke(Keys.Z, Keys.Control), SpreadActions.Undo)
                m.Put(New Keystroke(Keys.Y, Keys.Control), SpreadActions.Redo)
            Next
            f.Put(New Keystroke(Keys.Left, Keys.None), SpreadActions.MoveToPreviousColumnVisual)
            f.Put(New Keystroke(Keys.Right, Keys.None), SpreadActions.MoveToNextColumnVisual)
            f.Put(New Keystroke(Keys.Home, Keys.None), SpreadActions.MoveToFirstColumn)
            f.Put(New Keystroke(Keys.End, Keys.None), SpreadActions.MoveToLastColumn)
            f.Put(New Keystroke(Keys.F2, Keys.None), SpreadActions.StartEditing)
            f.Put(New Keystroke(Keys.Delete, Keys.None), SpreadActions.ClearCell)
            f.Put(New Keystroke(Keys.C, Keys.Control), SpreadActions.ClipboardCopy)
            f.Put(New Keystroke(Keys.X, Keys.Control), SpreadActions.ClipboardCut)
            a.Put(New Keystroke(Keys.Escape, Keys.None), SpreadActions.CancelEditing)
            _defaultMaps(InputMapMode.WhenFocused) = f
            _defaultMaps(InputMapMode.WhenAncestorOfFocused) = a
        End Sub

        '---------------------------------------------------------------- layout and scrolling

        Private Function GridArea() As Rectangle
            Dim b As Integer = If(_borderStyle = BorderStyle.None, 0, 1)
            Return New Rectangle(b, b, ClientSize.Width - 2 * b - If(_vbar.Visible, _vbar.Width, 0),
                                 ClientSize.Height - 2 * b - If(_hbar.Visible, _hbar.Height, 0))
        End Function

        Private Function ColX(sh As SheetView, c As Integer) As Integer
            Dim x As Integer = GridArea.X
            Dim fc As Integer = Math.Min(sh.FrozenColumnCount, sh.ColumnCount)
            If c < fc Then
                For i As Integer = 0 To c - 1 : x += sh.ColumnWidth(i) : Next
                Return x
            End If
            For i As Integer = 0 To fc - 1 : x += sh.ColumnWidth(i) : Next
            If c >= _leftCol Then
                For i As Integer = _leftCol To c - 1 : x += sh.ColumnWidth(i) : Next
            Else
                For i As Integer = c To _leftCol - 1 : x -= sh.ColumnWidth(i) : Next
            End If
            Return x
        End Function

        ''' <summary>Rows kept at the bottom (FrozenTrailingRowCount).</summary>
        Private Shared Function TrailCount(sh As SheetView) As Integer
            Return Math.Max(0, Math.Min(sh.FrozenTrailingRowCount, sh.RowCount - sh.FrozenRowCount))
        End Function

        ''' <summary>Where the trailing rows start: after the last scrolling row, or at the bottom when the rows do not fit.</summary>
        Private Function TrailTop(sh As SheetView) As Integer
            Dim tr As Integer = TrailCount(sh), h As Integer = 0
            For i As Integer = sh.RowCount - tr To sh.RowCount - 1 : h += sh.RowHeight(i) : Next
            Dim natural As Integer = If(tr = 0, GridArea.Bottom, RowY(sh, sh.RowCount - tr, False))
            Return Math.Min(natural, GridArea.Bottom - h)
        End Function

        Private Function RowY(sh As SheetView, r As Integer, Optional trailing As Boolean = True) As Integer
            Dim tr As Integer = TrailCount(sh)
            If trailing AndAlso tr > 0 AndAlso r >= sh.RowCount - tr Then
                Dim ty As Integer = TrailTop(sh)
                For i As Integer = sh.RowCount - tr To r - 1 : ty += sh.RowHeight(i) : Next
                Return ty
            End If
            Dim y As Integer = GridArea.Y
            Dim fr As Integer = Math.Min(sh.FrozenRowCount, sh.RowCount)
            If r < fr Then
                For i As Integer = 0 To r - 1 : y += sh.RowHeight(i) : Next
                Return y
            End If
            For i As Integer = 0 To fr - 1 : y += sh.RowHeight(i) : Next
            If r >= _topRow Then
                For i As Integer = _topRow To r - 1 : y += sh.RowHeight(i) : Next
            Else
                For i As Integer = r To _topRow - 1 : y -= sh.RowHeight(i) : Next
            End If
            Return y
        End Function

        Private Function SpanRect(sh As SheetView, r As Integer, c As Integer) As Rectangle
            Dim d As CellData = sh.Find(r, c)
            Dim w As Integer = 0, h As Integer = 0
            For i As Integer = c To Math.Min(sh.ColumnCount, c + If(d Is Nothing, 1, d.ColumnSpan)) - 1 : w += sh.ColumnWidth(i) : Next
            For i As Integer = r To Math.Min(sh.RowCount, r + If(d Is Nothing, 1, d.RowSpan)) - 1 : h += sh.RowHeight(i) : Next
            Return New Rectangle(ColX(sh, c), RowY(sh, r), w, h)
        End Function

        ''' <summary>The cell (X = column, Y = row, span anchors) under a point, or (-1, -1).</summary>
        Private Function HitTest(p As Point) As Point
            Dim sh As SheetView = ActiveSheet
            If sh Is Nothing OrElse Not GridArea.Contains(p) Then Return New Point(-1, -1)
            Dim col As Integer = -1, row As Integer = -1
            For Each c In VisibleIndexes(sh.FrozenColumnCount, _leftCol, sh.ColumnCount)
                Dim x As Integer = ColX(sh, c)
                If p.X >= x AndAlso p.X < x + sh.ColumnWidth(c) Then col = c : Exit For
            Next
            Dim tr As Integer = TrailCount(sh)
            Dim rows = Enumerable.Range(0, Math.Min(sh.FrozenRowCount, sh.RowCount)).Concat(Enumerable.Range(sh.RowCount - tr, tr)).
                           Concat(Enumerable.Range(_topRow, Math.Max(0, sh.RowCount - tr - _topRow)))
            For Each r In rows
                Dim y As Integer = RowY(sh, r)
                If p.Y >= y AndAlso p.Y < y + sh.RowHeight(r) Then row = r : Exit For
            Next
            If col < 0 OrElse row < 0 Then Return New Point(-1, -1)
            Return Anchor(sh, row, col)
        End Function

        Private Shared Function VisibleIndexes(frozen As Integer, first As Integer, count As Integer) As IEnumerable(Of Integer)
            Return Enumerable.Range(0, Math.Min(frozen, count)).Concat(Enumerable.Range(first, Math.Max(0, count - first)))
        End Function

        Private Sub SetTop(row As Integer)
            Dim sh As SheetView = ActiveSheet
            If sh Is Nothing Then Return
            row = Math.Max(sh.FrozenRowCount, Math.Min(row, sh.RowCount - TrailCount(sh) - 1))
            If row = _topRow OrElse row < 0 Then Return
            Dim old As Integer = _topRow
            _topRow = row
            If _vbar.Visible AndAlso _vbar.Value <> row AndAlso row >= _vbar.Minimum AndAlso row <= _vbar.Maximum Then _vbar.Value = row
            RaiseEvent TopChange(Me, New TopChangeEventArgs(old, row))
            PositionEditor() : Invalidate()
        End Sub

        Private Sub SetLeft(col As Integer)
            Dim sh As SheetView = ActiveSheet
            If sh Is Nothing Then Return
            col = Math.Max(sh.FrozenColumnCount, Math.Min(col, sh.ColumnCount - 1))
            If col = _leftCol OrElse col < 0 Then Return
            Dim old As Integer = _leftCol
            _leftCol = col
            If _hbar.Visible AndAlso _hbar.Value <> col AndAlso col >= _hbar.Minimum AndAlso col <= _hbar.Maximum Then _hbar.Value = col
            RaiseEvent LeftChange(Me, New LeftChangeEventArgs(old, col))
            PositionEditor() : Invalidate()
        End Sub

        Private Sub EnsureVisible(r As Integer, c As Integer)
            Dim sh As SheetView = ActiveSheet
            Dim area As Rectangle = GridArea()
            If r >= sh.FrozenRowCount AndAlso r < sh.RowCount - TrailCount(sh) Then
                If r < _topRow Then SetTop(r)
                While RowY(sh, r) + sh.RowHeight(r) > TrailTop(sh) AndAlso _topRow < r
                    SetTop(_topRow + 1)
                End While
            End If
            If c >= sh.FrozenColumnCount Then
                If c < _leftCol Then SetLeft(c)
                While ColX(sh, c) + sh.ColumnWidth(c) > area.Right AndAlso _leftCol < c
                    SetLeft(_leftCol + 1)
                End While
            End If
        End Sub

        Private Sub UpdateScrollBars()
            Dim sh As SheetView = ActiveSheet
            If sh Is Nothing Then Return
            If _topRow < sh.FrozenRowCount OrElse _topRow >= Math.Max(sh.RowCount, 1) Then _topRow = Math.Min(sh.FrozenRowCount, Math.Max(0, sh.RowCount - 1))
            If _leftCol < sh.FrozenColumnCount OrElse _leftCol >= Math.Max(sh.ColumnCount, 1) Then _leftCol = Math.Min(sh.FrozenColumnCount, Math.Max(0, sh.ColumnCount - 1))
            Dim h As Integer = 0, w As Integer = 0
            For i As Integer = 0 To sh.RowCount - 1 : h += sh.RowHeight(i) : Next
            For i As Integer = 0 To sh.ColumnCount - 1 : w += sh.ColumnWidth(i) : Next
            _vbar.Visible = VerticalScrollBarPolicy = ScrollBarPolicy.Always OrElse
                            (VerticalScrollBarPolicy = ScrollBarPolicy.AsNeeded AndAlso h > ClientSize.Height - 2)
            _hbar.Visible = HorizontalScrollBarPolicy = ScrollBarPolicy.Always OrElse
                            (HorizontalScrollBarPolicy = ScrollBarPolicy.AsNeeded AndAlso w > ClientSize.Width - 2)
            _vbar.Minimum = sh.FrozenRowCount : _vbar.Maximum = Math.Max(sh.FrozenRowCount, sh.RowCount - TrailCount(sh) - 1)
            _vbar.LargeChange = 5 : _vbar.SmallChange = 1
            _hbar.Minimum = sh.FrozenColumnCount : _hbar.Maximum = Math.Max(sh.FrozenColumnCount, sh.ColumnCount - 1)
            _hbar.LargeChange = 3 : _hbar.SmallChange = 1
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            MyBase.OnResize(e)
            UpdateScrollBars() : PositionEditor()
        End Sub

        '---------------------------------------------------------------- painting

        Private Function CellFont(sh As SheetView, r As Integer, c As Integer) As Font
            Dim d As CellData = sh.Find(r, c)
            If d IsNot Nothing AndAlso d.Font IsNot Nothing Then Return d.Font
            Dim l As LineData = Nothing
            If sh.ColData.TryGetValue(c, l) AndAlso l.Font IsNot Nothing Then Return l.Font
            If sh.RowData.TryGetValue(r, l) AndAlso l.Font IsNot Nothing Then Return l.Font
            Return Font
        End Function

        Private Function CellBack(sh As SheetView, r As Integer, c As Integer, d As CellData) As Color
            If d IsNot Nothing AndAlso Not d.BackColor.IsEmpty Then Return d.BackColor
            Dim l As LineData = Nothing
            If sh.RowData.TryGetValue(r, l) AndAlso Not l.BackColor.IsEmpty Then Return l.BackColor
            If sh.ColData.TryGetValue(c, l) AndAlso Not l.BackColor.IsEmpty Then Return l.BackColor
            If sh.AltColors.Count > 0 Then
                Dim alt As Color
                If sh.AltColors.TryGetValue(r Mod (sh.AltColors.Keys.Max + 1), alt) AndAlso Not alt.IsEmpty Then Return alt
            End If
            Return Color.White
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim g As Graphics = e.Graphics
            g.Clear(BackColor)
            Dim sh As SheetView = ActiveSheet
            Dim area As Rectangle = GridArea()
            If sh IsNot Nothing Then
                Dim spans As Dictionary(Of Long, Long) = sh.SpanMap()
                Dim fr As Integer = Math.Min(sh.FrozenRowCount, sh.RowCount), fc As Integer = Math.Min(sh.FrozenColumnCount, sh.ColumnCount)
                Dim fy As Integer = area.Y, fx As Integer = area.X
                For i As Integer = 0 To fr - 1 : fy += sh.RowHeight(i) : Next
                For i As Integer = 0 To fc - 1 : fx += sh.ColumnWidth(i) : Next
                Dim tr As Integer = TrailCount(sh), ty As Integer = TrailTop(sh)
                Dim scrollRows = Enumerable.Range(_topRow, Math.Max(0, sh.RowCount - tr - _topRow))
                Dim trailRows = Enumerable.Range(sh.RowCount - tr, tr)
                Dim scrollCols = Enumerable.Range(_leftCol, Math.Max(0, sh.ColumnCount - _leftCol))
                Dim frozenRows = Enumerable.Range(0, fr), frozenCols = Enumerable.Range(0, fc)
                PaintRegion(g, sh, spans, scrollRows, scrollCols, Rectangle.FromLTRB(fx, fy, area.Right, ty))
                PaintRegion(g, sh, spans, frozenRows, scrollCols, Rectangle.FromLTRB(fx, area.Y, area.Right, fy))
                PaintRegion(g, sh, spans, scrollRows, frozenCols, Rectangle.FromLTRB(area.X, fy, fx, ty))
                PaintRegion(g, sh, spans, trailRows, scrollCols, Rectangle.FromLTRB(fx, ty, area.Right, area.Bottom))
                PaintRegion(g, sh, spans, trailRows, frozenCols, Rectangle.FromLTRB(area.X, ty, fx, area.Bottom))
                PaintRegion(g, sh, spans, frozenRows, frozenCols, Rectangle.FromLTRB(area.X, area.Y, fx, fy))
                If ContainsFocus AndAlso sh.RowCount > 0 AndAlso sh.ColumnCount > 0 Then
                    Dim rc As Rectangle = SpanRect(sh, sh.ActiveRow, sh.ActiveCol)
                    Dim color As Color = Color.Black, thick As Integer = 2
                    ' Only a SolidFocusIndicatorRenderer supplies colour and thickness. Any other
                    ' renderer, a DefaultFocusIndicatorRenderer with its Thickness included, gets
                    ' a black two-pixel frame, unlike the library, which draws with the renderer
                    ' it is given.
                    If TypeOf FocusRenderer Is SolidFocusIndicatorRenderer Then
                        color = DirectCast(FocusRenderer, SolidFocusIndicatorRenderer).Color
                        thick = Math.Max(1, DirectCast(FocusRenderer, SolidFocusIndicatorRenderer).Thickness)
                    End If
                    g.SetClip(area)
                    Using p As New Pen(color, thick)
                        g.DrawRectangle(p, rc.X + 1, rc.Y + 1, rc.Width - 2 - thick \ 2, rc.Height - 2 - thick \ 2)
                    End Using
                    g.ResetClip()
                End If
            End If
            If _borderStyle <> BorderStyle.None Then
                ControlPaint.DrawBorder(g, ClientRectangle, SystemColors.ControlDark, ButtonBorderStyle.Solid)
            End If
            MyBase.OnPaint(e)
        End Sub

        Private Sub PaintRegion(g As Graphics, sh As SheetView, spans As Dictionary(Of Long, Long),
                                rows As IEnumerable(Of Integer), cols As IEnumerable(Of Integer), clip As Rectangle)
            If clip.Width <= 0 OrElse clip.Height <= 0 Then Return
            g.SetClip(clip)
            Dim done As New HashSet(Of Long)
            For Each r In rows
                If RowY(sh, r) > clip.Bottom Then Exit For
                For Each c In cols
                    If ColX(sh, c) > clip.Right Then Exit For
                    Dim k As Long = SheetView.Key(r, c), a As Long
                    If spans.TryGetValue(k, a) Then k = a
                    If Not done.Add(k) Then Continue For
                    Dim ar As Integer = CInt(k \ 100000L), ac As Integer = CInt(k Mod 100000L)
                    Dim rc As Rectangle = SpanRect(sh, ar, ac)
                    If rc.Width > 0 AndAlso rc.Height > 0 AndAlso rc.IntersectsWith(clip) Then PaintCell(g, sh, ar, ac, rc)
                Next
            Next
            g.ResetClip()
        End Sub

        Private Sub PaintCell(g As Graphics, sh As SheetView, r As Integer, c As Integer, rc As Rectangle)
            Dim d As CellData = sh.Find(r, c)
            Using b As New SolidBrush(CellBack(sh, r, c, d))
                g.FillRectangle(b, rc)
            End Using
            Using p As New Pen(Color.FromArgb(208, 215, 229))
                g.DrawLine(p, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1)
                g.DrawLine(p, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1)
            End Using
            If d Is Nothing Then Return
            Dim text As String = Cell.FormatValue(d.Value, d.CellType)
            If text <> "" AndAlso Not (_editing AndAlso r = _editRow AndAlso c = _editCol) Then
                Dim tt = TryCast(d.CellType, CellType.TextCellType)
                If tt IsNot Nothing AndAlso tt.TextOrientation >= FarPoint.Win.TextOrientation.TextTopDown Then
                    ' Vertical text: one character a line.
                    text = String.Join(vbLf, text.Replace(vbCr, "").Replace(vbLf, "").ToCharArray.Select(Function(ch) ch.ToString))
                End If
                Using sf As New StringFormat
                    Select Case d.HAlign
                        Case CellHorizontalAlignment.Right : sf.Alignment = StringAlignment.Far
                        Case CellHorizontalAlignment.Center : sf.Alignment = StringAlignment.Center
                        Case CellHorizontalAlignment.General : sf.Alignment = If(IsNumeric(d.Value), StringAlignment.Far, StringAlignment.Near)
                        Case Else : sf.Alignment = StringAlignment.Near
                    End Select
                    Select Case d.VAlign
                        Case CellVerticalAlignment.Top : sf.LineAlignment = StringAlignment.Near
                        Case CellVerticalAlignment.Bottom : sf.LineAlignment = StringAlignment.Far
                        Case Else : sf.LineAlignment = StringAlignment.Center
                    End Select
                    If tt Is Nothing OrElse Not tt.WordWrap Then sf.FormatFlags = StringFormatFlags.NoWrap
                    Using fb As New SolidBrush(If(d.ForeColor.IsEmpty, Color.Black, d.ForeColor))
                        g.DrawString(text.Replace(vbCrLf, vbLf), CellFont(sh, r, c), fb,
                                     New RectangleF(rc.X + 2, rc.Y + 1, rc.Width - 4, rc.Height - 2), sf)
                    End Using
                End Using
            End If
            If d.Border IsNot Nothing Then
                Using p As New Pen(d.Border.Color, Math.Max(1, d.Border.Thickness))
                    If d.Border.Left Then g.DrawLine(p, rc.Left, rc.Top, rc.Left, rc.Bottom - 1)
                    If d.Border.Top Then g.DrawLine(p, rc.Left, rc.Top, rc.Right - 1, rc.Top)
                    If d.Border.Right Then g.DrawLine(p, rc.Right - 1, rc.Top, rc.Right - 1, rc.Bottom - 1)
                    If d.Border.Bottom Then g.DrawLine(p, rc.Left, rc.Bottom - 1, rc.Right - 1, rc.Bottom - 1)
                End Using
            End If
        End Sub

    End Class

End Namespace
