Namespace ComShare.GL

    ''' <summary>
    ''' Session globals: the signed-in teacher, the school year, and the class, grade and term
    ''' being worked on. G_Gaki 9 means the whole year.
    ''' </summary>
    Public Module clsGlobal

        Public G_TeacherId As String = String.Empty
        Public G_Nendo As Integer
        Public G_Nen As Integer
        Public G_ClassId As String = String.Empty
        Public G_Gaki As Integer = 1

    End Module

End Namespace
