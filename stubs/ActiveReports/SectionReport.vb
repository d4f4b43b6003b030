' Stand-in for GrapeCity ActiveReports (section reports): a plain renderer, not a rebuild.
' A SectionReport subclass lays out its sections (ReportHeader, PageHeader, Detail, PageFooter,
' ReportFooter) with labels, text boxes and lines placed in inches. Run binds every text box whose
' DataField names a column of the DataSource (a DataTable) to that column, prints the Detail once
' per data row, starts a new page when the next section no longer fits above the page footer, and
' draws each page onto a Bitmap in Document.Pages.
Imports GrapeCity.ActiveReports.Document.Section
Imports GrapeCity.ActiveReports.SectionReportModel

Namespace GrapeCity.ActiveReports

    Public Class SectionReport
        Inherits System.ComponentModel.Component

        ''' <summary>Pixels per inch of the page images.</summary>
        Public Const Dpi As Integer = 100

        Public Property DataSource As Object
        Public ReadOnly Property Sections As New List(Of Section)
        Public ReadOnly Property PageSettings As New PageSettings
        Public ReadOnly Property Document As New Global.GrapeCity.ActiveReports.Document.SectionDocument

        Public Event ReportStart As EventHandler

        ''' <summary>The page being printed, from 1 (for a page-number field set in a Format handler).</summary>
        Public ReadOnly Property PageNumber As Integer
            Get
                Return Document.Pages.Count
            End Get
        End Property

        Public Sub Run()
            RaiseEvent ReportStart(Me, EventArgs.Empty)
            For Each p As Bitmap In Document.Pages
                p.Dispose()
            Next
            Document.Pages.Clear()
            Dim rows As New List(Of DataRow)
            If DataSource Is Nothing Then
                rows.Add(Nothing)
            Else
                rows.AddRange(CType(DataSource, DataTable).Rows.Cast(Of DataRow)())
            End If

            Dim landscape As Boolean = (PageSettings.Orientation = PageOrientation.Landscape)
            Dim w As Single = If(landscape, PageSettings.PaperHeight, PageSettings.PaperWidth)
            Dim h As Single = If(landscape, PageSettings.PaperWidth, PageSettings.PaperHeight)
            Dim m As Margins = PageSettings.Margins
            Dim header As Section = Sections.OfType(Of PageHeader)().FirstOrDefault()
            Dim footer As Section = Sections.OfType(Of PageFooter)().FirstOrDefault()
            Dim bottom As Single = h - m.Bottom - If(footer Is Nothing, 0, footer.Height)
            Dim top As Single = m.Top + If(header Is Nothing, 0, header.Height)
            Dim g As Graphics = Nothing
            Dim y As Single
            Dim last As DataRow = Nothing

            Dim endPage = Sub()
                              Print(g, footer, last, m.Left, bottom)
                              g.Dispose()
                          End Sub
            Dim place = Sub(s As Section, row As DataRow)
                            If s Is Nothing Then Return
                            If g IsNot Nothing AndAlso y + s.Height > bottom AndAlso y > top Then
                                endPage()
                                g = Nothing
                            End If
                            If g Is Nothing Then
                                Dim page As New Bitmap(CInt(w * Dpi), CInt(h * Dpi))
                                page.SetResolution(Dpi, Dpi)
                                Document.Pages.Add(page)
                                g = Graphics.FromImage(page)
                                g.Clear(Color.White)
                                g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
                                Print(g, header, row, m.Left, m.Top)
                                y = top
                            End If
                            last = row
                            y += Print(g, s, row, m.Left, y)
                        End Sub

            place(Sections.OfType(Of ReportHeader)().FirstOrDefault(), rows.FirstOrDefault())
            Dim detail As Section = Sections.OfType(Of Detail)().FirstOrDefault()
            For Each row As DataRow In rows
                place(detail, row)
            Next
            place(Sections.OfType(Of ReportFooter)().FirstOrDefault(), last)
            If g IsNot Nothing Then endPage()
        End Sub

        ''' <summary>Binds the section's text boxes to the row, raises Format, draws it at (x, y) and returns its height.</summary>
        Private Function Print(g As Graphics, s As Section, row As DataRow, x As Single, y As Single) As Single
            If s Is Nothing Then Return 0
            If row IsNot Nothing Then
                For Each t As TextBox In s.Controls.OfType(Of TextBox)()
                    If t.DataField <> "" AndAlso row.Table.Columns.Contains(t.DataField) Then
                        t.Text = Convert.ToString(row(t.DataField))
                    End If
                Next
            End If
            s.OnFormat()
            If Not s.Visible Then Return 0
            For Each c As ARControl In s.Controls
                If c.Visible Then c.Draw(g, x, y)
            Next
            Return s.Height
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                For Each p As Bitmap In Document.Pages
                    p.Dispose()
                Next
                Document.Pages.Clear()
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>Paper in inches (A4 portrait unless set).</summary>
    Public Class PageSettings
        Public Property PaperWidth As Single = 8.27F
        Public Property PaperHeight As Single = 11.69F
        Public Property Orientation As PageOrientation = PageOrientation.Portrait
        Public ReadOnly Property Margins As New Margins
    End Class

End Namespace

Namespace GrapeCity.ActiveReports.Document

    Public Class SectionDocument
        ''' <summary>One image per printed page, in order.</summary>
        Public ReadOnly Property Pages As New List(Of Bitmap)
    End Class

End Namespace

Namespace GrapeCity.ActiveReports.Document.Section

    Public Enum PageOrientation
        [Default]
        Portrait
        Landscape
    End Enum

    Public Class Margins
        Public Property Left As Single = 1
        Public Property Right As Single = 1
        Public Property Top As Single = 1
        Public Property Bottom As Single = 1
    End Class

    Public Enum TextAlignment
        Left
        Center
        Right
    End Enum

    Public Enum VerticalTextAlignment
        Top
        Middle
        Bottom
    End Enum

    Public Enum BorderLineStyle
        None
        Solid
    End Enum

End Namespace
