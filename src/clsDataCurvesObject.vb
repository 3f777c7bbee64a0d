' Keeps curve objects in a Hashtable under string or integer keys behind the IAggregates
' interface, and the class is marked serializable. Looking up or removing an absent key quietly
' gives Nothing or does nothing. Add keeps Hashtable's own rules and throws on a duplicate or
' Nothing key.
Option Explicit On 

<Serializable()> Public Class clsDataCurvesObject
    Implements IAggregates

    Private m_AllCurves As Hashtable

    Public Sub New()
        MyBase.New()
        m_AllCurves = New Hashtable(10)
    End Sub

    Public Sub Add(ByVal key As String, ByVal value As Object) _
        Implements IAggregates.Add
        m_AllCurves.Add(key, value)
    End Sub
    Public Sub Clear() _
        Implements IAggregates.Clear
        m_AllCurves.Clear()
    End Sub
    Public ReadOnly Property Count() As Integer _
        Implements IAggregates.Count
        Get
            Count = m_AllCurves.Count
        End Get
    End Property
    ''' <summary>
    ''' Integer and string keys are stored as different boxed types, so key 1 and key "1" are
    ''' separate entries. The setter adds the key if it is absent and replaces its value otherwise.
    ''' </summary>
    Public Property Item(ByVal key As Integer) As Object
        Get
            If m_AllCurves.ContainsKey(key) = True Then
                Item = m_AllCurves.Item(key)
            Else : Item = Nothing
            End If
        End Get
        Set(ByVal Value As Object)
            m_AllCurves.Item(key) = Value
        End Set
    End Property
    Public Property Item(ByVal key As String) As Object
        Get
            If m_AllCurves.ContainsKey(key) = True Then
                Item = m_AllCurves.Item(key)
            Else : Item = Nothing
            End If
        End Get
        Set(ByVal Value As Object)
            m_AllCurves.Item(key) = Value
        End Set
    End Property
    Public Sub Remove(ByVal key As Integer) _
        Implements IAggregates.Remove
        If m_AllCurves.ContainsKey(key) = True Then
            m_AllCurves.Remove(key)
        End If
    End Sub
    Public Sub Remove(ByVal key As String) _
        Implements IAggregates.Remove
        If m_AllCurves.ContainsKey(key) = True Then
            m_AllCurves.Remove(key)
        End If
    End Sub

End Class
