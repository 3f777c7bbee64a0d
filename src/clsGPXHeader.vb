Imports WeltaLia.clsLithoColumnFullLength
Imports System.Drawing.Printing
Imports System.Drawing.Drawing2D
Imports WeltaLia.clsOptions

''' <summary>
''' Holds well-header fields as string pairs in a Hashtable. Its lookup members are private
''' interface implementations, so callers reach them only through IControlLookUp. Printing is
''' delegated to a settable clsTypePrintedHeader, and the fields can also be exported as XML.
''' </summary>
<Serializable()> Public Class clsGPXHeader
    Implements IControlLookUp

    Private m_HeaderFields As Hashtable
    Private m_Indent As String
    ' use a strategy pattern for the print header
    Private m_PrintHeaderType As clsTypePrintedHeader

    ''' <summary>
    ''' Must be set before Render; otherwise Render prints nothing.
    ''' </summary>
    Public WriteOnly Property PrintHeader() As clsTypePrintedHeader
        Set(ByVal Value As clsTypePrintedHeader)
            m_PrintHeaderType = Value
        End Set
    End Property

    Public Sub New()
        m_HeaderFields = New Hashtable(1000)
        m_Indent = "    "
    End Sub

    ''' <summary>
    ''' Blank keys are ignored, and an existing key has its value replaced instead of raising a
    ''' duplicate-key error.
    ''' </summary>
    Private Sub Add(ByVal key As String, ByVal Value As String) Implements IControlLookUp.Add
        If key.Trim = "" Then Exit Sub
        If m_HeaderFields.ContainsKey(key) Then
            m_HeaderFields(key) = Value
        Else
            m_HeaderFields.Add(key, Value)
        End If
    End Sub

    ''' <summary>
    ''' Returns the value trimmed, so a stored " 1 " reads as "1"; a missing key gives "".
    ''' </summary>
    Private Function Item(ByVal Key As String) As String Implements IControlLookUp.Item
        If m_HeaderFields.Contains(Key) Then
            Return m_HeaderFields.Item(Key).ToString.Trim
        Else
            Return ""
        End If
    End Function
    Private Sub Remove(ByVal Key As String) Implements IControlLookUp.Remove
        m_HeaderFields.Remove(Key)
    End Sub

    Private Sub Clear() Implements IControlLookUp.Clear
        m_HeaderFields.Clear()
    End Sub


    ''' <summary>
    ''' Passes Me to the print strategy so that it can read the fields through IControlLookUp.
    ''' </summary>
    Public Sub Render(ByVal sender As Object, ByVal e As PrintPageEventArgs, ByVal Canvas As IGraphicsObject)
        ' render the information from the header

        If Not m_PrintHeaderType Is Nothing Then
            m_PrintHeaderType.PrintHeader(sender, e, Me, Canvas)
        End If

        ' A trimmed Hdr_Done value of "1" asks the print document for another page; any other
        ' value leaves HasMorePages as it was.
        If Item("Hdr_Done") = "1" Then e.HasMorePages = True

    End Sub
    ''' <summary>
    ''' Writes one GPNET_Header_Data block per non-blank field, with tags one and two tabs deeper
    ''' than Indent. Blocks follow Hashtable enumeration order rather than insertion order, and
    ''' values are escaped but not trimmed.
    ''' </summary>
    Public Function ExportXMLRecord(ByVal Indent As String, ByVal Root As String) As String
        ' return well header as an xml string
        Dim strBldr As New System.Text.StringBuilder
        Dim itemIndent As String = Indent & vbTab
        Dim subIndent As String = itemIndent & vbTab
        Dim FieldEnumerator As IDictionaryEnumerator
        Dim HeaderItem As DictionaryEntry

        ' write opening tag
        strBldr.Append(Indent & "<GPNET_Header>" & vbCrLf)


        FieldEnumerator = m_HeaderFields.GetEnumerator
        While FieldEnumerator.MoveNext
            HeaderItem = CType(FieldEnumerator.Current, DictionaryEntry)
            If Not HeaderItem.Value.ToString.Trim = "" Then
                With strBldr
                    .Append(itemIndent & "<GPNET_Header_Data>" & vbCrLf)
                    .Append(subIndent & "<GPNET_Header_Field>" & System.Security.SecurityElement.Escape(HeaderItem.Key.ToString) & "</GPNET_Header_Field>" & vbCrLf)
                    .Append(subIndent & "<GPNET_Header_Value>" & System.Security.SecurityElement.Escape(HeaderItem.Value.ToString) & "</GPNET_Header_Value>" & vbCrLf)
                    .Append(itemIndent & "</GPNET_Header_Data>" & vbCrLf)
                End With
            End If
        End While
        strBldr.Append(Indent & "</GPNET_Header>" & vbCrLf)
        Return strBldr.ToString

    End Function

End Class
