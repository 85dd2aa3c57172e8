Imports DesktopContactsBaseForms

Public Class ContactsTests
    ''' <summary>
    ''' This is the same contacts.xml that frmContacts reads on Load and writes in SaveContacts, so
    ''' assertions on it see what the form saved.
    ''' </summary>
    Private ReadOnly strPath As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "contacts.xml")

    Public Sub New()
        ' StartTabs returns at once after its first call, so every test here shares one pair of
        ' tabs and the single Shared contacts form behind the contacts tab.
        StartTabs()
    End Sub

    <Fact>
    Public Sub ContactsTabPairsWithItsListAndStandsRightOfTheNotesTab()
        Dim frmShade As ShadeForm = tabContacts.objShadeForm
        Assert.Equal("Desktop_Contacts.frmContacts", frmShade.GetType().FullName)
        Assert.Equal("Contacts", tabContacts.Text)
        ' The offset of 175 is the one set in frmTabContacts' Load; the notes tab sits 65 further
        ' left, so its right edge must not cross the contacts tab's left edge.
        Assert.Equal(frmShade.Right - 175, tabContacts.Left)
        Assert.True(tabNotes.Right <= tabContacts.Left)

        RaiseControlEvent(tabContacts.Label1, "OnClick")
        ' frmContacts_Load sets NewHeight to 362, so any height of 360 or more counts as dropped.
        Assert.True(WaitFor(Function() frmShade.Height >= frmShade.NewHeight - 2), "the list never dropped")
        RaiseControlEvent(tabContacts.Label1, "OnMouseLeave")
        Assert.True(WaitFor(Function() frmShade.Opacity = 0), "the list never retracted")
    End Sub

    <Fact>
    Public Sub ContactsTypedIntoTheListAreSavedAtOnceAndReadBack()
        Dim grdContacts As DataGridView = CType(tabContacts.objShadeForm.Controls(0), DataGridView)
        Dim strName As String = "Ann " & Guid.NewGuid().ToString()
        ' Rows.Add by itself triggers no save, so the name is left blank here and typed through
        ' the editing control; the save then comes from CellValueChanged when EndEdit commits it.
        Dim intRow As Integer = grdContacts.Rows.Add("", "555 0100", "ann@example.org")
        grdContacts.CurrentCell = grdContacts.Rows(intRow).Cells(0)
        grdContacts.BeginEdit(True)
        grdContacts.EditingControl.Text = strName
        grdContacts.NotifyCurrentCellDirty(True)
        grdContacts.EndEdit()
        ' The file is read straight after EndEdit with no wait, so the write must happen inside
        ' the change handler.
        Assert.Contains(strName, IO.File.ReadAllText(strPath))

        ' A new instance of the same form type runs its own Load, which fills a fresh grid from
        ' contacts.xml; the Guid keeps rows left by earlier runs from matching.
        Dim frmRestarted As Form = CType(Activator.CreateInstance(tabContacts.objShadeForm.GetType()), Form)
        frmRestarted.Show()
        Dim grdRestarted As DataGridView = CType(frmRestarted.Controls(0), DataGridView)
        Assert.Contains(strName, grdRestarted.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(r.Cells(0).Value)))
        ' Closing raises FormClosing, which saves again, so the file must still hold the name
        ' written from the reloaded grid.
        CType(frmRestarted, ShadeForm).Close()
        Assert.Contains(strName, IO.File.ReadAllText(strPath))
    End Sub

    <Fact>
    Public Sub AContactDeletedWithTheDeleteKeyIsGoneFromTheFile()
        Dim grdContacts As DataGridView = CType(tabContacts.objShadeForm.Controls(0), DataGridView)
        Dim strName As String = "Bo " & Guid.NewGuid().ToString()
        Dim intRow As Integer = grdContacts.Rows.Add()
        ' Setting Value directly raises CellValueChanged, so this row is saved without any edit.
        grdContacts.Rows(intRow).Cells(0).Value = strName
        Assert.Contains(strName, IO.File.ReadAllText(strPath))

        grdContacts.ClearSelection()
        grdContacts.Rows(intRow).Selected = True
        ' ProcessDeleteKey is non-public, so it is reached by reflection; it removes the one
        ' selected row, and the resulting RowsRemoved rewrites the file.
        GetType(DataGridView).GetMethod("ProcessDeleteKey", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grdContacts, {Keys.Delete})
        Assert.DoesNotContain(strName, IO.File.ReadAllText(strPath))
    End Sub
End Class
