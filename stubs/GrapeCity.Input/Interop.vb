' Stand-in for GrapeCity InputMan (GrapeCity.Win.Input.Interop): small working text and number
' boxes over the WinForms TextBox, with the settings the designers give them. Only called members.
Imports System.ComponentModel

Namespace GrapeCity.Win.Input.Interop

    Public Enum AlignHorizontal
        Left
        Center
        Right
    End Enum

    Public Enum AlignVertical
        Top
        Middle
        Center
        Bottom
    End Enum

    Public Enum ButtonPosition
        Right
        TextRight
    End Enum

    Public Enum ClearAction
        All
        ValueNothing
    End Enum

    Public Enum EllipsisMode
        None
    End Enum

    Public Enum LineStyle
        None
    End Enum

    Public Enum ValueSign
        Both
        Positive
        Unsigned
    End Enum

    Public Enum Visibility
        Auto
        Automatic
        NotShown
    End Enum

    Public Enum WrapMode
        NoWrap
        WordWrap
    End Enum

    Public Class Spin
        Public Property Enabled As Boolean = True
    End Class

    ''' <summary>
    ''' Unlike InputMan, which keeps the style and color it is given, this stub ignores both, so
    ''' GridLine draws nothing.
    ''' </summary>
    Public Class Line
        Public Sub New(style As LineStyle, color As Color)
        End Sub
    End Class

    ''' <summary>
    ''' The four values are dropped here, so TextMargins never moves the text, unlike InputMan,
    ''' where the margins pad the text area.
    ''' </summary>
    Public Class Margins
        Public Sub New(left As Integer, top As Integer, right As Integer, bottom As Integer)
        End Sub
    End Class

    ''' <summary>
    ''' All three arguments are ignored in this stub, so no drop-down button is shown, unlike
    ''' InputMan.
    ''' </summary>
    Public Class DropDown
        Public Sub New(position As ButtonPosition, flat As Boolean, visible As Visibility)
        End Sub
    End Class

    Public Class PopUpCalculator
        Public Property Value As Decimal
    End Class

    ''' <summary>Number pattern: the first argument is a .NET custom format such as "####0".</summary>
    Public Class NumberFormat
        Public ReadOnly Property Pattern As String
        ''' <summary>
        ''' Only the pattern is kept: the prefixes, suffixes, decimal point and separator are
        ''' ignored, so Number shows none of them, unlike InputMan, which adds them to the shown
        ''' text.
        ''' </summary>
        Public Sub New(pattern As String, positivePrefix As String, positiveSuffix As String, negativePrefix As String,
                       negativeSuffix As String, decimalPoint As String, separator As String)
            Me.Pattern = pattern
        End Sub
    End Class

    Public Class NumberDisplayFormat
        Inherits NumberFormat
        Public Sub New(pattern As String, positivePrefix As String, positiveSuffix As String, negativePrefix As String,
                       negativeSuffix As String, decimalPoint As String, separator As String)
            MyBase.New(pattern, positivePrefix, positiveSuffix, negativePrefix, negativeSuffix, decimalPoint, separator)
        End Sub
    End Class

    ''' <summary>Text box: select-all on focus, byte-counted length, horizontal alignment.</summary>
    Public Class Edit
        Inherits TextBox
        Implements ISupportInitialize

        Public Property Ellipsis As EllipsisMode
        Public Property GridLine As Line
        Public Property TextMargins As Margins
        Public Property TextVAlign As AlignVertical
        Public Property WrapMode As WrapMode
        Public Property HighlightText As Boolean
        ''' <summary>MaxLength counts Shift_JIS bytes (a full-width character is 2).</summary>
        Public Property LengthAsByte As Boolean

        Public Property ShowContextMenu As Boolean
            Get
                Return ContextMenu Is Nothing
            End Get
            Set(value As Boolean)
                ContextMenu = If(value, Nothing, New ContextMenu())
            End Set
        End Property

        Public Property TextHAlign As AlignHorizontal
            Get
                Return CType(If(TextAlign = HorizontalAlignment.Center, 1, If(TextAlign = HorizontalAlignment.Right, 2, 0)), AlignHorizontal)
            End Get
            Set(value As AlignHorizontal)
                TextAlign = If(value = AlignHorizontal.Center, HorizontalAlignment.Center, If(value = AlignHorizontal.Right, HorizontalAlignment.Right, HorizontalAlignment.Left))
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

        Protected Overrides Sub OnEnter(e As EventArgs)
            MyBase.OnEnter(e)
            If HighlightText Then SelectAll()
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            If LengthAsByte AndAlso MaxLength > 0 Then
                Dim s As String = Text
                Dim n As Integer = 0
                For i As Integer = 0 To s.Length - 1
                    n += If(AscW(s(i)) < &H80 OrElse (AscW(s(i)) >= &HFF61 AndAlso AscW(s(i)) <= &HFF9F), 1, 2)
                    If n > MaxLength Then
                        Text = s.Substring(0, i)
                        SelectionStart = i
                        Return
                    End If
                Next
            End If
            MyBase.OnTextChanged(e)
        End Sub
    End Class

    ''' <summary>Number box: digits only, Value kept within MinValue..MaxValue, shown with DisplayFormat.</summary>
    Public Class Number
        Inherits Edit

        Private _Value As Decimal?
        Public Property ClearAction As ClearAction
        Public Property DisplayFormat As NumberDisplayFormat
        Public Property Format As NumberFormat
        Public Property DropDown As DropDown
        Public Property Spin As Spin
        Public Property MaxValue As Decimal = Decimal.MaxValue
        Public Property MinValue As Decimal = Decimal.MinValue
        Public Property ValueSign As ValueSign
        Public ReadOnly Property PopUpCalculator As New PopUpCalculator

        Public Property Value As Decimal?
            Get
                Return _Value
            End Get
            Set(v As Decimal?)
                If v.HasValue Then v = Math.Min(MaxValue, Math.Max(MinValue, v.Value))
                _Value = v
                Text = If(v.HasValue, v.Value.ToString(If(DisplayFormat Is Nothing, "0", DisplayFormat.Pattern)), "")
            End Set
        End Property

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            If Not (Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar) OrElse (e.KeyChar = "-"c AndAlso ValueSign = ValueSign.Both)) Then e.Handled = True
            MyBase.OnKeyPress(e)
        End Sub

        Protected Overrides Sub OnValidating(e As CancelEventArgs)
            Dim d As Decimal
            Value = If(Decimal.TryParse(Text, d), d, CType(Nothing, Decimal?))
            MyBase.OnValidating(e)
        End Sub
    End Class

End Namespace
