' Drives the print, Excel and save actions of a form that outputs an attendance register (出席簿).
' ProcPrint and ProcExcel both open F_WHICHI_BO for output options and pick the yearly settings
' (_TC_PRINT_DEFAULT_N) when G_Gaki is 9, or the term settings (_TC_PRINT_DEFAULT_G) otherwise.
' Each then configures a clsSyuketsuPrint helper from C_CL, C_TCN and the global G_SY and G_TC.
' ProcPrint previews one of several ActiveReports layouts chosen by the S06 and S09 flags, or
' prints a copy of FpSpreadPrint's first sheet; ProcExcel sends the same choice to the helper's
' Excel export methods. OutPutBkoExcel fills the EXL_TMP_FILE template through XlsCreator1, saves
' it, and then has the helper add seal boxes to the saved file. ProcExecute stores student data in
' one transaction and records where the preview window is.
Imports ComDB
Imports ComDB.DBGlobal
Imports ComShare
Imports ComShare.GL.clsGlobal
Imports ComShare.MS.clsMsg
Imports ComTeacher
Imports ComTeacher.TC_PRINT_DEFAULT.Func
Imports FarPoint.Win.Spread
Imports FarPoint.Win.Spread.CellType

Partial Public Class F_SYUKETSU_SUM
    Inherits ComControl.ComHimaFormC

#Region "TC_PRINT_DEFAULT値保存変数"
#End Region

#Region "定数"

#Region "Excel定数"

#End Region

