Namespace PRJ_TsutiSakusei

    ''' <summary>What the report-card screens share.</summary>
    Public Module mdlInterface

        ''' <summary>学期の連動: the report-card screens open on the term chosen on one of them.</summary>
        Public Sub ChangeGaki(ByVal prmGaki As Integer, ByVal prmTCN As ComTeacher.TCN)
            ComShare.GL.clsGlobal.G_Gaki = prmGaki
        End Sub

    End Module

End Namespace
