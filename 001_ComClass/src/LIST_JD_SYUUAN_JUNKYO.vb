' Holds JD_SYUUAN_JUNKYO rows loaded from one of three tables chosen by a type value, and lets
' callers look rows up, edit them in memory and write them back. The constructor keeps the
' database, teacher id and type in fields that Save reuses, so Save needs no arguments. Pickup,
' FindList and HaveEmpty only read the rows; SetData and the Copy overloads add, change or remove
' them. Save deletes the stored rows (only the teacher's rows in M_SYUUAN_JUNKYO for 学担専科,
' otherwise all of M_SYUUAN_JUNKYO_ZENKO) and then inserts every row in the list, so the list must
' hold the complete set before it is called.
Imports System
Imports System.Collections.Generic
Imports System.Linq
Imports ComLib
Imports ComLib.DB
Imports ComLib.Arr
Imports ComLib.Val
Imports ComShare.CS
Imports ComTeacher
Imports ComShare.GL
Imports ComLib.Manager


Public Class LIST_JD_SYUUAN_JUNKYO
    Inherits List(Of JD_SYUUAN_JUNKYO)

    '---< メンバー変数 >---
    Public _DB As clsDB
    ''' <summary>
    ''' Read by Save to choose the target table and whether TeacherId, ChiikiFlg and SyubetsuCd are
    ''' written.
    ''' </summary>
    Public _SyuuanType As Enum週案種別
    Public _TeacherId As String

