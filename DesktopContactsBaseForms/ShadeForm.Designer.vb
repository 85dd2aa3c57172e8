<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ShadeForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not components Is Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.timerFade = New System.Windows.Forms.Timer(Me.components)
        Me.timerFadeAdvancement = New System.Windows.Forms.Timer(Me.components)
        Me.timerExpand = New System.Windows.Forms.Timer(Me.components)
        Me.timerRetract = New System.Windows.Forms.Timer(Me.components)
        Me.SuspendLayout()
        '
        'timerFade
        '
        Me.timerFade.Interval = 1000
        '
        'timerFadeAdvancement
        '
        Me.timerFadeAdvancement.Interval = 1
        '
        'timerExpand
        '
        Me.timerExpand.Interval = 1
        '
        'ShadeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(531, 362)
        Me.ControlBox = False
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "ShadeForm"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "frmNotes"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents timerFade As System.Windows.Forms.Timer
    Friend WithEvents timerFadeAdvancement As System.Windows.Forms.Timer
    Friend WithEvents timerExpand As System.Windows.Forms.Timer
    Friend WithEvents timerRetract As System.Windows.Forms.Timer
End Class
