Namespace ComControl

    ''' <summary>Plain button (ten-key pad, bulk-input buttons).</summary>
    Public Class ComButton
        Inherits Button

        ''' <summary>True: a click also clears the undo/redo history of the form.</summary>
        Public Property UNDOREDO全クリア As Boolean

        Protected Overrides Sub OnClick(e As EventArgs)
            If UNDOREDO全クリア AndAlso TypeOf FindForm() Is ComHimaFormC Then CType(FindForm(), ComHimaFormC).AllClearUndoRedo()
            MyBase.OnClick(e)
        End Sub
    End Class

End Namespace
