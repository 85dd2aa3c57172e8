<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSysTray
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSysTray))
        Me.sysTray = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.sysTrayMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.sysTray_CustomizedNote = New System.Windows.Forms.ToolStripMenuItem
        Me.sysTrayQuit = New System.Windows.Forms.ToolStripMenuItem
        Me.skinEngine1 = New Sunisoft.IrisSkin.SkinEngine(CType(Me, System.ComponentModel.Component))
        Me.sysTrayMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'sysTray
        '
        Me.sysTray.ContextMenuStrip = Me.sysTrayMenu
        Me.sysTray.Icon = CType(resources.GetObject("sysTray.Icon"), System.Drawing.Icon)
        Me.sysTray.Text = "Prompt Sticky Notes"
        Me.sysTray.Visible = True
        '
        'sysTrayMenu
        '
        Me.sysTrayMenu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.sysTrayMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.sysTray_CustomizedNote, Me.sysTrayQuit})
        Me.sysTrayMenu.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.VerticalStackWithOverflow
        Me.sysTrayMenu.Name = "sysTrayMenu"
        Me.sysTrayMenu.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.sysTrayMenu.Size = New System.Drawing.Size(211, 48)
        Me.sysTrayMenu.Text = "Please choose an option:"
        '
        'sysTray_CustomizedNote
        '
        Me.sysTray_CustomizedNote.Name = "sysTray_CustomizedNote"
        Me.sysTray_CustomizedNote.Size = New System.Drawing.Size(210, 22)
        Me.sysTray_CustomizedNote.Text = "Create New Note"
        '
        'sysTrayQuit
        '
        Me.sysTrayQuit.Name = "sysTrayQuit"
        Me.sysTrayQuit.Size = New System.Drawing.Size(210, 22)
        Me.sysTrayQuit.Text = "Quit"
        '
        'skinEngine1
        '
        Me.skinEngine1.SerialNumber = "YOUR-IRISSKIN-SERIAL-NUMBER"
        Me.skinEngine1.SkinFile = "C:\Program Files\IrisSkin\Skins\RealOne\RealOne.ssk"
        Me.skinEngine1.SkinStreamMain = CType(resources.GetObject("skinEngine1.SkinStreamMain"), System.IO.Stream)
        '
        'frmSysTray
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(115, 20)
        Me.ControlBox = False
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmSysTray"
        Me.Opacity = 0
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "frmSysTray"
        Me.TransparencyKey = System.Drawing.SystemColors.ControlLightLight
        Me.sysTrayMenu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents sysTray As System.Windows.Forms.NotifyIcon
    Friend WithEvents sysTrayMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents sysTray_CustomizedNote As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sysTrayQuit As System.Windows.Forms.ToolStripMenuItem
    Private WithEvents skinEngine1 As Sunisoft.IrisSkin.SkinEngine
End Class
