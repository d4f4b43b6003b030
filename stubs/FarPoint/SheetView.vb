' Stand-in for FarPoint Spread for Windows Forms (FarPoint.Win.Spread): the sheet model of the grid
' stand-in - SheetView with its cells, rows, columns, spans, sizes and frozen areas, and the cell
' types. Only the members the program and ComSpread call. Not the vendor's code.
Imports System.ComponentModel

Namespace FarPoint.Win.Spread.Model
    Public Enum ReferenceStyle
        A1
        R1C1
    End Enum
End Namespace

Namespace FarPoint.Win.Spread.CellType

    ''' <summary>
    ''' Declares no members here, so it only marks the objects a Cell's CellType accepts. The
    ''' library's ICellType declares the editor, renderer and formatting members that a cell type
    ''' implements.
    ''' </summary>
    Public Interface ICellType
    End Interface

    Public Enum EditorFocusCursorPosition
        Inherit
        FirstInputPosition
        [End]
        MouseLocation
        SelectAll
        Top
    End Enum

    ''' <summary>
    ''' Like NumberCellType and ComboBoxCellType below, this only stores settings and supplies no
    ''' editor or painter of its own, unlike the library's cell types. Here only NumberCellType
    ''' affects anything: the Cell's Text getter formats with its DecimalPlaces and ShowSeparator,
    ''' and the Text setter parses back to Double through it.
    ''' </summary>
    <Serializable>
    Public Class TextCellType
        Implements ICellType
        Public Property Multiline As Boolean
        Public Property WordWrap As Boolean
        Public Property MaxLength As Integer = 255
        Public Property [ReadOnly] As Boolean
        Public Property TextOrientation As FarPoint.Win.TextOrientation
        Public Property FocusPosition As EditorFocusCursorPosition
    End Class

    <Serializable>
    Public Class NumberCellType
        Implements ICellType
        Public Property DecimalPlaces As Integer
        Public Property MinimumValue As Double = -99999999
        Public Property MaximumValue As Double = 99999999
        Public Property ShowSeparator As Boolean
    End Class

    <Serializable>
    Public Class ComboBoxCellType
        Implements ICellType
        Public Property Items As String()
        Public Property ItemData As String()
    End Class

End Namespace

Namespace FarPoint.Win.Spread

    Public Enum CellHorizontalAlignment
        General
        Left
        Center
        Right
    End Enum

    Public Enum CellVerticalAlignment
        General
        Top
        Center
        Bottom
    End Enum

    <Serializable>
    Friend Class CellData
        Public Value As Object
        Public Tag As Object
        Public Locked As Boolean
        Public TabStop As Boolean = True
        Public BackColor As Color = Color.Empty
        Public ForeColor As Color = Color.Empty
        Public Font As Font
        Public Border As FarPoint.Win.LineBorder
        Public HAlign As CellHorizontalAlignment
        Public VAlign As CellVerticalAlignment
        Public ImeMode As ImeMode = ImeMode.NoControl
        Public ColumnSpan As Integer = 1
        Public RowSpan As Integer = 1
        Public CellType As Object
        Public ParseFormatInfo As IFormatProvider
        Public ParseFormatString As String
    End Class

    <Serializable>
    Friend Class LineData
        Public Size As Single = -1
        Public BackColor As Color = Color.Empty
        Public Visible As Boolean = True
        Public Font As Font
    End Class

    ''' <summary>One sheet of the grid. Cells are kept sparse, keyed by row and column.</summary>
    <Serializable>
    Public Class SheetView
        Implements ISupportInitialize, FarPoint.Win.ISerializeSupport

        <NonSerialized> Friend Owner As FpSpread
        Friend Data As New Dictionary(Of Long, CellData)
        Friend RowData As New Dictionary(Of Integer, LineData)
        Friend ColData As New Dictionary(Of Integer, LineData)
        Friend AltColors As New Dictionary(Of Integer, Color)
        Friend ActiveRow As Integer
        Friend ActiveCol As Integer
        Private _rowCount As Integer
        Private _columnCount As Integer
        Private _frozenRows As Integer
        Private _frozenColumns As Integer

        Public Property SheetName As String = "Sheet1"
        Public Property ReferenceStyle As Model.ReferenceStyle
        Public Property FrozenTrailingRowCount As Integer
        Public Property RestrictRows As Boolean
        Public Property RestrictColumns As Boolean
        Public Property DefaultRowHeight As Single = 20
        Public Property DefaultColumnWidth As Single = 60
        Public ReadOnly Property ColumnHeader As New SheetHeader
        Public ReadOnly Property RowHeader As New SheetHeader
        Public ReadOnly Property ColumnFooter As New SheetHeader

        Friend Shared Function Key(row As Integer, col As Integer) As Long
            Return CLng(row) * 100000L + col
        End Function

        Public Property RowCount As Integer
            Get
                Return _rowCount
            End Get
            Set(value As Integer)
                If value < _rowCount Then
                    For Each k In Data.Keys.Where(Function(x) x \ 100000L >= value).ToList : Data.Remove(k) : Next
                    For Each k In RowData.Keys.Where(Function(x) x >= value).ToList : RowData.Remove(k) : Next
                End If
                _rowCount = value
                If ActiveRow >= value Then ActiveRow = Math.Max(0, value - 1)
                Touch(True)
            End Set
        End Property

        Public Property ColumnCount As Integer
            Get
                Return _columnCount
            End Get
            Set(value As Integer)
                If value < _columnCount Then
                    For Each k In Data.Keys.Where(Function(x) x Mod 100000L >= value).ToList : Data.Remove(k) : Next
                    For Each k In ColData.Keys.Where(Function(x) x >= value).ToList : ColData.Remove(k) : Next
                End If
                _columnCount = value
                If ActiveCol >= value Then ActiveCol = Math.Max(0, value - 1)
                Touch(True)
            End Set
        End Property

        Public Property FrozenRowCount As Integer
            Get
                Return _frozenRows
            End Get
            Set(value As Integer)
                _frozenRows = value : Touch(True)
            End Set
        End Property

        Public Property FrozenColumnCount As Integer
            Get
                Return _frozenColumns
            End Get
            Set(value As Integer)
                _frozenColumns = value : Touch(True)
            End Set
        End Property

        Public ReadOnly Property ActiveRowIndex As Integer
            Get
                Return ActiveRow
            End Get
        End Property

        Public ReadOnly Property ActiveColumnIndex As Integer
            Get
                Return ActiveCol
            End Get
        End Property

        ''' <summary>Sets the active cell without raising events.</summary>
        Public Sub SetActiveCell(row As Integer, column As Integer)
            If Owner IsNot Nothing Then Owner.StopCellEditing()
            ActiveRow = row : ActiveCol = column
            Touch(False)
        End Sub

        Public ReadOnly Property Cells As Cells
            Get
                Return New Cells(Me)
            End Get
        End Property

        Public ReadOnly Property Rows As Rows
            Get
                Return New Rows(Me)
            End Get
        End Property

        Public ReadOnly Property Columns As Columns
            Get
                Return New Columns(Me)
            End Get
        End Property

        Public ReadOnly Property AlternatingRows As AlternatingRows
            Get
                Return New AlternatingRows(Me)
            End Get
        End Property

        Public Sub Reset()
            Data.Clear() : RowData.Clear() : ColData.Clear() : AltColors.Clear()
            _rowCount = 0 : _columnCount = 0 : _frozenRows = 0 : _frozenColumns = 0
            FrozenTrailingRowCount = 0 : ActiveRow = 0 : ActiveCol = 0
            Touch(True)
        End Sub

        Friend Sub CopyFrom(src As SheetView)
            Data = src.Data : RowData = src.RowData : ColData = src.ColData : AltColors = src.AltColors
            _rowCount = src._rowCount : _columnCount = src._columnCount
            _frozenRows = src._frozenRows : _frozenColumns = src._frozenColumns
            FrozenTrailingRowCount = src.FrozenTrailingRowCount : SheetName = src.SheetName
            DefaultRowHeight = src.DefaultRowHeight : DefaultColumnWidth = src.DefaultColumnWidth
            Touch(True)
        End Sub

        Friend Function Find(row As Integer, col As Integer) As CellData
            Dim d As CellData = Nothing
            Data.TryGetValue(Key(row, col), d)
            Return d
        End Function

        Friend Function GetData(row As Integer, col As Integer) As CellData
            Dim k As Long = Key(row, col)
            Dim d As CellData = Nothing
            If Not Data.TryGetValue(k, d) Then
                d = New CellData : Data(k) = d
            End If
            Return d
        End Function

        Friend Function GetLine(dict As Dictionary(Of Integer, LineData), i As Integer) As LineData
            Dim d As LineData = Nothing
            If Not dict.TryGetValue(i, d) Then
                d = New LineData : dict(i) = d
            End If
            Return d
        End Function

        Friend Function RowHeight(r As Integer) As Integer
            Dim d As LineData = Nothing
            If RowData.TryGetValue(r, d) Then
                If Not d.Visible Then Return 0
                If d.Size >= 0 Then Return CInt(d.Size)
            End If
            Return CInt(DefaultRowHeight)
        End Function

        Friend Function ColumnWidth(c As Integer) As Integer
            Dim d As LineData = Nothing
            If ColData.TryGetValue(c, d) Then
                If Not d.Visible Then Return 0
                If d.Size >= 0 Then Return CInt(d.Size)
            End If
            Return CInt(DefaultColumnWidth)
        End Function

        ''' <summary>Maps each cell covered by a span to the cell the span starts at.</summary>
        Friend Function SpanMap() As Dictionary(Of Long, Long)
            Dim map As New Dictionary(Of Long, Long)
            For Each kv In Data
                If kv.Value.RowSpan > 1 OrElse kv.Value.ColumnSpan > 1 Then
                    Dim r0 As Integer = CInt(kv.Key \ 100000L), c0 As Integer = CInt(kv.Key Mod 100000L)
                    For r As Integer = r0 To r0 + kv.Value.RowSpan - 1
                        For c As Integer = c0 To c0 + kv.Value.ColumnSpan - 1
                            If r <> r0 OrElse c <> c0 Then map(Key(r, c)) = kv.Key
                        Next
                    Next
                End If
            Next
            Return map
        End Function

        Friend Sub Touch(layout As Boolean)
            If Owner IsNot Nothing Then Owner.SheetChanged(Me, layout)
        End Sub

        Friend Sub ValueChanged(row As Integer, col As Integer)
            If Owner IsNot Nothing Then Owner.CellValueChanged(Me, row, col)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>ColumnHeader, RowHeader and ColumnFooter: the grid draws none of them.</summary>
    <Serializable>
    Public Class SheetHeader
        Public Property Visible As Boolean = True
        Public Property RowCount As Integer
        Public ReadOnly Property Columns As New HeaderColumns
    End Class

    <Serializable>
    Public Class HeaderColumns
        Public ReadOnly Property [Default] As New HeaderColumn
    End Class

    <Serializable>
    Public Class HeaderColumn
        Public Property Resizable As Boolean = True
    End Class

    Public Class SheetViewCollection
        Private ReadOnly _owner As FpSpread
        Private ReadOnly _list As New List(Of SheetView)

        Friend Sub New(owner As FpSpread)
            _owner = owner
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As SheetView
            Get
                Return _list(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _list.Count
            End Get
        End Property

        Public Sub Add(sheet As SheetView)
            sheet.Owner = _owner
            _list.Add(sheet)
            _owner.SheetChanged(sheet, True)
        End Sub

        Public Sub AddRange(sheets As SheetView())
            For Each s In sheets : Add(s) : Next
        End Sub
    End Class

    Public Class Cells
        Private ReadOnly _sheet As SheetView

        Friend Sub New(sheet As SheetView)
            _sheet = sheet
        End Sub

        Default Public ReadOnly Property Item(row As Integer, column As Integer) As Cell
            Get
                Return New Cell(_sheet, row, column, row, column)
            End Get
        End Property

        Default Public ReadOnly Property Item(row As Integer, column As Integer, row2 As Integer, column2 As Integer) As Cell
            Get
                Return New Cell(_sheet, row, column, row2, column2)
            End Get
        End Property

        Public Function [Get](row As Integer, column As Integer) As Cell
            Return Item(row, column)
        End Function
    End Class

    ''' <summary>A live handle on one cell or a block: reads come from the first cell, writes go to every cell.</summary>
    Public Class Cell
        Private ReadOnly _sheet As SheetView
        Private ReadOnly _r1, _c1, _r2, _c2 As Integer

        Friend Sub New(sheet As SheetView, r1 As Integer, c1 As Integer, r2 As Integer, c2 As Integer)
            _sheet = sheet : _r1 = r1 : _c1 = c1 : _r2 = r2 : _c2 = c2
        End Sub

        Public ReadOnly Property Row As Integer
            Get
                Return _r1
            End Get
        End Property

        Public ReadOnly Property Column As Integer
            Get
                Return _c1
            End Get
        End Property

        Private ReadOnly Property D As CellData
            Get
                Return If(_sheet.Find(_r1, _c1), EmptyData)
            End Get
        End Property

        Private Shared ReadOnly EmptyData As New CellData

        Private Sub SetAll(action As Action(Of CellData), Optional isValue As Boolean = False)
            For r As Integer = _r1 To _r2
                For c As Integer = _c1 To _c2
                    action(_sheet.GetData(r, c))
                    If isValue Then _sheet.ValueChanged(r, c)
                Next
            Next
            _sheet.Touch(False)
        End Sub

        Public Property Value As Object
            Get
                Return D.Value
            End Get
            Set(v As Object)
                SetAll(Sub(x) x.Value = v, True)
            End Set
        End Property

        ''' <summary>The display string of Value; setting it parses back through the cell type.</summary>
        Public Property Text As String
            Get
                Return FormatValue(D.Value, D.CellType)
            End Get
            Set(v As String)
                SetAll(Sub(x) x.Value = ParseText(v, x.CellType), True)
            End Set
        End Property

        Friend Shared Function FormatValue(value As Object, cellType As Object) As String
            If value Is Nothing Then Return ""
            Dim nt = TryCast(cellType, CellType.NumberCellType)
            If nt IsNot Nothing AndAlso IsNumeric(value) Then
                Return CDbl(value).ToString(If(nt.ShowSeparator, "N", "F") & nt.DecimalPlaces)
            End If
            Return Convert.ToString(value)
        End Function

        Friend Shared Function ParseText(text As String, cellType As Object) As Object
            If TypeOf cellType Is CellType.NumberCellType Then
                If String.IsNullOrEmpty(text) Then Return Nothing
                If IsNumeric(text) Then Return CDbl(text)
            End If
            Return text
        End Function

        Public Property Tag As Object
            Get
                Return D.Tag
            End Get
            Set(v As Object)
                SetAll(Sub(x) x.Tag = v)
            End Set
        End Property

        Public Property Locked As Boolean
            Get
                Return D.Locked
            End Get
            Set(v As Boolean)
                SetAll(Sub(x) x.Locked = v)
            End Set
        End Property

        Public Property TabStop As Boolean
            Get
                Return D.TabStop
            End Get
            Set(v As Boolean)
                SetAll(Sub(x) x.TabStop = v)
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return D.BackColor
            End Get
            Set(v As Color)
                SetAll(Sub(x) x.BackColor = v)
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return D.ForeColor
            End Get
            Set(v As Color)
                SetAll(Sub(x) x.ForeColor = v)
            End Set
        End Property

        Public Property Font As Font
            Get
                Return D.Font
            End Get
            Set(v As Font)
                SetAll(Sub(x) x.Font = v)
            End Set
        End Property

        Public Property Border As FarPoint.Win.LineBorder
            Get
                Return D.Border
            End Get
            Set(v As FarPoint.Win.LineBorder)
                SetAll(Sub(x) x.Border = v)
            End Set
        End Property

        Public Property HorizontalAlignment As CellHorizontalAlignment
            Get
                Return D.HAlign
            End Get
            Set(v As CellHorizontalAlignment)
                SetAll(Sub(x) x.HAlign = v)
            End Set
        End Property

        Public Property VerticalAlignment As CellVerticalAlignment
            Get
                Return D.VAlign
            End Get
            Set(v As CellVerticalAlignment)
                SetAll(Sub(x) x.VAlign = v)
            End Set
        End Property

        Public Property ImeMode As ImeMode
            Get
                Return D.ImeMode
            End Get
            Set(v As ImeMode)
                SetAll(Sub(x) x.ImeMode = v)
            End Set
        End Property

        Public Property ColumnSpan As Integer
            Get
                Return D.ColumnSpan
            End Get
            Set(v As Integer)
                SetAll(Sub(x) x.ColumnSpan = Math.Max(1, v))
            End Set
        End Property

        Public Property RowSpan As Integer
            Get
                Return D.RowSpan
            End Get
            Set(v As Integer)
                SetAll(Sub(x) x.RowSpan = Math.Max(1, v))
            End Set
        End Property

        Public Property CellType As CellType.ICellType
            Get
                Return DirectCast(D.CellType, CellType.ICellType)
            End Get
            Set(v As CellType.ICellType)
                SetAll(Sub(x) x.CellType = v)
            End Set
        End Property

        Public Property ParseFormatInfo As IFormatProvider
            Get
                Return D.ParseFormatInfo
            End Get
            Set(v As IFormatProvider)
                SetAll(Sub(x) x.ParseFormatInfo = v)
            End Set
        End Property

        Public Property ParseFormatString As String
            Get
                Return D.ParseFormatString
            End Get
            Set(v As String)
                SetAll(Sub(x) x.ParseFormatString = v)
            End Set
        End Property
    End Class

    Public Class Rows
        Private ReadOnly _sheet As SheetView

        Friend Sub New(sheet As SheetView)
            _sheet = sheet
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As Row
            Get
                Return New Row(_sheet, index, index)
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer, index2 As Integer) As Row
            Get
                Return New Row(_sheet, index, index2)
            End Get
        End Property

        Public Function [Get](index As Integer) As Row
            Return Item(index)
        End Function
    End Class

    Public Class Columns
        Private ReadOnly _sheet As SheetView

        Friend Sub New(sheet As SheetView)
            _sheet = sheet
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As Column
            Get
                Return New Column(_sheet, index, index)
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer, index2 As Integer) As Column
            Get
                Return New Column(_sheet, index, index2)
            End Get
        End Property

        Public Function [Get](index As Integer) As Column
            Return Item(index)
        End Function
    End Class

    ''' <summary>Row and Column share their store: a size, a colour, a font, visibility.</summary>
    Public MustInherit Class LineBase
        Private ReadOnly _sheet As SheetView
        Private ReadOnly _dict As Dictionary(Of Integer, LineData)
        Private ReadOnly _i1, _i2 As Integer

        Friend Sub New(sheet As SheetView, dict As Dictionary(Of Integer, LineData), i1 As Integer, i2 As Integer)
            _sheet = sheet : _dict = dict : _i1 = i1 : _i2 = i2
        End Sub

        Friend Function D() As LineData
            Dim x As LineData = Nothing
            Return If(_dict.TryGetValue(_i1, x), x, New LineData)
        End Function

        Friend Sub SetAll(action As Action(Of LineData))
            For i As Integer = _i1 To _i2 : action(_sheet.GetLine(_dict, i)) : Next
            _sheet.Touch(True)
        End Sub

        Friend ReadOnly Property Sheet As SheetView
            Get
                Return _sheet
            End Get
        End Property

        Public Property BackColor As Color
            Get
                Return D.BackColor
            End Get
            Set(v As Color)
                SetAll(Sub(x) x.BackColor = v)
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return D.Visible
            End Get
            Set(v As Boolean)
                SetAll(Sub(x) x.Visible = v)
            End Set
        End Property

        Public Property Font As Font
            Get
                Return D.Font
            End Get
            Set(v As Font)
                SetAll(Sub(x) x.Font = v)
            End Set
        End Property
    End Class

    Public Class Row
        Inherits LineBase

        Friend Sub New(sheet As SheetView, i1 As Integer, i2 As Integer)
            MyBase.New(sheet, sheet.RowData, i1, i2)
        End Sub

        Public Property Height As Single
            Get
                Dim s As Single = D.Size
                Return If(s >= 0, s, Sheet.DefaultRowHeight)
            End Get
            Set(v As Single)
                SetAll(Sub(x) x.Size = v)
            End Set
        End Property
    End Class

    Public Class Column
        Inherits LineBase

        Friend Sub New(sheet As SheetView, i1 As Integer, i2 As Integer)
            MyBase.New(sheet, sheet.ColData, i1, i2)
        End Sub

        Public Property Width As Single
            Get
                Dim s As Single = D.Size
                Return If(s >= 0, s, Sheet.DefaultColumnWidth)
            End Get
            Set(v As Single)
                SetAll(Sub(x) x.Size = v)
            End Set
        End Property
    End Class

    ''' <summary>AlternatingRows(n).BackColor: row r takes style r Mod (highest style set + 1), under the cells' own colours.</summary>
    Public Class AlternatingRows
        Private ReadOnly _sheet As SheetView

        Friend Sub New(sheet As SheetView)
            _sheet = sheet
        End Sub

        Default Public ReadOnly Property Item(index As Integer) As AlternatingRow
            Get
                Return New AlternatingRow(_sheet, index)
            End Get
        End Property
    End Class

    Public Class AlternatingRow
        Private ReadOnly _sheet As SheetView
        Private ReadOnly _index As Integer

        Friend Sub New(sheet As SheetView, index As Integer)
            _sheet = sheet : _index = index
        End Sub

        Public Property BackColor As Color
            Get
                Dim c As Color
                Return If(_sheet.AltColors.TryGetValue(_index, c), c, Color.Empty)
            End Get
            Set(v As Color)
                _sheet.AltColors(_index) = v
                _sheet.Touch(False)
            End Set
        End Property
    End Class

End Namespace
