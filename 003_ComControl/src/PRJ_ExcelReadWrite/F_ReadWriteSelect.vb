Namespace PRJ_ExcelReadWrite

    ''' <summary>
    ''' Excel読み込み・書き込み: writes the class's 行動の記録 of the term P_Gaki into a copy of the
    ''' 行動の記録一覧表 template (from row 5: A 番号, B 氏名, C to L the ten items), or reads such a
    ''' book back into P_CL.L_JD_INFO, matching the pupils by 番号 (only "○" counts as a mark).
    ''' P_Result tells the caller that the data changed.
    ''' </summary>
    Public Class F_ReadWriteSelect
        Inherits Form

        Public Enum Enumデータ区分
            自動活動
        End Enum

        Private Const TEMPLATE As String = "行動の記録一覧表.xlsx"
        Private Const FIRST_ROW As Integer = 5

        Public Property P_Kubun As Enumデータ区分
        Public Property P_TCN As ComTeacher.TCN
        Public Property P_CL As ComClass.CL
        Public Property P_Gaki As Integer
        Public Property P_Result As Boolean

        Private ReadOnly rdbWrite As New RadioButton With {.Name = "rdbWrite", .Text = "Excelへ書き込む", .Checked = True, .Location = New Point(24, 16), .AutoSize = True}
        Private ReadOnly rdbRead As New RadioButton With {.Name = "rdbRead", .Text = "Excelから読み込む", .Location = New Point(24, 44), .AutoSize = True}
        Private WithEvents btnOK As New Button With {.Name = "btnOK", .Text = "OK", .Location = New Point(60, 84)}
        Private ReadOnly btnCancel As New Button With {.Name = "btnCancel", .Text = "キャンセル", .Location = New Point(150, 84), .DialogResult = DialogResult.Cancel}

        Public Sub New()
            Text = "Excel読み込み・書き込み"
            FormBorderStyle = FormBorderStyle.FixedDialog
            StartPosition = FormStartPosition.CenterParent
            MaximizeBox = False
            MinimizeBox = False
            ClientSize = New Size(250, 124)
            Controls.AddRange(New Control() {rdbWrite, rdbRead, btnOK, btnCancel})
            AcceptButton = btnOK
            CancelButton = btnCancel
        End Sub

        Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
            If rdbWrite.Checked Then
                Dim file As String = ComShare.clsUtil.ExcelSaveFileDialog(Me, TEMPLATE, P_CL.D_CL_INFO.Nen & "年" & P_CL.D_CL_INFO.Kumi & "組_行動の記録.xlsx")
                If file = "" Then Return
                WriteBook(file)
            Else
                Using dlg As New OpenFileDialog With {.Filter = "Excelファイル (*.xlsx)|*.xlsx"}
                    If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
                    ReadBook(dlg.FileName)
                End Using
                P_Result = True
            End If
            DialogResult = DialogResult.OK
        End Sub

        ''' <summary>One row per pupil of the class: 番号, 氏名 and the ten marks of the term.</summary>
        Private Sub WriteBook(ByVal file As String)
            Dim xls As New ComControl.ComExcel()
            xls.OpenBook(file, String.Empty)
            Dim row As Integer = FIRST_ROW
            For Each jd As ComClass.JD_BASE In P_CL.L_JD_BASE.LIST
                Dim info As ComClass.JD_INFO = P_CL.L_JD_INFO.FindData(P_Gaki, jd.JidoId)
                xls.Cell("A" & row).Value = jd.MeiboNo
                xls.Cell("B" & row).Value = jd.Name
                For i As Integer = 1 To 10
                    xls.Cell(ComShare.clsUtil.ExlR1C1ToA1(row, i + 2)).Value = CallByName(info, "Koudou" & i, CallType.Get)
                Next
                row += 1
            Next
            xls.CloseBook(True)
        End Sub

        ''' <summary>Takes the ten marks of each row whose 番号 is a pupil of the class into the term's records.</summary>
        Private Sub ReadBook(ByVal file As String)
            Dim xls As New ComControl.ComExcel()
            xls.OpenBook(file, String.Empty)
            Dim row As Integer = FIRST_ROW
            Do While Convert.ToString(xls.Cell("A" & row).Value) <> ""
                Dim no As Integer
                Dim jd As ComClass.JD_BASE = Nothing
                If Integer.TryParse(Convert.ToString(xls.Cell("A" & row).Value), no) Then jd = P_CL.L_JD_BASE.FindDataMeiboNo(no)
                If jd IsNot Nothing AndAlso jd.JidoId <> "" Then
                    Dim info As ComClass.JD_INFO = P_CL.L_JD_INFO.FindData(P_Gaki, jd.JidoId)
                    info.JidoId = jd.JidoId
                    info.Gaki = P_Gaki
                    For i As Integer = 1 To 10
                        Dim v As String = Convert.ToString(xls.Cell(ComShare.clsUtil.ExlR1C1ToA1(row, i + 2)).Value)
                        CallByName(info, "Koudou" & i, CallType.Let, If(v = "○", "○", ""))
                    Next
                    P_CL.L_JD_INFO.SetData(info)
                End If
                row += 1
            Loop
            xls.CloseBook(False)
        End Sub

    End Class

End Namespace
