''' <summary>
''' A serialisable property bag over a Hashtable keyed by string or integer. Add throws when the key
''' already exists, while the Item setters add or replace. The getters return Nothing for a missing
''' key. ExportXMLRecord writes a fixed set of thirteen named entries as an XML fragment, and each
''' entry goes through XMLFieldValue as a field-name and value pair inside an element named after
''' Root.
''' </summary>
<Serializable()> Public Class clsAttributes
    Implements IAggregates
    Private m_Properties As New Hashtable(20)

    Public Sub Add(ByVal key As String, ByVal value As Object) Implements IAggregates.Add
        m_Properties.Add(key, value)
    End Sub

    Public Sub Clear() Implements IAggregates.Clear
        m_Properties.Clear()
    End Sub

    Public ReadOnly Property Count() As Integer Implements IAggregates.Count
        Get
            Return m_Properties.Count
        End Get
    End Property

    ''' <summary>
    ''' Integer and string keys are separate, so the integer 1 and the string "1" name different
    ''' entries.
    ''' </summary>
    Default Public Property Item(ByVal key As Integer) As Object
        Get
            If m_Properties.ContainsKey(key) Then
                Return m_Properties(key)
            End If
            Return Nothing
        End Get
        Set(ByVal value As Object)
            m_Properties(key) = value
        End Set
    End Property

    Default Public Property Item(ByVal key As String) As Object
        Get
            If m_Properties.ContainsKey(key) Then
                Return m_Properties(key)
            End If
            Return Nothing
        End Get
        Set(ByVal value As Object)
            m_Properties(key) = value
        End Set
    End Property

    Public Sub Remove(ByVal key As Integer) Implements IAggregates.Remove
        If m_Properties.ContainsKey(key) Then
            m_Properties.Remove(key)
        End If
    End Sub

    Public Sub Remove(ByVal key As String) Implements IAggregates.Remove
        If m_Properties.ContainsKey(key) Then
            m_Properties.Remove(key)
        End If
    End Sub

    Private Sub ReleaseResources()
        m_Properties.Clear()
    End Sub

    ''' <summary>
    ''' Entries are read with the Hashtable indexer, so a missing Boolean or Integer entry is
    ''' written as False or 0 rather than failing. With Root set to CURVE, the fragment opens with a
    ''' CURVE_ATTRIBUTES element, and each field is nested one tab deeper.
    ''' </summary>
    Public Function ExportXMLRecord(ByVal Indent As String, ByVal Root As String) As String
        Dim retVal As String = ""
        Dim NewIndent As String = Indent & vbTab
        retVal &= Indent & "<" & Root & "_ATTRIBUTES>" & vbCrLf

        With m_Properties
            Dim tmpBoolean As Boolean
            Dim tmpInteger As Integer
            Dim tmpString As String
            Dim tmpColor As Color

            tmpBoolean = CType(.Item("Scaling"), Boolean)
            retVal &= XMLFieldValue(NewIndent, Root, "Scaling", tmpBoolean.ToString)
            tmpBoolean = CType(.Item("PlotThisCurve"), Boolean)
            retVal &= XMLFieldValue(NewIndent, Root, "PlotThisCurve", tmpBoolean.ToString)
            tmpBoolean = CType(.Item("PlotAnnotation"), Boolean)
            retVal &= XMLFieldValue(NewIndent, Root, "PlotAnnotation", tmpBoolean.ToString)
            tmpBoolean = CType(.Item("Wrap"), Boolean)
            retVal &= XMLFieldValue(NewIndent, Root, "Wrap", tmpBoolean.ToString)

            tmpString = CType(.Item("Label"), String)
            ' Label and Unit are free text, so their XML special characters are escaped here.
            ' XMLFieldValue inserts Value exactly as given.
            retVal &= XMLFieldValue(NewIndent, Root, "Label", System.Security.SecurityElement.Escape(tmpString))
            tmpString = CType(.Item("Unit"), String)
            retVal &= XMLFieldValue(NewIndent, Root, "Unit", System.Security.SecurityElement.Escape(tmpString))

            tmpInteger = CType(.Item("PlotType"), Integer)
            retVal &= XMLFieldValue(NewIndent, Root, "PlotType", tmpInteger.ToString)
            tmpInteger = CType(.Item("LineStyle"), Integer)
            retVal &= XMLFieldValue(NewIndent, Root, "LineStyle", tmpInteger.ToString)
            tmpInteger = CType(.Item("HatchStyle"), Integer)
            retVal &= XMLFieldValue(NewIndent, Root, "HatchStyle", tmpInteger.ToString)
            tmpInteger = CType(.Item("PlotFreq"), Integer)
            retVal &= XMLFieldValue(NewIndent, Root, "PlotFreq", tmpInteger.ToString)

            tmpColor = CType(.Item("Color"), Color)
            ' The colour is stored as its ARGB integer, so opaque red is written as -65536.
            retVal &= XMLFieldValue(NewIndent, Root, "Color", tmpColor.ToArgb.ToString)
            tmpInteger = CType(.Item("PlotWhich"), Integer)
            retVal &= XMLFieldValue(NewIndent, Root, "PlotWhich", tmpInteger.ToString)
            tmpInteger = CType(.Item("LineWidth"), Integer)
            retVal &= XMLFieldValue(NewIndent, Root, "LineWidth", tmpInteger.ToString)
        End With
        retVal &= Indent & "</" & Root & "_ATTRIBUTES>" & vbCrLf
        Return retVal
    End Function

    ''' <summary>
    ''' Returns four lines. For example, with Root CURVE, Field Wrap and Value False, it returns a
    ''' CURVE_ATTR_DATA element. That element wraps a CURVE_ATTR_FIELD element holding Wrap and a
    ''' CURVE_ATTR_VALUE element holding False, and this inner pair is indented one tab deeper than
    ''' Indent.
    ''' </summary>
    Private Function XMLFieldValue(ByVal Indent As String, ByVal Root As String, ByVal Field As String, ByVal Value As String) As String
        Dim retVal As String = ""

        retVal &= Indent & "<" & Root & "_ATTR_DATA>" & vbCrLf
        retVal &= Indent & vbTab & "<" & Root & "_ATTR_FIELD>" & Field & "</" & Root & "_ATTR_FIELD>" & vbCrLf
        retVal &= Indent & vbTab & "<" & Root & "_ATTR_VALUE>" & Value & "</" & Root & "_ATTR_VALUE>" & vbCrLf
        retVal &= Indent & "</" & Root & "_ATTR_DATA>" & vbCrLf

        Return retVal
    End Function
End Class
