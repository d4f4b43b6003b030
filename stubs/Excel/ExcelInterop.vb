' Stand-in for the Microsoft Office Excel automation types (Microsoft.Office.Interop.Excel and the one
' Microsoft.Office.Core enum used): plain classes, no COM and no Excel process. New Application()
' works at once; Workbooks.Open reads the .xlsx with EPPlus 4.5.3.3, Save writes it back. Only the
' members the callers use: sheet lookup, Cells(r, c).Left, Shapes.AddTextbox with its text, font and
' alignment, PageSetup.PrintTitleRows. Positions are in points, as in Excel (1 pixel = 0.75 point).
' EPPlus 4.5 has no text-box insets, so TextFrame.MarginLeft/MarginRight are kept but not written.
Imports System.IO
Imports OfficeOpenXml
Imports OfficeOpenXml.Drawing

Namespace Microsoft.Office.Core

    Public Enum MsoTextOrientation
        msoTextOrientationHorizontal = 1
    End Enum

End Namespace

Namespace Microsoft.Office.Interop.Excel

    Public Enum XlHAlign
        xlHAlignCenter = -4108
    End Enum

    Public Enum XlVAlign
        xlVAlignCenter = -4108
    End Enum

    Public Class Application

        Public ReadOnly Property Workbooks As New Workbooks()
        ''' <summary>
        ''' The value is stored but nothing reads it, unlike Excel, where False stops the screen
        ''' from redrawing.
        ''' </summary>
        Public Property ScreenUpdating As Boolean = True

        ''' <summary>There is no process to end.</summary>
        Public Sub Quit()
        End Sub

    End Class

    Public Class Workbooks

        Public Function Open(ByVal Filename As String) As Workbook
            Return New Workbook(New ExcelPackage(New FileInfo(Filename)))
        End Function

    End Class

    Public Class Workbook

        Private ReadOnly _Package As ExcelPackage

        Friend Sub New(ByVal package As ExcelPackage)
            _Package = package
        End Sub

        Public ReadOnly Property Worksheets As Sheets
            Get
                Return New Sheets(_Package.Workbook)
            End Get
        End Property

        Public Sub Save()
            _Package.Save()
        End Sub

        ''' <summary>Changes not saved by Save are dropped.</summary>
        Public Sub Close(Optional ByVal SaveChanges As Object = Nothing)
            If SaveChanges IsNot Nothing AndAlso CBool(SaveChanges) Then _Package.Save()
            _Package.Dispose()
        End Sub

    End Class

    Public Class Sheets

        Private ReadOnly _Book As ExcelWorkbook

        Friend Sub New(ByVal book As ExcelWorkbook)
            _Book = book
        End Sub

        ''' <summary>By sheet name, or by number counting from 1.</summary>
        Default Public ReadOnly Property Item(ByVal Index As Object) As Worksheet
            Get
                If TypeOf Index Is String Then Return New Worksheet(_Book.Worksheets(CStr(Index)))
                Return New Worksheet(_Book.Worksheets.ElementAt(CInt(Index) - 1))
            End Get
        End Property

    End Class

    Public Class Worksheet

        Private ReadOnly _Sheet As ExcelWorksheet

        Friend Sub New(ByVal sheet As ExcelWorksheet)
            _Sheet = sheet
        End Sub

        Public ReadOnly Property Cells As Range
            Get
                Return New Range(_Sheet, 1, 1)
            End Get
        End Property

        Public ReadOnly Property Shapes As Shapes
            Get
                Return New Shapes(_Sheet)
            End Get
        End Property

        Public ReadOnly Property PageSetup As PageSetup
            Get
                Return New PageSetup(_Sheet)
            End Get
        End Property

    End Class

    Public Class Range

        Private ReadOnly _Sheet As ExcelWorksheet
        Private ReadOnly _Row, _Column As Integer

        Friend Sub New(ByVal sheet As ExcelWorksheet, ByVal row As Integer, ByVal column As Integer)
            _Sheet = sheet
            _Row = row
            _Column = column
        End Sub

        ''' <summary>The cell RowIndex, ColumnIndex counted from this range's top-left cell (1, 1).</summary>
        Default Public ReadOnly Property Item(ByVal RowIndex As Object, ByVal ColumnIndex As Object) As Range
            Get
                Return New Range(_Sheet, _Row + CInt(RowIndex) - 1, _Column + CInt(ColumnIndex) - 1)
            End Get
        End Property

        ''' <summary>Distance in points from the left edge of column A, column widths converted the
        ''' way Excel and EPPlus do (widths in characters of the workbook's maximum digit width).</summary>
        Public ReadOnly Property Left As Object
            Get
                Dim mdw As Decimal = _Sheet.Workbook.MaxFontWidth
                Dim pixels As Decimal = 0
                For c As Integer = 1 To _Column - 1
                    Dim w As Decimal = CDec(_Sheet.Column(c).Width)
                    pixels += Decimal.Truncate(((256 * w + Decimal.Truncate(128 / mdw)) / 256) * mdw)
                Next
                Return CDbl(pixels) * 0.75
            End Get
        End Property

    End Class

    Public Class Shapes

        Private ReadOnly _Sheet As ExcelWorksheet

        Friend Sub New(ByVal sheet As ExcelWorksheet)
            _Sheet = sheet
        End Sub

        Public Function AddTextbox(ByVal Orientation As Microsoft.Office.Core.MsoTextOrientation, ByVal Left As Single, ByVal Top As Single, ByVal Width As Single, ByVal Height As Single) As Shape
            ' The Orientation argument is never read, so every text box is horizontal, unlike
            ' Excel, which sets the text direction from it.
            Dim shp = _Sheet.Drawings.AddShape("TextBox " & (_Sheet.Drawings.Count + 1).ToString(), eShapeStyle.Rect)
            shp.SetPosition(CInt(Top / 0.75), CInt(Left / 0.75))
            shp.SetSize(CInt(Width / 0.75), CInt(Height / 0.75))
            Return New Shape(shp)
        End Function

    End Class

    Public Class Shape

        Private ReadOnly _Shape As ExcelShape

        Friend Sub New(ByVal shape As ExcelShape)
            _Shape = shape
        End Sub

        Public ReadOnly Property TextFrame As TextFrame
            Get
                Return New TextFrame(_Shape)
            End Get
        End Property

    End Class

    Public Class TextFrame

        Private ReadOnly _Shape As ExcelShape

        Friend Sub New(ByVal shape As ExcelShape)
            _Shape = shape
        End Sub

        Public Function Characters(Optional ByVal Start As Object = Nothing, Optional ByVal Length As Object = Nothing) As Characters
            ' Start and Length are ignored here and the whole text of the shape is returned,
            ' unlike Excel, where Characters(Start, Length) gives only that run of characters.
            Return New Characters(_Shape)
        End Function

        Public Property MarginLeft As Single
        Public Property MarginRight As Single

        Public WriteOnly Property HorizontalAlignment As XlHAlign
            Set(value As XlHAlign)
                ' The value is ignored and the text is always centred, unlike Excel, which applies
                ' the alignment passed.
                _Shape.TextAlignment = eTextAlignment.Center
            End Set
        End Property

        Public WriteOnly Property VerticalAlignment As XlVAlign
            Set(value As XlVAlign)
                ' The value is ignored and the text is always anchored in the middle, unlike
                ' Excel, which applies the alignment passed.
                _Shape.TextAnchoring = eTextAnchoringType.Center
            End Set
        End Property

    End Class

    Public Class Characters

        Private ReadOnly _Shape As ExcelShape

        Friend Sub New(ByVal shape As ExcelShape)
            _Shape = shape
        End Sub

        Public Property Text As String
            Get
                Return _Shape.Text
            End Get
            Set(value As String)
                _Shape.Text = value
            End Set
        End Property

        Public ReadOnly Property Font As Font
            Get
                Return New Font(_Shape.Font)
            End Get
        End Property

    End Class

    Public Class Font

        Private ReadOnly _Font As OfficeOpenXml.Style.ExcelTextFont

        Friend Sub New(ByVal font As OfficeOpenXml.Style.ExcelTextFont)
            _Font = font
        End Sub

        Public WriteOnly Property Name As String
            Set(value As String)
                _Font.LatinFont = value
            End Set
        End Property

        ''' <summary>Excel's style names: 標準, 太字, 斜体, 太字 斜体.</summary>
        Public WriteOnly Property FontStyle As String
            Set(value As String)
                _Font.Bold = value.Contains("太字")
                _Font.Italic = value.Contains("斜体")
            End Set
        End Property

        Public WriteOnly Property Size As Single
            Set(value As Single)
                _Font.Size = value
            End Set
        End Property

    End Class

    Public Class PageSetup

        Private ReadOnly _Sheet As ExcelWorksheet

        Friend Sub New(ByVal sheet As ExcelWorksheet)
            _Sheet = sheet
        End Sub

        Public WriteOnly Property PrintTitleRows As String
            Set(value As String)
                _Sheet.PrinterSettings.RepeatRows = New ExcelAddress(value)
            End Set
        End Property

    End Class

End Namespace
