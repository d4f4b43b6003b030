' Event handlers and caller-set state for an attendance summary form that shows either an
' attendance-totals grid or a remarks grid, chosen by DispMode. Before printing, Excel export, a
' term change, a display switch or a paste, the handlers call SetJD_INFO so grid edits are written
' to the JD_INFO records first; reloads then go through ProcSearch or the base class's reload
' hooks. Many handlers hide the shared image preview form when focus enters a control. The
' month-paste button combines each month's remarks from JD_INFO_M into the current term's JD_INFO
' records and then redisplays.
Imports PRJ_Sido.ClsControlGakkouJyouhou
Imports PRJ_Gyoujiyotei
Imports ComClass
Imports ComShare.MS
Imports ComShare.GL
Imports ComSpread

Partial Public Class F_SYUKETSU_SUM
    Inherits ComControl.ComHimaFormC

#Region " Windows フォーム デザイナで必要です。 "

#End Region

#Region " メンバー変数 "

    ''' <summary>
    ''' Launch context set by the caller; in this file only 通知表 changes behaviour: it syncs the term
    ''' with other report forms, applies the preview checkbox and relabels the font checkbox.
    ''' </summary>
    Public Enum 起動モード
        児童情報
        通知表
        指導要録
        行事予定作成
    End Enum
    ''' <summary>
    ''' Defaults to 児童情報, so 通知表-only behaviour stays off unless the caller sets ExecMode.
    ''' </summary>
    Private _ExecMode As 起動モード = 起動モード.児童情報

    ''' <summary>
    ''' Write-only from outside; code in this file reads the mode through _ExecMode.
    ''' </summary>
    Public WriteOnly Property ExecMode As 起動モード
        Set(ByVal value As 起動モード)
            _ExecMode = value
        End Set
    End Property

    ''' <summary>
    ''' In 通知表 mode this is set from the preview checkbox before ControlCheckImagePreview runs.
    ''' </summary>
    Private _Preview As Boolean = False
    Public Property Preview As Boolean
        Get
            Return _Preview
        End Get
        Set(ByVal value As Boolean)
            _Preview = value
        End Set
    End Property

    Private _PreviewMove As Boolean = False
    Public Property PreviewMove As Boolean
        Get
            Return _PreviewMove
        End Get
        Set(ByVal value As Boolean)
            _PreviewMove = value
        End Set
    End Property

    Private _PreviewX As Decimal = 0
    Public Property PreviewX As Decimal
        Get
            Return _PreviewX
        End Get
        Set(ByVal value As Decimal)
            _PreviewX = value
        End Set
    End Property

    Private _PreviewY As Decimal = 0
    Public Property PreviewY As Decimal
        Get
            Return _PreviewY
        End Get
        Set(ByVal value As Decimal)
            _PreviewY = value
        End Set
    End Property

    Private _ClassReload As Boolean = False
    Public Property ClassReload As Boolean
        Get
            Return _ClassReload
        End Get
        Set(ByVal value As Boolean)
            _ClassReload = value
        End Set
    End Property

    ''' <summary>
    ''' Selects which grid and controls ControlDisp shows.
    ''' </summary>
    Public Enum 表示モード
        出欠
        備考
    End Enum
    ''' <summary>
    ''' Starts as 出欠 and is then kept in step with rdbDisp1 (出欠) and rdbDisp2 (備考) by
    ''' rdbDisp_CheckedChanged.
    ''' </summary>
    Private _DispMode As 表示モード = 表示モード.出欠
    Public Property DispMode As 表示モード
        Get
            Return _DispMode
        End Get
        Set(ByVal value As 表示モード)
            _DispMode = value
        End Set
    End Property

    ''' <summary>
    ''' A single preview instance is created with the form and reused; the handlers here only call
    ''' Hide on it.
    ''' </summary>
    Private _ImagePreview As PRJ_Preview.F_ImagePreview = New PRJ_Preview.F_ImagePreview

    ''' <summary>
    ''' 処理日付を保持するカラム番号
    ''' </summary>
    ''' <remarks></remarks>
    Private _OutPutDateCol As Integer = 1
    Private XlsCreator1 As New ComControl.ComExcel

    Private EXL_TMP_FILE As String = "出欠簿備考.xlsx"
#End Region

