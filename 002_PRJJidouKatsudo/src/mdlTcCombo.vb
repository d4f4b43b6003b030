Imports System.Runtime.CompilerServices

''' <summary>
''' G_TC.SetMonthCombo with the term as text: the Option Strict On screens (F_SYUKETSU_D.3,
''' F_WHICHI) pass CStr(G_Gaki), which ComTeacher.TC's Integer parameter does not take there.
''' </summary>
Module mdlTcCombo

    <Extension>
    Public Sub SetMonthCombo(ByVal prmTC As ComTeacher.TC, ByVal prmCombo As ComboBox, ByVal prmGaki As String)
        prmTC.SetMonthCombo(prmCombo, CInt(prmGaki))
    End Sub

End Module
