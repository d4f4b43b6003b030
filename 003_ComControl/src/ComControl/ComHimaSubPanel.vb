Namespace ComControl

    ''' <summary>Group panel with a title strip along its top edge.</summary>
    Public Class ComHimaSubPanel
        Inherits Panel

        ''' <summary>
        ''' OnPaint tests only for 緑. Any other value, 茶 included, gets the brown strip.
        ''' </summary>
        Public Enum タイトルカラー
            茶
            緑
        End Enum

        Private _Title As String = ""
        Private _TitleColor As タイトルカラー

        ''' <summary>Spacing the designers give between the panel's children.</summary>
        Public Property ArrangeValue As Integer

        Public Sub New()
            ' ResizeRedraw repaints the whole panel on resize, because the strip and the border
            ' are drawn to the current Width and Height.
            SetStyle(ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property Title As String
            Get
                Return _Title
            End Get
            Set(value As String)
                ' Nothing is stored as "" so OnPaint's empty-title test covers it.
                _Title = If(value, "")
                Invalidate()
            End Set
        End Property

        Public Property TitleColor As タイトルカラー
            Get
                Return _TitleColor
            End Get
            Set(value As タイトルカラー)
                _TitleColor = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            ' With no title, neither the strip nor the border is drawn, only the plain panel.
            If _Title = "" Then Return
            Dim back As Color = If(_TitleColor = タイトルカラー.緑, Color.FromArgb(90, 140, 90), Color.FromArgb(140, 110, 80))
            ' The strip is 4 px taller than the font's line height (a 12-px font gives 16 px). The
            ' text is drawn 4 px in from each side and centred vertically in it.
            Dim h As Integer = Font.Height + 4
            Using b As New SolidBrush(back)
                e.Graphics.FillRectangle(b, 0, 0, Width, h)
            End Using
            TextRenderer.DrawText(e.Graphics, _Title, Font, New Rectangle(4, 0, Width - 8, h), Color.White, TextFormatFlags.VerticalCenter Or TextFormatFlags.Left)
            Using p As New Pen(back)
                ' Width - 1 and Height - 1 keep the right and bottom edges of the outline inside
                ' the client area.
                e.Graphics.DrawRectangle(p, 0, 0, Width - 1, Height - 1)
            End Using
        End Sub
    End Class

End Namespace
