Imports System.ComponentModel
Imports System.Configuration
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.IO

Partial Public Class TabForm

    '********************************************************************************************************************************************************************************************************************************
    '   TabForm.vb -
    '      Scope, Language: Module level, Visual Basic .NET
    'Purpose: Provides a tabbed menu user interface for selecting individual contacts in a desktop contact list
    'I. Interface Summary (variables, events)
    '   A. Member Variables: frmShade() - holds refrence to Its paired form, shade form
    '                        boolConfigShown - If this tabform had previously shown its configure page
    '******************* Begin TabForm Code *******************
#Region "I. Interface Summary - Public (variables, events)"

    '   MODULE LEVEL VARIABLES
    Private WithEvents frmShade As ShadeForm
    Private boolLoaded As Boolean = False
    Private boolAllowExit As Boolean = False
    ''' <summary>
    ''' 17 is the Windows message number for WM_QUERYENDSESSION, which asks each window whether the
    ''' session may end.
    ''' </summary>
    Private WM_QUERYENDSESSION As Integer = 17

    Public Event TabGoToTop()
    Private Event Loaded()
    Public Event ResetConfig()

    Public Sub New()
        InitializeComponent()
        AddHandler Me.Load, AddressOf frmTab_Load
        collTabs.Add(Me)
    End Sub

    Private boolConfigShown As Boolean = False
    Private strFontPath As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) + "\TabFont.xml"

    Public Declare Function GetWindowLong Lib "user32.dll" (ByVal hWnd As Integer, ByVal nIndex As Integer) As Integer

    Public Declare Function SetWindowLong Lib "user32.dll" (ByVal hWnd As Integer, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer

    Property objShadeForm() As ShadeForm
        Get
            Return frmShade
        End Get
        Set(ByVal value As ShadeForm)
            frmShade = value
        End Set
    End Property

    ReadOnly Property TabCollection As Collection
        Get
            Return collTabs
        End Get
    End Property

#End Region


    '******************* Begin Form Code *******************
#Region "II. Form Code - Public (Event Handlers, properties)"

    Shared collTabs As New Collection

    ''' <summary>
    ''' The form is borderless, so the caption is shown through Label1.
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
            Label1.Text = value
        End Set
    End Property


    ''' <summary>
    ''' Shows the paired shade, so its own load places it before the tab is placed under it.
    ''' </summary>
    Private Sub frmTab_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        frmShade.Show()
    End Sub

    ''' <summary>
    ''' Unless boolAllowExit is set, every close request is cancelled. When it is set,
    ''' Environment.Exit ends the whole process, not just this tab.
    ''' </summary>
    Private Sub frmTab_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Closes the application when the form is closed
        If boolAllowExit = True Then
            e.Cancel = False
            Environment.Exit(0)
        Else
            e.Cancel = True
            Return
        End If
    End Sub

    ''' <summary>
    ''' The tab is darkened and the shade made fully opaque and brought forward before it expands.
    ''' </summary>
    Private Sub Label1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.Click
        'Go to top desktop contacts list
        Me.TopMost = True

        GoDarker()

        frmShade.Opacity = 1
        frmShade.BringToFront()
        frmShade.Expand()

    End Sub

    Private Sub frmShade_Opacified(ByRef sender As Object) Handles frmShade.Opacified
        RaiseEvent TabGoToTop()
        MakeTopMost()
        Me.Top = 0
    End Sub

    ''' <summary>
    ''' This keeps the tab attached to the shade's bottom edge while the shade resizes.
    ''' </summary>
    Private Sub frmShade_Resized(ByRef sender As Object) Handles frmShade.Resized
        Me.Top = frmShade.Bottom()
    End Sub

    Private Sub tsmExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExit.Click
        'allow user to exit program
        boolAllowExit = True
        frmShade.Close()
        Environment.Exit(0)
    End Sub

    Private Sub Label1_MouseEnter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.MouseEnter
        'notes that mouse enters tab
        frmShade.MouseOnTab = True
    End Sub

    Private Sub Label1_MouseLeave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label1.MouseLeave
        'notes that mouse leaves tab
        frmShade.MouseOnTab = False
    End Sub

#End Region

    '******************* Begin Subroutine Code *******************
#Region "III. Subroutine Code - Private"

    ''' <summary>
    ''' The flag is set before the base handler runs, so the FormClosing that follows a Windows
    ''' shutdown is allowed instead of cancelled.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        'allow program to close when shutdown (Windows) is initiated
        If m.Msg = WM_QUERYENDSESSION Then
            boolAllowExit = True
        End If

        MyBase.WndProc(m)
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim g As Graphics
        Dim path_main As Drawing2D.GraphicsPath
        Dim path_ear As Drawing2D.GraphicsPath
        Dim myPen As Pen

        ' This is the left ear, a triangle from (1,0) down to (1,18) and across to (21,18). The
        ' right ear mirrors it from x=70 to x=90, matching the 90-pixel client width.
        Dim p() As PointF = {New PointF(1, 0), _
                            New PointF(1, 18), _
                            New PointF(21, 18), _
                            New PointF(1, 0)}
        ' A point type of 0 starts the figure and 1 draws a line to the next point.
        Dim t() As Byte = {0, 1, 1, 1}

        Dim earP() As PointF = {New PointF(89, 0), _
                                    New PointF(70, 18), _
                                    New PointF(90, 18), _
                                    New PointF(89, 0)}
        Dim earT() As Byte = {0, 1, 1, 1}

        g = e.Graphics
        path_main = New Drawing2D.GraphicsPath(p, t)
        path_ear = New Drawing2D.GraphicsPath(earP, earT)
        myPen = New Pen(Color.Black, 1) 'specifies the outline color and the color-width
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        g.FillPath(Brushes.Black, path_main)
        g.FillPath(Brushes.Black, path_ear)

        ' This baseline at y=17 joins the inner corners of the two ears.
        g.DrawLine(Pens.Black, 20, 17, 70, 17)
        g.DrawLine(Pens.Black, 1, 0, 21, 18)
        g.DrawLine(Pens.Black, 69, 18, 89, 0)

        path_main.Dispose()
        path_ear.Dispose()
        myPen.Dispose()

        ' Loaded is raised on the first paint. Its handler sets boolLoaded, so it fires only once
        ' per tab.
        If boolLoaded = False Then RaiseEvent Loaded()

    End Sub

#End Region

    '******************* Begin Function Code *******************
#Region "IV. Function Code - Public"

    Public Sub GoLighter()
        'lightens if frmTab is on top
        ' The setting must be a colour name that Color.FromName recognises, such as "DimGray".
        Me.BackColor = System.Drawing.Color.FromName(ConfigurationManager.AppSettings("ActiveTabColor"))
        LoadFont()
        Me.Refresh()
    End Sub

    Public Sub GoDarker()
        'darkens if frmTab is behind background window, loads proper background color based on darkness
        Me.BackColor = System.Drawing.Color.FromName(ConfigurationManager.AppSettings("InactiveTabColor"))
        LoadFont()
        Me.Refresh()
    End Sub

    ''' <summary>
    ''' Applies the font saved in TabFont.xml in the roaming AppData folder to the caption; without
    ''' the file the caption keeps its font.
    ''' </summary>
    Private Sub LoadFont()
        'loads the config file
        If Not IO.File.Exists(strFontPath) Then Return
        Dim fsConfig As New System.IO.FileStream(strFontPath, IO.FileMode.Open)
        Dim bf As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
        Label1.Font = CType(bf.Deserialize(fsConfig), Font)
        fsConfig.Close()
    End Sub

    Public Sub MakeNotTopMost()
        Me.TopMost = False
    End Sub

    Public Sub MakeTopMost()
        Me.TopMost = True
    End Sub

    Private Sub TabForm_Loaded() Handles Me.Loaded
        ' The Collection is 1-based and shared by all tabs, so this always raises the first tab
        ' added, whichever tab is loading. It throws if the collection is empty.
        CType(collTabs.Item(1), TabForm).MakeTopMost()
        boolLoaded = True
    End Sub

    Private Sub ContextMenuStrip1_Opened(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ContextMenuStrip1.Opened
        RaiseEvent TabGoToTop()
    End Sub

    ''' <summary>
    ''' The font picked here is saved to TabFont.xml and every tab reloads its config; Cancel
    ''' changes nothing.
    ''' </summary>
    Private Sub tsmConfigure_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmConfigure.Click
        Dim dlgFont As New FontDialog
        dlgFont.Font = Label1.Font
        If dlgFont.ShowDialog() <> DialogResult.OK Then Return
        Dim fsConfig As New System.IO.FileStream(strFontPath, IO.FileMode.Create)
        Dim bf As New Runtime.Serialization.Formatters.Binary.BinaryFormatter
        bf.Serialize(fsConfig, dlgFont.Font)
        fsConfig.Close()
        boolConfigShown = True
        RaiseEvent ResetConfig()
    End Sub

    Public Sub LoadConfig()
        ' A topmost tab gets the inactive colour and any other tab gets the active one.
        If Me.TopMost = True Then
            GoDarker()
        Else
            GoLighter()
        End If

        Dim fsConfig As New System.IO.FileStream(strFontPath, IO.FileMode.Open)
        fsConfig.Close()

    End Sub

#End Region
End Class
