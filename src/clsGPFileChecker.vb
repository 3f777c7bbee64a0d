Imports System.Text.RegularExpressions
Imports System.Reflection
''' <summary>
''' Resolves each type named in a serialized stream during deserialization. It rejects the stream
''' while no assembly name has contained "WeltaLia", matched case-insensitively.
''' </summary>
Public NotInheritable Class clsGPFileChecker
    Inherits Runtime.Serialization.SerializationBinder
    ''' <summary>
    ''' After one assembly name matches the label, later names without it are accepted by this
    ''' binder instance.
    ''' </summary>
    Private Checked As Boolean = False
    Public Overrides Function [BindToType](ByVal assemblyName As String, ByVal typeName As String) As Type
        Dim exeAssembly As String = Reflection.Assembly.GetExecutingAssembly.FullName
        Dim mycollection As MatchCollection
        Dim pattern As String
        Dim objectType As Type = Nothing

        ' Get recent version  ineternal gp file version number
        pattern = "(?i)version[^,]*"
        mycollection = Regex.Matches(assemblyName, pattern)
        Dim assemblyNameLabel As String = "(?i)WeltaLia"
        ' A Static local lives as long as the binder instance, and only the first version text
        ' found is kept.
        Static strCurrentVersion As String = ""
        If mycollection.Count > 0 And strCurrentVersion = "" Then
            strCurrentVersion = mycollection.Item(0).Value.ToString
        End If
        ' check if the assembly is from GP (else error)
        mycollection = Regex.Matches(assemblyName, assemblyNameLabel)
        ' no match at all
        If mycollection.Count = 0 And Checked = False Then
            Throw New Exception("Expected a WeltaLia  file")
        End If
        ' once checked its ok
        If mycollection.Count > 0 Then Checked = True

        ' Type.GetType returns Nothing when the assembly-qualified name cannot be resolved. That
        ' case is reported as a file from a newer version, quoting the stored version text.
        objectType = Type.GetType(String.Format("{0}, {1}", _
        typeName, assemblyName))
        If objectType Is Nothing Then
            Throw New Exception("Wrong or newer file version, please upgrade your GP program" & vbCrLf & "expecting WeltaLia  " & strCurrentVersion & " or later")
        Else
            Return objectType
        End If

    End Function

End Class
