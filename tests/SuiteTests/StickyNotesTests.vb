Imports Sticky_Notes.NET

''' <summary>Sticky Notes starts once for these tests, with two notes saved last time.</summary>
Public Class TrayFixture
    Implements IDisposable
    ''' <summary>
    ''' The fixture is built once for the class, so this tray form and everything its startup opened
    ''' serve every test below.
    ''' </summary>
    Public ReadOnly frmTray As New frmSysTray
    ''' <summary>
    ''' Form names are taken after startup and before any test runs, so the start test sees only
    ''' what startup opened.
    ''' </summary>
    Public ReadOnly strFormsAtStart As New List(Of String)

    Public Sub New()
        ' It is written before the tray form shows: a form feed separates the two notes, and the
        ' vbLf inside the first note must survive as part of that note's text.
        IO.File.WriteAllText(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "snsave.net"), "first" & vbLf & "line" & vbFormFeed & "second")
        frmTray.Show()
        ' 300 ms of message pumping lets the forms that startup opens appear before their names
        ' are recorded.
        Pump(300)
        strFormsAtStart.AddRange(Application.OpenForms.Cast(Of Form)().Select(Function(f) f.Name))
    End Sub

    ''' <summary>Mono's tray icon must go while the display is still open.</summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        frmTray.sysTray.Dispose()
        frmTray.Dispose()
    End Sub
End Class

