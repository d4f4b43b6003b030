' Holds the event handling and layout constants for a form that edits a grid of "○" marks per
' child, shown in FpSpread1, or in FpSpread2 when G_Gaki is 9 and rdbNenkan2 is checked. The radio
' button and check box handlers clear undo history in all sheets, call SetJD_INFO or ProcExecute,
' and reload through ProcSearch(999). The base form class calls back into the overrides around
' class reloads and G_Gaki changes. G_Gaki, _LoadFlag and the rdbNenkan state are read by most
' handlers and decide which spread is edited and focused.
Imports ComDialog.CD
Imports ComShare.GL
Imports ComShare.MS
Imports ComShare.DB
Imports ComTeacher
Imports ComClass
Imports ExcelCreator.Xls.Creator.v10
Imports ComReport.RP

Partial Public Class F_JIDOU_KATSUDOI
    Inherits ComControl.ComHimaFormC

    Private XlsCreator1 As ComControl.ComExcel = New ComControl.ComExcel()
    ''' <summary>Excelテンプレートファイル名</summary>
    Private EXL_TMP_FILE_GAKI As String = "行動の記録一覧表.xlsx"
    Private EXL_TMP_FILE_NENKAN As String = "行動の記録一覧表【年間】.xlsx"
    Private EXL_NAME_NENKAN As String = "行動の記録一覧表【全学期＋年間】.xlsx"
    Private EXL_NAME_NENKAN_ONLY As String = "行動の記録一覧表【年間のみ】.xlsx"

    ' タイトル出力行
    Private ROW_Title1 As Integer = 0         ' タイトル行
    ''' <summary>
    ''' Title rows occupy rows 0 to 2, so data rows start at ROW_Title3 + 1 = 3, as the fill loop in
    ''' btnAllMaru_Click shows.
    ''' </summary>
    Private ROW_Title2 As Integer = 1         ' 項目行１
    Private ROW_Title3 As Integer = 2         ' 項目行２

    ' タイトル出力列
    Private COL_MeiboNo As Integer = 0        ' 名簿番号
    Private COL_JidoNm As Integer = 1         ' 児童氏名
    ''' <summary>
    ''' One column per item: item N sits at column N + 1 (for example COL_Koudou10 = 11), with the
    ''' total right after at 12.
    ''' </summary>
    Private COL_Koudou1 As Integer = 2
    Private COL_Koudou2 As Integer = 3
    Private COL_Koudou3 As Integer = 4
    Private COL_Koudou4 As Integer = 5
    Private COL_Koudou5 As Integer = 6
    Private COL_Koudou6 As Integer = 7
    Private COL_Koudou7 As Integer = 8
    Private COL_Koudou8 As Integer = 9
    Private COL_Koudou9 As Integer = 10
    Private COL_Koudou10 As Integer = 11
    Private COL_KoudouSum As Integer = 12

    ''' <summary>
    ''' Four columns per item in the order _1, _2, _3, _9: item N, slot s (0 to 3) is at 2 + 4 × (N
    ''' − 1) + s, so COL_Koudou3_9 = 2 + 8 + 3 = 13; the totals group follows at 42 to 45.
    ''' btnAllMaru_Click tests the _9 columns against FpSpread2.
    ''' </summary>
    Private COL_Koudou1_1 As Integer = 2
    Private COL_Koudou1_2 As Integer = 3
    Private COL_Koudou1_3 As Integer = 4
    Private COL_Koudou1_9 As Integer = 5
    Private COL_Koudou2_1 As Integer = 6
    Private COL_Koudou2_2 As Integer = 7
    Private COL_Koudou2_3 As Integer = 8
    Private COL_Koudou2_9 As Integer = 9
    Private COL_Koudou3_1 As Integer = 10
    Private COL_Koudou3_2 As Integer = 11
    Private COL_Koudou3_3 As Integer = 12
    Private COL_Koudou3_9 As Integer = 13
    Private COL_Koudou4_1 As Integer = 14
    Private COL_Koudou4_2 As Integer = 15
    Private COL_Koudou4_3 As Integer = 16
    Private COL_Koudou4_9 As Integer = 17
    Private COL_Koudou5_1 As Integer = 18
    Private COL_Koudou5_2 As Integer = 19
    Private COL_Koudou5_3 As Integer = 20
    Private COL_Koudou5_9 As Integer = 21
    Private COL_Koudou6_1 As Integer = 22
    Private COL_Koudou6_2 As Integer = 23
    Private COL_Koudou6_3 As Integer = 24
    Private COL_Koudou6_9 As Integer = 25
    Private COL_Koudou7_1 As Integer = 26
    Private COL_Koudou7_2 As Integer = 27
    Private COL_Koudou7_3 As Integer = 28
    Private COL_Koudou7_9 As Integer = 29
    Private COL_Koudou8_1 As Integer = 30
    Private COL_Koudou8_2 As Integer = 31
    Private COL_Koudou8_3 As Integer = 32
    Private COL_Koudou8_9 As Integer = 33
    Private COL_Koudou9_1 As Integer = 34
    Private COL_Koudou9_2 As Integer = 35
    Private COL_Koudou9_3 As Integer = 36
    Private COL_Koudou9_9 As Integer = 37
    Private COL_Koudou10_1 As Integer = 38
    Private COL_Koudou10_2 As Integer = 39
    Private COL_Koudou10_3 As Integer = 40
    Private COL_Koudou10_9 As Integer = 41
    Private COL_KoudouSum_1 As Integer = 42
    Private COL_KoudouSum_2 As Integer = 43
    Private COL_KoudouSum_3 As Integer = 44
    Private COL_KoudouSum_9 As Integer = 45


    Private CLR_Header As Color = Color.FromArgb(245, 240, 220)
    Private CLR_AlternatingRows As Color = Color.FromArgb(247, 247, 240)
    Private CLR_Footer As Color = Color.FromArgb(245, 240, 220)
    Private CLR_FooterStr As Color = Color.FromArgb(110, 90, 75)
    Private CLR_Disabled As Color = Color.FromArgb(225, 225, 225)

    Public WriteOnly Property ExecMode() As 起動モード
        Set(ByVal Value As 起動モード)
            _ExecMode = Value
        End Set
    End Property
    ''' <summary>
    ''' Stays 起動モード.児童情報 until the write-only ExecMode property is set; it cannot be read from
    ''' outside the class.
    ''' </summary>
    Private _ExecMode As 起動モード = 起動モード.児童情報
    Private _OutPutDateCol As Integer = 1
    Public Sub New()

        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。

    End Sub
    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        MyBase.OnShown(e)
        ' Called on both show and resize with the same point, so the button returns to one fixed
        ' position whenever the form size changes.
        MoveSyokenButton(New Point(283, 7))
    End Sub
    Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
        MyBase.OnSizeChanged(e)
        MoveSyokenButton(New Point(283, 7))
    End Sub
    Protected Overrides Sub OnSyokenButton()
        ' Nothing opens unless ProcExecute returns True; its argument is whether rdbNenkan2 is
        ' checked.
        If ProcExecute(rdbNenkan2.Checked) = False Then Exit Sub
        PRJ_KoumuRenkei.F_KoumuAyumiL.所見一覧(Me, False, C_TCN, C_CL)
    End Sub
    Protected Overrides Function OnPreClassDataReload() As Boolean
        ' ProcExecute's result is returned unchanged to the base form.
        Return ProcExecute(rdbNenkan2.Checked)
    End Function
    Protected Overrides Function OnPreGakiChanged() As Boolean

        ' The header highlight is removed from FpSpread1 unless G_Gaki is 9, otherwise from
        ' FpSpread2; the method returns True in every case.
        SetJD_INFO(rdbNenkan2.Checked)

        ' 子画面２の学期が変わったら
        '----------------------------------------------------------
        '   ヘッダーの色を元に戻す
        '----------------------------------------------------------
        If G_Gaki <> 9 Then
            FpSpread1.DehilightHeader()
        Else
            FpSpread2.DehilightHeader()
        End If

        Return True
    End Function
    Protected Overrides Sub OnPostGakiChanged()
        ControlGaki()
    End Sub
    Private Sub rdbCursor_CheckedChanged(sender As Object, e As EventArgs) Handles rdbCursor1.CheckedChanged, rdbCursor2.CheckedChanged
        ControlCursor()

        ' FpSpread1 takes focus in every case except G_Gaki 9 with rdbNenkan2 checked, the same
        ' test used in btnAllMaru_Click.
        If G_Gaki <> 9 OrElse (G_Gaki = 9 And rdbNenkan1.Checked) Then
            FpSpread1.Focus()
        Else
            FpSpread2.Focus()
        End If
    End Sub
    Private Sub rdbNenkan_CheckedChanged(sender As Object, e As EventArgs) Handles rdbNenkan1.CheckedChanged, rdbNenkan2.CheckedChanged
        If G_Gaki <> 9 Then
            Exit Sub
        End If
        ' Both buttons share this handler, so one switch raises it twice, once for the button that
        ' unchecks and once for the one that checks; nothing runs while _LoadFlag is True.
        If _LoadFlag = True Then Exit Sub

        Dim bCheck As Boolean = False
        If rdbNenkan1.Checked = True Then
            bCheck = True
        End If
        ProcExecute(bCheck)

        ' 全てのシートでUndoRedoをクリアー
        AllClearUndoRedo()

        ' ProcExecute and the undo clear above run on both events, but only the event of the newly
        ' checked button reaches ControlGaki and the reload.
        If CType(sender, ComControl.ComRadioButton).Checked = True Then
            ControlGaki()
            ProcSearch(999, Nothing)
        End If
    End Sub
    Private Sub chkDisp_CheckedChanged(sender As Object, e As EventArgs) Handles chkDisp.CheckedChanged

        ' Unlike chkTenFlg_CheckedChanged, this handler returns early while _LoadFlag is True.
        If _LoadFlag = True Then Exit Sub

        ' 全てのシートでUndoRedoをクリアー
        AllClearUndoRedo()

        SetJD_INFO(rdbNenkan2.Checked)

        ProcSearch(999)
    End Sub

    Private Sub chkTenFlg_CheckedChanged() Handles chkTenFlg.CheckedChanged

        ' 全てのシートでUndoRedoをクリアー
        AllClearUndoRedo()

        SetJD_INFO(rdbNenkan2.Checked)

        ProcSearch(999)
    End Sub

    Private Sub btnAllMaru_Click(sender As System.Object, e As System.EventArgs) Handles btnAllMaru.Click
        Dim i As Integer
        Dim j As Integer
        Dim k As Integer

        If G_Gaki = 9 Then
            ' Answering No leaves every cell untouched; the message shown depends only on whether
            ' G_Gaki is 9.
            If ShowMessage(Me, メッセージID.年間_全て丸) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        Else
            If ShowMessage(Me, メッセージID.全学期_全て丸) = Windows.Forms.DialogResult.No Then
                Exit Sub
            End If
        End If

        ' 全てのシートでUndoRedoをクリアー
        AllClearUndoRedo()

        ' In FpSpread1 every column after the name column is filled, from data row 3 to RowCount −
        ' 3, so the last two rows are left as they are; with 40 rows, rows 3 to 37 are filled.
        If G_Gaki <> 9 OrElse (G_Gaki = 9 AndAlso rdbNenkan1.Checked) Then
            ' 行動の記録のスプレッドが表示されていたら
            '  児童名を除く全てに"○"をセット
            For i = ROW_Title3 + 1 To FpSpread1_Sheet1.RowCount - 3
                For j = COL_JidoNm + 1 To FpSpread1_Sheet1.ColumnCount - 1
                    FpSpread1_Sheet1.Cells(i, j).Value = "○"
                Next
            Next
        Else
            ' 行動の記録　スプレッド2が表示されていたら　年間観点欄のみに○をセット

            For i = ROW_Title3 + 1 To FpSpread2_Sheet1.RowCount - 3
                ' Only the ten _9 columns are written, and locked cells among them are skipped;
                ' the loop ends at ColumnCount − 4, which still reaches COL_Koudou10_9 = 41 when
                ' ColumnCount is at least 45.
                For k = COL_JidoNm + 1 To FpSpread2_Sheet1.ColumnCount - 4
                    If k = COL_Koudou1_9 OrElse k = COL_Koudou2_9 OrElse k = COL_Koudou3_9 OrElse k = COL_Koudou4_9 OrElse k = COL_Koudou5_9 OrElse k = COL_Koudou6_9 OrElse k = COL_Koudou7_9 OrElse k = COL_Koudou8_9 OrElse k = COL_Koudou9_9 OrElse k = COL_Koudou10_9 Then

                        If FpSpread2_Sheet1.Cells(i, k).Locked = False Then
                            FpSpread2_Sheet1.Cells(i, k).Value = "○"
                        End If
                    End If
                Next
            Next

        End If

        ' ControlSum(-1, -1) is called once, after the whole fill, not per cell.
        ControlSum(-1, -1)

        If G_Gaki <> 9 OrElse (G_Gaki = 9 AndAlso rdbNenkan1.Checked) Then
            FpSpread1.Focus()
        Else
            FpSpread2.Focus()
        End If

    End Sub

End Class
