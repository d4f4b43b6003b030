Option Strict On

Imports ComDB.DBGlobal
Imports ComTeacher
Imports ComShare.MS.clsMsg
Imports ComShare.GL.clsGlobal

''' <summary>
''' Dialog choosing the output period and, for 通知表 and 指導要録, the seal count and captions saved per
''' teacher. The caller sets the mode properties before showing it and reads the result properties
''' after OK.
''' </summary>
Public Class F_WHICHI
    Inherits ComControl.ComHimaSubFormA

#Region "Enum"

    ' Form起動時に渡される出力先Enum(Excel, RDL)
    Enum 出力モード
        印刷
        Excel
    End Enum

    '印刷モード
    Enum 印刷モード
        日別
        月別
        学期別
        年間
    End Enum

    ' フォーム起動時、呼ばれるモード。 Mode属性を設定する必要あり。
    Public Enum 起動モード
        日別
        月別
        学期別
    End Enum

#End Region

#Region "変数"

    Private _OutPutMode As 出力モード = 出力モード.印刷

    Private _ExecMode1 As 起動モード = 起動モード.日別

    ''' <summary>
    ''' With the default 児童情報, the seal panel is hidden and no seal defaults are read or saved.
    ''' </summary>
    Private _ExecMode2 As F_SYUKETSU_BIKO.起動モード = F_SYUKETSU_BIKO.起動モード.児童情報

    ''' <summary>
    ''' -1 means the caller passed no value; a preset is applied only when the value differs from
    ''' -1.
    ''' </summary>
    Private _Day As Integer = -1
    Private _Month As Integer = -1
    Private _Gaki As Integer = -1

    Private _PrintMode As 印刷モード = 印刷モード.日別
    ''' <summary>
    ''' Set by ProcExecute only for the chosen period; the others stay -1 or keep an earlier run's
    ''' value.
    ''' </summary>
    Private _SelDay As Integer = -1
    Private _SelMonth As Integer = -1
    Private _SelGaki As Integer = -1

    Private _LoadFlg As Boolean = False

    ' 検印場所
    Private _TC_PRINT_DEFAULT As TC_PRINT_DEFAULT = Nothing

#End Region

