<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_BikoBo
    Inherits ComControl.ComHimaSubFormA

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
  Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_BikoBo))
  Me.txtBiko = New ComControl.ComEditEx()
  Me.pnlBottom.SuspendLayout()
  Me.SuspendLayout()
  '
  'pnlBottom
  '
  Me.pnlBottom.Location = New System.Drawing.Point(4, 231)
  Me.pnlBottom.Size = New System.Drawing.Size(464, 63)
  Me.pnlBottom.TabIndex = 1
  '
  'btnOK
  '
  Me.btnOK.Location = New System.Drawing.Point(99, 17)
  Me.btnOK.MoveType = ComControl.ComHimaButton.遷移タイプ.基本
  '
  'btnClose
  '
  Me.btnClose.Location = New System.Drawing.Point(252, 17)
  Me.btnClose.MoveType = ComControl.ComHimaButton.遷移タイプ.基本
  '
  'btnDelete
  '
  Me.btnDelete.MoveType = ComControl.ComHimaButton.遷移タイプ.基本
  '
  'txtBiko
  '
  Me.txtBiko.AllowMultiLine = True
  Me.txtBiko.BackColor = System.Drawing.Color.White
  Me.txtBiko.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
  Me.txtBiko.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
  Me.txtBiko.ImeMode = System.Windows.Forms.ImeMode.Hiragana
  Me.txtBiko.Location = New System.Drawing.Point(46, 74)
  Me.txtBiko.MultiLine = True
  Me.txtBiko.Name = "txtBiko"
  Me.txtBiko.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
  Me.txtBiko.Size = New System.Drawing.Size(380, 103)
  Me.txtBiko.TabIndex = 0
  '
  'F_BikoBo
  '
  Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
  Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
  Me.ClientSize = New System.Drawing.Size(472, 298)
  Me.Controls.Add(Me.txtBiko)
  Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
  Me.Name = "F_BikoBo"
  Me.Text = "備考"
  Me.TitleString = "備考"
  Me.Controls.SetChildIndex(Me.pnlBottom, 0)
  Me.Controls.SetChildIndex(Me.txtBiko, 0)
  Me.pnlBottom.ResumeLayout(False)
  Me.ResumeLayout(False)

 End Sub
 Friend WithEvents txtBiko As ComControl.ComEditEx
End Class
