' Stand-in for AdvanceSoftware ExcelCreator: the XlsCreator book writer (OpenBook/CloseBook, sheets,
' row/column edits, Cell(...).Value/.Attr) handing on to EPPlus 4.5.3.3, so a real .xlsx is written.
' Only the members the callers use. Row, column and sheet indexes of the methods count from 0, cell
' names are A1 style, as in the callers. The enum values are this stand-in's own: border styles and
' colours carry the Excel style code / palette index in their top byte / low byte (which is how the
' callers' CType(16777216, BorderStyle) = Thin, CType(117440512, ...) = Hair and
' CType(1879048200, xlColor) = Black read), alignments are Excel's codes, the vertical one in bits 4-6.
Imports System.IO
Imports OfficeOpenXml
Imports OfficeOpenXml.Style

Namespace AdvanceSoftware.ExcelCreator

    Public Enum BorderStyle
        Thin = &H1000000
        Hair = &H7000000
        HairLine = &H7000000
    End Enum

    Public Enum xlColor
        Black = &H70000008
        Rose = &H7000002D
        Automatic = &H70000040
    End Enum

    Public Enum BoxType
        Box = 0
        Ltc = 1
    End Enum

    Public Enum HorizontalAlignment
        Left = 1
        left_Just = 1
        Center = 2
        Right = 3
        right_Just = 3
        DistributedEqual = 7
    End Enum

    Public Enum VerticalAlignment
        Center = &H10
    End Enum

    Public Enum FontStyle
        Normal = 0
        Bold = 1
    End Enum

End Namespace

