Imports ComClass
Imports ComShare
Imports ComShare.GL.clsGlobal
Imports ComDB

''' <summary>
''' 児童活動: one pupil's records of the term, chosen in the pupil list, on three tabs: 特別活動
''' (activity names and ○, the viewpoint), 出欠 (the attendance figures worked out from the class's
''' registers, and the term's remark) and 行動 (the ○ of the ten items and a remark). The records
''' live in C_CL.L_JD_INFO; the viewpoint and the behaviour remark in D_JIDO_KATSUDO. Everything is
''' saved on a pupil or class change and on close.
''' </summary>
Partial Public Class F_JIDOU_KATSUDO
    Inherits ComControl.ComHimaFormC

    ''' <summary>起動モード: 児童情報 (the default), 通知表 and 指導要録 (their link marks shown).</summary>
    Public Enum 起動モード
        児童情報
        通知表
        指導要録
    End Enum

    Private Const MARU As String = "○"
    Private Const TAB_TOKKATSU As Integer = 0
    Private Const TAB_SYUKETSU As Integer = 1
    Private Const TAB_KOUDOU As Integer = 2

    ''' <summary>The attendance figures: the JD_INFO / JD_INFO_M field of each number box.</summary>
    Private ReadOnly SYU_FIELDS As String() = {"Jnichi", "Teishi", "Kibiki", "YouSyuseki", "Byouki", "Jiko", "Syuseki", "Chikoku", "Soutai"}

    ''' <summary>Viewpoint and behaviour remark of the class's pupils, by term and pupil (D_JIDO_KATSUDO).</summary>
    Private ReadOnly _Katsudo As New Dictionary(Of String, String())
    ''' <summary>The class whose entries _Katsudo holds.</summary>
    Private _KatsudoClassId As String
    ''' <summary>The name a combo held when entered; put back when a name not in its list is left.</summary>
    Private _CmbValue As String
    Private ReadOnly _ImagePreview As New PRJ_Preview.F_ImagePreview

    Public Sub New()
        InitializeComponent()
    End Sub

    Public WriteOnly Property ExecMode() As 起動モード
        Set(ByVal Value As 起動モード)
            _ExecMode = Value
        End Set
    End Property

