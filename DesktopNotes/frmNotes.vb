' Keeps a rich-text notes pad saved in notes.rtf under the user's local application data. The file
' is loaded when the form loads. Each text change marks the notes as changed and enables the
' timer. The timer writes the file once the notes are changed and the load has run. Closing the
' form writes the file again.
Imports DesktopContactsBaseForms
Imports System.Windows.Forms
Imports RichTextBoxExtended
Public Class frmNotes
    Inherits ShadeForm
    Dim boolSave As Boolean = False
    ''' <summary>
    ''' The timer saves only when both flags are True. This flag is set only after the load attempt,
    ''' so a tick cannot overwrite the file before its content has been read.
    ''' </summary>
    Dim boolLocalLoaded As Boolean = False
    Dim strPath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\notes.rtf"
    Private Sub frmNotes_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Clearing the flag before the final write keeps a later tick from saving the same content
        ' again.
        boolSave = False
        Me.richText1.RichTextBox.SaveFile(strPath, RichTextBoxStreamType.RichText)
        MyBase.ShadeForm_FormClosing(sender, e)
    End Sub

    Private Sub frmNotes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.NewHeight = 432
        Me.RetractOnMouseLeave = False
        If IO.File.Exists(strPath) Then
            ' LoadFile with only a path expects RTF content and throws if the file holds another
            ' format.
            Me.richText1.RichTextBox.LoadFile(strPath)
        End If
        boolLocalLoaded = True
        MyBase.ShadeForm_Load(sender, e)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If boolSave And boolLocalLoaded Then
            Me.richText1.RichTextBox.SaveFile(strPath, RichTextBoxStreamType.RichText)
            boolSave = False
        End If
    End Sub


    Private Sub richText1_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles richText1.MouseLeft
        MyBase.ShadeForm_MouseLeave(sender, e)
    End Sub

    Private Sub richText1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles richText1.TextChanged
        Me.Timer1.Enabled = True
        boolSave = True
    End Sub

    Private Sub richText1_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles richText1.MouseEntered
        Me.Activate()
        richText1.Focus()
        MyBase.ShadeForm_MouseEntered(sender, e)
    End Sub
End Class
