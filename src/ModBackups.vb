Imports System
Imports System.IO
Imports System.Collections
Imports System.Security.Cryptography
Imports System.Runtime.Serialization.Formatters.Binary
Module ModBackups

    Sub RetrieveBackup(ByVal BackupFilename As String, ByVal DestinationDirectory As String)
        Dim BackupData As Hashtable = Nothing
        Dim BackupEntry As DictionaryEntry
        Dim Filename As String
        Dim FileData() As Byte
        Dim sPassword As String = "BACKUP_PASSWORD_PLACEHOLDER"
        ' BackupInput has already shown a message when it returns Nothing, so the routine just
        ' stops.
        BackupData = BackupInput(BackupFilename, GetDecryptTransform(sPassword))
        If BackupData Is Nothing Then Exit Sub
        Dim x As IDictionaryEnumerator = BackupData.GetEnumerator
        While (x.MoveNext())
            BackupEntry = x.Current
            ' Keys are full source paths, so only the file name is kept. Every file lands directly
            ' in DestinationDirectory, overwriting any file of the same name.
            Filename = DestinationDirectory + "\" + My.Computer.FileSystem.GetName(CStr(BackupEntry.Key))
            FileData = CType(BackupEntry.Value, Byte())
            My.Computer.FileSystem.WriteAllBytes(Filename, FileData, False)
        End While
    End Sub

    Sub CreateBackup(ByVal BackupFilename As String, ByVal Source As String)
        Dim fileSrcFileNames As String
        Dim BackupList As New Microsoft.VisualBasic.Collection
        Dim f As String
        Dim BackupData As New Hashtable
        Dim FileData() As Byte

        Dim sPassword As String = "BACKUP_PASSWORD_PLACEHOLDER"

        ' The original directory is kept for the file scan, while Source is reused as the path of
        ' a second copy inside a Backups subfolder.
        fileSrcFileNames = Source
        If Not Source.EndsWith("\") Then Source = Source + "\"
        If Not My.Computer.FileSystem.DirectoryExists(Source + "Backups") Then My.Computer.FileSystem.CreateDirectory(Source + "Backups")
        Source = Source + "Backups\" + My.Computer.FileSystem.GetName(BackupFilename)

        'Need to get a collection of all data file names
        For Each f In My.Computer.FileSystem.GetFiles(fileSrcFileNames)
            ' Extensions are upper-cased so the filter ignores case; GetFiles lists only the top
            ' level of the directory.
            Select Case UCase(My.Computer.FileSystem.GetFileInfo(f).Extension)
                Case ".HENC", ".DOC", ".XLS", ".HZIP", ".HBIN", ".XML", ".LAS", ".LAS3", ".DAT", ".GASC"
                    BackupList.Add(f)
            End Select
        Next
        If BackupList.Count = 0 Then
            MsgBox("nothing to back up")
            Exit Sub
        End If
        BackupData.Clear()

        For Each f In BackupList
            FileData = My.Computer.FileSystem.ReadAllBytes(f)
            ' Keys are full paths, which are unique within one directory listing, so Add does not
            ' meet a duplicate.
            BackupData.Add(f, FileData)
        Next

        ' The same table is written twice, to the requested file and to the copy under Backups,
        ' each with its own encrypt transform.
        BackupOutput(BackupFilename, BackupData, GetEncryptTransform(sPassword))
        BackupOutput(Source, BackupData, GetEncryptTransform(sPassword))
        BackupData.Clear()

    End Sub

    Private Sub BackupOutput(ByVal Filename As String, ByVal Data As Hashtable, ByVal Transform As ICryptoTransform)
        ' FileMode.CreateNew throws if the file exists, so any earlier file is deleted first.
        If My.Computer.FileSystem.FileExists(Filename) Then My.Computer.FileSystem.DeleteFile(Filename)

        Dim fileStream As FileStream
        Dim cryptoStream As CryptoStream
        Dim formatter As BinaryFormatter

        fileStream = New FileStream(Filename, FileMode.CreateNew, FileAccess.Write)
        cryptoStream = New CryptoStream(fileStream, Transform, CryptoStreamMode.Write)
        formatter = New BinaryFormatter
        Try
            formatter.Serialize(cryptoStream, Data)

        Catch e As Exception
            MsgBox("Error writing backup file")
            ' On a serialization error the routine closes the file stream and returns; the message
            ' box is its only report.
            fileStream.Close()
            Exit Sub
        End Try
        ' Closing the CryptoStream first writes its final block to the file stream underneath.
        cryptoStream.Close()
        fileStream.Close()
    End Sub

    Private Function BackupInput(ByVal Filename As String, ByVal Transform As ICryptoTransform) As Hashtable
        Dim fileStream As FileStream
        Dim cryptoStream As CryptoStream
        Dim formatter As BinaryFormatter
        Dim Data As Hashtable

        ' The FileStream is opened outside the Try, so an error opening the file goes to the
        ' caller instead of showing the message.
        fileStream = New FileStream(Filename, FileMode.Open, FileAccess.Read)
        cryptoStream = New CryptoStream(fileStream, Transform, CryptoStreamMode.Read)
        formatter = New BinaryFormatter
        formatter.Binder = New clsBackupBinder
        Try
            Data = CType(formatter.Deserialize(cryptoStream), Hashtable)
        Catch e As Exception
            MsgBox("Error reading backup file")
            fileStream.Close()
            Return Nothing
        End Try
        cryptoStream.Close()
        fileStream.Close()
        Return Data
    End Function

    ' A backup holds only a Hashtable of file names and bytes: any other type in it is refused.
    Private Class clsBackupBinder
        Inherits Runtime.Serialization.SerializationBinder
        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            ' Only the full type name is compared; the assembly name is ignored. The exception
            ' surfaces from Deserialize and is caught in BackupInput.
            If typeName <> GetType(Hashtable).FullName Then Throw New Runtime.Serialization.SerializationException("Not a backup: " & typeName)
            Return GetType(Hashtable)
        End Function
    End Class
End Module
