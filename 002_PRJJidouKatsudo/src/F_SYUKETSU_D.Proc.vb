' Prints or exports to Excel a class's daily attendance data. The user first picks a scope (day,
' month, term, term-by-month or year) in an F_WHICHI dialog, and a clsSyuketsuPrint object built
' from the shared G_SY, G_TC and C_CL objects and this form's _ExecMode then loads the data.
' Printing builds ActiveReports section reports and shows them in a ComViewer, either one report
' or a main report paired with a remarks report; Excel output hands the loaded tables to
' clsSyuketsuPrint's export methods. ProcExecute first prepares attendance and print-default data
' in memory, then writes both to the database in one transaction. The other methods fill the month
' and day combo boxes and lay out the header rows of two paired spreads: ResetSpread sets the row
' count that HeaderCellSetInfo then formats.
Option Strict On

Imports ComShare.GL.clsGlobal
Imports ComDB.DBGlobal

Partial Public Class F_SYUKETSU_D
    Inherits ComControl.ComHimaFormC

#Region "親Formからの設定項目"
    '起動モード:通知表/指導要録/児童情報
#End Region

    '初期処理終了時点の選択年月

    '行定数を退避

    '色の退避

    '=========================================================================================
    '機能      :印刷処理を行う
    '返り値    :なし
    '機能説明  :
    '備考      :
    '=========================================================================================
    Private Sub ProcPrint()
        Dim r As DialogResult = DialogResult.Cancel

        Dim rpt As GrapeCity.ActiveReports.SectionReport = Nothing
        Dim rptBiko As GrapeCity.ActiveReports.SectionReport = Nothing

        ' These defaults are overwritten with the dialog's selections after it closes. The
        ' selections and _PrintGakiNm are read even when the dialog was cancelled, because the OK
        ' check comes later.
        Dim am As F_WHICHI.印刷モード = F_WHICHI.印刷モード.日別
        Dim intGaki As Integer = -1
        Dim intMonth As Integer = -1
        Dim intDay As Integer = -1
        Dim gm As Boolean = False

        ' The dialog opens on the current term and on this form's month and day. ExecMode2 is
        ' converted from _ExecMode with CType, which maps enum values by their underlying number,
        ' so the two enums must keep matching values.
        Using frm As F_WHICHI = New F_WHICHI()
            frm.OutPutMode = F_WHICHI.出力モード.印刷
            frm.ExecMode1 = F_WHICHI.起動モード.日別
            frm.ExecMode2 = CType(_ExecMode, F_SYUKETSU_BIKO.起動モード)

            frm.Gaki = G_Gaki
            ' _Month and _Day are held as strings from the combo values, so CInt throws here if
            ' they contain non-numeric text.
            frm.Month = CInt(_Month)
            frm.Day = CInt(_Day)

            r = frm.ShowDialog(Me)

            am = frm.PrintMode
            intGaki = frm.SelGaki
            intMonth = frm.SelMonth
            intDay = frm.SelDay
            gm = frm.GakiMonth
            _PrintGakiNm = frm.GakiNm
        End Using

        Dim t As ComTeacher.TC_PRINT_DEFAULT = Nothing

        ' A print-default record is looked up only in 通知表 and 指導要録 mode; in 児童情報 mode t stays
        ' Nothing. Only the *_AYUMI report branches read t, and those branches are taken only in
        ' these two modes.
        Select Case _ExecMode
            Case 起動モード.通知表
                t = G_TC.L_TC_PRINT_DEFAULT.FindData("Kenin")
            Case 起動モード.指導要録
                t = G_TC.L_TC_PRINT_DEFAULT.FindData("KeninSido")
        End Select

        ' Only an OK result continues; any other dialog result leaves before any report or data
        ' object is created.
        If r <> DialogResult.OK Then
            Exit Sub
        End If

        '印刷処理
        Dim prt As New clsSyuketsuPrint()
        ' This outer Try only drops the prt reference. Reports are disposed by the inner Finally
        ' blocks of each print mode.
        Try

            'データ設定
            prt.frmObj = Me
            prt.C_SY = G_SY
            prt.C_TC = G_TC
            prt.C_CL = C_CL
            prt.ExecMode1 = F_WHICHI.起動モード.日別
            ' ExecMode1 is always 日別 on this form. The scope chosen in the dialog is expressed by
            ' which GetPrintData method is called below.
            prt.ExecMode2 = CType(Me._ExecMode, F_SYUKETSU_BIKO.起動モード)

            Select Case am
                Case F_WHICHI.印刷モード.日別
                    Select Case _ExecMode
                        Case 起動モード.児童情報
                            rpt = New R_Syusseki_D()
                            CType(rpt, R_Syusseki_D).SetNen = CType(C_CL.D_CL_INFO.Nen, Byte)
                            CType(rpt, R_Syusseki_D).SetKumi = C_CL.D_CL_INFO.Kumi
                            ' The selected month is a school-year index, not a calendar month.
                            ' Index 1–9 maps to calendar month index+3 of G_Nendo, so 1 is April
                            ' and 9 is December. Index 10–12 maps to month index−9 of G_Nendo+1,
                            ' so with G_Nendo = N, index 10 and day 5 give New Date(N+1, 1, 5).
                            ' Any other index leaves SetGakki unset, and New Date throws if the
                            ' day is past the end of that month.
                            Select Case intMonth
                                Case 1, 2, 3, 4, 5, 6, 7, 8, 9
                                    CType(rpt, R_Syusseki_D).SetGakki = New Date(G_Nendo, intMonth + 3, intDay).ToString("yyyy年M月d日")
                                Case 10, 11, 12
                                    CType(rpt, R_Syusseki_D).SetGakki = New Date(G_Nendo + 1, intMonth - 9, intDay).ToString("yyyy年M月d日")
                            End Select

                        Case 起動モード.通知表, 起動モード.指導要録
                            rpt = New R_Syusseki_D_AYUMI()
                            CType(rpt, R_Syusseki_D_AYUMI).SetNen = CType(C_CL.D_CL_INFO.Nen, Byte)
                            CType(rpt, R_Syusseki_D_AYUMI).SetKumi = C_CL.D_CL_INFO.Kumi
                            Select Case intMonth
                                Case 1, 2, 3, 4, 5, 6, 7, 8, 9
                                    CType(rpt, R_Syusseki_D_AYUMI).SetGakki = New Date(G_Nendo, intMonth + 3, intDay).ToString("yyyy年M月d日")
                                Case 10, 11, 12
                                    CType(rpt, R_Syusseki_D_AYUMI).SetGakki = New Date(G_Nendo + 1, intMonth - 9, intDay).ToString("yyyy年M月d日")
                            End Select
                            '2014/06/06 コメント更新変更対応 ADD S
                            CType(rpt, R_Syusseki_D_AYUMI).m_intKeninsu = CInt(t.S01)
                            CType(rpt, R_Syusseki_D_AYUMI).SetKenin1 = t.S02
                            CType(rpt, R_Syusseki_D_AYUMI).SetKenin2 = t.S03
                            CType(rpt, R_Syusseki_D_AYUMI).SetKenin3 = t.S04
                            CType(rpt, R_Syusseki_D_AYUMI).SetKenin4 = t.S05
                            CType(rpt, R_Syusseki_D_AYUMI).SetKenin5 = t.S06
                            '2014/06/06 コメント更新変更対応 ADD E
                    End Select

                    Try
                        Using dt As DataTable = prt.GetPrintDataDay(intGaki, intMonth, intDay)
                            ' Exit Sub inside the Try still runs the Finally, so the report is
                            ' disposed. No preview and no message appear when there is no data for
                            ' the day.
                            If dt.Rows.Count = 0 Then
                                Exit Sub
                            End If

                            rpt.DataSource = dt
                        End Using

                        '印刷プレビュー
                        Using frmV As ComReport.ComViewer = New ComReport.ComViewer()
                            ' The title suffix shows which scope was printed; each print mode uses
                            ' its own suffix.
                            frmV.Title = Me.Title & "【日別】"
                            frmV.Report = rpt
                            frmV.ShowDialog()
                        End Using
                    Finally
                        ' This runs whether the preview was shown, the data was empty or an
                        ' exception was thrown. Setting rpt to Nothing keeps the variable from
                        ' holding a disposed report.
                        If rpt IsNot Nothing Then
                            rpt.Dispose()
                            rpt = Nothing
                        End If
                    End Try

                Case F_WHICHI.印刷モード.月別
                    Select Case _ExecMode
                        Case 起動モード.児童情報
                            rpt = New R_Syusseki_S()
                            CType(rpt, R_Syusseki_S).SetNen = CType(C_CL.D_CL_INFO.Nen, Byte)
                            CType(rpt, R_Syusseki_S).SetKumi = C_CL.D_CL_INFO.Kumi
                            Select Case intMonth
                                Case 1, 2, 3, 4, 5, 6, 7, 8, 9
                                    ' Monthly headings turn the digits full-width with StrConv
                                    ' Wide and use the same index mapping as the daily date. With
                                    ' G_Nendo = N, index 1 gives full-width N, 年, full-width 4 and
                                    ' 月.
                                    CType(rpt, R_Syusseki_S).SetGakki = StrConv(G_Nendo.ToString(), VbStrConv.Wide) & "年" & StrConv((intMonth + 3).ToString(), VbStrConv.Wide) & "月"
                                Case 10, 11, 12
                                    CType(rpt, R_Syusseki_S).SetGakki = StrConv((G_Nendo + 1).ToString(), VbStrConv.Wide) & "年" & StrConv((intMonth - 9).ToString(), VbStrConv.Wide) & "月"
                            End Select
                            ' The monthly report gets page value "1", and the term report below
                            ' gets "2" from the same report classes.
                            CType(rpt, R_Syusseki_S).SetPage = "1"

                        Case 起動モード.通知表, 起動モード.指導要録
                            rpt = New R_Syusseki_S_AYUMI()
                            CType(rpt, R_Syusseki_S_AYUMI).SetNen = CType(C_CL.D_CL_INFO.Nen, Byte)
                            CType(rpt, R_Syusseki_S_AYUMI).SetKumi = C_CL.D_CL_INFO.Kumi
                            Select Case intMonth
                                Case 1, 2, 3, 4, 5, 6, 7, 8, 9
                                    CType(rpt, R_Syusseki_S_AYUMI).SetGakki = StrConv(G_Nendo.ToString(), VbStrConv.Wide) & "年" & StrConv((intMonth + 3).ToString(), VbStrConv.Wide) & "月"
                                Case 10, 11, 12
                                    CType(rpt, R_Syusseki_S_AYUMI).SetGakki = StrConv((G_Nendo + 1).ToString(), VbStrConv.Wide) & "年" & StrConv((intMonth - 9).ToString(), VbStrConv.Wide) & "月"
                            End Select
                            CType(rpt, R_Syusseki_S_AYUMI).SetPage = "1"
                            '2014/06/06 コメント更新変更対応 ADD S
                            CType(rpt, R_Syusseki_S_AYUMI).m_intKeninsu = CInt(t.S01)
                            CType(rpt, R_Syusseki_S_AYUMI).SetKenin1 = t.S02
                            CType(rpt, R_Syusseki_S_AYUMI).SetKenin2 = t.S03
                            CType(rpt, R_Syusseki_S_AYUMI).SetKenin3 = t.S04
                            CType(rpt, R_Syusseki_S_AYUMI).SetKenin4 = t.S05
                            CType(rpt, R_Syusseki_S_AYUMI).SetKenin5 = t.S06
                            '2014/06/06 コメント更新変更対応 ADD E
                    End Select

                    Try
                        Using dt As DataTable = prt.GetPrintDataMonth(intGaki, intMonth)
                            If dt.Rows.Count = 0 Then
                                Exit Sub
                            End If

                            rpt.DataSource = dt
                        End Using

                        '印刷プレビュー
                        Using frmV As ComReport.ComViewer = New ComReport.ComViewer()
                            frmV.Title = Me.Title & "【月別】"
                            frmV.Report = rpt
                            frmV.ShowDialog()
                        End Using
                    Finally
                        If rpt IsNot Nothing Then
                            rpt.Dispose()
                            rpt = Nothing
                        End If
                    End Try

                Case F_WHICHI.印刷モード.学期別

                    ' gm comes from the dialog. When it is set, term output goes through
                    ' GakiMonthPrint instead, and none of the report objects in this branch are
                    ' created.
                    If Not gm Then
                        '学期別
                        Select Case _ExecMode
                            Case 起動モード.児童情報
                                rpt = New R_Syusseki_S()
                                rptBiko = New R_Syusseki_BikouGakki()
                                CType(rpt, R_Syusseki_S).SetNen = CType(C_CL.D_CL_INFO.Nen, Byte)
                                CType(rpt, R_Syusseki_S).SetKumi = C_CL.D_CL_INFO.Kumi
                                ' The term heading is the NmGaki of the record found by the
                                ' teacher's Gakisei and the selected term index. The main report
                                ' and the remarks report both get this same name.
                                CType(rpt, R_Syusseki_S).SetGakki = G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, intGaki).NmGaki
                                CType(rpt, R_Syusseki_S).SetPage = "2"
                                CType(rptBiko, R_Syusseki_BikouGakki).SetNen = CType(C_CL.D_CL_INFO.Nen, Byte)
                                CType(rptBiko, R_Syusseki_BikouGakki).SetKumi = C_CL.D_CL_INFO.Kumi
                                CType(rptBiko, R_Syusseki_BikouGakki).SetGakki = G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, intGaki).NmGaki

                            Case 起動モード.通知表, 起動モード.指導要録
                                rpt = New R_Syusseki_S_AYUMI()
                                rptBiko = New R_Syusseki_BikouGakki()
                                '通知表を出力する場合
                                CType(rpt, R_Syusseki_S_AYUMI).SetNen = CType(C_CL.D_CL_INFO.Nen, Byte)
                                CType(rpt, R_Syusseki_S_AYUMI).SetKumi = C_CL.D_CL_INFO.Kumi
                                CType(rpt, R_Syusseki_S_AYUMI).SetGakki = G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, intGaki).NmGaki
                                CType(rpt, R_Syusseki_S_AYUMI).SetPage = "2"
                                '2014/06/06 コメント更新変更対応 ADD S
                                CType(rpt, R_Syusseki_S_AYUMI).m_intKeninsu = CInt(t.S01)
                                CType(rpt, R_Syusseki_S_AYUMI).SetKenin1 = t.S02
                                CType(rpt, R_Syusseki_S_AYUMI).SetKenin2 = t.S03
                                CType(rpt, R_Syusseki_S_AYUMI).SetKenin3 = t.S04
                                CType(rpt, R_Syusseki_S_AYUMI).SetKenin4 = t.S05
                                CType(rpt, R_Syusseki_S_AYUMI).SetKenin5 = t.S06
                                '2014/06/06 コメント更新変更対応 ADD E
                                CType(rptBiko, R_Syusseki_BikouGakki).SetNen = CType(C_CL.D_CL_INFO.Nen, Byte)
                                CType(rptBiko, R_Syusseki_BikouGakki).SetKumi = C_CL.D_CL_INFO.Kumi
                                CType(rptBiko, R_Syusseki_BikouGakki).SetGakki = G_SY.L_SY_GAKI.FindData(G_TC.D_TC_INFO.Gakisei, intGaki).NmGaki
                        End Select

                        Try
                            ' The main data is checked before the remarks are fetched. If either
                            ' table is empty the method leaves without a preview, and the Finally
                            ' still disposes both reports.
                            Using dt As DataTable = prt.GetPrintDataGaki(intGaki)
                                If dt.Rows.Count = 0 Then
                                    Exit Sub
                                End If

                                rpt.DataSource = dt
                            End Using

                            Using dtBiko As DataTable = prt.GetPrintDataBiko(am, intGaki)
                                If dtBiko.Rows.Count = 0 Then
                                    Exit Sub
                                End If

                                rptBiko.DataSource = dtBiko
                            End Using

                            '印刷プレビュー
                            Using frmV As ComReport.ComViewer = New ComReport.ComViewer()
                                frmV.Title = Me.Title & "【学期別】"
                                frmV.Report = rpt
                                ' Report2 carries the remarks report, which the same viewer shows
                                ' together with the attendance report.
                                frmV.Report2 = rptBiko
                                frmV.ShowDialog()
                            End Using
                        Finally
                            If rpt IsNot Nothing Then
                                rpt.Dispose()
                                rpt = Nothing
                            End If

                            If rptBiko IsNot Nothing Then
                                rptBiko.Dispose()
                                rptBiko = Nothing
                            End If
                        End Try

                    Else
                        '学期月別
                        GakiMonthPrint(intGaki)

                    End If

                Case F_WHICHI.印刷モード.年間
                    Select Case _ExecMode
                        Case 起動モード.児童情報
                            rpt = New R_Syusseki_N()
                            rptBiko = New R_Syusseki_Bikou()
                            CType(rpt, R_Syusseki_N).SetNen = CType(C_CL.D_CL_INFO.Nen, Byte)
                            CType(rpt, R_Syusseki_N).SetKumi = C_CL.D_CL_INFO.Kumi
                            ' For the year view the heading receives the Gakisei value itself as a
                            ' string, not a term name.
                            CType(rpt, R_Syusseki_N).SetGakki = CStr(G_TC.D_TC_INFO.Gakisei)
                            CType(rptBiko, R_Syusseki_Bikou).SetNen = CType(C_CL.D_CL_INFO.Nen, Byte)
                            CType(rptBiko, R_Syusseki_Bikou).SetKumi = C_CL.D_CL_INFO.Kumi
                            CType(rptBiko, R_Syusseki_Bikou).SetGakki = CStr(G_TC.D_TC_INFO.Gakisei)

                        Case 起動モード.通知表, 起動モード.指導要録
                            rpt = New R_Syusseki_N_AYUMI()
                            rptBiko = New R_Syusseki_Bikou()
                            '通知表を出力する場合
                            CType(rpt, R_Syusseki_N_AYUMI).SetNen = CType(C_CL.D_CL_INFO.Nen, Byte)
                            CType(rpt, R_Syusseki_N_AYUMI).SetKumi = C_CL.D_CL_INFO.Kumi
                            CType(rpt, R_Syusseki_N_AYUMI).SetGakki = CStr(G_TC.D_TC_INFO.Gakisei)
                            '2014/06/06 コメント更新変更対応 ADD S
                            CType(rpt, R_Syusseki_N_AYUMI).m_intKeninsu = CInt(t.S01)
                            CType(rpt, R_Syusseki_N_AYUMI).SetKenin1 = t.S02
                            CType(rpt, R_Syusseki_N_AYUMI).SetKenin2 = t.S03
                            CType(rpt, R_Syusseki_N_AYUMI).SetKenin3 = t.S04
                            CType(rpt, R_Syusseki_N_AYUMI).SetKenin4 = t.S05
                            CType(rpt, R_Syusseki_N_AYUMI).SetKenin5 = t.S06
                            '2014/06/06 コメント更新変更対応 ADD E
                            CType(rptBiko, R_Syusseki_Bikou).SetNen = CType(C_CL.D_CL_INFO.Nen, Byte)
                            CType(rptBiko, R_Syusseki_Bikou).SetKumi = C_CL.D_CL_INFO.Kumi
                            CType(rptBiko, R_Syusseki_Bikou).SetGakki = CStr(G_TC.D_TC_INFO.Gakisei)
                    End Select

                    Try
                        ' The year data takes no selection, but GetPrintDataBiko still receives
                        ' the mode and the term, as in the term branch. The mode is what tells the
                        ' remarks query which scope to load.
                        Using dt As DataTable = prt.GetPrintDataNenkan()
                            If dt.Rows.Count = 0 Then
                                Exit Sub
                            End If

                            rpt.DataSource = dt
                        End Using

                        Using dtBiko As DataTable = prt.GetPrintDataBiko(am, intGaki)
                            If dtBiko.Rows.Count = 0 Then
                                Exit Sub
                            End If

                            rptBiko.DataSource = dtBiko
                        End Using

                        '印刷プレビュー
                        Using frmV As ComReport.ComViewer = New ComReport.ComViewer()
                            frmV.Title = Me.Title & "【年間】"
                            frmV.Report = rpt
                            frmV.Report2 = rptBiko
                            frmV.ShowDialog()
                        End Using
                    Finally
                        If rpt IsNot Nothing Then
                            rpt.Dispose()
                            rpt = Nothing
                        End If

                        If rptBiko IsNot Nothing Then
                            rptBiko.Dispose()
                            rptBiko = Nothing
                        End If
                    End Try

            End Select
        Finally
            ' The print helper is only released here; it is not disposed.
            If prt IsNot Nothing Then
                prt = Nothing
            End If
        End Try
    End Sub

    '=========================================================================================
    '機能      :学期月別の印刷を行う
    '返り値    :なし
    '機能説明  :
    '備考      :
    '=========================================================================================
    Private Sub GakiMonthPrint(ByVal prmGaki As Integer)

        '印刷処理
        Dim prt As New clsSyuketsuPrint()
        ' The helper reads _PrintGakiNm, which ProcPrint sets from the dialog, so this method
        ' relies on that dialog having run first. Building and showing the term-by-month output,
        ' using FpSpread3 and the TC_PRINT_GAKI_MONTH_NAME setting, is left to
        ' clsSyuketsuPrint.GakiMonthPrint.
        Try

            'データ設定
            prt.frmObj = Me
            prt.C_SY = G_SY
            prt.C_TC = G_TC
            prt.C_CL = C_CL
            prt.ExecMode1 = F_WHICHI.起動モード.日別
            prt.ExecMode2 = CType(Me._ExecMode, F_SYUKETSU_BIKO.起動モード)
            prt.FpSpread = Me.FpSpread3
            prt.PrintGakiNm = _PrintGakiNm
            prt.GakiMonthPrint(prmGaki, TC_PRINT_GAKI_MONTH_NAME)

        Finally
            If prt IsNot Nothing Then
                prt = Nothing
            End If
        End Try
    End Sub

    '=========================================================================================
    '機能      :エクセルの作成を行う
    '返り値    :なし
    '機能説明  :
    '備考      :
    '=========================================================================================
    Private Sub ProcExcel()
        Dim r As DialogResult = DialogResult.Cancel

        Dim am As F_WHICHI.印刷モード = F_WHICHI.印刷モード.日別
        Dim intGaki As Integer = -1
        Dim intMonth As Integer = -1
        Dim intDay As Integer = -1
        Dim gm As Boolean = False

        ' This is the same dialog as printing, opened in Excel output mode, with the same starting
        ' values and the same selections read back.
        Using frm As F_WHICHI = New F_WHICHI()
            frm.OutPutMode = F_WHICHI.出力モード.Excel
            frm.ExecMode1 = F_WHICHI.起動モード.日別
            frm.ExecMode2 = CType(_ExecMode, F_SYUKETSU_BIKO.起動モード)

            frm.Gaki = G_Gaki
            frm.Month = CInt(_Month)
            frm.Day = CInt(_Day)

            r = frm.ShowDialog(Me)

            am = frm.PrintMode
            intGaki = frm.SelGaki
            intMonth = frm.SelMonth
            intDay = frm.SelDay
            gm = frm.GakiMonth
            _PrintGakiNm = frm.GakiNm
        End Using

        ' Anything other than OK ends here, before the helper or any table is created.
        If r <> DialogResult.OK Then
            Exit Sub
        End If

        '印刷処理
        Dim prt As New clsSyuketsuPrint()
        Dim dt As DataTable = Nothing
        Dim dtBiko As DataTable = Nothing

        Try
            'データ設定
            prt.frmObj = Me
            prt.C_SY = G_SY
            prt.C_TC = G_TC
            prt.C_CL = C_CL
            prt.ExecMode1 = F_WHICHI.起動モード.日別
            prt.ExecMode2 = CType(Me._ExecMode, F_SYUKETSU_BIKO.起動モード)
            ' Unlike the print path, the selected term is also given to the helper as a string for
            ' every mode.
            prt.SelGaki = CStr(intGaki)

            Select Case am
                Case F_WHICHI.印刷モード.日別
                    dt = prt.GetPrintDataDay(intGaki, intMonth, intDay)

                    If dt.Rows.Count = 0 Then
                        Exit Sub
                    End If

                    ' Daily and monthly exports receive dtBiko as Nothing; remarks are loaded only
                    ' for term and year exports.
                    prt.ProcExcelDay(dt, dtBiko, intMonth, intDay)

                Case F_WHICHI.印刷モード.月別
                    dt = prt.GetPrintDataMonth(intGaki, intMonth)

                    If dt.Rows.Count = 0 Then
                        Exit Sub
                    End If

                    prt.ProcExcelMonth(dt, dtBiko, intMonth)

                Case F_WHICHI.印刷モード.学期別
                    If Not gm Then
                        ' Both tables are fetched before either is checked, unlike the print path.
                        ' If either is empty, no file is produced and the Finally disposes both.
                        dt = prt.GetPrintDataGaki(intGaki)
                        dtBiko = prt.GetPrintDataBiko(am, intGaki)

                        If dt.Rows.Count = 0 Then
                            Exit Sub
                        End If

                        If dtBiko.Rows.Count = 0 Then
                            Exit Sub
                        End If

                        prt.ProcExcelGaki(dt, dtBiko)

                    Else
                        ' Term-by-month export passes the dialog's term name, as GakiMonthPrint
                        ' does. No table is fetched in this branch, so dt and dtBiko stay Nothing.
                        prt.PrintGakiNm = _PrintGakiNm
                        prt.ProcExcelGM(intGaki)

                    End If

                Case F_WHICHI.印刷モード.年間
                    dt = prt.GetPrintDataNenkan()
                    dtBiko = prt.GetPrintDataBiko(am, intGaki)

                    If dt.Rows.Count = 0 Then
                        Exit Sub
                    End If

                    If dtBiko.Rows.Count = 0 Then
                        Exit Sub
                    End If

                    ' The year book reads its column settings from the saved print defaults, as on F_SYUKETSU_M.
                    prt._TC_PRINT_DEFAULT = G_TC.L_TC_PRINT_DEFAULT.FindData(TC_PRINT_DEFAULT_NAME)
                    prt.ProcExcelNenkan(dt, dtBiko)

            End Select
        Finally
            ' This runs on every exit from the Try, including the early Exit Sub for empty data
            ' and any exception thrown by an export method.
            If dt IsNot Nothing Then
                dt.Dispose()
                dt = Nothing
            End If

            If dtBiko IsNot Nothing Then
                dtBiko.Dispose()
                dtBiko = Nothing
            End If
        End Try
    End Sub

    '==========================================================================
    '機能      :各データ削除処理
    '引数      :なし
    '返り値    :なし
    '機能説明  :
    '備考      :
    '==========================================================================
    Private Function ProcExecute() As Boolean        '2015/08/24 削除処理追加

        ' blnRet becomes True only after the commit. A failure inside the transaction is rolled
        ' back and rethrown, so callers see either True or an exception.
        Dim blnRet As Boolean = False

        '教員マスタ
        Dim tppd As ComTeacher.TC_PRINT_DEFAULT = SetTC_PRINT_DEFAULT()
        ' The print-default record built from the form is stored in the in-memory list first, and
        ' reaches the database only through the update inside the transaction.
        G_TC.L_TC_PRINT_DEFAULT.SetData(tppd)

        '出欠データ　空データの作成及び毎回最新にupdate
        '指導要録用データ作成　　
        '完成教科一覧表更新（備考フラグ）※要録用備考のフラグ

        SetJD_SYUSSEKI_D(Nothing, -1)

        ControlSyuseki_D(G_Gaki)

        Call ControlSyuseki()

        Try
            'DBの接続
            G_DB.Connect()

            Try
                'トランザクション処理開始
                G_DB.BeginTransaction()

                '日次出欠データをＤＢに一括登録
                C_CL.L_JD_SYUSSEKI_D.updateD_SYUSSEKI_D()

                '印刷設定データ (Ｍ_通知表時数通知期間設定)
                G_TC.L_TC_PRINT_DEFAULT.updateM_PRINT_DEFAULT()

                'コミット
                G_DB.Commit()

                'フラグクリア
                C_CL.L_JD_SYUSSEKI_D.ClearUpdFlg_D_SYUSSEKI_D()

                'トランザクション処理終了

                blnRet = True

            Catch ex As Exception
                G_DB.RollBack()
                Throw
            End Try
        Finally
            ' Disconnect runs in the outer Finally, so it also runs after a rollback and while the
            ' exception propagates.
            G_DB.DisConnect(True)
        End Try

        Return blnRet

    End Function

