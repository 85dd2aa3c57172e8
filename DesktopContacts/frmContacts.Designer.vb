<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmContacts
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.grdContacts = New System.Windows.Forms.DataGridView
        Me.SuspendLayout()
        '
        'grdContacts
        '
        Me.grdContacts.Columns.Add("colName", "Name")
        Me.grdContacts.Columns.Add("colPhone", "Phone")
        Me.grdContacts.Columns.Add("colEmail", "E-mail")
        Me.grdContacts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdContacts.Name = "grdContacts"
        '
        'frmContacts
        '
        Me.ClientSize = New System.Drawing.Size(531, 362)
        Me.Controls.Add(Me.grdContacts)
        Me.Name = "frmContacts"
        Me.Text = "frmContacts"
        Me.ResumeLayout(False)
    End Sub
    Friend WithEvents grdContacts As System.Windows.Forms.DataGridView
End Class
