<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSticky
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSticky))
        Me.txtStickyNote = New System.Windows.Forms.RichTextBox
        Me.skinEngine1 = New Sunisoft.IrisSkin.SkinEngine(CType(Me, System.ComponentModel.Component))
        Me.SuspendLayout()
        '
        'txtStickyNote
        '
        Me.txtStickyNote.AcceptsTab = True
        Me.txtStickyNote.AutoWordSelection = True
        Me.txtStickyNote.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtStickyNote.EnableAutoDragDrop = True
        resources.ApplyResources(Me.txtStickyNote, "txtStickyNote")
        Me.txtStickyNote.Name = "txtStickyNote"
        '
        'skinEngine1
        '
        Me.skinEngine1.SerialNumber = "YOUR-IRISSKIN-SERIAL-NUMBER"
        Me.skinEngine1.SkinFile = "C:\Program Files\IrisSkin\Skins\Sports\SportsCyan.ssk"
        Me.skinEngine1.SkinStreamMain = CType(resources.GetObject("skinEngine1.SkinStreamMain"), System.IO.Stream)
        '
        'frmSticky
        '
        Me.AllowDrop = True
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.txtStickyNote)
        Me.DoubleBuffered = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSticky"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtStickyNote As System.Windows.Forms.RichTextBox
    Private WithEvents skinEngine1 As Sunisoft.IrisSkin.SkinEngine

End Class
