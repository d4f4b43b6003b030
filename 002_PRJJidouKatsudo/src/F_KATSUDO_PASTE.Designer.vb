<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class F_KATSUDO_PASTE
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
        Me.pnlFnc = New ComControl.ComHimaSubPanel()
        Me.chkGyoji = New ComControl.ComCheckBox()
        Me.chkCkatsu = New ComControl.ComCheckBox()
        Me.chkJkatsu = New ComControl.ComCheckBox()
        Me.chkGkatsu = New ComControl.ComCheckBox()
        Me.pnlBottom.SuspendLayout()
        Me.pnlFnc.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlBottom
        '
        Me.pnlBottom.Location = New System.Drawing.Point(4, 114)
        Me.pnlBottom.Size = New System.Drawing.Size(443, 63)
        Me.pnlBottom.TabIndex = 1
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(88, 16)
        '
        'btnClose
        '
        Me.btnClose.Location = New System.Drawing.Point(242, 16)
        '
        'pnlFnc
        '
        Me.pnlFnc.ArrangeValue = 10
        Me.pnlFnc.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.pnlFnc.Controls.Add(Me.chkGyoji)
        Me.pnlFnc.Controls.Add(Me.chkCkatsu)
        Me.pnlFnc.Controls.Add(Me.chkJkatsu)
        Me.pnlFnc.Controls.Add(Me.chkGkatsu)
        Me.pnlFnc.Font = New System.Drawing.Font("メイリオ", 11.0!, System.Drawing.FontStyle.Bold)
        Me.pnlFnc.Location = New System.Drawing.Point(4, 39)
        Me.pnlFnc.Name = "pnlFnc"
        Me.pnlFnc.Padding = New System.Windows.Forms.Padding(10)
        Me.pnlFnc.Size = New System.Drawing.Size(443, 69)
        Me.pnlFnc.TabIndex = 0
        '
        'chkGyoji
        '
        Me.chkGyoji.AutoSize = True
        Me.chkGyoji.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkGyoji.Location = New System.Drawing.Point(335, 26)
        Me.chkGyoji.MoveType = ComControl.ComCheckBox.遷移タイプ.スペース
        Me.chkGyoji.Name = "chkGyoji"
        Me.chkGyoji.Size = New System.Drawing.Size(90, 19)
        Me.chkGyoji.TabIndex = 3
        Me.chkGyoji.Text = "学校行事"
        Me.chkGyoji.UseVisualStyleBackColor = True
        '
        'chkCkatsu
        '
        Me.chkCkatsu.AutoSize = True
        Me.chkCkatsu.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkCkatsu.Location = New System.Drawing.Point(218, 26)
        Me.chkCkatsu.MoveType = ComControl.ComCheckBox.遷移タイプ.スペース
        Me.chkCkatsu.Name = "chkCkatsu"
        Me.chkCkatsu.Size = New System.Drawing.Size(74, 19)
        Me.chkCkatsu.TabIndex = 2
        Me.chkCkatsu.Text = "クラブ"
        Me.chkCkatsu.UseVisualStyleBackColor = True
        '
        'chkJkatsu
        '
        Me.chkJkatsu.AutoSize = True
        Me.chkJkatsu.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkJkatsu.Location = New System.Drawing.Point(106, 26)
        Me.chkJkatsu.MoveType = ComControl.ComCheckBox.遷移タイプ.スペース
        Me.chkJkatsu.Name = "chkJkatsu"
        Me.chkJkatsu.Size = New System.Drawing.Size(74, 19)
        Me.chkJkatsu.TabIndex = 1
        Me.chkJkatsu.Text = "委員会"
        Me.chkJkatsu.UseVisualStyleBackColor = True
        '
        'chkGkatsu
        '
        Me.chkGkatsu.AutoSize = True
        Me.chkGkatsu.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!)
        Me.chkGkatsu.Location = New System.Drawing.Point(30, 26)
        Me.chkGkatsu.MoveType = ComControl.ComCheckBox.遷移タイプ.スペース
        Me.chkGkatsu.Name = "chkGkatsu"
        Me.chkGkatsu.Size = New System.Drawing.Size(42, 19)
        Me.chkGkatsu.TabIndex = 0
        Me.chkGkatsu.Text = "係"
        Me.chkGkatsu.UseVisualStyleBackColor = True
        '
        'F_KATSUDO_PASTE
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(451, 181)
        Me.ControlBox = False
        Me.Controls.Add(Me.pnlFnc)
        Me.Name = "F_KATSUDO_PASTE"
        Me.ShowIcon = False
        Me.Text = "前学期の貼り付け"
        Me.TitleBackColor = ComControl.ComHimaSubForm.タイトルカラー.クリーム
        Me.TitleString = "前学期の貼り付け"
        Me.Controls.SetChildIndex(Me.pnlBottom, 0)
        Me.Controls.SetChildIndex(Me.pnlFnc, 0)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlFnc.ResumeLayout(False)
        Me.pnlFnc.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlFnc As ComControl.ComHimaSubPanel
    Friend WithEvents chkGyoji As ComControl.ComCheckBox
    Friend WithEvents chkCkatsu As ComControl.ComCheckBox
    Friend WithEvents chkJkatsu As ComControl.ComCheckBox
    Friend WithEvents chkGkatsu As ComControl.ComCheckBox
End Class
