' Keeps sticky notes across runs in one file in the user's Documents folder. SaveStickyNotes takes
' the non-empty texts of all open note forms, joins them with form feed characters and overwrites
' the file. RestoreStickyNotes reads the file, splits it on form feeds and opens one note per
' piece through CreateQuickSticky. If the file is missing, it is reported and created empty before
' reading.
Imports System.IO
Module StickyNoteToolbox
    Public intNoteNumber As Integer
    Private RestoredStickies() As String
    Private StickyDirectory As String = My.Computer.FileSystem.SpecialDirectories.MyDocuments
    Private StickyFile As String = "snsave.net"
    Private StickyPath As String = StickyDirectory + "\" + StickyFile

    ''' <summary>
    ''' Opens a new note showing strText, which is blank by default, and always returns 0.
    ''' </summary>
    Public Function CreateQuickSticky(Optional ByVal strText As String = "")
        Dim frmNote As New frmSticky
        frmNote.txtStickyNote.Text = strText
        frmNote.Show()
        Return 0
    End Function
    Public Sub RestoreStickyNotes()

        ReadStickies()

    End Sub

    ''' <summary>
    ''' Writes the text of every open note, separated by form feeds; empty notes are left out.
    ''' </summary>
    Public Sub SaveStickyNotes()
        Dim strTexts As New List(Of String)
        For Each frmNote As frmSticky In Application.OpenForms.OfType(Of frmSticky)()
            If frmNote.txtStickyNote.Text <> "" Then
                strTexts.Add(frmNote.txtStickyNote.Text)
            End If
        Next
        IO.File.WriteAllText(StickyPath, String.Join(vbFormFeed, strTexts))
    End Sub

    Private Function ReadStickies()

        If IO.File.Exists(StickyPath) = False Then
            MsgBox("The settings file could not be found. This usually happens if you've accidently deleted it or the installation had failed. Attempting to recreate the file...", MsgBoxStyle.Critical, "Failed Restoring Sticky Notes!")
            ' Once reached, this handler stays active for the rest of the function, so a failure
            ' while creating or reading the file ends in the message below.
            On Error GoTo ErrorHandler
            IO.File.Create(StickyPath).Close()

        End If

        Dim stickies As New StreamReader(StickyPath)
        ' Empty pieces are dropped, so an empty file gives no notes. For example, a, FF, FF, b
        ' gives two notes, a and b.
        RestoredStickies = stickies.ReadToEnd().Split(New String() {vbFormFeed}, StringSplitOptions.RemoveEmptyEntries)
        intNoteNumber = RestoredStickies.Length
        For Each strSticky As String In RestoredStickies
            CreateQuickSticky(strSticky)
        Next
        stickies.Close()
        ReadStickies = 0
        Exit Function
ErrorHandler:
        MsgBox("There has been an error in creating the file. This could be the result of a lack ok permissions, hard drive space, or a bug in this program. Please contact your system administrator for help.", _
                         MsgBoxStyle.Critical, "Failed Sticky Notes Recovery")
        ReadStickies = 0
    End Function

End Module
