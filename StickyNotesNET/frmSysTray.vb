Public Class frmSysTray

    Private Sub frmSysTray_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Opacity is 0 from the designer, so showing this form puts nothing visible on screen.
        Me.Visible = True

        CreateQuickSticky() 'did this one first so it will pop up over anything else.
        CreateAgendaForm()
        RestoreStickyNotes()
        ' The companion program must sit next to this executable, or Process.Start throws.
        Diagnostics.Process.Start(Application.StartupPath + "\Startup Project.exe")

    End Sub

    Private Sub sysTrayQuit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sysTrayQuit.Click
        DoEnd()

    End Sub

    Private Sub sysTray_CustomizedNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sysTray_CustomizedNote.Click
        Me.Visible = True
        CreateQuickSticky()


    End Sub
    Private Sub DoEnd()
        ' End stops the application at once, so open notes close without their events: their
        ' texts are saved first.
        SaveStickyNotes()
        ' Under Mono the tray icon is not in components, so the form's Dispose would leave it to a
        ' finalizer that can't remove it after End; on .NET the container disposes it again, harmlessly.
        sysTray.Dispose()
        Me.Dispose()
        End
    End Sub


    Private Sub sysTray_MouseDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles sysTray.MouseDoubleClick
        CreateQuickSticky()
    End Sub
End Class
