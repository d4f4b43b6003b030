' Provides a floating key pad that edits attendance code cells in a parent form's spread, one
' student and one day at a time. The pad follows the parent spread's active cell: each move there
' rebuilds the student combo and re-derives the student and date from the active row and column.
' Its own combo and back/next buttons drive the spread the other way through SetActiveCell. Code
' buttons write a code string into the active cell's Tag and the matching display text from
' DicInputKigo into its value, except for code "8", which hands the whole row to the parent
' through option dialogs. _LoadFlg is raised around every programmatic combo change so the combo's
' change handler does not run on it.
Option Explicit On

Public Class F_TenkeyBo
    Inherits ComControl.ComHimaSubForm

#Region "プロパティ宣言"

    Public Property P_TCN As ComTeacher.TCN = Nothing

    Public Property P_CL As ComClass.CL = Nothing

    ''' <summary>
    ''' WithEvents is only declared here; this form calls the parent's _MonthVal and
    ''' SetSyusekiBoValue and handles no events from it in this class.
    ''' </summary>
    Private WithEvents _OyaForm As F_SYUKETSU_BO = Nothing
    Public Property OyaForm() As F_SYUKETSU_BO
        Get
            Return _OyaForm
        End Get
        Set(ByVal Value As F_SYUKETSU_BO)
            _OyaForm = Value
        End Set
    End Property

    ''' <summary>
    ''' Declared WithEvents so FpSpread_ActiveCellChanged can follow the parent's active cell; it
    ''' must be set before the form loads, because ProcInit reads its active sheet.
    ''' </summary>
    Private WithEvents _OyaFpSpread As ComSpread.ComSpread = Nothing
    Public Property OyaFpSpread() As ComSpread.ComSpread
        Get
            Return _OyaFpSpread
        End Get
        Set(ByVal Value As ComSpread.ComSpread)
            _OyaFpSpread = Value
        End Set
    End Property

    ''' <summary>
    ''' Maps each code string to the text shown in the cell; Item throws KeyNotFoundException if a
    ''' button's code has no entry.
    ''' </summary>
    Dim _DicInputKigo As Dictionary(Of String, String) = Nothing
    Public Property DicInputKigo() As Dictionary(Of String, String)
        Get
            Return _DicInputKigo
        End Get
        Set(ByVal Value As Dictionary(Of String, String))
            _DicInputKigo = Value
        End Set
    End Property

    ''' <summary>
    ''' Joined with "/" and a two-digit day to build _YMD, so it must be in a form CDate accepts
    ''' once a day is appended, such as yyyy/MM.
    ''' </summary>
    Dim _YM As String = String.Empty
    Public Property YM() As String
        Get
            Return _YM
        End Get
        Set(ByVal Value As String)
            _YM = Value
        End Set
    End Property

    ''' <summary>
    ''' First row processed when a code is applied to the whole column.
    ''' </summary>
    Dim _JidoStartRow As Integer = -1
    Public Property JidoStartRow() As Integer
        Get
            Return _JidoStartRow
        End Get

        Set(ByVal Value As Integer)
            _JidoStartRow = Value
        End Set
    End Property

    ''' <summary>
    ''' Column whose cell Tag holds each row's student id.
    ''' </summary>
    Dim _JidoIdCol As Integer = -1
    Public Property JidoIdCol() As Integer
        Get
            Return _JidoIdCol
        End Get

        Set(ByVal Value As Integer)
            _JidoIdCol = Value
        End Set
    End Property

    ''' <summary>
    ''' Day columns are counted from this column: day d sits at column JidoNmCol + d, so with 3
    ''' here, column 8 is day 5.
    ''' </summary>
    Dim _JidoNmCol As Integer = -1
    Public Property JidoNmCol() As Integer
        Get
            Return _JidoNmCol
        End Get

        Set(ByVal Value As Integer)
            _JidoNmCol = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' True while this form changes the combo itself; the combo handler exits at once while it is
    ''' set.
    ''' </summary>
    Dim _LoadFlg As Boolean = False
    ''' <summary>
    ''' Date being edited as yyyy/MM/dd, kept in step with the active column.
    ''' </summary>
    Dim _YMD As String = String.Empty
    Dim _JidoData As ComClass.JD_BASE = Nothing

#Region "初期処理"

    Public Sub New()

        ' この呼び出しはデザイナーで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub

    Private Sub F_TenkeyBo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            _LoadFlg = True
            ProcInit()
        Finally
            _LoadFlg = False
        End Try

    End Sub

    ''' <summary>
    ''' Runs only for a user's choice; validation failure or a student with TenFlg = 1 puts the
    ''' combo back to the current student.
    ''' </summary>
    Private Sub cmbJidoId_CustomSelectedIndexChangedd(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbJidoId.SelectedIndexChanged

        If _LoadFlg Then Exit Sub

        If cmbJidoId.SelectedIndex < 0 Then Exit Sub

        Dim OldIndex As Integer = cmbJidoId.SelectedIndex

        ' A False CheckValue, or True from DoValidatingEvent, is treated as a pending error in the
        ' parent spread, so the move is refused.
        If Not _OyaFpSpread.CheckValue() OrElse _OyaFpSpread.DoValidatingEvent() Then
            _LoadFlg = True
            If _JidoData IsNot Nothing Then
                cmbJidoId.SelectedValue = _JidoData.JidoId
            End If
            _LoadFlg = False
            Exit Sub
        End If

        ' Re-applies the index captured before validation with the flag raised, so this handler is
        ' not re-entered.
        _LoadFlg = True
        cmbJidoId.SelectedIndex = OldIndex
        _LoadFlg = False

        Dim NewJidoData As ComClass.JD_BASE = P_CL.L_JD_BASE.FindData(cmbJidoId.SelectedValue)
        If NewJidoData.TenFlg = 1 Then
            _LoadFlg = True
            cmbJidoId.SelectedValue = _JidoData.JidoId
            _LoadFlg = False
            Exit Sub
        Else
            lblMeiboNo.Text = NewJidoData.MeiboNo.ToString()
        End If

        ' _JidoData is not changed here; SetActiveCell replaces it only if it finds an unlocked
        ' cell for this student on _YMD.
        SetActiveCell(cmbJidoId.SelectedValue, _YMD)

    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBack.Click
        SetBackNext(-1)
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        SetBackNext(1)
    End Sub

    ''' <summary>
    ''' All code buttons share this handler; the button's name picks the code string sent to
    ''' SetOyaValueEx.
    ''' </summary>
    Private Sub btnHyoka_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
      btnSyuseki.Click, btnByouki.Click, btnJiko.Click, btnTeishi.Click, btnKibiki.Click,
      btnTenNyuSyu.Click, btnChikoku.Click, btnSoutai.Click, btnChiSou.Click

        Dim objBtn As ComControl.ComButton = CType(sender, ComControl.ComButton)

        Select Case objBtn.Name
            Case btnSyuseki.Name
                SetOyaValueEx("1")

            Case btnByouki.Name
                SetOyaValueEx("4")

            Case btnJiko.Name
                SetOyaValueEx("5")

            Case btnTeishi.Name
                SetOyaValueEx("2")

            Case btnKibiki.Name
                SetOyaValueEx("3")

            Case btnTenNyuSyu.Name
                SetOyaValueEx("8")

            Case btnChikoku.Name
                SetOyaValueEx("6")

            Case btnSoutai.Name
                SetOyaValueEx("7")

            Case btnChiSou.Name
                SetOyaValueEx("9")

        End Select

    End Sub

    Private Sub btnSyusekiAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSyusekiAll.Click

        SetOyaValueAllEx("1")

    End Sub

    Private Sub btnTeishiAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTeishiAll.Click

        SetOyaValueAllEx("2")

    End Sub

    ''' <summary>
    ''' Edits the note of the current student for the parent's month; the record is changed only
    ''' when the dialog returns OK.
    ''' </summary>
    Private Sub btnBiko_Click() Handles btnBiko.Click

        Using dlg As New F_BikoBo
            Dim jiInfoData = P_CL.L_JD_INFO_M.FindData(_OyaForm._MonthVal, _JidoData.JidoId)

            dlg.P_BIKO = jiInfoData.Biko
            If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                jiInfoData.Biko = dlg.P_BIKO
            End If

        End Using

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Keeps the pad in step with the user's cell moves in the parent spread, then takes focus back
    ''' so the pad can be used at once.
    ''' </summary>
    Private Sub FpSpread_ActiveCellChanged(ByVal sender As Object, ByVal e As ComSpread.CustomCellEventArgs) Handles _OyaFpSpread.ActiveCellChanged

        Try
            _LoadFlg = True

            ClearJidoInfo()
            Me.Focus()

        Finally
            _LoadFlg = False
        End Try

    End Sub
#End Region

#Region "Privateメソッド"

    Private Sub ProcInit()

        ' Keeps the pad above the parent form while both are open.
        Me.TopMost = True

        ClearJidoInfo()

    End Sub

    Private Sub CreateComboBox()

        P_CL.SetJidoCombo(cmbJidoId, ComClass.CL.児童並び順.名簿番号順)

    End Sub

    ''' <summary>
    ''' Rebuilding the combo can drop its selection, so the current student, or the first entry when
    ''' none is set yet, is selected again before SetJidoInfo re-reads the active row.
    ''' </summary>
    Private Sub ClearJidoInfo()

        CreateComboBox()

        If _JidoData IsNot Nothing Then
            cmbJidoId.SelectedValue = _JidoData.JidoId
            lblMeiboNo.Text = _JidoData.MeiboNo
        Else
            cmbJidoId.SelectedIndex = 0
            _JidoData = P_CL.L_JD_BASE.FindData(cmbJidoId.SelectedValue)
            lblMeiboNo.Text = _JidoData.MeiboNo
        End If

        SetJidoInfo()

    End Sub

    ''' <summary>
    ''' Public so the parent can resync the pad; the flag covers only the combo changes, not the
    ''' button and title updates after them.
    ''' </summary>
    Public Sub SetJidoInfo()

        _LoadFlg = True

        ' ToString on the Tag assumes the active row's id cell has one.
        Dim JidoId As String = _OyaFpSpread.ActiveSheet.Cells(_OyaFpSpread.ActiveSheet.ActiveRowIndex, _JidoIdCol).Tag.ToString()
        Dim NewJidoData As ComClass.JD_BASE = P_CL.L_JD_BASE.FindData(JidoId)

        Dim isFindJido As Boolean = True
        If NewJidoData IsNot Nothing Then
            cmbJidoId.SelectedValue = NewJidoData.JidoId
            lblMeiboNo.Text = NewJidoData.MeiboNo.ToString
        Else
            ' When the row's id is not found, the pad falls back to the first student in the
            ' combo.
            cmbJidoId.SelectedIndex = 0
            NewJidoData = P_CL.L_JD_BASE.FindData(cmbJidoId.SelectedValue)
            isFindJido = False
            lblMeiboNo.Text = NewJidoData.MeiboNo
        End If

        _LoadFlg = False

        Dim Day As New Integer
        ' Turns the active column into a day number; with JidoNmCol 3 and column 12, day 9 gives
        ' _YMD = YM & "/09".
        Day = _OyaFpSpread.ActiveSheet.ActiveColumnIndex - _JidoNmCol

        _YMD = _YM & "/" & Day.ToString().PadLeft(2, "0"c)
        SetTitleString(_YMD)

        EnableButtons()

        _JidoData = NewJidoData

    End Sub

    ''' <summary>
    ''' Move is -1 or 1; the date steps by it until a day whose GetKyujitsuFlg is False is found.
    ''' </summary>
    Private Sub SetBackNext(ByVal Move As Integer)

        ' Leaving the day is refused while the parent spread fails validation.
        If Not _OyaFpSpread.CheckValue() OrElse _OyaFpSpread.DoValidatingEvent() Then
            Exit Sub
        End If

        Dim tmpYMD As String = _YMD

        Do
            tmpYMD = CDate(tmpYMD).AddDays(Move).ToString("yyyy/MM/dd")
            ' Stepping out of _YMD's month stops without any change; for example Move = 1 from the
            ' last day of the month exits here, as does a run of flagged days reaching the month's
            ' edge.
            If Not (CDate(tmpYMD).ToString("MM") = CDate(_YMD).ToString("MM")) Then Exit Sub
            If P_TCN.GetKyujitsuFlg(tmpYMD) = False Then Exit Do
        Loop

        _YMD = tmpYMD

        SetTitleString(_YMD)

        ' The combo's student keeps its row; only the column moves to the new day.
        SetActiveCell(cmbJidoId.SelectedValue, _YMD)

        EnableButtons()

    End Sub

    Private Sub EnableButtons()

        ' Code "8" in the active cell disables every code button except btnSyuseki, whose code "1"
        ' is the one SetOyaValueEx handles for a cell already at "8".
        Dim VAL As String = _OyaFpSpread.ActiveSheet.Cells(_OyaFpSpread.ActiveSheet.ActiveRowIndex, _OyaFpSpread.ActiveSheet.ActiveColumnIndex).Tag.ToString()

        Dim btns As ComControl.ComButton() = {btnByouki, btnJiko, btnTeishi, btnKibiki, btnTenNyuSyu, btnChikoku, btnSoutai, btnChiSou}

        For Each btn As ComControl.ComButton In btns
            If VAL = "8" Then
                btn.Enabled = False
            Else
                btn.Enabled = True
            End If
        Next

    End Sub

    ''' <summary>
    ''' Builds the title as two ideographic spaces, month and day as full-width numbers with 月 and
    ''' 日, and the full-width weekday abbreviation of the current culture in full-width brackets;
    ''' CInt drops the leading zero, so "05" becomes ５.
    ''' </summary>
    Private Sub SetTitleString(ByVal YMD As Object)

        Dim Month As String = StrConv(CInt(CDate(YMD).ToString("MM")).ToString(), VbStrConv.Wide, 0) & "月"
        Dim Day As String = StrConv(CInt(CDate(YMD).ToString("dd")).ToString(), VbStrConv.Wide, 0) & "日"
        Dim Weekday As String = "（" & StrConv(CDate(YMD).ToString("ddd"), VbStrConv.Wide, 0) & "）"

        Me.TitleString = "　　" & Month & Day & Weekday

    End Sub

    ''' <summary>
    ''' Scans every row of the sheet for the student's unlocked cell on the given day; returns True
    ''' once it is activated, and False, the default, when no such cell exists, in which case
    ''' nothing changes.
    ''' </summary>
    Private Function SetActiveCell(ByVal prmJidoId As String, ByVal YMD As String) As Boolean

        Dim Day As Integer = _JidoNmCol + CDate(YMD).Day
        For I As Integer = 0 To _OyaFpSpread.ActiveSheet.RowCount - 1

            If _OyaFpSpread.ActiveSheet.Cells(I, _JidoIdCol).Tag Is Nothing Then Continue For
            Dim JidoId = _OyaFpSpread.ActiveSheet.Cells(I, _JidoIdCol).Tag.ToString()

            If Not _OyaFpSpread.ActiveSheet.Cells(I, Day).Locked Then

                If String.IsNullOrEmpty(JidoId) Then Continue For
                Dim JidoData = P_CL.L_JD_BASE.FindData(JidoId)
                If JidoData.JidoId = prmJidoId Then '検索する児童Idだったら
                    _JidoData = JidoData
                    lblMeiboNo.Text = JidoData.MeiboNo.ToString
                    _OyaFpSpread.CustomSetActiveCell(I, Day, True)

                    EnableButtons()

                    Return True
                End If

            End If
        Next

    End Function

