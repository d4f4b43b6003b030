Namespace PRJ_Preview

    ''' <summary>
    ''' Floating preview of one image (a report-card field as it will print). It stays on top of
    ''' its owner without taking the focus. PreviewMove turns True once the user drags it, so the
    ''' caller keeps the user's place (Location) instead of placing it itself.
    ''' </summary>
    Public Class F_ImagePreview
        Inherits Form

        Private picImage As New PictureBox With {.Dock = DockStyle.Fill, .SizeMode = PictureBoxSizeMode.Zoom}

        Public Property PreviewMove As Boolean

        Public Property Image As Image
            Get
                Return picImage.Image
            End Get
            Set(value As Image)
                picImage.Image = value
                If value IsNot Nothing Then Me.ClientSize = value.Size
            End Set
        End Property

        Public Sub New()
            Me.Controls.Add(picImage)
            Me.FormBorderStyle = FormBorderStyle.SizableToolWindow
            Me.StartPosition = FormStartPosition.Manual
            Me.ShowInTaskbar = False
            Me.TopMost = True
            Me.Text = "プレビュー"
        End Sub

        Protected Overrides ReadOnly Property ShowWithoutActivation As Boolean
            Get
                Return True
            End Get
        End Property

        Protected Overrides Sub OnMove(e As EventArgs)
            MyBase.OnMove(e)
            If Me.Visible AndAlso Form.MouseButtons = MouseButtons.Left Then PreviewMove = True
        End Sub

        ''' <summary>Closing only hides it, so the caller's one instance can be shown again.</summary>
        Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
            If e.CloseReason = CloseReason.UserClosing Then
                e.Cancel = True
                Me.Hide()
            End If
            MyBase.OnFormClosing(e)
        End Sub

    End Class

End Namespace