Namespace AdvanceSoftware.ExcelCreator.Xls

    ''' <summary>The book writer: one open book and one current sheet at a time.</summary>
    Public Class XlsCreator

        Private _Package As ExcelPackage
        Private _SheetNo As Integer

        ''' <summary>Opens fileName; with an overlay (template) file given, the book is read from it
        ''' and saved as fileName.</summary>
        Public Sub OpenBook(ByVal fileName As String, ByVal overlayFileName As String)
            If String.IsNullOrEmpty(overlayFileName) Then
                _Package = New ExcelPackage(New FileInfo(fileName))
            Else
                _Package = New ExcelPackage(New FileInfo(fileName), New FileInfo(overlayFileName))
            End If
            _SheetNo = 0
        End Sub

        Public Sub CloseBook(ByVal save As Boolean)
            If save Then _Package.Save()
            _Package.Dispose()
            _Package = Nothing
        End Sub

        Private Function Sheet(ByVal index As Integer) As ExcelWorksheet
            Return _Package.Workbook.Worksheets.ElementAt(index)
        End Function

        Protected ReadOnly Property CurrentSheet As ExcelWorksheet
            Get
                Return Sheet(_SheetNo)
            End Get
        End Property

        Public Property SheetNo As Integer
            Get
                Return _SheetNo
            End Get
            Set(value As Integer)
                _SheetNo = value
            End Set
        End Property

        Public Property SheetName As String
            Get
                Return CurrentSheet.Name
            End Get
            Set(value As String)
                CurrentSheet.Name = value
            End Set
        End Property

        ''' <summary>Index of the sheet of that name, -1 when there is none.</summary>
        Public Function SheetNo2(ByVal name As String) As Integer
            Dim names = _Package.Workbook.Worksheets.Select(Function(s) s.Name).ToList()
            Return names.IndexOf(name)
        End Function

        Public Sub DeleteSheet(ByVal index As Integer, ByVal count As Integer)
            For i As Integer = 1 To count
                _Package.Workbook.Worksheets.Delete(Sheet(index))
            Next
        End Sub

        Public Sub RowInsert(ByVal row As Integer, ByVal count As Integer)
            CurrentSheet.InsertRow(row + 1, count)
        End Sub

        Public Sub RowDelete(ByVal row As Integer, ByVal count As Integer)
            CurrentSheet.DeleteRow(row + 1, count)
        End Sub

        ''' <summary>Copies row src over row dst: values, formats and height.</summary>
        Public Sub RowCopy(ByVal src As Integer, ByVal dst As Integer)
            Dim ws = CurrentSheet
            Dim lastCol As Integer = If(ws.Dimension Is Nothing, 1, ws.Dimension.End.Column)
            ws.Cells(src + 1, 1, src + 1, lastCol).Copy(ws.Cells(dst + 1, 1))
            ws.Row(dst + 1).Height = ws.Row(src + 1).Height
        End Sub

        Public Sub ColumnDelete(ByVal col As Integer, ByVal count As Integer)
            CurrentSheet.DeleteColumn(col + 1, count)
        End Sub

        ''' <summary>"B3" or a block "A3:J3"; as in Excel, a block may name its corners in any
        ''' order ("A4:C3" is A3:C4).</summary>
        Public Function Cell(ByVal address As String) As XlsCell
            Dim parts = address.Split(":"c)
            Dim a As New ExcelCellAddress(parts(0))
            Dim b As New ExcelCellAddress(parts(parts.Length - 1))
            Return New XlsCell(CurrentSheet.Cells(Math.Min(a.Row, b.Row), Math.Min(a.Column, b.Column), Math.Max(a.Row, b.Row), Math.Max(a.Column, b.Column)))
        End Function

    End Class

    ''' <summary>A cell or a block of cells of the current sheet.</summary>
    Public Class XlsCell

        Private ReadOnly _Range As ExcelRange

        Friend Sub New(ByVal range As ExcelRange)
            _Range = range
        End Sub

        Public Property Value As Object
            Get
                Return _Range.Value
            End Get
            Set(value As Object)
                _Range.Value = value
            End Set
        End Property

        Public Property RowHeight As Single
            Get
                Return CSng(_Range.Worksheet.Row(_Range.Start.Row).Height)
            End Get
            Set(value As Single)
                For r As Integer = _Range.Start.Row To _Range.End.Row
                    _Range.Worksheet.Row(r).Height = value
                Next
            End Set
        End Property

        Public Property ColWidth As Single
            Get
                Return CSng(_Range.Worksheet.Column(_Range.Start.Column).Width)
            End Get
            Set(value As Single)
                For c As Integer = _Range.Start.Column To _Range.End.Column
                    _Range.Worksheet.Column(c).Width = value
                Next
            End Set
        End Property

        ''' <summary>Removes value and format.</summary>
        Public Sub Clear()
            _Range.Clear()
        End Sub

        Public ReadOnly Property Attr As XlsAttr
            Get
                Return New XlsAttr(_Range)
            End Get
        End Property

    End Class

    ''' <summary>Format of a cell or block; line settings apply to every cell of the block.</summary>
    Public Class XlsAttr

        Private ReadOnly _Range As ExcelRange

        Friend Sub New(ByVal range As ExcelRange)
            _Range = range
        End Sub

        Private Shared Function ToStyle(ByVal style As BorderStyle) As ExcelBorderStyle
            Select Case CInt(style) >> 24
                Case 1 : Return ExcelBorderStyle.Thin
                Case 2 : Return ExcelBorderStyle.Medium
                Case 3 : Return ExcelBorderStyle.Dashed
                Case 4 : Return ExcelBorderStyle.Dotted
                Case 5 : Return ExcelBorderStyle.Thick
                Case 6 : Return ExcelBorderStyle.[Double]
                Case 7 : Return ExcelBorderStyle.Hair
                Case Else : Return ExcelBorderStyle.None
            End Select
        End Function

        ''' <summary>Nothing for Automatic (no explicit colour).</summary>
        Private Shared Function ToColor(ByVal color As xlColor) As Color?
            Select Case color
                Case xlColor.Black : Return System.Drawing.Color.Black
                Case xlColor.Rose : Return System.Drawing.Color.FromArgb(&HFF, &H99, &HCC)
                Case Else : Return Nothing
            End Select
        End Function

        Private Shared Sub SetLine(ByVal item As ExcelBorderItem, ByVal style As BorderStyle, ByVal color As xlColor)
            item.Style = ToStyle(style)
            Dim c = ToColor(color)
            If c.HasValue Then item.Color.SetColor(c.Value)
        End Sub

        Public Sub LineTop(ByVal style As BorderStyle, ByVal color As xlColor)
            SetLine(_Range.Style.Border.Top, style, color)
        End Sub

        Public Sub LineBottom(ByVal style As BorderStyle, ByVal color As xlColor)
            SetLine(_Range.Style.Border.Bottom, style, color)
        End Sub

        Public Sub LineLeft(ByVal style As BorderStyle, ByVal color As xlColor)
            SetLine(_Range.Style.Border.Left, style, color)
        End Sub

        Public Sub LineRight(ByVal style As BorderStyle, ByVal color As xlColor)
            SetLine(_Range.Style.Border.Right, style, color)
        End Sub

        ''' <summary>Box: the outline of the block; Ltc: every line of the lattice, inside and out.</summary>
        Public Sub Box(ByVal type As BoxType, ByVal style As BorderStyle, ByVal color As xlColor)
            If type = BoxType.Box Then
                Dim ws = _Range.Worksheet
                Dim s = _Range.Start, e = _Range.End
                SetLine(ws.Cells(s.Row, s.Column, s.Row, e.Column).Style.Border.Top, style, color)
                SetLine(ws.Cells(e.Row, s.Column, e.Row, e.Column).Style.Border.Bottom, style, color)
                SetLine(ws.Cells(s.Row, s.Column, e.Row, s.Column).Style.Border.Left, style, color)
                SetLine(ws.Cells(s.Row, e.Column, e.Row, e.Column).Style.Border.Right, style, color)
            Else
                LineTop(style, color)
                LineBottom(style, color)
                LineLeft(style, color)
                LineRight(style, color)
            End If
        End Sub

        ''' <summary>Horizontal code in bits 0-3; a vertical code Or-ed in (bits 4-6) is applied too.</summary>
        Public WriteOnly Property HorizontalAlignment As HorizontalAlignment
            Set(value As HorizontalAlignment)
                Select Case CInt(value) And &HF
                    Case 1 : _Range.Style.HorizontalAlignment = ExcelHorizontalAlignment.Left
                    Case 2 : _Range.Style.HorizontalAlignment = ExcelHorizontalAlignment.Center
                    Case 3 : _Range.Style.HorizontalAlignment = ExcelHorizontalAlignment.Right
                    Case 7 : _Range.Style.HorizontalAlignment = ExcelHorizontalAlignment.Distributed
                    Case Else : _Range.Style.HorizontalAlignment = ExcelHorizontalAlignment.General
                End Select
                Select Case (CInt(value) >> 4) And 7
                    Case 1 : _Range.Style.VerticalAlignment = ExcelVerticalAlignment.Center
                End Select
            End Set
        End Property

        Public WriteOnly Property FontPoint As Single
            Set(value As Single)
                _Range.Style.Font.Size = value
            End Set
        End Property

        Public WriteOnly Property FontStyle As FontStyle
            Set(value As FontStyle)
                _Range.Style.Font.Bold = (value And AdvanceSoftware.ExcelCreator.FontStyle.Bold) <> 0
            End Set
        End Property

        Public WriteOnly Property MergeCells As Boolean
            Set(value As Boolean)
                _Range.Merge = value
            End Set
        End Property

        Public WriteOnly Property BackColor As xlColor
            Set(value As xlColor)
                Dim c = ToColor(value)
                If c.HasValue Then
                    _Range.Style.Fill.PatternType = ExcelFillStyle.Solid
                    _Range.Style.Fill.BackgroundColor.SetColor(c.Value)
                Else
                    _Range.Style.Fill.PatternType = ExcelFillStyle.None
                End If
            End Set
        End Property

    End Class

End Namespace