#End Region

#Region "他画面からのアクセス"

    ''' <summary>
    ''' A locked active cell ignores the code; code "8" and code "1" on a cell already at "8" may
    ''' instead hand the row to P_CL and the parent.
    ''' </summary>
    Private Sub SetOyaValueEx(ByVal Value As String)

        Dim ActRowIndex As Integer = _OyaFpSpread.ActiveSheet.ActiveRowIndex
        Dim ActColIndex As Integer = _OyaFpSpread.ActiveSheet.ActiveColumnIndex

        If _OyaFpSpread.ActiveSheet.Cells(ActRowIndex, ActColIndex).Locked Then Exit Sub

        ' Cancel in either dialog leaves the cell unchanged; P_AUTOTYPE 3 falls through to write
        ' the code alone; 1 or 2 calls P_CL with the day of _YMD, 2 setting the last argument
        ' True, then the parent rebuilds the row and the cell is not written here.
        Select Case Value
            Case "8"
                Using objBO_OPTION1 As New F_BO_OPTION1
                    objBO_OPTION1.P_DAY = _YMD

                    If objBO_OPTION1.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
                        Exit Sub
                    Else
                        If Not (objBO_OPTION1.P_AUTOTYPE = 3) Then

                            Dim isAutoSetUnderFlg As Boolean = False
                            If objBO_OPTION1.P_AUTOTYPE = 2 Then
                                isAutoSetUnderFlg = True
                            End If

                            Dim ymdd = CDate(_YMD)

                            P_CL.転入前転出後の設定(_JidoData.JidoId, _OyaForm._MonthVal, ymdd.Day, isAutoSetUnderFlg)

                            _OyaForm.SetSyusekiBoValue(ActRowIndex)

                            EnableButtons()

                            Return

                        End If
                    End If
                End Using

            Case "1"

                Dim nowVal = _OyaFpSpread.ActiveSheet.Cells(ActRowIndex, ActColIndex).Tag.ToString()

                If nowVal = "8" Then
                    Using objBO_OPTION2 As New F_BO_OPTION2
                        objBO_OPTION2.P_DAY = _YMD

                        If objBO_OPTION2.ShowDialog(Me) = Windows.Forms.DialogResult.Cancel Then
                            Exit Sub
                        Else
                            If Not (objBO_OPTION2.P_AUTOTYPE = 3) Then

                                Dim isAutoSetUnderFlg As Boolean = objBO_OPTION2.P_AUTOTYPE = 2
                                Dim ymdd = CDate(_YMD)

                                P_CL.転入前転出後の解除(_JidoData.JidoId, _OyaForm._MonthVal, ymdd.Day, isAutoSetUnderFlg)

                                _OyaForm.SetSyusekiBoValue(ActRowIndex)

                                EnableButtons()

                                Return

                            End If
                        End If
                    End Using

                End If

        End Select

        ' Tag holds the code and the cell value holds its display text; the validating event runs
        ' after both are set.
        _OyaFpSpread.ActiveSheet.Cells(ActRowIndex, ActColIndex).Tag = Value
        _OyaFpSpread.SetValue(ActRowIndex, ActColIndex, _DicInputKigo.Item(Value))
        _OyaFpSpread.DoValidatingEvent()

        EnableButtons()

    End Sub

    ''' <summary>
    ''' Applies one code to the active column from JidoStartRow down, skipping locked cells and
    ''' cells already at "8", and has the parent update each changed row.
    ''' </summary>
    Private Sub SetOyaValueAllEx(ByVal Value As String)

        Dim ActColIndex As Integer = _OyaFpSpread.ActiveSheet.ActiveColumnIndex

        Dim isUpdateData As Boolean = False

        For ActRowIndex As Integer = _JidoStartRow To _OyaFpSpread.ActiveSheet.RowCount - 1

            If _OyaFpSpread.ActiveSheet.Cells(ActRowIndex, ActColIndex).Locked Then Continue For

            Dim nowVal = _OyaFpSpread.ActiveSheet.Cells(ActRowIndex, ActColIndex).Tag.ToString()

            If Not nowVal = "8" Then
                _OyaFpSpread.ActiveSheet.Cells(ActRowIndex, ActColIndex).Tag = Value
                _OyaFpSpread.SetValue(ActRowIndex, ActColIndex, _DicInputKigo.Item(Value))

                _OyaForm.SetSyusekiBoValue(ActRowIndex, ActColIndex)

                isUpdateData = True
            End If
        Next

        If Not isUpdateData Then Exit Sub

    End Sub

    ''' <summary>
    ''' Same resync as an active cell change, with the base refresh in between, all under the flag.
    ''' </summary>
    Public Overloads Sub Refresh()

        Try
            _LoadFlg = True

            ClearJidoInfo()
            MyBase.Refresh()
            Me.Focus()

        Finally
            _LoadFlg = False
        End Try

    End Sub

    ''' <summary>
    ''' Places the pad at a fixed offset, 665 right and 145 down, from the given form's top-left
    ''' corner; Manual is needed for Left and Top to take effect on show.
    ''' </summary>
    Public Overloads Sub SetStartPosition(ByVal objFrm As ComControl.ComHimaFormB)

        Me.StartPosition = FormStartPosition.Manual
        Me.Left = objFrm.Left + 665
        Me.Top = objFrm.Top + 145

    End Sub

#End Region

End Class
