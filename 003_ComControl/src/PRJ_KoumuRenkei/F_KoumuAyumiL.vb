Namespace PRJ_KoumuRenkei

    ''' <summary>
    ''' 所見一覧: the class's pupils with the year's 行動の記録 marks (items 1 to 10) and the year's
    ''' remarks, as they go to the 指導要録. Read only.
    ''' </summary>
    Public Class F_KoumuAyumiL
        Inherits Form

        Private ReadOnly lvwList As New ListView With {.Name = "lvwList", .Dock = DockStyle.Fill, .View = View.Details, .FullRowSelect = True, .GridLines = True}

        ''' <summary>Shows the list of cl's pupils; prmTenFlg True leaves out the transferred ones.</summary>
        Public Shared Sub 所見一覧(ByVal owner As Form, ByVal prmTenFlg As Boolean, ByVal tcn As ComTeacher.TCN, ByVal cl As ComClass.CL)
            Using f As New F_KoumuAyumiL(prmTenFlg, cl)
                f.ShowDialog(owner)
            End Using
        End Sub

        Private Sub New(ByVal prmTenFlg As Boolean, ByVal cl As ComClass.CL)
            Text = cl.D_CL_INFO.Nen & "年" & cl.D_CL_INFO.Kumi & "組　所見一覧"
            StartPosition = FormStartPosition.CenterParent
            ClientSize = New Size(760, 420)
            lvwList.Columns.Add("番号", 44, HorizontalAlignment.Right)
            lvwList.Columns.Add("氏名", 110)
            For i As Integer = 1 To 10
                lvwList.Columns.Add(i.ToString(), 30, HorizontalAlignment.Center)
            Next
            lvwList.Columns.Add("所見", 260)
            For Each jd As ComClass.JD_BASE In cl.L_JD_BASE.LIST
                If prmTenFlg AndAlso jd.TenFlg = 1 Then Continue For
                Dim info As ComClass.JD_INFO = cl.L_JD_INFO.FindData(9, jd.JidoId)
                Dim item As New ListViewItem(jd.MeiboNo.ToString())
                item.SubItems.Add(jd.Name)
                For i As Integer = 1 To 10
                    item.SubItems.Add(CStr(CallByName(info, "Koudou" & i, CallType.Get)))
                Next
                item.SubItems.Add(info.Biko)
                lvwList.Items.Add(item)
            Next
            Controls.Add(lvwList)
        End Sub

    End Class

End Namespace