Public Class StickyNotesTests
    Implements IClassFixture(Of TrayFixture)
    ''' <summary>
    ''' xUnit makes a new instance for each test, but the fixture is shared, so these fields point
    ''' at the same tray form and start-up list every time.
    ''' </summary>
    Private ReadOnly frmTray As frmSysTray
    Private ReadOnly strFormsAtStart As List(Of String)
    Private ReadOnly strSavePath As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments), "snsave.net")

    Public Sub New(ByVal fixTray As TrayFixture)
        frmTray = fixTray.frmTray
        strFormsAtStart = fixTray.strFormsAtStart
    End Sub

    Private Function NoteTexts() As List(Of String)
        ' Texts are compared rather than counts because the set of open notes changes from test to
        ' test.
        Return OpenForms(Of frmSticky)().Select(Function(f) f.txtStickyNote.Text).ToList()
    End Function

    <Fact>
    Public Sub StartShowsANoteTheSavedNotesAddAnEventAndStartupProject()
        ' An empty note plus the two restored ones are expected, while intNoteNumber must equal 2,
        ' the notes read from the file, not the three open.
        Assert.Contains("", NoteTexts())
        Assert.Contains("first" & vbLf & "line", NoteTexts())
        Assert.Contains("second", NoteTexts())
        Assert.Equal(2, intNoteNumber)
        Assert.Contains("frmAddAgenda", strFormsAtStart)
        ' The check scans /proc for a command line naming Startup Project.exe, so it needs Linux;
        ' WaitFor gives it the default 10000 ms.
        Assert.True(WaitFor(Function() IO.Directory.GetDirectories("/proc").Any(Function(d) IO.File.Exists(d & "/cmdline") AndAlso IO.File.ReadAllText(d & "/cmdline").Contains("Startup Project.exe"))), "Startup Project was not started")
    End Sub

    <Fact>
    Public Sub CreateNewNoteAndADoubleClickOnTheTrayIconEachOpenANote()
        Dim intNotes As Integer = OpenForms(Of frmSticky)().Count
        frmTray.sysTray_CustomizedNote.PerformClick()
        ' The count is checked with no pumping, so each action must open its note before
        ' returning.
        Assert.Equal(intNotes + 1, OpenForms(Of frmSticky)().Count)
        ' NotifyIcon's OnMouseDoubleClick is non-public; invoking it with a left-button, two-click
        ' argument raises the double-click handler without a real pointer.
        GetType(NotifyIcon).GetMethod("OnMouseDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frmTray.sysTray, {New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)})
        Assert.Equal(intNotes + 2, OpenForms(Of frmSticky)().Count)
    End Sub

    <Fact>
    Public Sub ANoteFadesAfterTheMouseLeavesAndComesBackWhenItEnters()
        CreateQuickSticky()
        Dim frmNote As frmSticky = OpenForms(Of frmSticky)().Last()
        RaiseControlEvent(frmNote.txtStickyNote, "OnMouseLeave")
        Pump(2000)
        ' After 2000 ms the note must still be fully opaque, so fading starts only after a longer
        ' delay, then must reach 0.3 or less within 5000 ms more.
        Assert.Equal(1.0, frmNote.Opacity)
        Assert.True(WaitFor(Function() frmNote.Opacity <= 0.3, 5000), "the note never faded")
        RaiseControlEvent(frmNote.txtStickyNote, "OnMouseEnter")
        ' Entering restores full opacity at once, checked with no wait.
        Assert.Equal(1.0, frmNote.Opacity)
    End Sub

    ''' <summary>Quit ends the process, so its saving step is followed here, then the next start's restore.</summary>
    <Fact>
    Public Sub NotesWithTextAreSavedOnQuitAndBackAtTheNextStart()
        ' Notes left by earlier tests are closed first so only the two made here are saved.
        For Each frmNote As frmSticky In OpenForms(Of frmSticky)()
            frmNote.Close()
        Next
        CreateQuickSticky("one" & vbLf & "two")
        CreateQuickSticky()
        ' Of the two notes, only the one with text may come back, and intNoteNumber becomes 1, so
        ' the empty note is not saved.
        SaveStickyNotes()
        For Each frmNote As frmSticky In OpenForms(Of frmSticky)()
            frmNote.Close()
        Next

        RestoreStickyNotes()
        Assert.Equal({"one" & vbLf & "two"}, NoteTexts())
        Assert.Equal(1, intNoteNumber)
    End Sub

    <Fact>
    Public Sub AMissingSaveFileIsReportedAndCreated()
        ' Deleting the file sends RestoreStickyNotes down its missing-file path.
        IO.File.Delete(strSavePath)
        Dim intNotes As Integer = OpenForms(Of frmSticky)().Count
        ' The watcher must start before the call, since the modal dialog blocks RestoreStickyNotes
        ' until the timer closes it.
        Dim fnCaption As Func(Of String) = AnswerNextDialog()
        RestoreStickyNotes()
        Assert.Equal("Failed Restoring Sticky Notes!", fnCaption())
        Assert.True(IO.File.Exists(strSavePath))
        ' The file is recreated but no note opens, so the count is unchanged.
        Assert.Equal(intNotes, OpenForms(Of frmSticky)().Count)
    End Sub

    <Fact>
    Public Sub AddAnEventEncryptsAPrivateEventOnlyWithAPassword()
        ' Single holds because startup opened exactly one Add Event form and only the end of this
        ' test closes it.
        Dim frmEvent As frmAddAgenda = OpenForms(Of frmAddAgenda)().Single()
        frmEvent.chkPrivate.Checked = True
        Assert.True(frmEvent.txtPassword.Visible)

        Dim fnCaption As Func(Of String) = AnswerNextDialog()
        frmEvent.cmdSave.PerformClick()
        ' With Private checked and no password, saving is refused with a dialog and the event text
        ' stays the placeholder.
        Assert.Equal("Can't Save!", fnCaption())
        Assert.Equal("Enter event here", frmEvent.txtEvent.Text)

        RaiseControlEvent(frmEvent.txtPassword, "OnGotFocus")
        ' Focus clears the password box and masks it with asterisks.
        Assert.Equal("", frmEvent.txtPassword.Text)
        Assert.Equal("*"c, frmEvent.txtPassword.PasswordChar)
        frmEvent.txtPassword.Text = "secret"
        fnCaption = AnswerNextDialog()
        frmEvent.cmdSave.PerformClick()
        Assert.Equal("Encrypting Event Description", fnCaption())
        Assert.StartsWith("Encrypted event looks like this -> ", frmEvent.txtEvent.Text)
        ' The password alone decrypts it, with the salt and IV that lead it.
        Dim bytData() As Byte = Convert.FromBase64String(frmEvent.txtEvent.Text.Substring(35))
        ' Substring(35) drops the 35-character prefix; the decoded bytes are salt at 0–15, IV at
        ' 16–31 and ciphertext from 32, with PBKDF2 over SHA-256 at 100000 rounds giving a 32-byte
        ' AES-256 key.
        Using kdf As New Security.Cryptography.Rfc2898DeriveBytes("secret", bytData.Take(16).ToArray(), 100000, Security.Cryptography.HashAlgorithmName.SHA256), aesEvent As Security.Cryptography.Aes = Security.Cryptography.Aes.Create()
            aesEvent.Key = kdf.GetBytes(32)
            aesEvent.IV = bytData.Skip(16).Take(16).ToArray()
            Assert.Equal("Enter event here", Text.Encoding.UTF8.GetString(aesEvent.CreateDecryptor().TransformFinalBlock(bytData, 32, bytData.Length - 32)))
        End Using

        ' Cancel must dispose the form, which no other test here uses afterwards.
        frmEvent.Cancel.PerformClick()
        Assert.True(frmEvent.IsDisposed)
    End Sub
End Class
