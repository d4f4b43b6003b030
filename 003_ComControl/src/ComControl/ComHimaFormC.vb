Imports ComShare.GL
Imports ComDB

Namespace ComControl

    ''' <summary>
    ''' The base of the main screens. Under the title bar (class selector, cancel and close
    ''' buttons) lies pnlBase: a frame row (term combo, print and Excel buttons), pnlFill for the
    ''' screen's grids and pnlRight for its side panels.
    ''' At start it runs PreInitialDataClass, builds C_TCN and C_CL for G_ClassId unless a caller
    ''' handed them in, fills the selectors, runs ModuleInitialize and ProcSearch(起動時).
    ''' A term or class change asks the Pre hook first (False keeps the old one), then sets
    ''' G_Gaki or reloads the class, calls the Post hook and ProcSearch(初期表示).
    ''' </summary>
    Public Class ComHimaFormC
        Inherits ComHimaFormB

        Protected Friend WithEvents pnlBase As New Panel()
        Protected Friend WithEvents pnlFill As New Panel()
        Protected Friend WithEvents pnlRight As New ComHimaSubPanel()
        Protected Friend WithEvents pnlUndoRedo As New Panel()
        Protected Friend WithEvents cmbClass, cmbGaki, cmbKumi, cmbNen, cmbNendo, cmbSubject As New ComClassicComboBox()
        Protected Friend WithEvents btnPrint, btnExcel, btnCancel, btnClose, btnTenkey As New ComHimaButton()
        Protected Friend WithEvents picSubject1, picSubject2, picSubject3, picSubject4, picSubject5,
                                    picSubject6, picSubject7, picSubject8, picSubject9 As New PictureBox()
        Private WithEvents btnSyoken As New ComHimaButton()

        ''' <summary>True while the screen loads or refills its selectors; change handlers skip then.</summary>
        Protected _LoadFlag As Boolean

        Private _キャンセルボタン As Boolean
        Private _所見一覧出力ボタン As Boolean
        Private _キャンセル種類 As キャンセル種類
        Private _戻るボタン As クローズ種類
        Private _学期コンボ種類 As 学期種類 = 学期種類.学期CMB_通常
        Private _Closing As Boolean
        Private _フレームモード As フレームモード

        ''' <summary>All data of the current class; built at start unless a caller sets it.</summary>
        Public Property C_CL As ComClass.CL
        ''' <summary>Term calendar of the current class; built at start unless a caller sets it.</summary>
        Public Property C_TCN As ComTeacher.TCN
        ''' <summary>Menu the screen belongs to; passed to C_CL.LoadData.</summary>
        Public Property MenuNo As ComShare.CS.clsCst.メニューNO

        Public Property IsSubDialog As Boolean
        Public Property UNDOREDO使用 As Boolean
        Public Property UNDOREDO対象コンボ As ComboBox
        Public Property UNDOREDO対象コンボ2 As ComboBox
        Public Property 全校年度コンボ使用 As Boolean
        Public Property 教科コンボ使用 As Boolean
        Public Property 教科フレーム As 教科フレーム種類
        Public Property 印刷ボタン As 印刷種類

        Public Sub New()
            pnlBase.SetBounds(0, 48, 1140, 642)
            pnlBase.Dock = DockStyle.Fill
            pnlFill.SetBounds(8, 48, 878, 584)
            pnlFill.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
            pnlRight.SetBounds(918, 48, 214, 584)
            pnlRight.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Right
            pnlUndoRedo.SetBounds(932, 65, 190, 40)
            pnlUndoRedo.Visible = False
            cmbGaki.SetBounds(12, 10, 130, 24)
            cmbGaki.DropDownStyle = ComboBoxStyle.DropDownList
            For Each c As Control In New Control() {cmbKumi, cmbNen, cmbNendo, cmbSubject, btnTenkey,
                                                    picSubject1, picSubject2, picSubject3, picSubject4, picSubject5,
                                                    picSubject6, picSubject7, picSubject8, picSubject9}
                c.Visible = False
            Next
            cmbSubject.Location = New Point(168, 7)
            btnSyoken.ImageName = "所見一覧"
            btnSyoken.Visible = False
            btnSyoken.Location = New Point(283, 7)
            btnTenkey.ImageName = "テンキー"
            btnPrint.ImageName = "印刷"
            btnPrint.SetBounds(918, 7, 104, 33)
            btnPrint.Anchor = AnchorStyles.Top Or AnchorStyles.Right
            btnExcel.ImageName = "Excel出力"
            btnExcel.SetBounds(1028, 7, 104, 33)
            btnExcel.Anchor = AnchorStyles.Top Or AnchorStyles.Right
            pnlBase.Controls.AddRange(New Control() {cmbGaki, cmbSubject, cmbNendo, cmbNen, cmbKumi, btnTenkey, btnSyoken,
                                                     btnPrint, btnExcel, picSubject1, picSubject2, picSubject3, picSubject4,
                                                     picSubject5, picSubject6, picSubject7, picSubject8, picSubject9,
                                                     pnlUndoRedo, pnlFill, pnlRight})
            cmbClass.SetBounds(560, 12, 150, 24)
            cmbClass.DropDownStyle = ComboBoxStyle.DropDownList
            btnCancel.SetBounds(880, 8, 120, 33)
            btnCancel.Anchor = AnchorStyles.Top Or AnchorStyles.Right
            btnClose.SetBounds(1010, 8, 120, 33)
            btnClose.Anchor = AnchorStyles.Top Or AnchorStyles.Right
            pnlTitle.Controls.AddRange(New Control() {cmbClass, btnCancel, btnClose})
            Controls.Add(pnlBase)
            pnlBase.BringToFront()
            キャンセルボタン = False
            キャンセルボタン種類 = キャンセル種類.戻る
            戻るボタン = クローズ種類.戻る
        End Sub

#Region "Hooks"
        ''' <summary>Shows the data. Runs with 起動時 at start and 初期表示 after a term or class change.</summary>
        Protected Overridable Sub ProcSearch(ByVal Reason As 画面表示理由, ByVal ParamArray params() As Object)
        End Sub
        ''' <summary>モジュール別初期処理: after C_CL and C_TCN exist, before ProcSearch(起動時).</summary>
        Protected Overridable Sub ModuleInitialize()
        End Sub
        ''' <summary>データクラス生成前の処理: before C_CL and C_TCN are built.</summary>
        Protected Overridable Sub PreInitialDataClass()
        End Sub
        ''' <summary>The close button: True closes the screen.</summary>
        Protected Overridable Function OnCloseButton() As Boolean
            Return True
        End Function
        Protected Overridable Sub OnPrintButton()
        End Sub
        Protected Overridable Sub OnExcelButton()
        End Sub
        ''' <summary>The 所見一覧 button (shown when 所見一覧出力ボタン is True).</summary>
        Protected Overridable Sub OnSyokenButton()
        End Sub
        ''' <summary>Before the class changes: False keeps the current class.</summary>
        Protected Overridable Function OnPreClassDataReload() As Boolean
            Return True
        End Function
        ''' <summary>ClassDataの変更後に通知されます.</summary>
        Protected Overridable Sub OnPostClassDataReload()
        End Sub
        ''' <summary>Gakiを変更する前に通知されます (G_Gaki still holds the old term): False keeps it.</summary>
        Protected Overridable Function OnPreGakiChanged() As Boolean
            Return True
        End Function
        Protected Overridable Sub OnPostGakiChanged()
        End Sub
        ''' <summary>クラスがCTL_CLASSにエンターする時.</summary>
        Protected Overridable Sub OnEnterClass()
        End Sub
        ''' <summary>学期コントロールがエンター.</summary>
        Protected Overridable Sub OnEnterGaki()
        End Sub
#End Region

#Region "Frame settings"
        ''' <summary>Shows the cancel button.</summary>
        Public Property キャンセルボタン As Boolean
            Get
                Return _キャンセルボタン
            End Get
            Set(value As Boolean)
                _キャンセルボタン = value
                btnCancel.Visible = value
            End Set
        End Property

        Public Property キャンセルボタン種類 As キャンセル種類
            Get
                Return _キャンセル種類
            End Get
            Set(value As キャンセル種類)
                _キャンセル種類 = value
                btnCancel.Caption = If(value = キャンセル種類.単押し終了, "キャンセル", If(value = キャンセル種類.印刷, "印刷へ戻る",
                                     If(value = キャンセル種類.指導要録, "指導要録へ戻る", "戻る")))
            End Set
        End Property

        ''' <summary>Caption of the close button (3: 終了, when the screen is the menu's).</summary>
        Public Property 戻るボタン As クローズ種類
            Get
                Return _戻るボタン
            End Get
            Set(value As クローズ種類)
                _戻るボタン = value
                btnClose.Caption = If(value = クローズ種類.終了, "終了", If(value = クローズ種類.閉じる, "閉じる", If(value = クローズ種類.中止, "中止", "戻る")))
            End Set
        End Property

        ''' <summary>Which terms the term combo offers (なし: no term combo).</summary>
        Public Property 学期コンボ種類 As 学期種類
            Get
                Return _学期コンボ種類
            End Get
            Set(value As 学期種類)
                _学期コンボ種類 = value
            End Set
        End Property

        ''' <summary>Shows the 所見一覧 button.</summary>
        Public Property 所見一覧出力ボタン As Boolean
            Get
                Return _所見一覧出力ボタン
            End Get
            Set(value As Boolean)
                _所見一覧出力ボタン = value
                btnSyoken.Visible = value
            End Set
        End Property

        Public Property UseMaximumButton As Boolean
            Get
                Return MaximizeBox
            End Get
            Set(value As Boolean)
                MaximizeBox = value
            End Set
        End Property

        Public Sub SetExecModeFrame(ByVal mode As フレームモード)
            _フレームモード = mode
        End Sub

        ''' <summary>Places the 所見一覧 button in the frame row.</summary>
        Public Sub MoveSyokenButton(ByVal p As Point)
            btnSyoken.Location = p
        End Sub

        ''' <summary>Clears the undo/redo history of every grid on the screen.</summary>
        Public Sub AllClearUndoRedo()
            ClearUndoRedo(Me)
        End Sub

        Private Shared Sub ClearUndoRedo(parent As Control)
            For Each c As Control In parent.Controls
                If TypeOf c Is ComSpread.ComSpread Then CType(c, ComSpread.ComSpread).AllClearUndoRedo()
                ClearUndoRedo(c)
            Next
        End Sub

#End Region

#Region "Start"
        Protected Overrides Sub OnLoad(e As EventArgs)
            _LoadFlag = True
            Try
                PreInitialDataClass()
                DBGlobal.G_DB.Connect()
                Try
                    If C_TCN Is Nothing Then C_TCN = New ComTeacher.TCN(DBGlobal.G_DB, G_ClassId)
                    If C_CL Is Nothing Then
                        C_CL = New ComClass.CL()
                        C_CL.LoadData(G_TeacherId, G_ClassId, MenuNo)
                        G_Nen = C_CL.D_CL_INFO.Nen
                    End If
                    SetClassCombo()
                Finally
                    DBGlobal.G_DB.DisConnect(True)
                End Try
                SetGakiCombo()
                ModuleInitialize()
                ProcSearch(画面表示理由.起動時)
                AllClearUndoRedo()
            Finally
                _LoadFlag = False
            End Try
            MyBase.OnLoad(e)
        End Sub

        ''' <summary>
        ''' The teacher's classes, value ClassId, text "N年K組" from M_CLASS; the current class
        ''' selected. Needs the connection open.
        ''' </summary>
        Private Sub SetClassCombo()
            Dim dt As New DataTable
            dt.Columns.Add("Value", GetType(String))
            dt.Columns.Add("Text", GetType(String))
            For Each cls In DBGlobal.G_TC.L_TC_CLASS.LIST
                Using info As DataTable = DBGlobal.G_DB.Fill("SELECT Nen, Kumi FROM M_CLASS WHERE ClassId = @p0", cls.ClassId)
                    dt.Rows.Add(cls.ClassId, If(info.Rows.Count = 0, cls.ClassId, info.Rows(0)("Nen") & "年" & info.Rows(0)("Kumi") & "組"))
                End Using
            Next
            cmbClass.DisplayMember = "Text"
            cmbClass.ValueMember = "Value"
            cmbClass.DataSource = dt
            cmbClass.SelectedValue = G_ClassId
        End Sub

        ''' <summary>The terms of the teacher's term system, and the year (9) unless 学期６.</summary>
        Private Sub SetGakiCombo()
            cmbGaki.Visible = (学期コンボ種類 <> 学期種類.なし)
            If 学期コンボ種類 = 学期種類.なし Then Return
            DBGlobal.G_TC.SetGakiCombo(cmbGaki)
            Dim dt As DataTable = CType(cmbGaki.DataSource, DataTable)
            If 学期コンボ種類 <> 学期種類.学期６ Then dt.Rows.Add(9, DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, 9).NmGaki)
            cmbGaki.SelectedValue = G_Gaki
            If cmbGaki.SelectedIndex < 0 AndAlso dt.Rows.Count > 0 Then
                cmbGaki.SelectedIndex = 0
                G_Gaki = CInt(cmbGaki.SelectedValue)
            End If
        End Sub