#Region " 定数宣言 "

    'スプレッド列定数（出欠）

    Private ROW_Title1 As Integer = 0                                                               ' シートの1行目
    ''' <summary>
    ''' With two title rows (0 and 1), data rows in the remarks grid start at index 2, as the clear
    ''' loop assumes.
    ''' </summary>
    Private ROW_Title2 As Integer = 1                                                               ' シートの2行目

    Private COL_MeiboNo As Integer = 0                                                              ' 名簿番号
    ''' <summary>
    ''' In the remarks grid, this column's cell Tag holds the child ID that the month paste reads.
    ''' </summary>
    Private COL_JidoNm As Integer = 1                                                               ' 児童名

    ''' <summary>
    ''' Attendance-grid total columns run from 1 to 10.
    ''' </summary>
    Private COL_Jnichi As Integer = 1                                                               ' 実日数
    Private COL_Teishi As Integer = 2                                                               ' 停止期間
    Private COL_Kibiki As Integer = 3                                                               ' 忌引
    Private COL_YouSyuseki As Integer = 4                                                           ' 要出席
    Private COL_Kesseki As Integer = 5                                                              ' 欠席
    Private COL_Byouki As Integer = 6                                                               ' 病気
    Private COL_Jiko As Integer = 7                                                                 ' 事故
    Private COL_Syuseki As Integer = 8                                                              ' 出席
    Private COL_Chikoku As Integer = 9                                                              ' 遅刻
    Private COL_Soutai As Integer = 10                                                              ' 早退
    ''' <summary>
    ''' Equals the index of the last total column, so the totals cover columns 1 through 10.
    ''' </summary>
    Private COL_SUM_CNT As Integer = 10                                                             ' 集計カラム数

    'スプレッド列定数（備考）
    Private COL_B_Jnichi As Integer = 2                                                             ' 実日数
    ''' <summary>
    ''' In the remarks grid each total sits one column further right than in the attendance grid
    ''' (for example 実日数 moves from 1 to 2), and the remarks text is in column 12.
    ''' </summary>
    Private COL_B_Teishi As Integer = 3                                                             ' 停止期間
    Private COL_B_Kibiki As Integer = 4                                                             ' 忌引
    Private COL_B_YouSyuseki As Integer = 5                                                         ' 要出席
    Private COL_B_Kesseki As Integer = 6                                                            ' 欠席
    Private COL_B_Byouki As Integer = 7                                                             ' 病気
    Private COL_B_Jiko As Integer = 8                                                               ' 事故
    Private COL_B_Syuseki As Integer = 9                                                            ' 出席
    Private COL_B_Chikoku As Integer = 10                                                           ' 遅刻
    Private COL_B_Soutai As Integer = 11                                                            ' 早退
    Private COL_B_Biko As Integer = 12                                                              ' 備考

    Private KENIN_WIDTH_EX As Integer = 48
    Private KENIN_HEIGHT_EX As Integer = 48
    Private KENIN_T_HEIGHT_EX As Integer = 16
    Private KENIN_Y_EX As Integer = 0
    Private KENIN_MARGIN_EX As Decimal = 65

    ''' <summary>
    ''' Fixed RGB colours for header rows, alternating rows and flagged cells.
    ''' </summary>
    Private CLR_Header As Color = Color.FromArgb(245, 240, 220)
    Private CLR_AlternatingRows As Color = Color.FromArgb(247, 247, 240)
    Private CLR_TenFlg As Color = Color.FromArgb(225, 225, 225)

    ' 印刷レイアウト（常に初期値側をひっくり返す）
    Private TC_PRINT_DEFAULT_G_NAME = "F_SYUKETSU_SUM_G"
    Private TC_PRINT_DEFAULT_N_NAME = "F_SYUKETSU_SUM_N"

    ' 印刷レイアウト（現在のレイアウト）
    Private TC_PRINT_PAPER_G_NAME = "F_SYUKETSU_SUM_PAPER_G"
    Private TC_PRINT_PAPER_N_NAME = "F_SYUKETSU_SUM_PAPER_N"

#End Region

#Region " 初期処理 "

    ''' <summary>
    ''' F_SYUKETSU_SUM　コンストラクタ
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

    End Sub

#End Region

