Namespace ComControl

    ''' <summary>Check box; with MoveType フォーカス遷移 the Enter key moves to the next control.</summary>
    Public Class ComCheckBox
        Inherits CheckBox

        Public Enum 遷移タイプ
            なし
            スペース
            フォーカス遷移
        End Enum

        Public Property MoveType As 遷移タイプ = 遷移タイプ.なし

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If e.KeyCode = Keys.Enter AndAlso MoveType = 遷移タイプ.フォーカス遷移 AndAlso Parent IsNot Nothing Then
                Parent.SelectNextControl(Me, Not e.Shift, True, True, True)
                e.SuppressKeyPress = True
            End If
            MyBase.OnKeyDown(e)
        End Sub
    End Class

End Namespace
