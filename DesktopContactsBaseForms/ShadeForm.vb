''' <summary>
''' A borderless notes-style window that docks to the top-right corner of the first screen and
''' slides open and shut by changing its height. Three timers drive it. timerExpand grows the window
''' toward NewHeight. timerFade waits once before starting a retract, and only if the mouse is on
''' neither the form nor the tab. timerFadeAdvancement shrinks the window and then hides it by
''' setting Opacity to 0. Height changes raise Resized and hiding raises Opacified, so listeners can
''' follow the window. Closing the window only hides it unless this class's own Close is called.
''' </summary>
Public Class ShadeForm
    Inherits System.Windows.Forms.Form

    Private boolSave As Boolean = False
    Private boolLoaded As Boolean = False
    Private strPath As String = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\notes.rtf"
    Private myScreen As System.Windows.Forms.Screen
    Private intHeight As Integer = 0
    Private boolMouseOnTab As Boolean = False
    Private boolMouseOnMe As Boolean = False
    Private boolClose As Boolean = False
    Private boolRetractOnMouseLeave As Boolean = True
    ''' <summary>
    ''' Pixels added or removed on each tick of the expand and retract timers.
    ''' </summary>
    Private intSpeed As Integer = 4
    Private boolRetractOnDeactivate As Boolean = True
    <System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="GetWindowLong")> _
    Public Shared Function GetWindowLong( _
        ByVal hWnd As Integer, _
        ByVal nIndex As Integer) As Integer
    End Function

    <System.Runtime.InteropServices.DllImport("user32.dll", EntryPoint:="SetWindowLong")> _
    Public Shared Function SetWindowLong( _
        ByVal hWnd As Integer, _
        ByVal nIndex As Integer, _
        ByVal dwNewLong As Integer) As Integer
    End Function

    Public Shadows Event ReloadConfig(ByRef sender)
    Public Event Opacified(ByRef sender)

    Public Event Resized(ByRef sender)

    Public Property PixelsPerMillisecond() As Integer
        Get
            Return intSpeed
        End Get
        Set(ByVal value As Integer)
            intSpeed = value
        End Set
    End Property

    Public Property RetractOnDeactivate() As Boolean
        Get
            Return boolRetractOnDeactivate
        End Get
        Set(ByVal value As Boolean)
            boolRetractOnDeactivate = value
        End Set
    End Property

    Public Property RetractOnMouseLeave() As Boolean
        Get
            Return boolRetractOnMouseLeave
        End Get
        Set(ByVal value As Boolean)
            boolRetractOnMouseLeave = value
        End Set
    End Property

    Public Property MouseOnTab() As Boolean
        Get
            Return boolMouseOnTab
        End Get
        Set(ByVal value As Boolean)
            ' While the form is fully transparent, changes are ignored. Setting the value to False
            ' starts the one-shot retract delay, and the retract then happens only if the mouse is
            ' not on the form either.
            If Opacity <> 0 Then
                boolMouseOnTab = value
                If value = False Then
                    timerFade.Enabled = True
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Shadows the base Height so that every assignment in this class, including the timer steps,
    ''' raises Resized.
    ''' </summary>
    Public Shadows Property Height() As Integer
        Get
            Return MyBase.Height
        End Get
        Set(ByVal value As Integer)
            MyBase.Height = value
            RaiseEvent Resized(Me)
        End Set
    End Property

    ''' <summary>
    ''' Sets the target height for expansion and also resizes the window at once, so Resized is
    ''' raised twice.
    ''' </summary>
    Public Property NewHeight() As Integer
        Get
            Return intHeight
        End Get
        Set(ByVal value As Integer)
            intHeight = value
            Height = value
            RaiseEvent Resized(Me)
        End Set
    End Property

    Public Shadows Sub Close()
        boolClose = True
        MyBase.Close()
    End Sub


    ''' <summary>
    ''' The close is cancelled unless boolClose was set by Close, so the user closing the window
    ''' only makes it transparent.
    ''' </summary>
    Protected Sub ShadeForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not boolClose Then
            e.Cancel = True
        End If
        Me.Opacity = 0
        RaiseEvent Opacified(Me)
    End Sub


    Protected Sub ShadeForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim hwnd As Int32 = Me.Handle.ToInt32
        ' Index -20 is the extended window style. OR-ing keeps the existing bits and only adds
        ' 128.
        Dim originalExStyle As Integer = GetWindowLong(hwnd, -20)
        Dim newExStyle As Integer = originalExStyle Or 128
        ' Set no-taskbar flag

        SetWindowLong(hwnd, -20, newExStyle)
        Me.Icon = Nothing
        ' Docks to the first entry of AllScreens, which is not necessarily the primary screen.
        myScreen = Windows.Forms.Screen.AllScreens(0)
        Me.Top = myScreen.Bounds.Top
        Me.Left = myScreen.Bounds.Right - Me.Width

        boolLoaded = True
    End Sub


    Protected Sub ShadeForm_MouseEntered(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseEnter
        boolMouseOnMe = True
        timerFade.Enabled = False
        Expand()
    End Sub

    Protected Sub ShadeForm_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.MouseLeave
        boolMouseOnMe = False
        If boolRetractOnMouseLeave Then
            timerFade.Enabled = True
        End If
    End Sub

    Protected Sub ShadeForm_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Deactivate
        If boolRetractOnDeactivate Then
            ' Only a fully shown form retracts, so losing focus while already hidden does not
            ' restart the shrink.
            If Me.Opacity = 1 Then
                boolMouseOnMe = False
                Retract()
            End If
        End If
    End Sub

    Protected Sub timerFade_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerFade.Tick
        ' Disabling the timer first makes it a one-shot delay before the retract check.
        timerFade.Enabled = False
        If Not boolMouseOnTab And Not boolMouseOnMe Then
            Retract()
        End If
    End Sub

    Protected Sub timerFadeAdvancement_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerFadeAdvancement.Tick
        ' For example, with a speed of 4 a height of 100 becomes 96, 92 and so on, until the
        ' client area is 2 pixels or less.
        Height -= intSpeed
        RaiseEvent Resized(Me)
        ' The retract stops once 2 pixels or less of the client area are left, whatever frame
        ' the platform adds (Mono frames a form whose ShowIcon is False).
        If ClientSize.Height <= 2 Then
            timerFadeAdvancement.Enabled = False
            Me.Opacity = 0
            RaiseEvent Opacified(Me)
        End If
        ' The extended style is applied again on every shrink tick, after any hiding.
        Dim hwnd As Int32 = Me.Handle.ToInt32
        Dim originalExStyle As Integer = GetWindowLong(hwnd, -20)
        Dim newExStyle As Integer = originalExStyle Or 128
        ' Set no-taskbar flag

        SetWindowLong(hwnd, -20, newExStyle)
    End Sub
    ''' <summary>
    ''' Expand and Retract each stop the other timer, so only one direction runs at a time.
    ''' </summary>
    Public Sub Expand()
        timerExpand.Enabled = True
        timerFadeAdvancement.Enabled = False
    End Sub
    Public Sub Retract()
        timerFadeAdvancement.Enabled = True
        timerExpand.Enabled = False
    End Sub
    Protected Sub timerExpand_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timerExpand.Tick
        ' Every expand tick makes the form fully opaque and topmost again, undoing a hide.
        Opacity = 1
        TopMost = True
        ' The division is floating-point. With a speed of 4 and a target of 300, the height goes
        ' 292, 296, 300 and then stops, because 302 is not less than 300. From 297, the height
        ' would overshoot to 301.
        If Height + intSpeed / 2 < intHeight Then
            Height += intSpeed
            RaiseEvent Resized(Me)
        Else
            timerExpand.Enabled = False
        End If

    End Sub
    ''' <summary>
    ''' Lets outside code raise ReloadConfig, passing along its own sender.
    ''' </summary>
    Public Sub ReloadConfigNow(ByRef sender As Object)
        RaiseEvent ReloadConfig(sender)
    End Sub

End Class
