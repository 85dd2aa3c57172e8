<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAgenda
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAgenda))
        Me.calMain = New System.Windows.Forms.MonthCalendar
        Me.skinEngine1 = New Sunisoft.IrisSkin.SkinEngine(CType(Me, System.ComponentModel.Component))
        Me.SuspendLayout()
        '
        'calMain
        '
        Me.calMain.AnnuallyBoldedDates = New Date() {New Date(2006, 12, 25, 0, 0, 0, 0)}
        Me.calMain.CalendarDimensions = New System.Drawing.Size(3, 4)
        Me.calMain.Location = New System.Drawing.Point(0, -1)
        Me.calMain.Name = "calMain"
        Me.calMain.TabIndex = 0
        '
        'skinEngine1
        '
        Me.skinEngine1.SerialNumber = "YOUR-IRISSKIN-SERIAL-NUMBER"
        Me.skinEngine1.SkinFile = "C:\Program Files\IrisSkin\Skins\RealOne\RealOne.ssk"
        Me.skinEngine1.SkinStreamMain = CType(resources.GetObject("skinEngine1.SkinStreamMain"), System.IO.Stream)
        '
        'frmAgenda
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(542, 580)
        Me.Controls.Add(Me.calMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "frmAgenda"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "frmAgenda"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents calMain As System.Windows.Forms.MonthCalendar
    Private WithEvents skinEngine1 As Sunisoft.IrisSkin.SkinEngine
End Class
