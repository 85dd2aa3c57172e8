Imports DesktopContactsBaseForms

Public Class TabTests
    ''' <summary>
    ''' The tab font is kept in TabFont.xml under the roaming ApplicationData folder, which these
    ''' tests delete to start or finish clean.
    ''' </summary>
    Private ReadOnly strFontPath As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "TabFont.xml")

    Public Sub New()
        ' StartTabs runs only on the first call, so every test here works on the same started
        ' tabs.
        StartTabs()
    End Sub

    <Fact>
    Public Sub StartMakesAndRunsBothTabsOnItsOwnThread()
        ' InvokeRequired is False only when a control's handle belongs to the calling thread, so
        ' both tabs were made on the test thread that ran Start.Main.
        Assert.False(tabContacts.InvokeRequired)
        Assert.False(tabNotes.InvokeRequired)
    End Sub

    <Fact>
    Public Sub NotesShadeRetractsWhenLeftAndExpandsWhenItsTabIsClicked()
        Dim frmShade As ShadeForm = tabNotes.objShadeForm
        ' The notes tab sits 175 plus 65 pixels in from the shade's right edge, and while the
        ' shade is down its top meets the shade's bottom.
        Assert.Equal(frmShade.Right - 175 - 65, tabNotes.Left)
        Assert.Equal(frmShade.Bottom, tabNotes.Top)

        RaiseControlEvent(tabNotes.Label1, "OnMouseLeave")
        Assert.True(WaitFor(Function() frmShade.Opacity = 0), "the shade never hid")
        ' Once hidden, the shade is at most 2 pixels high and the tab moves up to the screen's
        ' top.
        Assert.True(frmShade.ClientSize.Height <= 2)
        Assert.Equal(0, tabNotes.Top)

        RaiseControlEvent(tabNotes.Label1, "OnClick")
        ' The darkening is checked without waiting, while the expansion to at least 430 pixels is
        ' awaited.
        Assert.Equal(Color.DimGray.ToArgb(), tabNotes.BackColor.ToArgb())
        Assert.True(WaitFor(Function() frmShade.Height >= 430), "the shade never expanded")
        Assert.Equal(1.0, frmShade.Opacity)
    End Sub

    <Fact>
    Public Sub OpeningATabsMenuDarkensItAndLightensTheOther()
        ' Opening one tab's menu darkens it to DimGray and sets the other tab to DarkGray, so the
        ' two tabs' colours are linked.
        tabNotes.ContextMenuStrip1.Show(tabNotes, Point.Empty)
        Assert.Equal(Color.DimGray.ToArgb(), tabNotes.BackColor.ToArgb())
        Assert.Equal(Color.DarkGray.ToArgb(), tabContacts.BackColor.ToArgb())
        tabNotes.ContextMenuStrip1.Close()
        tabContacts.ContextMenuStrip1.Show(tabContacts, Point.Empty)
        Assert.Equal(Color.DimGray.ToArgb(), tabContacts.BackColor.ToArgb())
        Assert.Equal(Color.DarkGray.ToArgb(), tabNotes.BackColor.ToArgb())
        tabContacts.ContextMenuStrip1.Close()
    End Sub

    <Fact>
    Public Sub TextTypedInTheNotesShadeIsSavedAndReadBack()
        Dim strPath As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "notes.rtf")
        Dim rtbNotes As RichTextBox = CType(tabNotes.objShadeForm.Controls(0), RichTextBoxExtended.RichTextBoxExtended).RichTextBox
        rtbNotes.Text = "typed " & Guid.NewGuid().ToString()
        ' The write is awaited for up to 10000 ms rather than checked at once.
        Assert.True(WaitFor(Function() IO.File.Exists(strPath) AndAlso IO.File.ReadAllText(strPath).Contains(rtbNotes.Text)), "notes.rtf was not written")

        Dim frmRestarted As New Desktop_Notes.frmNotes
        frmRestarted.Show()
        ' Trailing whitespace on the reloaded text is trimmed before comparing with the typed
        ' text, which has none.
        Assert.Equal(rtbNotes.Text, CType(frmRestarted.Controls(0), RichTextBoxExtended.RichTextBoxExtended).RichTextBox.Text.TrimEnd())
        frmRestarted.Close()
    End Sub

    ''' <summary>
    ''' Exit ends the process, so its steps are followed here: a plain close of a tab or a shade is
    ''' cancelled, while the shade's own Close, which Exit calls, closes it and saves the notes.
    ''' </summary>
    <Fact>
    Public Sub ExitsShadeCloseSavesTheNotesWhereAPlainCloseOnlyHides()
        Dim strPath As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "notes.rtf")
        Dim frmShade As New Desktop_Notes.frmNotes
        frmShade.Show()
        CType(frmShade.Controls(0), RichTextBoxExtended.RichTextBoxExtended).RichTextBox.Text = "at exit"
        ' The cast calls Form's Close rather than the one declared on the shade's type, so the
        ' close is cancelled and the shade only fades to opacity 0.
        CType(frmShade, Form).Close()
        Assert.False(frmShade.IsDisposed)
        Assert.Equal(0.0, frmShade.Opacity)
        CType(tabNotes, Form).Close()
        Assert.False(tabNotes.IsDisposed)

        ' Called through the shade's own type, Close really disposes it and writes notes.rtf
        ' first.
        frmShade.Close()
        Assert.True(frmShade.IsDisposed)
        Assert.Contains("at exit", IO.File.ReadAllText(strPath))
    End Sub

    <Fact>
    Public Sub ConfigureSetsTheFontOfBothTabsAndKeepsIt()
        tabNotes.Label1.Font = New Font("DejaVu Serif", 11)
        ' The dialog is answered OK, and the font just set on the notes tab's label is expected on
        ' the contacts tab as well.
        AnswerNextDialog("OK")
        tabNotes.tsmConfigure.PerformClick()
        Assert.Equal("DejaVu Serif", tabContacts.Label1.Font.Name)

        Dim tabRestarted As New TabForm
        ' A new TabForm shows the saved font once GoDarker runs, so the choice is read back from
        ' TabFont.xml; the file is deleted afterwards for the other tests.
        tabRestarted.GoDarker()
        Assert.Equal("DejaVu Serif", tabRestarted.Label1.Font.Name)
        IO.File.Delete(strFontPath)
    End Sub

    <Fact>
    Public Sub WithoutTabFontTheTabsKeepTheirFontAndCancelChangesNothing()
        IO.File.Delete(strFontPath)
        Dim fntCaption As Font = tabContacts.Label1.Font
        tabContacts.GoLighter()
        tabContacts.GoDarker()
        ' Assert.Same checks the very same Font object, so with no TabFont.xml neither colour
        ' change replaces the label's font.
        Assert.Same(fntCaption, tabContacts.Label1.Font)

        Dim fnCaption As Func(Of String) = AnswerNextDialog("Cancel")
        tabContacts.tsmConfigure.PerformClick()
        ' A non-null caption proves the dialog did open, yet Cancel must leave no TabFont.xml
        ' behind.
        Assert.NotNull(fnCaption())
        Assert.False(IO.File.Exists(strFontPath))
    End Sub
End Class
