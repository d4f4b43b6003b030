Namespace ComDB

    ''' <summary>
    ''' The shared database connection and the master data loaded at start: the teacher's
    ''' settings (G_TC) and the system masters (G_SY).
    ''' </summary>
    Public Module DBGlobal

        Public G_DB As ComLib.DB.clsDB
        Public G_TC As ComTeacher.TC
        Public G_SY As ComSys.SY

    End Module

End Namespace
