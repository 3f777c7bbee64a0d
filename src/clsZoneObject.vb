' Keeps an ordered list of clsZoneItem zones together with their fill settings, a solid color or a
' named lithology, and whether they are plotted. Zones are added through the write-only AddZone,
' removed by DeleteZone or Clear, shown in a ListBox by FillListBox, and looked up by depth with
' RetrieveZoneItemByDepth.
Imports System.Collections
Imports System.Windows.Forms

<Serializable()> _
Public Class clsZoneObject

    Private m_ZoneItems As New ArrayList
    Private m_OptLitho As Boolean
    Private m_OptSolid As Boolean
    Private m_Litho As String
    Private m_color As Color
    Private m_PlotZones As Integer

    ''' <summary>
    ''' m_PlotZones has three states: 0, its value before any set, reads True, and the setter stores
    ''' 2 for True and 1 for False; any other value falls out of the Select and the getter returns
    ''' False.
    ''' </summary>
    Public Property PlotZones() As Boolean
        Get
            Select Case m_PlotZones
                Case 0
                    Return True
                Case 1
                    Return False
                Case 2
                    Return True
                Case Else

            End Select

        End Get
        Set(ByVal Value As Boolean)
            If Value Then
                m_PlotZones = 2
            Else
                m_PlotZones = 1
            End If
        End Set
    End Property

    Public Property FillColor() As Color
        Get
            Return m_color
        End Get
        Set(ByVal Value As Color)
            m_color = Value
        End Set
    End Property

    Public Property FillLithology() As String
        Get
            Return m_Litho
        End Get
        Set(ByVal Value As String)
            m_Litho = Value
        End Set
    End Property

    Public Property FillSolid() As Boolean
        Get
            Return m_OptSolid
        End Get
        Set(ByVal Value As Boolean)
            m_OptSolid = Value
        End Set
    End Property

    Public Property FillLitho() As Boolean
        Get
            Return m_OptLitho
        End Get
        Set(ByVal Value As Boolean)
            m_OptLitho = Value
        End Set
    End Property

    Public WriteOnly Property AddZone() As clsZoneItem
        Set(ByVal Value As clsZoneItem)
            m_ZoneItems.Add(Value)
        End Set
    End Property

    Public Sub DeleteZone(ByRef arg As clsZoneItem)

        ' ArrayList.Remove drops the first element equal to arg, which is by reference because
        ' clsZoneItem does not override Equals, and it does nothing if arg is absent.
        m_ZoneItems.Remove(arg)

    End Sub

    Public Sub Clear()

        m_ZoneItems.Clear()

    End Sub

    Public Sub FillListBox(ByRef lstList As ListBox)

        lstList.Items.Clear()
        lstList.DisplayMember = "ToString"

        For Each Item As clsZoneItem In m_ZoneItems

            lstList.Items.Add(Item)

        Next

    End Sub

    Public Function RetrieveZoneItemByDepth(ByVal Depth As Double) As clsZoneItem

        ' Scans in insertion order and returns the first match, so where zones overlap or share a
        ' boundary depth the earlier-added zone wins; Nothing means no zone covers Depth.
        For Each Item As clsZoneItem In m_ZoneItems
            If Item.IsInDepthRange(Depth) = True Then
                Return Item
            End If
        Next

        Return Nothing

    End Function

End Class
