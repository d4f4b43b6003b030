Imports GrapeCity.ActiveReports
Imports GrapeCity.ActiveReports.Document.Section
Imports AR = GrapeCity.ActiveReports.SectionReportModel

''' <summary>
''' What the report layouts share: the heading's class (SetNen, SetKumi) and term (SetGakki) labels,
''' the seal settings a layout may draw (m_intKeninsu boxes captioned SetKenin1..5), and bordered cells.
''' </summary>
Public Class R_ClassReport
    Inherits SectionReport

    ''' <summary>
    ''' Seal box count, read by the layouts in their ReportStart handlers, so it must be set before
    ''' the report runs; the shown layouts draw at most five boxes.
    ''' </summary>
    Public m_intKeninsu As Integer
    Protected ReadOnly lblClass As New AR.Label With {.Left = 0, .Top = 0.35F, .Width = 1.2F, .Height = 0.25F}
    Protected ReadOnly lblGakki As New AR.Label With {.Left = 1.2F, .Top = 0.35F, .Width = 1.5F, .Height = 0.25F}
    ''' <summary>
    ''' Five captions, filled by SetKenin1 to SetKenin5 into indexes 0 to 4; a caption that is never
    ''' set stays empty.
    ''' </summary>
    Protected ReadOnly _Kenin As String() = {"", "", "", "", ""}
    ''' <summary>
    ''' Year and class are both kept so that either setter can rebuild the whole label, whichever is
    ''' called first.
    ''' </summary>
    Private _Nen As Byte
    Private _Kumi As String = ""

    Public WriteOnly Property SetNen As Byte
        Set(value As Byte)
            _Nen = value
            ' With the class not yet set, year 3 gives "3年組"; a later SetKumi "2" turns it into
            ' "3年2組".
            lblClass.Text = _Nen & "年" & _Kumi & "組"
        End Set
    End Property

    Public WriteOnly Property SetKumi As String
        Set(value As String)
            _Kumi = value
            lblClass.Text = _Nen & "年" & _Kumi & "組"
        End Set
    End Property

    Public WriteOnly Property SetGakki As String
        Set(value As String)
            lblGakki.Text = value
        End Set
    End Property

    Public WriteOnly Property SetKenin1 As String
        Set(value As String)
            _Kenin(0) = value
        End Set
    End Property

    Public WriteOnly Property SetKenin2 As String
        Set(value As String)
            _Kenin(1) = value
        End Set
    End Property

    Public WriteOnly Property SetKenin3 As String
        Set(value As String)
            _Kenin(2) = value
        End Set
    End Property

    Public WriteOnly Property SetKenin4 As String
        Set(value As String)
            _Kenin(3) = value
        End Set
    End Property

    Public WriteOnly Property SetKenin5 As String
        Set(value As String)
            _Kenin(4) = value
        End Set
    End Property

    ''' <summary>A bordered label (no field) or text box bound to the field, added to the section.</summary>
    Protected Shared Function Box(ByVal s As AR.Section, ByVal text As String, ByVal field As String, ByVal x As Single, ByVal y As Single, ByVal w As Single, ByVal h As Single, ByVal align As TextAlignment) As AR.Label
        ' An empty field gives a static label showing the text; any other field gives a text box
        ' bound to that data column.
        Dim c As AR.Label = If(field = "", New AR.Label, New AR.TextBox With {.DataField = field})
        c.Text = text
        c.Left = x
        c.Top = y
        c.Width = w
        c.Height = h
        c.Alignment = align
        c.VerticalAlignment = VerticalTextAlignment.Middle
        ' All four sides are solid, so neighbouring cells share their edges and form a grid.
        c.Border.LeftStyle = BorderLineStyle.Solid
        c.Border.RightStyle = BorderLineStyle.Solid
        c.Border.TopStyle = BorderLineStyle.Solid
        c.Border.BottomStyle = BorderLineStyle.Solid
        s.Controls.Add(c)
        ' The control is returned so that callers can go on to set its font, as the 出欠 layout
        ' does.
        Return c
    End Function

End Class
