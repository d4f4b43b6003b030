' Dialog that lets a teacher choose which of four activity categories to paste, and remembers the
' choice. On load the boxes are set from a TC_PRINT_DEFAULT record keyed by the form's name, or
' all ticked when that record has no teacher ID. Pressing OK first checks that at least one box is
' ticked and asks for confirmation. It then copies the ticks into the read-only properties the
' caller reads afterwards, and saves them as "1"/"0" flags in S01 to S04 inside a database
' transaction. AllJido must be set before OK to choose the bulk-paste confirmation message.
Option Strict On
Option Explicit On

Imports ComClass
Imports ComDB
Imports ComDB.DBGlobal
Imports ComShare.GL.clsGlobal
Imports ComShare.MS.clsMsg
Imports ComTeacher

Public Class F_KATSUDO_PASTE

#Region " プロパティ "

    ''' <summary>
    ''' All four paste flags start True and change only when OK passes validation and confirmation,
    ''' so a caller reading them after a cancelled dialog sees True or the values from an earlier
    ''' OK.
    ''' </summary>
    Private _Gkatsu As Boolean = True
    ''' <summary>
    ''' 貼り付ける項目：係活動
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Gkatsu() As Boolean
        Get
            Return _Gkatsu
        End Get
    End Property

    Private _Jkatsu As Boolean = True
    ''' <summary>
    ''' 貼り付ける項目：委員会活動
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Jkatsu() As Boolean
        Get
            Return _Jkatsu
        End Get
    End Property

    Private _Ckatsu As Boolean = True
    ''' <summary>
    ''' 貼り付ける項目：クラブ活動
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Ckatsu() As Boolean
        Get
            Return _Ckatsu
        End Get
    End Property

    Private _Gyoji As Boolean = True
    ''' <summary>
    ''' 貼り付ける項目：学校行事活動
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Gyoji() As Boolean
        Get
            Return _Gyoji
        End Get
    End Property

    ''' <summary>
    ''' False by default, which selects the single-target confirmation in ProcExecute; True selects
    ''' the bulk message.
    ''' </summary>
    Private _AllJido As Boolean = False
    ''' <summary>
    ''' 一括実行かをセット
    ''' </summary>
    ''' <value>一括実行かを設定</value>
    ''' <remarks></remarks>
    WriteOnly Property AllJido() As Boolean
        Set(ByVal value As Boolean)
            _AllJido = value
        End Set
    End Property


#End Region

