Imports Sticky_Notes.NET.AgendaToolbox

Public Class frmAddAgenda
    ''' <summary>
    ''' Clears the placeholder prompt only while it is still showing, so a typed password is kept
    ''' when focus returns, and turns on masking from then on.
    ''' </summary>
    Private Sub txtPassword_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.GotFocus
        If txtPassword.Text = "Type your password now" Then txtPassword.Text = ""
        txtPassword.PasswordChar = "*"

    End Sub

    ''' <summary>
    ''' Shows the password box only while the private option is checked.
    ''' </summary>
    Private Sub chkPrivate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrivate.CheckedChanged
        If chkPrivate.Checked Then
            txtPassword.Visible = True
        End If
        If chkPrivate.Checked = False Then
            txtPassword.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Only a private event is handled; with the box unchecked nothing happens, and DoEncryption
    ''' reads event and password text from the module's own frmAddAgenda instance.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        If chkPrivate.Checked And goodpass() Then
            DoEncryption()
        ElseIf chkPrivate.Checked And goodpass() = False Then
            MsgBox("Please enter a password so that we can encrypt your event or uncheck the 'Make Private' checkbox.", MsgBoxStyle.Exclamation, "Can't Save!")
        End If
    End Sub
    ''' <summary>
    ''' An empty box or the untouched placeholder both count as no password.
    ''' </summary>
    Private Function goodpass() As Boolean
        If txtPassword.Text = "" Then
            Return False
        ElseIf txtPassword.Text = "Type your password now" Then
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Dispose closes the form and frees its controls.
    ''' </summary>
    Private Sub Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel.Click
        Me.Dispose()
    End Sub

End Class
