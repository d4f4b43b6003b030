Namespace ComControl

    ''' <summary>Multi-line text box (remarks); AllowMultiLine lets Enter start a new line.</summary>
    Public Class ComEditEx
        Inherits TextBox

        Public Property AllowMultiLine As Boolean
            Get
                Return AcceptsReturn
            End Get
            Set(value As Boolean)
                AcceptsReturn = value
            End Set
        End Property
    End Class

End Namespace
