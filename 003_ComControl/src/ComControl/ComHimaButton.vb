Namespace ComControl

    ''' <summary>
    ''' Frame button: a user control around a flat button. Shows Caption, or the name of its image
    ''' (ImageName without the "B_" prefix) when no caption is set.
    ''' </summary>
    Public Class ComHimaButton
        Inherits UserControl

        Public Enum 遷移タイプ
            [Sub]
            基本
            標準
        End Enum

        Private WithEvents _Button As New Button()
        Private _Caption As String = ""
        Private _ImageName As String = ""

        Public Property MoveType As 遷移タイプ = 遷移タイプ.標準
        ''' <summary>True: a click also clears the undo/redo history of the form.</summary>
        Public Property UNDOREDO全クリア As Boolean

        Public Sub New()
            _Button.Dock = DockStyle.Fill
            _Button.FlatStyle = FlatStyle.Flat
            _Button.FlatAppearance.BorderColor = Color.FromArgb(110, 90, 70)
            _Button.BackColor = Color.FromArgb(250, 245, 235)
            ForeColor = Color.FromArgb(80, 60, 40)
            Controls.Add(_Button)
            Size = New Size(120, 33)
        End Sub

        Public Property Caption As String
            Get
                Return _Caption
            End Get
            Set(value As String)
                _Caption = If(value, "")
                ShowText()
            End Set
        End Property

        Public Property ImageName As String
            Get
                Return _ImageName
            End Get
            Set(value As String)
                _ImageName = If(value, "")
                ShowText()
            End Set
        End Property

        Private Sub ShowText()
            _Button.Text = If(_Caption <> "", _Caption, If(_ImageName.StartsWith("B_"), _ImageName.Substring(2), _ImageName))
            ' The plain coloured faces "B_blue" / "B_green" carry a caption in the form's (white) ForeColor.
            Select Case _ImageName
                Case "B_blue" : _Button.BackColor = Color.SteelBlue
                Case "B_green" : _Button.BackColor = Color.SeaGreen
            End Select
        End Sub

        Private Sub _Button_Click(sender As Object, e As EventArgs) Handles _Button.Click
            OnClick(e)
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            If UNDOREDO全クリア AndAlso TypeOf FindForm() Is ComHimaFormC Then CType(FindForm(), ComHimaFormC).AllClearUndoRedo()
            MyBase.OnClick(e)
        End Sub

    End Class

End Namespace
