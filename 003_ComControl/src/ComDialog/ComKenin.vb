Imports ComDB

Namespace ComDialog

    ''' <summary>
    ''' 検印欄の設定: asks, before a 指導要録 print or Excel output, how many seal boxes (0 to 5) to
    ''' put on it and their captions. They are the teacher's print setting "KeninSido" (S01 the
    ''' count, S02 to S06 the captions); OK saves them.
    ''' </summary>
    Public Class ComKenin
        Inherits Form

        ''' <summary>
        ''' Excel only changes the word in the caption built in OnLoad; nothing else here reads it.
        ''' </summary>
        Public Enum 起動モード
            DB_
            Excel
        End Enum

        Public Enum 印刷モード
            印刷
        End Enum

        ''' <summary>
        ''' The key under which the print default is found in L_TC_PRINT_DEFAULT and saved back.
        ''' </summary>
        Private Const TITLE As String = "KeninSido"

        Public Property ExecMode As 起動モード
        Public Property PrintMode As 印刷モード
        ''' <summary>True: the output is the 行動の記録 of 校務支援連携.</summary>
        Public Property P_校務支援行動の記録 As Boolean
        ''' <summary>True: the output is the linkage file, which has no seal boxes, so none are asked for.</summary>
        Public Property P_C4 As Boolean

        Private ReadOnly lblKenin As New Label With {.Text = "検印欄の数", .Location = New Point(16, 18), .AutoSize = True}
        Private ReadOnly cmbKenin As New ComboBox With {.Name = "cmbKenin", .DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(110, 14), .Width = 80}
        ''' <summary>
        ''' Five boxes named txtKenin1 to txtKenin5, 62 px apart from x = 16. For example, the fifth
        ''' (i = 4) sits at x = 264.
        ''' </summary>
        Private ReadOnly txtKenin As TextBox() = Enumerable.Range(0, 5).Select(Function(i) New TextBox With {.Name = "txtKenin" & (i + 1), .Location = New Point(16 + 62 * i, 50), .Width = 56}).ToArray()
        Private WithEvents btnOK As New Button With {.Name = "btnOK", .Text = "OK", .Location = New Point(150, 90)}
        ''' <summary>
        ''' With CancelButton set, Esc or this button closes the form with Cancel without running
        ''' btnOK_Click, so nothing is saved.
        ''' </summary>
        Private ReadOnly btnCancel As New Button With {.Name = "btnCancel", .Text = "キャンセル", .Location = New Point(240, 90), .DialogResult = DialogResult.Cancel}

        Public Sub New()
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            MaximizeBox = False
            MinimizeBox = False
            ClientSize = New Size(336, 130)
            Controls.AddRange(New Control() {lblKenin, cmbKenin, btnOK, btnCancel})
            Controls.AddRange(txtKenin)
            ' AcceptButton makes Enter run btnOK_Click, the only path that saves.
            AcceptButton = btnOK
            CancelButton = btnCancel
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            ' Example: ExecMode Excel with P_校務支援行動の記録 True gives "検印欄の設定（Excel出力・行動の記録）"; DB_
            ' gives "印刷".
            Text = "検印欄の設定（" & If(ExecMode = 起動モード.Excel, "Excel出力", "印刷") & If(P_校務支援行動の記録, "・行動の記録", "") & "）"
            ' The combo is filled before the saved value is applied, so SelectedValue has items to
            ' match.
            DBGlobal.G_SY.SetKeninCombo(cmbKenin)
            Dim dat As ComTeacher.TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(TITLE)
            ' An empty S01 leaves whatever selection SetKeninCombo gave the combo.
            If dat.S01 <> "" Then cmbKenin.SelectedValue = dat.S01
            For i As Integer = 0 To 4
                txtKenin(i).Text = dat.Value(i + 2)
            Next
            ' With P_C4 the saved values are still shown, only greyed out, and OK still saves them
            ' unchanged.
            cmbKenin.Enabled = Not P_C4
            For Each t As TextBox In txtKenin
                t.Enabled = Not P_C4
            Next
            MyBase.OnLoad(e)
        End Sub

        Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
            ' The stored row is fetched, overwritten from the controls and handed back with
            ' SetData before the database write, so the in-memory settings change even if the
            ' write then fails.
            Dim dat As ComTeacher.TC_PRINT_DEFAULT = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData(TITLE)
            dat.TeacherId = ComShare.GL.clsGlobal.G_TeacherId
            dat.Title = TITLE
            dat.S01 = CStr(cmbKenin.SelectedValue)
            dat.S02 = txtKenin(0).Text
            dat.S03 = txtKenin(1).Text
            dat.S04 = txtKenin(2).Text
            dat.S05 = txtKenin(3).Text
            dat.S06 = txtKenin(4).Text
            DBGlobal.G_TC.L_TC_PRINT_DEFAULT.SetData(dat)
            DBGlobal.G_DB.Connect()
            ' A failure in the update rolls back and rethrows. DialogResult is then never set and
            ' the dialog stays open. DisConnect runs in every case.
            Try
                DBGlobal.G_DB.BeginTransaction()
                Try
                    DBGlobal.G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()
                    DBGlobal.G_DB.Commit()
                Catch
                    DBGlobal.G_DB.RollBack()
                    Throw
                End Try
            Finally
                DBGlobal.G_DB.DisConnect(True)
            End Try
            ' Setting DialogResult closes the modal dialog with OK only after the commit
            ' succeeded.
            DialogResult = DialogResult.OK
        End Sub

    End Class

End Namespace
