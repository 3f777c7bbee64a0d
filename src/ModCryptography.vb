''' <summary>
''' Turns a password into Rijndael encryptor and decryptor transforms for wellfile data. Both
''' functions build the key the same way: they hash the password with MD5 into a hex string and take
''' that string's UTF-8 bytes. Both also use the one fixed IV, so the same password yields matching
''' encrypt and decrypt transforms.
''' </summary>
Module ModCryptography

    'Encryption at wellfile level


    Private IV() As Byte = {&H32, &HC7, &HA, &H9F, &H84, &H37, &HEC, &HBD, &H33, &HF3, _
       &HF4, &H5B, &H11, &H88, &H27, &HE6}

    Public Function GetEncryptTransform(ByVal Password As String) As System.Security.Cryptography.ICryptoTransform

        Dim key1 As String
        key1 = GetHash(Password)

        Dim Key() As Byte
        Key = System.Text.Encoding.UTF8.GetBytes(key1)

        Dim rm As New System.Security.Cryptography.RijndaelManaged()

        GetEncryptTransform = rm.CreateEncryptor(Key, IV)

    End Function
    Public Function GetDecryptTransform(ByVal Password As String) As System.Security.Cryptography.ICryptoTransform

        Dim key1 As String
        key1 = GetHash(Password)

        Dim Key() As Byte
        Key = System.Text.Encoding.UTF8.GetBytes(key1)

        Dim rm As New System.Security.Cryptography.RijndaelManaged()

        GetDecryptTransform = rm.CreateDecryptor(Key, IV)

    End Function

    Private Function GetHash(ByVal PlainText As String) As String
        Try
            Dim Key() As Byte
            Key = System.Text.Encoding.UTF8.GetBytes(PlainText)
            Dim md5 As System.Security.Cryptography.MD5CryptoServiceProvider = New System.Security.Cryptography.MD5CryptoServiceProvider
            Dim HashBytes() As Byte = md5.ComputeHash(Key)
            Dim HashString As String
            ' The 16 hash bytes become 47 characters as hex pairs split by hyphens. Removing the
            ' hyphens leaves 32 hex characters, which as UTF-8 are 32 bytes, a 256-bit key.
            HashString = System.BitConverter.ToString(HashBytes)
            HashString = Replace(HashString, "-", "")

            Return HashString

        Catch ex As Exception
            Return ""
        End Try
    End Function
End Module
