Imports System.Configuration
Imports System.Reflection
Class Start

#Region "Declarations"
    ''' <summary>
    ''' These are untyped, so every member call on the panels is late-bound and a missing member
    ''' fails only at run time.
    ''' </summary>
    WithEvents tabContacts As Object
    WithEvents tabNotes As Object

    Dim collTabs As New Collection
#End Region 'DECL

    Sub Main()

        ' Only the exact string "True" enables a panel; a missing key or any other value skips it.
        ' Both tabs are made and run on this thread, in one message loop: contacts first, so the notes
        ' tab can be placed by it.
        If System.Configuration.ConfigurationManager.AppSettings("ShowContacts") = "True" Then
            ShowTabContacts()
        End If

        If System.Configuration.ConfigurationManager.AppSettings("ShowNotes") = "True" Then
            ShowTabNotes()
        End If

    End Sub

    Sub ShowTabContacts()
        Dim objAssembly As [Assembly]
        objAssembly = [Assembly].LoadFrom("Desktop Contacts.dll")
        Dim arrEvents(1) As System.Reflection.EventInfo
        tabContacts = objAssembly.CreateInstance("Desktop_Contacts.frmTabContacts", True)

        arrEvents(0) = tabContacts.GetType().GetEvent("TabGoToTop")
        ' Handlers are bound by name, so renaming one below breaks this at run time only.
        arrEvents(0).AddEventHandler(tabContacts, System.Delegate.CreateDelegate(arrEvents(0).EventHandlerType, Me, "tabContacts_TabGoToTop"))
        arrEvents(1) = tabContacts.GetType().GetEvent("ResetConfig")
        arrEvents(1).AddEventHandler(tabContacts, System.Delegate.CreateDelegate(arrEvents(1).EventHandlerType, Me, "LoadConfigs"))

        ' The notes tab's message loop serves this tab too; without it, this tab runs the loop.
        If System.Configuration.ConfigurationManager.AppSettings("ShowNotes") = "True" Then
            tabContacts.Show()
        Else
            System.Windows.Forms.Application.Run(tabContacts)
        End If
    End Sub

    Sub ShowTabNotes()
        Dim objAssembly As [Assembly]
        objAssembly = [Assembly].LoadFrom("Desktop Notes.dll")
        Dim arrEvents(2) As System.Reflection.EventInfo

        tabNotes = objAssembly.CreateInstance("Desktop_Notes.frmTabNotes")

        arrEvents(0) = tabNotes.GetType().GetEvent("TabGoToTop")
        arrEvents(0).AddEventHandler(tabNotes, System.Delegate.CreateDelegate(arrEvents(0).EventHandlerType, Me, "tabNotes_TabGoToTop"))
        arrEvents(1) = tabNotes.GetType().GetEvent("Load")
        arrEvents(1).AddEventHandler(tabNotes, System.Delegate.CreateDelegate(arrEvents(1).EventHandlerType, Me, "tabNotes_Load"))
        arrEvents(2) = tabNotes.GetType().GetEvent("ResetConfig")
        arrEvents(2).AddEventHandler(tabNotes, System.Delegate.CreateDelegate(arrEvents(2).EventHandlerType, Me, "LoadConfigs"))

        If Not tabContacts Is Nothing Then
            ' Places notes 180 pixels left of contacts, e.g. contacts at 500 puts notes at 320.
            tabNotes.Left = tabContacts.Left - 180
        End If

        ' Blocks this thread until the notes panel closes; the loop serves the contacts tab too.
        System.Windows.Forms.Application.Run(tabNotes)

    End Sub

    ''' <summary>
    ''' Handles ResetConfig from either panel and reloads both; a panel that was not created is
    ''' skipped.
    ''' </summary>
    Private Sub LoadConfigs()
        If Not tabNotes Is Nothing Then
            tabNotes.LoadConfig()
        End If
        If Not tabContacts Is Nothing Then
            tabContacts.LoadConfig()
        End If
    End Sub

    Private Sub tabContacts_TabGoToTop()
        If tabNotes Is Nothing = False Then
            tabNotes.GoLighter()
            tabContacts.GoDarker()
        End If
    End Sub

    ''' <summary>
    ''' The highlighting and the panel's own load step run only when contacts was created first.
    ''' </summary>
    Private Sub tabNotes_Load(ByVal sender As Object, ByVal e As System.EventArgs)
        If tabContacts Is Nothing = False Then
            tabContacts.MakeTopMost()
            tabContacts.GoDarker()
            tabNotes.GoLighter()
            tabNotes.frmTab_Load(sender, e)
        End If
    End Sub

    Private Sub tabNotes_TabGoToTop()
        If tabContacts Is Nothing = False Then
            tabContacts.GoLighter()
            tabNotes.GoDarker()
        End If
    End Sub

End Class
