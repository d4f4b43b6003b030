' Shows 25 activity-name entries in a spread grid, with columns Gkatsu, Jkatsu, Ckatsu and Gyoji,
' and lets the user edit or blank them, export them to Excel, and save them with OK. On load,
' ProcInit rebuilds the grid and copies each entry from G_TC.L_TC_KOMOKU into a row, looked up by
' its serial number, which it also stores in the RenNo column. OK runs ProcExecute: it first
' writes the grid back into that list through SetTC_KOMOKU, then saves the list inside one
' database transaction. Export reads the grid through GetPrintData, so it includes edits that have
' not been saved.
Imports ComShare
Imports ComShare.GL
Imports ComShare.MS
Imports ComDB

Public Class F_AyumiCmbList
    Inherits ComControl.ComHimaSubFormW


#Region " フィールド "

    Public Property exlkumi As String
    ''' <summary>
    ''' True only while Form_Load runs ProcInit; the Finally resets it even if initialization
    ''' throws.
    ''' </summary>
    Private _LoadFlg As Boolean = False

    ''' <summary>
    ''' Excel helper that ProcExcel uses to open, fill and close the workbook chosen in the save
    ''' dialog.
    ''' </summary>
    Private XlsCreator1 As New ComControl.ComExcel
    ''' <summary>
    ''' Both file names are passed to the save dialog in ProcExcel, and the sheet written there uses
    ''' the same text as this name.
    ''' </summary>
    Private EXL_SAVE_FILE As String = "活動名一覧.xlsx"
    Private ReadOnly EXL_TMP_FILE As String = "選択項目一覧.xlsx"

    ''' <summary>スプレッド座標</summary>
    Private ReadOnly ROW_Title As Integer = 0
    ''' <summary>
    ''' The text columns 0 to 3 are the ones the user edits and exports; COL_RenNo holds the serial
    ''' number that ties a row back to its L_TC_KOMOKU entry.
    ''' </summary>
    Private ReadOnly COL_Gkatsu As Integer = 0
    Private ReadOnly COL_Jkatsu As Integer = 1
    Private ReadOnly COL_Ckatsu As Integer = 2
    Private ReadOnly COL_Gyoji As Integer = 3
    Private ReadOnly COL_RenNo As Integer = 4

#End Region

#Region " フォームコントロール "

    Private Sub Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            _LoadFlg = True

            '初期処理
            ProcInit()

        Finally
            _LoadFlg = False
        End Try
    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click

        ' The confirmation comes first; answering No leaves the grid untouched.
        If clsMsg.ShowMessage(Me, clsMsg.メッセージID.メッセージ20, "全項目") = Windows.Forms.DialogResult.No Then
            Exit Sub
        End If

        ' Only the four text columns are blanked and RenNo is kept, so a later OK still writes the
        ' empty values to the right entries; nothing is saved until OK.
        For ii As Integer = ROW_Title + 1 To FpSpread1_Sheet1.RowCount - 1
            FpSpread1_Sheet1.Cells(ii, COL_Gkatsu).Text = String.Empty
            FpSpread1_Sheet1.Cells(ii, COL_Jkatsu).Text = String.Empty
            FpSpread1_Sheet1.Cells(ii, COL_Ckatsu).Text = String.Empty
            FpSpread1_Sheet1.Cells(ii, COL_Gyoji).Text = String.Empty
        Next

        FpSpread1.CustomSetLeftTopCell(True)
        FpSpread1.Focus()

    End Sub

    Private Sub btnExcel_Click(sender As Object, e As EventArgs) Handles btnExcel.Click
        ProcExcel()
    End Sub

#End Region

#Region " フォーム関数 "

    Protected Overrides Function OnOkButton() As Boolean
        Return ProcExecute()
    End Function

#End Region

#Region " フォーム内関数 "

    Private Sub ProcInit()

        ' Order matters: ResetSpread cuts the grid to the header row, HeaderCellSetInfo formats
        ' that row, and DetailCellSetInfo adds the 25 detail rows that the fill loop below walks.
        ResetSpread()
        HeaderCellSetInfo()
        DetailCellSetInfo()

        ' Grid row and serial number advance together, so row 1 shows entry 1 and row 25 shows
        ' entry 25, each row keeping its number in RenNo.
        Dim ii As Integer = 1
        For jj As Integer = ROW_Title + 1 To FpSpread1_Sheet1.RowCount - 1
            With G_TC.L_TC_KOMOKU.FindData(ii)
                FpSpread1_Sheet1.Cells(jj, COL_Gkatsu).Value = .Gkatsu
                FpSpread1_Sheet1.Cells(jj, COL_Jkatsu).Value = .Jkatsu
                FpSpread1_Sheet1.Cells(jj, COL_Ckatsu).Value = .Ckatsu
                FpSpread1_Sheet1.Cells(jj, COL_Gyoji).Value = .Gyoji
                FpSpread1_Sheet1.Cells(jj, COL_RenNo).Value = ii
            End With
            ii += 1
        Next

        '枠線設定
        For jj As Integer = COL_Gkatsu To COL_Gyoji
            ' Only the first three text columns get a line; Gyoji is inside the loop range but is
            ' skipped.
            If jj = COL_Gkatsu OrElse
                jj = COL_Jkatsu OrElse
                jj = COL_Ckatsu Then

                FpSpread1.CustomCellSetLineOnly(ROW_Title + 1, jj, FpSpread1_Sheet1.RowCount - 1, jj,
                                 Color.Black, 1,
                                 False, False, True,
                                 False)
            End If
        Next

        FpSpread1.CustomSaveBackColorAll()
        FpSpread1.CustomSetLeftTopCell(True)
        FpSpread1.Focus()

    End Sub

    Private Sub ProcExcel()

        ' GetPrintData reads cell text, so the export holds what is on screen, including unsaved
        ' edits and blanked rows.
        Using dataSet1 As DataTable = GetPrintData()

            'データがない場合は抜ける
            If dataSet1.Rows.Count = 0 Then Exit Sub

            Dim inBookPath As String = String.Empty
            Dim outBookPath As String = String.Empty
            ' An empty result means the dialog returned no file name, and nothing is written.
            Dim savefileName As String = ComShare.clsUtil.ExcelSaveFileDialog(Me, EXL_TMP_FILE, EXL_SAVE_FILE)

            If String.IsNullOrEmpty(savefileName) = False Then
                XlsCreator1.OpenBook(savefileName, String.Empty)
                Try
                XlsCreator1.SheetName = "活動名一覧"
                ' Excel row 1 is left untouched; grid detail row 1 goes to A2:D2, row 2 to A3:D3,
                ' and so on.
                Dim jj As Integer = 2
                For Each rowData As DataRow In dataSet1.Rows
                    XlsCreator1.Cell("A" & jj.ToString()).Value = rowData("Gkatsu").ToString()
                    XlsCreator1.Cell("B" & jj.ToString()).Value = rowData("Jkatsu").ToString()
                    XlsCreator1.Cell("C" & jj.ToString()).Value = rowData("Ckatsu").ToString()
                    XlsCreator1.Cell("D" & jj.ToString()).Value = rowData("Gyoji").ToString()
                    jj += 1
                Next

                Catch
                    XlsCreator1.CloseBook(False)
                    Throw
                End Try
                XlsCreator1.CloseBook(True)
                clsMsg.ShowMessage(Me, clsMsg.メッセージID.メッセージ16)
            End If

        End Using

    End Sub

    Private Function ProcExecute() As Boolean

        ' Grid values must be copied into L_TC_KOMOKU before the update, because updateM_TC_KOMOKU
        ' takes no arguments and is called on that list.
        SetTC_KOMOKU()
        ' The names are saved for the teacher as the dialog closes with OK.
        Try
            ComDB.DBGlobal.G_DB.Connect()
            ' Connect sits outside the inner Try, so a failed connect skips the rollback, while
            ' the outer Finally disconnects in both cases.
            Try
                ComDB.DBGlobal.G_DB.BeginTransaction()
                ComDB.DBGlobal.G_TC.L_TC_KOMOKU.updateM_TC_KOMOKU()
                ComDB.DBGlobal.G_DB.Commit()
            Catch ex As Exception
                ComDB.DBGlobal.G_DB.RollBack()
                Throw
            End Try
        Finally
            ComDB.DBGlobal.G_DB.DisConnect(True)
        End Try

        ' Failures leave as exceptions rather than as False, so OnOkButton only receives True from
        ' here.
        Return True

    End Function

    Private Sub ResetSpread()

        Me.FpSpread1.FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer
        Me.FpSpread1.InterfaceRenderer = Nothing
        Me.FpSpread1.BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Collapse
        Me.FpSpread1.ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpread1.RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Always
        Me.FpSpread1.EditModePermanent = True
        ' Drops every detail row, so the rebuild starts from the header alone.
        FpSpread1_Sheet1.RowCount = ROW_Title + 1

    End Sub

    ''' <summary>普通クラスのヘッダーのセル属性をクリア設定します</summary>
    Private Sub HeaderCellSetInfo()

        ' The loop covers the single title row; every column, RenNo included, gets centered header
        ' formatting.
        For ii As Integer = ROW_Title To ROW_Title

            For jj As Integer = 0 To FpSpread1_Sheet1.ColumnCount - 1
                FpSpread1.CustomCellSetText(ii, jj, FarPoint.Win.Spread.CellHorizontalAlignment.Center,
                                             FarPoint.Win.Spread.CellVerticalAlignment.Center,
                                             FarPoint.Win.TextOrientation.TextHorizontal, True, True,
                                             "ＭＳ ゴシック", 9.75, System.Drawing.FontStyle.Regular,
                                             System.Windows.Forms.ImeMode.Hiragana, True, False)
            Next

        Next

    End Sub

    ''' <summary>スプレッドの中央部分のセル属性をクリアします</summary>
    Private Sub DetailCellSetInfo()

        ' Fixed at 25 detail rows, one per serial number from 1 to 25; the RenNo column is not
        ' formatted here.
        FpSpread1_Sheet1.RowCount = ROW_Title + 1 + 25

        For ii As Integer = ROW_Title + 1 To FpSpread1_Sheet1.RowCount - 1
            For jj As Integer = COL_Gkatsu To COL_Gyoji
                FpSpread1.CustomCellSetText(ii, jj, FarPoint.Win.Spread.CellHorizontalAlignment.Left,
                                             FarPoint.Win.Spread.CellVerticalAlignment.Center,
                                             FarPoint.Win.TextOrientation.TextHorizontal, False, False,
                                             "ＭＳ ゴシック", 9.75, System.Drawing.FontStyle.Regular,
                                             System.Windows.Forms.ImeMode.Hiragana, False, True, 100)
            Next
            FpSpread1_Sheet1.Rows(ii).Height = 20
        Next

    End Sub

    ''' <summary>
    ''' Printに渡すデータ取得
    ''' </summary>
    ''' <returns>取得結果DataTable</returns>
    ''' <remarks></remarks>
    Private Function GetPrintData() As DataTable
        ' Column names match the ones ProcExcel reads back.
        Dim dTable As New DataTable

        dTable.Columns.Add("Gkatsu", Type.GetType("System.String"))
        dTable.Columns.Add("Jkatsu", Type.GetType("System.String"))
        dTable.Columns.Add("Ckatsu", Type.GetType("System.String"))
        dTable.Columns.Add("Gyoji", Type.GetType("System.String"))

        Dim dRow As DataRow
        ' One table row is made per grid detail row, empty ones included, so after ProcInit the
        ' table has 25 rows.
        For ii As Integer = ROW_Title + 1 To FpSpread1_Sheet1.RowCount - 1
            dRow = dTable.NewRow
            dRow("Gkatsu") = FpSpread1_Sheet1.Cells(ii, COL_Gkatsu).Text
            dRow("Jkatsu") = FpSpread1_Sheet1.Cells(ii, COL_Jkatsu).Text
            dRow("Ckatsu") = FpSpread1_Sheet1.Cells(ii, COL_Ckatsu).Text
            dRow("Gyoji") = FpSpread1_Sheet1.Cells(ii, COL_Gyoji).Text
            dTable.Rows.Add(dRow)
        Next

        Return dTable
    End Function

    ''' <summary>SPREADをセットする</summary>
    Private Sub SetTC_KOMOKU()

        Dim tRow As Integer
        Dim tKomoku As ComTeacher.TC_KOMOKU

        For ii As Integer = ROW_Title + 1 To FpSpread1_Sheet1.RowCount - 1
            ' The serial number comes from the RenNo cell rather than the row position, so each
            ' row writes back to the entry it was loaded from.
            tRow = clsUtil.gfncNullDefInt(FpSpread1_Sheet1.Cells(ii, COL_RenNo).Text)
            tKomoku = G_TC.L_TC_KOMOKU.FindData(tRow)
            With tKomoku
                .TeacherId = G_TeacherId
                .RenNo = tRow
                .Gkatsu = FpSpread1_Sheet1.Cells(ii, COL_Gkatsu).Text
                .Jkatsu = FpSpread1_Sheet1.Cells(ii, COL_Jkatsu).Text
                .Ckatsu = FpSpread1_Sheet1.Cells(ii, COL_Ckatsu).Text
                .Gyoji = FpSpread1_Sheet1.Cells(ii, COL_Gyoji).Text
            End With
            ' The changed entry is stored back into the list, which ProcExecute then saves to the
            ' database.
            G_TC.L_TC_KOMOKU.SetData(tKomoku)
        Next

    End Sub

#End Region

End Class
