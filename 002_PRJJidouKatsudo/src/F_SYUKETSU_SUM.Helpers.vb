Imports ComClass
Imports ComShare.GL.clsGlobal

Partial Public Class F_SYUKETSU_SUM
    Inherits ComControl.ComHimaFormC

    ''' <summary>
    ''' 行事予定画面の処理モード (F_Gyoujiyotei.execMode). The register passes the same 2.
    ''' </summary>
    Private Enum 処理モード
        行事予定 = 2
    End Enum

    ''' <summary>
    ''' 備考の画面内容を JD_INFO（表示中の学期、9:年間）へ反映
    ''' </summary>
    Private Sub SetJD_INFO()
        For intI As Integer = ROW_Title2 + 1 To FpSpreadBko.ActiveSheet.RowCount - 1
            Dim JidoID As String = CStr(FpSpreadBko.ActiveSheet.Cells(intI, COL_JidoNm).Tag)

            Dim Info As JD_INFO = C_CL.L_JD_INFO.FindData(G_Gaki, JidoID)
            Info.JidoId = JidoID
            Info.Gaki = G_Gaki
            Info.Biko = FpSpreadBko.ActiveSheet.Cells(intI, COL_B_Biko).Text
            C_CL.L_JD_INFO.SetData(Info)
        Next
    End Sub

    ''' <summary>
    ''' 日数取得: block intCnt of the view, as CalcSyusekiVal worked it out. Term view: 0 is the
    ''' term (JD_INFO), 1..N its months (JD_INFO_M, April = 1). Year view: 0 is the year (JD_INFO
    ''' 9), 1..N the terms. The absence total is illness plus accident, as in the register.
    ''' </summary>
    Private Sub GetNisu(ByVal JidoId As String, ByVal intCnt As Integer,
                        ByRef Jnichi As Integer, ByRef Teishi As Integer, ByRef Kibiki As Integer,
                        ByRef YouSyuseki As Integer, ByRef Kesseki As Integer, ByRef Byouki As Integer,
                        ByRef Jiko As Integer, ByRef Syuseki As Integer, ByRef Chikoku As Integer,
                        ByRef Soutai As Integer)
        Dim Info As Object
        If G_Gaki = 9 Then
            Info = C_CL.L_JD_INFO.FindData(If(intCnt = 0, 9, intCnt), JidoId)
        ElseIf intCnt = 0 Then
            Info = C_CL.L_JD_INFO.FindData(G_Gaki, JidoId)
        Else
            Info = C_CL.L_JD_INFO_M.FindData(ComShare.clsUtil.GetMonthVal(C_TCN.MonthDictionary(G_Gaki)(intCnt - 1)), JidoId)
        End If

        Jnichi = Info.Jnichi
        Teishi = Info.Teishi
        Kibiki = Info.Kibiki
        YouSyuseki = Info.YouSyuseki
        Kesseki = Info.Byouki + Info.Jiko
        Byouki = Info.Byouki
        Jiko = Info.Jiko
        Syuseki = Info.Syuseki
        Chikoku = Info.Chikoku
        Soutai = Info.Soutai
    End Sub

    ''' <summary>
    ''' 備考印刷データ取得: one row a pupil, the totals of the view and its remarks.
    ''' </summary>
    Private Function GetBkoPrintData() As DataTable
        Dim dTbl As New DataTable()
        For Each Col As String In {"MeiboNo", "JidoNm", "Jnichi", "Teishi", "Kibiki", "YouSyuseki", "Kesseki",
                                   "Byouki", "Jiko", "Syuseki", "Chikoku", "Soutai", "Biko"}
            dTbl.Columns.Add(Col, GetType(String))
        Next

        For Each Bse As JD_BASE In C_CL.L_JD_BASE.FindList(G_ClassId)
            Dim N(9) As Integer
            GetNisu(Bse.JidoId, 0, N(0), N(1), N(2), N(3), N(4), N(5), N(6), N(7), N(8), N(9))

            Dim dr As DataRow = dTbl.NewRow
            dr("MeiboNo") = ComShare.clsUtil.gfncEmptyCnvInt(Bse.MeiboNo)
            dr("JidoNm") = Bse.Name
            For i As Integer = 0 To 9
                dr(i + 2) = ComShare.clsUtil.gfncZeroEmptyCnvInt(N(i))
            Next
            dr("Biko") = C_CL.L_JD_INFO.FindData(G_Gaki, Bse.JidoId).Biko
            dTbl.Rows.Add(dr)
        Next
        Return dTbl
    End Function

    ''' <summary>
    ''' 備考の貼り付け: Src goes on a new line after Dst. An empty Src leaves Dst as it is.
    ''' </summary>
    Private Function PasteBko(ByVal Dst As String, ByVal Src As String) As String
        If String.IsNullOrEmpty(Src) Then Return Dst
        If String.IsNullOrEmpty(Dst) Then Return Src
        Return Dst & vbCrLf & Src
    End Function

    ''' <summary>
    ''' 印鑑表示（通知表）: the remark of the active row drawn as it will print in the report card's
    ''' remarks box. blnShow True shows the window (Enter); False only redraws it (typing). With the
    ''' font control on, the text shrinks until it fits the box.
    ''' </summary>
    Private Sub RealPreview(ByVal Spread As ComSpread.ComSpread, ByVal blnShow As Boolean)
        If Not _Preview Then
            _ImagePreview.Hide()
            Exit Sub
        End If

        Dim Text As String = Spread.ActiveSheet.Cells(Spread.ActiveSheet.ActiveRowIndex, COL_B_Biko).Text
        If Spread.EditingControl IsNot Nothing Then Text = Spread.EditingControl.Text

        Dim Box As New Rectangle(8, 8, 384, 104)
        Dim Bmp As New Bitmap(Box.Width + 16, Box.Height + 16)
        Using G As Graphics = Graphics.FromImage(Bmp)
            G.Clear(Color.White)
            G.DrawRectangle(Pens.Black, Box)
            Dim Size As Single = 10.5F
            Dim Fnt As New Font("ＭＳ ゴシック", Size)
            Do While chkFontControlSyu.Checked AndAlso Size > 5 AndAlso G.MeasureString(Text, Fnt, Box.Width).Height > Box.Height
                Fnt.Dispose()
                Size -= 0.5F
                Fnt = New Font("ＭＳ ゴシック", Size)
            Loop
            G.DrawString(Text, Fnt, Brushes.Black, Box)
            Fnt.Dispose()
        End Using
        _ImagePreview.Image = Bmp

        If blnShow Then
            If Not _ImagePreview.PreviewMove Then
                _ImagePreview.Location = Spread.PointToScreen(New Point(Spread.Width - Bmp.Width - 40, Spread.Height - Bmp.Height - 40))
            End If
            If Not _ImagePreview.Visible Then _ImagePreview.Show(Me)
        End If
    End Sub

    ''' <summary>
    ''' 月日表示（例: 4月6日）
    ''' </summary>
    Private Function MonthDayString(ByVal dt As Date) As String
        Return dt.Month & "月" & dt.Day & "日"
    End Function

End Class
