Namespace ComControl

    ''' <summary>
    ''' Text box over the InputMan edit box: ActiveBackColor while focused (unless
    ''' NoChangeBackColor), and with MoveType 標準 the Enter key moves to the next control.
    ''' </summary>
    Public Class ComEdit
        Inherits GrapeCity.Win.Input.Interop.Edit

        Public Enum 遷移タイプ
            なし
            標準
        End Enum

        ''' <summary>
        ''' Holds the back colour from before focus: OnEnter saves it on every entry, and OnLeave
        ''' puts it back only if NoChangeBackColor and ActiveBackColor still allow the change when
        ''' focus leaves.
        ''' </summary>
        Private _BackColor As Color

        Public Property ActiveBackColor As Color = Color.Empty
        Public Property MoveType As 遷移タイプ = 遷移タイプ.標準
        Public Property NoChangeBackColor As Boolean
        Public Property ScrollBarControl As Boolean
        Public Property TagSave As Boolean

        Protected Overrides Sub OnEnter(e As EventArgs)
            _BackColor = BackColor
            If Not NoChangeBackColor AndAlso Not ActiveBackColor.IsEmpty Then BackColor = ActiveBackColor
            MyBase.OnEnter(e)
        End Sub

        Protected Overrides Sub OnLeave(e As EventArgs)
            If Not NoChangeBackColor AndAlso Not ActiveBackColor.IsEmpty Then BackColor = _BackColor
            MyBase.OnLeave(e)
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            ' Enter moves forward and Shift+Enter moves back, with wrapping and nested containers,
            ' and only to tab stops.
            If e.KeyCode = Keys.Enter AndAlso MoveType = 遷移タイプ.標準 AndAlso Parent IsNot Nothing Then
                Parent.SelectNextControl(Me, Not e.Shift, True, True, True)
                ' Suppressing the key press keeps the Enter from also reaching the edit box after
                ' focus has moved.
                e.SuppressKeyPress = True
            End If
            MyBase.OnKeyDown(e)
        End Sub
    End Class

End Namespace
