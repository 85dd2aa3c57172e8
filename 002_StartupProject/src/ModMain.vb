Imports System.Reflection
Imports Microsoft.VisualBasic
Module ModMain

    ''' <summary>
    ''' Start.Main returns as soon as the panel threads are started.
    ''' </summary>
    Public Sub Main()
        Dim strApp As Start
        strApp = New Start()
        strApp.Main()
    End Sub

End Module
