Imports ComLib.DB

Namespace ComTeacher

    ' h-bo: the term settings and event schedule dialogs save M_TC_PERIOD and M_TC_CALENDAR and
    ' then read them into the screen's TCN again.
    Partial Public Class TCN

        ''' <summary>Reads the periods and the holidays of the class again, through the caller's open connection.</summary>
        Public Sub Reload(ByVal prmDB As clsDB, ByVal prmClassId As String)
            L_TC_PERIOD = New LIST_TC_PERIOD(prmDB, prmClassId)
            _Kyujitsu.Clear()
            Using DT As DataTable = prmDB.Fill("SELECT Ymd FROM M_TC_CALENDAR WHERE ClassId = @p0 AND KyujitsuFlg = 1", prmClassId)
                For Each dr As DataRow In DT.Rows
                    _Kyujitsu.Add(CStr(dr("Ymd")))
                Next
            End Using
            SetSyuketsuBoGakiMonthInfo()
        End Sub

    End Class

End Namespace