#Region " フォームロード "

    ''' <summary>
    ''' True only while ProcInit runs from Load; the Finally resets it even when ProcInit throws.
    ''' </summary>
    Dim _LoadFlg As Boolean = False
    ''' <summary>
    ''' フォーム表示時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            _LoadFlg = True
            ProcInit()
        Finally
            _LoadFlg = False
        End Try

    End Sub

#End Region

#Region " 変更処理 "

    ''' <summary>
    ''' 変更処理
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Function OnOkButton() As Boolean
        ' Passes ProcExecute's result to the base form's OK handling; False comes back only when
        ' validation fails, otherwise the call returns True or throws.
        Return ProcExecute()
    End Function

#End Region

#Region " チェック処理 "
    Private Function checkInputExecute() As Boolean
        '入力チェック　ここから'
        If chkGkatsu.Checked = False _
        AndAlso chkJkatsu.Checked = False _
        AndAlso chkCkatsu.Checked = False _
        AndAlso chkGyoji.Checked = False Then
            ' With all four boxes unticked, a required-input message is shown, focus moves to the
            ' first box and OK is refused.
            ShowMessage(Me, メッセージID.必須入力項目メッセージ, "貼り付けする項目")
            chkGkatsu.Focus()
            Return False
        End If
        Return True
    End Function

#End Region

#Region " 表示処理 "


    Private Sub ProcInit()
        ' Saved ticks are keyed by this form's Name; S01 to S04 map to the four boxes in order,
        ' and any value other than "1" leaves a box unticked.
        Dim objConfig As TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)
        If String.IsNullOrEmpty(objConfig.TeacherId) Then
            chkGkatsu.Checked = True
            chkJkatsu.Checked = True
            chkCkatsu.Checked = True
            chkGyoji.Checked = True
        Else
            chkGkatsu.Checked = (objConfig.S01 = "1")
            chkJkatsu.Checked = (objConfig.S02 = "1")
            chkCkatsu.Checked = (objConfig.S03 = "1")
            chkGyoji.Checked = (objConfig.S04 = "1")
        End If
    End Sub

    Private Function ProcExecute() As Boolean

        '入力チェック　ここから'
        If checkInputExecute() = False Then
            Return False
        End If

        ' Captions of ticked boxes are joined with ・ for the confirmation text, and a separator is
        ' added only when buf already holds a caption; for example, ticking the first and third
        ' boxes gives their two captions joined by one ・.
        Dim buf As String = String.Empty
        If chkGkatsu.Checked Then
            If Not String.IsNullOrEmpty(buf) Then
                buf += "・"
            End If
            buf += chkGkatsu.Text
        End If
        If chkJkatsu.Checked Then
            If Not String.IsNullOrEmpty(buf) Then
                buf += "・"
            End If
            buf += chkJkatsu.Text
        End If
        If chkCkatsu.Checked Then
            If Not String.IsNullOrEmpty(buf) Then
                buf += "・"
            End If
            buf += chkCkatsu.Text
        End If
        If chkGyoji.Checked Then
            If Not String.IsNullOrEmpty(buf) Then
                buf += "・"
            End If
            buf += chkGyoji.Text
        End If

        '貼り付け確認メッセージ表示　はい：貼り付け実行、いいえ：キャンセル'
        If _AllJido Then
            ' Answering No sets DialogResult to Cancel and still returns True, leaving the four
            ' flags and the saved settings untouched.
            If ShowMessage(Me, メッセージID.学校の一括貼り付け実行, buf) = Windows.Forms.DialogResult.No Then
                DialogResult = System.Windows.Forms.DialogResult.Cancel
                Return True
            End If
        Else
            If ShowMessage(Me, メッセージID.学校の貼り付け実行, buf) = Windows.Forms.DialogResult.No Then
                DialogResult = System.Windows.Forms.DialogResult.Cancel
                Return True
            End If
        End If

        ' Flags are copied only after confirmation, so the properties reflect exactly what was
        ' confirmed.
        _Gkatsu = chkGkatsu.Checked
        _Jkatsu = chkJkatsu.Checked
        _Ckatsu = chkCkatsu.Checked
        _Gyoji = chkGyoji.Checked

        'D_TC_PRINT_DEFAULT
        Dim objTCPrintDefault As TC_PRINT_DEFAULT
        objTCPrintDefault = SetTC_PRINT_DEFAULT()
        ' The in-memory list is updated first; updateM_PRINT_DEFAULT then writes it to the
        ' database inside the transaction.
        G_TC.L_TC_PRINT_DEFAULT.SetData(objTCPrintDefault)

        Try
            'DB接続　ここから'
            G_DB.Connect()

            'トランザクション　スタート'
            Try
                G_DB.BeginTransaction()

                'INSERT or UPDATE
                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

                'トランザクション　コミット'
                G_DB.Commit()
                Return True

            Catch ex As Exception

                'トランザクション　ロールバック'
                G_DB.RollBack()
                ' Rollback runs before the exception is rethrown, and the outer Finally
                ' disconnects on success and failure alike.
                Throw
            End Try
        Finally

            'DB切断　ここまで'
            G_DB.DisConnect(True)
        End Try

    End Function

    ''' <summary>
    ''' クラス作成処理(TC_PRINT_DEFAULT)
    ''' </summary>
    ''' <remarks></remarks>
    Private Function SetTC_PRINT_DEFAULT() As TC_PRINT_DEFAULT

        'クラス宣言　ここから'
        Dim objTC_PRINT_DEFAULT As TC_PRINT_DEFAULT

        ' Starting from the stored record keeps any fields not set here; TeacherId and Title are
        ' filled so the record is keyed to the current teacher and this form.
        objTC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(Me.Name)

        objTC_PRINT_DEFAULT.TeacherId = G_TeacherId
        objTC_PRINT_DEFAULT.Title = Me.Name

        If chkGkatsu.Checked Then
            objTC_PRINT_DEFAULT.S01 = "1"
        Else
            objTC_PRINT_DEFAULT.S01 = "0"
        End If
        If chkJkatsu.Checked Then
            objTC_PRINT_DEFAULT.S02 = "1"
        Else
            objTC_PRINT_DEFAULT.S02 = "0"
        End If
        If chkCkatsu.Checked Then
            objTC_PRINT_DEFAULT.S03 = "1"
        Else
            objTC_PRINT_DEFAULT.S03 = "0"
        End If
        If chkGyoji.Checked Then
            objTC_PRINT_DEFAULT.S04 = "1"
        Else
            objTC_PRINT_DEFAULT.S04 = "0"
        End If

        Return objTC_PRINT_DEFAULT
    End Function

#End Region


End Class
