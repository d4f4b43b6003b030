Namespace ComControl

    ''' <summary>Radio button.</summary>
    Public Class ComRadioButton
        Inherits RadioButton
    End Class

End Namespace
