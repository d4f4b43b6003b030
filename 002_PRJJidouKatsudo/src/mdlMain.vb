Imports System.Configuration
Imports ComDB.DBGlobal
Imports ComShare.GL.clsGlobal

''' <summary>
''' The start: `PRJ_JidouKatsudo.exe [screen] [mode]` opens one screen, screen being a form's class
''' name and mode a member of its 起動モード. With no screen, F_SYUKETSU_BO opens as the menu's
''' screen. Sign-in is not rebuilt: the teacher, school year and class come from the settings.
''' </summary>
Module mdlMain

    Public Sub Main(ByVal args As String())
        G_TeacherId = ConfigurationManager.AppSettings("TeacherId")
        G_Nendo = CInt(ConfigurationManager.AppSettings("Nendo"))
        G_ClassId = ConfigurationManager.AppSettings("ClassId")

        G_DB = New ComLib.DB.clsDB()
        G_DB.Connect()
        Try
            G_TC = New ComTeacher.TC(G_DB, G_TeacherId, G_Nendo)
            G_SY = New ComSys.SY(G_DB)
            Using dt As DataTable = G_DB.Fill("SELECT Nen FROM M_CLASS WHERE ClassId = @p0", G_ClassId)
                If dt.Rows.Count > 0 Then G_Nen = CInt(dt.Rows(0)("Nen"))
            End Using
        Finally
            G_DB.DisConnect(True)
        End Try

        Application.EnableVisualStyles()
        Dim screen As String = If(args.Length > 0, args(0), "F_SYUKETSU_BO")
        Dim frm As Object = CreateScreen(screen, If(args.Length > 1, args(1), Nothing))
        If screen = "F_SYUKETSU_BO" Then
            frm._Month = Date.Today.Month           ' the register opens on this month
            frm.MenuExec = (args.Length = 0)        ' with no screen named it is the menu's screen
        End If
        Application.Run(CType(frm, Form))
    End Sub

    ''' <summary>The screen of the class name, its ExecMode set to the 起動モード member named.</summary>
    Public Function CreateScreen(ByVal screen As String, ByVal mode As String) As Form
        Dim t As Type = GetType(mdlMain).Assembly.GetType("PRJ_JidouKatsudo." & screen, True)
        Dim frm As Form = CType(Activator.CreateInstance(t), Form)
        If mode IsNot Nothing Then t.GetProperty("ExecMode").SetValue(frm, [Enum].Parse(t.GetNestedType("起動モード"), mode))
        Return frm
    End Function

End Module
