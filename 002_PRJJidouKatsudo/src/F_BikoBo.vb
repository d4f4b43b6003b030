''' <summary>
''' 自動活動: 備考
''' </summary>
Public Class F_BikoBo
 Inherits ComControl.ComHimaSubFormA

 '----------------------------------------------------------------------
 '   変数
 '----------------------------------------------------------------------
 Public P_BIKO As String

 '----------------------------------------------------------------------
 '   開始処理
 '----------------------------------------------------------------------
 ''' <summary>
 ''' 開始処理
 ''' </summary>
 Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
  MyBase.OnLoad(e)

  ' The caller must set P_BIKO before the form loads, since this is the only place its value is
  ' copied into the text box.
  txtBiko.Text = P_BIKO

 End Sub


 '----------------------------------------------------------------------
 '   OK処理
 '----------------------------------------------------------------------
 ''' <summary>
 ''' OK時の処理
 ''' </summary>
 Protected Overrides Function OnOkButton() As Boolean

  ' The edited text goes back into P_BIKO only here, on OK, so the caller reads P_BIKO afterwards
  ' to get the new note.
  P_BIKO = txtBiko.Text

  Return True

 End Function
End Class