#End Region

#Region "Term and class change"
        Private Sub cmbGaki_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbGaki.SelectedIndexChanged
            If _LoadFlag OrElse cmbGaki.SelectedIndex < 0 Then Return
            Dim gaki As Integer = CInt(cmbGaki.SelectedValue)
            If gaki = G_Gaki Then Return
            If Not OnPreGakiChanged() Then
                SelectQuietly(cmbGaki, G_Gaki)
                Return
            End If
            G_Gaki = gaki
            OnPostGakiChanged()
            ProcSearch(画面表示理由.初期表示)
            AllClearUndoRedo()
        End Sub

        Private Sub cmbClass_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbClass.SelectedIndexChanged
            If _LoadFlag OrElse cmbClass.SelectedIndex < 0 Then Return
            Dim classId As String = CStr(cmbClass.SelectedValue)
            If classId = G_ClassId Then Return
            If Not OnPreClassDataReload() Then
                SelectQuietly(cmbClass, G_ClassId)
                Return
            End If
            G_ClassId = classId
            DBGlobal.G_DB.Connect()
            Try
                C_TCN = New ComTeacher.TCN(DBGlobal.G_DB, G_ClassId)
                C_CL.LoadData(G_TeacherId, G_ClassId, MenuNo)
                G_Nen = C_CL.D_CL_INFO.Nen
            Finally
                DBGlobal.G_DB.DisConnect(True)
            End Try
            OnPostClassDataReload()
            ProcSearch(画面表示理由.初期表示)
            AllClearUndoRedo()
        End Sub

        Private Sub SelectQuietly(cmb As ComboBox, value As Object)
            Dim flag As Boolean = _LoadFlag
            _LoadFlag = True
            cmb.SelectedValue = value
            _LoadFlag = flag
        End Sub

        Private Sub cmbClass_Enter(sender As Object, e As EventArgs) Handles cmbClass.Enter
            OnEnterClass()
        End Sub

        Private Sub cmbGaki_Enter(sender As Object, e As EventArgs) Handles cmbGaki.Enter
            OnEnterGaki()
        End Sub
#End Region

#Region "Buttons"
        Private Sub btnPrint_Click(sender As Object, e As EventArgs) Handles btnPrint.Click
            OnPrintButton()
        End Sub

        Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
            OnExcelButton()
        End Sub

        Private Sub btnSyoken_Click(sender As Object, e As EventArgs) Handles btnSyoken.Click
            OnSyokenButton()
        End Sub

        Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
            If Not OnCloseButton() Then Return
            _Closing = True
            Close()
        End Sub

        ''' <summary>Leaves without the close check.</summary>
        Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
            _Closing = True
            DialogResult = DialogResult.Cancel
            Close()
        End Sub

        ''' <summary>Closing the window runs the same check as the close button.</summary>
        Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
            If e.CloseReason = CloseReason.UserClosing AndAlso Not _Closing Then e.Cancel = Not OnCloseButton()
            _Closing = False
            MyBase.OnFormClosing(e)
        End Sub
#End Region

    End Class

End Namespace
