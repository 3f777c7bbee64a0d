''' <summary>
''' Stores selected objects in a Hashtable under string or integer keys. The keys are boxed, so the
''' integer 1 and the string "1" are separate entries. Add silently ignores a null key or value, and
''' it replaces an existing entry rather than failing. The Item getters return Nothing for unknown
''' keys, while the setters add or replace and, unlike Add, accept Nothing as a value. Remove does
''' nothing when the key is missing.
''' </summary>
Public Class clsAllSelectedItems
    Implements IAggregates

    Private m_SelectedItems As New Hashtable(50)

    Public Sub Add(ByVal key As String, ByVal value As Object) Implements IAggregates.Add
        If key Is Nothing Then Exit Sub
        If value Is Nothing Then Exit Sub
        If m_SelectedItems.Contains(key) Then
            m_SelectedItems(key) = value
        Else
            m_SelectedItems.Add(key, value)
        End If
    End Sub

    Public Sub Clear() Implements IAggregates.Clear
        m_SelectedItems.Clear()
    End Sub

    Public ReadOnly Property Count() As Integer Implements IAggregates.Count
        Get
            Return m_SelectedItems.Count
        End Get
    End Property

    Public Property Item(ByVal key As Integer) As Object
        Get
            If m_SelectedItems.ContainsKey(key) Then
                Return m_SelectedItems(key)
            End If
            Return Nothing
        End Get
        Set(ByVal value As Object)
            m_SelectedItems(key) = value
        End Set
    End Property

    Public Property Item(ByVal key As String) As Object
        Get
            If Not key Is Nothing Then
                If m_SelectedItems.ContainsKey(key) Then
                    Return m_SelectedItems(key)
                End If
            End If
            Return Nothing
        End Get
        Set(ByVal value As Object)
            m_SelectedItems(key) = value
        End Set
    End Property

    Public Sub Remove(ByVal key As Integer) Implements IAggregates.Remove
        If m_SelectedItems.ContainsKey(key) Then
            m_SelectedItems.Remove(key)
        End If
    End Sub

    Public Sub Remove(ByVal key As String) Implements IAggregates.Remove
        If m_SelectedItems.ContainsKey(key) Then
            m_SelectedItems.Remove(key)
        End If
    End Sub
End Class
