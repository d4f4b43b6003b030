' Produces the form's activity data either as a print preview or as an Excel export. Both paths
' start the same way in the two guidance-record modes: they show a ComKenin dialog and go on only
' if it returns OK. Both then read rows through GetPrintData and stop quietly when there are none.
' The same G_Gaki and rdbNenkan1 test picks the layout in both. Any G_Gaki other than 9, or 9 with
' rdbNenkan1 checked, takes the Gaki-style path; otherwise the Nen or card path is used.
Option Explicit On

Imports System.Math

Imports ComDB
Imports ComDB.DBGlobal
Imports ComShare.GL
Imports ComShare.GL.clsGlobal
Imports ComControl.ComControlGlobals
Imports ComControl.clsComFnc
Imports ComControl.clsComDB

Imports GrapeCity.ActiveReports

Partial Public Class F_JIDOU_KATSUDOI
    Inherits ComControl.ComHimaFormC

    ''' <summary>
    ''' Chooses a SectionReport by _ExecMode and layout, fills its header properties, binds the rows
    ''' from GetPrintData and shows it modally in ComViewer.
    ''' </summary>
    Private Sub ProcPrint()

        Dim r As SectionReport = Nothing
        ' Starting at OK lets modes that skip the ComKenin dialog go straight on to the preview.
        Dim drDR As DialogResult = Windows.Forms.DialogResult.OK

        If Me._ExecMode = 起動モード.指導要録 OrElse _
            Me._ExecMode = 起動モード.校務支援連携_指導要録 Then
            Using frm As New ComDialog.ComKenin
                frm.ExecMode = ComDialog.ComKenin.起動モード.DB_
                frm.PrintMode = ComDialog.ComKenin.印刷モード.印刷
                ' In the linked mode the dialog shows the 校務支援行動の記録 option, and P_C4 is always
                ' False here, whereas ProcExcel passes bln連携 instead.
                If Me._ExecMode = 起動モード.校務支援連携_指導要録 Then
                    frm.P_校務支援行動の記録 = True
                    frm.P_C4 = False
                End If
                drDR = frm.ShowDialog(Me)
            End Using
        End If

        Dim tcprprint As ComTeacher.TC_PRINT_DEFAULT = Nothing
        Select Case Me._ExecMode
            Case 起動モード.指導要録, _
                 起動モード.校務支援連携_指導要録
                ' The print defaults are loaded under the "KeninSido" key only for the two
                ' guidance modes, and only those same cases read tcprprint further down.
                tcprprint = DBGlobal.G_TC.L_TC_PRINT_DEFAULT.FindData("KeninSido")
        End Select

        'プレビュー画面を表示
        If drDR = Windows.Forms.DialogResult.OK Then

            If Not clsGlobal.G_Gaki = 9 OrElse (clsGlobal.G_Gaki = 9 And Me.rdbNenkan1.Checked) Then
                Select Case Me._ExecMode
                    Case 起動モード.児童情報
                        r = New R_Jidou_KatsudoIGaki()
                        CType(r, R_Jidou_KatsudoIGaki).SetNen = CByte(C_CL.D_CL_INFO.Nen)
                        CType(r, R_Jidou_KatsudoIGaki).SetKumi = C_CL.D_CL_INFO.Kumi
                        If Not clsGlobal.G_Gaki = 9 Then
                            ' The label is the NmGaki of the L_SY_GAKI entry looked up by the
                            ' teacher's Gakisei and the current G_Gaki.
                            CType(r, R_Jidou_KatsudoIGaki).SetGakki = G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, clsGlobal.G_Gaki).NmGaki
                        Else
                            CType(r, R_Jidou_KatsudoIGaki).SetGakki = "年　間"
                        End If

                    Case 起動モード.指導要録, 起動モード.校務支援連携_指導要録
                        r = New R_Jidou_KatsudoIGaki_SIDO()
                        If Me._ExecMode = 起動モード.校務支援連携_指導要録 Then
                            CType(r, R_Jidou_KatsudoIGaki_SIDO).P_校務支援連携 = True
                        End If
                        CType(r, R_Jidou_KatsudoIGaki_SIDO).SetNen = CByte(C_CL.D_CL_INFO.Nen)
                        CType(r, R_Jidou_KatsudoIGaki_SIDO).SetKumi = C_CL.D_CL_INFO.Kumi
                        If Not clsGlobal.G_Gaki = 9 Then
                            CType(r, R_Jidou_KatsudoIGaki_SIDO).SetGakki = G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, clsGlobal.G_Gaki).NmGaki
                        Else
                            CType(r, R_Jidou_KatsudoIGaki_SIDO).SetGakki = "年　間"
                        End If

                        ' S01 becomes the m_intKeninsu count via CInt, and S02 to S06 feed the
                        ' five SetKenin values in order.
                        CType(r, R_Jidou_KatsudoIGaki_SIDO).m_intKeninsu = CInt(tcprprint.S01)
                        CType(r, R_Jidou_KatsudoIGaki_SIDO).SetKenin1 = tcprprint.S02
                        CType(r, R_Jidou_KatsudoIGaki_SIDO).SetKenin2 = tcprprint.S03
                        CType(r, R_Jidou_KatsudoIGaki_SIDO).SetKenin3 = tcprprint.S04
                        CType(r, R_Jidou_KatsudoIGaki_SIDO).SetKenin4 = tcprprint.S05
                        CType(r, R_Jidou_KatsudoIGaki_SIDO).SetKenin5 = tcprprint.S06

                    Case 起動モード.通知表

                End Select
            Else
                'カード形式
                Select Case Me._ExecMode
                    Case 起動モード.児童情報
                        r = New R_Jidou_KatsudoINen
                        CType(r, R_Jidou_KatsudoINen).SetNen = CByte(C_CL.D_CL_INFO.Nen)
                        CType(r, R_Jidou_KatsudoINen).SetKumi = C_CL.D_CL_INFO.Kumi
                        CType(r, R_Jidou_KatsudoINen).SetGakki = "年　間"
                        ' The card reports also take Gakisei, which the Gaki-style reports do not
                        ' receive here.
                        CType(r, R_Jidou_KatsudoINen).SetGakisei = DBGlobal.G_TC.D_TC_INFO.Gakisei

                    Case 起動モード.指導要録, 起動モード.校務支援連携_指導要録
                        r = New R_Jidou_KatsudoINen_SIDO()
                        If Me._ExecMode = 起動モード.校務支援連携_指導要録 Then
                            CType(r, R_Jidou_KatsudoINen_SIDO).P_校務支援連携 = True
                        End If
                        CType(r, R_Jidou_KatsudoINen_SIDO).SetNen = CByte(C_CL.D_CL_INFO.Nen)
                        CType(r, R_Jidou_KatsudoINen_SIDO).SetKumi = C_CL.D_CL_INFO.Kumi
                        CType(r, R_Jidou_KatsudoINen_SIDO).SetGakki = "年　間"
                        CType(r, R_Jidou_KatsudoINen_SIDO).SetGakisei = DBGlobal.G_TC.D_TC_INFO.Gakisei
                        CType(r, R_Jidou_KatsudoINen_SIDO).m_intKeninsu = CInt(tcprprint.S01)
                        CType(r, R_Jidou_KatsudoINen_SIDO).SetKenin1 = tcprprint.S02
                        CType(r, R_Jidou_KatsudoINen_SIDO).SetKenin2 = tcprprint.S03
                        CType(r, R_Jidou_KatsudoINen_SIDO).SetKenin3 = tcprprint.S04
                        CType(r, R_Jidou_KatsudoINen_SIDO).SetKenin4 = tcprprint.S05
                        CType(r, R_Jidou_KatsudoINen_SIDO).SetKenin5 = tcprprint.S06

                End Select

            End If

            ' The Finally block disposes the report on every exit from this block, including the
            ' early Return below.
            Try
                Using dt As DataTable = Me.GetPrintData()
                    ' With no rows no viewer opens, and the report is still disposed in Finally.
                    If dt.Rows.Count = 0 Then
                        Return
                    End If
                    r.DataSource = dt
                    Using frm2 As New ComReport.ComViewer
                        ' The viewer title is Title followed directly by SubTitle, with no
                        ' separator.
                        frm2.Title = Me.Title & Me.SubTitle
                        frm2.Report = r
                        frm2.ShowDialog()
                    End Using
                End Using
            Finally
                If (r IsNot Nothing) Then
                    r.Dispose()
                    r = Nothing
                End If
            End Try
        End If

    End Sub

    ''' <param name="bln連携">校務支援連携された場合に、「校務支援行動の記録」を出力する場合True</param>
    Private Sub ProcExcel(ByVal bln連携 As Boolean)

        ' Starting at OK lets modes without the ComKenin dialog export directly.
        Dim drDR As DialogResult = Windows.Forms.DialogResult.OK

        If Me._ExecMode = 起動モード.指導要録 OrElse _
            Me._ExecMode = 起動モード.校務支援連携_指導要録 Then
            Using frm As New ComDialog.ComKenin
                ' The dialog opens in its Excel mode here, where ProcPrint uses DB_.
                frm.ExecMode = ComDialog.ComKenin.起動モード.Excel
                frm.PrintMode = ComDialog.ComKenin.印刷モード.印刷
                If Me._ExecMode = 起動モード.校務支援連携_指導要録 Then
                    frm.P_校務支援行動の記録 = True
                    ' Here P_C4 follows the caller's bln連携, so the option depends on how the
                    ' export was requested.
                    frm.P_C4 = bln連携
                End If
                drDR = frm.ShowDialog(Me)
            End Using
        End If

        If drDR = Windows.Forms.DialogResult.OK Then

            ' The rows are fetched before the layout is chosen, so an empty result ends the method
            ' without calling either writer.
            Using dt As DataTable = Me.GetPrintData

                If dt.Rows.Count = 0 Then
                    Return
                End If

                ' Same layout test as ProcPrint, so the export matches the preview. bln連携 is
                ' passed on unchanged to whichever writer runs.
                If Not clsGlobal.G_Gaki = 9 OrElse (clsGlobal.G_Gaki = 9 And Me.rdbNenkan1.Checked) Then
                    ProcExcelGaki(dt, bln連携)
                Else
                    ProcExcelNenkan(dt, bln連携)
                End If

            End Using

        End If

    End Sub


End Class