#Region "コンボボックス作成"
    '=========================================================================================
    '機能      :コンボボックス作成
    '返り値    :なし
    '機能説明  :
    '備考      :
    '=========================================================================================
    Private Sub CreateComboBox()

        ' The month list is built for the current term, and the selection is then cleared so that
        ' no month is preselected.
        Call G_TC.SetMonthCombo(Me.cmbMonth, CStr(G_Gaki))

        Me.cmbMonth.SelectedIndex = -1

        ' _Month is read after the selection is cleared, and the day list is built from that
        ' value. The day combo is filled and read the same way.
        _Month = CStr(Me.cmbMonth.SelectedValue)

        Call G_TC.SetDayCombo(Me.cmbDay, _Month)

        Me.cmbDay.SelectedIndex = -1

        _Day = CStr(Me.cmbDay.SelectedValue)

    End Sub
#End Region

#Region "スプレッドの初期設定(リセット)"
    '=========================================================================================
    '機能      :スプレッドの初期設定(リセット)
    '返り値    :なし
    '機能説明  :
    '備考      :
    '=========================================================================================
    Private Sub ResetSpread()

        ' The two spreads are paired with each other in both directions, and pasting into
        ' FpSpread1 continues into FpSpread2.
        Me.FpSpread1.PairSpread = Me.FpSpread2
        Me.FpSpread2.PairSpread = Me.FpSpread1
        Me.FpSpread1.PasteNextSpread = Me.FpSpread2

        ' GetFpSpread(1) and GetFpSpread(2) receive identical settings.
        For iLoop As Integer = 1 To 2

            With GetFpSpread(iLoop)

                .FocusRenderer = New FarPoint.Win.Spread.DefaultFocusIndicatorRenderer(0)
                .InterfaceRenderer = Nothing
                .BorderCollapse = FarPoint.Win.Spread.BorderCollapse.Classic
                .ColumnSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
                .RowSplitBoxPolicy = FarPoint.Win.Spread.SplitBoxPolicy.Never
                .EditModePermanent = True

                '行を設定
                .ActiveSheet.RowCount = Me.ROW_Title2 + 1

            End With

        Next

    End Sub
