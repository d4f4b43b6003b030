''' <summary>
''' Holds one cell of timetable data (teacher, year, class, child, Monday date string, period,
''' plan/actual kind) along with its list of JD_MODULE entries. Copy builds an independent
''' duplicate, including new module objects. CheckYojitu compares this instance's modules with
''' another instance's modules and returns two change flags.
''' </summary>
Public Class JD_SYUUAN
    Public Sub New()

    End Sub
    ''' <summary>
    ''' 教官コード
    ''' </summary>
    Public Property TeacherId As String = String.Empty

    ''' <summary>
    ''' 年度コード
    ''' </summary>
    Public Property Nendo As Integer = -1

    ''' <summary>
    ''' クラスID
    ''' </summary>
    Public Property ClassId As String = String.Empty

    ''' <summary>
    ''' 児童コード
    ''' </summary>
    Public Property JidoId As String = String.Empty

    ''' <summary>
    ''' 月曜日のフォーマットコード
    ''' </summary>
    Public Property datDate As String = String.Empty

    ''' <summary>
    ''' コマ
    ''' </summary>
    Public Property intTime As Integer = -1

    ''' <summary>
    ''' 予実区分　（0予定　1実績）
    ''' </summary>
    Public Property YojitsuKbn As Integer = -1

    ''' <summary>
    ''' 種別コード
    ''' </summary>
    Public Property Modules As LIST_JD_MODULE = New LIST_JD_MODULE

    ''' <summary>
    ''' コメント
    ''' </summary>
    Public Property Comment As String

    ''' <summary>
    ''' 追加フラグ
    ''' </summary>
    Public Property Holiday As Integer = 0

    ''' <summary>
    ''' ダミーフラグ(0:日数セルの部分にモジュールがある場合、1:日数セル使用しない、2:日数セル予定は実績があった場合、日数セル使用しない）
    ''' </summary>
    Public Property DummyFlag As Integer = 0

    ''' <summary>
    ''' Creates a blank instance and fills it through the Copy overload below.
    ''' </summary>
    Public Function Copy() As JD_SYUUAN
        Dim ret As JD_SYUUAN = New JD_SYUUAN()
        Copy(ret)
        Return ret
    End Function

    ''' <summary>
    ''' Assigns the scalar fields, then rebuilds the target's module list from newly created
    ''' JD_MODULE objects, so the copy and the source do not share module instances.
    ''' </summary>
    Public Sub Copy(ByVal prmDST As JD_SYUUAN)
        prmDST.TeacherId = TeacherId
        prmDST.Nendo = Nendo
        prmDST.ClassId = ClassId
        prmDST.JidoId = JidoId
        prmDST.datDate = datDate
        prmDST.intTime = intTime
        prmDST.YojitsuKbn = YojitsuKbn
        prmDST.Comment = Comment
        prmDST.Holiday = Holiday
        prmDST.DummyFlag = DummyFlag

        ' Clearing the list first means the target's old modules are replaced rather than added
        ' to.
        prmDST.Modules.Clear()
        For Each SRC As JD_MODULE In Modules
            Dim DST = New JD_MODULE()
            DST.SubjectCd = SRC.SubjectCd
            DST.SubjectSeqNo = SRC.SubjectSeqNo
            DST.TangenCd = SRC.TangenCd
            DST.Minutes = SRC.Minutes
            DST.Kaisuu = SRC.Kaisuu
            DST.Comment = SRC.Comment
            prmDST.Modules.Add(DST)
        Next
    End Sub

    ''' <summary>
    ''' prmYOTEIと実予定の違いをチェック
    ''' </summary>
    Public Function CheckYojitu(ByVal prmYOTEI As JD_SYUUAN) As Boolean()
        ' The result always has exactly two elements, and both start as False.
        Dim ret As List(Of Boolean) = New List(Of Boolean)
        '初期化
        ret.Add(False)
        ret.Add(False)

        ' When the counts differ, both flags are set without comparing contents; for example, 2
        ' modules against 3 gives {True, True}.
        If Modules.Count <> prmYOTEI.Modules.Count Then
            ret(0) = True
            ret(1) = True
        Else
            Dim subSeqCnt As Integer
            ' Flag 0 becomes True as soon as any module here has a SubjectSeqNo that no module in
            ' prmYOTEI has.
            For Each modSRC As JD_MODULE In Modules
                subSeqCnt = 0
                For Each modDST As JD_MODULE In prmYOTEI.Modules
                    If modSRC.SubjectSeqNo = modDST.SubjectSeqNo Then
                        subSeqCnt += 1
                        Exit For
                    End If
                Next
                If subSeqCnt = 0 Then
                    ret(0) = True
                    Exit For
                End If
            Next
            ' Flag 1 uses a stricter match, where SubjectSeqNo, TangenCd and Comment must all
            ' agree in one module; the same SubjectSeqNo with a different TangenCd gives {False,
            ' True}.
            For Each modSRC As JD_MODULE In Modules
                subSeqCnt = 0
                For Each modDST As JD_MODULE In prmYOTEI.Modules
                    If modSRC.SubjectSeqNo = modDST.SubjectSeqNo AndAlso
                         modSRC.TangenCd = modDST.TangenCd AndAlso
                         modSRC.Comment = modDST.Comment Then
                        subSeqCnt += 1
                        Exit For
                    End If
                Next
                If subSeqCnt = 0 Then
                    ret(1) = True
                    Exit For
                End If
            Next
        End If
        Return ret.ToArray
    End Function

End Class
