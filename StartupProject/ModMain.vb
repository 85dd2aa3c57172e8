Imports System.Reflection
Imports Microsoft.VisualBasic
Module ModMain

    ''' <summary>
    ''' Start.Main makes the enabled tabs and runs their message loop on this thread.
    ''' </summary>
    Public Sub Main()
        Dim objStart As Start
        objStart = New Start()
        objStart.Main()
    End Sub

End Module
