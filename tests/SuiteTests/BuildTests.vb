Imports System.Reflection
Imports DesktopContactsBaseForms

Public Class BuildTests
    <Fact>
    Public Sub OutputHoldsEachAssemblyUnderTheNameTheCodeLoads()
        ' Each name is looked up beside the test assembly, so the build must place every listed
        ' executable, library and native library in the output folder under exactly these file
        ' names, spaces included.
        For Each strName As String In {"Sticky Notes.NET.exe", "Startup Project.exe", "Desktop Notes.dll", "Desktop Contacts.dll", "DesktopContactsBaseForms.dll", "RichTextBoxExtended.dll", "libuser32.so"}
            Assert.True(IO.File.Exists(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, strName)), strName)
        Next
    End Sub

    <Fact>
    Public Sub StartsWayOfLoadingDesktopNotesCreatesTheNotesTab()
        ' The tab type is created by its full name through reflection rather than a compile-time
        ' reference.
        Dim objTab As Object = [Assembly].LoadFrom("Desktop Notes.dll").CreateInstance("Desktop_Notes.frmTabNotes")
        Assert.IsAssignableFrom(Of TabForm)(objTab)
        Assert.Equal("Desktop_Notes.frmTabNotes", objTab.GetType().FullName)
    End Sub
End Class
