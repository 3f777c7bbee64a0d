Imports System.Text.RegularExpressions

''' <summary>
''' File>Expand sample descriptions: the labels of the chosen text track in depth order, each
''' shorthand that GP.dic holds replaced by its longhand. Save writes them to OutputFile and
''' a copy beside SaveCopy.
''' </summary>
Public Class frmDictionaryEntry
    Private m_OutputFile As String
    Private m_SaveCopy As String

    Public WriteOnly Property OutputFile() As String
        Set(ByVal value As String)
            m_OutputFile = value
        End Set
    End Property

    Public WriteOnly Property SaveCopy() As String
        Set(ByVal value As String)
            m_SaveCopy = value
        End Set
    End Property

    Public WriteOnly Property Track() As clsTrackItem
        Set(ByVal value As clsTrackItem)
            txtDescriptions.Text = ExpandDescriptions(value, ReadDictionary())
        End Set
    End Property

    ''' <summary>
    ''' GP.dic beside the exe, one "shorthand,longhand" entry a line as frmDictionary writes it;
    ''' the first entry of a shorthand wins.
    ''' </summary>
    Private Function ReadDictionary() As Dictionary(Of String, String)
        Dim Entries As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)
        Dim FileName As String = My.Application.Info.DirectoryPath & "\GP.dic"
        Dim Fields() As String

        If Not My.Computer.FileSystem.FileExists(FileName) Then Return Entries
        For Each Line As String In IO.File.ReadAllLines(FileName)
            Fields = Line.Split(","c)
            If Fields.Length = 2 AndAlso Not Entries.ContainsKey(Fields(0).Trim) Then Entries.Add(Fields(0).Trim, Fields(1).Trim)
        Next
        Return Entries
    End Function

    ''' <summary>
    ''' One line a label: its depth, then its interval and text as the plot shows them, with every
    ''' shorthand of the dictionary that stands there as whole words expanded, whatever its case,
    ''' the longer shorthand first.
    ''' </summary>
    Public Function ExpandDescriptions(ByVal TextTrack As clsTrackItem, ByVal Entries As Dictionary(Of String, String)) As String
        Dim Result As New System.Text.StringBuilder
        Dim TextObject As clsTextObject = CType(TextTrack.Item("objText"), clsTextObject)
        Dim Labels() As clsTextItem
        Dim Description As String
        Dim Shorthands As String = "\b(" & String.Join("|", Entries.Keys.OrderByDescending(Function(Key) Key.Length).Select(Function(Key) Regex.Escape(Key))) & ")\b"

        If TextObject Is Nothing Then Return ""
        Labels = TextObject.RenderToLabel(0, 99999)
        If Labels Is Nothing Then Return ""
        Array.Sort(Labels, Function(a As clsTextItem, b As clsTextItem) CDbl(a("Depth")).CompareTo(CDbl(b("Depth"))))
        For Each Label As clsTextItem In Labels
            Description = LTrim(CStr(Label("Interval")) & " ") & CStr(Label("Text"))
            If Entries.Count > 0 Then Description = Regex.Replace(Description, Shorthands, Function(Found As Match) Entries(Found.Value), RegexOptions.IgnoreCase)
            Result.AppendLine(Format(CDbl(Label("Depth")), "####0.00") & vbTab & Description.Replace(vbCrLf, " "))
        Next
        Return Result.ToString
    End Function

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            My.Computer.FileSystem.WriteAllText(m_OutputFile, txtDescriptions.Text, False)
            If m_SaveCopy <> "" Then My.Computer.FileSystem.WriteAllText(IO.Path.ChangeExtension(m_SaveCopy, ".txt"), txtDescriptions.Text, False)
        Catch ex As Exception
            ErrorEvent(ex)
        End Try
        Hide()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Hide()
    End Sub

End Class
