Imports ComDB.DBGlobal
Imports ComShare.GL.clsGlobal

''' <summary>
''' The register's (出席簿) print and Excel settings, twin of F_WHICHI: in the caller's print
''' settings the sheet title (S01), counts or remarks (S06), the remarks column (S07), the sick and
''' accident columns (S08), the seal boxes (S09 on, S10 count, S11-S15 captions) and the mark
''' printed for 出席 (S16 on, S17), saved under FormName on OK; for one month (起動モード.月), the
''' terms of that month to take (P_OUTPUTGAKI).
''' </summary>
Public Class F_WHICHI_BO
    Inherits ComControl.ComHimaSubFormA

    ''' <summary>
    ''' Only the dialog's title and icon in OnLoad depend on this mode; OnOkButton saves the same
    ''' settings for print and for Excel.
    ''' </summary>
    Enum 出力モード
        印刷
        Excel
    End Enum

    ''' <summary>
    ''' 月 hides the counts-or-remarks checkbox and is the only mode that builds term checkboxes; 学期
    ''' and 年間 behave alike in this dialog.
    ''' </summary>
    Enum 起動モード
        月
        学期
        年間
    End Enum

    ''' <summary>
    ''' Must be set before the dialog is shown, because OnLoad reads it with no Nothing check;
    ''' OnOkButton writes the user's choices into it and saves it.
    ''' </summary>
    Public _TC_PRINT_DEFAULT As ComTeacher.TC_PRINT_DEFAULT
    Public FormName As String = String.Empty
    Public P_BIKO As Boolean
    Public P_MONTH As String = String.Empty
    ''' <summary>
    ''' P_TCN and P_MONTH are read only in 月 mode; with P_TCN Nothing no term boxes are built, so OK
    ''' skips the term check.
    ''' </summary>
    Public P_TCN As ComTeacher.TCN

    Private _OutPutMode As 出力モード = 出力モード.印刷
    Private _ExecMode1 As 起動モード = 起動モード.月
    Private _ExecMode2 As F_SYUKETSU_BIKO.起動モード = F_SYUKETSU_BIKO.起動モード.児童情報
    ''' <summary>
    ''' ReadOnly, so P_OUTPUTGAKI always returns this one list, which OnOkButton clears and refills.
    ''' </summary>
    Private ReadOnly _OutputGaki As New List(Of Integer)

    Private ReadOnly txtTitle As New TextBox With {.Name = "txtTitle", .Width = 300}
    Private ReadOnly chkSyuketsu As New CheckBox With {.Name = "chkSyuketsu", .Text = "出欠の集計を出力する（外すと備考）", .AutoSize = True}
    Private ReadOnly chkBiko As New CheckBox With {.Name = "chkBiko", .Text = "備考欄", .AutoSize = True}
    Private ReadOnly chkByouki As New CheckBox With {.Name = "chkByouki", .Text = "病気・事故欄", .AutoSize = True}
    Private ReadOnly chkSyuseki As New CheckBox With {.Name = "chkSyuseki", .Text = "出席の記号", .AutoSize = True}
    Private ReadOnly txtSyuseki As New TextBox With {.Name = "txtSyuseki", .Width = 40}
    Private ReadOnly chkKenin As New CheckBox With {.Name = "chkKenin", .Text = "押印欄を印刷する", .AutoSize = True}
    ''' <summary>
    ''' The 0 to 5 range matches the five caption boxes in txtKenin, and so settings S11 to S15.
    ''' </summary>
    Private ReadOnly numKenin As New NumericUpDown With {.Name = "numKenin", .Minimum = 0, .Maximum = 5, .Width = 50}
    ''' <summary>
    ''' Box i (0 to 4) is filled from setting 11 + i on load and written back to S11 to S15 on OK.
    ''' </summary>
    Private ReadOnly txtKenin As TextBox() = Enumerable.Range(1, 5).Select(Function(i) New TextBox With {.Name = "txtKenin" & i, .Width = 70}).ToArray()
    Private ReadOnly pnlGaki As New FlowLayoutPanel With {.Name = "pnlGaki", .AutoSize = True}

    Public WriteOnly Property OutPutMode As 出力モード
        Set(value As 出力モード)
            _OutPutMode = value
        End Set
    End Property

    Public WriteOnly Property ExecMode1 As 起動モード
        Set(value As 起動モード)
            _ExecMode1 = value
        End Set
    End Property

    Public WriteOnly Property ExecMode2 As F_SYUKETSU_BIKO.起動モード
        Set(value As F_SYUKETSU_BIKO.起動モード)
            _ExecMode2 = value
        End Set
    End Property

    ''' <summary>The terms chosen for the month (empty: every term).</summary>
    Public ReadOnly Property P_OUTPUTGAKI As List(Of Integer)
        Get
            Return _OutputGaki
        End Get
    End Property

    Public Sub New()
        ' The body spans from 40 down to 260 (40 + 220), so the bottom panel is moved to 263 below
        ' it.
        Dim body As New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .Left = 12, .Top = 40, .Width = 430, .Height = 220}
        Dim line1 As New FlowLayoutPanel With {.AutoSize = True}
        line1.Controls.AddRange({New Label With {.Text = "表題", .AutoSize = True}, txtTitle})
        Dim line2 As New FlowLayoutPanel With {.AutoSize = True}
        line2.Controls.AddRange({chkBiko, chkByouki, chkSyuseki, txtSyuseki})
        Dim line3 As New FlowLayoutPanel With {.AutoSize = True}
        line3.Controls.AddRange({chkKenin, New Label With {.Text = "欄数", .AutoSize = True}, numKenin})
        Dim line4 As New FlowLayoutPanel With {.AutoSize = True}
        line4.Controls.AddRange(txtKenin)
        body.Controls.AddRange({line1, chkSyuketsu, line2, line3, line4, pnlGaki})
        Controls.Add(body)
        ClientSize = New Size(451, 330)
        pnlBottom.Top = 263
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        TitleString = If(_OutPutMode = 出力モード.印刷, "印刷の設定", "出力の設定")
        IconImage = If(_OutPutMode = 出力モード.印刷, "アイコン_印刷", "アイコン_Excel出力")
        ' An empty saved title falls back to 出席簿.
        txtTitle.Text = If(_TC_PRINT_DEFAULT.S01 = "", "出席簿", _TC_PRINT_DEFAULT.S01)
        chkSyuketsu.Checked = _TC_PRINT_DEFAULT.S06 = "1"
        chkSyuketsu.Visible = _ExecMode1 <> 起動モード.月              ' the register chooses on its screen
        chkBiko.Checked = _TC_PRINT_DEFAULT.S07 = "1"
        chkByouki.Checked = _TC_PRINT_DEFAULT.S08 = "1"
        chkSyuseki.Checked = _TC_PRINT_DEFAULT.S16 = "1"
        txtSyuseki.Text = _TC_PRINT_DEFAULT.S17
        chkKenin.Checked = _TC_PRINT_DEFAULT.S09 = "1"
        ' Val turns non-numeric text into 0, and the clamp keeps the value within numKenin's
        ' range, since a NumericUpDown throws on an out-of-range Value; "7" loads as 5 and "abc"
        ' as 0.
        numKenin.Value = Math.Max(0, Math.Min(5, CInt(Val(_TC_PRINT_DEFAULT.S10))))
        For i As Integer = 0 To 4
            txtKenin(i).Text = _TC_PRINT_DEFAULT.Value(11 + i)
        Next
        ' one month: a box for each term the month falls in
        If _ExecMode1 = 起動モード.月 AndAlso P_TCN IsNot Nothing Then
            ' A term gets a box when its MonthDictionary list contains P_MONTH as a number, e.g.
            ' "4" becomes 4. Each box's Tag holds the term number that OK reads back.
            For Each g As Integer In P_TCN.GakiList.Where(Function(x) P_TCN.MonthDictionary(x).Contains(CInt(Val(P_MONTH))))
                pnlGaki.Controls.Add(New CheckBox With {.Name = "chkGaki" & g, .Text = P_TCN.SyuuanGaki(G_TC, g).NmGaki, .Tag = g, .Checked = True, .AutoSize = True})
            Next
        End If
    End Sub

    ''' <summary>Keeps the choices in the caller's print settings and saves them under FormName.</summary>
    Protected Overrides Function OnOkButton() As Boolean
        ' Cleared first on every OK, so the list holds only the boxes ticked this time.
        _OutputGaki.Clear()
        _OutputGaki.AddRange(pnlGaki.Controls.OfType(Of CheckBox)().Where(Function(c) c.Checked).Select(Function(c) CInt(c.Tag)))
        ' When term boxes exist, at least one must be ticked; otherwise a message is shown and
        ' False is returned before anything is saved.
        If pnlGaki.Controls.Count > 0 AndAlso _OutputGaki.Count = 0 Then
            ComShare.MS.clsMsg.ShowMessage(Me, ComShare.MS.clsMsg.メッセージID.入力がありません, "学期")
            Return False
        End If

        ' Checkboxes are stored as "1" or "0", the strings the callers compare against "1"; the
        ' row is tagged with the teacher and with FormName as its title.
        _TC_PRINT_DEFAULT.TeacherId = G_TeacherId
        _TC_PRINT_DEFAULT.Title = FormName
        _TC_PRINT_DEFAULT.S01 = txtTitle.Text
        _TC_PRINT_DEFAULT.S06 = If(chkSyuketsu.Checked, "1", "0")
        _TC_PRINT_DEFAULT.S07 = If(chkBiko.Checked, "1", "0")
        _TC_PRINT_DEFAULT.S08 = If(chkByouki.Checked, "1", "0")
        _TC_PRINT_DEFAULT.S16 = If(chkSyuseki.Checked, "1", "0")
        _TC_PRINT_DEFAULT.S17 = txtSyuseki.Text
        _TC_PRINT_DEFAULT.S09 = If(chkKenin.Checked, "1", "0")
        ' Stored as a whole-number string, so the callers' CInt of S10 reads it back.
        _TC_PRINT_DEFAULT.S10 = CInt(numKenin.Value).ToString()
        _TC_PRINT_DEFAULT.S11 = txtKenin(0).Text
        _TC_PRINT_DEFAULT.S12 = txtKenin(1).Text
        _TC_PRINT_DEFAULT.S13 = txtKenin(2).Text
        _TC_PRINT_DEFAULT.S14 = txtKenin(3).Text
        _TC_PRINT_DEFAULT.S15 = txtKenin(4).Text
        ' The save runs in its own transaction: a failure rolls back and rethrows, so True is not
        ' returned, and DisConnect runs either way.
        G_TC.L_TC_PRINT_DEFAULT.SetData(_TC_PRINT_DEFAULT)
        G_DB.Connect()
        Try
            G_DB.BeginTransaction()
            Try
                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()
                G_DB.Commit()
            Catch
                G_DB.RollBack()
                Throw
            End Try
        Finally
            G_DB.DisConnect(True)
        End Try
        ' Reached only after the commit succeeds.
        Return True
    End Function

End Class
