Imports ComShare
Imports ComShare.GL.clsGlobal
Imports ComDB
Imports FarPoint.Win.Spread

Partial Public Class F_AYUMI_SOUGOU
    Inherits ComControl.ComHimaFormC

    ''' <summary>起動モード: 児童情報 (the default), 通知表 (report card: preview, 総合所見 in Excel), 指導要録.</summary>
    Public Enum 起動モード
        児童情報
        通知表
        指導要録
    End Enum

    ''' <summary>
    ''' The only mark a ○ cell keeps: a click switches between it and empty, Z sets it, and the
    ''' paste checks clear any other non-blank value.
    ''' </summary>
    Private Const MARU As String = "○"
    ''' <summary>
    ''' Index of the findings tab in TabControl1; ControlTab and ControlFocus compare SelectedIndex
    ''' with it to choose panels and the grid that gets focus.
    ''' </summary>
    Private Const TAB_SYOKEN As Integer = 1

    ''' <summary>総合所見 of the class's pupils, by term and pupil (D_JIDO_TSYOKEN).</summary>
    Private ReadOnly _TSyoken As New Dictionary(Of String, String)
    ''' <summary>The class whose findings _TSyoken holds.</summary>
    Private _TSyokenClassId As String

#Region "起動・表示"

    ''' <summary>
    ''' Sets the subtitle for the mode, colours the alternating rows of all three grids, then sets
    ''' the preview switches, the tab panels and which grid shows for G_Gaki.
    ''' </summary>
    Protected Overrides Sub ModuleInitialize()
        Select Case _ExecMode
            Case 起動モード.通知表
                Me.SubTitle = "【通知表】"
            Case 起動モード.指導要録
                Me.SubTitle = "【指導要録】"
                ' Only 指導要録 gets a cancel button, of the 指導要録 kind.
                Me.キャンセルボタン = True
                Me.キャンセルボタン種類 = ComControl.ComHimaFormB.キャンセル種類.指導要録
        End Select

        FpSpread1_Sheet1.AlternatingRows(0).BackColor = CLR_AlternatingRows
        FpSpread2_Sheet1.AlternatingRows(0).BackColor = CLR_AlternatingRows
        FpSpread3_Sheet1.AlternatingRows(0).BackColor = CLR_AlternatingRows

        ' Starts at the form itself; the method walks every nested control.
        ControlCheckImagePreview(Me)
        ControlTab()
        ControlGaki()
    End Sub

    ''' <summary>
    ''' Fills the three grids with the class's pupils: the term's activity names and ○ (or, in the
    ''' year, the ○ of terms 1-3 and the year's own), and the term's 総合所見.
    ''' </summary>
    Protected Overrides Sub ProcSearch(ByVal Reason As ComControl.ComHimaFormB.画面表示理由, ByVal ParamArray params() As Object)
        ' The findings are read from the database only when the class changes. When the class is
        ' the same, as after btnWordChanged, the cache is kept, so findings stored by SetJD_INFO
        ' but not yet saved survive the redraw.
        If _TSyokenClassId <> G_ClassId Then LoadTSyoken()
        Dim pupils As List(Of ComClass.JD_BASE) = C_CL.L_JD_BASE.FindList(G_ClassId)
        For Each sh As SheetView In {FpSpread1_Sheet1, FpSpread2_Sheet1, FpSpread3_Sheet1}
            ' All three grids get the same row count: rows 0 to ROW_Title3 for headings, then one
            ' row per pupil. A row index therefore means the same pupil in every grid, and
            ' SetJD_INFO relies on this.
            sh.RowCount = ROW_Title3 + 1 + pupils.Count
            HeaderCellSetInfo(sh)
        Next
        ' This must run before SetNameCell. It resets every detail cell to a plain text type,
        ' which would overwrite the activity-name combo boxes if they were set first.
        DetailCellSetInfo()

        Dim r As Integer = ROW_Title3 + 1
        For Each jd As ComClass.JD_BASE In pupils
            For Each sh As SheetView In {FpSpread1_Sheet1, FpSpread2_Sheet1, FpSpread3_Sheet1}
                sh.Cells(r, COL_MeiboNo).Value = clsUtil.gfncEmptyCnvInt(jd.MeiboNo)
                sh.Cells(r, COL_JidoNm).Value = jd.Name
                ' The pupil id is kept in the name cell's Tag; SetRow, SetJD_INFO and the findings
                ' loop read it back to find the record.
                sh.Cells(r, COL_JidoNm).Tag = jd.JidoId
            Next

            ' The selected term's record gives the activity names and the term grid's ○.
            Dim info As ComClass.JD_INFO = C_CL.L_JD_INFO.FindData(G_Gaki, jd.JidoId)
            ' Each name cell gets its own list, built with its current value, so a name that is
            ' not among the teacher's names can still be shown.
            SetNameCell(r, COL_Gkatsu, info.Gkatsu)
            SetNameCell(r, COL_Jkatsu, info.Jkatsu)
            SetNameCell(r, COL_Ckatsu, info.Ckatsu)
            SetNameCell(r, COL_Gyoji, info.Gyoji)
            FpSpread1_Sheet1.Cells(r, COL_GkatsuM).Value = info.GkatsuM
            FpSpread1_Sheet1.Cells(r, COL_JkatsuM).Value = info.JkatsuM
            FpSpread1_Sheet1.Cells(r, COL_CkatsuM).Value = info.CkatsuM
            FpSpread1_Sheet1.Cells(r, COL_GyojiM).Value = info.GyojiM

            ' Terms 1, 2 and 3 and the year (9) go to column offsets 0 to 3 of each activity.
            ' DetailCellSetInfo locks offsets 0 to 2, so only the i = 3 column stays editable.
            Dim terms As Integer() = {1, 2, 3, 9}
            For i As Integer = 0 To 3
                Dim t As ComClass.JD_INFO = C_CL.L_JD_INFO.FindData(terms(i), jd.JidoId)
                FpSpread2_Sheet1.Cells(r, COL_GkatsuM1 + i).Value = t.GkatsuM
                FpSpread2_Sheet1.Cells(r, COL_JkatsuM1 + i).Value = t.JkatsuM
                FpSpread2_Sheet1.Cells(r, COL_CkatsuM1 + i).Value = t.CkatsuM
                FpSpread2_Sheet1.Cells(r, COL_GyojiM1 + i).Value = t.GyojiM
            Next

            ' Findings of the selected term come from the cache; a pupil without one gets an empty
            ' cell.
            FpSpread3_Sheet1.Cells(r, COL_TSyoken).Value = GetTSyoken(G_Gaki, jd.JidoId)
            r += 1
        Next

        FpSpread1.CustomSaveBackColorAll()
        FpSpread2.CustomSaveBackColorAll()
        FpSpread3.CustomSaveBackColorAll()
        ' Grid visibility and focus are set again after refilling, because G_Gaki may have changed
        ' since start-up.
        ControlGaki()
        ControlFocus()
    End Sub

    ''' <summary>The three heading rows: locked, centred, in the heading colour.</summary>
    Private Sub HeaderCellSetInfo(ByVal sh As SheetView)
        ' Covers rows 0 to ROW_Title3 across every column of the given sheet.
        With sh.Cells(0, 0, ROW_Title3, sh.ColumnCount - 1)
            .Locked = True
            .TabStop = False
            .BackColor = CLR_Header
            .HorizontalAlignment = CellHorizontalAlignment.Center
            .VerticalAlignment = CellVerticalAlignment.Center
        End With
    End Sub

    ''' <summary>
    ''' The pupil rows: number and name locked; the term grid's activity names are lists and its ○
    ''' cells take the mark; the year grid takes the mark in the year's columns only; the findings
    ''' are free text.
    ''' </summary>
    Private Sub DetailCellSetInfo()
        For Each sh As SheetView In {FpSpread1_Sheet1, FpSpread2_Sheet1, FpSpread3_Sheet1}
            ' A grid with no pupil rows is skipped, because the detail range would be empty.
            If sh.RowCount <= ROW_Title3 + 1 Then Continue For
            ' Every detail cell starts as an unlocked two-character text cell with the IME off,
            ' which is enough for ○. The narrower ranges below then override the number, name,
            ' locked-term and findings cells.
            With sh.Cells(ROW_Title3 + 1, 0, sh.RowCount - 1, sh.ColumnCount - 1)
                .CellType = New CellType.TextCellType With {.MaxLength = 2}
                .Locked = False
                .TabStop = True
                .HorizontalAlignment = CellHorizontalAlignment.Center
                .VerticalAlignment = CellVerticalAlignment.Center
                .ImeMode = ImeMode.Disable
            End With
            With sh.Cells(ROW_Title3 + 1, COL_MeiboNo, sh.RowCount - 1, COL_JidoNm)
                .Locked = True
                .TabStop = False
            End With
            sh.Cells(ROW_Title3 + 1, COL_JidoNm, sh.RowCount - 1, COL_JidoNm).HorizontalAlignment = CellHorizontalAlignment.Left
        Next

        ' Uses the year grid's last row; it equals the other grids' because ProcSearch gives all
        ' three the same count.
        Dim last As Integer = FpSpread2_Sheet1.RowCount - 1
        If last > ROW_Title3 Then
            For Each c As Integer In {COL_GkatsuM1, COL_JkatsuM1, COL_CkatsuM1, COL_GyojiM1}
                ' For each activity, columns c to c+2 are terms 1 to 3: read-only and greyed. The
                ' fourth column is left editable.
                With FpSpread2_Sheet1.Cells(ROW_Title3 + 1, c, last, c + 2)
                    .Locked = True
                    .TabStop = False
                    .BackColor = CLR_Disabled
                End With
            Next
            With FpSpread3_Sheet1.Cells(ROW_Title3 + 1, COL_TSyoken, last, COL_TSyoken)
                ' Findings take up to 400 characters, line breaks included, while ShowCounter
                ' leaves line breaks out of its count.
                .CellType = New CellType.TextCellType With {.Multiline = True, .WordWrap = True, .MaxLength = 400}
                .HorizontalAlignment = CellHorizontalAlignment.Left
                .ImeMode = ImeMode.Hiragana
            End With
            For r As Integer = ROW_Title3 + 1 To last
                FpSpread3_Sheet1.Rows(r).Height = 48
                For Each c As Integer In {COL_Gkatsu, COL_Jkatsu, COL_Ckatsu, COL_Gyoji}
                    FpSpread1_Sheet1.Cells(r, c).HorizontalAlignment = CellHorizontalAlignment.Left
                    FpSpread1_Sheet1.Cells(r, c).ImeMode = ImeMode.Hiragana
                Next
            Next
        End If
    End Sub

    ''' <summary>An activity-name cell: its list (the teacher's names, and its own value) and value.</summary>
    Private Sub SetNameCell(ByVal r As Integer, ByVal c As Integer, ByVal value As String)
        ' The same array serves as both display items and item data, so the cell's value is the
        ' name itself.
        Dim items As String() = NameList(c, value)
        FpSpread1_Sheet1.Cells(r, c).CellType = New CellType.ComboBoxCellType With {.Items = items, .ItemData = items}
        FpSpread1_Sheet1.Cells(r, c).Value = value
    End Sub

    ''' <summary>The names offered in an activity column (a blank first; current added when unlisted).</summary>
    Private Function NameList(ByVal c As Integer, ByVal current As String) As String()
        ' The combo setup call fills v and d; only v, the display list, is returned.
        Dim v As String() = Nothing
        Dim d As String() = Nothing
        Select Case c
            Case COL_Gkatsu : DBGlobal.G_TC.SetGkatsuCombo(v, d, current)
            Case COL_Jkatsu : DBGlobal.G_TC.SetJkatsuCombo(v, d, current)
            Case COL_Ckatsu : DBGlobal.G_TC.SetCkatsuCombo(v, d, current)
            ' Any column other than the first three gets the 学校行事 list; callers pass only name
            ' columns.
            Case Else : DBGlobal.G_TC.SetGyojiCombo(v, d, current)
        End Select
        Return v
    End Function

    ''' <summary>
    ''' Used by CheckRow and the term grid's paste check to pick the combo-box columns.
    ''' </summary>
    Private Function IsNameCol(ByVal c As Integer) As Boolean
        Return c = COL_Gkatsu OrElse c = COL_Jkatsu OrElse c = COL_Ckatsu OrElse c = COL_Gyoji
    End Function

    ''' <summary>
    ''' The term grid's ○ columns, which accept no typed characters.
    ''' </summary>
    Private Function IsMarkCol(ByVal c As Integer) As Boolean
        Return c = COL_GkatsuM OrElse c = COL_JkatsuM OrElse c = COL_CkatsuM OrElse c = COL_GyojiM
    End Function

    ''' <summary>The year's own ○ columns of the year grid.</summary>
    Private Function IsYearCol(ByVal c As Integer) As Boolean
        ' Only these columns of the year grid take a click, Z or a pasted ○.
        Return c = COL_GkatsuM9 OrElse c = COL_JkatsuM9 OrElse c = COL_CkatsuM9 OrElse c = COL_GyojiM9
    End Function

#End Region

#Region "画面制御"

    ''' <summary>The term grid for a term, the year grid for the year; no term before term 1 to paste from.</summary>
    Private Sub ControlGaki()
        ' Example: G_Gaki 1 shows the term grid with paste disabled, 2 enables paste, and 9 shows
        ' the year grid with paste disabled.
        FpSpread1.Visible = (G_Gaki <> 9)
        FpSpread2.Visible = (G_Gaki = 9)
        btnGakiPaste.Enabled = (G_Gaki <> 9 AndAlso G_Gaki > 1)
    End Sub

    ''' <summary>Shows the side panels of the selected tab; preview and auto-font belong to 通知表.</summary>
    Private Sub ControlTab()
        Dim syoken As Boolean = (TabControl1.SelectedIndex = TAB_SYOKEN)
        lblTab.Text = "【" & TabControl1.SelectedTab.Text & "】"
        Label7.Text = If(syoken, "総合所見を入力してください。", "活動名を選び、「○」を付けてください。")
        pnlInput.Visible = Not syoken
        btnGakiPaste.Visible = Not syoken
        btnWordChanged.Visible = Not syoken
        ' Preview and auto-font panels appear only on the findings tab in 通知表; the other font
        ' panel appears on the findings tab in every mode.
        pnlImagePreviewTok.Visible = syoken AndAlso _ExecMode = 起動モード.通知表
        pnlFontControlTok.Visible = syoken AndAlso _ExecMode = 起動モード.通知表
        pnlFontControlMeya.Visible = syoken
        ' Refreshes the counter, which shows 0 unless a findings cell is active.
        ShowCounter()
    End Sub

    ''' <summary>The first input cell of the shown grid takes the focus.</summary>
    Private Sub ControlFocus()
        If TabControl1.SelectedIndex = TAB_SYOKEN Then
            FpSpread3.CustomSetLeftTopCell(True)
        ElseIf G_Gaki = 9 Then
            FpSpread2.CustomSetLeftTopCell(True)
        Else
            FpSpread1.CustomSetLeftTopCell(True)
        End If
    End Sub

    ''' <summary>
    ''' Previewの設定に従ってボタンチェックをする
    ''' </summary>
    Private Sub ControlCheckImagePreview(ByVal Ctl As Control)
        ' _LoadFlag is held True while the switches are set. It is restored in Finally to its
        ' earlier value rather than to False, because the method recurses and the nested calls
        ' must leave the outer value intact.
        Dim prevLoadFlag As Boolean = _LoadFlag
        Try
            _LoadFlag = True
            For Each Con As Control In Ctl.Controls
                ' Any control whose name starts with chkImagePreview is treated as a ComCheckBox
                ' and set to the _Preview state.
                If Con.Name Like "chkImagePreview*" Then
                    With CType(Con, ComControl.ComCheckBox)
                        .Checked = _Preview
                        .Text = If(_Preview, "ＯＮ", "ＯＦＦ")
                    End With
                End If
                ' Recurses into every child, so switches inside panels and tabs are found too.
                ControlCheckImagePreview(Con)
            Next Con
        Finally
            _LoadFlag = prevLoadFlag
        End Try
        ' With preview off, an open preview window is also closed.
        If Not _Preview Then _ImagePreview.Hide()
    End Sub

    ''' <summary>The auto-font switch: its caption, and a shown preview drawn again.</summary>
    Private Sub ControlCheckFontControl(ByVal chk As ComControl.ComCheckBox)
        chk.Text = If(chk.Checked, "ＯＮ", "ＯＦＦ")
        ' Redraws with the new font rule but does not show a hidden window.
        If _ImagePreview.Visible Then RealPreview(False)
    End Sub

    ''' <summary>The character count (line breaks not counted) of the active findings cell.</summary>
    Private Sub ShowCounter()
        Dim sh As SheetView = FpSpread3_Sheet1
        Dim text As String = String.Empty
        ' Counts only when the active cell is a findings cell below the headings.
        If sh.ActiveRowIndex > ROW_Title3 AndAlso sh.ActiveColumnIndex = COL_TSyoken Then
            ' While the cell is being edited its Text has not been updated yet, so the editor's
            ' own text is counted.
            text = If(FpSpread3.EditMode AndAlso FpSpread3.EditingControl IsNot Nothing, FpSpread3.EditingControl.Text, sh.Cells(sh.ActiveRowIndex, COL_TSyoken).Text)
        End If
        ' Example: "ab", CR LF, "c" counts as 3.
        lblCounterTok.Text = text.Replace(vbCr, "").Replace(vbLf, "").Length.ToString()
    End Sub

    ''' <summary>
    ''' 通知表: the findings of the active row drawn as in the report card's box; blnShow shows the
    ''' window, else it is only drawn again. With auto-font on, the text shrinks until it fits.
    ''' </summary>
    Private Sub RealPreview(ByVal blnShow As Boolean)
        ' Turning the preview off also hides a window left open from before.
        If Not _Preview Then
            _ImagePreview.Hide()
            Exit Sub
        End If
        Dim sh As SheetView = FpSpread3_Sheet1
        Dim text As String = sh.Cells(sh.ActiveRowIndex, COL_TSyoken).Text
        If FpSpread3.EditMode AndAlso FpSpread3.EditingControl IsNot Nothing Then text = FpSpread3.EditingControl.Text

        ' The text box is 384 by 104 at (8, 8); the bitmap is 16 pixels larger each way, which
        ' leaves an 8-pixel white margin around it.
        Dim box As New Rectangle(8, 8, 384, 104)
        Dim bmp As New Bitmap(box.Width + 16, box.Height + 16)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            g.DrawRectangle(Pens.Black, box)
            ' With auto-font on, the size starts at 10.5 and drops by 0.5 while the text, wrapped
            ' to the box width, is taller than the box. The loop stops once the size reaches 5, so
            ' 5 is the smallest size. With auto-font off, the text is drawn at 10.5.
            Dim size As Single = 10.5F
            Dim fnt As New Font("ＭＳ ゴシック", size)
            Do While chkFontControlTok.Checked AndAlso size > 5 AndAlso g.MeasureString(text, fnt, box.Width).Height > box.Height
                ' Each discarded font is disposed before the smaller one replaces it.
                fnt.Dispose()
                size -= 0.5F
                fnt = New Font("ＭＳ ゴシック", size)
            Loop
            g.DrawString(text, fnt, Brushes.Black, box)
            fnt.Dispose()
        End Using
        _ImagePreview.Image = bmp

        If blnShow Then
            ' Unless PreviewMove is set, the window is placed 40 pixels in from the bottom-right
            ' corner of the findings grid.
            If Not _ImagePreview.PreviewMove Then
                _ImagePreview.Location = FpSpread3.PointToScreen(New Point(FpSpread3.Width - bmp.Width - 40, FpSpread3.Height - bmp.Height - 40))
            End If
            ' Shown with this form as owner.
            If Not _ImagePreview.Visible Then _ImagePreview.Show(Me)
        End If
    End Sub

#End Region

#Region "データ"

    ''' <summary>The term grid's row into the class data (the term's names and ○).</summary>
    Private Sub SetRow(ByVal r As Integer)
        ' Reads the grid row back into the selected term's record.
        Dim id As String = CStr(FpSpread1_Sheet1.Cells(r, COL_JidoNm).Tag)
        Dim info As ComClass.JD_INFO = C_CL.L_JD_INFO.FindData(G_Gaki, id)
        ' The key fields are set on the found record before SetData, so the stored record carries
        ' this pupil and term.
        info.JidoId = id
        info.Gaki = G_Gaki
        info.Gkatsu = FpSpread1_Sheet1.Cells(r, COL_Gkatsu).Text
        info.Jkatsu = FpSpread1_Sheet1.Cells(r, COL_Jkatsu).Text
        info.Ckatsu = FpSpread1_Sheet1.Cells(r, COL_Ckatsu).Text
        info.Gyoji = FpSpread1_Sheet1.Cells(r, COL_Gyoji).Text
        info.GkatsuM = FpSpread1_Sheet1.Cells(r, COL_GkatsuM).Text
        info.JkatsuM = FpSpread1_Sheet1.Cells(r, COL_JkatsuM).Text
        info.CkatsuM = FpSpread1_Sheet1.Cells(r, COL_CkatsuM).Text
        info.GyojiM = FpSpread1_Sheet1.Cells(r, COL_GyojiM).Text
        C_CL.L_JD_INFO.SetData(info)
    End Sub

    ''' <summary>The screen into the class data: the term's (or the year's ○) and the findings.</summary>
    Private Sub SetJD_INFO()
        ' Ends any open edits, so the typed text is in the cells before they are read.
        FpSpread1.StopCellEditing()
        FpSpread2.StopCellEditing()
        FpSpread3.StopCellEditing()
        ' Loops over FpSpread1's row count for the year grid too; ProcSearch gives both grids the
        ' same count.
        For r As Integer = ROW_Title3 + 1 To FpSpread1_Sheet1.RowCount - 1
            ' For a term, the whole term row is stored. For the year, only the four year ○ columns
            ' go into the term 9 record; the term 1-3 columns are display only.
            If G_Gaki <> 9 Then
                SetRow(r)
            Else
                Dim id As String = CStr(FpSpread2_Sheet1.Cells(r, COL_JidoNm).Tag)
                Dim info As ComClass.JD_INFO = C_CL.L_JD_INFO.FindData(9, id)
                info.JidoId = id
                info.Gaki = 9
                info.GkatsuM = FpSpread2_Sheet1.Cells(r, COL_GkatsuM9).Text
                info.JkatsuM = FpSpread2_Sheet1.Cells(r, COL_JkatsuM9).Text
                info.CkatsuM = FpSpread2_Sheet1.Cells(r, COL_CkatsuM9).Text
                info.GyojiM = FpSpread2_Sheet1.Cells(r, COL_GyojiM9).Text
                C_CL.L_JD_INFO.SetData(info)
            End If
        Next
        ' The selected term's findings go into the cache, empty ones included; SaveTSyoken skips
        ' the empty entries.
        For r As Integer = ROW_Title3 + 1 To FpSpread3_Sheet1.RowCount - 1
            _TSyoken(TSyokenKey(G_Gaki, CStr(FpSpread3_Sheet1.Cells(r, COL_JidoNm).Tag))) = FpSpread3_Sheet1.Cells(r, COL_TSyoken).Text
        Next
    End Sub

    ''' <summary>Saves the screen: the class's records, the print settings and the findings, in one transaction.</summary>
    Private Function ProcExecute() As Boolean
        ' Screen values go into the class data before connecting, so the updates below write what
        ' is shown.
        SetJD_INFO()
        Try
            ' Any failure inside the transaction rolls back all three writes and is rethrown. The
            ' connection is closed in every case, and True is returned only when nothing failed.
            DBGlobal.G_DB.Connect()
            Try
                DBGlobal.G_DB.BeginTransaction()
                C_CL.L_JD_INFO.updateD_JIDO_INFO()
                DBGlobal.G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()
                ' Runs in the same transaction, so its delete and inserts roll back together with
                ' the other updates.
                SaveTSyoken()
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

    ''' <summary>
    ''' Example: term 2 and pupil J001 give "2:J001". SaveTSyoken splits on ':' and takes term then
    ''' id, so the parts must stay in this order.
    ''' </summary>
    Private Shared Function TSyokenKey(ByVal gaki As Integer, ByVal jidoId As String) As String
        Return gaki & ":" & jidoId
    End Function

    ''' <summary>
    ''' A pupil with no cached finding for the term gets an empty string.
    ''' </summary>
    Private Function GetTSyoken(ByVal gaki As Integer, ByVal jidoId As String) As String
        Dim s As String = Nothing
        Return If(_TSyoken.TryGetValue(TSyokenKey(gaki, jidoId), s), s, String.Empty)
    End Function

    ''' <summary>Reads the class's findings (every term).</summary>
    Private Sub LoadTSyoken()
        ' The cache is cleared and tagged with the class before reading, so ProcSearch does not
        ' reload it for the same class.
        _TSyoken.Clear()
        _TSyokenClassId = G_ClassId
        DBGlobal.G_DB.Connect()
        Try
            ' Reads every term of every pupil in the class; the class id is passed as parameter
            ' @p0.
            Using dt As DataTable = DBGlobal.G_DB.Fill("SELECT JidoId, Gaki, TSyoken FROM D_JIDO_TSYOKEN WHERE JidoId IN (SELECT JidoId FROM M_JIDO WHERE ClassId = @p0)", G_ClassId)
                For Each dr As DataRow In dt.Rows
                    _TSyoken(TSyokenKey(CInt(dr("Gaki")), CStr(dr("JidoId")))) = CStr(dr("TSyoken"))
                Next
            End Using
        Finally
            DBGlobal.G_DB.DisConnect(True)
        End Try
    End Sub

    ''' <summary>Writes the class's findings over its rows (in the caller's transaction).</summary>
    Private Sub SaveTSyoken()
        ' Deletes all the class's findings, then inserts every non-empty cache entry. A finding
        ' cleared on screen therefore loses its row, and other loaded terms are written back
        ' unchanged.
        DBGlobal.G_DB.Execute("DELETE FROM D_JIDO_TSYOKEN WHERE JidoId IN (SELECT JidoId FROM M_JIDO WHERE ClassId = @p0)", False, G_ClassId)
        For Each kv As KeyValuePair(Of String, String) In _TSyoken
            If String.IsNullOrEmpty(kv.Value) Then Continue For
            Dim k As String() = kv.Key.Split(":"c)
            DBGlobal.G_DB.Execute("INSERT INTO D_JIDO_TSYOKEN (JidoId, Gaki, TSyoken) VALUES (@p0, @p1, @p2)", False, k(1), CInt(k(0)), kv.Value)
        Next
    End Sub

    ''' <summary>One row a pupil for print and Excel: the term's (or year's) names and ○, and the findings.</summary>
    Private Function GetPrintData() As DataTable
        Dim dt As New DataTable
        ' Every column is a string; ProcExcelGaki reads the columns by these names.
        For Each col As String In {"MeiboNo", "JidoNm", "Gkatsu", "GkatsuM", "Jkatsu", "JkatsuM", "Ckatsu", "CkatsuM", "Gyoji", "GyojiM", "TSyoken"}
            dt.Columns.Add(col, GetType(String))
        Next
        For Each jd As ComClass.JD_BASE In C_CL.L_JD_BASE.FindList(G_ClassId)
            Dim info As ComClass.JD_INFO = C_CL.L_JD_INFO.FindData(G_Gaki, jd.JidoId)
            ' The roll number goes through gfncEmptyCnvInt, then to text; ProcExcelGaki turns it
            ' back into an integer.
            dt.Rows.Add(clsUtil.gfncEmptyCnvInt(jd.MeiboNo).ToString(), jd.Name, info.Gkatsu, info.GkatsuM, info.Jkatsu, info.JkatsuM,
                        info.Ckatsu, info.CkatsuM, info.Gyoji, info.GyojiM, GetTSyoken(G_Gaki, jd.JidoId))
        Next
        Return dt
    End Function

#End Region

#Region "印刷・Excel"

    ''' <summary>The class's list (R_AyumiSougou) in the preview.</summary>
    Private Sub ProcPrint()
        ' The report is disposed in Finally, which also covers the early return when there are no
        ' pupils.
        Dim r As New R_AyumiSougou
        Try
            r.SetNen = CByte(C_CL.D_CL_INFO.Nen)
            r.SetKumi = C_CL.D_CL_INFO.Kumi
            r.SetGakki = DBGlobal.G_SY.L_SY_GAKI.FindData(DBGlobal.G_TC.D_TC_INFO.Gakisei, G_Gaki).NmGaki
            ' The findings column is printed only in 通知表.
            r.SetSyoken = (_ExecMode = 起動モード.通知表)
            Using dt As DataTable = GetPrintData()
                If dt.Rows.Count = 0 Then Return
                r.DataSource = dt
                Using frm As New ComReport.ComViewer
                    frm.Title = Me.Title & Me.SubTitle
                    frm.Report = r
                    frm.ShowDialog()
                End Using
            End Using
        Finally
            r.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The class's list into the Excel template. 指導要録 asks for the seal boxes first; in 通知表
    ''' with no seal settings saved the list goes out without seal boxes.
    ''' </summary>
    Private Sub ProcExcel()
        Select Case _ExecMode
            Case 起動モード.指導要録
                Using frm As New ComDialog.ComKenin
                    frm.ExecMode = ComDialog.ComKenin.起動モード.Excel
                    frm.PrintMode = ComDialog.ComKenin.印刷モード.印刷
                    ' Cancelling the seal dialog ends the export before any file is chosen.
                    If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                End Using
            Case 起動モード.通知表
                Dim kenin As ComTeacher.TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("Kenin")
                ' Without a saved seal setting, a Kenin record with S01 "0" is stored in memory.
                ' ProcExcelGaki then reads 0 from CInt(DB.S01) and adds no seal boxes or extra top
                ' row.
                If String.IsNullOrEmpty(kenin.S01) Then
                    kenin.TeacherId = G_TeacherId
                    kenin.Title = "Kenin"
                    kenin.S01 = "0"
                    DBGlobal.G_TC.L_TC_PRINT_DEFAULT.SetData(kenin)
                End If
        End Select
        Using dt As DataTable = GetPrintData()
            ' With no pupils no file dialog opens and nothing is written.
            If dt.Rows.Count = 0 Then Exit Sub
            ProcExcelGaki(dt)
        End Using
    End Sub

