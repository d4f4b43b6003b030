' Sets up and saves a monthly attendance entry form built on two linked FarPoint spreads, where
' the first holds roster numbers 1–25 and the second holds 26–45. The setup methods lay out the
' grids. HeaderCellSetInfo formats the two title rows that ResetSpread leaves in place, and
' DetailCellSetInfo adds the pupil rows. The chosen month in _Month is shared state: without it,
' the counts stay locked, nothing is copied out of the grids, and the per-month recalculation does
' nothing. Grid values flow through SetJD_SYUSSEKI_M into the in-memory C_CL.L_JD_SYUSSEKI_M list,
' keyed by the pupil id held in the name cell's Tag, the term G_Gaki and the month. ProcExecute
' then writes that list and the cursor setting to the database in one transaction.
Imports System.ComponentModel
Imports System
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType
Imports ComDB
Imports ComDB.DBGlobal
Imports ComShare.GL.clsGlobal

Partial Public Class F_SYUKETSU_M
    Inherits ComControl.ComHimaFormC

#Region "F_SYUKETSU_M(列挙型)"

    '------------------------------------
    ' 児童一覧初期アクティブモード
    '------------------------------------
    ''' <summary>
    ''' 児童一覧初期アクティブモード
    ''' </summary>
    Enum 起動モード
        児童情報
        通知表
        指導要録
    End Enum

#End Region

#Region "F_SYUKETSU_M(変数)"
    '新規　ご指摘No.10 2015/06/09

    '-----------------------------
    ' 色設定
    '-----------------------------

#End Region

#Region "F_SYUKETSU_M(メソッド)"

    ''' <summary>
    ''' 初期データセット（データセットからデータの読み出し）
    ''' </summary>
    ''' <returns>True:読込成功,False:読込失敗</returns>
    ''' <remarks>読込失敗時はフォームをCloseすること</remarks>
    Private Function ProcExecute() As Boolean


        'TC_PRINT_DEFAULTの更新
        Dim tcPrintDefault As ComTeacher.TC_PRINT_DEFAULT = SetTC_PRINT_DEFAULT()
        ' The cursor choice is stored in the in-memory list first, so updateM_PRINT_DEFAULT below
        ' has the current value to write.
        G_TC.L_TC_PRINT_DEFAULT.SetData(tcPrintDefault)

        'JD_SYUSSEKI_Mの更新
        SetJD_SYUSSEKI_M(Nothing, -1)

        '出席日数の算出(マスター初期表示)
        ControlSyuseki()

        ' The outer Try/Finally disconnects whether the transaction commits, rolls back or throws.
        Try
            G_DB.Connect()

            ' Both table updates share one transaction, so the attendance and the print default
            ' are saved together or not at all.
            Try
                G_DB.BeginTransaction()

                'データベースのデータを更新
                C_CL.L_JD_SYUSSEKI_M.updateD_SYUSSEKI_M()

                '印刷デフォルトの更新
                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

                G_DB.Commit()
                ' True is the only value this method returns. A failure reaches the caller as an
                ' exception after the rollback.
                Return True
            Catch ex As Exception
                G_DB.RollBack()
                ' The exception is rethrown after the rollback, so the caller still sees the
                ' original error.
                Throw
            End Try
        Finally
            ' DisConnect runs in the Finally block, after either the Commit or the RollBack.
            G_DB.DisConnect(True)
        End Try

    End Function

    ''' <summary>
    ''' コンボボックスに値を設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CreateComboBox()
        '新規　ご指摘No.10 2015/06/09
        G_TC.SetMonthCombo(cmbMonth, G_Gaki)
        ' Clearing the selection starts the form with no month chosen. _Month is read back from
        ' the combo so it matches that state, which keeps the counts locked and the save a no-op
        ' until a month is picked.
        cmbMonth.SelectedIndex = -1
        _Month = cmbMonth.SelectedValue
    End Sub

    ''' <summary>
    ''' スプレッドの初期設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ResetSpread()
        ' The two spreads are paired both ways and act as one roster split across two controls. A
        ' paste that overflows the first spread continues into the second.
        FpSpread1.PairSpread = Me.FpSpread2
        FpSpread2.PairSpread = Me.FpSpread1
        FpSpread1.PasteNextSpread = Me.FpSpread2


        Dim c2 As ComSpread.ComSpread
        For i As Integer = 1 To 2
            '初期設定読み込み
            c2 = GetFpSpread(i)

            ' Both spreads get the same look and behaviour: a plain focus indicator, no interface
            ' renderer, and no split boxes. They are also kept permanently in edit mode.
            c2.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
            c2.InterfaceRenderer = Nothing
            c2.BorderCollapse = False
            c2.ColumnSplitBoxPolicy = SplitBoxPolicy.Never
            c2.RowSplitBoxPolicy = SplitBoxPolicy.Never
            c2.EditModePermanent = True
            ' Only the header rows are kept here; DetailCellSetInfo later sets the full row count.
            ' HeaderCellSetInfo iterates up to ROW_Title2, so it relies on these rows existing.
            c2.ActiveSheet.RowCount = ROW_Title2 + 1
        Next

    End Sub

    ''' <summary>
    ''' ヘッダーセル書式の設定
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub HeaderCellSetInfo()
        Dim FpSpread As ComSpread.ComSpread

        For i As Integer = 1 To 2
            FpSpread = GetFpSpread(i)

            ' Every cell of both title rows is visited across all columns. Columns not named in
            ' the Select Case still get the header colour at the end.
            For row As Integer = ROW_Title1 To ROW_Title2
                For col As Integer = 0 To FpSpread.ActiveSheet.ColumnCount - 1
                    Select Case col
                        Case COL_MeiboNo
                            Select Case row
                                Case ROW_Title1
                                    ' 名簿番号には左に空白を入れないようにする

                                    FpSpread.CustomCellSetText(row, col, _
                                                FarPoint.Win.Spread.CellHorizontalAlignment.Center, _
                                                FarPoint.Win.Spread.CellVerticalAlignment.Top, _
                                                FarPoint.Win.TextOrientation.Horizontal, _
                                                True, True, "ＭＳ ゴシック", _
                                                11.25, System.Drawing.FontStyle.Regular, _
                                                System.Windows.Forms.ImeMode.Hiragana, True, False)

                                    ' Only this cell gets the emphasis colour. The check at the
                                    ' end of the loop skips it so that CLR_Header does not
                                    ' overwrite it.
                                    FpSpread.ActiveSheet.Cells(row, col).BackColor = ComShare.CS.clsCst.Color_強調タイトルベース

                                Case ROW_Title2
                                    FpSpread.CustomCellSetText(row, col, _
                                                FarPoint.Win.Spread.CellHorizontalAlignment.Right, _
                                                FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                                FarPoint.Win.TextOrientation.Horizontal, _
                                                True, True, "ＭＳ ゴシック", _
                                                11.25, System.Drawing.FontStyle.Regular, _
                                                System.Windows.Forms.ImeMode.Hiragana, True, False)

                            End Select

                        ' These count columns share one format. Only their first title row is
                        ' wrapped.
                        Case COL_Jnichi _
                            , COL_Teishi _
                            , COL_Kibiki _
                            , COL_YouSyuseki _
                            , COL_Syuseki _
                            , COL_Chikoku _
                            , COL_Soutai
                            FpSpread.CustomCellSetText(row, col, _
                                        FarPoint.Win.Spread.CellHorizontalAlignment.Right, _
                                        FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                        FarPoint.Win.TextOrientation.Horizontal, _
                                        True, True, "ＭＳ ゴシック", _
                                        11.25, System.Drawing.FontStyle.Regular, _
                                        System.Windows.Forms.ImeMode.Hiragana, True, False)

                            If row = ROW_Title1 Then
                                Dim celTxt As String = FpSpread.ActiveSheet.Cells(row, col).Text

                                ' Checking for an existing CrLf first means a repeat call leaves
                                ' already wrapped text alone instead of wrapping it again.
                                If (celTxt.IndexOf(ControlChars.CrLf) < 0) Then
                                    FpSpread.ActiveSheet.Cells(row, col).Value = ComShare.clsUtil.SetCrLfString(celTxt)
                                End If
                            End If

                        ' For the two absence columns the roles swap. The first title row gets a
                        ' fixed two-line caption, and the second title row's own text is wrapped.
                        Case COL_Byouki, COL_Jiko
                            FpSpread.CustomCellSetText(row, col, _
                                        FarPoint.Win.Spread.CellHorizontalAlignment.Right, _
                                        FarPoint.Win.Spread.CellVerticalAlignment.Center, _
                                        FarPoint.Win.TextOrientation.Horizontal, _
                                        True, True, "ＭＳ ゴシック", _
                                        11.25, System.Drawing.FontStyle.Regular, _
                                        System.Windows.Forms.ImeMode.Hiragana, True, False)
                            Select Case row

                                Case ROW_Title1
                                    FpSpread.ActiveSheet.Cells(row, col).Value = "欠席" & ControlChars.CrLf & _
                                                                                 "日数"

                                Case ROW_Title2
                                    Dim celTxt As String = FpSpread.ActiveSheet.Cells(row, col).Text

                                    If (celTxt.IndexOf(ControlChars.CrLf) < 0) Then
                                        FpSpread.ActiveSheet.Cells(row, col).Value = ComShare.clsUtil.SetCrLfString(celTxt)
                                    End If
                            End Select
                    End Select
                    ' Runs after the column-specific formatting for every header cell except the
                    ' roster-number column's first title row, including columns not listed above.
                    If Not (col = COL_MeiboNo AndAlso row = ROW_Title1) Then
                        FpSpread.ActiveSheet.Cells(row, col).BackColor = CLR_Header
                    End If
                Next
            Next

        Next
    End Sub

    ''' <summary>
    ''' 明細セル書式の設定: 25 pupil rows in grid 1 and 20 in grid 2 (GetMeiboNo numbers grid 2 from
    ''' 26), emptied, with an empty Tag on every cell (ProcSearch and the handlers read the name
    ''' cell's Tag). The counts can be typed once a month is chosen; 要出席 and 出席 are derived, so
    ''' they stay locked.
    ''' </summary>
    Private Sub DetailCellSetInfo()
        ' One flag decides whether the typed counts are editable. It is read once, so the form
        ' must call this method again after the month changes for the lock state to follow.
        Dim MonthSet As Boolean = Not String.IsNullOrEmpty(_Month)

        For i As Integer = 1 To 2
            Dim FpSpread As ComSpread.ComSpread = GetFpSpread(i)
            ' The row count is the header rows plus 25 or 20 pupil rows. For example, if
            ' ROW_Title2 is 1, grid 1 gets 27 rows and grid 2 gets 22.
            FpSpread.ActiveSheet.RowCount = ROW_Title2 + 1 + If(i = 1, 25, 20)
            ' Every detail cell is emptied, and on the next line every Tag is set to an empty
            ' string. SetJD_SYUSSEKI_M calls Tag.ToString on the name cell and skips rows whose
            ' Tag is empty, so this step marks each row as having no pupil yet.
            FpSpread.ActiveSheet.Cells(ROW_Title2 + 1, 0, FpSpread.ActiveSheet.RowCount - 1, FpSpread.ActiveSheet.ColumnCount - 1).Value = String.Empty
            FpSpread.ActiveSheet.Cells(ROW_Title2 + 1, 0, FpSpread.ActiveSheet.RowCount - 1, FpSpread.ActiveSheet.ColumnCount - 1).Tag = String.Empty

            For r As Integer = ROW_Title2 + 1 To FpSpread.ActiveSheet.RowCount - 1
                For c As Integer = 0 To FpSpread.ActiveSheet.ColumnCount - 1
                    Select Case c
                        Case COL_MeiboNo
                            FpSpread.CustomCellSetText(r, c, CellHorizontalAlignment.Right, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 11.25!, FontStyle.Regular, ImeMode.Disable, True, False)
                        Case COL_JidoNm
                            FpSpread.CustomCellSetText(r, c, CellHorizontalAlignment.Left, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, False, "ＭＳ ゴシック", 11.25!, FontStyle.Regular, ImeMode.Hiragana, True, False)
                        Case COL_YouSyuseki, COL_Syuseki
                            ' Required and actual attendance are whole numbers from 0 to 999 and
                            ' always get the fixed (True, False) flags, because their values are
                            ' derived and never typed.
                            FpSpread.CustomCellSetNumber(r, c, CellHorizontalAlignment.Right, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, 0, 999, 0, "ＭＳ ゴシック", 11.25!, FontStyle.Regular, ImeMode.Disable, True, False)
                        Case Else
                            ' The other count columns use the same 0–999 integer range, but their
                            ' last two flags follow MonthSet. With no month they match the derived
                            ' columns; with a month chosen the flags are reversed.
                            FpSpread.CustomCellSetNumber(r, c, CellHorizontalAlignment.Right, CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, False, 0, 999, 0, "ＭＳ ゴシック", 11.25!, FontStyle.Regular, ImeMode.Disable, Not MonthSet, MonthSet)
                    End Select
                Next
                FpSpread.ActiveSheet.Rows(r).Height = 18
            Next
        Next
    End Sub

    ''' <summary>
    ''' スプレッド識別コードを基に対象のスプレッドオブジェクトを返す
    ''' </summary>
    ''' <param name="intCnt">スプレッドのID</param>
    ''' <returns>スプレッドオブジェクト</returns>
    ''' <remarks></remarks>
    Private Function GetFpSpread(ByVal intCnt As Integer) As ComSpread.ComSpread

        ' Any identifier other than 1 or 2 falls back to the first spread instead of returning
        ' Nothing.
        Select Case intCnt
            Case 1
                Return FpSpread1
            Case 2
                Return FpSpread2
            Case Else
                Return FpSpread1
        End Select

    End Function

    ''' <summary>
    ''' カーソル移動条件によるカーソル移動条件変更
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ControlCursor()

        ' Select Case True takes the first checked radio button. If neither is checked, both
        ' spreads keep their current Enter-key action.
        Select Case True

            Case rdbCursor1.Checked
                FpSpread1.EnterKeyAction = ComSpread.ComSpread.移動方向.後に
                FpSpread2.EnterKeyAction = ComSpread.ComSpread.移動方向.後に

            Case rdbCursor2.Checked
                FpSpread1.EnterKeyAction = ComSpread.ComSpread.移動方向.右に
                FpSpread2.EnterKeyAction = ComSpread.ComSpread.移動方向.右に

        End Select

    End Sub

    ''' <summary>
    ''' 指定された学期のD_SYUSSEKI_Mの更新
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ControlSyuseki()
        ' Each term returned for the teacher's term scheme is recomputed through L_JD_INFO, with
        ' an empty string passed as the pupil id.
        For Each itemGAKI As ComSys.SY_GAKI In DBGlobal.G_SY.L_SY_GAKI.FindList(G_TC.D_TC_INFO.Gakisei)
            C_CL.L_JD_INFO.CalcSyusekiVal(G_TC, C_CL, itemGAKI.Gaki, String.Empty)
        Next
    End Sub


    ''' <summary>
    ''' 指定された学期のD_SYUSSEKI_Mの更新
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ControlSyuseki_M()
        ' This overload recomputes every term through L_JD_SYUSSEKI_M, passing -1 as the month and
        ' an empty pupil id.
        For Each itemGAKI As ComSys.SY_GAKI In DBGlobal.G_SY.L_SY_GAKI.FindList(G_TC.D_TC_INFO.Gakisei)
            C_CL.L_JD_SYUSSEKI_M.CalcSyusekiVal(Me.C_CL, itemGAKI.Gaki, -1, String.Empty)
        Next
    End Sub


    ''' <summary>
    ''' 指定された学期のD_SYUSSEKI_Mの更新
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ControlSyuseki_M(ByVal Gaki As Integer)
        ' This is skipped while no month is chosen. Otherwise the month text is converted with
        ' CInt.
        If Not String.IsNullOrEmpty(_Month) Then
            C_CL.L_JD_SYUSSEKI_M.CalcSyusekiVal(Me.C_CL, Gaki, CInt(_Month), String.Empty)
        End If
    End Sub


    ''' <summary>
    ''' 指定された学期のD_SYUSSEKI_Mの更新
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ControlSyuseki_M(ByVal Gaki As Integer, ByVal JidoId As String)
        ' This works like the single-term overload, but the recalculation is limited to the given
        ' pupil id.
        If Not String.IsNullOrEmpty(_Month) Then
            C_CL.L_JD_SYUSSEKI_M.CalcSyusekiVal(Me.C_CL, Gaki, CInt(_Month), JidoId)
        End If
    End Sub

    ''' <summary>
    ''' 名簿NoをPass番号に変換する
    ''' </summary>
    ''' <param name="FpSpread">スプレッド</param>
    ''' <param name="intRow">対象行</param>
    ''' <returns>Pass番号</returns>
    ''' <remarks></remarks>
    Private Function GetMeiboNo(ByVal FpSpread As ComSpread.ComSpread, ByVal intRow As Integer) As Integer
        Dim ret As Integer
        ret = -1
        ' The grid is identified by comparing control names. A spread matching neither grid
        ' returns -1.
        Select Case FpSpread.Name

            Case FpSpread1.Name
                ' The first detail row is number 1. For example, row ROW_Title2 + 1 gives 1 in
                ' grid 1 and 26 in grid 2, and grid 2's twentieth detail row gives 45.
                ret = intRow - ROW_Title2

            Case FpSpread2.Name
                ret = intRow - ROW_Title2 + 25

        End Select
        Return ret
    End Function

    ''' <summary>
    ''' TC_PRINT_DEFAULTテーブルの更新値を作成する
    ''' </summary>
    ''' <returns>作成済みTC_PRINT_DEFAULT</returns>
    ''' <remarks></remarks>
    Private Function SetTC_PRINT_DEFAULT() As ComTeacher.TC_PRINT_DEFAULT
        ' The existing record for this screen is fetched and updated in place, so fields not set
        ' here keep their stored values.
        Dim tcPrintDefault As ComTeacher.TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(TC_PRINT_DEFAULT_NAME)

        tcPrintDefault.TeacherId = ComShare.GL.clsGlobal.G_TeacherId
        tcPrintDefault.Title = TC_PRINT_DEFAULT_NAME

        ' S01 records the cursor choice with the same mapping ControlCursor uses: "1" means move
        ' down and "2" means move right. If neither button is checked, the stored value is kept.
        Select Case True
            Case rdbCursor1.Checked
                tcPrintDefault.S01 = "1"
            Case rdbCursor2.Checked
                tcPrintDefault.S01 = "2"
        End Select

        Return tcPrintDefault
    End Function

    ''' <summary>
    ''' JD_SYUSSEKI_Mの更新値を作成する
    ''' </summary>
    ''' <param name="prmFpSpread">更新対象のスプレッド</param>
    ''' <param name="intPos">更新対象の行</param>
    ''' <remarks></remarks>
    Private Sub SetJD_SYUSSEKI_M(ByVal prmFpSpread As ComSpread.ComSpread, ByVal intPos As Integer)
        Dim intCnt As Integer
        Dim strJidoId As String
        Dim fsObject As ComSpread.ComSpread
        Dim lngStart As Integer
        Dim lngEnd As Integer
        Dim objJD_SYUSSEKI_M As ComClass.JD_SYUSSEKI_M

        ' With no month selected, there is no key to file the values under, so nothing is copied.
        If String.IsNullOrEmpty(_Month) Then
            Exit Sub
        End If

        For intCnt = 1 To 2
            fsObject = GetFpSpread(intCnt)

            ' If a spread is passed, only the spread with the same Name is processed. Passing
            ' Nothing processes both grids.
            If Not prmFpSpread Is Nothing Then
                ' スプレッドが指定されているなら更新を掛けたいスプレッドかどうか確認する
                If fsObject.Name <> prmFpSpread.Name Then
                    ' 対象でなければスキップ
                    GoTo NextLoop
                End If
            End If

            lngStart = ROW_Title2 + 1
            lngEnd = fsObject.ActiveSheet.RowCount - 1
            ' A row index other than -1 limits the copy to that one row. When no spread is given,
            ' that same row index is used in both grids.
            If intPos <> -1 Then
                ' 更新対象行があればその行を設定する
                lngStart = intPos
                lngEnd = intPos
            End If

            For lngCnt As Integer = lngStart To lngEnd

                ' 行から児童IDを取得する
                strJidoId = fsObject.ActiveSheet.Cells(lngCnt, COL_JidoNm).Tag.ToString
                ' Rows whose name cell Tag is empty have no pupil and are skipped.
                ' DetailCellSetInfo leaves every row in this state until the Tag is filled.
                If String.IsNullOrEmpty(strJidoId) Then
                    Continue For
                End If

                ' 更新対象の定数オブジェクトを取得し、値を設定する
                objJD_SYUSSEKI_M = C_CL.L_JD_SYUSSEKI_M.FindData(strJidoId, G_Gaki, CInt(_Month))
                objJD_SYUSSEKI_M.JidoId = strJidoId
                objJD_SYUSSEKI_M.Gaki = G_Gaki
                objJD_SYUSSEKI_M.Month = CInt(_Month)


                ' Each count is read from the cell's displayed text and converted with
                ' gfncNullZeroInt, which is how blank cells are turned into an integer.
                objJD_SYUSSEKI_M.Jnichi = ComShare.clsUtil.gfncNullZeroInt(fsObject.ActiveSheet.Cells(lngCnt, COL_Jnichi).Text)
                objJD_SYUSSEKI_M.Teishi = ComShare.clsUtil.gfncNullZeroInt(fsObject.ActiveSheet.Cells(lngCnt, COL_Teishi).Text)
                objJD_SYUSSEKI_M.Kibiki = ComShare.clsUtil.gfncNullZeroInt(fsObject.ActiveSheet.Cells(lngCnt, COL_Kibiki).Text)
                objJD_SYUSSEKI_M.YouSyuseki = ComShare.clsUtil.gfncNullZeroInt(fsObject.ActiveSheet.Cells(lngCnt, COL_YouSyuseki).Text)
                objJD_SYUSSEKI_M.Byouki = ComShare.clsUtil.gfncNullZeroInt(fsObject.ActiveSheet.Cells(lngCnt, COL_Byouki).Text)
                objJD_SYUSSEKI_M.Jiko = ComShare.clsUtil.gfncNullZeroInt(fsObject.ActiveSheet.Cells(lngCnt, COL_Jiko).Text)
                objJD_SYUSSEKI_M.Syuseki = ComShare.clsUtil.gfncNullZeroInt(fsObject.ActiveSheet.Cells(lngCnt, COL_Syuseki).Text)
                objJD_SYUSSEKI_M.Chikoku = ComShare.clsUtil.gfncNullZeroInt(fsObject.ActiveSheet.Cells(lngCnt, COL_Chikoku).Text)
                objJD_SYUSSEKI_M.Soutai = ComShare.clsUtil.gfncNullZeroInt(fsObject.ActiveSheet.Cells(lngCnt, COL_Soutai).Text)

                ' Only the in-memory list is changed here. Nothing reaches the database until
                ' ProcExecute runs its update.
                C_CL.L_JD_SYUSSEKI_M.SetData(objJD_SYUSSEKI_M)
            Next lngCnt

' This label sits just before Next, so GoTo NextLoop moves on to the other spread without touching
' this one.
NextLoop:
        Next intCnt

    End Sub

#End Region

End Class
