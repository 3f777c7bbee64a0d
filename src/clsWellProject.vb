' Keeps a project's objects in a Hashtable keyed by string or integer, exposed through IAggregates
' and two default indexers. Add and both setters insert or replace, both getters return Nothing
' for an absent key, and both Remove overloads ignore an absent key, so a missing or duplicate key
' never throws here.
Imports System.Collections

<Serializable()> _
Public Class clsWellProject

    Implements IAggregates

    Private m_WellObjects As Hashtable

    Public Sub New()
        ' 10 is only the starting capacity, and the table grows as more entries are added.
        m_WellObjects = New Hashtable(10)

    End Sub

    Public Sub Add(ByVal key As String, ByVal value As Object) Implements IAggregates.Add

        ' Hashtable.Add throws on a duplicate key, so an existing key is overwritten through the
        ' indexer instead.
        If Not m_WellObjects.ContainsKey(key) Then
            m_WellObjects.Add(key, value)
        Else
            m_WellObjects(key) = value
        End If

    End Sub

    Public Sub Clear() Implements IAggregates.Clear
        m_WellObjects.Clear()
    End Sub

    Public ReadOnly Property Count() As Integer Implements IAggregates.Count
        Get
            Return m_WellObjects.Count
        End Get
    End Property

    ''' <summary>
    ''' Keys are stored as Objects, so integer 1 and string "1" are separate entries, and integer
    ''' keys can only enter through this setter because Add takes a String.
    ''' </summary>
    Default Public Property Item(ByVal key As Integer) As Object
        Get
            If m_WellObjects.Contains(key) Then
                Return m_WellObjects(key)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Object)
            m_WellObjects(key) = value
        End Set
    End Property

    Default Public Property Item(ByVal key As String) As Object
        Get
            If m_WellObjects.Contains(key) Then
                Return m_WellObjects(key)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Object)
            m_WellObjects(key) = value
        End Set
    End Property

    Public Sub Remove(ByVal key As Integer) Implements IAggregates.Remove
        If m_WellObjects.Contains(key) Then
            m_WellObjects.Remove(key)
        End If
    End Sub

    Public Sub Remove(ByVal key As String) Implements IAggregates.Remove
        If m_WellObjects.Contains(key) Then
            m_WellObjects.Remove(key)
        End If
    End Sub

    Public Sub InitWell(ByVal StartDepth As Double, ByVal StopDepth As Double)

    End Sub

    Public Sub InsertAtTop(ByVal NewStartDepth As Double, ByVal inc As Double)

    End Sub

    Public Sub AppendToBottom(ByVal NewEndDepth As Double, ByVal inc As Double)

    End Sub
End Class
