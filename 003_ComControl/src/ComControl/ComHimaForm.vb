Namespace ComControl

    ''' <summary>
    ''' Root of the main screens: a title bar with the screen's icon, Title and SubTitle.
    ''' </summary>
    Public Class ComHimaForm
        Inherits Form

        ''' <summary>Icon of the title bar. The screens pass numbers (4), so the order is fixed.</summary>
        Public Enum タイトルアイコン
            青 = 0
            児童 = 1
            帳票 = 2
            印刷 = 3
            通知表 = 4
            指導 = 5
            [CLASS] = 6
            直右 = 7
            直左 = 8
            _2 = 9
        End Enum

        Private Shared ReadOnly IconColors As Color() = {Color.SteelBlue, Color.SeaGreen, Color.Peru, Color.SlateGray, Color.IndianRed,
                                                         Color.MediumPurple, Color.Teal, Color.DarkOrange, Color.Goldenrod, Color.CadetBlue}

        Protected Friend WithEvents pnlTitle As New Panel()
        Private WithEvents picIcon As New PictureBox()
        Private ReadOnly lblTitle As New Label()
        Private _Title As String = ""
        Private _SubTitle As String = ""
        Private _IconImage As タイトルアイコン

        Public Sub New()
            ClientSize = New Size(1140, 690)
            pnlTitle.Dock = DockStyle.Top
            pnlTitle.Height = 48
            pnlTitle.BackColor = Color.FromArgb(110, 90, 70)
            picIcon.SetBounds(8, 8, 32, 32)
            lblTitle.AutoSize = True
            lblTitle.Location = New Point(48, 11)
            lblTitle.ForeColor = Color.White
            lblTitle.Font = New Font(SystemFonts.DefaultFont.FontFamily, 14.0!, FontStyle.Bold)
            pnlTitle.Controls.Add(picIcon)
            pnlTitle.Controls.Add(lblTitle)
            Controls.Add(pnlTitle)
            BackColor = Color.FromArgb(245, 240, 230)
        End Sub

        ''' <summary>Name of the screen, shown in the title bar and the window caption.</summary>
        Public Property Title As String
            Get
                Return _Title
            End Get
            Set(value As String)
                _Title = If(value, "")
                ShowTitle()
            End Set
        End Property

        ''' <summary>Shown after Title (e.g. "【日別】").</summary>
        Public Property SubTitle As String
            Get
                Return _SubTitle
            End Get
            Set(value As String)
                _SubTitle = If(value, "")
                ShowTitle()
            End Set
        End Property

        Public Property IconImage As タイトルアイコン
            Get
                Return _IconImage
            End Get
            Set(value As タイトルアイコン)
                _IconImage = value
                picIcon.Invalidate()
            End Set
        End Property

        Private Sub ShowTitle()
            lblTitle.Text = _Title & " " & _SubTitle
            Text = lblTitle.Text
        End Sub

        Private Sub picIcon_Paint(sender As Object, e As PaintEventArgs) Handles picIcon.Paint
            Using b As New SolidBrush(IconColors(Math.Abs(CInt(_IconImage)) Mod IconColors.Length))
                e.Graphics.FillEllipse(b, 2, 2, 28, 28)
            End Using
        End Sub

        Private _WmClose As Boolean

        Protected Overrides Sub WndProc(ByRef m As Message)
            _WmClose = (m.Msg = &H10)       ' WM_CLOSE
            Try
                MyBase.WndProc(m)
            Finally
                _WmClose = False
            End Try
        End Sub

        ''' <summary>
        ''' Closing validates the active control and the controls it lies in, as on Windows; Mono's
        ''' close would validate every child, hidden grids and grids never entered among them.
        ''' </summary>
        Public Overrides Function ValidateChildren() As Boolean
            If Not _WmClose Then Return MyBase.ValidateChildren()
            Dim c As Control = ActiveControl
            Do While TypeOf c Is ContainerControl AndAlso CType(c, ContainerControl).ActiveControl IsNot Nothing
                c = CType(c, ContainerControl).ActiveControl
            Loop
            Const ANY As Reflection.BindingFlags = Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic
            Do While c IsNot Nothing AndAlso c IsNot Me
                If c.CausesValidation Then
                    Dim e As New System.ComponentModel.CancelEventArgs()
                    GetType(Control).GetMethod("OnValidating", ANY).Invoke(c, {e})
                    If e.Cancel Then Return False
                    GetType(Control).GetMethod("OnValidated", ANY).Invoke(c, {EventArgs.Empty})
                End If
                c = c.Parent
            Loop
            Return True
        End Function
    End Class

    ''' <summary>The kinds the screens pick for the frame; the screens pass some as numbers.</summary>
    Public Class ComHimaFormB
        Inherits ComHimaForm

        ''' <summary>Why ProcSearch runs. 起動時 is the call at start; the screens pass 4 (再表示) and 999.</summary>
        Public Enum 画面表示理由
            起動時 = 0
            初期表示 = 1
            読込 = 2
            Undo_Redo = 3
            再表示 = 4
        End Enum

        ''' <summary>Caption of the cancel button; the screens pass 2 (戻る).</summary>
        Public Enum キャンセル種類
            単押し終了 = 0
            印刷 = 1
            戻る = 2
            指導要録 = 3
        End Enum

        ''' <summary>Caption of the close button; the screens pass 0 (戻る) and 3 (終了, a menu launch).</summary>
        Public Enum クローズ種類
            戻る = 0
            閉じる = 1
            中止 = 2
            終了 = 3
        End Enum

        Public Enum フレームモード
            通常
            自動活動
        End Enum

        Public Enum 印刷種類
            通常
            自動活動
        End Enum

        ''' <summary>Term combo: none, the terms and the year (9), or the terms only (学期６).</summary>
        Public Enum 学期種類
            なし
            学期CMB_通常
            学期６
            学期７
        End Enum

        Public Enum 教科フレーム種類
            なし
            使用しない
            教科コンボ
            新
            直接入力
        End Enum
    End Class

End Namespace