#Region "コンストラクタ"
    ''' <summary>
    ''' Only 学担専科 filters by teacher. 書出しデータ読込 reads the same table unfiltered, 全校 reads the ZENKO
    ''' table, and any other value, including 年間指導計画, reads M_NENKANSHIDOU_JUNKYO. Rows arrive
    ''' sorted by Nen, then SubjectCd.
    ''' </summary>
    Sub New(ByVal prmDB As clsDB, ByVal prmTeacherId As String, ByVal prmType As Enum週案種別)
        '---< SQL文生成 >---
        Dim SBsql As New StringBuilderEx
        With SBsql
            .AppendLine("SELECT *")
            .AppendLine("FROM")
            If prmType = Enum週案種別.学担専科 Then
                .AppendLine("    M_SYUUAN_JUNKYO")
                .AppendLine("WHERE")
                .AppendLine("    TeacherId = {0}", prmTeacherId)
            ElseIf prmType = Enum週案種別.全校 Then
                .AppendLine("    M_SYUUAN_JUNKYO_ZENKO")
            ElseIf prmType = Enum週案種別.書出しデータ読込 Then
                .AppendLine("    M_SYUUAN_JUNKYO")
            Else
                .AppendLine("    M_NENKANSHIDOU_JUNKYO")
            End If
            .AppendLine("ORDER BY")
            .AppendLine("    Nen")
            .AppendLine("   ,SubjectCd")
        End With

        '---< SQL発行 >---
        Using DT_JD_SYUUAN_JUNKYO As DataTable = prmDB.Fill(SBsql.ToString)
            '---< LISTセット >---
            For Each dr As DataRow In DT_JD_SYUUAN_JUNKYO.Rows
                Dim dat As New JD_SYUUAN_JUNKYO
                ' Each row becomes a new JD_SYUUAN_JUNKYO filled column by column.
                clsDB.SetDataValue(dat, DT_JD_SYUUAN_JUNKYO, dr)
                Add(dat)
            Next
        End Using

        _TeacherId = prmTeacherId
        _SyuuanType = prmType
        _DB = prmDB

    End Sub
#End Region

#Region "Pickup"
    ''' <summary>
    ''' 年、科目に合致する順位の高いデータを返却
    ''' </summary>
    ''' <param name="prmSubjectCd"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Pickup(ByVal prmSubjectCd As Integer) As JD_SYUUAN_JUNKYO
        Dim o As LIST_JD_SYUUAN_JUNKYO = Me
        Dim lstJunkyo As New List(Of String)
        Dim Rtndat As JD_SYUUAN_JUNKYO = Nothing
        ' Scans every year for the subject. A row with ChiikiFlg = 1 is returned at once.
        ' Otherwise the distinct JunkyoCd values are collected, keeping the first row seen for
        ' each new code.
        For Each dat In o
            If dat.SubjectCd = prmSubjectCd Then
                If dat.ChiikiFlg = 1 Then
                    Return dat
                End If
                If lstJunkyo.Contains(dat.JunkyoCd) = False Then
                    lstJunkyo.Add(dat.JunkyoCd)
                    Rtndat = dat
                End If
            End If
        Next

        '同じデータがある場合はエラー
        If lstJunkyo.Count <> 1 Then
            Return Nothing
        Else
            Return Rtndat
        End If

    End Function
#End Region

#Region "Pickup"
    ''' <summary>
    ''' 年、科目に合致する順位の高いデータを返却
    ''' </summary>
    ''' <param name="prmSubjectCd"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Pickup(ByVal prmNen As Integer, ByVal prmSubjectCd As Integer) As JD_SYUUAN_JUNKYO
        Dim o As LIST_JD_SYUUAN_JUNKYO = Me
        ' Returns the first row matching both year and subject, ignoring ChiikiFlg; Nothing if
        ' none.
        For Each dat In o
            If dat.Nen = prmNen AndAlso dat.SubjectCd = prmSubjectCd Then
                Return dat
            End If
        Next
        Return Nothing
    End Function
#End Region

#Region "FindList"
    ''' <summary>
    ''' 科目に合致するデータをリストで返却
    ''' </summary>
    ''' <param name="prmSubjectCd"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function FindList(ByVal prmSubjectCd As Integer) As List(Of JD_SYUUAN_JUNKYO)
        Dim o As LIST_JD_SYUUAN_JUNKYO = Me
        Dim RtnList As New List(Of JD_SYUUAN_JUNKYO)
        ' Collects rows of every year in list order; returns an empty list rather than Nothing
        ' when none match.
        For Each dat In o
            If dat.SubjectCd = prmSubjectCd Then
                RtnList.Add(dat)
            End If
        Next
        Return RtnList
    End Function
#End Region

#Region "SetData"
    ''' <summary>
    ''' 対象データをデータに合わせる
    ''' ※無い時は追加
    ''' </summary>
    ''' <param name="prmDAT"></param>
    ''' <remarks></remarks>
    Public Sub SetData(ByVal prmNen As Integer, ByVal prmSubjectCd As Integer, ByVal prmDAT As JD_SYUUAN_JUNKYO)

        '順位の高いデータを返却
        Dim MyDat As JD_SYUUAN_JUNKYO = Pickup(prmNen, prmSubjectCd)

        ' There are four cases. With no row and no prmDAT, nothing happens. With no row but a
        ' prmDAT, a new row takes ChiikiFlg and SyubetsuCd from prmDAT and gets ModFlg = 1. With a
        ' row but no prmDAT, only that first matching row is removed. With both, only JunkyoCd is
        ' updated below; an existing row keeps its own ChiikiFlg and SyubetsuCd.
        If MyDat Is Nothing Then
            If prmDAT Is Nothing Then
                Exit Sub
            End If
            MyDat = New JD_SYUUAN_JUNKYO
            MyDat.Nen = prmNen
            MyDat.SubjectCd = prmSubjectCd
            MyDat.ChiikiFlg = prmDAT.ChiikiFlg
            MyDat.SyubetsuCd = prmDAT.SyubetsuCd
            MyDat.ModFlg = 1
            Add(MyDat)
        Else
            If prmDAT Is Nothing Then
                Remove(MyDat)
                Exit Sub
            End If
        End If


        '変更チェック
        If MyDat.JunkyoCd <> prmDAT.JunkyoCd Then
            MyDat.JunkyoCd = prmDAT.JunkyoCd
            MyDat.ModFlg = 1
        End If

    End Sub
#End Region

#Region "Copy"
    ''' <summary>
    ''' コピー
    ''' </summary>
    ''' <param name="lstNen"></param>
    ''' <remarks></remarks>
    Public Sub Copy(ByVal Z_JD_SYUUAN_JUNKYO As LIST_JD_SYUUAN_JUNKYO, ByVal lstNen As List(Of Integer))
        ' The source's row objects themselves are added, not copies, so setting TeacherId here
        ' also changes them in the source list.
        Me.Clear()
        For Each dat As JD_SYUUAN_JUNKYO In Z_JD_SYUUAN_JUNKYO
            If lstNen.Contains(dat.Nen) = True Then
                dat.TeacherId = G_TeacherId
                Add(dat)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same as above, for one year only.
    ''' </summary>
    Public Sub Copy(ByVal Z_JD_SYUUAN_JUNKYO As LIST_JD_SYUUAN_JUNKYO, ByVal intNen As Integer)
        Me.Clear()
        For Each dat As JD_SYUUAN_JUNKYO In Z_JD_SYUUAN_JUNKYO
            If dat.Nen = intNen Then
                dat.TeacherId = G_TeacherId
                Add(dat)
            End If
        Next
    End Sub

#End Region

#Region "Copy(L_TC_SENKAに合致するデータのみコピー)"
    ''' <summary>
    ''' ※学担は他の講師で作成している 先科目の取得を考慮する必要あり 2012.7.6
    ''' </summary>
    ''' <param name="prmTC"></param>
    ''' <param name="Z_JD_SYUUAN_JUNKYO"></param>
    ''' <remarks></remarks>
    Public Sub Copy(prmTC As TC, ByVal Z_JD_SYUUAN_JUNKYO As LIST_JD_SYUUAN_JUNKYO)
        '科目存在チェック
        For Each T_TC_SENKA As TC_SENKA In prmTC.L_TC_SENKA.LIST
            ' This subject is skipped for years below 5: Nen 3 is skipped, Nen 5 is processed.
            If T_TC_SENKA.SubjectCd.ToString = InputCharTypeExtend.ToID(clsCst.教科コード.総合的な学習の時間) Then
                If T_TC_SENKA.Nen < 5 Then
                    Continue For
                End If
            End If

            Dim MyDat As JD_SYUUAN_JUNKYO = Pickup(T_TC_SENKA.Nen, T_TC_SENKA.SubjectCd)
            '同一科目が存在する場合はスキップ
            If MyDat IsNot Nothing AndAlso String.IsNullOrEmpty(MyDat.JunkyoCd) = False Then
                Continue For
            End If

            '科目が存在しない場合は追加
            Dim Z_JD_SYUUAN_JUNKYO_DAT As JD_SYUUAN_JUNKYO = Z_JD_SYUUAN_JUNKYO.Pickup(T_TC_SENKA.Nen, T_TC_SENKA.SubjectCd)
            ' A subject the source list has no row for is left as it is.
            If Z_JD_SYUUAN_JUNKYO_DAT Is Nothing Then
                Continue For
            End If
            ' An existing row with a blank code takes the source code and loses its local flag
            ' (ChiikiFlg = 0). Without a row, the source's row object is added after its TeacherId
            ' is set.
            If MyDat IsNot Nothing Then
                MyDat.JunkyoCd = Z_JD_SYUUAN_JUNKYO_DAT.JunkyoCd
                MyDat.ChiikiFlg = 0
            Else
                Z_JD_SYUUAN_JUNKYO_DAT.TeacherId = G_TeacherId
                Add(Z_JD_SYUUAN_JUNKYO_DAT)
            End If

        Next

    End Sub

#End Region

#Region "HaveEmpty"
    ''' <summary>
    ''' 順位の中に空欄のものが存在するかどうかのフラグを返却
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function HaveEmpty(ByVal prmNen As Integer) As Boolean

        Dim o As LIST_JD_SYUUAN_JUNKYO = Me
        Dim Exist As Boolean = False

        ' Only rows in year prmNen whose subject passes CheckUseSubject count. A blank code
        ' returns False at once. Exist marks that at least one counted row has a code.
        For Each dat In o
            If ComShare.clsUtil.CheckUseSubject(prmNen, dat.SubjectCd.ToString) Then
                If dat.Nen = prmNen Then
                    If String.IsNullOrEmpty(dat.JunkyoCd) = True Then
                        '空データ発見終了
                        Return False
                    End If
                    Exist = True
                End If
            End If
        Next

        '空欄がない場合 ※無い時も該当欄なし
        Return Not Exist

    End Function
#End Region

#Region "HaveEmpty(講師担当に選択されている科目に民族がある場合 空欄チェック)"
    ''' <summary>
    ''' 管理画面の講師指定表示リストにおいて空欄データの有無をチェック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function HaveEmpty(prmTC As TC) As Boolean
        '講師担当に選択されている科目で回す
        For Each T_TC_SENKA As TC_SENKA In prmTC.L_TC_SENKA.LIST
            '総合は必要ない場合あり
            If T_TC_SENKA.SubjectCd.ToString = InputCharTypeExtend.ToID(clsCst.教科コード.総合的な学習の時間) Then
                If T_TC_SENKA.Nen < 5 Then
                    Continue For
                End If
            End If

            '科目イメージ内で所属している教科が講師担当に無い場合はスキップ
            Dim find As Boolean = False
            ' Only the first row with the same year and subject is checked.
            For Each dat In Me
                If dat.Nen <> T_TC_SENKA.Nen OrElse _
                    dat.SubjectCd <> T_TC_SENKA.SubjectCd Then
                    Continue For
                End If
                '順位空なら空欄があるので終了
                If String.IsNullOrEmpty(dat.JunkyoCd) = True Then
                    ' For each assigned subject, a blank code returns False and a missing row
                    ' returns True, whichever is met first in the subject loop. If every subject
                    ' has a coded row, the result is False.
                    Return False
                End If
                find = True
                Exit For
            Next

            '該当データが存在しない場合
            If find = False Then
                Return True
            End If

        Next

        '空データなし
        Return False

    End Function
#End Region

#Region "Save"
    ''' <summary>
    ''' Save
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Save()

        Dim o As LIST_JD_SYUUAN_JUNKYO = Me
        Dim SBsql As New StringBuilderEx
        Dim SQL As SqlSupporter
        With SBsql
            ' The whole scope is deleted before any insert, so rows absent from the list are
            ' dropped from the table.
            If _SyuuanType = Enum週案種別.学担専科 Then
                .AppendLine("DELETE FROM M_SYUUAN_JUNKYO")
                .AppendLine("WHERE")
                .AppendLine("    TeacherId = {0}", _TeacherId)
            Else
                .AppendLine("DELETE FROM M_SYUUAN_JUNKYO_ZENKO")
            End If
        End With

        _DB.Execute(SBsql.ToString, False)

        ' Every row is inserted whatever its ModFlg. TeacherId comes from _TeacherId, not the row,
        ' and Nendo comes from G_Nendo.
        For Each dat In o
            SQL = New SqlSupporter
            ' Only 学担専科 writes TeacherId, ChiikiFlg and SyubetsuCd; the ZENKO insert omits them.
            If _SyuuanType = Enum週案種別.学担専科 Then
                SQL.Add("TeacherId", _TeacherId, SqlSupporter.Enum種類.標準)
                SQL.Add("ChiikiFlg", dat.ChiikiFlg, SqlSupporter.Enum種類.標準)
                SQL.Add("SyubetsuCd", dat.SyubetsuCd, SqlSupporter.Enum種類.標準)
            End If
            SQL.Add("Nen", dat.Nen, SqlSupporter.Enum種類.標準)
            SQL.Add("Nendo", G_Nendo, SqlSupporter.Enum種類.標準)
            SQL.Add("SubjectCd", dat.SubjectCd, SqlSupporter.Enum種類.標準)
            SQL.Add("JunkyoCd", dat.JunkyoCd, SqlSupporter.Enum種類.標準)

            If _SyuuanType = Enum週案種別.学担専科 Then
                _DB.Execute(SQL.InsertSql("M_SYUUAN_JUNKYO"), False)
            Else
                _DB.Execute(SQL.InsertSql("M_SYUUAN_JUNKYO_ZENKO"), False)
            End If
        Next

    End Sub
#End Region

#Region "Enum週案種別"
    ''' <summary>
    ''' The constructor uses this to choose the source table, and Save uses it to choose the target;
    ''' Save treats every value other than 学担専科 as the ZENKO table.
    ''' </summary>
    Public Enum Enum週案種別
        学担専科 = 0
        全校 = 1
        年間指導計画 = 2
        書出しデータ読込 = 3 '学担、全校に依存せず読込み
    End Enum

#End Region

End Class
