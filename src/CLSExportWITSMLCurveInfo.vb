''' <summary>
''' Builds the XML element lines for one WITSML log curve record from string values that callers
''' store by CurveInfoFields value. The constructor maps each enum value to an element name in
''' m_Fields. That name becomes both the key in the m_RecordFields Collection and the tag that is
''' written. The default property CurveRecord131 writes minIndex, maxIndex and sensorOffset with a
''' uom="m" attribute. CurveRecord120 writes the same two index values as startIndex and endIndex,
''' and writes sensorOffset with no unit. Each field is one indented line, and any field whose value
''' is missing or blank is left out.
''' </summary>
Public Class clsExportWITSMLCurveInfo
    Private Const cnstMnemonic As String = "mnemonic"
    Private Const cnstClassWITSML As String = "classWitsml"
    Private Const cnstUnit As String = "unit"
    Private Const cnstMnemAlias As String = "mnemAlias"
    Private Const cnstNullValue As String = "nullValue"
    Private Const cnstMinIndex As String = "minIndex"
    Private Const cnstUOM As String = "uom="
    Private Const cnstMaxIndex As String = "maxIndex"
    Private Const cnstColumnIndex As String = "columnIndex"
    Private Const cnstCurveDesc As String = "curveDescription"
    Private Const cnstSensorOffset As String = "sensorOffset"
    Private Const cnstTraceState As String = "traceState"
    Private Const cnstTypeLogData As String = "typeLogData"
    ''' <summary>
    ''' Each value indexes m_Fields, whose entry is both the collection key and the tag name. A new
    ''' field therefore needs a constant, an enum value, a constructor line and a line in each
    ''' Assemble routine.
    ''' </summary>
    Public Enum CurveInfoFields
        cifMnemonic = 0
        cifClassWITSML = 1
        cifUnit = 2
        cifMnemAlias = 3
        cifNullValue = 4
        cifMinIndex = 5
        cifMaxIndex = 6
        cifColumnIndex = 7
        cifCurveDescription = 8
        cifSensorOffset = 9
        cifTraceState = 10
        cifTypeLogData = 11
    End Enum
    ' Place constant names in a string array for use in accessing
    ' correct element of the colletion by the index of the enum value
    Private m_Fields(12) As String

    Public ReadOnly Property CurveRecord120(ByVal indent As String) As String
        Get
            Return AssembleRecord120(indent)
        End Get
    End Property
    ''' <summary>
    ''' As the Default property, obj(indent) returns the layout that carries the uom attributes.
    ''' </summary>
    Default Public ReadOnly Property CurveRecord131(ByVal indent As String) As String
        Get
            Return AssembleRecord131(indent)
        End Get
    End Property
    ''' <summary>
    ''' The Collection is 1-based, so removing element 1 until Count reaches zero empties it
    ''' whatever its keys are.
    ''' </summary>
    Private Sub ClearFields()
        ' delete all of the fields
        Do Until m_RecordFields.Count = 0
            m_RecordFields.Remove(1)
        Loop
    End Sub
    ''' <summary>
    ''' On Error Resume Next turns removing a field that was never added into a silent no-op rather
    ''' than an ArgumentException.
    ''' </summary>
    Public Sub Remove(ByVal key As CurveInfoFields)
        ' remove an item based on an enum item
        On Error Resume Next
        m_RecordFields.Remove(m_Fields(key))
    End Sub
    ''' <summary>
    ''' Collection.Add takes the item first and the key second. A second Add for the same field
    ''' fails on the duplicate key and the error is swallowed, so the first value stays until Remove
    ''' is called.
    ''' </summary>
    Public Sub Add(ByVal key As CurveInfoFields, ByVal value As String)
        ' add an item using the enum value as the key string
        On Error Resume Next
        m_RecordFields.Add(value, m_Fields(key))
    End Sub
    Private m_RecordFields As New Collection

    Public Sub New()
        ' Initialize the fields array
        m_Fields(CurveInfoFields.cifMnemonic) = cnstMnemonic
        m_Fields(CurveInfoFields.cifClassWITSML) = cnstClassWITSML
        m_Fields(CurveInfoFields.cifUnit) = cnstUnit
        m_Fields(CurveInfoFields.cifMnemAlias) = cnstMnemAlias
        m_Fields(CurveInfoFields.cifNullValue) = cnstNullValue
        m_Fields(CurveInfoFields.cifMinIndex) = cnstMinIndex
        m_Fields(CurveInfoFields.cifMaxIndex) = cnstMaxIndex
        m_Fields(CurveInfoFields.cifColumnIndex) = cnstColumnIndex
        m_Fields(CurveInfoFields.cifCurveDescription) = cnstCurveDesc
        m_Fields(CurveInfoFields.cifSensorOffset) = cnstSensorOffset
        m_Fields(CurveInfoFields.cifTraceState) = cnstTraceState
        m_Fields(CurveInfoFields.cifTypeLogData) = cnstTypeLogData
    End Sub

    ''' <summary>
    ''' A field that was never added yields an empty string, which MakeRecord treats as absent, so
    ''' that element is left out of the record.
    ''' </summary>
    Private Function ReturnValueByKey(ByVal key As String) As String
        ' Return the value from the CurveFields collection
        If m_RecordFields.Contains(key) Then
            Dim strTmp As String = CStr(m_RecordFields(key))
            Return strTmp
        Else
            Return ""
        End If
    End Function
    ''' <summary>
    ''' OpenHeader may carry attributes, while CloseHeader must be the bare tag name. The value is
    ''' XML-escaped but not trimmed. For example, opening text minIndex uom="m" with value 1200.5
    ''' and a four-space indent gives six spaces, then &lt;minIndex
    ''' uom="m"&gt;1200.5&lt;/minIndex&gt;, then CRLF.
    ''' </summary>
    Private Function MakeRecord(ByVal OpenHeader As String, ByVal CloseHeader As String, ByVal value As String, ByVal Indent As String) As String
        ' build the output record
        If Not value.Trim = "" Then
            MakeRecord = Indent & "  <" & OpenHeader & ">" & System.Security.SecurityElement.Escape(value) & "</" & CloseHeader & ">" & vbCrLf
        Else
            MakeRecord = ""

        End If
    End Function
    ''' <summary>
    ''' Fields are written in this fixed order. On Error Resume Next lets the remaining fields still
    ''' be appended if one step fails.
    ''' </summary>
    Private Function AssembleRecord131(ByVal Indent As String) As String
        Dim strBldr As New System.Text.StringBuilder()

        On Error Resume Next
        ' assemble the output record
        strBldr.Append(MakeRecord(cnstMnemonic, cnstMnemonic, ReturnValueByKey(cnstMnemonic), Indent))
        strBldr.Append(MakeRecord(cnstClassWITSML, cnstClassWITSML, ReturnValueByKey(cnstClassWITSML), Indent))
        strBldr.Append(MakeRecord(cnstUnit, cnstUnit, ReturnValueByKey(cnstUnit), Indent))
        strBldr.Append(MakeRecord(cnstMnemAlias, cnstMnemAlias, ReturnValueByKey(cnstMnemAlias), Indent))
        strBldr.Append(MakeRecord(cnstNullValue, cnstNullValue, ReturnValueByKey(cnstNullValue), Indent))
        ' Only the opening tag gets the metre unit attribute; the closing tag keeps the bare name
        ' so the element stays well formed.
        strBldr.Append(MakeRecord(cnstMinIndex & " uom=""m""", cnstMinIndex, ReturnValueByKey(cnstMinIndex), Indent))
        strBldr.Append(MakeRecord(cnstMaxIndex & " uom=""m""", cnstMaxIndex, ReturnValueByKey(cnstMaxIndex), Indent))
        strBldr.Append(MakeRecord(cnstColumnIndex, cnstColumnIndex, ReturnValueByKey(cnstColumnIndex), Indent))
        strBldr.Append(MakeRecord(cnstCurveDesc, cnstCurveDesc, ReturnValueByKey(cnstCurveDesc), Indent))
        strBldr.Append(MakeRecord(cnstSensorOffset & " uom=""m""", cnstSensorOffset, ReturnValueByKey(cnstSensorOffset), Indent))
        strBldr.Append(MakeRecord(cnstTraceState, cnstTraceState, ReturnValueByKey(cnstTraceState), Indent))
        strBldr.Append(MakeRecord(cnstTypeLogData, cnstTypeLogData, ReturnValueByKey(cnstTypeLogData), Indent))
        Return strBldr.ToString
    End Function
    Private Function AssembleRecord120(ByVal Indent As String) As String
        Dim strBldr As New System.Text.StringBuilder()

        On Error Resume Next
        ' assemble the output record
        strBldr.Append(MakeRecord(cnstMnemonic, cnstMnemonic, ReturnValueByKey(cnstMnemonic), Indent))
        strBldr.Append(MakeRecord(cnstClassWITSML, cnstClassWITSML, ReturnValueByKey(cnstClassWITSML), Indent))
        strBldr.Append(MakeRecord(cnstUnit, cnstUnit, ReturnValueByKey(cnstUnit), Indent))
        strBldr.Append(MakeRecord(cnstMnemAlias, cnstMnemAlias, ReturnValueByKey(cnstMnemAlias), Indent))
        strBldr.Append(MakeRecord(cnstNullValue, cnstNullValue, ReturnValueByKey(cnstNullValue), Indent))
        ' Values stored under the minIndex and maxIndex keys are written in this layout as
        ' startIndex and endIndex.
        strBldr.Append(MakeRecord("startIndex", "startIndex", ReturnValueByKey(cnstMinIndex), Indent))
        strBldr.Append(MakeRecord("endIndex", "endIndex", ReturnValueByKey(cnstMaxIndex), Indent))
        strBldr.Append(MakeRecord(cnstColumnIndex, cnstColumnIndex, ReturnValueByKey(cnstColumnIndex), Indent))
        strBldr.Append(MakeRecord(cnstCurveDesc, cnstCurveDesc, ReturnValueByKey(cnstCurveDesc), Indent))
        ' Unlike the other layout, sensorOffset is written here without a unit attribute.
        strBldr.Append(MakeRecord(cnstSensorOffset, cnstSensorOffset, ReturnValueByKey(cnstSensorOffset), Indent))
        strBldr.Append(MakeRecord(cnstTraceState, cnstTraceState, ReturnValueByKey(cnstTraceState), Indent))
        strBldr.Append(MakeRecord(cnstTypeLogData, cnstTypeLogData, ReturnValueByKey(cnstTypeLogData), Indent))
        Return strBldr.ToString
    End Function
End Class
