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

    ''' <summary>
    ''' PBKDF2 turns the password alone, with the salt, into a 256-bit AES key.
    ''' </summary>
    Private Function GenerateKey(ByVal pass As String, ByVal salt() As Byte) As Byte()
        Using kdf As New Security.Cryptography.Rfc2898DeriveBytes(pass, salt, 100000, Security.Cryptography.HashAlgorithmName.SHA256)
            Return kdf.GetBytes(32)
        End Using
    End Function

    ''' <summary>
    ''' AES with a key from the password and a new random salt and IV, which lead the ciphertext in
    ''' the Base64 result so that the password can decrypt it.
    ''' </summary>
    Private Function EncryptIt(ByVal events As String, ByVal pass As String) As String
        Dim bSalt(15) As Byte
        Dim bEvent() As Byte = Text.Encoding.UTF8.GetBytes(events)
        Using rng As New Security.Cryptography.RNGCryptoServiceProvider(), aesEvent As Security.Cryptography.Aes = Security.Cryptography.Aes.Create()
            rng.GetBytes(bSalt)
            aesEvent.Key = GenerateKey(pass, bSalt)
            Return Convert.ToBase64String(bSalt.Concat(aesEvent.IV).Concat(aesEvent.CreateEncryptor().TransformFinalBlock(bEvent, 0, bEvent.Length)).ToArray())
        End Using
    End Function

End Module
