' Holds depth-ranged scale settings. Each clsScaleItem pairs a depth interval with a low and a
' high scale value, and clsScaleObject keeps an ordered list of these items. Callers add items,
' use ScaleAtDepth to find the one covering a depth, and use RefreshScaleRange or InitTemplate to
' stretch or reset the intervals when the overall depth range changes. ExportXMLRecord on the list
' writes one element block per item, in the order the items were added.
Imports System.Collections.Generic

<Serializable()> _
Public Class clsScaleItem
    Private m_From As Double
    Private m_To As Double
    Private m_ScaleHigh As Double
    Private m_ScaleLow As Double

    Public Property FromDepth() As Double
        Get
            FromDepth = m_From
        End Get
        Set(ByVal Value As Double)
            m_From = Value
        End Set
    End Property
    Public Property ToDepth() As Double
        Get
            ToDepth = m_To
        End Get
        Set(ByVal Value As Double)
            m_To = Value
        End Set
    End Property
    Public Property ScaleHigh() As Double
        Get
            ScaleHigh = m_ScaleHigh
        End Get
        Set(ByVal Value As Double)
            m_ScaleHigh = Value
        End Set
    End Property
    Public Property ScaleLow() As Double
        Get
            ScaleLow = m_ScaleLow
        End Get
        Set(ByVal Value As Double)
            m_ScaleLow = Value
        End Set
    End Property
    ''' <summary>
    ''' Matches within 0.05 either way, so with FromDepth 100 a depth of 100.04 counts and 100.05
    ''' does not. IsScaleEndDepth applies the same test to ToDepth.
    ''' </summary>
    Public Function IsScaleFromDepth(ByVal Depth As Double) As Boolean
        If System.Math.Abs(Depth - m_From) < 0.05 Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Function IsScaleEndDepth(ByVal Depth As Double) As Boolean
        If System.Math.Abs(Depth - m_To) < 0.05 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Element names are built from Root, so Root "LOG" gives LOG_SCALE_DATA with LOG_STARTDEPTH
    ''' and its siblings one tab deeper. Numbers are written with Double.ToString in the current
    ''' culture.
    ''' </summary>
    Public Function ExportXMLRecord(ByVal Indent As String, ByVal Root As String) As String
        Dim ReturnString As String = ""

        ReturnString &= Indent & "<" & Root & "_SCALE_DATA>" & vbCrLf
        ReturnString &= Indent & vbTab & "<" & Root & "_STARTDEPTH>" & m_From.ToString & "</" & Root & "_STARTDEPTH>" & vbCrLf
        ReturnString &= Indent & vbTab & "<" & Root & "_ENDDEPTH>" & m_To.ToString & "</" & Root & "_ENDDEPTH>" & vbCrLf
        ReturnString &= Indent & vbTab & "<" & Root & "_SCALELOW>" & m_ScaleLow.ToString & "</" & Root & "_SCALELOW>" & vbCrLf
        ReturnString &= Indent & vbTab & "<" & Root & "_SCALEHIGH>" & m_ScaleHigh.ToString & "</" & Root & "_SCALEHIGH>" & vbCrLf
        ReturnString &= Indent & "</" & Root & "_SCALE_DATA>" & vbCrLf

        Return ReturnString
    End Function
End Class

<Serializable()> _
Public Class clsScaleObject
    Implements IAggregates

    ''' <summary>
    ''' This is a VB Collection, so positions run from 1 to Count. Every member must be a
    ''' clsScaleItem, because the loops below cast each one to that type.
    ''' </summary>
    Private m_ScaleItems As New Collection
    Private m_OutputScales As Boolean
    Private m_ScaleInterval As Integer

    Public Property ScaleInterval() As Integer
        Get
            ' An unset interval of 0 reads as 100, and that default is stored back on the first
            ' read.
            If m_ScaleInterval = 0 Then m_ScaleInterval = 100
            ScaleInterval = m_ScaleInterval
        End Get
        Set(ByVal Value As Integer)
            m_ScaleInterval = Value
        End Set
    End Property
    Public Property OutputScales() As Boolean
        Get
            OutputScales = m_OutputScales
        End Get
        Set(ByVal Value As Boolean)
            m_OutputScales = Value
        End Set
    End Property
    ''' <summary>
    ''' The key is ignored and value is appended, so items keep the order they were added in.
    ''' ScaleAtDepth and the XML export both follow that order.
    ''' </summary>
    Public Sub Add(ByVal key As String, ByVal value As Object) Implements IAggregates.Add
        m_ScaleItems.Add(value)
    End Sub
    Public Sub Clear() Implements IAggregates.Clear
        m_ScaleItems.Clear()
    End Sub
    Public ReadOnly Property Count() As Integer Implements IAggregates.Count
        Get
            Count = m_ScaleItems.Count
        End Get
    End Property
    ''' <summary>
    ''' A position outside 1 to Count reads as Nothing. The setter ignores key and appends Value, as
    ''' Add does, instead of replacing the item at that position.
    ''' </summary>
    Public Property Item(ByVal key As Integer) As Object
        Get
            If key >= 1 AndAlso key <= m_ScaleItems.Count Then
                Return m_ScaleItems.Item(key)
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal Value As Object)
            m_ScaleItems.Add(Value)
        End Set
    End Property
    Public Property Item(ByVal key As String) As Object
        Get
            ' The string key becomes a position through CInt, so "2" reads the second item and a
            ' non-numeric key throws.
            If CInt(key) >= 1 AndAlso CInt(key) <= m_ScaleItems.Count Then
                Return m_ScaleItems.Item(CInt(key))
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal Value As Object)
            m_ScaleItems.Add(Value)
        End Set
    End Property
    ''' <summary>
    ''' An out-of-range position is skipped silently. A removal shifts every later item down one
    ''' position.
    ''' </summary>
    Public Sub Remove(ByVal key As Integer) Implements IAggregates.Remove
        If key >= 1 AndAlso key <= m_ScaleItems.Count Then
            m_ScaleItems.Remove(key)
        End If
    End Sub
    Public Sub Remove(ByVal key As String) Implements IAggregates.Remove
        If CInt(key) >= 1 AndAlso CInt(key) <= m_ScaleItems.Count Then
            m_ScaleItems.Remove(CInt(key))
        End If
    End Sub
    ''' <summary>
    ''' Both ends are inclusive and the first match in insertion order wins. With items 0-500 and
    ''' 500-1000, a depth of 500 returns the first item. Nothing means no item covers the depth.
    ''' </summary>
    Public Function ScaleAtDepth(ByVal Depth As Double) As clsScaleItem
        Dim CurrentScale As clsScaleItem
        For Each CurrentScale In m_ScaleItems
            If Depth >= CurrentScale.FromDepth And Depth <= CurrentScale.ToDepth Then
                Return CurrentScale
            End If
        Next CurrentScale
        Return Nothing
    End Function
    ''' <summary>
    ''' Gives every item the same interval, so afterwards ScaleAtDepth returns the first item for
    ''' any depth inside it.
    ''' </summary>
    Public Sub InitTemplate(ByVal StartDepth As Double, ByVal EndDepth As Double)
        Dim CurrentScaleItem As clsScaleItem
        For Each CurrentScaleItem In m_ScaleItems
            CurrentScaleItem.FromDepth = StartDepth
            CurrentScaleItem.ToDepth = EndDepth
        Next CurrentScaleItem
    End Sub
    ''' <summary>
    ''' The first pass finds the smallest FromDepth and the largest ToDepth. The second pass moves
    ''' only the ends lying within 0.005 of those extremes to the new limits. With items 0-500 and
    ''' 500-1000, RefreshScaleRange(100, 1200) gives 100-500 and 500-1200 and leaves the shared 500
    ''' boundary alone. An empty list changes nothing.
    ''' </summary>
    Public Sub RefreshScaleRange(ByVal NewMinDepth As Double, ByVal NewMaxDepth As Double)
        Dim CurrentScaleItem As clsScaleItem
        Dim Mind As Double = 99999
        Dim MaxD As Double = -99999
        For Each CurrentScaleItem In m_ScaleItems
            If CurrentScaleItem.FromDepth < Mind Then Mind = CurrentScaleItem.FromDepth
            If CurrentScaleItem.ToDepth > MaxD Then MaxD = CurrentScaleItem.ToDepth
        Next CurrentScaleItem
        For Each CurrentScaleItem In m_ScaleItems
            If System.Math.Abs(CurrentScaleItem.FromDepth - Mind) < 0.005 Then CurrentScaleItem.FromDepth = NewMinDepth
            If System.Math.Abs(CurrentScaleItem.ToDepth - MaxD) < 0.005 Then CurrentScaleItem.ToDepth = NewMaxDepth
        Next CurrentScaleItem
    End Sub
    Public Function ExportXMLRecord(ByVal Indent As String, ByVal Root As String) As String
        Dim ReturnString As String = ""
        Dim CurrentScale As clsScaleItem

        For Each CurrentScale In m_ScaleItems
            ReturnString &= CurrentScale.ExportXMLRecord(Indent, Root)
        Next
        Return ReturnString
    End Function
End Class
