Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Imports AR = GrapeCity.ActiveReports.SectionReportModel

''' <summary>
''' 行動の記録 of one term (or the year alone): a heading with the class and the term, one line per
''' pupil with the ten items and the count, and the class counts at the end. The data table is
''' F_JIDOU_KATSUDOI.GetPrintData's (MeiboNo, JidoNm, Koudou1..10, KoudouSum, ClassKoudou*).
''' </summary>
Public Class R_Jidou_KatsudoIGaki
    Inherits R_ClassReport

    Protected Const ITEM_WIDTH As Single = 0.4F
    Protected ReadOnly lblTitle As New AR.Label With {.Left = 0, .Top = 0, .Width = 4, .Height = 0.35F, .Font = New Font("MS Gothic", 14)}
    Protected ReadOnly Header As New AR.PageHeader With {.Height = 1.3F}

    Public Sub New()
        Me.New({""}, ITEM_WIDTH)
    End Sub

    ''' <summary>Lays out one column per item and term suffix ("" for one term; "_1", "_2", "_3", "_9" for the year).</summary>
    Protected Sub New(ByVal suffixes As String(), ByVal colWidth As Single)
        lblTitle.Text = "行動の記録"
        Header.Controls.AddRange({lblTitle, lblClass, lblGakki})
        Dim detail As New AR.Detail With {.Height = 0.25F}
        Dim footer As New AR.ReportFooter With {.Height = 0.25F}
        Cell(Header, "番号", "", 0, 0.6F, 0.4F, 0.7F)
        Cell(Header, "児童氏名", "", 0.4F, 0.6F, 1.3F, 0.7F)
        Cell(detail, "", "MeiboNo", 0, 0, 0.4F, 0.25F)
        Cell(detail, "", "JidoNm", 0.4F, 0, 1.3F, 0.25F)
        Cell(footer, "合計", "", 0, 0, 1.7F, 0.25F)
        Dim x As Single = 1.7F
        For Each item As String In Enumerable.Range(1, 10).Select(Function(i) "Koudou" & i).Concat({"KoudouSum"})
            For Each s As String In suffixes
                Dim heading As String = If(item = "KoudouSum", "計", item.Substring(6))
                If s = "" Then
                    Cell(Header, heading, "", x, 0.6F, colWidth, 0.7F)
                Else
                    Cell(Header, If(s = "_1", heading, ""), "", x, 0.6F, colWidth, 0.35F)
                    Cell(Header, TermName(s), "", x, 0.95F, colWidth, 0.35F)
                End If
                Cell(detail, "", item & s, x, 0, colWidth, 0.25F)
                Cell(footer, "", "Class" & item & s, x, 0, colWidth, 0.25F)
                x += colWidth
            Next
        Next
        Sections.AddRange({Header, detail, footer})
    End Sub

    ''' <summary>The heading of a term column (1, 2, 3, 年); "" for the one-term layout.</summary>
    Protected Overridable Function TermName(ByVal suffix As String) As String
        Return ""
    End Function

    Private Shared Sub Cell(ByVal s As AR.Section, ByVal text As String, ByVal field As String, ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single)
        Box(s, text, field, x, y, w, h, If(field = "JidoNm", TextAlignment.Left, TextAlignment.Center))
    End Sub

End Class

''' <summary>The year layout: each item for terms 1 to 3 and the year, on landscape paper.</summary>
Public Class R_Jidou_KatsudoINen
    Inherits R_Jidou_KatsudoIGaki

    Public Sub New()
        MyBase.New({"_1", "_2", "_3", "_9"}, 0.19F)
        PageSettings.Orientation = PageOrientation.Landscape
        PageSettings.Margins.Left = 0.4F
        PageSettings.Margins.Right = 0.4F
    End Sub

    Public WriteOnly Property SetGakisei As Integer
        Set(value As Integer)
            ' The term columns are headed 1, 2, 3 and 年 in every term system.
        End Set
    End Property

    Protected Overrides Function TermName(ByVal suffix As String) As String
        Return If(suffix = "_9", "年", suffix.Substring(1))
    End Function

End Class

''' <summary>
''' The 指導要録 layout of one term: the same table with m_intKeninsu seal boxes (captions
''' SetKenin1..5) at the top right.
''' </summary>
Public Class R_Jidou_KatsudoIGaki_SIDO
    Inherits R_Jidou_KatsudoIGaki

    Public WriteOnly Property P_校務支援連携 As Boolean
        Set(value As Boolean)
            lblTitle.Text = If(value, "行動の記録【指導要録】", "行動の記録")
        End Set
    End Property

    Private Sub AddKenin(sender As Object, e As EventArgs) Handles Me.ReportStart
        KeninBoxes(Header, m_intKeninsu, _Kenin)
    End Sub

    ''' <summary>Seal boxes from the right edge leftwards: a caption over an empty box.</summary>
    Friend Shared Sub KeninBoxes(ByVal s As AR.Section, ByVal count As Integer, ByVal captions As String())
        For i As Integer = 0 To Math.Min(count, 5) - 1
            Dim x As Single = 6.2F - 0.55F * (count - i)
            Dim cap As New AR.Label With {.Text = captions(i), .Left = x, .Top = 0, .Width = 0.55F, .Height = 0.15F, .Font = New Font("MS Gothic", 6), .Alignment = TextAlignment.Center}
            Dim box As New AR.Label With {.Left = x, .Top = 0.15F, .Width = 0.55F, .Height = 0.4F}
            For Each c As AR.Label In {cap, box}
                c.Border.LeftStyle = BorderLineStyle.Solid
                c.Border.RightStyle = BorderLineStyle.Solid
                c.Border.TopStyle = BorderLineStyle.Solid
                c.Border.BottomStyle = BorderLineStyle.Solid
                s.Controls.Add(c)
            Next
        Next
    End Sub

End Class

''' <summary>The 指導要録 year layout, with the seal boxes.</summary>
Public Class R_Jidou_KatsudoINen_SIDO
    Inherits R_Jidou_KatsudoINen

    Public WriteOnly Property P_校務支援連携 As Boolean
        Set(value As Boolean)
            lblTitle.Text = If(value, "行動の記録【指導要録】", "行動の記録")
        End Set
    End Property

    Private Sub AddKenin(sender As Object, e As EventArgs) Handles Me.ReportStart
        R_Jidou_KatsudoIGaki_SIDO.KeninBoxes(Header, m_intKeninsu, _Kenin)
    End Sub

End Class
