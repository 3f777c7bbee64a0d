Imports System.Collections
Imports System.IO
Imports System.IO.Compression
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary

Module modZipFile

    ''' <summary>
    ''' Shared holder of the file items being backed up or restored; ZipDirectory fills it,
    ''' SaveAsZip serializes it, LoadFromZip replaces it, and UnzipDirectory writes it out, then
    ''' each of ZipDirectory and UnzipDirectory clears it.
    ''' </summary>
    Private AllZippedFiles As clsZipFile

    ''' <summary>
    ''' The output is a GZip stream holding one BinaryFormatter graph of AllZippedFiles, not a
    ''' standard zip archive, so only LoadFromZip can read it back.
    ''' </summary>
    Private Sub SaveAsZip(ByVal DestinationFile As String)

        '   Save all zipped file items into a compressed file

        Dim fOut As New FileStream(DestinationFile, FileMode.Create, FileAccess.Write, FileShare.None, 300000) '300K
        ' Compressed bytes pass through a 300,000-byte FileStream buffer before reaching disk.
        Dim Zipper As New GZipStream(fOut, CompressionMode.Compress)
        Dim x() As Byte
        Dim BytesRead As Integer
        Dim mStream As New MemoryStream
        Dim m_Bin As New BinaryFormatter
        Dim BufferSize As Integer

        BufferSize = 4096
        ' ReDim x(4096) gives 4097 elements, but each Read asks for at most BufferSize (4096)
        ' bytes.
        ReDim x(BufferSize)

        '   Store all info into mstream
        m_Bin.Serialize(mStream, AllZippedFiles)
        ' Serialize leaves the position at the end, so it is rewound or the first Read would
        ' return 0 and an empty stream would be written.
        mStream.Position = 0
        Do
            '   Read from mStream, and populate the zipped stream
            BytesRead = mStream.Read(x, 0, BufferSize)
            If BytesRead = 0 Then
                Exit Do
            End If
            Zipper.Write(x, 0, BytesRead)
        Loop

        mStream.Close()
        ' Zipper is closed before fOut so the final compressed block and GZip trailer are flushed
        ' into the file stream before it is released.
        Zipper.Close()
        fOut.Close()

    End Sub

    ''' <summary>
    ''' Restores AllZippedFiles from a file written by SaveAsZip; on any failure it shows a message
    ''' box and returns without raising an error to the caller.
    ''' </summary>
    Private Sub LoadFromZip(ByVal SourceFile As String)

        '   Load a ZIP file into memory
        Dim fIn As New FileStream(SourceFile, FileMode.Open, FileAccess.Read)
        ' leaveOpen is True, so fIn stays open after unzipped closes and is closed explicitly on
        ' every exit path.
        Dim unzipped As New GZipStream(fIn, CompressionMode.Decompress, True)
        Dim x() As Byte
        Dim BytesRead As Integer
        Dim mStream As New MemoryStream
        Dim m_Bin As IFormatter
        Dim BufferSize As Integer

        m_Bin = New BinaryFormatter
        BufferSize = 4096
        ReDim x(BufferSize)

        ' Decompression errors, such as a file that is not GZip data, surface during Read and are
        ' caught here before anything is deserialized.
        Try
            '   Unzip the compressed file into memory
            Do
                BytesRead = unzipped.Read(x, 0, BufferSize)
                If BytesRead = 0 Then
                    Exit Do
                End If
                mStream.Write(x, 0, BytesRead)
            Loop
        Catch ex As Exception
            fIn.Close()
            unzipped.Close()
            mStream.Close()
            MsgBox("Error opening file, not a valid ZIP file")
            Exit Sub
        End Try

        Try
            mStream.Position = 0
            ' The existing collection is emptied before it is replaced by the deserialized one.
            If Not AllZippedFiles Is Nothing Then
                AllZippedFiles.Clear()
            End If
            ' The binder is set before Deserialize so that clsGPFileChecker decides how type names
            ' in the stream are resolved.
            m_Bin.Binder = New clsGPFileChecker
            ' If Deserialize throws, AllZippedFiles keeps the emptied collection cleared just
            ' above.
            AllZippedFiles = m_Bin.Deserialize(mStream)
        Catch ex As Exception
            fIn.Close()
            unzipped.Close()
            mStream.Close()
            MsgBox(ex.Message)
            Exit Sub
        End Try

        fIn.Close()
        unzipped.Close()
        mStream.Close()

    End Sub

    ''' <summary>
    ''' Reads every file under SrcDirectory into AllZippedFiles, saves them as "&lt;folder
    ''' name&gt;_HBackup.zip" in DestDirectory, then empties the collection.
    ''' </summary>
    Private Sub ZipDirectory(ByVal SrcDirectory As String, ByVal DestDirectory As String)
        '   All files, including sub directories

        Dim m_name As String = ""
        Dim m_dir As String = ""
        Dim x As clsZipFileItem
        Dim cntr As Integer
        Dim MaxCount As Integer = 30
        ' The parent path is removed from each file's folder so stored directories start at the
        ' source folder's own name.
        Dim m_parent As String = My.Computer.FileSystem.GetParentPath(SrcDirectory)

        Dim DestFileName As String
        ' Both branches produce one separator, e.g. "D:\Bak\" or "D:\Bak" with source "C:\Data\GP"
        ' give "D:\Bak\GP_HBackup.zip".
        If DestDirectory.EndsWith("\") Then
            DestFileName = DestDirectory & My.Computer.FileSystem.GetName(SrcDirectory) & "_HBackup.zip"
        Else
            DestFileName = DestDirectory & "\" & My.Computer.FileSystem.GetName(SrcDirectory) & "_HBackup.zip"
        End If

        If AllZippedFiles Is Nothing Then AllZippedFiles = New clsZipFile
        cntr = 0
        For Each f As String In My.Computer.FileSystem.GetFiles(SrcDirectory, FileIO.SearchOption.SearchAllSubDirectories, "*.*")
            '   For ZIPs, need to save full file path, but when restored
            '   to the directory, known directory structure is assumed

            m_name = My.Computer.FileSystem.GetName(f)
            ' Example: source "C:\Data\GP", file "C:\Data\GP\HRZ\a.hrz" gives parent
            ' "C:\Data\GP\HRZ", which becomes "\GP\HRZ" after the replace and "GP\HRZ" after the
            ' leading separator is removed.
            m_dir = My.Computer.FileSystem.GetParentPath(f)
            '   Strip off the directory structure except for the last subdirectory
            m_dir = m_dir.Replace(m_parent, "")
            '   Don't save the first "parent", like "lanmaphorizons/" or "lanmaphorizons/GP/"
            '   In other words, GP_1.HRZ should be saved as "GP" and an entire directory should save as
            '   "GP/DirectoryName". When unzipped, GP backups should be "GP/HRZFiles" and "GP/GPFiles"

            '   Remove leading \
            If m_dir.StartsWith("\") Then
                ' A lone "\" is kept rather than cut to an empty string; UnzipDirectory treats
                ' both as the destination root.
                If m_dir.Length > 1 Then
                    m_dir = m_dir.Substring(1)
                End If
            End If
            ' The count rises before the check, so the 31st file aborts the whole backup: the
            ' collection is cleared and no output file is written.
            cntr += 1
            '   Return from directory structure, obviates the need for an object
            '   higher than clsZipFile

            If cntr > MaxCount Then
                MsgBox("Too many files")
                AllZippedFiles.Clear()
                Exit Sub
            End If
            x = New clsZipFileItem
            x.FileName = m_name
            x.Directory = m_dir
            x.Data = My.Computer.FileSystem.ReadAllBytes(f)
            AllZippedFiles.AddFile = x

        Next

        ' Reached only when every file was added, so the saved archive is never partial.
        SaveAsZip(DestFileName)

        AllZippedFiles.Clear()

    End Sub

    ''' <summary>
    ''' Writes every item in AllZippedFiles beneath DestDirectory, recreating stored subfolders and
    ''' overwriting existing files.
    ''' </summary>
    Private Sub UnzipDirectory(ByVal DestDirectory As String)

        Dim allfiles As Hashtable
        Dim DestFileName As String
        Dim DestPath As String

        If AllZippedFiles Is Nothing Then
            '   Nothing to unzip
            Exit Sub
        End If
        ' Hashtable enumeration order is unspecified, so files are written in no particular order.
        allfiles = AllZippedFiles.GetAllfiles
        '   Remove trailing \
        If DestDirectory.EndsWith("\") Then
            ' Only one trailing separator is removed, so paths built below contain a single "\"
            ' between parts.
            DestDirectory = DestDirectory.Remove(DestDirectory.Length - 1, 1)
        End If

        Dim x As clsZipFileItem
        Dim VariantX As DictionaryEntry
        Dim VariantY As Object
        For Each VariantY In allfiles
            VariantX = CType(VariantY, DictionaryEntry)
            x = CType(VariantX.Value, clsZipFileItem)
            DestPath = x.Directory
            If DestPath.Length > 0 AndAlso DestPath <> "\" Then
                DestFileName = DestDirectory & "\" & DestPath
            Else
                DestFileName = DestDirectory
            End If
            ' Items whose stored directory or file name would resolve outside DestDirectory, for
            ' example through "..", are skipped rather than written.
            If Not IsInsideFolder(DestDirectory, DestFileName & "\") OrElse
               Not IsInsideFolder(DestDirectory, DestFileName & "\" & x.FileName) Then
                Continue For
            End If
            If My.Computer.FileSystem.DirectoryExists(DestFileName) = False Then
                My.Computer.FileSystem.CreateDirectory(DestFileName)
            End If
            ' WriteAllBytes with append False replaces any existing file of that name.
            DestFileName = DestFileName & "\" & x.FileName
            '   Delete if it exists, end of story
            My.Computer.FileSystem.WriteAllBytes(DestFileName, x.Data, False)
        Next
        AllZippedFiles.Clear()
    End Sub

    ''' <summary>
    ''' Returns False instead of throwing when either path cannot be resolved.
    ''' </summary>
    Private Function IsInsideFolder(ByVal BaseFolder As String, ByVal Candidate As String) As Boolean
        '   True when Candidate resolves to a location within BaseFolder
        Try
            ' Appending "\" to the base makes "C:\App" not match "C:\AppOld\x", since the prefix
            ' compared is "C:\App\".
            Dim m_base As String = Path.GetFullPath(BaseFolder.TrimEnd("\"c) & "\")
            Dim m_full As String = Path.GetFullPath(Candidate)
            ' The comparison ignores case, as Windows paths do.
            Return m_full.StartsWith(m_base, StringComparison.OrdinalIgnoreCase)
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Asks for a source folder and a destination folder, each confirmed first by an OK/Cancel box;
    ''' cancelling any step ends without backing up.
    ''' </summary>
    Sub PromptToBackup()
        Dim DestDir As String = ""
        Dim fldr As New FolderBrowserDialog
        Dim rsp As DialogResult
        Dim m_MsgBoxResult As MsgBoxResult
        Dim SourceDir As String = ""

        m_MsgBoxResult = MsgBox("Select a source directory you want to backup." + vbNewLine +
          "Click 'OK' to continue", MsgBoxStyle.OkCancel)
        If m_MsgBoxResult = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        ' Both folder dialogs open at the application's own folder.
        fldr.SelectedPath = My.Application.Info.DirectoryPath
        rsp = fldr.ShowDialog
        If rsp = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        SourceDir = fldr.SelectedPath

        m_MsgBoxResult = MsgBox("Select the destination where you want the backup to go." + vbNewLine +
         "Click 'OK' to continue", MsgBoxStyle.OkCancel)
        If m_MsgBoxResult = MsgBoxResult.Cancel Then
            Exit Sub
        End If
        fldr.SelectedPath = My.Application.Info.DirectoryPath
        rsp = fldr.ShowDialog
        If rsp = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        DestDir = fldr.SelectedPath
        ZipDirectory(SourceDir, DestDir)
        MsgBox("Done")

    End Sub

    ''' <summary>
    ''' Picks a backup file and restores its contents into the application folder, overwriting
    ''' same-named files there.
    ''' </summary>
    Sub PromptToRestore()
        Dim m_FileOpen As OpenFileDialog = New OpenFileDialog
        Dim rsp As DialogResult
        Dim m_filename As String = ""

        m_FileOpen.Filter = "Zip File (*.zip)|*.zip"
        rsp = m_FileOpen.ShowDialog
        If rsp = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        m_filename = m_FileOpen.FileName
        If My.Computer.FileSystem.FileExists(m_filename) = False Then
            Exit Sub
        End If

        ' An empty file is skipped silently, with no "Done" message.
        If FileLen(m_filename) = 0 Then
            '   Empty file
            Exit Sub
        End If

        ' UnzipDirectory runs even if LoadFromZip reported an error, using whatever AllZippedFiles
        ' then holds.
        LoadFromZip(m_filename)
        '   Don't create a temp directory first
        UnzipDirectory(My.Application.Info.DirectoryPath)

        MsgBox("Done")
    End Sub

End Module


''' <summary>
''' Serializable container of file items keyed by an integer counter.
''' </summary>
<Serializable()> Public Class clsZipFile

    Private m_AllFiles As New Hashtable
    Private m_cntr As Integer = 0
    Sub New()

    End Sub
    ''' <summary>
    ''' Keys run 1, 2, 3 and so on; because m_cntr is never reset, even by Clear, keys stay unique
    ''' and Hashtable.Add never meets a duplicate key.
    ''' </summary>
    WriteOnly Property AddFile() As clsZipFileItem
        Set(ByVal Value As clsZipFileItem)
            m_cntr += 1
            m_AllFiles.Add(m_cntr, Value)
        End Set
    End Property

    ReadOnly Property GetAllfiles() As Hashtable
        Get
            Return m_AllFiles
        End Get
    End Property

    ''' <summary>
    ''' Only the items are removed; m_cntr keeps its value.
    ''' </summary>
    Sub Clear()
        m_AllFiles.Clear()
    End Sub

End Class

''' <summary>
''' One file's stored folder relative to the backup root, its name, and its full contents.
''' </summary>
<Serializable()> Public Class clsZipFileItem
    '   Local class, + the zip class

    Private m_Directory As String
    Private m_Filename As String
    Private m_Data() As Byte

    Property Directory() As String
        Get
            Return m_Directory
        End Get
        Set(ByVal Value As String)
            m_Directory = Value
        End Set
    End Property

    Property FileName() As String
        Get
            Return m_Filename
        End Get
        Set(ByVal Value As String)
            m_Filename = Value
        End Set
    End Property

    Property Data() As Byte()
        Get
            Return m_Data
        End Get
        Set(ByVal Value As Byte())
            m_Data = Value
        End Set
    End Property

End Class
