Namespace ComControl

    ''' <summary>Pupil list.</summary>
    Public Class ComListJido
        Inherits ListBox
    End Class

End Namespace
