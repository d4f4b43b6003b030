Namespace ComShare.MS

    ''' <summary>
    ''' Message boxes by message id. A message with a {0} takes the caller's text there.
    ''' </summary>
    Public Module clsMsg

        ''' <summary>
        ''' Several ids share one text, and the id ranges matter: ShowMessage treats every id from
        ''' txt入力範囲不正1 (1201) upward as a warning, so a new id placed at 1201 or above gets the
        ''' warning icon.
        ''' </summary>
        Public Enum メッセージID
            メッセージ16 = 16
            メッセージ20 = 20
            全学期_全て丸 = 286
            出席簿クリア確認 = 287
            年間_全て丸 = 368
            学期期間未設定 = 519
            行事予定未登録 = 520
            ''' <summary>
            ''' Ids 1001 to 1008 are completion notices, shown with OK and the information icon.
            ''' </summary>
            EXCEL_OUTPUT_KANRYO = 1001
            ExcelOut = 1002
            Excel出力完了 = 1003
            Katsudo_0016 = 1004
            MSG034 = 1005
            処理終了 = 1006
            処理終了メッセージ = 1007
            印刷完了_INFO = 1008
            ''' <summary>
            ''' Ids from 1101 to 1108 are confirmations; their Yes/No buttons come from the text
            ''' ending, not from the id.
            ''' </summary>
            S_095 = 1101
            S_905 = 1102
            Y0020 = 1103
            クリア_クエスチョン = 1104
            一括クリア確認 = 1105
            全項目クリア確認メッセージ = 1106
            学校の一括貼り付け実行 = 1107
            学校の貼り付け実行 = 1108
            txt入力範囲不正1 = 1201
            授業日数に0は入力できません = 1202
            入力がありません = 1203
            必須入力項目メッセージ = 1204
            既に登録されています_項目名変数 = 1205
            未入力項目が存在 = 1206
        End Enum

        ''' <summary>
        ''' Returns the button pressed: OK for notices and warnings, Yes or No for confirmations, so
        ''' callers of a confirmation compare the result with DialogResult.Yes.
        ''' </summary>
        Public Function ShowMessage(ByVal prmOwner As IWin32Window, ByVal prmId As メッセージID, Optional ByVal prmText As String = "") As DialogResult
            Dim msg As String
            Dim buttons As MessageBoxButtons = MessageBoxButtons.OK
            Dim icon As MessageBoxIcon = MessageBoxIcon.Information
            Select Case prmId
                Case メッセージID.メッセージ16, メッセージID.EXCEL_OUTPUT_KANRYO, メッセージID.ExcelOut,
                     メッセージID.Excel出力完了, メッセージID.Katsudo_0016, メッセージID.MSG034
                    msg = "Excelファイルの出力が完了しました。"
                Case メッセージID.処理終了, メッセージID.処理終了メッセージ
                    msg = "処理が終了しました。"
                Case メッセージID.印刷完了_INFO
                    msg = "印刷が完了しました。"
                Case メッセージID.メッセージ20, メッセージID.Y0020
                    msg = "{0}をクリアします。よろしいですか？"
                Case メッセージID.一括クリア確認
                    msg = "{0}を一括でクリアします。よろしいですか？"
                Case メッセージID.全項目クリア確認メッセージ
                    msg = "{0}をすべてクリアします。よろしいですか？"
                Case メッセージID.クリア_クエスチョン, メッセージID.出席簿クリア確認
                    msg = "入力した内容をクリアします。よろしいですか？"
                Case メッセージID.S_095
                    msg = "この学期の入力内容をクリアします。よろしいですか？"
                Case メッセージID.S_905
                    msg = "年間の入力内容をクリアします。よろしいですか？"
                Case メッセージID.全学期_全て丸
                    msg = "この学期のすべての項目に○を付けます。よろしいですか？"
                Case メッセージID.年間_全て丸
                    msg = "年間のすべての項目に○を付けます。よろしいですか？"
                Case メッセージID.学校の一括貼り付け実行
                    msg = "全児童に{0}を貼り付けます。よろしいですか？"
                Case メッセージID.学校の貼り付け実行
                    msg = "{0}を貼り付けます。よろしいですか？"
                Case メッセージID.学期期間未設定
                    msg = "学期の期間が設定されていません。学期の設定を行ってください。"
                Case メッセージID.行事予定未登録
                    msg = "{0}月の行事予定が登録されていません。行事予定を登録してください。"
                Case メッセージID.txt入力範囲不正1
                    msg = "1以上の数を入力してください。"
                Case メッセージID.授業日数に0は入力できません
                    msg = "授業日数に0は入力できません。"
                Case メッセージID.入力がありません
                    msg = "{0}が選択されていません。"
                Case メッセージID.必須入力項目メッセージ
                    msg = "{0}を選択してください。"
                Case メッセージID.既に登録されています_項目名変数
                    msg = "その{0}は既に登録されています。"
                Case メッセージID.未入力項目が存在
                    msg = "{0}が入力されていません。"
                ' An id without its own text still shows: for id 5 and an empty prmText this gives
                ' "メッセージ 5 ", which the Trim below turns into "メッセージ 5".
                Case Else
                    msg = "メッセージ " & CInt(prmId).ToString() & " {0}"
            End Select
            ' Any text ending in "よろしいですか？" becomes a Yes/No question titled "確認", so a new
            ' confirmation needs only that ending.
            If msg.EndsWith("よろしいですか？") Then
                buttons = MessageBoxButtons.YesNo
                icon = MessageBoxIcon.Question
            ElseIf prmId >= メッセージID.txt入力範囲不正1 OrElse prmId = メッセージID.学期期間未設定 OrElse prmId = メッセージID.行事予定未登録 Then
                icon = MessageBoxIcon.Warning
            End If
            ' A text without {0} ignores prmText, and Trim removes the space left when an empty
            ' prmText fills a placeholder at either end.
            Return MessageBox.Show(prmOwner, String.Format(msg, prmText).Trim(), If(buttons = MessageBoxButtons.YesNo, "確認", "メッセージ"), buttons, icon)
        End Function

    End Module

End Namespace
