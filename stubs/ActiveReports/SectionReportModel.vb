' Stand-in for GrapeCity ActiveReports (section reports): the sections and the controls a report
' layout places on them, with positions and sizes in inches. Each control draws itself onto a page
' image; see SectionReport.vb.
Imports GrapeCity.ActiveReports.Document.Section

Namespace GrapeCity.ActiveReports.SectionReportModel

    Public MustInherit Class Section
        Public Property Name As String = ""
        Public Property Height As Single
        Public Property Visible As Boolean = True
        Public ReadOnly Property Controls As New List(Of ARControl)

        ''' <summary>Raised after the section's text boxes are bound, just before it is printed.</summary>
        Public Event Format As EventHandler

        Friend Sub OnFormat()
            RaiseEvent Format(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class ReportHeader
        Inherits Section
    End Class

    Public Class PageHeader
        Inherits Section
    End Class

    Public Class Detail
        Inherits Section
    End Class

    Public Class PageFooter
        Inherits Section
    End Class

    Public Class ReportFooter
        Inherits Section
    End Class

    Public MustInherit Class ARControl
        Public Property Name As String = ""
        Public Property Left As Single
        Public Property Top As Single
        Public Property Width As Single
        Public Property Height As Single
        Public Property Visible As Boolean = True

        ''' <summary>Draws the control with its section's top-left corner at (x, y), in inches.</summary>
        Friend MustOverride Sub Draw(g As Graphics, x As Single, y As Single)

        ''' <summary>Inches to pixels of the page image.</summary>
        Friend Shared Function Px(inches As Single) As Single
            Return inches * SectionReport.Dpi
        End Function
    End Class

    Public Class Border
        Public Property LeftStyle As BorderLineStyle
        Public Property RightStyle As BorderLineStyle
        Public Property TopStyle As BorderLineStyle
        Public Property BottomStyle As BorderLineStyle
    End Class

    Public Class Label
        Inherits ARControl

        Public Property Text As String = ""
        Public Property Font As New Font("MS Gothic", 9)
        Public Property ForeColor As Color = Color.Black
        Public Property Alignment As TextAlignment = TextAlignment.Left
        Public Property VerticalAlignment As VerticalTextAlignment = VerticalTextAlignment.Top
        Public ReadOnly Property Border As New Border

        Friend Overrides Sub Draw(g As Graphics, x As Single, y As Single)
            Dim r As New RectangleF(Px(x + Left), Px(y + Top), Px(Width), Px(Height))
            Using f As New StringFormat(), b As New SolidBrush(ForeColor)
                f.Alignment = CType(Alignment, StringAlignment)
                f.LineAlignment = CType(VerticalAlignment, StringAlignment)
                g.DrawString(Text, Font, b, r, f)
            End Using
            Using p As New Pen(Color.Black, Px(1 / 72.0F))
                If Border.LeftStyle <> BorderLineStyle.None Then g.DrawLine(p, r.Left, r.Top, r.Left, r.Bottom)
                If Border.RightStyle <> BorderLineStyle.None Then g.DrawLine(p, r.Right, r.Top, r.Right, r.Bottom)
                If Border.TopStyle <> BorderLineStyle.None Then g.DrawLine(p, r.Left, r.Top, r.Right, r.Top)
                If Border.BottomStyle <> BorderLineStyle.None Then g.DrawLine(p, r.Left, r.Bottom, r.Right, r.Bottom)
            End Using
        End Sub
    End Class

    ''' <summary>A label whose Text is taken from the DataField column of each data row.</summary>
    Public Class TextBox
        Inherits Label

        Public Property DataField As String = ""
    End Class

    Public Class Line
        Inherits ARControl

        Public Property X1 As Single
        Public Property Y1 As Single
        Public Property X2 As Single
        Public Property Y2 As Single
        ''' <summary>Width in points.</summary>
        Public Property LineWeight As Single = 1

        Friend Overrides Sub Draw(g As Graphics, x As Single, y As Single)
            Using p As New Pen(Color.Black, Px(LineWeight / 72.0F))
                g.DrawLine(p, Px(x + X1), Px(y + Y1), Px(x + X2), Px(y + Y2))
            End Using
        End Sub
    End Class

End Namespace