#Region " オーバーライド処理 "

    ''' <summary>
    ''' クラスが再表示された際に呼ばれる関数
    ''' </summary>
    ''' <returns>
    ''' 再表示した場合の処理結果
    ''' </returns>
    ''' <remarks></remarks>
    Protected Overrides Function OnPreClassDataReload() As Boolean
        ' The reload result is whatever ProcExecute returns, and the base class acts on it.
        Return Me.ProcExecute()
    End Function

    ''' <summary>
    ''' クラスが再表示された後で呼び出される処理
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub OnPostClassDataReload()
        'スプレッドの集計行の再計算
        CalcSyusekiVal()

    End Sub

    ''' <summary>
    ''' クラスがCTL_CLASSにｴﾝﾀｰする時
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub OnEnterClass()
        '印鑑表示クラスを非表示にする
        Me._ImagePreview.Hide()

    End Sub

    ''' <summary>
    ''' Writes the grid into JD_INFO while G_Gaki still names the old term, so edits are saved under
    ''' the term they were made in.
    ''' </summary>
    Protected Overrides Function OnPreGakiChanged() As Boolean
        ' 変更前の記録
        ' 表示情報実体への反映
        Me.SetJD_INFO()

        ' Always returns True, so this hook never blocks the term change.
        Return True
    End Function

    Protected Overrides Sub OnPostGakiChanged()
        ' 通知表の場合、他の通知表と学期を連動
        If Me._ExecMode = 起動モード.通知表 Then
            ' Passes the new term and C_TCN so the other report forms switch to the same term.
            PRJ_TsutiSakusei.mdlInterface.ChangeGaki(G_Gaki, C_TCN)
        End If

        ' 画面の再描画を行う
        Me.ControlDisp()
    End Sub

    ''' <summary>
    ''' 学期コントロールがエンター
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub OnEnterGaki()
        '印鑑表示クラスを非表示にする
        Me._ImagePreview.Hide()

    End Sub

    ''' <summary>
    ''' 印鑑表示のチェックボックスイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub chkPreviewOff_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkImagePreviewSbk.Enter

        '印鑑表示クラスを非表示にする
        Me._ImagePreview.Hide()

    End Sub

    ''' <summary>
    ''' The preview setting is applied only in 通知表 mode; other modes ignore the checkbox.
    ''' </summary>
    Private Sub chkImagePreview_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkImagePreviewSbk.CheckedChanged

        ' _LoadFlag skips changes made while the form is loading, so setting initial values does
        ' not trigger the preview logic.
        If Me._LoadFlag = True Then Exit Sub

        If Me._ExecMode = 起動モード.通知表 Then
            '印鑑表示設定（所見）
            Me._Preview = DirectCast(sender, ComControl.ComCheckBox).Checked
            ControlCheckImagePreview(Me)
        End If

    End Sub

    ''' <summary>
    ''' In 通知表 mode the font checkbox label switches between full-width "ＯＮ" and "ＯＦＦ" to match its
    ''' state.
    ''' </summary>
    Private Sub chkFontControlSyu_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkFontControlSyu.CheckedChanged

        If Me._LoadFlag = True Then Exit Sub

        '所見表示のチェックボックス変更時
        If Me._ExecMode = 起動モード.通知表 Then
            If Me.chkFontControlSyu.Checked = True Then
                Me.chkFontControlSyu.Text = "ＯＮ"
            Else
                Me.chkFontControlSyu.Text = "ＯＦＦ"
            End If

            '印鑑表示クラスを非表示にする
            Me._ImagePreview.Hide()

        End If

    End Sub

    ''' <summary>
    ''' 印鑑表示のラジオボタンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rdbPreviewOff_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbDisp2.Enter, rdbDisp1.Enter

        '印鑑表示クラスを非表示にする
        Me._ImagePreview.Hide()

    End Sub

    ''' <summary>
    ''' 出欠簿、備考切り替え用ラジオボタン
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rdbDisp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbDisp2.CheckedChanged, rdbDisp1.CheckedChanged
        ' Ignores radio changes made during form load.
        If Me._LoadFlag = True Then Exit Sub


        ' 変更前の記録
        ' 表示情報実体への反映
        Me.SetJD_INFO()

        ' Undo history is cleared because ProcSearch below reloads the grid contents.
        Me.AllClearUndoRedo()

        ' Compares each button's Checked value with True; if neither button is checked, _DispMode
        ' keeps its previous value.
        Const CHECK_STATE_SYUKETSU As Boolean = True

        ' 表示モード設定
        If Me.rdbDisp1.Checked = CHECK_STATE_SYUKETSU Then
            ' 出欠
            Me._DispMode = 表示モード.出欠
        ElseIf Me.rdbDisp2.Checked = CHECK_STATE_SYUKETSU Then
            ' 備考
            Me._DispMode = 表示モード.備考
        End If

        ' 画面要素の表示、非表示制御
        Me.ControlDisp()

        ' Redisplays after ControlDisp has switched visible elements, so the newly selected grid
        ' is filled.
        Me.ProcSearch(ComControl.ComHimaFormB.画面表示理由.再表示, Nothing)


    End Sub

    ''' <summary>
    ''' 印鑑表示のボタンイベント
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnPreviewOff_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGakiPasteNen.Enter, btnEventPlan.Enter, btnClear.Enter, btnMonthPasteGaki.Enter, btnGakkiSet.Enter
        '印鑑表示クラスを非表示にする
        Me._ImagePreview.Hide()

        ' Repaints right away so the area the preview covered is redrawn.
        Me.Refresh()
    End Sub