#End Region

#Region "イベント"

    Private Sub FpSpread1_EditingControlClick(ByVal sender As Object, ByVal e As EventArgs) Handles FpSpread1.CustomEditingControlClick
        Dim r As Integer = FpSpread1_Sheet1.ActiveRowIndex
        Dim c As Integer = FpSpread1_Sheet1.ActiveColumnIndex
        ' Only a left click on an unlocked ○ cell acts.
        If TypeOf e Is MouseEventArgs AndAlso CType(e, MouseEventArgs).Button = MouseButtons.Left AndAlso
           Not FpSpread1_Sheet1.Cells(r, c).Locked AndAlso IsMarkCol(c) Then
            ' Switches the mark on or off, then stores the row at once.
            FpSpread1_Sheet1.Cells(r, c).Value = If(FpSpread1_Sheet1.Cells(r, c).Text = MARU, String.Empty, MARU)
            SetRow(r)
        End If
    End Sub

    Private Sub FpSpread2_EditingControlClick(ByVal sender As Object, ByVal e As EventArgs) Handles FpSpread2.CustomEditingControlClick
        Dim r As Integer = FpSpread2_Sheet1.ActiveRowIndex
        Dim c As Integer = FpSpread2_Sheet1.ActiveColumnIndex
        If TypeOf e Is MouseEventArgs AndAlso CType(e, MouseEventArgs).Button = MouseButtons.Left AndAlso
           Not FpSpread2_Sheet1.Cells(r, c).Locked AndAlso IsYearCol(c) Then
            ' The year grid is written to the class data only by SetJD_INFO.
            FpSpread2_Sheet1.Cells(r, c).Value = If(FpSpread2_Sheet1.Cells(r, c).Text = MARU, String.Empty, MARU)
        End If
    End Sub

    ''' <summary>Z gives ○ and moves down to the next pupil; the key goes no further.</summary>
    Private Sub FpSpread1_CustomEditingControlKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles FpSpread1.CustomEditingControlKeyDown
        Dim r As Integer = FpSpread1_Sheet1.ActiveRowIndex
        Dim c As Integer = FpSpread1_Sheet1.ActiveColumnIndex
        ' Plain Z (no modifier) in a ○ column sets the mark rather than toggling it, runs
        ' validation, then moves one cell down. SuppressKeyPress keeps the letter out of the
        ' editor.
        If IsMarkCol(c) AndAlso e.KeyCode = Keys.Z AndAlso e.Modifiers = Keys.None Then
            FpSpread1_Sheet1.Cells(r, c).Value = MARU
            FpSpread1.DoValidatingEvent()
            FpSpread1.CustomSetNextCell(ComSpread.ComSpread.移動方向.下移動, r, c, True, True)
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub FpSpread2_CustomEditingControlKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles FpSpread2.CustomEditingControlKeyDown
        Dim r As Integer = FpSpread2_Sheet1.ActiveRowIndex
        Dim c As Integer = FpSpread2_Sheet1.ActiveColumnIndex
        If IsYearCol(c) AndAlso e.KeyCode = Keys.Z AndAlso e.Modifiers = Keys.None Then
            FpSpread2_Sheet1.Cells(r, c).Value = MARU
            FpSpread2.DoValidatingEvent()
            FpSpread2.CustomSetNextCell(ComSpread.ComSpread.移動方向.下移動, r, c, True, True)
            e.SuppressKeyPress = True
        End If
    End Sub

    ''' <summary>Typing in a ○ column is refused (the mark comes by click or Z).</summary>
    Private Sub FpSpread1_CustomEditingControlKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles FpSpread1.CustomEditingControlKeyPress
        ' Marking the character handled blocks any typed text in ○ columns.
        If IsMarkCol(FpSpread1_Sheet1.ActiveColumnIndex) Then e.Handled = True
    End Sub

    Private Sub FpSpread2_CustomEditingControlKeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles FpSpread2.CustomEditingControlKeyPress
        If IsYearCol(FpSpread2_Sheet1.ActiveColumnIndex) Then e.Handled = True
    End Sub

    ''' <summary>The value of the term grid's cell as it was when its editing began.</summary>
    Private _EditOldValue As Object

    Private Sub FpSpread1_EditModeOn(ByVal sender As Object, ByVal e As EventArgs) Handles FpSpread1.EditModeOn
        ' Remembered so CheckRow can restore it when a typed name is not in the list.
        _EditOldValue = FpSpread1_Sheet1.Cells(FpSpread1_Sheet1.ActiveRowIndex, FpSpread1_Sheet1.ActiveColumnIndex).Value
    End Sub

    ''' <summary>
    ''' An activity name that is not in its list is refused (the cell's value from before the edit
    ''' comes back); the row then goes into the class data.
    ''' </summary>
    Private Sub CheckRow(ByVal r As Integer, ByVal c As Integer)
        ' Heading rows and indices past the last row are ignored.
        If r <= ROW_Title3 OrElse r >= FpSpread1_Sheet1.RowCount Then Exit Sub
        If IsNameCol(c) Then
            Dim cell As Cell = FpSpread1_Sheet1.Cells(r, c)
            Dim ct As CellType.ComboBoxCellType = TryCast(cell.CellType, CellType.ComboBoxCellType)
            ' Example: a name typed into a 学級活動 cell that is not among its items is replaced by
            ' the value from before the edit. Cells without a combo type are left alone.
            If ct IsNot Nothing AndAlso Array.IndexOf(ct.Items, cell.Text) < 0 Then cell.Value = _EditOldValue
        End If
        ' The row is stored even when nothing changed.
        SetRow(r)
    End Sub

    Private Sub FpSpread1_LeaveCell(ByVal sender As Object, ByVal e As LeaveCellEventArgs) Handles FpSpread1.LeaveCell
        ' Checks the cell being left, using the row and column passed in the event.
        CheckRow(e.Row, e.Column)
    End Sub

    Private Sub FpSpread1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles FpSpread1.Validating
        ' Editing is ended first so the typed text is in the cell when CheckRow reads it.
        FpSpread1.StopCellEditing()
        CheckRow(FpSpread1_Sheet1.ActiveRowIndex, FpSpread1_Sheet1.ActiveColumnIndex)
    End Sub

    ''' <summary>○ columns take only ○, activity columns only a listed name; blanks clear.</summary>
    Private Sub FpSpread1_PasteItemCheck2(ByVal sender As Object, ByVal e As ComSpread.PasteItemCheckEventArgs) Handles FpSpread1.PasteItemCheck2
        ' Blank values pass through, so pasting an empty cell clears it.
        If String.IsNullOrEmpty(e.PasteValue) Then Exit Sub
        ' AndAlso binds before OrElse: a ○ column rejects anything but ○, and a name column
        ' rejects any name outside the list. That list is built with an empty current value, so
        ' only the offered names are accepted.
        If IsMarkCol(e.PasteCol) AndAlso e.PasteValue <> MARU OrElse
           IsNameCol(e.PasteCol) AndAlso Array.IndexOf(NameList(e.PasteCol, String.Empty), e.PasteValue) < 0 Then
            e.PasteValue = String.Empty
            e.Cancel = True
        End If
    End Sub

    Private Sub FpSpread2_PasteItemCheck2(ByVal sender As Object, ByVal e As ComSpread.PasteItemCheckEventArgs) Handles FpSpread2.PasteItemCheck2
        ' Year columns reject anything but ○; other columns are not checked.
        If Not String.IsNullOrEmpty(e.PasteValue) AndAlso IsYearCol(e.PasteCol) AndAlso e.PasteValue <> MARU Then
            e.PasteValue = String.Empty
            e.Cancel = True
        End If
    End Sub

    Private Sub FpSpread1_PasteItemExec(ByVal sender As Object, ByVal e As ComSpread.PasteItemExecEventArgs) Handles FpSpread1.PasteItemExec
        ' Each pasted row goes straight into the class data.
        SetRow(e.PasteRow)
    End Sub

    ''' <summary>The preview shows the findings only; on the activity grid it is put away.</summary>
    Private Sub FpSpread1_PreviewOff(ByVal sender As Object, ByVal e As EventArgs) Handles FpSpread1.Enter, FpSpread1.EnterCell, FpSpread1.EditChange
        ' Entering, moving within or editing the term grid hides the findings preview.
        _ImagePreview.Hide()
    End Sub

    ''' <summary>Entering a findings cell: its character count, and in 通知表 its preview.</summary>
    Private Sub FpSpread3_EnterCell(ByVal sender As Object, ByVal e As EventArgs) Handles FpSpread3.Enter, FpSpread3.EnterCell
        ShowCounter()
        If _ExecMode <> 起動モード.通知表 Then Exit Sub
        ' In 通知表, a findings cell shows the preview; any other cell hides it.
        If FpSpread3_Sheet1.ActiveRowIndex > ROW_Title3 AndAlso FpSpread3_Sheet1.ActiveColumnIndex = COL_TSyoken Then
            RealPreview(True)
        Else
            _ImagePreview.Hide()
        End If
    End Sub

    ''' <summary>Typing findings: the count follows, and a shown preview is drawn again.</summary>
    Private Sub FpSpread3_EditChange(ByVal sender As Object, ByVal e As EditorNotifyEventArgs) Handles FpSpread3.EditChange
        ShowCounter()
        ' Redraws only a preview already shown; typing does not open it.
        If _ExecMode = 起動モード.通知表 AndAlso _ImagePreview.Visible Then RealPreview(False)
    End Sub

    ''' <summary>
    ''' 活動名の編集: the teacher's activity names (F_AyumiCmbList); on OK the dialog saves them and the
    ''' lists built again, the screen's entries kept.
    ''' </summary>
    Private Sub btnWordChanged_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnWordChanged.Click
        ' Screen entries go into the class data before the dialog. A cancelled dialog then leaves
        ' the screen as it is, while OK rebuilds it from that data.
        _ImagePreview.Hide()
        SetJD_INFO()
        Using frm As New F_AyumiCmbList
            If frm.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        End Using
        ' Rebuilds the name lists from the edited names; the findings cache is kept because the
        ' class has not changed.
        ProcSearch(画面表示理由.初期表示)
    End Sub

#End Region

End Class
