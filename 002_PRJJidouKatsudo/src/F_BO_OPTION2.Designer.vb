<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_BO_OPTION2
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
  Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(F_BO_OPTION2))
  Me.rdbOption2 = New ComControl.ComRadioButton()
  Me.rdbOption1 = New ComControl.ComRadioButton()
  Me.Label1 = New System.Windows.Forms.Label()
  Me.rdbOption3 = New ComControl.ComRadioButton()
  Me.pnlBottom.SuspendLayout()
  Me.SuspendLayout()
  '
  'pnlBottom
  '
  Me.pnlBottom.Location = New System.Drawing.Point(4, 201)
  Me.pnlBottom.Size = New System.Drawing.Size(557, 63)
  '
  'btnOK
  '
  Me.btnOK.Location = New System.Drawing.Point(146, 17)
  '
  'btnClose
  '
  Me.btnClose.Location = New System.Drawing.Point(299, 17)
  '
  'rdbOption2
  '
  Me.rdbOption2.AutoSize = True
  Me.rdbOption2.CausesValidation = False
  Me.rdbOption2.Font = New System.Drawing.Font("メイリオ", 12.0!)
  Me.rdbOption2.Location = New System.Drawing.Point(36, 93)
  Me.rdbOption2.Name = "rdbOption2"
  Me.rdbOption2.Size = New System.Drawing.Size(362, 28)
  Me.rdbOption2.TabIndex = 3
  Me.rdbOption2.Text = "{0}以降のすべての転入前転出後を出席にする"
  Me.rdbOption2.UseVisualStyleBackColor = True
  '
  'rdbOption1
  '
  Me.rdbOption1.AutoSize = True
  Me.rdbOption1.CausesValidation = False
  Me.rdbOption1.Checked = True
  Me.rdbOption1.Font = New System.Drawing.Font("メイリオ", 12.0!)
  Me.rdbOption1.Location = New System.Drawing.Point(36, 58)
  Me.rdbOption1.Name = "rdbOption1"
  Me.rdbOption1.Size = New System.Drawing.Size(362, 28)
  Me.rdbOption1.TabIndex = 4
  Me.rdbOption1.TabStop = True
  Me.rdbOption1.Text = "{0}以前のすべての転入前転出後を出席にする"
  Me.rdbOption1.UseVisualStyleBackColor = True
  '
  'Label1
  '
  Me.Label1.AutoSize = True
  Me.Label1.Font = New System.Drawing.Font("メイリオ", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
  Me.Label1.Location = New System.Drawing.Point(33, 168)
  Me.Label1.Name = "Label1"
  Me.Label1.Size = New System.Drawing.Size(442, 24)
  Me.Label1.TabIndex = 5
  Me.Label1.Text = "※転入前転出後以外が現れた時点で自動解除は終了します。"
  '
  'rdbOption3
  '
  Me.rdbOption3.AutoSize = True
  Me.rdbOption3.CausesValidation = False
  Me.rdbOption3.Font = New System.Drawing.Font("メイリオ", 12.0!)
  Me.rdbOption3.Location = New System.Drawing.Point(36, 128)
  Me.rdbOption3.Name = "rdbOption3"
  Me.rdbOption3.Size = New System.Drawing.Size(266, 28)
  Me.rdbOption3.TabIndex = 6
  Me.rdbOption3.Text = "{0}の転入前転出後を出席にする"
  Me.rdbOption3.UseVisualStyleBackColor = True
  '
  'F_BO_OPTION2
  '
  Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
  Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
  Me.ClientSize = New System.Drawing.Size(565, 268)
  Me.Controls.Add(Me.rdbOption3)
  Me.Controls.Add(Me.Label1)
  Me.Controls.Add(Me.rdbOption2)
  Me.Controls.Add(Me.rdbOption1)
  Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
  Me.Name = "F_BO_OPTION2"
  Me.Text = "転入前転出後自動解除"
  Me.TitleBackColor = ComControl.ComHimaSubForm.タイトルカラー.黄色
  Me.TitleString = "転入前転出後自動解除"
  Me.Controls.SetChildIndex(Me.pnlBottom, 0)
  Me.Controls.SetChildIndex(Me.rdbOption1, 0)
  Me.Controls.SetChildIndex(Me.rdbOption2, 0)
  Me.Controls.SetChildIndex(Me.Label1, 0)
  Me.Controls.SetChildIndex(Me.rdbOption3, 0)
  Me.pnlBottom.ResumeLayout(False)
  Me.ResumeLayout(False)
  Me.PerformLayout()

 End Sub
 Friend WithEvents rdbOption2 As ComControl.ComRadioButton
 Friend WithEvents rdbOption1 As ComControl.ComRadioButton
 Friend WithEvents Label1 As System.Windows.Forms.Label
 Friend WithEvents rdbOption3 As ComControl.ComRadioButton
End Class
