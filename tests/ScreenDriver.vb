Imports System.Reflection

''' <summary>
''' Drives a screen as its user does: finds its controls by name, calls its private handlers, and
''' answers the message boxes it opens.
''' </summary>
Module ScreenDriver

    Public Function Ctl(Of T As Control)(ByVal f As Form, ByVal prmName As String) As T
        Return CType(f.Controls.Find(prmName, True)(0), T)
    End Function

    ''' <summary>Calls the handler (or other private method) of the form's own class.</summary>
    Public Function CallHandler(ByVal f As Form, ByVal prmMethod As String, ByVal ParamArray prmArgs() As Object) As Object
        Return f.GetType().GetMethod(prmMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, prmArgs)
    End Function

    ''' <summary>A control the base form declares (cmbGaki, btnOK ...).</summary>
    Public Function BaseCtl(Of T As Control)(ByVal f As Form, ByVal prmBase As Type, ByVal prmName As String) As T
        Return CType(prmBase.GetProperty(prmName, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f), T)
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
