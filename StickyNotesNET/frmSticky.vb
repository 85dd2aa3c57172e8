Imports System.Threading
Imports System.Windows.Forms.NativeWindow
Imports Microsoft
Imports Microsoft.Win32


Public Class frmSticky
    Private WithEvents fadeOutTimer As New System.Windows.Forms.Timer
    ''' <summary>
    ''' Opacity floor; fading stops once opacity is 0.3 or lower.
    ''' </summary>
    Private maxFadeOut As Double = 0.3
    ''' <summary>
    ''' Milliseconds between fade steps, and also added to the starting delays below.
    ''' </summary>
    Private FadeOutLength As Integer = 10
    Private Sub txtStickyNote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStickyNote.Click
        fadeInSticky()
    End Sub

    Private Sub frmSticky_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        fadeOutTimer.Dispose()
        Me.Dispose()
    End Sub

    Private Sub frmSticky_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        'This fires on any kind of state change, including when maximized, minimized, or shown. So whenever it gets resized, reset the fade timer.
        fadeInSticky()
        txtStickyNote.Width = Me.Width
        txtStickyNote.Height = Me.Height
    End Sub

    Public Sub fadeOutSticky(ByVal length)

        setupFadeOutTimer(length)
    End Sub

    Private Function doFadeOut()
        Me.Opacity -= 0.01
        Return (0)
    End Function

    Private Function setupFadeOutTimer(ByVal Length As Integer)

        fadeOutTimer.Interval = Length
        fadeOutTimer.Enabled = True
        Return (0)
    End Function

    Private Sub fadeOutTimer_tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fadeOutTimer.Tick
        'when the timer reaches the end of the interval, decrease opacity until the minimum is reached.
        fadeOutTimer.Interval = FadeOutLength
        If Me.Opacity > maxFadeOut Then
            doFadeOut()
        Else
            fadeOutTimer.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Cancels any pending or running fade and restores full opacity.
    ''' </summary>
    Private Sub fadeInSticky()
        fadeOutTimer.Enabled = False 'When the cursor enters the form, then we no longer want to fade it out, even if it has a timer to do that.
        Me.Opacity = 1
    End Sub

    Private Sub txtStickyNote_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStickyNote.LostFocus
        ' First fade step comes 2010 ms after the text box loses focus.
        fadeOutSticky(FadeOutLength + 2000)
    End Sub

    Private Sub txtStickyNote_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStickyNote.MouseEnter
        fadeInSticky() 'When the cursor enters the form, then we no longer want to fade it out, even if it has a timer to do that.
    End Sub

    Private Sub txtStickyNote_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStickyNote.MouseLeave
        ' First fade step comes 2510 ms after the mouse leaves.
        fadeOutSticky(FadeOutLength + 2500)
    End Sub

End Class
