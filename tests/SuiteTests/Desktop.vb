Imports System.Reflection
Imports DesktopContactsBaseForms

''' <summary>
''' Test helpers: the two desktop tabs made, shown and run by Start.Main, once, on the test thread;
''' waiting on the message loop; answering the next modal dialog.
''' </summary>
Module Desktop
    Private objStart As Object
    Public tabNotes As TabForm
    Public tabContacts As TabForm

    ''' <summary>
    ''' Once Start's message loop runs, it is ended through its context (Mono keeps it on the form),
    ''' which leaves the tabs open for the tests.
    ''' </summary>
    Public Sub StartTabs()
        If objStart IsNot Nothing Then Return
        objStart = New Startup_Project.Start()
        Dim tmrStarted As New Timer With {.Interval = 100}
        AddHandler tmrStarted.Tick, Sub()
                                        If StartedTab("tabNotes") Is Nothing Then Return
                                        tmrStarted.Dispose()
                                        CType(GetType(Form).GetField("context", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(StartedTab("tabNotes")), ApplicationContext).ExitThread()
                                    End Sub
        tmrStarted.Start()
        objStart.Main()
        tabContacts = StartedTab("tabContacts")
        tabNotes = StartedTab("tabNotes")
        Pump(500)
    End Sub

    Private Function StartedTab(ByVal strField As String) As TabForm
        Return CType(objStart.GetType().GetProperty(strField, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(objStart), TabForm)
    End Function

    Public Sub Pump(ByVal intMilliseconds As Integer)
        WaitFor(Function() False, intMilliseconds)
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
