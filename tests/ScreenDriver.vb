Imports System.Reflection
Imports ComDB.DBGlobal
Imports ComShare.GL.clsGlobal

''' <summary>
''' Drives a screen as its user does: finds its controls by name, calls its private handlers, and
''' answers the message boxes it opens.
''' </summary>
Module ScreenDriver

    ''' <summary>Signs in as the sample's teacher T001 in 2026, in the class and term given.</summary>
    Public Sub SignIn(ByVal prmClassId As String, ByVal prmGaki As Integer)
        G_TeacherId = "T001"
        G_Nendo = 2026
        G_ClassId = prmClassId
        G_Gaki = prmGaki
    End Sub

    ''' <summary>Opens a new G_DB and loads from it the settings of teacher T001 in 2026 (G_TC) and the system's (G_SY).</summary>
    Public Sub LoadTeacher()
        G_DB = New ComLib.DB.clsDB()
        G_DB.Connect()
        Try
            G_TC = New ComTeacher.TC(G_DB, "T001", 2026)
            G_SY = New ComSys.SY(G_DB)
        Finally
            G_DB.DisConnect(True)
        End Try
    End Sub

    ''' <summary>Runs the statements on G_DB, each in a transaction of its own, with the values given.</summary>
    Public Sub Exec(ByVal prmSqls() As String, ByVal ParamArray prmValues() As Object)
        G_DB.Connect()
        Try
            For Each q As String In prmSqls
                G_DB.Execute(q, True, prmValues)
            Next
        Finally
            G_DB.DisConnect(True)
        End Try
    End Sub

    ''' <summary>Runs the action while the database refuses writes to M_PRINT_DEFAULT, a table both screens' saves write after the daily rows.</summary>
    Public Sub RefusingSaves(ByVal prmAction As Action)
        Exec({"CREATE FUNCTION refuse() RETURNS trigger LANGUAGE plpgsql AS $$BEGIN RAISE EXCEPTION 'refused'; END$$",
              "CREATE TRIGGER refuse BEFORE INSERT OR UPDATE OR DELETE ON M_PRINT_DEFAULT EXECUTE FUNCTION refuse()"})
        Try
            prmAction()
        Finally
            Exec({"DROP FUNCTION refuse() CASCADE"})
        End Try
    End Sub

    Public Function Ctl(Of T As Control)(ByVal f As Form, ByVal prmName As String) As T
        Return CType(f.Controls.Find(prmName, True)(0), T)
    End Function

    ''' <summary>The sheet of the form's grid FpSpread1.</summary>
    Public Function Sheet(ByVal f As Form) As FarPoint.Win.Spread.SheetView
        Return Ctl(Of ComSpread.ComSpread)(f, "FpSpread1").ActiveSheet
    End Function

    ''' <summary>Calls the handler (or other private method) of the form's own class.</summary>
    Public Function CallHandler(ByVal f As Form, ByVal prmMethod As String, ByVal ParamArray prmArgs() As Object) As Object
        Return f.GetType().GetMethod(prmMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, prmArgs)
    End Function

    ''' <summary>A control the base form declares (cmbGaki, btnOK ...).</summary>
    Public Function BaseCtl(Of T As Control)(ByVal f As Form, ByVal prmBase As Type, ByVal prmName As String) As T
        Return CType(prmBase.GetProperty(prmName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), T)
    End Function

    ''' <summary>A non-public member (field, property or control) of the object or its bases.</summary>
    Public Function Member(ByVal o As Object, ByVal name As String) As Object
        Const ANY As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly
        Dim t As Type = o.GetType()
        Do While t IsNot Nothing
            Dim p As PropertyInfo = t.GetProperty(name, ANY)
            If p IsNot Nothing Then Return p.GetValue(o)
            Dim f As FieldInfo = t.GetField(name, ANY)
            If f IsNot Nothing Then Return f.GetValue(o)
            t = t.BaseType
        Loop
        Throw New MissingMemberException(o.GetType().Name, name)
    End Function

    ''' <summary>Clicks a control of the form the way the user does: its Click event is raised.</summary>
    Public Sub Click(ByVal frm As Object, ByVal name As String)
        Click(CType(Member(frm, name), Control))
    End Sub

    ''' <summary>Clicks the control the way the user does: its Click event is raised.</summary>
    Public Sub Click(ByVal c As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    ''' <summary>Clicks OK of a dialog on the common sub-form base (ComHimaSubFormA).</summary>
    Public Sub ClickOK(ByVal f As Form)
        CType(BaseCtl(Of Control)(f, GetType(ComControl.ComHimaSubFormA), "btnOK").Controls(0), Button).PerformClick()
    End Sub

    ''' <summary>The control's controls, and theirs, all the way down.</summary>
    Public Function All(ByVal c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) {x}.Concat(All(x)))
    End Function

    ''' <summary>Runs the action; a message box it opens is closed and its caption returned (Nothing if none).</summary>
    Public Function Answered(ByVal prmAction As Action) As String
        Dim shown As String = Nothing
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each frm As Form In Application.OpenForms
                                   If frm.Modal Then
                                       shown = frm.Text
                                       frm.Close()
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            prmAction()
        Finally
            t.Stop()
        End Try
        Return shown
    End Function

End Module
