''' <summary>
''' On load it calls CreateAddEventForm, and any change of its size hides the form by setting
''' Visible to False.
''' </summary>
Public Class frmAgenda

    Private Sub frmAgenda_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CreateAddEventForm()
    End Sub

    Private Sub frmAgenda_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.SizeChanged
        Me.Visible = False
    End Sub
End Class
