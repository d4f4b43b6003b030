''' <summary>
''' 出席簿 (register) year list: the R_Syusseki_Base layout headed by the sheet name (PrintSheetNm,
''' the print settings' S01) and the class name (PrintClassNm); GetPrintDataNenkan's table, its
''' term columns headed by the term names of P_TCN.
''' </summary>
Public Class R_SyuketsuBo_N
    Inherits R_Syusseki_Base

    Public _TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT
    Public P_TC As ComTeacher.TC
    Public P_TCN As ComTeacher.TCN

    Public Sub New()
        MyBase.New("")
        ' SetGakki brings the term system (TC_INFO.Gakisei); the columns name the terms
        lblGakki.Visible = False
    End Sub

    Public WriteOnly Property PrintSheetNm As String
        Set(value As String)
            lblTitle.Text = value
        End Set
    End Property

    Public WriteOnly Property PrintClassNm As String
        Set(value As String)
            lblClass.Text = value
        End Set
    End Property

    Protected Overrides Function TermName(ByVal suffix As Integer) As String
        If suffix = 9 OrElse P_TCN Is Nothing Then Return MyBase.TermName(suffix)
        Return P_TCN.SyuuanGaki(P_TC, suffix).NmGaki
    End Function
End Class

''' <summary>R_SyuketsuBo_N with the seal boxes.</summary>
Public Class R_SyuketsuBo_N_KEN
    Inherits R_SyuketsuBo_N
End Class

''' <summary>出席簿 remarks of a month, a term or the year: the counts and the remarks of each pupil.</summary>
Public Class R_SyuketsuBo_BIKO
    Inherits R_Syusseki_Base

    Public _TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT

    Public Sub New()
        MyBase.New("")
    End Sub

    Public WriteOnly Property PrintSheetNm As String
        Set(value As String)
            lblTitle.Text = value & "　備考"
        End Set
    End Property

    Public WriteOnly Property PrintClassNm As String
        Set(value As String)
            lblClass.Text = value
        End Set
    End Property
End Class

''' <summary>R_SyuketsuBo_BIKO with the seal boxes.</summary>
Public Class R_SyuketsuBo_BIKO_KEN
    Inherits R_SyuketsuBo_BIKO
End Class
