Imports System.Drawing.Drawing2D

Namespace ComControl

    ''' <summary>
    ''' Month picker with a rounded border. AddMonth adds a month ("4月"); SelectedValue is the
    ''' month number of the selected item (-1: none).
    ''' </summary>
    Public Class ComHimaMonthCombo
        Inherits UserControl

        Private WithEvents _Combo As New ComboBox()
        ''' <summary>
        ''' Kept in step with the combo's Items: index i shows _Months(i) &amp; "月". AddMonth fills
        ''' both lists, so the indexes match.
        ''' </summary>
        Private ReadOnly _Months As New List(Of Integer)
        Private _BorderWidth As Integer = 1
        ''' <summary>
        ''' Radius 0 gives square corners, because OnPaint raises the arc diameter to at least 1.
        ''' </summary>
        Private _Radius As Integer = 0

        Public Event SelectedIndexChanged As EventHandler

        Public Property BorderColor As Color = Color.Gray

        Public Sub New()
            _Combo.DropDownStyle = ComboBoxStyle.DropDownList
            _Combo.FlatStyle = FlatStyle.Flat
            Controls.Add(_Combo)
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property BorderWidth As Integer
            Get
                Return _BorderWidth
            End Get
            Set(value As Integer)
                _BorderWidth = value
                ' Runs OnLayout again so the inner combo is inset by the new padding.
                PerformLayout()
            End Set
        End Property

        Public Property Radius As Integer
            Get
                Return _Radius
            End Get
            Set(value As Integer)
                _Radius = value
                PerformLayout()
            End Set
        End Property

        Public Property DisplayItems As Integer
            Get
                Return _Combo.MaxDropDownItems
            End Get
            Set(value As Integer)
                _Combo.MaxDropDownItems = value
            End Set
        End Property

        Public Sub AddMonth(month As Integer)
            _Months.Add(month)
            _Combo.Items.Add(month & "月")
        End Sub

        Public Property SelectedIndex As Integer
            Get
                Return _Combo.SelectedIndex
            End Get
            Set(value As Integer)
                _Combo.SelectedIndex = value
            End Set
        End Property

        Public Property SelectedItem As Object
            Get
                Return _Combo.SelectedItem
            End Get
            Set(value As Object)
                _Combo.SelectedItem = value
            End Set
        End Property

        Public Property SelectedValue As Object
            Get
                ' After AddMonth(4) and AddMonth(5), index 1 returns 5. With no selection it
                ' returns -1, not Nothing.
                Return If(_Combo.SelectedIndex < 0, -1, _Months(_Combo.SelectedIndex))
            End Get
            Set(value As Object)
                ' A month not in the list gives IndexOf -1, which clears the selection. For a
                ' repeated month the first match is chosen. CInt accepts "5" but throws on
                ' non-numeric text.
                _Combo.SelectedIndex = If(value Is Nothing, -1, _Months.IndexOf(CInt(value)))
            End Set
        End Property

        Private Sub _Combo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles _Combo.SelectedIndexChanged
            ' Raised again with Me as sender, so handlers see this control and not the private
            ' inner combo.
            RaiseEvent SelectedIndexChanged(Me, e)
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            MyBase.OnFontChanged(e)
            ' Set after the base call, so the new Font is already in place when it is passed to
            ' the inner combo.
            _Combo.Font = Font
        End Sub

        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            ' The inset grows with the corner radius so the combo clears the rounded border. For
            ' BorderWidth 1 and Radius 6, pad is 4, so in a 120×30 control a 21-high combo sits at
            ' (4, 4) and is 112 wide, but never less than 10.
            Dim pad As Integer = _BorderWidth + _Radius \ 2
            _Combo.SetBounds(pad, Math.Max(0, (Height - _Combo.Height) \ 2), Math.Max(10, Width - pad * 2), _Combo.Height)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            ' A zero or negative width draws no border.
            If _BorderWidth <= 0 Then Return
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            ' Inset by half the pen width, because the stroke is centred on the path. For width 2,
            ' r starts at (1, 1) and spans Width-3 by Height-3.
            Dim r As New Rectangle(_BorderWidth \ 2, _BorderWidth \ 2, Width - _BorderWidth - 1, Height - _BorderWidth - 1)
            Using pen As New Pen(BorderColor, _BorderWidth), path As New GraphicsPath()
                ' Each arc's box is twice the radius. A minimum of 1 keeps AddArc from getting a
                ' zero size.
                Dim d As Integer = Math.Max(1, _Radius * 2)
                ' The corners run clockwise from top-left, each a 90° sweep. CloseFigure then
                ' joins them with the straight edges.
                path.AddArc(r.X, r.Y, d, d, 180, 90)
                path.AddArc(r.Right - d, r.Y, d, d, 270, 90)
                path.AddArc(r.Right - d, r.Bottom - d, d, d, 0, 90)
                path.AddArc(r.X, r.Bottom - d, d, d, 90, 90)
                path.CloseFigure()
                e.Graphics.DrawPath(pen, path)
            End Using
        End Sub
    End Class

End Namespace
