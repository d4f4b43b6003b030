Imports System.Drawing.Printing
Imports FarPoint.Win.Spread

Namespace ComControl

    ''' <summary>
    ''' Print settings of a grid sheet: the paper (A3, A4, B4, B5). OK asks the caller for the header
    ''' and footer for that paper (RequestHeaderFooterString), sets the active sheet's PrintInfo
    ''' (header, footer, paper, TopMargin, a page break before each SetBreakCol column) and prints
    ''' it with PrintSheet.
    ''' </summary>
    Public Class ComPrintSettei
        Inherits ComHimaSubFormA

        Public Event RequestHeaderFooterString(ByVal sender As Object, ByVal e As EventArgs)

        ''' <summary>The saved print settings' key of the calling form.</summary>
        Public Property FormName As String = ""
        Public Property HeaderString As String = ""
        Public Property FooterString As String = ""
        ''' <summary>Top margin in 1/100 inch; 0 keeps the sheet's own.</summary>
        Public Property TopMargin As Integer
        Public Property FpSpread As ComSpread.ComSpread
        Public Property SetBreakCol As Integer()

        Private ReadOnly cmbPaper As New ComboBox With {.Name = "cmbPaper", .DropDownStyle = ComboBoxStyle.DropDownList, .Left = 100, .Top = 60, .Width = 120}
        Private Shared ReadOnly Papers As PaperKind() = {PaperKind.A3, PaperKind.A4, PaperKind.B4, PaperKind.B5}
        ' paper sizes in 1/100 inch, in the order of Papers
        Private Shared ReadOnly Sizes As Size() = {New Size(1169, 1654), New Size(827, 1169), New Size(1012, 1433), New Size(717, 1012)}

        Public Sub New()
            TitleString = "印刷の設定"
            cmbPaper.Items.AddRange(Papers.Select(Function(p) CObj(p.ToString())).ToArray())
            cmbPaper.SelectedIndex = 1
            Controls.Add(New Label With {.Text = "用紙", .Left = 40, .Top = 63, .AutoSize = True})
            Controls.Add(cmbPaper)
        End Sub

        Public Property Title As String
            Get
                Return TitleString
            End Get
            Set(value As String)
                TitleString = value
            End Set
        End Property

        Public ReadOnly Property PaperKind As PaperKind
            Get
                Return Papers(cmbPaper.SelectedIndex)
            End Get
        End Property

        Protected Overrides Function OnOkButton() As Boolean
            RaiseEvent RequestHeaderFooterString(Me, EventArgs.Empty)
            Dim sheet As SheetView = FpSpread.ActiveSheet
            Dim info As New PrintInfo
            info.Header = HeaderString
            info.Footer = FooterString
            Dim sz As Size = Sizes(cmbPaper.SelectedIndex)
            info.PaperSize = New PaperSize(PaperKind.ToString(), sz.Width, sz.Height)
            If TopMargin > 0 Then info.Margin.Top = TopMargin
            If SetBreakCol IsNot Nothing Then
                For Each c As Integer In SetBreakCol
                    sheet.SetColumnPageBreak(c, True)
                Next
            End If
            sheet.PrintInfo = info
            FpSpread.PrintSheet(sheet)
            Return True
        End Function

    End Class

End Namespace
