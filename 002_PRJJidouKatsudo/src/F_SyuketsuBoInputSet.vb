' Lets a teacher set the eight symbols used on the attendance record for suspension, bereavement,
' illness, personal absence, late, early leave, late-and-early, and before transfer-in or after
' transfer-out. On load, ProcInit reads the record saved under this form's name from
' G_TC.L_TC_PRINT_DEFAULT and fills the boxes, or fills built-in symbols when that record has no
' teacher id. The OK button runs ProcExecute, which validates, copies the boxes into the same
' record object, and writes it to the database inside a transaction.
Imports ComShare.GL
Imports ComShare.MS
Imports ComDB.DBGlobal
Public Class F_SyuketsuBoInputSet
    Inherits ComControl.ComHimaSubFormA

    ''' <summary>ロード中の処理を行うためのフラグ</summary>
    Private _LoadFlg As Boolean = False
    ''' <summary>TC_PRINT_DEFAULT</summary>
    Private _TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT = Nothing
    ''' <summary>選択された項目を変数にセットする（項目名）</summary>
    Private ReadOnly TC_PRINT_DEFAULT_NAME As String = "F_SyuketsuBoInputSet"

    ''' <summary>
    ''' ロード時処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The flag stays True for the whole of ProcInit and the Finally clears it even when
            ' initialisation throws.
            _LoadFlg = True

            ProcInit()
        Finally
            _LoadFlg = False
        End Try
    End Sub

    ''' <summary>
    ''' 一番下の決定ボタンクリック時処理
    ''' </summary>
    ''' <returns></returns>
    Protected Overrides Function OnOkButton() As Boolean
        ' Returns False only when validation fails; database errors are rethrown rather than
        ' turned into False.
        Return ProcExecute()
    End Function

    ''' <summary>
    ''' Only null or empty text is rejected, so a box holding just a space passes; Title names the
    ''' field in the not-entered message.
    ''' </summary>
    Private Function checkKigo(ByVal txtObj As ComControl.ComEdit, ByVal Title As String) As Boolean
        If String.IsNullOrEmpty(txtObj.Text) Then
            Call clsMsg.ShowMessage(Me, clsMsg.メッセージID.未入力項目が存在, Title)
            Return False
        End If
        Return True
    End Function

    Private Function checkInputExecute() As Boolean
        ' Holds the symbols already accepted. Each box is checked for emptiness, then against this
        ' list, in a fixed order, and the first failure focuses that box and stops. Example: if 病気
        ' is "病" and 遅刻 is also "病", 遅刻 is the one reported, because 病気 is checked earlier.
        Dim listString As New List(Of String)

        '' まずは空チェック
        If Not checkKigo(txtTeishi, "出席停止") Then
            txtTeishi.Focus()
            Return False
        End If
        If listString.Contains(txtTeishi.Text) Then
            clsMsg.ShowMessage(Me, clsMsg.メッセージID.既に登録されています_項目名変数, "入力記号")
            txtTeishi.Focus()
            Return False
        End If
        listString.Add(txtTeishi.Text)

        If Not checkKigo(txtKibiki, "忌引") Then
            txtKibiki.Focus()
            Return False
        End If
        If listString.Contains(txtKibiki.Text) Then
            clsMsg.ShowMessage(Me, clsMsg.メッセージID.既に登録されています_項目名変数, "入力記号")
            txtKibiki.Focus()
            Return False
        End If
        listString.Add(txtKibiki.Text)

        If Not checkKigo(txtByouki, "病気") Then
            txtByouki.Focus()
            Return False
        End If
        If listString.Contains(txtByouki.Text) Then
            clsMsg.ShowMessage(Me, clsMsg.メッセージID.既に登録されています_項目名変数, "入力記号")
            txtByouki.Focus()
            Return False
        End If
        listString.Add(txtByouki.Text)

        If Not checkKigo(txtJiko, "事故") Then
            txtJiko.Focus()
            Return False
        End If
        If listString.Contains(txtJiko.Text) Then
            clsMsg.ShowMessage(Me, clsMsg.メッセージID.既に登録されています_項目名変数, "入力記号")
            txtJiko.Focus()
            Return False
        End If
        listString.Add(txtJiko.Text)

        If Not checkKigo(txtChikoku, "遅刻") Then
            txtChikoku.Focus()
            Return False
        End If
        If listString.Contains(txtChikoku.Text) Then
            clsMsg.ShowMessage(Me, clsMsg.メッセージID.既に登録されています_項目名変数, "入力記号")
            txtChikoku.Focus()
            Return False
        End If
        listString.Add(txtChikoku.Text)

        If Not checkKigo(txtSoutai, "早退") Then
            txtSoutai.Focus()
            Return False
        End If
        If listString.Contains(txtSoutai.Text) Then
            clsMsg.ShowMessage(Me, clsMsg.メッセージID.既に登録されています_項目名変数, "入力記号")
            txtSoutai.Focus()
            Return False
        End If
        listString.Add(txtSoutai.Text)

        If Not checkKigo(txtChikokuSotai, "遅刻・早退") Then
            txtChikokuSotai.Focus()
            Return False
        End If
        If listString.Contains(txtChikokuSotai.Text) Then
            clsMsg.ShowMessage(Me, clsMsg.メッセージID.既に登録されています_項目名変数, "入力記号")
            txtChikokuSotai.Focus()
            Return False
        End If
        listString.Add(txtChikokuSotai.Text)

        ' This box is checked last even though it is stored in S08, before the late-and-early box
        ' in S09.
        If Not checkKigo(txtTenNyuSyu, "転入前・転出後") Then
            txtTenNyuSyu.Focus()
            Return False
        End If
        If listString.Contains(txtTenNyuSyu.Text) Then
            clsMsg.ShowMessage(Me, clsMsg.メッセージID.既に登録されています_項目名変数, "入力記号")
            txtTenNyuSyu.Focus()
            Return False
        End If
        listString.Add(txtTenNyuSyu.Text)

        Return True
    End Function

    ''' <summary>
    ''' 画面表示前の初期化処理
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ProcInit()
        ' The record is looked up by the fixed form name, so every save and load of this screen
        ' uses the same entry.
        _TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(TC_PRINT_DEFAULT_NAME)
        ' A non-empty teacher id marks a saved setting. Slots S02 to S09 map to the boxes in the
        ' order shown here, not in the validation order.
        If Not String.IsNullOrEmpty(_TC_PRINT_DEFAULT.TeacherId) Then
            txtTeishi.Text = _TC_PRINT_DEFAULT.S02
            txtKibiki.Text = _TC_PRINT_DEFAULT.S03
            txtByouki.Text = _TC_PRINT_DEFAULT.S04
            txtJiko.Text = _TC_PRINT_DEFAULT.S05
            txtChikoku.Text = _TC_PRINT_DEFAULT.S06
            txtSoutai.Text = _TC_PRINT_DEFAULT.S07
            txtTenNyuSyu.Text = _TC_PRINT_DEFAULT.S08
            txtChikokuSotai.Text = _TC_PRINT_DEFAULT.S09
        Else
            txtTeishi.Text = "停"
            txtKibiki.Text = "忌"
            txtByouki.Text = "病"
            txtJiko.Text = "事"
            txtChikoku.Text = "遅"
            txtSoutai.Text = "早"
            txtTenNyuSyu.Text = "－"
            txtChikokuSotai.Text = "遅早"
        End If
        ' Focus starts on the first box that validation checks.
        txtTeishi.Focus()
    End Sub

    ''' <summary>
    ''' 実行時（Enter）の処理
    ''' </summary>
    ''' <returns>入力記号設定の更新結果</returns>
    ''' <remarks></remarks>
    Private Function ProcExecute() As Boolean
        ' Validation runs before anything is written to the record, so a rejected input leaves the
        ' loaded record unchanged.
        If checkInputExecute() = False Then
            Return False
        End If
        ' The record is updated and handed back to the list before connecting, so it holds the new
        ' symbols even if the database update later fails.
        Call SetTC_PRINT_DEFAULT()
        Try
            ' データベース接続を開始する
            G_DB.Connect()

            Try
                'トランザクションを開始します
                G_DB.BeginTransaction()
                ' The update runs inside the transaction, so a failure here is rolled back.
                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

                'コミット
                G_DB.Commit()

                Return True
            Catch ex As Exception
                'ロールバック
                G_DB.RollBack()
                ' The exception is rethrown after rollback, and the Finally still disconnects.
                Throw
            End Try
        Finally
            'データベースを切断する
            G_DB.DisConnect(True)
        End Try
    End Function

    Private Sub SetTC_PRINT_DEFAULT()
        ' Filling TeacherId is what lets ProcInit's check load these values on the next visit
        ' instead of the defaults.
        _TC_PRINT_DEFAULT.TeacherId = clsGlobal.G_TeacherId
        _TC_PRINT_DEFAULT.Title = TC_PRINT_DEFAULT_NAME

        ' This form does not use S01, so it is always saved as empty.
        _TC_PRINT_DEFAULT.S01 = ""
        _TC_PRINT_DEFAULT.S02 = txtTeishi.Text
        _TC_PRINT_DEFAULT.S03 = txtKibiki.Text
        _TC_PRINT_DEFAULT.S04 = txtByouki.Text
        _TC_PRINT_DEFAULT.S05 = txtJiko.Text
        _TC_PRINT_DEFAULT.S06 = txtChikoku.Text
        _TC_PRINT_DEFAULT.S07 = txtSoutai.Text
        _TC_PRINT_DEFAULT.S08 = txtTenNyuSyu.Text
        _TC_PRINT_DEFAULT.S09 = txtChikokuSotai.Text

        ' Hands the updated record back to the list that the database update reads from.
        G_TC.L_TC_PRINT_DEFAULT.SetData(_TC_PRINT_DEFAULT)
    End Sub

End Class
