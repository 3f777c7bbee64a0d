''' <summary>
''' Describes where one output field comes from, either a data curve or a depth string, together
''' with a source column number or mnemonic, and turns that into a label through Field. DataCurve
''' and Depth exclude each other: setting either one clears the other, so Field sees at most one
''' source. Field picks its format from three things: which source is set, whether FieldIndex is
''' zero, and whether the mnemonic is blank.
''' </summary>
Public Class clsDataCurveToField
    Private m_Data As clsDataCurve
    Private m_FieldIndex As Integer
    Private m_FieldMnemonic As String
    Private m_Depth As String

    Public Sub New()
        MyBase.New()
        ' Field calls Trim on the mnemonic, which is why it starts as an empty string rather than
        ' Nothing.
        m_FieldMnemonic = ""
        m_Depth = ""

    End Sub
    Public Property Mnemonic() As String
        Get
            Return m_FieldMnemonic
        End Get
        Set(ByVal Value As String)
            m_FieldMnemonic = Value
        End Set
    End Property
    Public Property DataCurve() As clsDataCurve
        Get
            Return m_Data
        End Get
        Set(ByVal Value As clsDataCurve)
            m_Data = Value
            m_Depth = ""
        End Set
    End Property
    Public Property FieldIndex() As Integer
        Get
            Return m_FieldIndex
        End Get
        Set(ByVal Value As Integer)
            m_FieldIndex = Value
        End Set
    End Property
    Public Property Depth() As String
        Get
            Return m_Depth
        End Get
        Set(ByVal Value As String)
            m_Data = Nothing
            m_Depth = Value
        End Set
    End Property
    Public ReadOnly Property Field() As String
        Get
            ' A Depth of Nothing compares equal to "" in Visual Basic, so it counts as unset here.
            ' Names are padded with spaces and cut to exactly 10 characters so the suffixes line
            ' up: DataName "GR", FieldIndex 3 and a blank mnemonic give "GR" plus 8 spaces, then
            ' ":from column=3".
            If m_Depth = "" And Not m_Data Is Nothing Then
                If m_FieldIndex = 0 Then
                    Return m_Data.DataName
                Else
                    If m_FieldMnemonic.Trim() = "" Then
                        Return (m_Data.DataName + Space(10)).Substring(0, 10) + ":from column=" + m_FieldIndex.ToString
                    Else
                        Return (m_Data.DataName + Space(10)).Substring(0, 10) + ":from " + m_FieldMnemonic
                    End If
                End If
            ElseIf m_Depth <> "" Then
                If m_FieldIndex = 0 Then
                    Return m_Depth
                Else
                    If m_FieldMnemonic.Trim() = "" Then
                        Return (m_Depth + Space(10)).Substring(0, 10) + ":from column=" + m_FieldIndex.ToString
                    Else
                        Return (m_Depth + Space(10)).Substring(0, 10) + ":from " + m_FieldMnemonic
                    End If
                End If
            Else
                ' With neither a curve nor a depth set, the mnemonic alone describes the field,
                ' and a blank mnemonic yields "N/A".
                If m_FieldMnemonic.Trim() = "" Then
                    Return "N/A"
                Else
                    If FieldIndex = 0 Then
                        Return m_FieldMnemonic
                    Else
                        Return (m_FieldMnemonic + Space(10)).Substring(0, 10) + ":in column " + m_FieldIndex.ToString
                    End If
                End If
            End If
        End Get
    End Property
End Class
