Imports System.Reflection
Imports DesktopContactsBaseForms

''' <summary>
''' Test helpers: the two desktop tabs made and joined to a Start the way Start.Main does, once,
''' on the test thread; waiting on the message loop; answering the next modal dialog.
''' </summary>
Module Desktop
    Private objStart As Object
    Public tabNotes As TabForm
    Public tabContacts As TabForm

    Public Sub StartTabs()
        If objStart IsNot Nothing Then Return
        objStart = New Startup_Project.Start()
        tabContacts = Join("Desktop Contacts.dll", "Desktop_Contacts.frmTabContacts", "tabContacts")
        tabNotes = Join("Desktop Notes.dll", "Desktop_Notes.frmTabNotes", "tabNotes")
        tabContacts.Show()
        tabNotes.Show()
        Pump(500)
    End Sub

    ''' <summary>As Start.ShowTabContacts and ShowTabNotes do, but the tab is shown on this thread.</summary>
    Private Function Join(ByVal strFile As String, ByVal strType As String, ByVal strField As String) As TabForm
        Dim objTab As Object = [Assembly].LoadFrom(strFile).CreateInstance(strType, True)
        objStart.GetType().GetProperty(strField, BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(objStart, objTab)
        For Each strEvent As String In {"TabGoToTop", "ResetConfig"}
            Dim evtTab As EventInfo = objTab.GetType().GetEvent(strEvent)
            Dim strHandler As String = If(strEvent = "TabGoToTop", strField & "_TabGoToTop", "LoadConfigs")
            evtTab.AddEventHandler(objTab, [Delegate].CreateDelegate(evtTab.EventHandlerType, objStart, strHandler))
        Next
        Return CType(objTab, TabForm)
    End Function

    Public Sub Pump(ByVal intMilliseconds As Integer)
        Dim swWait As Stopwatch = Stopwatch.StartNew()
        Do While swWait.ElapsedMilliseconds < intMilliseconds
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
    End Sub

    Public Function WaitFor(ByVal fnDone As Func(Of Boolean), Optional ByVal intMilliseconds As Integer = 10000) As Boolean
        Dim swWait As Stopwatch = Stopwatch.StartNew()
        Do Until fnDone()
            If swWait.ElapsedMilliseconds > intMilliseconds Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        Loop
        Return True
    End Function

    Public Function OpenForms(Of T As Form)() As List(Of T)
        Return Application.OpenForms.OfType(Of T)().ToList()
    End Function

    ''' <summary>
    ''' When the next modal dialog opens, notes its caption and answers it by pressing the button
    ''' named; Nothing closes it.
    ''' </summary>
    Public Function AnswerNextDialog(Optional ByVal strButton As String = Nothing) As Func(Of String)
        Dim strCaption As String = Nothing
        Dim tmrWatch As New Timer With {.Interval = 100}
        AddHandler tmrWatch.Tick, Sub()
                                      Dim frmDialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Modal)
                                      If frmDialog Is Nothing Then Return
                                      tmrWatch.Dispose()
                                      strCaption = frmDialog.Text
                                      If strButton Is Nothing Then
                                          frmDialog.Close()
                                      Else
                                          CType(If(strButton = "OK", frmDialog.AcceptButton, frmDialog.CancelButton), Button).PerformClick()
                                      End If
                                  End Sub
        tmrWatch.Start()
        Return Function() strCaption
    End Function

    Public Sub RaiseControlEvent(ByVal ctlTarget As Control, ByVal strMethod As String)
        GetType(Control).GetMethod(strMethod, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(ctlTarget, {EventArgs.Empty})
    End Sub
End Module
