Imports System.Configuration
Imports System.IO
Imports GrapeCity.ActiveReports

Namespace ComReport

    ''' <summary>
    ''' Report preview: shows the pages of Report, then those of Report2, one at a time.
    ''' 印刷 saves every page as a PNG file into the folder named by the PrintFolder setting.
    ''' </summary>
    Public Class ComViewer
        Inherits Form

        Private WithEvents btnPrint As New Button With {.Name = "btnPrint", .Text = "印刷", .Width = 80}
        Private WithEvents btnPrev As New Button With {.Name = "btnPrev", .Text = "◀", .Width = 40}
        Private WithEvents btnNext As New Button With {.Name = "btnNext", .Text = "▶", .Width = 40}
        Private WithEvents btnClose As New Button With {.Name = "btnClose", .Text = "閉じる", .Width = 80}
        Private lblPage As New Label With {.Name = "lblPage", .AutoSize = True, .Padding = New Padding(0, 6, 0, 0)}
        ''' <summary>
        ''' With AutoSize the picture box takes each page's full size, and the scrolling body panel
        ''' lets a large page be scrolled.
        ''' </summary>
        Private picPage As New PictureBox With {.SizeMode = PictureBoxSizeMode.AutoSize}
        ''' <summary>
        ''' Nothing until Pages() first runs the reports; from then on the same list is reused.
        ''' </summary>
        Private _pages As List(Of Bitmap)
        ''' <summary>
        ''' The page on show, kept within 0 to Count - 1 by ShowPage.
        ''' </summary>
        Private _index As Integer

        Public Property Report As SectionReport
        Public Property Report2 As SectionReport

        Public Property Title As String
            Get
                Return Me.Text
            End Get
            Set(value As String)
                Me.Text = value
            End Set
        End Property

        Public Sub New()
            Dim bar As New FlowLayoutPanel With {.Dock = DockStyle.Top, .Height = 34}
            bar.Controls.AddRange(New Control() {btnPrint, btnPrev, btnNext, lblPage, btnClose})
            Dim body As New Panel With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = Color.Gray}
            body.Controls.Add(picPage)
            Me.Controls.Add(body)
            ' The Fill panel is added before the Top bar. Docking lays out the last-added control
            ' first, so the bar takes the top and the body fills what is left.
            Me.Controls.Add(bar)
            Me.Size = New Size(900, 700)
            Me.StartPosition = FormStartPosition.CenterParent
            Me.ShowInTaskbar = False
        End Sub

        ''' <summary>Runs both reports once and returns their pages in order.</summary>
        Private Function Pages() As List(Of Bitmap)
            ' The reports run only on the first call. Setting Report or Report2 after the first
            ' page is shown does not change what is shown or saved.
            If _pages Is Nothing Then
                _pages = New List(Of Bitmap)
                ' Report's pages come before Report2's; a report left as Nothing is skipped.
                For Each r As SectionReport In {Report, Report2}
                    If r IsNot Nothing Then
                        r.Run()
                        _pages.AddRange(r.Document.Pages)
                    End If
                Next
            End If
            Return _pages
        End Function

        Private Sub ShowPage(index As Integer)
            ' With no pages the picture and the label stay empty and _index stays 0.
            If Pages().Count = 0 Then Return
            ' Clamps the request. With 5 pages, ▶ on the last page asks for 5 and stays at 4; ◀ on
            ' the first asks for -1 and stays at 0.
            _index = Math.Max(0, Math.Min(index, Pages().Count - 1))
            picPage.Image = Pages()(_index)
            ' Shows the position from 1, for example "3 / 5" when _index is 2.
            lblPage.Text = String.Format("{0} / {1}", _index + 1, Pages().Count)
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            ' MyBase.OnLoad runs first so Load handlers can still set Report and Report2 before
            ' ShowPage builds the pages.
            MyBase.OnLoad(e)
            ShowPage(0)
        End Sub

        Private Sub btnPrev_Click(sender As Object, e As EventArgs) Handles btnPrev.Click
            ShowPage(_index - 1)
        End Sub

        Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
            ShowPage(_index + 1)
        End Sub

        Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
            Me.Close()
        End Sub

        ''' <summary>The printer: each page becomes PrintFolder\yyyyMMdd_HHmmss_Title_NNN.png.</summary>
        Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
            ' The PrintFolder setting is taken relative to the application's base directory; an
            ' absolute path in the setting replaces that base under Path.Combine.
            Dim folder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, ConfigurationManager.AppSettings("PrintFolder"))
            Directory.CreateDirectory(folder)
            Dim name As String = Now.ToString("yyyyMMdd_HHmmss") & "_" & Title
            ' Every character not allowed in a file name, in Title or elsewhere, becomes "_", so a
            ' caption such as "A/B" gives "..._A_B".
            For Each c As Char In Path.GetInvalidFileNameChars()
                name = name.Replace(c, "_"c)
            Next
            For i As Integer = 0 To Pages().Count - 1
                ' Pages are numbered from 1 with at least three digits: the third page becomes
                ' "<name>_003.png", and a 1000th would be "_1000".
                Pages()(i).Save(Path.Combine(folder, String.Format("{0}_{1:000}.png", name, i + 1)), Imaging.ImageFormat.Png)
            Next
            lblPage.Text = String.Format("{0}枚を {1} に印刷しました", Pages().Count, folder)
        End Sub

    End Class

End Namespace
