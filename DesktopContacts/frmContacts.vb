Imports DesktopContactsBaseForms
Public Class frmContacts
    Inherits ShadeForm
    Dim boolLocalLoaded As Boolean = False
    Dim strPath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\contacts.xml"

    Private Sub frmContacts_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.NewHeight = 362
        If IO.File.Exists(strPath) Then
            Dim tblContacts As New DataTable("Contact")
            tblContacts.ReadXml(strPath)
            For Each rowContact As DataRow In tblContacts.Rows
                grdContacts.Rows.Add(rowContact.ItemArray)
            Next
        End If
        boolLocalLoaded = True
    End Sub

    ''' <summary>
    ''' The list is written after each change, since Exit on another tab ends the process without
    ''' closing this shade, and again when it closes; never before it is read, nor as it is disposed,
    ''' which empties the grid.
    ''' </summary>
    Private Sub SaveContacts() Handles grdContacts.CellValueChanged, grdContacts.UserAddedRow, grdContacts.RowsRemoved, Me.FormClosing
        If Not boolLocalLoaded OrElse Disposing Then Return
        Dim tblContacts As New DataTable("Contact")
        For Each colContact As DataGridViewColumn In grdContacts.Columns
            tblContacts.Columns.Add(colContact.HeaderText)
        Next
        For Each rowContact As DataGridViewRow In grdContacts.Rows
            If Not rowContact.IsNewRow Then
                tblContacts.Rows.Add(rowContact.Cells(0).Value, rowContact.Cells(1).Value, rowContact.Cells(2).Value)
            End If
        Next
        tblContacts.WriteXml(strPath, XmlWriteMode.WriteSchema)
    End Sub

    Private Sub grdContacts_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdContacts.MouseEnter
        Me.Activate()
        grdContacts.Focus()
        MyBase.ShadeForm_MouseEntered(sender, e)
    End Sub

    Private Sub grdContacts_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles grdContacts.MouseLeave
        MyBase.ShadeForm_MouseLeave(sender, e)
    End Sub
End Class
