Namespace ComControl

    ''' <summary>Dialog with a coloured title bar showing TitleString.</summary>
    Public Class ComHimaSubForm
        Inherits Form

        ''' <summary>
        ''' Each member's value indexes TitleColors (Teacher 0, PDFDP 1, クリーム 2, 黄色 3), so the
        ''' members and the colours must stay in the same order. A member added without a matching
        ''' colour makes the TitleBackColor setter throw IndexOutOfRangeException.
        ''' </summary>
        Public Enum タイトルカラー
            Teacher
            PDFDP
            クリーム
            黄色
        End Enum

        ''' <summary>
        ''' One colour per タイトルカラー member, in declaration order. Index 0 is what the constructor
        ''' paints, so a new form looks the same as one with TitleBackColor set to Teacher.
        ''' </summary>
        Private Shared ReadOnly TitleColors As Color() = {Color.FromArgb(110, 90, 70), Color.FromArgb(70, 100, 140),
                                                          Color.FromArgb(190, 160, 110), Color.FromArgb(200, 160, 30)}

        Private ReadOnly pnlTitle As New Panel()
        Private ReadOnly lblTitle As New Label()
        ''' <summary>
        ''' Starts as Teacher (0), which agrees with TitleColors(0) painted in New, so the getter
        ''' and the strip colour match before any set.
        ''' </summary>
        Private _TitleBackColor As タイトルカラー

        Public Sub New()
            pnlTitle.Dock = DockStyle.Top
            ' The title strip is 32 px high; ComHimaSubFormW puts pnlBase at y = 36, just below
            ' it.
            pnlTitle.Height = 32
            pnlTitle.BackColor = TitleColors(0)
            pnlTitle.Padding = New Padding(8, 0, 0, 0)
            lblTitle.Dock = DockStyle.Fill
            lblTitle.TextAlign = ContentAlignment.MiddleLeft
            lblTitle.ForeColor = Color.White
            lblTitle.Font = New Font(SystemFonts.DefaultFont.FontFamily, 11.0!, FontStyle.Bold)
            pnlTitle.Controls.Add(lblTitle)
            Controls.Add(pnlTitle)
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            MaximizeBox = False
            MinimizeBox = False
            ShowInTaskbar = False
            BackColor = Color.FromArgb(245, 240, 230)
        End Sub

        Public Property TitleString As String
            Get
                Return lblTitle.Text
            End Get
            Set(value As String)
                lblTitle.Text = value
                Text = If(value, "").Trim(" "c, "　"c)
            End Set
        End Property

        Public Property TitleBackColor As タイトルカラー
            Get
                Return _TitleBackColor
            End Get
            Set(value As タイトルカラー)
                _TitleBackColor = value
                ' CInt(value) turns the enum into an index into TitleColors, so only the four
                ' declared members have a colour.
                pnlTitle.BackColor = TitleColors(CInt(value))
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Dialog with OK and close buttons in pnlBottom. OK asks OnOkButton (False keeps the dialog
    ''' open) and closes with OK, unless the override already set a DialogResult; close leaves with
    ''' Cancel.
    ''' </summary>
    Public Class ComHimaSubFormA
        Inherits ComHimaSubForm

        Protected Friend WithEvents pnlBottom As New Panel()
        ''' <summary>
        ''' btnDelete starts hidden and this class handles no click on it. The three buttons are
        ''' Protected Friend so derived forms can move, show or relabel them.
        ''' </summary>
        Protected Friend WithEvents btnOK, btnClose, btnDelete As New ComHimaButton()

        ''' <summary>Name of the title icon (e.g. "アイコン_印刷").</summary>
        Public Property IconImage As String = ""

        Public Sub New()
            btnOK.ImageName = "OK"
            ' All three buttons are 130×33 at y = 16 inside pnlBottom, each 154 px to the right of
            ' the one before (88, 242, 396).
            btnOK.SetBounds(88, 16, 130, 33)
            btnClose.ImageName = "閉じる"
            btnClose.SetBounds(242, 16, 130, 33)
            btnDelete.ImageName = "削除"
            btnDelete.SetBounds(396, 16, 130, 33)
            btnDelete.Visible = False
            pnlBottom.Controls.AddRange(New Control() {btnOK, btnClose, btnDelete})
            ' ClientSize is set before pnlBottom's bounds: the panel runs from y 114 to 177 of the
            ' 181-px client area, leaving a 4-px margin all round.
            ClientSize = New Size(451, 181)
            pnlBottom.SetBounds(4, 114, 443, 63)
            Controls.Add(pnlBottom)
        End Sub

        ''' <summary>The OK button: True closes the dialog.</summary>
        Protected Overridable Function OnOkButton() As Boolean
            Return True
        End Function

        Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
            If Not OnOkButton() Then Return
            ' The None check keeps a result the override already chose. Example: an override that
            ' sets DialogResult.Yes and returns True ends the dialog with Yes, not OK.
            If DialogResult = DialogResult.None Then DialogResult = DialogResult.OK
            Close()
        End Sub

        Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
            ' The result is set before Close so a ShowDialog caller sees Cancel however the form
            ' closes after this.
            DialogResult = DialogResult.Cancel
            Close()
        End Sub
    End Class

    ''' <summary>Wide dialog: pnlBase for the content above the OK and close buttons of pnlBottom.</summary>
    Public Class ComHimaSubFormW
        Inherits ComHimaSubForm

        Protected Friend WithEvents pnlBase As New Panel()
        Protected Friend WithEvents pnlBottom As New Panel()
        Protected Friend WithEvents btnOK, btnClose As New ComHimaButton()

        Public Sub New()
            btnOK.ImageName = "OK"
            ' The buttons keep ComHimaSubFormA's 130×33 size and 154-px step (457, 611), moved
            ' right to sit under the wider content.
            btnOK.SetBounds(457, 16, 130, 33)
            btnClose.ImageName = "閉じる"
            btnClose.SetBounds(611, 16, 130, 33)
            pnlBottom.Controls.AddRange(New Control() {btnOK, btnClose})
            ' In the 1014×665 client area, pnlBase runs from y 36 (below the 32-px title strip) to
            ' 596, and pnlBottom from 597 to 660.
            ClientSize = New Size(1014, 665)
            pnlBase.SetBounds(4, 36, 1005, 560)
            pnlBottom.SetBounds(4, 597, 1005, 63)
            Controls.AddRange(New Control() {pnlBase, pnlBottom})
        End Sub

        ''' <summary>The OK button: True closes the dialog.</summary>
        Protected Overridable Function OnOkButton() As Boolean
            Return True
        End Function

        Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
            If Not OnOkButton() Then Return
            If DialogResult = DialogResult.None Then DialogResult = DialogResult.OK
            Close()
        End Sub

        Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
            DialogResult = DialogResult.Cancel
            Close()
        End Sub
    End Class

End Namespace