#Region "起動・表示"

    Protected Overrides Sub ModuleInitialize()
        Select Case _ExecMode
            Case 起動モード.通知表
                Me.SubTitle = "【通知表】"
            Case 起動モード.指導要録
                Me.SubTitle = "【指導要録】"
                Me.キャンセルボタン = True
                Me.キャンセルボタン種類 = キャンセル種類.指導要録
        End Select
        For Each l As Label In {lblLinkTok1, lblLinkTok2, lblLinkTok3, lblLinkTok4, lblLinkTok5, lblLinkSyu1, lblLinkSyu2,
                                lblLinkSyu3, lblLinkSyu4, lblLinkKou1, lblLinkKou2, lblLinkKou3}
            l.Visible = (_ExecMode <> 起動モード.児童情報)
            l.ForeColor = If(_ExecMode = 起動モード.通知表, Color.Red, Color.Blue)
        Next
        For Each l As Label In {Label15, Label14, Label10, Label9, Label8}
            l.Visible = (_ExecMode <> 起動モード.児童情報)
        Next
        cmbSyuseki.Items.AddRange(New Object() {"学期", "月"})
        cmbSyuseki.SelectedIndex = 0
        ControlGaki()
        ControlTab()
    End Sub

    ''' <summary>Fills the pupil list (keeping the shown pupil, else the first) and shows the pupil.</summary>
    Protected Overrides Sub ProcSearch(ByVal Reason As ComControl.ComHimaFormB.画面表示理由, ByVal ParamArray params() As Object)
        If _KatsudoClassId <> G_ClassId Then LoadKatsudo()
        Dim flag As Boolean = _LoadFlag
        _LoadFlag = True
        Dim dt As New DataTable
        dt.Columns.Add("JidoId", GetType(String))
        dt.Columns.Add("Name", GetType(String))
        Dim idx As Integer = 0
        For Each jd As JD_BASE In C_CL.L_JD_BASE.FindList(G_ClassId)
            If jd.JidoId = _JidoId Then idx = dt.Rows.Count
            dt.Rows.Add(jd.JidoId, jd.MeiboNo.ToString().PadLeft(2) & "  " & jd.Name)
        Next
        lstJido.DataSource = Nothing
        lstJido.DisplayMember = "Name"
        lstJido.ValueMember = "JidoId"
        lstJido.DataSource = dt
        lstJido.SelectedIndex = If(dt.Rows.Count = 0, -1, idx)
        _JidoId = If(lstJido.SelectedIndex < 0, String.Empty, CStr(lstJido.SelectedValue))
        _LoadFlag = flag
        ShowJido()
    End Sub

    ''' <summary>The shown pupil's record of the term on the three tabs.</summary>
    Private Sub ShowJido()
        Dim flag As Boolean = _LoadFlag
        _LoadFlag = True
        Dim info As JD_INFO = C_CL.L_JD_INFO.FindData(G_Gaki, _JidoId)
        SetNameCombos(info)
        txtGkatsuM.Text = info.GkatsuM
        txtJkatsuM.Text = info.JkatsuM
        txtCkatsuM.Text = info.CkatsuM
        txtGyojiM.Text = info.GyojiM
        Dim k As ComControl.ComEdit() = KoudouBoxes()
        For i As Integer = 0 To 9
            k(i).Text = CStr(CallByName(info, "Koudou" & (i + 1), CallType.Get))
        Next
        txtBiko.Text = info.Biko
        Dim ex As String() = GetKatsudo(G_Gaki, _JidoId)
        txtTKanten.Text = ex(0)
        txtKoudoubiko.Text = ex(1)
        lblMeyasu.Text = txtTKanten.TextLength.ToString()
        TabControl1.Enabled = (_JidoId <> String.Empty)
        ShowSyuseki()
        _LoadFlag = flag
    End Sub

    ''' <summary>The four activity combos: the teacher's names, with the record's name selected.</summary>
    Private Sub SetNameCombos(ByVal info As JD_INFO, Optional ByVal g As Boolean = True, Optional ByVal j As Boolean = True,
                              Optional ByVal c As Boolean = True, Optional ByVal y As Boolean = True)
        Dim v As String() = Nothing
        Dim d As String() = Nothing
        If g Then
            DBGlobal.G_TC.SetGkatsuCombo(v, d, info.Gkatsu)
            SetNameCombo(cmbGkatsu, v, info.Gkatsu)
        End If
        If j Then
            DBGlobal.G_TC.SetJkatsuCombo(v, d, info.Jkatsu)
            SetNameCombo(cmbJkatsu, v, info.Jkatsu)
        End If
        If c Then
            DBGlobal.G_TC.SetCkatsuCombo(v, d, info.Ckatsu)
            SetNameCombo(cmbCkatsu, v, info.Ckatsu)
        End If
        If y Then
            DBGlobal.G_TC.SetGyojiCombo(v, d, info.Gyoji)
            SetNameCombo(cmbGyoji, v, info.Gyoji)
        End If
    End Sub

    Private Shared Sub SetNameCombo(ByVal cmb As ComboBox, ByVal values As String(), ByVal value As String)
        cmb.Items.Clear()
        cmb.Items.AddRange(values)
        cmb.SelectedItem = value
    End Sub

    Private Function KoudouBoxes() As ComControl.ComEdit()
        Return {txtKoudou1, txtKoudou2, txtKoudou3, txtKoudou4, txtKoudou5, txtKoudou6, txtKoudou7, txtKoudou8, txtKoudou9, txtKoudou10}
    End Function

    ''' <summary>
    ''' The attendance figures of the pupil, worked out from the class's registers: the term's (学期)
    ''' or the sum of the chosen months (月). A pupil absent in the term colours the 出欠 tab.
    ''' </summary>
    Private Sub ShowSyuseki()
        Dim flag As Boolean = _LoadFlag
        _LoadFlag = True
        Dim boxes As ComControl.ComNumber() = {txtJnichi, txtTeishi, txtKibiki, txtYouSyuseki, txtByouki, txtJiko, txtSyuseki, txtChikoku, txtSoutai}
        Dim sums(8) As Integer
        _Syusskei = String.Empty
        lblMonth.Text = String.Empty
        If _JidoId <> String.Empty Then
            C_CL.L_JD_INFO.CalcSyusekiVal(DBGlobal.G_TC, C_CL, G_Gaki, _JidoId)
            Dim term As JD_INFO = C_CL.L_JD_INFO.FindData(G_Gaki, _JidoId)
            If term.Byouki + term.Jiko > 0 Then _Syusskei = "欠席" & (term.Byouki + term.Jiko)
            If cmbSyuseki.SelectedIndex = 1 Then
                If cmbMonth1.SelectedIndex >= 0 AndAlso cmbMonth2.SelectedIndex >= 0 Then
                    For m As Integer = CInt(cmbMonth1.SelectedValue) To CInt(cmbMonth2.SelectedValue)
                        C_CL.L_JD_INFO_M.CalcSyusekiVal(DBGlobal.G_TC, C_CL, m, _JidoId)
                        Dim mon As JD_INFO_M = C_CL.L_JD_INFO_M.FindData(m, _JidoId)
                        For i As Integer = 0 To 8
                            sums(i) += CInt(CallByName(mon, SYU_FIELDS(i), CallType.Get))
                        Next
                    Next
                    lblMonth.Text = cmbMonth1.Text & "～" & cmbMonth2.Text & "の合計"
                End If
            Else
                For i As Integer = 0 To 8
                    sums(i) = CInt(CallByName(term, SYU_FIELDS(i), CallType.Get))
                Next
                lblMonth.Text = cmbGaki.Text & "の合計"
            End If
        End If
        For i As Integer = 0 To 8
            boxes(i).Value = sums(i)
        Next
        TabControl1.Invalidate()
        _LoadFlag = flag
    End Sub

    ''' <summary>The term's months in both month combos (first and last chosen), the term's buttons.</summary>
    Private Sub ControlGaki()
        Dim flag As Boolean = _LoadFlag
        _LoadFlag = True
        DBGlobal.G_TC.SetMonthCombo(cmbMonth1, G_Gaki)
        DBGlobal.G_TC.SetMonthCombo(cmbMonth2, G_Gaki)
        If cmbMonth1.Items.Count > 0 Then
            cmbMonth1.SelectedIndex = 0
            cmbMonth2.SelectedIndex = cmbMonth2.Items.Count - 1
        End If
        cmbMonth1.Enabled = (cmbSyuseki.SelectedIndex = 1)
        cmbMonth2.Enabled = (cmbSyuseki.SelectedIndex = 1)
        btnGakiPaste.Enabled = (PrevGaki() > 0)
        btnMonthPasteGaki.Enabled = (G_Gaki <> 9)
        btnGakiPasteNen.Enabled = (G_Gaki = 9)
        _LoadFlag = flag
    End Sub

    ''' <summary>The term before the shown one; for the year the last term; 0 for none.</summary>
    Private Function PrevGaki() As Integer
        If G_Gaki <> 9 Then Return G_Gaki - 1
        Dim terms As List(Of Integer) = C_TCN.GakiList.FindAll(Function(g) g <> 9)
        Return If(terms.Count = 0, 0, terms.Max())
    End Function

    ''' <summary>The side panels of the shown tab; the 出欠 tab has its own all-pupil buttons.</summary>
    Private Sub ControlTab()
        Dim tab As Integer = TabControl1.SelectedIndex
        ComHimaSubPanel1.Visible = (tab <> TAB_SYUKETSU)
        Panel5.Visible = (tab = TAB_TOKKATSU)
        pnlFontControlMeya.Visible = (tab = TAB_TOKKATSU)
        btnAllInput.Visible = (tab <> TAB_SYUKETSU)
    End Sub

    Private Sub ControlFocus()
        Select Case TabControl1.SelectedIndex
            Case TAB_TOKKATSU : cmbGkatsu.Focus()
            Case TAB_SYUKETSU : txtBiko.Focus()
            Case TAB_KOUDOU : txtKoudou1.Focus()
        End Select
    End Sub

    ''' <summary>The viewpoint as the report card prints it (通知表 only).</summary>
    Private Sub RealPreview(ByVal blnShow As Boolean)
        If _ExecMode <> 起動モード.通知表 Then Exit Sub
        Dim box As New Rectangle(8, 8, 384, 104)
        Dim bmp As New Bitmap(box.Width + 16, box.Height + 16)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            g.DrawRectangle(Pens.Black, box)
            Using fnt As New Font("ＭＳ ゴシック", 10.5F)
                g.DrawString(txtTKanten.Text, fnt, Brushes.Black, box)
            End Using
        End Using
        _ImagePreview.Image = bmp
        If blnShow AndAlso Not _ImagePreview.Visible Then
            _ImagePreview.Location = txtTKanten.PointToScreen(New Point(0, txtTKanten.Height + 8))
            _ImagePreview.Show(Me)
        End If
    End Sub

#End Region

#Region "データ"

    ''' <summary>The shown tabs into the pupil's record of the term (C_CL.L_JD_INFO) and _Katsudo.</summary>
    Private Sub SetJD_INFO()
        If String.IsNullOrEmpty(_JidoId) Then Exit Sub
        Dim info As JD_INFO = C_CL.L_JD_INFO.FindData(G_Gaki, _JidoId)
        info.JidoId = _JidoId
        info.Gaki = G_Gaki
        info.Gkatsu = cmbGkatsu.Text
        info.Jkatsu = cmbJkatsu.Text
        info.Ckatsu = cmbCkatsu.Text
        info.Gyoji = cmbGyoji.Text
        info.GkatsuM = txtGkatsuM.Text
        info.JkatsuM = txtJkatsuM.Text
        info.CkatsuM = txtCkatsuM.Text
        info.GyojiM = txtGyojiM.Text
        Dim k As ComControl.ComEdit() = KoudouBoxes()
        For i As Integer = 0 To 9
            CallByName(info, "Koudou" & (i + 1), CallType.Let, k(i).Text)
        Next
        info.Biko = txtBiko.Text
        C_CL.L_JD_INFO.SetData(info)
        _Katsudo(KatsudoKey(G_Gaki, _JidoId)) = {txtTKanten.Text, txtKoudoubiko.Text}
    End Sub

    ''' <summary>The shown pupil into the class data, then the class's records into the database.</summary>
    Private Function ProcExecute() As Boolean
        SetJD_INFO()
        Try
            DBGlobal.G_DB.Connect()
            Try
                DBGlobal.G_DB.BeginTransaction()
                C_CL.L_JD_INFO.updateD_JIDO_INFO()
                SaveKatsudo()
                DBGlobal.G_DB.Commit()
            Catch ex As Exception
                DBGlobal.G_DB.RollBack()
                Throw
            End Try
        Finally
            DBGlobal.G_DB.DisConnect(True)
        End Try
        Return True
    End Function

    Private Shared Function KatsudoKey(ByVal gaki As Integer, ByVal jidoId As String) As String
        Return gaki & ":" & jidoId
    End Function

    ''' <summary>Viewpoint and behaviour remark of the pupil in the term ("" when none).</summary>
    Private Function GetKatsudo(ByVal gaki As Integer, ByVal jidoId As String) As String()
        Dim s As String() = Nothing
        Return If(_Katsudo.TryGetValue(KatsudoKey(gaki, jidoId), s), s, {String.Empty, String.Empty})
    End Function

    ''' <summary>Reads the class's viewpoints and behaviour remarks (every term).</summary>
    Private Sub LoadKatsudo()
        _Katsudo.Clear()
        _KatsudoClassId = G_ClassId
        DBGlobal.G_DB.Connect()
        Try
            Using dt As DataTable = DBGlobal.G_DB.Fill("SELECT JidoId, Gaki, TKanten, KoudouBiko FROM D_JIDO_KATSUDO WHERE JidoId IN (SELECT JidoId FROM M_JIDO WHERE ClassId = @p0)", G_ClassId)
                For Each dr As DataRow In dt.Rows
                    _Katsudo(KatsudoKey(CInt(dr("Gaki")), CStr(dr("JidoId")))) = {CStr(dr("TKanten")), CStr(dr("KoudouBiko"))}
                Next
            End Using
        Finally
            DBGlobal.G_DB.DisConnect(True)
        End Try
    End Sub

    ''' <summary>Writes _Katsudo over the class's rows of D_JIDO_KATSUDO (in the caller's transaction).</summary>
    Private Sub SaveKatsudo()
        DBGlobal.G_DB.Execute("DELETE FROM D_JIDO_KATSUDO WHERE JidoId IN (SELECT JidoId FROM M_JIDO WHERE ClassId = @p0)", False, _KatsudoClassId)
        For Each kv As KeyValuePair(Of String, String()) In _Katsudo
            Dim key As String() = kv.Key.Split(":"c)
            DBGlobal.G_DB.Execute("INSERT INTO D_JIDO_KATSUDO (JidoId, Gaki, TKanten, KoudouBiko) VALUES (@p0, @p1, @p2, @p3)",
                                  False, key(1), CInt(key(0)), kv.Value(0), kv.Value(1))
        Next
    End Sub

    ''' <summary>The remark src added on a new line under dst.</summary>
    Private Shared Function PasteBko(ByVal dst As String, ByVal src As String) As String
        If String.IsNullOrEmpty(src) Then Return dst
        If String.IsNullOrEmpty(dst) Then Return src
        Return dst & vbCrLf & src
    End Function

    ''' <summary>
    ''' Saves, opens the class screen as a dialog over the same class and term, then reads the
    ''' class again, so what was entered there shows here.
    ''' </summary>
    Private Sub OpenClassScreen(ByVal frm As ComControl.ComHimaFormC)
        _ImagePreview.Hide()
        ProcExecute()
        Dim classId As String = G_ClassId
        Dim gaki As Integer = G_Gaki
        Using frm
            frm.ShowDialog(Me)
        End Using
        G_ClassId = classId
        G_Gaki = gaki
        DBGlobal.G_DB.Connect()
        Try
            C_CL.LoadData(G_TeacherId, G_ClassId, MenuNo)
            G_Nen = C_CL.D_CL_INFO.Nen
        Finally
            DBGlobal.G_DB.DisConnect(True)
        End Try
        LoadKatsudo()
        ProcSearch(画面表示理由.初期表示)
    End Sub

#End Region

#Region "フレーム"

    Protected Overrides Function OnPreClassDataReload() As Boolean
        Return ProcExecute()
    End Function

    Protected Overrides Sub OnPostClassDataReload()
        _JidoId = String.Empty
    End Sub

    Protected Overrides Function OnPreGakiChanged() As Boolean
        SetJD_INFO()
        Return True
    End Function

    Protected Overrides Sub OnPostGakiChanged()
        ControlGaki()
    End Sub

    Protected Overrides Sub OnEnterClass()
        _ImagePreview.Hide()
    End Sub

    Protected Overrides Sub OnEnterGaki()
        _ImagePreview.Hide()
    End Sub

    Protected Overrides Function OnCloseButton() As Boolean
        _ImagePreview.Hide()
        Return ProcExecute()
    End Function

#End Region

#Region "コントロールイベント"

    ''' <summary>Saves the shown pupil and shows the chosen one.</summary>
    Private Sub lstJido_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lstJido.SelectedIndexChanged
        If _LoadFlag OrElse lstJido.SelectedIndex < 0 Then Exit Sub
        Dim id As String = CStr(lstJido.SelectedValue)
        If id = _JidoId Then Exit Sub
        _ImagePreview.Hide()
        ProcExecute()
        _JidoId = id
        AllClearUndoRedo()
        ShowJido()
    End Sub

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TabControl1.SelectedIndexChanged
        SetJD_INFO()
        AllClearUndoRedo()
        ControlTab()
        _ImagePreview.Hide()
        ControlFocus()
    End Sub

    ''' <summary>The tabs, the selected one light; 出欠 in red with the days when the pupil was absent.</summary>
    Private Sub TabControl1_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles TabControl1.DrawItem
        Dim tc As TabControl = CType(sender, TabControl)
        Dim title As String = tc.TabPages(e.Index).Text
        Dim bs As Brush = If((e.State And DrawItemState.Selected) = DrawItemState.Selected, New SolidBrush(Color.FromArgb(250, 250, 240)), Brushes.Gainsboro)
        If e.Index = TAB_SYUKETSU AndAlso _Syusskei <> String.Empty Then
            bs = b
            title &= "（" & _Syusskei & "）"
        End If
        Dim sf As New StringFormat()
        sf.Alignment = StringAlignment.Center
        sf.LineAlignment = StringAlignment.Center
        e.Graphics.FillRectangle(bs, e.Bounds)
        e.Graphics.DrawString(title, e.Font, Brushes.Black, e.Bounds, sf)
        sf.Dispose()
        If bs IsNot b AndAlso bs IsNot Brushes.Gainsboro Then bs.Dispose()
    End Sub

    ''' <summary>前学期の貼り付け: the ticked activities (name and ○) of the previous term, for this pupil.</summary>
    Private Sub btnGakiPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGakiPaste.Click
        _ImagePreview.Hide()
        Dim rc As DialogResult
        Dim g, j, c, y As Boolean
        Using dlg As New F_KATSUDO_PASTE
            dlg.AllJido = False
            rc = dlg.ShowDialog(Me)
            g = dlg.Gkatsu
            j = dlg.Jkatsu
            c = dlg.Ckatsu
            y = dlg.Gyoji
        End Using
        If rc <> DialogResult.OK Then Exit Sub
        AllClearUndoRedo()
        Dim src As JD_INFO = C_CL.L_JD_INFO.FindData(PrevGaki(), _JidoId)
        SetNameCombos(src, g, j, c, y)
        If g Then txtGkatsuM.Text = src.GkatsuM
        If j Then txtJkatsuM.Text = src.JkatsuM
        If c Then txtCkatsuM.Text = src.CkatsuM
        If y Then txtGyojiM.Text = src.GyojiM
        SetJD_INFO()
    End Sub

    ''' <summary>活動名の編集: the teacher's activity names (F_AyumiCmbList); on OK saved, the lists built again.</summary>
    Private Sub btnKatsuEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnKatsuEdit.Click
        _ImagePreview.Hide()
        SetJD_INFO()
        Using frm As New F_AyumiCmbList
            frm.exlkumi = C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組"
            If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        End Using
        ShowJido()
    End Sub

    ''' <summary>全員の出欠: the monthly attendance of the class (F_SYUKETSU_M).</summary>
    Private Sub btnAllSyuseki_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAllSyuseki.Click
        Dim frm As New F_SYUKETSU_M
        frm.ExecMode = CType(_ExecMode, F_SYUKETSU_M.起動モード)
        OpenClassScreen(frm)
    End Sub

    ''' <summary>全員の備考: the term's attendance remarks of the class (F_SYUKETSU_SUM, remarks shown).</summary>
    Private Sub btnAllBiko_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAllBiko.Click
        Dim frm As New F_SYUKETSU_SUM
        frm.ExecMode = CType(_ExecMode, F_SYUKETSU_SUM.起動モード)
        frm.DispMode = F_SYUKETSU_SUM.表示モード.備考
        OpenClassScreen(frm)
    End Sub

    ''' <summary>全員の入力: the class screen of the shown tab, 特別活動 (F_AYUMI_SOUGOU) or 行動 (F_JIDOU_KATSUDOI).</summary>
    Private Sub btnAllInput_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAllInput.Click
        If TabControl1.SelectedIndex = TAB_KOUDOU Then
            Dim frm As New F_JIDOU_KATSUDOI
            frm.ExecMode = CType(_ExecMode, F_JIDOU_KATSUDOI.起動モード)
            OpenClassScreen(frm)
        Else
            Dim frm As New F_AYUMI_SOUGOU
            frm.ExecMode = CType(_ExecMode, F_AYUMI_SOUGOU.起動モード)
            OpenClassScreen(frm)
        End If
    End Sub

    ''' <summary>The month remarks of the term, each headed by its month, added to the term's remark.</summary>
    Private Sub btnMonthPasteGaki_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnMonthPasteGaki.Click
        If _JidoId = String.Empty Then Exit Sub
        Dim biko As String = txtBiko.Text
        For Each month As Integer In C_TCN.MonthDictionary(G_Gaki)
            Dim src As JD_INFO_M = C_CL.L_JD_INFO_M.FindData(clsUtil.GetMonthVal(month), _JidoId)
            If src.Biko <> String.Empty Then
                biko = PasteBko(biko, String.Concat(month.ToString().Select(Function(ch) ChrW(AscW(ch) + &HFEE0))) & "月：" & src.Biko)
            End If
        Next
        txtBiko.Text = biko
        SetJD_INFO()
    End Sub

    ''' <summary>The remarks of terms 1-3 added to the year's remark.</summary>
    Private Sub btnGakiPasteNen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGakiPasteNen.Click
        If _JidoId = String.Empty Then Exit Sub
        SetJD_INFO()
        Dim dst As JD_INFO = C_CL.L_JD_INFO.FindData(9, _JidoId)
        dst.JidoId = _JidoId
        dst.Gaki = 9
        For Each gaki As Integer In C_TCN.GakiList
            If gaki <> 9 Then dst.Biko = PasteBko(dst.Biko, C_CL.L_JD_INFO.FindData(gaki, _JidoId).Biko)
        Next
        C_CL.L_JD_INFO.SetData(dst)
        If G_Gaki = 9 Then txtBiko.Text = dst.Biko
    End Sub

    Private Sub cmbKatsu_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles cmbGkatsu.Enter, cmbJkatsu.Enter, cmbCkatsu.Enter, cmbGyoji.Enter
        _ImagePreview.Hide()
        _CmbValue = CType(sender, ComboBox).Text
    End Sub

    ''' <summary>A name not in the list is refused (the previous one comes back); the name is stored.</summary>
    Private Sub cmbKatsu_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles cmbGkatsu.Leave, cmbJkatsu.Leave, cmbCkatsu.Leave, cmbGyoji.Leave
        Dim cmb As ComboBox = CType(sender, ComboBox)
        If Not cmb.Items.Contains(cmb.Text) Then cmb.Text = _CmbValue
        SetJD_INFO()
    End Sub

    Private Sub cmbMonth_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbMonth1.SelectedIndexChanged, cmbMonth2.SelectedIndexChanged
        If _LoadFlag Then Exit Sub
        ShowSyuseki()
    End Sub

    ''' <summary>学期 shows the term's figures, 月 the sum of the chosen months.</summary>
    Private Sub cmbSyuseki_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbSyuseki.SelectedIndexChanged
        If _LoadFlag Then Exit Sub
        cmbMonth1.Enabled = (cmbSyuseki.SelectedIndex = 1)
        cmbMonth2.Enabled = (cmbSyuseki.SelectedIndex = 1)
        ShowSyuseki()
    End Sub

    Private Sub txtKatsuM_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtGkatsuM.Enter, txtJkatsuM.Enter, txtCkatsuM.Enter, txtGyojiM.Enter
        _ImagePreview.Hide()
        CType(sender, Control).ImeMode = ImeMode.Disable
    End Sub

    Private Sub txtKatsuM_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtGkatsuM.KeyDown, txtJkatsuM.KeyDown, txtCkatsuM.KeyDown, txtGyojiM.KeyDown
        MarkKey(CType(sender, TextBox), e, False)
    End Sub

    Private Sub txtKoudou_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtKoudou1.KeyDown, txtKoudou2.KeyDown, txtKoudou3.KeyDown,
            txtKoudou4.KeyDown, txtKoudou5.KeyDown, txtKoudou6.KeyDown, txtKoudou7.KeyDown, txtKoudou8.KeyDown, txtKoudou9.KeyDown, txtKoudou10.KeyDown
        MarkKey(CType(sender, TextBox), e, True)
    End Sub

    ''' <summary>
    ''' A ○ box: Z puts ○ (takes it off again when prmToggle) and moves on, Delete and Backspace
    ''' clear it, the moving keys pass, any other key is refused.
    ''' </summary>
    Private Sub MarkKey(ByVal txt As TextBox, ByVal e As KeyEventArgs, ByVal prmToggle As Boolean)
        Select Case e.KeyCode
            Case Keys.Z
                If e.Modifiers = Keys.None Then
                    txt.Text = If(prmToggle AndAlso txt.Text = MARU, String.Empty, MARU)
                    SelectNextControl(txt, True, True, True, True)
                End If
            Case Keys.Delete, Keys.Back
                txt.Text = String.Empty
            Case Keys.Enter, Keys.Tab, Keys.Left, Keys.Right, Keys.Up, Keys.Down
                Exit Sub
        End Select
        e.SuppressKeyPress = True
    End Sub

    ''' <summary>The viewpoint: Japanese input on, the count and (通知表) the preview shown.</summary>
    Private Sub txtTKanten_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles txtTKanten.Enter
        txtTKanten.ImeMode = ImeMode.Hiragana
        lblMeyasu.Text = txtTKanten.TextLength.ToString()
        RealPreview(True)
    End Sub

    Private Sub txtTKanten_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtTKanten.TextChanged
        If _LoadFlag Then Exit Sub
        lblMeyasu.Text = txtTKanten.TextLength.ToString()
        If _ImagePreview.Visible Then RealPreview(False)
    End Sub

#End Region

End Class
