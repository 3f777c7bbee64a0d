''' <summary>
''' Stores the state for one undo entry as a plain property bag: a current parent and child object,
''' their previous counterparts, a depth, an action label and a clsTrackObject. It has no logic of
''' its own, so whatever creates an entry fills these properties, and whatever applies it reads them
''' back, and both sides must agree on what each Action value means.
''' </summary>
Public Class clsUndo

    ''' <summary>
    ''' Typed as Object so any kind of element can be stored, and readers must cast back to the type
    ''' that was put in.
    ''' </summary>
    Private m_ChildObject As Object
    Private m_ParentObject As Object

    Private m_PrevChildObject As Object
    Private m_PrevParentObject As Object

    Private m_Depth As Double

    Private m_Action As String

    Private m_AllTracks As clsTrackObject

    Public Property AllTracks() As clsTrackObject
        Get
            Return m_AllTracks
        End Get
        Set(ByVal value As clsTrackObject)
            m_AllTracks = value
        End Set
    End Property

    Public Property PrevParentObject() As Object
        Get
            Return m_PrevParentObject
        End Get
        Set(ByVal value As Object)
            m_PrevParentObject = value
        End Set
    End Property

    Public Property PrevChildObject() As Object
        Get
            Return m_PrevChildObject
        End Get
        Set(ByVal value As Object)
            m_PrevChildObject = value
        End Set
    End Property

    Public Property ChildObject() As Object
        Get
            Return m_ChildObject
        End Get
        Set(ByVal value As Object)
            m_ChildObject = value
        End Set
    End Property

    Public Property ParentObject() As Object
        Get
            Return m_ParentObject
        End Get
        Set(ByVal value As Object)
            m_ParentObject = value
        End Set
    End Property

    Public Property Depth() As Double
        Get
            Return m_Depth
        End Get
        Set(ByVal value As Double)
            m_Depth = value
        End Set
    End Property

    Public Property Action() As String
        Get
            Return m_Action
        End Get
        Set(ByVal Value As String)
            m_Action = Value
        End Set
    End Property
End Class
