Imports ComControl
Imports ComShare.GL
Imports Xunit

''' <summary>
''' The start and the term/class change of the screens' base form, and the close/OK checks, on a
''' small screen over the sample database (teacher T001, 2026, classes C0101 and C0201).
''' </summary>
Public Class BaseFormTests
    Implements IDisposable

    ''' <summary>
    ''' Every overridden hook does nothing but append to Log, often with the current G_Gaki, so the
    ''' tests can check which hooks the base form calls and in what order. Refuse and CloseResult
    ''' set what the term-change hook and the close hook answer.
    ''' </summary>
    Private Class Screen
        Inherits ComHimaFormC
        Public ReadOnly Log As New List(Of String)
        Public Refuse As Boolean
        Public CloseResult As Boolean = True
        ''' <summary>
        ''' Logs whether C_CL is still Nothing when the hook runs; the start test expects
        ''' "Pre:True", which places this hook before the class data is built.
        ''' </summary>
        Protected Overrides Sub PreInitialDataClass()
            Log.Add("Pre:" & (C_CL Is Nothing))
        End Sub
        Protected Overrides Sub ModuleInitialize()
            Log.Add("Module")
        End Sub
        ''' <summary>
        ''' The tests expect 起動時 as the reason on start and 初期表示 after an accepted term change, each
        ''' logged with the term in force at that moment.
        ''' </summary>
        Protected Overrides Sub ProcSearch(ByVal Reason As 画面表示理由, ByVal ParamArray params() As Object)
            Log.Add("Search:" & Reason.ToString() & ":" & G_Gaki)
        End Sub
        ''' <summary>
        ''' Logs the term before the change; answering False is expected to leave both G_Gaki and
        ''' the combo on the old term.
        ''' </summary>
        Protected Overrides Function OnPreGakiChanged() As Boolean
            Log.Add("PreGaki:" & G_Gaki)
            Return Not Refuse
        End Function
        Protected Overrides Sub OnPostGakiChanged()
            Log.Add("PostGaki:" & G_Gaki)
        End Sub
        Protected Overrides Sub OnPostClassDataReload()
            Log.Add("PostClass:" & C_CL.D_CL_INFO.Nen)
        End Sub
        Protected Overrides Function OnCloseButton() As Boolean
            Return CloseResult
        End Function
        ''' <summary>
        ''' Setting SelectedValue directly sends the change through the base form's own combo
        ''' handling, just as a pick in the list would.
        ''' </summary>
        Public Property Gaki As Object
            Get
                Return cmbGaki.SelectedValue
            End Get
            Set(value As Object)
                cmbGaki.SelectedValue = value
            End Set
        End Property
        Public Sub SelectClass(ByVal id As String)
            cmbClass.SelectedValue = id
        End Sub
        Public Sub ClickClose()
            InvokeOnClick(btnClose, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>
    ''' OnOkButton answers OkResult. When SetCancel is set, it first puts Cancel into DialogResult,
    ''' so the test can check that a result set inside the hook survives the close.
    ''' </summary>
    Private Class Dialog
        Inherits ComHimaSubFormA
        Public OkResult As Boolean
        Public SetCancel As Boolean
        Protected Overrides Function OnOkButton() As Boolean
            If SetCancel Then DialogResult = DialogResult.Cancel
            Return OkResult
        End Function
        Public Sub ClickOK()
            InvokeOnClick(btnOK, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>
    ''' LoadTeacher runs before the globals for teacher T001, class C0201 and term 1 are set. Each
    ''' test builds its form only after this.
    ''' </summary>
    Public Sub New()
        LoadTeacher()
        G_TeacherId = "T001"
        G_ClassId = "C0201"
        G_Gaki = 1
    End Sub

    ''' <summary>
    ''' Only the class id is reset here; the teacher and the term stay as the constructor set them.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        G_ClassId = String.Empty
    End Sub

    <Fact>
    Public Sub Start_builds_the_class_data_then_searches_with_the_start_reason()
        Using f As New Screen()
            f.Show()
            Assert.Equal({"Pre:True", "Module", "Search:起動時:1"}, f.Log)
            Assert.Equal(2, f.C_CL.D_CL_INFO.Nen)
            Assert.NotNull(f.C_TCN)
        End Using
    End Sub

    <Fact>
    Public Sub A_refused_term_change_keeps_the_old_term()
        Using f As New Screen()
            f.Show()
            f.Log.Clear()
            f.Refuse = True
            ' Because Refuse is on, the change to term 2 is refused. The log then holds one
            ' PreGaki:1 for this attempt and one for the accepted change to 9, followed by
            ' PostGaki and the search on term 9.
            f.Gaki = 2
            Assert.Equal(1, G_Gaki)
            Assert.Equal(1, f.Gaki)
            f.Refuse = False
            f.Gaki = 9
            Assert.Equal({"PreGaki:1", "PreGaki:1", "PostGaki:9", "Search:初期表示:9"}, f.Log)
        End Using
    End Sub

    <Fact>
    Public Sub A_class_change_reloads_the_class_data_before_the_post_hook()
        Using f As New Screen()
            f.Show()
            ' After the change, G_ClassId and G_Nen follow C0101. The hook logs Nen 1, the new
            ' class's grade, which shows the class data was reloaded before the hook ran.
            f.SelectClass("C0101")
            Assert.Equal("C0101", G_ClassId)
            Assert.Equal(1, G_Nen)
            Assert.Contains("PostClass:1", f.Log)
        End Using
    End Sub

    <Fact>
    Public Sub Close_and_OK_close_only_when_their_hook_agrees()
        Using f As New Screen()
            f.Show()
            f.CloseResult = False
            f.ClickClose()
            Assert.True(f.Visible)
        End Using
        Using d As New Dialog()
            d.Show()
            ' OkResult starts False, so the first OK leaves the dialog open. The second OK is
            ' agreed to and closes the dialog with Cancel instead of OK.
            d.ClickOK()
            Assert.True(d.Visible)
            d.OkResult = True
            d.SetCancel = True
            d.ClickOK()
            Assert.Equal(DialogResult.Cancel, d.DialogResult)
            Assert.False(d.Visible)
        End Using
    End Sub
End Class