#End Region

#Region "Header列のセルに情報設定"
    '=========================================================================================
    '機能      :Header列のセルに情報設定
    '返り値    :なし
    '機能説明  :
    '備考      :
    '=========================================================================================
    Private Sub HeaderCellSetInfo()

        For iLoop As Integer = 1 To 2

            With GetFpSpread(iLoop)

                ' Every column of both header rows of both spreads is visited.
                For iRow As Integer = Me.ROW_Title1 To Me.ROW_Title2
                    For iCol As Integer = 0 To .ActiveSheet.ColumnCount - 1
                        Select Case iCol
                            Case 0
                                Select Case iRow
                                    Case Me.ROW_Title1

                                        ' The top-left title cell is right- and top-aligned and
                                        ' gets the emphasized title color. The color loop below
                                        ' skips this cell, so that color stays.
                                        .CustomCellSetText(iRow, iCol, FarPoint.Win.Spread.CellHorizontalAlignment.Right, FarPoint.Win.Spread.CellVerticalAlignment.Top, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Windows.Forms.ImeMode.Hiragana, True, False)
                                        '2018/12/18 タスク #15053 背景色を強調タイトルベースに変更 ---------------------------------------------------->>>>
                                        .ActiveSheet.Cells(iRow, iCol).BackColor = ComShare.CS.clsCst.Color_強調タイトルベース
                                        '<<<<----------------------------------------------------------------------------------------------------------

                                    Case Me.ROW_Title2

                                        .CustomCellSetText(iRow, iCol, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Windows.Forms.ImeMode.Hiragana, True, False)

                                End Select
                            ' Columns 2–8 are centered in both header rows. Column 1 and any
                            ' column past 8 get no text formatting here but still get the header
                            ' color below.
                            Case 2, 3, 4, 5, 6, 7, 8
                                .CustomCellSetText(iRow, iCol, FarPoint.Win.Spread.CellHorizontalAlignment.Center, FarPoint.Win.Spread.CellVerticalAlignment.Center, FarPoint.Win.TextOrientation.TextHorizontal, True, True, "ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Regular, System.Windows.Forms.ImeMode.Hiragana, True, False)
                                '2016/08/03 【詳細設計】№76 ADD START'
                                If iRow = Me.ROW_Title1 Then
                                    Dim s As String = .ActiveSheet.Cells(iRow, iCol).Text
                                    ' Only a title without a line break is passed to
                                    ' SetCrLfString, so a title that already contains vbCrLf is
                                    ' left as it is when this method runs again.
                                    If s.IndexOf(vbCrLf) < 0 Then
                                        .ActiveSheet.Cells(iRow, iCol).Value = ComShare.clsUtil.SetCrLfString(s)
                                    End If

                                End If
                                '2016/08/03 【詳細設計】№76 ADD E.N.D.'
                        End Select

                        ' This applies to every header cell except the top-left title cell.
                        If Not (iCol = 0 AndAlso iRow = Me.ROW_Title1) Then
                            .ActiveSheet.Cells(iRow, iCol).BackColor = Me.CLR_Header
                        End If

                    Next
                Next

            End With

        Next

    End Sub
#End Region

End Class
