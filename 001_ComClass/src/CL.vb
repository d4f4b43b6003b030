Imports System.Windows.Forms
Imports ComLib.DB

''' <summary>
''' All data of one class: the class itself, its pupils and their records. LoadData fills it from
''' the database (between the caller's G_DB.Connect and DisConnect); the lists save themselves.
''' </summary>
Public Class CL

    Public Enum 児童並び順
        名簿番号順 = 0
    End Enum

    Public Property D_CL_INFO As New CL_INFO
    Public Property L_JD_BASE As LIST_JD_BASE
    Public Property L_JD_INFO As LIST_JD_INFO
    Public Property L_JD_INFO_M As LIST_JD_INFO_M
    Public Property L_JD_SYUSSEKI_D As LIST_JD_SYUSSEKI_D
    Public Property L_JD_SYUSSEKI_M As LIST_JD_SYUSSEKI_M
    Public Property L_JD_SYUSSEKI_S As LIST_JD_SYUSSEKI_S
    Public Property L_JD_SYUSSEKI_BO As LIST_JD_SYUSSEKI_BO

    ''' <summary>
    ''' Loads the class and every list of it through G_DB. The teacher and menu are taken as the
    ''' screens pass them; every menu gets every list.
    ''' </summary>
    Public Sub LoadData(ByVal prmTeacherId As String, ByVal prmClassId As String, ByVal prmMenuNo As ComShare.CS.clsCst.メニューNO)
        Dim db As clsDB = ComDB.DBGlobal.G_DB
        D_CL_INFO = New CL_INFO
        Using DT As DataTable = db.Fill("SELECT * FROM M_CLASS WHERE ClassId = @p0", prmClassId)
            If DT.Rows.Count > 0 Then clsDB.SetDataValue(D_CL_INFO, DT, DT.Rows(0))
        End Using
        L_JD_BASE = New LIST_JD_BASE(db, prmClassId)
        L_JD_INFO = New LIST_JD_INFO(db, prmClassId)
        L_JD_INFO_M = New LIST_JD_INFO_M(db, prmClassId)
        L_JD_SYUSSEKI_D = New LIST_JD_SYUSSEKI_D(db, prmClassId)
        L_JD_SYUSSEKI_M = New LIST_JD_SYUSSEKI_M(db, prmClassId)
        L_JD_SYUSSEKI_S = New LIST_JD_SYUSSEKI_S(db, prmClassId)
        L_JD_SYUSSEKI_BO = New LIST_JD_SYUSSEKI_BO(db, prmClassId)
    End Sub

    ''' <summary>Fills the combo with the pupils (value JidoId, text Name) in roster order.</summary>
    Public Sub SetJidoCombo(ByVal prmCmb As ComboBox, ByVal prmOrder As 児童並び順)
        Dim dt As New DataTable
        dt.Columns.Add("JidoId", GetType(String))
        dt.Columns.Add("Name", GetType(String))
        For Each jd As JD_BASE In L_JD_BASE.OrderBy(Function(d) d.MeiboNo)
            dt.Rows.Add(jd.JidoId, jd.Name)
        Next
        prmCmb.DataSource = Nothing
        prmCmb.DisplayMember = "Name"
        prmCmb.ValueMember = "JidoId"
        prmCmb.DataSource = dt
    End Sub

    ''' <summary>
    ''' Marks the pupil's day 転入前・転出後, and with it every school day before it (prmAutoUnder
    ''' False) or after it (True) in the school year. Months whose daily rows are not made yet keep
    ''' the mark in L_JD_SYUSSEKI_BO until they are.
    ''' </summary>
    Public Sub 転入前転出後の設定(ByVal prmJidoId As String, ByVal prmMonth As Integer, ByVal prmDay As Integer, ByVal prmAutoUnder As Boolean)
        Dim key As Integer = DayKey(prmMonth, prmDay)
        For Each d As JD_SYUSSEKI_D In L_JD_SYUSSEKI_D.FindList(prmJidoId, -1)
            Dim k As Integer = DayKey(d.Month, d.Day)
            If k = key OrElse (InRange(k, key, prmAutoUnder) AndAlso Not IsHoliday(d)) Then SetBoValue(d, "8")
        Next
        For m As Integer = 1 To 12
            If InRange(DayKey(m, 0), DayKey(prmMonth, 0), prmAutoUnder) AndAlso L_JD_SYUSSEKI_D.FindList(prmJidoId, -1, m).Count = 0 Then
                For dd As Integer = 1 To 31
                    L_JD_SYUSSEKI_BO.SetTenNyuSyu(prmJidoId, m, dd, 1)
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Makes the pupil's 転入前・転出後 days school days again (出席), from the day backwards
    ''' (prmAutoUnder False) or forwards (True), until a school day that is not 転入前・転出後.
    ''' </summary>
    Public Sub 転入前転出後の解除(ByVal prmJidoId As String, ByVal prmMonth As Integer, ByVal prmDay As Integer, ByVal prmAutoUnder As Boolean)
        Dim key As Integer = DayKey(prmMonth, prmDay)
        Dim days = L_JD_SYUSSEKI_D.FindList(prmJidoId, -1).FindAll(Function(d) DayKey(d.Month, d.Day) = key OrElse InRange(DayKey(d.Month, d.Day), key, prmAutoUnder))
        days.Sort(Function(a, b) If(prmAutoUnder, 1, -1) * DayKey(a.Month, a.Day).CompareTo(DayKey(b.Month, b.Day)))
        For Each d As JD_SYUSSEKI_D In days
            If IsHoliday(d) Then Continue For
            If d.TenNyuSyu <> 1 Then Exit Sub
            SetBoValue(d, "1")
        Next
        For Each st As JD_SYUSSEKI_BO In L_JD_SYUSSEKI_BO.FindAll(Function(s) s.JidoId = prmJidoId AndAlso InRange(DayKey(s.Month, s.Day), key, prmAutoUnder))
            st.TenNyuSyu = 0
        Next
    End Sub

    ''' <summary>Position of a day in the school year (months are month values, April = 1).</summary>
    Private Shared Function DayKey(ByVal prmMonth As Integer, ByVal prmDay As Integer) As Integer
        Return prmMonth * 100 + prmDay
    End Function

    Private Shared Function InRange(ByVal k As Integer, ByVal key As Integer, ByVal prmAfter As Boolean) As Boolean
        Return If(prmAfter, k > key, k < key)
    End Function

    ''' <summary>A holiday's row counts no school day and is not 転入前・転出後.</summary>
    Private Shared Function IsHoliday(ByVal d As JD_SYUSSEKI_D) As Boolean
        Return d.Jnichi = 0 AndAlso d.TenNyuSyu <> 1
    End Function

    Private Shared Sub SetBoValue(ByVal d As JD_SYUSSEKI_D, ByVal prmValue As String)
        d.BoValue = prmValue
        LIST_JD_SYUSSEKI_D.FromBoValue(d)
        d.UpdFlg = 1
    End Sub

End Class
