<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNotes
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.richText1 = New RichTextBoxExtended.RichTextBoxExtended
        Me.SuspendLayout()
        '
        'Timer1
        '
        Me.Timer1.Interval = 1000
        '
        'richText1
        '
        Me.richText1.AcceptsTab = False
        Me.richText1.AutoWordSelection = True
        Me.richText1.DetectURLs = True
        Me.richText1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.richText1.Location = New System.Drawing.Point(0, 0)
        Me.richText1.Name = "richText1"
        Me.richText1.ReadOnly = False
        Me.richText1.RichTextBox.AutoWordSelection = True
        Me.richText1.RichTextBox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.richText1.RichTextBox.Location = New System.Drawing.Point(0, 26)
        Me.richText1.RichTextBox.Name = "rtb1"
        Me.richText1.RichTextBox.Size = New System.Drawing.Size(531, 336)
        Me.richText1.RichTextBox.TabIndex = 1
        Me.richText1.ShowBold = True
        Me.richText1.ShowCenterJustify = True
        Me.richText1.ShowColors = True
        Me.richText1.ShowCopy = True
        Me.richText1.ShowCut = True
        Me.richText1.ShowFont = True
        Me.richText1.ShowFontSize = True
        Me.richText1.ShowItalic = True
        Me.richText1.ShowLeftJustify = True
        Me.richText1.ShowOpen = True
        Me.richText1.ShowPaste = True
        Me.richText1.ShowRedo = True
        Me.richText1.ShowRightJustify = True
        Me.richText1.ShowSave = True
        Me.richText1.ShowStamp = True
        Me.richText1.ShowStrikeout = True
        Me.richText1.ShowToolBarText = False
        Me.richText1.ShowUnderline = True
        Me.richText1.ShowUndo = True
        Me.richText1.Size = New System.Drawing.Size(531, 362)
        Me.richText1.StampAction = RichTextBoxExtended.StampActions.EditedBy
        Me.richText1.StampColor = System.Drawing.Color.Blue
        Me.richText1.TabIndex = 1
        Me.richText1.Toolbar.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.richText1.Toolbar.ButtonSize = New System.Drawing.Size(16, 16)
        Me.richText1.Toolbar.Divider = False
        Me.richText1.Toolbar.DropDownArrows = True
        Me.richText1.Toolbar.Location = New System.Drawing.Point(0, 0)
        Me.richText1.Toolbar.Name = "tb1"
        Me.richText1.Toolbar.ShowToolTips = True
        Me.richText1.Toolbar.Size = New System.Drawing.Size(531, 26)
        Me.richText1.Toolbar.TabIndex = 0
        '
        'frmNotes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(531, 362)
        Me.Controls.Add(Me.richText1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmNotes"
        Me.ShowInTaskbar = False
        Me.Text = "frmNotes"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Timer1 As System.Windows.Forms.Timer
    Friend WithEvents richText1 As RichTextBoxExtended.RichTextBoxExtended
#End Region
End Class