#Region "公開プロパティ群"

    Public WriteOnly Property OutPutMode() As 出力モード
        Set(ByVal Value As 出力モード)
            _OutPutMode = Value
        End Set
    End Property

    Public WriteOnly Property ExecMode1() As 起動モード
        Set(ByVal Value As 起動モード)
            _ExecMode1 = Value
        End Set
    End Property

    Public WriteOnly Property ExecMode2() As F_SYUKETSU_BIKO.起動モード
        Set(ByVal Value As F_SYUKETSU_BIKO.起動モード)
            _ExecMode2 = Value
        End Set
    End Property

    Public WriteOnly Property Day() As Integer
        Set(ByVal Value As Integer)
            _Day = Value
        End Set
    End Property

    Public WriteOnly Property Month() As Integer
        Set(ByVal Value As Integer)
            _Month = Value
        End Set
    End Property

    Public WriteOnly Property Gaki() As Integer
        Set(ByVal Value As Integer)
            _Gaki = Value
        End Set
    End Property

    Public ReadOnly Property PrintMode() As 印刷モード
        Get
            PrintMode = _PrintMode
        End Get
    End Property

    Public ReadOnly Property SelDay() As Integer
        Get
            SelDay = _SelDay
        End Get
    End Property

    Public ReadOnly Property SelMonth() As Integer
        Get
            SelMonth = _SelMonth
        End Get
    End Property

    Public ReadOnly Property SelGaki() As Integer
        Get
            SelGaki = _SelGaki
        End Get
    End Property

    ''' <summary>
    ''' Read straight from the checkbox at call time, not captured in ProcExecute.
    ''' </summary>
    Public ReadOnly Property GakiMonth() As Boolean
        Get
            GakiMonth = chkGaki.Checked
        End Get
    End Property

    Public ReadOnly Property GakiNm() As String
        Get
            GakiNm = cmbGaki.Text
        End Get
    End Property

#End Region

#Region "イベント"

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Finally clears the flag even if ProcInit throws, so later month changes still
            ' rebuild the day list.
            _LoadFlg = True

            ProcInit()

        Finally

            _LoadFlg = False
        End Try

    End Sub

    Private Sub cmbMonth1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbMonth1.SelectedIndexChanged

        ' During load, CreateComboBox builds the day list itself after setting the month, so the
        ' event is ignored.
        If _LoadFlg Then
            Exit Sub
        End If

        ' Refills the day list for the newly chosen month.
        G_TC.SetDayCombo(cmbDay, CStr(cmbMonth1.SelectedValue))
    End Sub
    Private Sub rdoList_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdoNenkan.CheckedChanged, rdoGaki.CheckedChanged, rdoMonth.CheckedChanged, rdoDay.CheckedChanged

        ' chkGaki's enabled state depends on rdoGaki, so every radio change re-evaluates the
        ' controls.
        ControlUse()

    End Sub

    Protected Overrides Function OnOkButton() As Boolean

        Return ProcExecute()

    End Function

#End Region

#Region "メソッド"

    Private Function checkCombo(ByVal cmbObj As ComControl.ComClassicComboBox) As Boolean
        checkCombo = False
        ' CStr of an unselected value gives an empty string, so no selection and an empty value
        ' both count as missing.
        If String.IsNullOrEmpty(CStr(cmbObj.SelectedValue)) Then
            ShowMessage(Me, メッセージID.入力がありません, "リスト")
            Exit Function
        End If

        Return True
    End Function

    '---------------------------------------------------------------------
    '   機能      :入力チェック
    '   返り値    :True  = 入力OK
    '   機能説明  :
    '   備考      :
    '---------------------------------------------------------------------
    Private Function checkInputExecute() As Boolean

        checkInputExecute = False

        ' Select Case True takes the first checked button; 年間 needs no list, so it passes straight
        ' through.
        Select Case True

            Case rdoDay.Checked
                If checkCombo(cmbMonth1) = False Then
                    cmbMonth1.Focus()
                    Exit Function
                End If
                If checkCombo(cmbDay) = False Then
                    cmbDay.Focus()
                    Exit Function
                End If


            Case rdoMonth.Checked
                If checkCombo(cmbMonth2) = False Then
                    cmbMonth2.Focus()
                    Exit Function
                End If

            Case rdoGaki.Checked
                If checkCombo(cmbGaki) = False Then
                    cmbGaki.Focus()
                    Exit Function
                End If

        End Select

        Return True

    End Function

    Private Sub ProcInit()
        Select Case _OutPutMode

            Case 出力モード.印刷
                IconImage = "アイコン_印刷"
                TitleString = "印刷の設定"
                pnlFnc1.Title = "印刷の形式"

            Case 出力モード.Excel
                IconImage = "アイコン_Excel出力"
                TitleString = "出力の設定"
                pnlFnc1.Title = "出力の形式"

        End Select
        ' This runs before the lists exist; setting a radio button below fires CheckedChanged and
        ' runs it again.
        ControlUse()
        CreateComboBox()

        Select Case _ExecMode1

            Case 起動モード.日別
                rdoDay.Checked = True
                If _Month <> -1 Then
                    cmbMonth1.SelectedValue = _Month
                End If
                If _Month <> -1 Then
                    cmbDay.SelectedValue = _Day
                End If

            Case 起動モード.月別
                rdoMonth.Checked = True
                If _Month <> -1 Then
                    cmbMonth2.SelectedValue = _Month
                End If

            Case 起動モード.学期別
                rdoGaki.Checked = True
                If _Gaki <> -1 Then
                    cmbGaki.SelectedValue = _Gaki
                End If

        End Select

        ' 通知表 and 指導要録 each keep their own saved seal set, keyed "Kenin" and "KeninSido".
        If _ExecMode2 <> F_SYUKETSU_BIKO.起動モード.児童情報 Then
            Select Case _ExecMode2

                Case F_SYUKETSU_BIKO.起動モード.通知表
                    _TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("Kenin")

                Case F_SYUKETSU_BIKO.起動モード.指導要録
                    _TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData("KeninSido")
            End Select

            ' An empty saved count keeps index 0, chosen in CreateComboBox.
            If Not String.IsNullOrEmpty(_TC_PRINT_DEFAULT.S01) Then
                cmbKenin.SelectedValue = _TC_PRINT_DEFAULT.S01
            End If

            ' S02 to S06 hold seal captions 1 to 5; S01 holds the seal count.
            txtKenin1.Text = _TC_PRINT_DEFAULT.S02
            txtKenin2.Text = _TC_PRINT_DEFAULT.S03
            txtKenin3.Text = _TC_PRINT_DEFAULT.S04
            txtKenin4.Text = _TC_PRINT_DEFAULT.S05
            txtKenin5.Text = _TC_PRINT_DEFAULT.S06

        End If

        Select Case _ExecMode1
            Case 起動モード.日別
                rdoDay.Focus()

            Case 起動モード.月別
                rdoMonth.Focus()

            Case 起動モード.学期別
                rdoGaki.Focus()

        End Select

    End Sub

    ' <summary>	
    ' 実行ボタン押下時の処理	
    ' </summary>	
    Private Function ProcExecute() As Boolean
        '入力チェック
        If checkInputExecute() = False Then
            Return False
        End If

        ' Only the chosen period's fields are set, so the caller should read SelDay, SelMonth or
        ' SelGaki according to PrintMode.
        Select Case True

            Case rdoDay.Checked
                _PrintMode = 印刷モード.日別
                _SelDay = CInt(cmbDay.SelectedValue)
                _SelMonth = CInt(cmbMonth1.SelectedValue)

            Case rdoMonth.Checked
                _PrintMode = 印刷モード.月別
                _SelMonth = CInt(cmbMonth2.SelectedValue)

            Case rdoGaki.Checked
                _PrintMode = 印刷モード.学期別
                _SelGaki = CInt(cmbGaki.SelectedValue)

            Case rdoNenkan.Checked
                _PrintMode = 印刷モード.年間
        End Select

        If _ExecMode2 <> F_SYUKETSU_BIKO.起動モード.児童情報 Then
            ' Registers the values in the list first; updateM_PRINT_DEFAULT then writes that list
            ' inside one transaction.
            SetTC_PRINT_DEFAULT()

            'Kenin 2015/2/23---------------------------------------------------
            Try
                ComDB.DBGlobal.G_DB.Connect() 'Kenin
                Try
                    '--- データベース制御 ----------------- Kenin 2015/5/22
                    ComDB.DBGlobal.G_DB.BeginTransaction() 'Kenin
                    '--- データベース制御 End -------------
                    G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()
                    '--- データベース制御 ----------------- Kenin 2015/5/22
                    ComDB.DBGlobal.G_DB.Commit() 'Kenin
                    Return True
                Catch ex As Exception
                    ' On failure, roll back and rethrow, so the OK handler does not report
                    ' success.
                    ComDB.DBGlobal.G_DB.RollBack() 'Kenin
                    Throw
                End Try
            Finally
                ' This runs also after the Return above, so the connection is closed on both
                ' success and failure.
                ComDB.DBGlobal.G_DB.DisConnect(True) 'Kenin
            End Try

        End If

        Return True

    End Function

    Private Sub CreateComboBox()

        ' 学期
        G_TC.SetGakiCombo(cmbGaki)
        ' Clears the selection so the list stays blank unless a launch value presets it.
        cmbGaki.SelectedIndex = -1
        If _ExecMode1 = 起動モード.学期別 AndAlso _Gaki <> -1 Then
            cmbGaki.SelectedValue = _Gaki
        End If

        ' 月
        G_TC.SetMonthCombo(cmbMonth1, CStr(G_Gaki))
        cmbMonth1.SelectedIndex = -1
        G_TC.SetMonthCombo(cmbMonth2, CStr(G_Gaki))
        cmbMonth2.SelectedIndex = -1
        If _ExecMode1 = 起動モード.日別 AndAlso _Month <> -1 Then

            cmbMonth1.SelectedValue = _Month
        End If
        If _ExecMode1 = 起動モード.月別 AndAlso _Month <> -1 Then

            cmbMonth2.SelectedValue = _Month
        End If

        ' 日
        G_TC.SetDayCombo(cmbDay, CStr(cmbMonth1.SelectedValue))
        cmbDay.SelectedIndex = -1
        If _ExecMode1 = 起動モード.日別 AndAlso _Day <> -1 Then

            cmbDay.SelectedValue = _Day
        End If

        'Kenin 2015/2/23---------------------------------------------------
        '検印数
        G_SY.SetKeninCombo(cmbKenin)
        ' Index 0 is the default count until saved defaults override it in ProcInit.
        cmbKenin.SelectedIndex = 0

    End Sub

    Private Sub ControlUse()

        ' 日別
        rdoDay.Enabled = _ExecMode1 = 起動モード.日別
        ' Only a 日別 launch allows a single day, and a 月別 launch also allows months; rdoGaki and
        ' rdoNenkan are never disabled.
        cmbMonth1.Enabled = _ExecMode1 = 起動モード.日別
        cmbDay.Enabled = _ExecMode1 = 起動モード.日別

        ' 月別
        rdoMonth.Enabled = _ExecMode1 = 起動モード.日別 OrElse _ExecMode1 = 起動モード.月別
        cmbMonth2.Enabled = _ExecMode1 = 起動モード.日別 OrElse _ExecMode1 = 起動モード.月別

        ' 学期別
        chkGaki.Enabled = (_ExecMode1 = 起動モード.日別 OrElse _ExecMode1 = 起動モード.月別) AndAlso rdoGaki.Checked

        ' For 指導要録 neither branch runs, so the seal panel, bottom bar and height keep their
        ' designer values.
        Select Case _ExecMode2
            Case F_SYUKETSU_BIKO.起動モード.児童情報
                pnlFnc2.Visible = False
                ' Moves the buttons up to where the hidden seal panel starts (216) and shrinks the
                ' form by 195 pixels (479 to 284).
                pnlBottom.Top = 216
                Height = 284

            Case F_SYUKETSU_BIKO.起動モード.通知表
                pnlFnc2.Visible = True
                pnlBottom.Top = 411
                Height = 479

        End Select

    End Sub

    Private Sub SetTC_PRINT_DEFAULT()
        ' The title must match the key FindData uses in ProcInit, so the saved set is found next
        ' time.
        _TC_PRINT_DEFAULT.TeacherId = G_TeacherId

        Select Case _ExecMode2
            Case F_SYUKETSU_BIKO.起動モード.通知表
                _TC_PRINT_DEFAULT.Title = "Kenin"
            Case F_SYUKETSU_BIKO.起動モード.指導要録
                _TC_PRINT_DEFAULT.Title = "KeninSido"
        End Select

        _TC_PRINT_DEFAULT.S01 = CStr(cmbKenin.SelectedValue)
        _TC_PRINT_DEFAULT.S02 = txtKenin1.Text
        _TC_PRINT_DEFAULT.S03 = txtKenin2.Text
        _TC_PRINT_DEFAULT.S04 = txtKenin3.Text
        _TC_PRINT_DEFAULT.S05 = txtKenin4.Text
        _TC_PRINT_DEFAULT.S06 = txtKenin5.Text

        ' リストに登録
        G_TC.L_TC_PRINT_DEFAULT.SetData(_TC_PRINT_DEFAULT)

    End Sub

#End Region

End Class
