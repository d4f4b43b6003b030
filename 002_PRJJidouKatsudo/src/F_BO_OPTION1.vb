''' <summary>
''' 設定
''' </summary>
Public Class F_BO_OPTION1
 Inherits ComControl.ComHimaSubFormA

 Public Property P_DAY As String
 Public Property P_AUTOTYPE As Integer

 ''' <summary>
 ''' The caller must set P_DAY before the form is shown, because every "{0}" in the three option
 ''' labels is replaced with it here.
 ''' </summary>
 Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
  MyBase.OnShown(e)

  rdbOption1.Text = rdbOption1.Text.Replace("{0}", P_DAY)
  rdbOption2.Text = rdbOption2.Text.Replace("{0}", P_DAY)
  rdbOption3.Text = rdbOption3.Text.Replace("{0}", P_DAY)

 End Sub

 ''' <summary>
 ''' Unless option 1 or 2 is checked, P_AUTOTYPE becomes 3, even when no option is checked at all.
 ''' </summary>
 Protected Overrides Function OnOkButton() As Boolean
  If rdbOption1.Checked = True Then
   P_AUTOTYPE = 1
  ElseIf rdbOption2.Checked = True Then
   P_AUTOTYPE = 2
  Else
   P_AUTOTYPE = 3
  End If
  Return True
 End Function
End Class
