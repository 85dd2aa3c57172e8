' Tab for a single shared frmNotes instance, positioned from that form's right edge.
Imports DesktopContactsBaseForms
Public Class frmTabNotes
    Inherits TabForm
    Shared frmNotesPage As New frmNotes

    Public Sub frmTab_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = "Notes"
        objShadeForm = frmNotesPage
        ' With Right at 1000 this gives 825, or 760 when ShowContacts is True.
        Me.Left = objShadeForm.Right - 175
        If System.Configuration.ConfigurationManager.AppSettings.Item("ShowContacts") = True Then
            Me.Left = Me.Left - 65
        End If
    End Sub
End Class
