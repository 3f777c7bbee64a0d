' Stores text annotations placed at depths. Each clsTextItem is a hashtable-backed property bag
' whose values are read by fixed keys such as Depth, Text, Font and Color. clsTextObject owns a
' table of these items, gives each one a running numeric key when it is added, and keeps its own
' string properties and a TrackID. RenderToLabel picks the items whose Depth falls in a requested
' range, and ExportXMLTextRecords wraps each item's ExportXMLTextRecord output in a table element.
Imports System.Collections.Generic
Imports System.Text

<Serializable()> _
Public Class clsTextItem
    Implements IAggregates

    ''' <summary>
    ''' Keys are compared as Hashtable keys, so the integer 1 and the string "1" name different
    ''' entries. The Integer and String overloads of Item and Remove therefore reach separate sets
    ''' of keys.
    ''' </summary>
    Private m_TextItem As Hashtable
    Sub New()
        m_TextItem = New Hashtable(20)
    End Sub
    ''' <summary>
    ''' Hashtable.Add throws if the key already exists. Use the Item setter to add or overwrite a
    ''' key.
    ''' </summary>
    Public Sub Add(ByVal key As String, ByVal value As Object) Implements IAggregates.Add
        m_TextItem.Add(key, value)
    End Sub
    Public Sub Clear() Implements IAggregates.Clear
        m_TextItem.Clear()
    End Sub
    Default Public Property Item(ByVal key As Integer) As Object
        Get
            Return m_TextItem(key)
        End Get
        Set(ByVal Value As Object)
            m_TextItem(key) = Value
        End Set
    End Property
    Default Public Property Item(ByVal key As String) As Object
        Get
            Return m_TextItem(key)
        End Get
        Set(ByVal Value As Object)
            m_TextItem(key) = Value
        End Set
    End Property
    Public Sub Remove(ByVal key As Integer) Implements IAggregates.Remove
        m_TextItem.Remove(key)
    End Sub
    Public Sub Remove(ByVal key As String) Implements IAggregates.Remove
        m_TextItem.Remove(key)
    End Sub
    Public ReadOnly Property Count() As Integer Implements IAggregates.Count
        Get
            Return m_TextItem.Count
        End Get
    End Property

    ''' <summary>
    ''' Reads the property keys by name. A missing Font falls back to 12-point regular Arial, so
    ''' Bold, FONTSIZE, Underline and Italic are still written. Only the outer record element
    ''' carries the Root prefix, and its children sit one tab deeper than Indent.
    ''' </summary>
    Public Function ExportXMLTextRecord(ByVal Indent As String, ByVal Root As String) As String
        Dim SB As New System.Text.StringBuilder
        Dim ItemFont As Drawing.Font = CType(Me.Item("Font"), Drawing.Font)

        If ItemFont Is Nothing Then ItemFont = New Drawing.Font("Arial", 12, Drawing.FontStyle.Regular)
        SB.AppendLine(Indent & "<" & Root & "_TEXTRECORD>")
        SB.AppendLine(Indent & vbTab & "<Bold>" & ItemFont.Bold.ToString & "</Bold>")
        SB.AppendLine(Indent & vbTab & "<Color>" & CType(Me.Item("Color"), Drawing.Color).ToArgb.ToString & "</Color>")
        SB.AppendLine(Indent & vbTab & "<Depth>" & CDbl(Me.Item("Depth")).ToString & "</Depth>")
        SB.AppendLine(Indent & vbTab & "<FONTSIZE>" & ItemFont.SizeInPoints.ToString & "</FONTSIZE>")
        SB.AppendLine(Indent & vbTab & "<Underline>" & ItemFont.Underline.ToString & "</Underline>")
        SB.AppendLine(Indent & vbTab & "<Italic>" & ItemFont.Italic.ToString & "</Italic>")
        SB.AppendLine(Indent & vbTab & "<Height>" & CStr(Me.Item("Height")) & "</Height>")
        SB.AppendLine(Indent & vbTab & "<Interval>" & CStr(Me.Item("Interval")) & "</Interval>")
        ' Justify is stored as an integer and is cast to HorizontalAlignment before conversion.
        SB.AppendLine(Indent & vbTab & "<Justify>" & Me.ConvertAlignment(CType(CInt(Me.Item("Justify")), HorizontalAlignment)) & "</Justify>")
        SB.AppendLine(Indent & vbTab & "<Left>" & CDbl(Me.Item("Left")).ToString & "</Left>")
        SB.AppendLine(Indent & vbTab & "<Survey>" & CBool(Me.Item("Survey")).ToString & "</Survey>")
        SB.AppendLine(Indent & vbTab & "<Text>" & Me.ConvertItemText & "</Text>")
        SB.AppendLine(Indent & vbTab & "<Top>" & CDbl(Me.Item("Top")).ToString & "</Top>")
        SB.AppendLine(Indent & vbTab & "<Width>" & CDbl(Me.Item("Width")).ToString & "</Width>")
        SB.AppendLine(Indent & "</" & Root & "_TEXTRECORD>")

        Return SB.ToString
    End Function
    ''' <summary>
    ''' Only Right gives RIGHT. Left and every other value, Center included, give LEFT.
    ''' </summary>
    Private Function ConvertAlignment(ByVal arg As HorizontalAlignment) As String
        Select Case arg
            Case HorizontalAlignment.Left
                Return "LEFT"
            Case HorizontalAlignment.Right
                Return "RIGHT"
            Case Else
                Return "LEFT"
        End Select
    End Function
    ''' <summary>
    ''' A tab becomes the two characters \t and CRLF becomes \n. A lone CR or LF is left as it is.
    ''' Double quotes are dropped and "&amp;" becomes "and", so "A &amp; B" is written as A and B.
    ''' Angle brackets become entities.
    ''' </summary>
    Private Function ConvertItemText() As String
        Dim ReturnString As String = CStr(Me.Item("Text"))
        If ReturnString Is Nothing Then ReturnString = ""
        ReturnString = ReturnString.Replace(vbTab, "\t")
        ReturnString = ReturnString.Replace(vbCrLf, "\n")
        ReturnString = ReturnString.Replace(ControlChars.Quote, "")
        ' The ampersand is replaced before the angle brackets, so the & inside the &lt; and &gt;
        ' produced next is not itself turned into "and".
        ReturnString = ReturnString.Replace("&", "and")
        ReturnString = ReturnString.Replace("<", "&lt;")
        ReturnString = ReturnString.Replace(">", "&gt;")
        Return ReturnString
    End Function
