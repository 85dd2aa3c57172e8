Imports DesktopContactsBaseForms
Public Class frmTabContacts
    Inherits TabForm
    Shared frmContactsPage As New frmContacts

    Public Sub New()
        Me.ClientSize = New System.Drawing.Size(54, 22)
        Me.ShowInTaskbar = False
        objShadeForm = frmContactsPage
    End Sub

    Public Sub frmTab_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "Contacts"
        ' The tab sits 175 pixels in from the contacts form's right edge; the notes tab moves 65
        ' further left beside it.
        Me.Left = objShadeForm.Right - 175
    End Sub
End Class
