Module AgendaToolbox
    Dim strpass As String
    Dim strevent As String
    Dim encevent As String
    Dim passhash As String = ""
    Dim eventhash As String = ""
    Dim preeventhash As String = ""
    Dim NewAddEvent As New frmAddAgenda()
    Function CreateAgendaForm()
        Dim NewAgenda As New frmAgenda()
        NewAgenda.Opacity = 0
        NewAgenda.Show()
        NewAgenda.Visible = False
        NewAgenda.Opacity = 1
        Return 0
    End Function
    Function CreateAddEventForm()
        NewAddEvent.Show()
        Return 0
    End Function

    Sub DoEncryption()
        MsgBox("Please wait during the encryption process. The longer the description and password the longer it takes to encrypt but the more secure the data is. Also be sure to memorize your password as it is not recoverable.", vbInformation, "Encrypting Event Description")
        eventhash = EncryptIt(NewAddEvent.txtEvent.Text, NewAddEvent.txtPassword.Text)
        NewAddEvent.txtEvent.Text = "Encrypted event looks like this -> " & eventhash
    End Sub

    Private Function GenerateKey(ByVal events As String, _
        ByVal pass As String) As String
        Dim sTemp As String
        Dim sKey As String
        Dim iSeed As Integer
        Dim iTemp As Integer
        Dim iKey As Integer
        Dim iTotal As Integer
        Dim i As Integer
        Dim iL As Integer

        sTemp = events + pass

        iL = -255 'negative causes greater change in key
        sTemp = sTemp
        iSeed = Len(sTemp) * 9999 'estimate of reasonable seed

        For i = 1 To Len(sTemp)
            sKey = Mid$(sTemp, i, 1)
            iTemp = iTemp + Asc(sKey)
        Next

        For i = 1 To Len(sTemp)
            Do
                iSeed = iSeed + 1
            Loop Until IsPrime(iSeed) 'must use prime number as seed
        Next

        For i = 1 To Len(sTemp)
            sKey = Mid$(sTemp, i, 1) 'sequential key digit
            iKey = CInt((Asc(sKey) * iL) / i + _
                        (Asc(sKey) + 1) + _
                        (iTemp Mod iSeed))
            If iKey < 0 Then iKey = iKey * -1
            iTotal = iTotal + iKey
            iL = Asc(sKey) + i
        Next

        Return CStr(iTotal)
    End Function

    Private Function IsPrime(ByVal lValue As Long) As Boolean
        Dim i As Long
        Dim lMod As Long
        Dim lCount As Long
        lValue = Math.Abs(lValue)

        If lValue Mod 2 <> 0 Then
            For i = 1 To lValue
                lMod = lValue Mod i
                If lMod Then
                    lCount = lCount + 1
                End If
            Next

            IsPrime = (lCount = lValue - 2)
        End If
    End Function

    Private Function EncryptIt(ByVal events As String, ByVal pass As String) As String
        Dim iKey As Integer
        Dim i As Integer
        Dim sTemp As String
        Dim sKey As String
        Dim iRange As Integer

        EncryptIt = ""

        sKey = GenerateKey(events, pass)

        iRange = Len(sKey + events) * 9999

        Do
            iRange = iRange + 1
        Loop Until IsPrime(iRange)

        For i = 1 To Len(events)
            sTemp = Mid$(events, i, 1)
            iKey = (Asc(sTemp) + sKey + i + Len(events) + Len(sKey) + iKey)

            EncryptIt = EncryptIt + CStr(iKey)

        Next
    End Function

End Module
