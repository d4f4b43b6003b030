Namespace ComSpread

    ' h-bo: the 出席簿 keypad (F_TenkeyBo) follows the active cell of its parent grid through
    ' ActiveCellChanged.
    Partial Public Class ComSpread

        ''' <summary>The active cell has moved (after EnterCell).</summary>
        Public Event ActiveCellChanged(ByVal sender As Object, ByVal e As CustomCellEventArgs)

        Private Sub ComSpread_EnterCell(ByVal sender As Object, ByVal e As FarPoint.Win.Spread.EnterCellEventArgs) Handles MyBase.EnterCell
            RaiseEvent ActiveCellChanged(Me, New CustomCellEventArgs())
        End Sub

    End Class

End Namespace
