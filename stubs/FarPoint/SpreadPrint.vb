' Stand-in for FarPoint Spread printing (FpSpread.PrintSheet, SheetView.PrintInfo): printing to
' paper is a device here. PrintSheet lays the sheet's cells out on page images (System.Drawing
' Bitmaps, 100 pixels an inch, so one pixel is the 1/100 inch a printer Graphics uses), splits the
' sheet at the page edge and at the page breaks set on rows and columns, draws the header and
' footer (codes /l /c /r /n /fn /fz /fb /fi /fu /p /pc /ds /dl /ts /tl //; /cl is read and the
' text stays black), raises PrintBackground once a page, and saves each page as a PNG file into
' the folder that the program setting PrintFolder names. Only the members a print dialog needs.
Imports System.Configuration
Imports System.Drawing.Printing
Imports System.IO
Imports System.Text.RegularExpressions

Namespace FarPoint.Win.Spread

    Public Enum PrintOrientation
        Auto
        Portrait
        Landscape
    End Enum

    ''' <summary>Margins in 1/100 inch: Top/Bottom bound the cells, Header/Footer place the header and footer text.</summary>
    Public Class PrintMargin
        Public Property Top As Integer = 50
        Public Property Bottom As Integer = 50
        Public Property Left As Integer = 50
        Public Property Right As Integer = 50
        Public Property Header As Integer = 20
        Public Property Footer As Integer = 20

        Public Sub New()
        End Sub

        Public Sub New(top As Integer, bottom As Integer, left As Integer, right As Integer, header As Integer, footer As Integer)
            Me.Top = top : Me.Bottom = bottom : Me.Left = left : Me.Right = right : Me.Header = header : Me.Footer = footer
        End Sub
    End Class

    Public Class PrintInfo
        Public Property Header As String = ""
        Public Property Footer As String = ""
        Public Property Margin As New PrintMargin
        Public Property Orientation As PrintOrientation = PrintOrientation.Auto
        Public Property PaperSize As New PaperSize("A4", 827, 1169)
        Public Property ZoomFactor As Single = 1
        ''' <summary>Rows and columns printed again at the top / left of every later page (-1: none).</summary>
        Public Property RepeatRowStart As Integer = -1
        Public Property RepeatRowEnd As Integer = -1
        Public Property RepeatColStart As Integer = -1
        Public Property RepeatColEnd As Integer = -1
    End Class

    Partial Public Class SheetView
        ' Not part of a Serializer copy: the copy keeps its own print settings.
        <NonSerialized> Private _printInfo As New PrintInfo
        <NonSerialized> Friend RowBreaks As New HashSet(Of Integer)
        <NonSerialized> Friend ColumnBreaks As New HashSet(Of Integer)

        Public Property PrintInfo As PrintInfo
            Get
                Return _printInfo
            End Get
            Set(value As PrintInfo)
                _printInfo = value
            End Set
        End Property

        ''' <summary>A page starts at this row when value is True.</summary>
        Public Sub SetRowPageBreak(row As Integer, value As Boolean)
            If value Then RowBreaks.Add(row) Else RowBreaks.Remove(row)
        End Sub

        ''' <summary>A page starts at this column when value is True.</summary>
        Public Sub SetColumnPageBreak(column As Integer, value As Boolean)
            If value Then ColumnBreaks.Add(column) Else ColumnBreaks.Remove(column)
        End Sub
    End Class

    Partial Public Class FpSpread

        Public Sub PrintSheet(sheet As Integer)
            ' An index of -1 is passed straight to Sheets here, unlike FarPoint Spread, where
            ' PrintSheet(-1) prints every sheet.
            PrintSheet(Sheets(sheet))
        End Sub

        ''' <summary>Prints the sheet: one PNG file a page, PrintFolder\yyyyMMdd_HHmmss_SheetName_NNN.png.</summary>
        Public Sub PrintSheet(sheet As SheetView)
            Dim info As PrintInfo = sheet.PrintInfo
            Dim m As PrintMargin = info.Margin
            Dim z As Single = If(info.ZoomFactor > 0, info.ZoomFactor, 1)
            Dim totalW As Integer = Enumerable.Range(0, sheet.ColumnCount).Sum(Function(c) sheet.ColumnWidth(c))
            Dim totalH As Integer = Enumerable.Range(0, sheet.RowCount).Sum(Function(r) sheet.RowHeight(r))
            Dim landscape As Boolean = info.Orientation = PrintOrientation.Landscape OrElse
                                       (info.Orientation = PrintOrientation.Auto AndAlso totalW > totalH)
            Dim pw As Integer = info.PaperSize.Width, ph As Integer = info.PaperSize.Height
            If landscape Then
                Dim t As Integer = pw : pw = ph : ph = t
            End If
            Dim body As Rectangle = Rectangle.FromLTRB(m.Left, m.Top, pw - m.Right, ph - m.Bottom)

            Dim repRows As List(Of Integer) = PrintRange(info.RepeatRowStart, info.RepeatRowEnd)
            Dim repCols As List(Of Integer) = PrintRange(info.RepeatColStart, info.RepeatColEnd)
            Dim rowBands = PrintBands(sheet.RowCount, AddressOf sheet.RowHeight, sheet.RowBreaks, body.Height / z, repRows)
            Dim colBands = PrintBands(sheet.ColumnCount, AddressOf sheet.ColumnWidth, sheet.ColumnBreaks, body.Width / z, repCols)

            Dim pages As New List(Of Bitmap)
            Dim pageCount As Integer = rowBands.Count * colBands.Count
            For Each cb In colBands
                For Each rb In rowBands
                    Dim page As New Bitmap(pw, ph)
                    page.SetResolution(100, 100)
                    pages.Add(page)
                    Using g As Graphics = Graphics.FromImage(page)
                        g.Clear(Color.White)
                        RaiseEvent PrintBackground(Me, New PrintBackgroundEventArgs(g, pages.Count))
                        Dim rows As List(Of Integer) = If(rb.Count > 0 AndAlso rb(0) > 0 AndAlso repRows.Count > 0 AndAlso rb(0) > repRows.Last, repRows.Concat(rb).ToList(), rb)
                        Dim cols As List(Of Integer) = If(cb.Count > 0 AndAlso cb(0) > 0 AndAlso repCols.Count > 0 AndAlso cb(0) > repCols.Last, repCols.Concat(cb).ToList(), cb)
                        Dim state = g.Save()
                        g.SetClip(body)
                        g.TranslateTransform(body.Left, body.Top)
                        g.ScaleTransform(z, z)
                        PrintCells(g, sheet, rows, cols)
                        g.Restore(state)
                        DrawHeaderFooter(g, info.Header, pages.Count, pageCount, New Rectangle(m.Left, m.Header, pw - m.Left - m.Right, m.Top - m.Header), False)
                        DrawHeaderFooter(g, info.Footer, pages.Count, pageCount, Rectangle.FromLTRB(m.Left, ph - m.Bottom, pw - m.Right, ph - m.Footer), True)
                    End Using
                Next
            Next

            Dim folder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ConfigurationManager.AppSettings("PrintFolder"))
            Directory.CreateDirectory(folder)
            Dim name As String = Now.ToString("yyyyMMdd_HHmmss") & "_" & sheet.SheetName
            For Each c As Char In Path.GetInvalidFileNameChars()
                name = name.Replace(c, "_"c)
            Next
            For i As Integer = 0 To pages.Count - 1
                pages(i).Save(Path.Combine(folder, String.Format("{0}_{1:000}.png", name, i + 1)), Imaging.ImageFormat.Png)
                pages(i).Dispose()
            Next
        End Sub

        Private Shared Function PrintRange(first As Integer, last As Integer) As List(Of Integer)
            If first < 0 OrElse last < first Then Return New List(Of Integer)
            Return Enumerable.Range(first, last - first + 1).ToList()
        End Function

        ''' <summary>Splits 0..count-1 into pages: a band ends where the next line would pass the page or a break starts.</summary>
        Private Shared Function PrintBands(count As Integer, size As Func(Of Integer, Integer), breaks As HashSet(Of Integer),
                                      room As Single, repeat As List(Of Integer)) As List(Of List(Of Integer))
            Dim result As New List(Of List(Of Integer))
            Dim band As New List(Of Integer)
            Dim used As Single = 0
            For i As Integer = 0 To count - 1
                If band.Count > 0 AndAlso (breaks.Contains(i) OrElse used + size(i) > room) Then
                    result.Add(band)
                    band = New List(Of Integer)
                    used = If(repeat.Count > 0 AndAlso i > repeat.Last, repeat.Sum(Function(j) size(j)), 0)
                End If
                band.Add(i)
                used += size(i)
            Next
            If band.Count > 0 OrElse result.Count = 0 Then result.Add(band)
            Return result
        End Function

        ''' <summary>Paints the listed rows and columns from (0, 0), spans included.</summary>
        Private Sub PrintCells(g As Graphics, sheet As SheetView, rows As List(Of Integer), cols As List(Of Integer))
            Dim spans As Dictionary(Of Long, Long) = sheet.SpanMap()
            Dim ys As New Dictionary(Of Integer, Integer), xs As New Dictionary(Of Integer, Integer)
            Dim y As Integer = 0, x As Integer = 0
            For Each r In rows : ys(r) = y : y += sheet.RowHeight(r) : Next
            For Each c In cols : xs(c) = x : x += sheet.ColumnWidth(c) : Next
            Dim done As New HashSet(Of Long)
            For Each r In rows
                For Each c In cols
                    Dim k As Long = SheetView.Key(r, c), a As Long
                    If spans.TryGetValue(k, a) Then k = a
                    If Not done.Add(k) Then Continue For
                    Dim ar As Integer = CInt(k \ 100000L), ac As Integer = CInt(k Mod 100000L)
                    Dim d As CellData = sheet.Find(ar, ac)
                    Dim rs As Integer = If(d Is Nothing, 1, Math.Max(1, d.RowSpan)), cs As Integer = If(d Is Nothing, 1, Math.Max(1, d.ColumnSpan))
                    Dim rc As New Rectangle(
                        xs(c) - Enumerable.Range(ac, c - ac).Sum(Function(i) sheet.ColumnWidth(i)),
                        ys(r) - Enumerable.Range(ar, r - ar).Sum(Function(i) sheet.RowHeight(i)),
                        Enumerable.Range(ac, Math.Min(cs, sheet.ColumnCount - ac)).Sum(Function(i) sheet.ColumnWidth(i)),
                        Enumerable.Range(ar, Math.Min(rs, sheet.RowCount - ar)).Sum(Function(i) sheet.RowHeight(i)))
                    If rc.Width > 0 AndAlso rc.Height > 0 Then PaintCell(g, sheet, ar, ac, rc)
                Next
            Next
        End Sub

        ''' <summary>Draws a header or footer string: /l /c /r choose the part, /n starts a line, the rest set the font or insert values.</summary>
        Private Shared Sub DrawHeaderFooter(g As Graphics, text As String, page As Integer, pageCount As Integer, area As Rectangle, bottom As Boolean)
            If String.IsNullOrEmpty(text) Then Return
            Dim fontName As String = "MS Gothic", size As Single = 10, style As FontStyle = FontStyle.Regular
            ' lines(i)(part) = runs of (text, font); part 0 left, 1 centre, 2 right
            Dim lines As New List(Of List(Of Tuple(Of String, Font))())
            Dim part As Integer = 0
            lines.Add({New List(Of Tuple(Of String, Font)), New List(Of Tuple(Of String, Font)), New List(Of Tuple(Of String, Font))})
            Dim add = Sub(s As String)
                          lines.Last()(part).Add(Tuple.Create(s, New Font(fontName, size, style)))
                      End Sub
            For Each t As Match In Regex.Matches(text, "//|/(fn|fz|cl)""([^""]*)""|/(fb|fi|fu)([01])|/(pc|p|ds|dl|ts|tl|l|c|r|n)|[^/]+|/")
                Select Case True
                    Case t.Value = "//" : add("/")
                    Case t.Groups(1).Value = "fn" : fontName = t.Groups(2).Value
                    Case t.Groups(1).Value = "fz" : size = CSng(Val(t.Groups(2).Value))
                    Case t.Groups(1).Value = "cl"
                    Case t.Groups(3).Success
                        Dim f As FontStyle = If(t.Groups(3).Value = "fb", FontStyle.Bold, If(t.Groups(3).Value = "fi", FontStyle.Italic, FontStyle.Underline))
                        style = If(t.Groups(4).Value = "1", style Or f, style And Not f)
                    Case t.Groups(5).Success
                        Select Case t.Groups(5).Value
                            Case "p" : add(page.ToString())
                            Case "pc" : add(pageCount.ToString())
                            Case "ds" : add(Today.ToShortDateString())
                            Case "dl" : add(Today.ToLongDateString())
                            Case "ts" : add(Now.ToShortTimeString())
                            Case "tl" : add(Now.ToLongTimeString())
                            Case "l" : part = 0
                            Case "c" : part = 1
                            Case "r" : part = 2
                            Case "n" : lines.Add({New List(Of Tuple(Of String, Font)), New List(Of Tuple(Of String, Font)), New List(Of Tuple(Of String, Font))})
                        End Select
                    Case Else : add(t.Value)
                End Select
            Next
            Dim fmt As StringFormat = StringFormat.GenericTypographic
            fmt.FormatFlags = fmt.FormatFlags Or StringFormatFlags.MeasureTrailingSpaces
            Dim heights = lines.Select(Function(l) l.SelectMany(Function(p) p).Select(Function(r) r.Item2.GetHeight(g)).DefaultIfEmpty(size * 100 / 72.0F).Max()).ToList()
            Dim y As Single = If(bottom, area.Bottom - heights.Sum(), area.Top)
            For i As Integer = 0 To lines.Count - 1
                For p As Integer = 0 To 2
                    Dim width As Single = lines(i)(p).Sum(Function(r) g.MeasureString(r.Item1, r.Item2, PointF.Empty, fmt).Width)
                    Dim x As Single = If(p = 0, area.Left, If(p = 1, area.Left + (area.Width - width) / 2, area.Right - width))
                    For Each r In lines(i)(p)
                        ' runs share a baseline
                        g.DrawString(r.Item1, r.Item2, Brushes.Black, x, y + heights(i) - r.Item2.GetHeight(g), fmt)
                        x += g.MeasureString(r.Item1, r.Item2, PointF.Empty, fmt).Width
                        r.Item2.Dispose()
                    Next
                Next
                y += heights(i)
            Next
        End Sub

    End Class

End Namespace