#End Region

    ''' <summary>
    ''' Shows the output-option dialog in print mode. It then previews one of four ActiveReports
    ''' layouts, or, for a term with S06 set, passes a copy of the on-screen spread to the helper
    ''' for printing.
    ''' </summary>
    Private Sub ProcPrint()
        Dim ret As DialogResult
        Dim Temp_C As GrapeCity.ActiveReports.SectionReport = Nothing
        ' Starting at Cancel means only an explicit OK from the dialog leads to any output.
        ret = Windows.Forms.DialogResult.Cancel

        Using frm As New F_WHICHI_BO
            frm.OutPutMode = F_WHICHI_BO.出力モード.印刷
            frm.ExecMode2 = _ExecMode
            ' A G_Gaki of 9 selects the yearly set-up (年間 mode, _TC_PRINT_DEFAULT_N and its form
            ' name). Every other value is treated as a term and uses _TC_PRINT_DEFAULT_G.
            If G_Gaki = 9 Then
                frm._TC_PRINT_DEFAULT = _TC_PRINT_DEFAULT_N
                frm.FormName = TC_PRINT_DEFAULT_N_NAME
                frm.ExecMode1 = F_WHICHI_BO.起動モード.年間
            Else
                frm._TC_PRINT_DEFAULT = _TC_PRINT_DEFAULT_G
                frm.FormName = TC_PRINT_DEFAULT_G_NAME
                frm.ExecMode1 = F_WHICHI_BO.起動モード.学期

            End If
            ' The dialog is shown modally with this form as owner. Using disposes it before any
            ' report work starts, so only its result is kept.
            ret = frm.ShowDialog(Me)
        End Using

        If ret = Windows.Forms.DialogResult.OK Then
            Dim Print As New clsSyuketsuPrint
            Try
                Dim C_SheetName As String = String.Empty        'シート名
                Dim C_ClassName As String = String.Empty        'クラス名
                Dim S06 As Boolean = False
                Dim S09 As Boolean = False
                Dim S10 As Integer = 0
                Dim KCAP1 As String = String.Empty
                Dim KCAP2 As String = String.Empty
                Dim KCAP3 As String = String.Empty
                Dim KCAP4 As String = String.Empty
                Dim KCAP5 As String = String.Empty
                Dim TC_PRINT_KENIN As TC_PRINT_DEFAULT = Nothing
                ' Uses the same yearly/term choice as the dialog, so the flags read below come
                ' from the settings object that was handed to it.
                If G_Gaki = 9 Then
                    TC_PRINT_KENIN = _TC_PRINT_DEFAULT_N
                Else
                    TC_PRINT_KENIN = _TC_PRINT_DEFAULT_G
                End If
                ' True only when the setting is exactly the string "1". It separates the
                ' yearly-data or spread path from the BIKO report path.
                S06 = (TC_PRINT_KENIN.S06 = "1")                'チェック時押印欄
                ' Needs both the "1" flag and a positive S10. For example, S09="1" with S10="3"
                ' gives True, but S09="1" with S10="0" gives False, so no KEN layout is used. CInt
                ' throws if S10 is not numeric.
                S09 = (TC_PRINT_KENIN.S09 = "1" AndAlso CInt(TC_PRINT_KENIN.S10) > 0)                'チェック時押印欄
                ' The seal box count is passed to the KEN layouts as m_intKeninsu.
                S10 = TC_PRINT_KENIN.S10                        '押印欄数
                ' S11 to S15 hold captions for up to five seal boxes; only the KEN layouts receive
                ' them.
                KCAP1 = TC_PRINT_KENIN.S11
                KCAP2 = TC_PRINT_KENIN.S12
                KCAP3 = TC_PRINT_KENIN.S13
                KCAP4 = TC_PRINT_KENIN.S14
                KCAP5 = TC_PRINT_KENIN.S15

                ' The helper gets this form, the global G_SY and G_TC, and the form's C_TCN and
                ' C_CL. Its ExecMode1 is the 日別 mode of F_WHICHI, not of F_WHICHI_BO.
                Print.frmObj = Me
                Print.C_SY = ComDB.DBGlobal.G_SY
                Print.C_TC = ComDB.DBGlobal.G_TC
                Print.C_TCN = C_TCN
                Print.C_CL = C_CL
                Print.ExecMode1 = F_WHICHI.起動モード.日別
                Print.ExecMode2 = _ExecMode
                '日別出席簿
                Print.SyuketsuBoPrint = True
                C_SheetName = TC_PRINT_KENIN.S01
                'クラス名
                C_ClassName = Print.GetClassName(TC_PRINT_KENIN)
                Print.PrintSheetNm = C_SheetName
                Print.PrintClassNm = C_ClassName

                ' Three levels pick the output: yearly or term, then S06, then S09. For example,
                ' G_Gaki=9, S06 true and S09 false gives R_SyuketsuBo_N, filled from
                ' GetPrintDataNenkan.
                If G_Gaki = 9 Then
                    If S06 Then
                        If S09 Then
                            ' Both yearly layouts add the yearly marker to the sheet title and
                            ' take the term number from G_TC.D_TC_INFO.Gakisei. The KEN variant
                            ' also receives the seal count and captions.
                            Temp_C = New R_SyuketsuBo_N_KEN
                            CType(Temp_C, R_SyuketsuBo_N_KEN).SetNen = C_CL.D_CL_INFO.Nen
                            CType(Temp_C, R_SyuketsuBo_N_KEN).SetKumi = C_CL.D_CL_INFO.Kumi
                            CType(Temp_C, R_SyuketsuBo_N_KEN).SetGakki = G_TC.D_TC_INFO.Gakisei

                            CType(Temp_C, R_SyuketsuBo_N_KEN)._TC_PRINT_DEFAULT = TC_PRINT_KENIN
                            CType(Temp_C, R_SyuketsuBo_N_KEN).PrintSheetNm = C_SheetName & "　【年　間】"
                            CType(Temp_C, R_SyuketsuBo_N_KEN).PrintClassNm = C_ClassName
                            CType(Temp_C, R_SyuketsuBo_N_KEN).m_intKeninsu = S10
                            CType(Temp_C, R_SyuketsuBo_N_KEN).SetKenin1 = KCAP1
                            CType(Temp_C, R_SyuketsuBo_N_KEN).SetKenin2 = KCAP2
                            CType(Temp_C, R_SyuketsuBo_N_KEN).SetKenin3 = KCAP3
                            CType(Temp_C, R_SyuketsuBo_N_KEN).SetKenin4 = KCAP4
                            CType(Temp_C, R_SyuketsuBo_N_KEN).SetKenin5 = KCAP5
                            CType(Temp_C, R_SyuketsuBo_N_KEN).P_TC = ComDB.DBGlobal.G_TC
                            CType(Temp_C, R_SyuketsuBo_N_KEN).P_TCN = C_TCN
                        Else
                            Temp_C = New R_SyuketsuBo_N
                            CType(Temp_C, R_SyuketsuBo_N).SetNen = C_CL.D_CL_INFO.Nen
                            CType(Temp_C, R_SyuketsuBo_N).SetKumi = C_CL.D_CL_INFO.Kumi
                            CType(Temp_C, R_SyuketsuBo_N).SetGakki = G_TC.D_TC_INFO.Gakisei

                            CType(Temp_C, R_SyuketsuBo_N)._TC_PRINT_DEFAULT = TC_PRINT_KENIN
                            CType(Temp_C, R_SyuketsuBo_N).PrintSheetNm = C_SheetName & "　【年　間】"
                            CType(Temp_C, R_SyuketsuBo_N).PrintClassNm = C_ClassName
                            CType(Temp_C, R_SyuketsuBo_N).P_TC = ComDB.DBGlobal.G_TC
                            CType(Temp_C, R_SyuketsuBo_N).P_TCN = C_TCN
                        End If
                        ' Try/Finally disposes the report on every exit path: empty data, an
                        ' exception from the viewer, or normal completion.
                        Try
                            Using dt As DataTable = Print.GetPrintDataNenkan()
                                ' With no rows the method ends silently with no message; the
                                ' Finally blocks still dispose the report and release the helper.
                                If (dt.Rows.Count = 0) Then
                                    Exit Sub
                                End If
                                ' 帳票オブジェクトのデータソースを設定
                                Temp_C.DataSource = dt
                            End Using
                            ' The viewer is modal, so the report is disposed only after the user
                            ' closes the preview.
                            Using vwr As New ComReport.ComViewer
                                ' 表示するレポートを設定
                                vwr.Title = Me.Title
                                vwr.Report = Temp_C
                                ' レポートの表示
                                vwr.ShowDialog()
                            End Using
                        Finally
                            If Temp_C IsNot Nothing Then
                                Temp_C.Dispose()
                                Temp_C = Nothing
                            End If
                        End Try
                    Else
                        ' Yearly output without S06 uses the BIKO layouts fed by GetBkoPrintData.
                        ' SetGakki holds the yearly marker and the sheet name is passed without
                        ' it.
                        If S09 Then
                            Temp_C = New R_SyuketsuBo_BIKO_KEN
                            CType(Temp_C, R_SyuketsuBo_BIKO_KEN).SetNen = C_CL.D_CL_INFO.Nen
                            CType(Temp_C, R_SyuketsuBo_BIKO_KEN).SetKumi = C_CL.D_CL_INFO.Kumi
                            CType(Temp_C, R_SyuketsuBo_BIKO_KEN).SetGakki = "【年　間】"
                            CType(Temp_C, R_SyuketsuBo_BIKO_KEN)._TC_PRINT_DEFAULT = TC_PRINT_KENIN
                            CType(Temp_C, R_SyuketsuBo_BIKO_KEN).PrintSheetNm = C_SheetName
                            CType(Temp_C, R_SyuketsuBo_BIKO_KEN).PrintClassNm = C_ClassName
                            CType(Temp_C, R_SyuketsuBo_BIKO_KEN).m_intKeninsu = S10
                            CType(Temp_C, R_SyuketsuBo_BIKO_KEN).SetKenin1 = KCAP1
                            CType(Temp_C, R_SyuketsuBo_BIKO_KEN).SetKenin2 = KCAP2
                            CType(Temp_C, R_SyuketsuBo_BIKO_KEN).SetKenin3 = KCAP3
                            CType(Temp_C, R_SyuketsuBo_BIKO_KEN).SetKenin4 = KCAP4
                            CType(Temp_C, R_SyuketsuBo_BIKO_KEN).SetKenin5 = KCAP5

                        Else
                            Temp_C = New R_SyuketsuBo_BIKO
                            CType(Temp_C, R_SyuketsuBo_BIKO).SetNen = C_CL.D_CL_INFO.Nen
                            CType(Temp_C, R_SyuketsuBo_BIKO).SetKumi = C_CL.D_CL_INFO.Kumi
                            CType(Temp_C, R_SyuketsuBo_BIKO).SetGakki = "【年　間】"
                            CType(Temp_C, R_SyuketsuBo_BIKO)._TC_PRINT_DEFAULT = TC_PRINT_KENIN
                            CType(Temp_C, R_SyuketsuBo_BIKO).PrintSheetNm = C_SheetName
                            CType(Temp_C, R_SyuketsuBo_BIKO).PrintClassNm = C_ClassName
                        End If
                        Try
                            Using dt As DataTable = GetBkoPrintData()
                                If (dt.Rows.Count = 0) Then
                                    Exit Sub
                                End If
                                ' 帳票オブジェクトのデータソースを設定
                                Temp_C.DataSource = dt
                            End Using
                            Using vwr As New ComReport.ComViewer
                                ' 表示するレポートを設定
                                vwr.Title = Me.Title
                                vwr.Report = Temp_C
                                ' レポートの表示
                                vwr.ShowDialog()
                            End Using
                        Finally
                            If Temp_C IsNot Nothing Then
                                Temp_C.Dispose()
                                Temp_C = Nothing
                            End If
                        End Try
                    End If
                Else
                    ' Term output with S06 builds no ActiveReports object. The term name comes
                    ' from SyuuanGaki(G_TC, G_Gaki).NmGaki, wrapped in 【】.
                    If S06 Then
                        Print.PrintGakiNm = "【" & C_TCN.SyuuanGaki(ComDB.DBGlobal.G_TC, G_Gaki).NmGaki & "】"
                        Print._TC_PRINT_DEFAULT = TC_PRINT_KENIN
                        ' FpSpreadPrint's first sheet is round-tripped through Serializer XML into
                        ' a new SheetView, so a separate sheet named NewSheet is printed instead
                        ' of the form's own one.
                        Dim Sheet As New SheetView
                        FarPoint.Win.Serializer.SetObjectXml(Sheet, FarPoint.Win.Serializer.GetObjectXml(FpSpreadPrint.Sheets(0), "temp"), "temp")
                        Sheet.SheetName = "NewSheet"
                        ' The temporary spread copies border settings from FpSpreadPrint and calls
                        ' LoadFormulas(False) after the sheet is added. Using disposes it, so
                        ' SyuketsuBoGakiPrint must finish its work with it before returning.
                        Using Sp As New ComSpread.ComSpread
                        Sp.BorderCollapse = FpSpreadPrint.BorderCollapse
                        Sp.BorderStyle = FpSpreadPrint.BorderStyle
                        Sp.Sheets.Add(Sheet)
                        Sp.LoadFormulas(False)
                        Print.FpSpread = Sp
                        ' Printing is driven by the term number and the term paper-settings name.
                        Print.SyuketsuBoGakiPrint(G_Gaki, TC_PRINT_PAPER_G_NAME)
                        End Using
                    Else
                        ' Term output without S06 uses the same BIKO layouts as the yearly case;
                        ' only SetGakki changes, carrying the bracketed term name.
                        If S09 Then
                            Temp_C = New R_SyuketsuBo_BIKO_KEN
                            CType(Temp_C, R_SyuketsuBo_BIKO_KEN).SetNen = C_CL.D_CL_INFO.Nen
                            CType(Temp_C, R_SyuketsuBo_BIKO_KEN).SetKumi = C_CL.D_CL_INFO.Kumi
                            CType(Temp_C, R_SyuketsuBo_BIKO_KEN).SetGakki = "【" & C_TCN.SyuuanGaki(ComDB.DBGlobal.G_TC, G_Gaki).NmGaki & "】"
                            CType(Temp_C, R_SyuketsuBo_BIKO_KEN)._TC_PRINT_DEFAULT = TC_PRINT_KENIN
                            CType(Temp_C, R_SyuketsuBo_BIKO_KEN).PrintSheetNm = C_SheetName
                            CType(Temp_C, R_SyuketsuBo_BIKO_KEN).PrintClassNm = C_ClassName
                            CType(Temp_C, R_SyuketsuBo_BIKO_KEN).m_intKeninsu = S10
                            CType(Temp_C, R_SyuketsuBo_BIKO_KEN).SetKenin1 = KCAP1
                            CType(Temp_C, R_SyuketsuBo_BIKO_KEN).SetKenin2 = KCAP2
                            CType(Temp_C, R_SyuketsuBo_BIKO_KEN).SetKenin3 = KCAP3
                            CType(Temp_C, R_SyuketsuBo_BIKO_KEN).SetKenin4 = KCAP4
                            CType(Temp_C, R_SyuketsuBo_BIKO_KEN).SetKenin5 = KCAP5

                        Else
                            Temp_C = New R_SyuketsuBo_BIKO
                            CType(Temp_C, R_SyuketsuBo_BIKO).SetNen = C_CL.D_CL_INFO.Nen
                            CType(Temp_C, R_SyuketsuBo_BIKO).SetKumi = C_CL.D_CL_INFO.Kumi
                            CType(Temp_C, R_SyuketsuBo_BIKO).SetGakki = "【" & C_TCN.SyuuanGaki(ComDB.DBGlobal.G_TC, G_Gaki).NmGaki & "】"
                            CType(Temp_C, R_SyuketsuBo_BIKO)._TC_PRINT_DEFAULT = TC_PRINT_KENIN
                            CType(Temp_C, R_SyuketsuBo_BIKO).PrintSheetNm = C_SheetName
                            CType(Temp_C, R_SyuketsuBo_BIKO).PrintClassNm = C_ClassName
                        End If
                        ' Same fill-and-preview sequence as the yearly BIKO branch, including the
                        ' silent exit on empty data.
                        Try
                            Using dt As DataTable = GetBkoPrintData()
                                If (dt.Rows.Count = 0) Then
                                    Exit Sub
                                End If
                                ' 帳票オブジェクトのデータソースを設定
                                Temp_C.DataSource = dt
                            End Using
                            Using vwr As New ComReport.ComViewer
                                ' 表示するレポートを設定
                                vwr.Title = Me.Title
                                vwr.Report = Temp_C
                                ' レポートの表示
                                vwr.ShowDialog()
                            End Using
                        Finally
                            If Temp_C IsNot Nothing Then
                                Temp_C.Dispose()
                                Temp_C = Nothing
                            End If
                        End Try
                    End If
                End If
            Finally
                ' Runs on every exit path, including the early Exit Sub when the data is empty.
                If Print IsNot Nothing Then
                    Print = Nothing
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Uses the same dialog in Excel mode and the same yearly/term and S06 split as ProcPrint. The
    ''' export itself is left to clsSyuketsuPrint methods, with no ActiveReports involved.
    ''' </summary>
    Private Sub ProcExcel()
        Dim ret As DialogResult

        ret = Windows.Forms.DialogResult.OK

        Using frm As New F_WHICHI_BO
            frm.OutPutMode = F_WHICHI_BO.出力モード.Excel
            frm.ExecMode2 = _ExecMode
            If G_Gaki = 9 Then
                frm._TC_PRINT_DEFAULT = _TC_PRINT_DEFAULT_N
                frm.FormName = TC_PRINT_DEFAULT_N_NAME
                frm.ExecMode1 = F_WHICHI_BO.起動モード.年間
            Else
                frm._TC_PRINT_DEFAULT = _TC_PRINT_DEFAULT_G
                frm.FormName = TC_PRINT_DEFAULT_G_NAME
                frm.ExecMode1 = F_WHICHI_BO.起動モード.学期
            End If
            ret = frm.ShowDialog(Me)
        End Using

        If ret = Windows.Forms.DialogResult.OK Then
            Dim Print As New clsSyuketsuPrint
            Try
                Dim C_ClassName As String = String.Empty        'クラス名
                Dim S06 As Boolean = False
                Dim TC_PRINT_KENIN As TC_PRINT_DEFAULT = Nothing
                If G_Gaki = 9 Then
                    TC_PRINT_KENIN = _TC_PRINT_DEFAULT_N
                Else
                    TC_PRINT_KENIN = _TC_PRINT_DEFAULT_G
                End If
                ' S06 is the only flag read directly here; S09 is checked only for the
                ' ChangeSyuketsuBoKenin call below.
                S06 = (TC_PRINT_KENIN.S06 = "1")                'チェック時押印欄

                Print.frmObj = Me
                Print.C_SY = ComDB.DBGlobal.G_SY
                Print.C_TC = ComDB.DBGlobal.G_TC
                Print.C_TCN = C_TCN
                Print.C_CL = C_CL
                Print.ExecMode1 = F_WHICHI.起動モード.日別
                Print.ExecMode2 = _ExecMode
                Print.SyuketsuBoPrint = True
                'クラス名
                C_ClassName = Print.GetClassName(TC_PRINT_KENIN)
                Print.PrintSheetNm = TC_PRINT_KENIN.S01
                Print.PrintClassNm = C_ClassName

                Dim Temp_C As TC_PRINT_DEFAULT = Nothing
                ' Unlike ProcPrint, this check does not look at S10.
                If TC_PRINT_KENIN.S09 = "1" Then
                    Temp_C = Print.ChangeSyuketsuBoKenin(TC_PRINT_KENIN)
                End If

                ' The yearly S06 export stops silently when GetPrintDataNenkan returns no rows;
                ' otherwise ProcExcelNenkan receives the table and Nothing.
                If G_Gaki = 9 Then
                    If S06 Then
                        Using dt As DataTable = Print.GetPrintDataNenkan()
                            If (dt.Rows.Count = 0) Then
                                Exit Sub
                            End If

                            ' The settings object and the title with the yearly marker are set
                            ' after the data is fetched and before the export call.
                            Print._TC_PRINT_DEFAULT = TC_PRINT_KENIN
                            Print.PrintSheetNm = TC_PRINT_KENIN.S01 & "　【年　間】"
                            Print.ProcExcelNenkan(dt, Nothing)
                        End Using
                    Else
                        ' PrintMonthNm carries the yearly marker. OutPutMonthBkoExcel gets 0 and
                        ' the table, with no empty check in this method.
                        Print._TC_PRINT_DEFAULT = TC_PRINT_KENIN
                        Print.PrintMonthNm = "【年　間】"
                        Using dt As DataTable = GetBkoPrintData()
                            Print.OutPutMonthBkoExcel(0, dt)
                        End Using
                    End If
                Else
                    ' ProcExcelSyuketsuBoGaki gets only the term number; everything else comes
                    ' from the helper properties set above.
                    If S06 Then
                        Print.PrintGakiNm = "【" & C_TCN.SyuuanGaki(ComDB.DBGlobal.G_TC, G_Gaki).NmGaki & "】"
                        Print._TC_PRINT_DEFAULT = TC_PRINT_KENIN
                        Print.ProcExcelSyuketsuBoGaki(G_Gaki)
                    Else
                        ' Same call as the yearly branch, but PrintMonthNm carries the bracketed
                        ' term name.
                        Print._TC_PRINT_DEFAULT = TC_PRINT_KENIN
                        Print.PrintMonthNm = "【" & C_TCN.SyuuanGaki(ComDB.DBGlobal.G_TC, G_Gaki).NmGaki & "】"
                        Using dt As DataTable = GetBkoPrintData()
                            Print.OutPutMonthBkoExcel(0, dt)
                        End Using
                    End If
                End If
            Finally
                If Print IsNot Nothing Then
                    Print = Nothing
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Writes one row per student into a copy of the EXL_TMP_FILE template, trims optional columns
    ''' and adds the title and output date. When TC_PRINT_KENIN is given, it then has a new helper
    ''' add seal boxes to the saved file.
    ''' </summary>
    Private Sub OutPutBkoExcel(ByVal SyuketsuPrint As clsSyuketsuPrint, ByVal TC_PRINT_KENIN As TC_PRINT_DEFAULT)
        Using dt As DataTable = GetBkoPrintData()
            ' With no data, the user never sees a save dialog and no file is created.
            If (dt.Rows.Count = 0) Then
                Exit Sub
            End If

            Dim strXls As String = String.Empty
            Dim strXlsHEAD As String = String.Empty
            Dim strOutFile As String = String.Empty
            strXls = EXL_TMP_FILE

            If G_Gaki <> 9 Then
                strXlsHEAD = "【" & C_TCN.SyuuanGaki(ComDB.DBGlobal.G_TC, G_Gaki).NmGaki & "】出席簿.xlsx"
            Else
                strXlsHEAD = "【年　間】出席簿.xlsx"
            End If
            Dim sClass As String = C_CL.D_CL_INFO.Nen & "年" & C_CL.D_CL_INFO.Kumi & "組_"
            strXlsHEAD = sClass & strXlsHEAD
            ' An empty result means the save dialog was cancelled; nothing is written and no
            ' message appears.
            strOutFile = clsUtil.ExcelSaveFileDialog(Me, strXls, strXlsHEAD)
            If String.IsNullOrEmpty(strOutFile) Then
                Return
            End If

            ' Every edit up to the save sits inside the Try, so any failure closes the book
            ' unsaved and rethrows.
            XlsCreator1.OpenBook(strOutFile, String.Empty)
            Try
            XlsCreator1.SheetName = C_CL.D_CL_INFO.Nen.ToString & " 年 " & C_CL.D_CL_INFO.Kumi & " 組"
            ' Without S07 = "1", two columns at index 12 are deleted; column M holds remarks only
            ' when S07 is "1". The width of M is then reset to 50.
            If SyuketsuPrint._TC_PRINT_DEFAULT.S07 <> "1" Then
                XlsCreator1.ColumnDelete(12, 2)
                XlsCreator1.Cell("M1").ColWidth = 50.0R
            End If

            ' Data starts at row 5 under the header in row 4. After the loop, row_index is one
            ' past the last written row: three students fill rows 5 to 7 and leave row_index at 8.
            Dim row_index As Integer = 5
            For Each dr As DataRow In dt.Rows
                XlsCreator1.Cell("A" & row_index.ToString).Value = dr.Item("MeiboNo").ToString
                XlsCreator1.Cell("B" & row_index.ToString).Value = dr.Item("JidoNm").ToString
                XlsCreator1.Cell("C" & row_index.ToString).Value = dr.Item("Jnichi").ToString
                XlsCreator1.Cell("D" & row_index.ToString).Value = dr.Item("Teishi").ToString
                XlsCreator1.Cell("E" & row_index.ToString).Value = dr.Item("Kibiki").ToString
                XlsCreator1.Cell("F" & row_index.ToString).Value = dr.Item("YouSyuseki").ToString
                XlsCreator1.Cell("G" & row_index.ToString).Value = dr.Item("Kesseki").ToString
                XlsCreator1.Cell("H" & row_index.ToString).Value = dr.Item("Byouki").ToString
                XlsCreator1.Cell("I" & row_index.ToString).Value = dr.Item("Jiko").ToString
                XlsCreator1.Cell("J" & row_index.ToString).Value = dr.Item("Syuseki").ToString
                XlsCreator1.Cell("K" & row_index.ToString).Value = dr.Item("Chikoku").ToString
                XlsCreator1.Cell("L" & row_index.ToString).Value = dr.Item("Soutai").ToString
                If SyuketsuPrint._TC_PRINT_DEFAULT.S07 = "1" Then
                    XlsCreator1.Cell("M" & row_index.ToString).Value = dr.Item("Biko").ToString
                End If
                row_index = row_index + 1
            Next

            ' The border under header row 4 reaches N when remarks are kept and L otherwise.
            If SyuketsuPrint._TC_PRINT_DEFAULT.S07 = "1" Then
                XlsCreator1.Cell("A4:N4").Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)
            Else
                XlsCreator1.Cell("A4:L4").Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)
            End If

            ' Unused template rows up to row 49 are removed. With row_index 8, RowDelete(7, 42)
            ' runs and the bottom border goes on row 7, the last data row. With 45 or more
            ' students nothing is deleted or bordered here.
            If row_index <= 49 Then
                XlsCreator1.RowDelete(row_index - 1, 49 - (row_index - 1))
                If SyuketsuPrint._TC_PRINT_DEFAULT.S07 = "1" Then
                    XlsCreator1.Cell("A" & row_index - 1 & ":N" & row_index - 1).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)
                Else
                    XlsCreator1.Cell("A" & row_index - 1 & ":L" & row_index - 1).Attr.LineBottom(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)
                End If
            End If

            ' Defaults are: title in A, class name in E, last data column L, and output date in N
            ' (number 14). Without S08 = "1", two columns at index 7 are deleted, the end moves to
            ' J, the date column moves to K (11), and column G gets a right border from row 2.
            Dim ColF_Nm As String = "A"
            Dim ColT_Nm As String = "E"
            Dim ColT_END As String = "L"
            Dim ColOutP As String = "N"
            Dim ColOutD As Object = 14
            If SyuketsuPrint._TC_PRINT_DEFAULT.S08 <> "1" Then
                XlsCreator1.ColumnDelete(7, 2)
                ColF_Nm = "A"
                ColT_END = "J"
                ColOutP = "K"
                ColOutD = 11
                XlsCreator1.Cell("G2:G" & row_index - 1).Attr.LineRight(AdvanceSoftware.ExcelCreator.BorderStyle.Thin, AdvanceSoftware.ExcelCreator.xlColor.Black)
            End If

            ' The class name goes in E1 and the sheet name plus the period marker in A1; the S08
            ' deletion does not change either cell letter.
            XlsCreator1.Cell(ColT_Nm & 1).Value = SyuketsuPrint.PrintClassNm
            If G_Gaki <> 9 Then
                XlsCreator1.Cell(ColF_Nm & 1).Value = SyuketsuPrint.PrintSheetNm & "　【" & C_TCN.SyuuanGaki(ComDB.DBGlobal.G_TC, G_Gaki).NmGaki & "】"
            Else
                XlsCreator1.Cell(ColF_Nm & 1).Value = SyuketsuPrint.PrintSheetNm & "　【年　間】"
            End If
            ' Without seal settings the output date goes on row 1. With them it goes at
            ' row_index+1, e.g. N9 or K9 when row_index is 8, in bold 11pt, and that row and the
            ' one above are set to height 13.5.
            If TC_PRINT_KENIN Is Nothing Then
                XlsCreator1.Cell(ColOutP & 1).Value = "出力日：" & DateTime.Now.ToString("yyyy/MM/dd")
            End If
            If TC_PRINT_KENIN IsNot Nothing Then
                XlsCreator1.Cell(ColOutP & row_index + 1).Value = "出力日：" & DateTime.Now.ToString("yyyy/MM/dd")
                XlsCreator1.Cell(ColOutP & row_index + 1).Attr.FontPoint = 11
                XlsCreator1.Cell(ColOutP & row_index + 1).Attr.FontStyle = AdvanceSoftware.ExcelCreator.FontStyle.Bold
                XlsCreator1.Cell(ColOutP & row_index + 1).Attr.HorizontalAlignment = AdvanceSoftware.ExcelCreator.HorizontalAlignment.Center Or AdvanceSoftware.ExcelCreator.VerticalAlignment.Center
                XlsCreator1.Cell(ColOutP & row_index).RowHeight = 13.5
                XlsCreator1.Cell(ColOutP & row_index + 1).RowHeight = 13.5
                '押印欄の列幅を計算
                _OutPutDateCol = ColOutD
                '押印欄数
                If CInt(TC_PRINT_KENIN.S10) > 0 Then
                    'EXCELに行挿入
                    XlsCreator1.RowInsert(0, 1)
                    XlsCreator1.Cell("B1").RowHeight = KENIN_MARGIN_EX
                End If
            End If

            Catch
                ' Closes the book without saving and rethrows, so no completion message is shown.
                XlsCreator1.CloseBook(False)
                Throw
            End Try
            ' Saving must happen before ProcExcelKenin, because that call works on the file at
            ' strOutFile.
            XlsCreator1.CloseBook(True)

            '押印欄
            If TC_PRINT_KENIN IsNot Nothing Then
                ' This helper is configured like the ones in ProcPrint, but only the output-date
                ' column is added. The seal settings come in as the argument to ProcExcelKenin.
                Dim Print As New clsSyuketsuPrint
                Print.frmObj = Me
                Print.C_SY = ComDB.DBGlobal.G_SY
                Print.C_TC = ComDB.DBGlobal.G_TC
                Print.C_TCN = C_TCN
                Print.C_CL = C_CL
                Print.ExecMode1 = F_WHICHI.起動モード.日別
                Print.ExecMode2 = _ExecMode
                Print._OutPutDateCol = _OutPutDateCol

                Print.ProcExcelKenin(strOutFile, TC_PRINT_KENIN)
            End If
            ' MSG034 is shown after every successful save, with or without seal boxes. It is not
            ' shown when the data is empty or the dialog is cancelled.
            ShowMessage(Me, メッセージID.MSG034)
        End Using
    End Sub

    ''' <summary>
    ''' Copies form input into the data (SetJD_INFO), clears undo/redo, and writes D_JIDO_INFO in
    ''' one transaction. It never returns False: it either returns True after commit or rethrows
    ''' after rollback.
    ''' </summary>
    Private Function ProcExecute() As Boolean
        'データセット
        SetJD_INFO()

        'UNDOバッファをクリア
        Call AllClearUndoRedo()

        ' The outer Try ensures DisConnect runs on every path. The inner one rolls back only
        ' failures that happen once the connection is open.
        Try
            'DBオープン
            G_DB.Connect()

            Try
                'トランザクション開始
                G_DB.BeginTransaction()

                'トランザクションのコミット処理を行う
                C_CL.L_JD_INFO.updateD_JIDO_INFO()

                G_DB.Commit()

                ' The preview position is stored only after a successful commit, so a failed save
                ' keeps the previously stored values.
                _PreviewMove = _ImagePreview.PreviewMove
                _PreviewX = _ImagePreview.Location.X
                _PreviewY = _ImagePreview.Location.Y

                ' The outer Finally still runs after this Return, so the connection is closed on
                ' success too.
                Return True
            Catch ex As Exception
                'トランザクションを破棄
                G_DB.RollBack()

                Throw
            End Try
        Finally
            'DBクローズ
            G_DB.DisConnect(True)
        End Try
    End Function
End Class