End Class

<Serializable()> _
Public Class clsTextObject
    ''' <summary>
    ''' Items are keyed by the decimal string of m_TextItemKey, such as "1" and "2". Enumeration
    ''' follows Hashtable order, not insertion order.
    ''' </summary>
    Private m_TextItems As Hashtable
    ''' <summary>
    ''' This counter only increases, so a key is never reused after Remove, ClearText or
    ''' ReleaseResources.
    ''' </summary>
    Private m_TextItemKey As Long
    Private m_TrackID As String
    Private m_Properties As Hashtable

    Sub New()
        m_TextItems = New Hashtable(200)
        m_Properties = New Hashtable(20)
    End Sub

    ''' <summary>
    ''' A key that was never set reads as an empty string. The setter adds the key or overwrites its
    ''' value.
    ''' </summary>
    Default Public Property PropertyItem(ByVal key As String) As String
        Get
            If m_Properties.ContainsKey(key) Then
                Return m_Properties(key).ToString
            Else
                Return ""
            End If
        End Get
        Set(ByVal Value As String)
            m_Properties.Item(key) = Value
        End Set
    End Property

    Public Property TrackID() As String
        Get
            Return m_TrackID
        End Get
        Set(ByVal Value As String)
            m_TrackID = Value
        End Set
    End Property
    ''' <summary>
    ''' The new key is written into the item under "Key" as a Long and is also used, as a string,
    ''' for the table key. So the third item added gets "Key" = 3 and is found by ItemByKey("3").
    ''' </summary>
    Public Sub Add(ByVal Item As clsTextItem)
        m_TextItemKey += 1
        Item.Item("Key") = m_TextItemKey
        m_TextItems.Add(m_TextItemKey.ToString, Item)
    End Sub
    ''' <summary>
    ''' RecordIndx is zero-based. Each call copies the values into a fresh array in Hashtable
    ''' enumeration order, so an index does not follow the order of adding and can point at a
    ''' different item after the table changes.
    ''' </summary>
    Public Function ItemByIndex(ByVal RecordIndx As Integer) As clsTextItem
        If RecordIndx >= 0 And RecordIndx <= m_TextItems.Count - 1 Then
            Dim Values(m_TextItems.Count - 1) As Object
            m_TextItems.Values.CopyTo(Values, 0)
            Return CType(Values(RecordIndx), clsTextItem)
        Else
            Return Nothing
        End If
    End Function
    Public Function ItemByKey(ByVal RecordKey As String) As clsTextItem
        If m_TextItems.ContainsKey(RecordKey) Then
            Return CType(m_TextItems(RecordKey), clsTextItem)
        Else
            Return Nothing
        End If
    End Function
    Public Sub Remove(ByVal RecordKey As String)
        If m_TextItems.ContainsKey(RecordKey) Then
            m_TextItems.Remove(RecordKey)
        End If
    End Sub
    Public Sub ClearText()
        m_TextItems.Clear()
    End Sub
    ''' <summary>
    ''' Empties both tables but keeps TrackID and the key counter.
    ''' </summary>
    Public Sub ReleaseResources()
        m_TextItems.Clear()
        m_Properties.Clear()
    End Sub
    ''' <summary>
    ''' Counts the items whose Depth lies in FromDepth to ToDepth inclusive, sizes the array to that
    ''' count, then fills it in a second pass over the same enumeration. With items at depths 100,
    ''' 250 and 400, a range of 200 to 400 returns two items. When nothing matches, or FromDepth
    ''' exceeds ToDepth, the result is Nothing rather than an empty array.
    ''' </summary>
    Public Function RenderToLabel(ByVal FromDepth As Double, ByVal ToDepth As Double) As clsTextItem()
        Dim TIDie As DictionaryEntry
        Dim TextDepth As Double
        Dim TextArray() As clsTextItem
        Dim Indx As Integer = 0

        Dim tia As IDictionaryEnumerator = m_TextItems.GetEnumerator
        Do While tia.MoveNext
            TIDie = CType(tia.Current, DictionaryEntry)
            If TypeOf TIDie.Value Is clsTextItem Then
                TextDepth = CDbl(CType(TIDie.Value, clsTextItem).Item("Depth"))
                Select Case TextDepth
                    Case FromDepth To ToDepth
                        Indx += 1
                End Select
            End If
        Loop
        If Indx = 0 Then Return Nothing
        ReDim TextArray(Indx - 1)
        Indx = 0
        Dim tib As IDictionaryEnumerator = m_TextItems.GetEnumerator
        Do While tib.MoveNext
            TIDie = CType(tib.Current, DictionaryEntry)
            TextDepth = CDbl(CType(TIDie.Value, clsTextItem).Item("Depth"))
            Select Case TextDepth
                Case FromDepth To ToDepth
                    TextArray(Indx) = CType(TIDie.Value, clsTextItem)
                    Indx += 1
            End Select
        Loop
        Return TextArray
    End Function
    ''' <summary>
    ''' An empty table gives an empty string with no wrapping element. Values that are not
    ''' clsTextItem are skipped, and each record is indented one tab deeper than the table element.
    ''' </summary>
    Public Function ExportXMLTextRecords(ByVal Indent As String, ByVal Root As String) As String
        Dim SB As New System.Text.StringBuilder
        Dim CurrentTextRecord As DictionaryEntry
        Dim TextRecord As clsTextItem

        If m_TextItems.Count = 0 Then Return ""
        SB.AppendLine(Indent & "<" & Root & "_TEXTTABLE>")
        Dim tia As IDictionaryEnumerator = m_TextItems.GetEnumerator
        Do While tia.MoveNext
            CurrentTextRecord = CType(tia.Current, DictionaryEntry)
            If TypeOf CurrentTextRecord.Value Is clsTextItem Then
                TextRecord = CType(CurrentTextRecord.Value, clsTextItem)
                SB.Append(TextRecord.ExportXMLTextRecord(Indent & vbTab, Root))
            End If
        Loop
        SB.AppendLine(Indent & "</" & Root & "_TEXTTABLE>")
        Return SB.ToString
    End Function
End Class
