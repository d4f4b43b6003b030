Imports ComShare.GL.clsGlobal
Imports ComDB.DBGlobal

Namespace PRJ_Gyoujiyotei

    ''' <summary>
    ''' 行事予定 (event schedule) of the current class: the school calendar a month at a time, each
    ''' day with a check for a holiday (M_TC_CALENDAR). OK saves the days changed in any month and
    ''' reads the calendar into C_TCN again.
    ''' </summary>
    Public Class F_Gyoujiyotei
        Inherits ComControl.ComHimaSubFormA

        Public Property C_CL As ComClass.CL
        Public Property C_TCN As ComTeacher.TCN
        Public Property IsSubDialog As Boolean
        ''' <summary>The screens pass 2 (行事予定作成).</summary>
        Public Property execMode As Integer
        ''' <summary>Month shown first (April when 0).</summary>
        Public Property InitMonth As Integer

        Friend WithEvents cmbMonth As New ComboBox()
        Friend WithEvents lstDay As New CheckedListBox()

        ' Holiday flag of every day of the school year ("yyyyMMdd"), as the dialog shows it.
        Private ReadOnly _Kyujitsu As New Dictionary(Of String, Boolean)
        Private _LoadFlg As Boolean

        Public Sub New()
            TitleString = "　行事予定（休日の設定）"
            ClientSize = New Size(560, 420)
            pnlBottom.SetBounds(4, 353, 552, 63)
            cmbMonth.DropDownStyle = ComboBoxStyle.DropDownList
            cmbMonth.SetBounds(20, 44, 100, 24)
            For Each m As Integer In {4, 5, 6, 7, 8, 9, 10, 11, 12, 1, 2, 3}
                cmbMonth.Items.Add(m & "月")
            Next
            lstDay.SetBounds(20, 76, 520, 270)
            lstDay.MultiColumn = True
            lstDay.ColumnWidth = 120
            lstDay.CheckOnClick = True
            Controls.AddRange(New Control() {cmbMonth, lstDay,
                                             New Label() With {.Text = "休日にする日にチェックを付けてください。", .AutoSize = True, .Location = New Point(140, 48)}})
        End Sub

        Protected Overrides Sub OnLoad(ByVal e As EventArgs)
            MyBase.OnLoad(e)
            Dim d As New Date(G_Nendo, 4, 1)
            Do While d < New Date(G_Nendo + 1, 4, 1)
                Dim ymd As String = d.ToString("yyyyMMdd")
                _Kyujitsu(ymd) = C_TCN.GetKyujitsuFlgEx(ymd)
                d = d.AddDays(1)
            Loop
            cmbMonth.SelectedIndex = If(InitMonth = 0, 0, (InitMonth + 8) Mod 12)
        End Sub

        ''' <summary>Calendar year of a month of the school year G_Nendo.</summary>
        Private Function MonthYear(ByVal prmMonth As Integer) As Integer
            Return If(prmMonth <= 3, G_Nendo + 1, G_Nendo)
        End Function

        ''' <summary>Lists the days of the month chosen, "4/6（月）", checked on holidays.</summary>
        Private Sub cmbMonth_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbMonth.SelectedIndexChanged
            Dim month As Integer = (cmbMonth.SelectedIndex + 3) Mod 12 + 1
            _LoadFlg = True
            lstDay.Items.Clear()
            For day As Integer = 1 To Date.DaysInMonth(MonthYear(month), month)
                Dim d As New Date(MonthYear(month), month, day)
                lstDay.Items.Add(d.ToString("M/d") & "（" & d.ToString("ddd") & "）", _Kyujitsu(d.ToString("yyyyMMdd")))
            Next
            _LoadFlg = False
        End Sub

        Private Sub lstDay_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs) Handles lstDay.ItemCheck
            If _LoadFlg Then Return
            Dim month As Integer = (cmbMonth.SelectedIndex + 3) Mod 12 + 1
            _Kyujitsu(New Date(MonthYear(month), month, e.Index + 1).ToString("yyyyMMdd")) = (e.NewValue = CheckState.Checked)
        End Sub

        ''' <summary>Saves the days whose flag changed for G_ClassId and reloads C_TCN.</summary>
        Protected Overrides Function OnOkButton() As Boolean
            G_DB.Connect()
            Try
                G_DB.BeginTransaction()
                For Each kv In _Kyujitsu
                    If kv.Value = C_TCN.GetKyujitsuFlgEx(kv.Key) Then Continue For
                    G_DB.Execute("DELETE FROM M_TC_CALENDAR WHERE ClassId = @p0 AND Ymd = @p1", False, G_ClassId, kv.Key)
                    G_DB.Execute("INSERT INTO M_TC_CALENDAR (ClassId, Ymd, KyujitsuFlg) VALUES (@p0, @p1, @p2)", False, G_ClassId, kv.Key, If(kv.Value, 1, 0))
                Next
                G_DB.Commit()
                C_TCN.Reload(G_DB, G_ClassId)
            Finally
                G_DB.DisConnect(True)
            End Try
            Return True
        End Function

    End Class

End Namespace