#Region "ボタン処理"

    ''' <summary>
    ''' プリントボタン処理(OverRide)
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub OnPrintButton()

        '印鑑表示クラスを非表示にする
        Me._ImagePreview.Hide()

        ' 変更前の記録
        ' 表示情報実体への反映
        Me.SetJD_INFO()

        ' 印刷
        Me.ProcPrint()

    End Sub

    ''' <summary>
    ''' EXCELボタン処理(Implement)
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub OnExcelButton()

        '印鑑表示クラスを非表示にする
        Me._ImagePreview.Hide()

        ' 変更前の記録
        ' 表示情報実体への反映
        Me.SetJD_INFO()

        ' EXCELファイル出力
        Me.ProcExcel()

    End Sub

    ''' <summary>
    ''' クリア
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click

        ' クリアしてもよろしいですか？
        If clsMsg.ShowMessage(Me, clsMsg.メッセージID.クリア_クエスチョン) = Windows.Forms.DialogResult.No Then Exit Sub

        ' Undo,Redoクリア
        Me.AllClearUndoRedo()

        ' Clears only the remarks column in data rows from index 2 to the last row; total columns
        ' stay as they are. If RowCount is 2 or less, the loop does nothing. Undo was cleared just
        ' before, so the clear cannot be undone.
        Dim IntCount As Integer
        For IntCount = ROW_Title2 + 1 To Me.FpSpreadBko.ActiveSheet.RowCount - 1
            Me.FpSpreadBko.ActiveSheet.Cells(IntCount, COL_B_Biko).Value = String.Empty
        Next

    End Sub

    ' PASTE処理 2014/02/20 ADD START ------------------------------------------
    Private Sub btnMonthPasteGaki_Click(sender As System.Object, e As System.EventArgs) Handles btnMonthPasteGaki.Click

        ' Stays Cancel unless the dialog returns OK.
        Dim DiagRes As DialogResult = Windows.Forms.DialogResult.Cancel
        Dim Pst As PRJ_Sido.F_PasteOption.児童 = Nothing

        ' Using disposes the dialog, so its Jido choice is read before the block ends.
        Using F As New PRJ_Sido.F_PasteOption
            ' Opens the paste options dialog in remarks mode.
            F.ExecMode = PRJ_Sido.F_PasteOption.起動モード.備考
            DiagRes = F.ShowDialog(Me)

            ' Read even on cancel but used only in the OK branch.
            Pst = F.Jido

            ' 反映ならば、再読み込み
            If DiagRes = Windows.Forms.DialogResult.OK Then
                Me.AllClearUndoRedo()

                ' Writes the grid into JD_INFO first, so the paste adds to current edits and the
                ' reload below does not discard them.
                Me.SetJD_INFO()

                ' 対象児童IDを決定
                Dim JidoId As String = CStr(Me.FpSpreadBko.ActiveSheet.Cells(Me.FpSpreadBko.ActiveSheet.ActiveRowIndex, COL_JidoNm).Tag)

                For Each B As JD_BASE In C_CL.L_JD_BASE.FindList(G_ClassId)
                    ' With 月Paste every child of the class is processed; any other choice
                    ' processes only the active-row child.
                    If Pst <> PRJ_Sido.F_PasteOption.児童.月Paste AndAlso B.JidoId <> JidoId Then
                        Continue For
                    End If

                    ' Goes through each month listed for the current term, in dictionary order, so
                    ' lines are added in that order.
                    For Each MonthVal As Integer In C_TCN.MonthDictionary(G_Gaki)
                        ' Gets that month's record for the child; GetMonthVal turns the month
                        ' number into the key the list expects.
                        Dim Src As JD_INFO_M = C_CL.L_JD_INFO_M.FindData(ComShare.clsUtil.GetMonthVal(MonthVal), B.JidoId)
                        ' Gets the term record, then sets its child ID and term before updating
                        ' it.
                        Dim Dst As JD_INFO = C_CL.L_JD_INFO.FindData(G_Gaki, B.JidoId)
                        Dst.JidoId = B.JidoId
                        Dst.Gaki = ComShare.GL.clsGlobal.G_Gaki

                        Dim Str As String = String.Empty
                        ' Example: month 4 with remarks "X" gives "４月：X" (month in full-width
                        ' digits). An empty monthly remark leaves Str empty, but it is still
                        ' passed to PasteBko.
                        If Not String.IsNullOrEmpty(Src.Biko) Then
                            Str = StrConv(MonthVal.ToString, Microsoft.VisualBasic.VbStrConv.Wide) & "月：" & Src.Biko
                        End If

                        ' PasteBko's result replaces the whole term remark, and SetData stores the
                        ' updated record.
                        Dst.Biko = Me.PasteBko(Dst.Biko, Str)
                        C_CL.L_JD_INFO.SetData(Dst)
                    Next
                Next

                ' Reloads so the grid shows the pasted remarks.
                Me.ProcSearch(ComControl.ComHimaFormB.画面表示理由.再表示, Nothing)
            End If
        End Using
    End Sub
    ' PASTE処理 2014/02/20 ADD  E N D ------------------------------------------
#End Region

#End Region

End Class
