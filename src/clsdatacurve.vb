Imports System.Text

''' <summary>
''' Stores one value per depth step in a SortedList keyed by the formatted depth string. The runtime
''' type of NullData decides how the curve renders, steps, erases and exports.
''' </summary>
<Serializable()> Public Class clsDataCurve
    Implements IGUIEvents
    Private m_Data As New SortedList 'A list object stores discrete data values,
    ' the key for each is the depth within a data section. Holds the original value before scaling
    Private m_NullData As Object
    Private m_Track As clsTrackItem
    Private m_Attributes As clsAttributes
    Private m_Scales As clsScaleObject
    Private m_Scaling As ICalcFromScale
    Private m_DataName As String
    Private m_DataKey As String
    Private m_LastDepthRendered As Double
    Private m_LastY As Double
    ''' <summary>
    ''' A value of zero or less means no drag is in progress, so the next MouseMove starts fresh at
    ''' the cursor depth.
    ''' </summary>
    Private m_LastMouseDepth As Double
    Private m_Route As clsTypeRenderData
    Private m_Annotations As clsAnnotationObject

    ''' <summary>
    ''' Serialization skips this field, and binary deserialization does not run the constructor, so
    ''' after loading it stays Nothing until ClearRegions recreates it.
    ''' </summary>
    <NonSerialized()> Private m_CurveRegions As Collection

    Public Sub New()
        'Instantiate method collections
        m_CurveRegions = New Collection
    End Sub
    Public Property Annotations() As clsAnnotationObject
        Get
            Return m_Annotations
        End Get
        Set(ByVal value As clsAnnotationObject)
            m_Annotations = value
        End Set
    End Property
    Public Property LastYRendered() As Double
        Get
            Return m_LastY
        End Get
        Set(ByVal value As Double)
            m_LastY = value
        End Set
    End Property
    Public Property LastDepthRendered() As Double
        Get
            Return m_LastDepthRendered
        End Get
        Set(ByVal value As Double)
            m_LastDepthRendered = value
        End Set
    End Property
    Public Property DataKey() As String
        Get
            Return m_DataKey
        End Get
        Set(ByVal value As String)
            m_DataKey = value
        End Set
    End Property
    Public Property DataName() As String
        Get
            Return m_DataName
        End Get
        Set(ByVal value As String)
            m_DataName = value
        End Set
    End Property
    ''' <summary>
    ''' This is the default property, so curve(depth) answers whether that depth has an entry. The
    ''' depth is rounded by Key first, so 12.304 and 12.3 count as the same depth.
    ''' </summary>
    Default Public ReadOnly Property ContainsDepth(ByVal depth As Double) As Boolean
        Get
            Return m_Data.ContainsKey(Key(depth))
        End Get
    End Property
    Public Property Scales() As clsScaleObject
        Get
            Return m_Scales
        End Get
        Set(ByVal value As clsScaleObject)
            m_Scales = value
        End Set
    End Property
    Public Property CurveAttributes() As clsAttributes
        Get
            Return m_Attributes
        End Get
        Set(ByVal value As clsAttributes)
            m_Attributes = value
        End Set
    End Property
    Public Property Scaling() As ICalcFromScale
        Get
            Return m_Scaling
        End Get
        Set(ByVal value As ICalcFromScale)
            m_Scaling = value
        End Set
    End Property
    Public Property Track() As clsTrackItem
        Get
            Return m_Track
        End Get
        Set(ByVal value As clsTrackItem)
            m_Track = value
        End Set
    End Property
    'NoteData will assume only one of three values to this property
    Public Property NullData() As Object
        Get
            Return m_NullData
        End Get
        Set(ByVal value As Object)
            m_NullData = value
            ' Any type not listed leaves m_Route as Nothing, and Render then draws nothing. Values
            ' already stored are not converted.
            If TypeOf m_NullData Is Double Then
                m_Route = New clsRenderNumbers
            ElseIf TypeOf m_NullData Is clsLithoData Then
                m_Route = New clsRenderLithology
            ElseIf TypeOf m_NullData Is clsDepthData Then
                m_Route = New clsRenderDepthColumn
            ElseIf TypeOf m_NullData Is clsPercentPorosityData Then
                m_Route = New clsRenderPercentPorosity
            ElseIf TypeOf m_NullData Is clsGrainSizeData Then
                m_Route = New clsRenderGrainSize
            ElseIf TypeOf m_NullData Is clsRNDSRTSNDRData Then
                m_Route = New clsRenderRNDSRTSNDR
            Else
                m_Route = Nothing
            End If
        End Set
    End Property
    Public Sub DataFill(ByVal FromDepth As Double, ByVal ToDepth As Double, ByVal inc As Double, ByVal Value As Object)
        Dim x As Double
        Dim y As Double
        Dim depth As Double
        Dim oDepth As clsDepthData
        Dim oLi As clsLithoData
        Dim oPP As clsPercentPorosityData
        Dim oGr As clsGrainSizeData
        Dim oRSR As clsRNDSRTSNDRData

        ' Both ends are snapped down to whole steps of inc, so FromDepth 10.7 starts the fill at
        ' 10 with inc 1 and at 10.7 with inc 0.1; the 0.001 keeps 10.7 / 0.1 = 106.99... whole.
        FromDepth = Fix(FromDepth / inc + 0.001) * inc
        ToDepth = Fix(ToDepth / inc + 0.001) * inc
        ' Value must not be Nothing, because ToString is called on it. A numeric string such as
        ' "5" is stored as the Double 5.
        If IsNumeric(Value.ToString) Or TypeOf Value Is Double Then
            ' The small extra on the end keeps the last step even when repeated addition of inc
            ' drifts just past ToDepth.
            For depth = FromDepth To ToDepth + 0.01 Step inc
                m_Data(Key(depth)) = CDbl(Value)
            Next
        ElseIf TypeOf Value Is clsLithoData Then
            For depth = FromDepth To ToDepth + 0.02 Step inc
                ' Each depth gets its own new instance, so editing one depth cannot change
                ' another.
                oLi = New clsLithoData
                m_Data(Key(depth)) = oLi
            Next
        ElseIf TypeOf Value Is clsDepthData Then
            For depth = FromDepth To ToDepth + 0.02 Step inc
                oDepth = New clsDepthData
                m_Data(Key(depth)) = oDepth
            Next
        ElseIf TypeOf Value Is clsPercentPorosityData Then
            For depth = FromDepth To ToDepth + 0.02 Step inc
                oPP = New clsPercentPorosityData
                m_Data(Key(depth)) = oPP
            Next
        ElseIf TypeOf Value Is clsGrainSizeData Then
            For depth = FromDepth To ToDepth + 0.02 Step inc
                oGr = New clsGrainSizeData
                m_Data(Key(depth)) = oGr
            Next
        ElseIf TypeOf Value Is clsRNDSRTSNDRData Then
            For depth = FromDepth To ToDepth + 0.02 Step inc
                oRSR = New clsRNDSRTSNDRData
                m_Data(Key(depth)) = oRSR
            Next
        End If
        'Use this section to propagate any changes to the reference scale with the track.
        If Not m_Scales Is Nothing Then
            ' FindDepthLimits returns (Max, Min) into (x, y), and RefreshScaleRange takes them as
            ' (Min, Max). FindDepthLimits may also drop out-of-range keys from the high end.
            Call FindDepthLimits(x, y)
            Call m_Scales.RefreshScaleRange(y, x)
        End If
    End Sub
    ''' <summary>
    ''' The shift is applied one increment at a time. For a positive shift the loop runs from the
    ''' bottom up, and for a negative one from the top down, so each value is moved out before
    ''' anything is written over it. A Delta that rounds to zero moves nothing.
    ''' </summary>
    Public Sub MoveData(ByVal FromDepth As Double, ByVal ToDepth As Double, ByVal StepSize As Double, ByVal Delta As Double)
        'Moving data is derived from the data object.
        'This functionality, however, needs to be carried over to the track level since null indicators are not stored.
        Dim inc As Double
        Dim depth As Double
        Dim EndDepth As Double
        Dim tmpFromDepth As Double
        ' Needs m_Track to be set. Numeric curves step at a tenth of the track step, and all
        ' others at the full step.
        Dim Nullinc As Double = Me.GetNullObjectIncrement

        'For data movement adjust the delta to be a multiple of the object's increment.
        inc = Delta
        ' The 0.001 nudge absorbs floating-point error before truncating. With Delta 0.3 and
        ' Nullinc 0.1, 0.3/0.1 gives 2.9999999999999996, and the nudge turns it into 3, so the
        ' shift is 0.3 rather than 0.2.
        inc = Fix(inc / Nullinc + Math.Sign(inc) * 0.001) * Nullinc
        ' getting other variables to new fractional and integer base
        EndDepth = Fix(ToDepth / Nullinc + Math.Sign(ToDepth) * 0.001) * Nullinc
        tmpFromDepth = Fix(FromDepth / Nullinc + Math.Sign(FromDepth) * 0.001) * Nullinc
        'Now move the data.
        If inc > 0 Then
            'for positive delta the loop is reverse - it checks data from end position
            For depth = EndDepth To tmpFromDepth Step -Nullinc
                'adjust data within the FromDepth to tillDepth range
                'one depth increment item at a time
                MoveItems(depth + inc, depth)
            Next
        ElseIf inc < 0 Then
            'for negative delta the loop is forward - it checks data from start position
            For depth = tmpFromDepth To EndDepth Step Nullinc
                'shift data within the FromDepth to tillDepth range
                'one depth increment item at a time
                MoveItems(depth + inc, depth)
            Next
        End If
    End Sub
    ''' <summary>
    ''' Both depths must already exist as keys, otherwise nothing happens, so data never moves to a
    ''' depth the curve lacks. The destination is assigned before the source is reset to an empty
    ''' value of the same type.
    ''' </summary>
    Private Sub MoveItems(ByVal Depth1 As Double, ByVal Depth2 As Double)
        If Me.ContainsDepth(Depth1) And ContainsDepth(Depth2) Then
            m_Data.Item(Key(Depth1)) = m_Data.Item(Key(Depth2))
            m_Data.Item(Key(Depth2)) = GetNullValue(m_Data.Item(Key(Depth2)))
        End If
    End Sub
    ''' <summary>
    ''' -999.25 is the numeric null marker. ExportNumber skips values at or below -990, and
    ''' ExportNumbers skips values below -100.
    ''' </summary>
    Private Function GetNullValue(ByVal arg As Object) As Object
        ' for a given type of data the function creates an empty instance of this data type 
        ' in other words the function is resetting an instance of a class
        If TypeOf arg Is Double Then
            Return -999.25
        ElseIf TypeOf arg Is clsLithoData Then
            Return New clsLithoData
        ElseIf TypeOf arg Is clsDepthData Then
            Return New clsDepthData
        ElseIf TypeOf arg Is clsPercentPorosityData Then
            Return New clsPercentPorosityData
        ElseIf TypeOf arg Is clsGrainSizeData Then
            Return New clsGrainSizeData
        ElseIf TypeOf arg Is clsRNDSRTSNDRData Then
            Return New clsRNDSRTSNDRData
        Else
            Return -999.25
        End If
    End Function
    ''' <summary>
    ''' A StepSize of 0 is treated as 1. With a track StepSize of 0.5, numeric curves use 0.05 and
    ''' other data types use 0.5.
    ''' </summary>
    Private Function GetNullObjectIncrement() As Double
        'Will return the correct increment depending on what type of data this curve represents
        Dim StepSize As Double
        'Determine the resolution of scan. This depends also on track parameters
        StepSize = m_Track.StepSize
        If StepSize = 0 Then StepSize = 1
        If TypeOf Me.NullData Is Double Then
            Return 0.1 * StepSize
        ElseIf TypeOf Me.NullData Is clsDepthData Then
            Return 1 * StepSize
        ElseIf TypeOf Me.NullData Is clsLithoData Then
            Return 1 * StepSize
        ElseIf TypeOf Me.NullData Is clsPercentPorosityData Then
            Return 1 * StepSize
        ElseIf TypeOf Me.NullData Is clsGrainSizeData Then
            Return 1 * StepSize
        ElseIf TypeOf Me.NullData Is clsRNDSRTSNDRData Then
            Return 1 * StepSize
        Else
            Return 1 * StepSize
        End If
    End Function
    ''' <summary>
    ''' The scale is cleared before its reference is dropped, because clearing afterwards would need
    ''' the reference.
    ''' </summary>
    Private Sub ReleaseResources()
        If Not m_Data Is Nothing Then m_Data.Clear()
        If Not m_Scales Is Nothing Then m_Scales.Clear()
        m_NullData = Nothing
        m_Track = Nothing
        m_Attributes = Nothing
        m_Scales = Nothing
        m_Scaling = Nothing
    End Sub
    ''' <summary>
    ''' Get returns Nothing for a missing depth. Set adds the depth if it is missing, unlike the
    ''' Erase routines, which only touch existing depths.
    ''' </summary>
    Public Property Item(ByVal Depth As Double) As Object
        Get
            If m_Data.ContainsKey(Key(Depth)) Then
                Return m_Data.Item(Key(Depth))
            Else
                Return Nothing
            End If
        End Get
        Set(ByVal value As Object)
            Me.m_Data.Item(Key(Depth)) = value
        End Set
    End Property
    ''' <summary>
    ''' Stores the number in Value only where the curve already has the depth, and says whether it
    ''' did.
    ''' </summary>
    Public Function SetDataMD(ByVal Depth As Double, ByVal Value As String) As Boolean
        If Not m_Data.ContainsKey(Key(Depth)) Then Return False
        m_Data.Item(Key(Depth)) = CDbl(Value)
        Return True
    End Function
    ''' <summary>
    ''' Keys are fixed-width strings, so the list's text order matches numeric order for depths from
    ''' 0 up to 99999.99. Rounding to two decimals absorbs floating-point drift: 0.1 + 0.2 gives
    ''' 0.30000000000000004, which becomes "00000.30".
    ''' </summary>
    Private Function Key(ByVal arg As Double) As String
        Return Format(arg, "00000.00")
    End Function

    Public Sub Render(ByVal objgraphics As IGraphicsObject, ByVal FromDepth As Double, ByVal EndDepth As Double, ByVal inc As Double, ByVal y As Double, ByVal dy As Double)
        ' A curve whose NullData type has no renderer draws nothing.
        If m_Route Is Nothing Then Exit Sub
        Call m_Route.Render(objgraphics, FromDepth, EndDepth, inc, y, dy, Me)
    End Sub
    ''' <summary>
    ''' Erasing keeps each depth key and resets its value. RemoveRange deletes the keys instead. Any
    ''' other NullData type erases nothing.
    ''' </summary>
    Public Sub EraseRange(ByVal StartDepth As Double, ByVal EndDepth As Double, ByVal Inc As Double)
        If TypeOf Me.NullData Is Double Then
            EraseNumbers(StartDepth, EndDepth, Inc)
        ElseIf TypeOf Me.NullData Is clsDepthData Then
            EraseDepth(StartDepth, EndDepth, Inc)
        ElseIf TypeOf Me.NullData Is clsLithoData Then
            EraseLitho(StartDepth, EndDepth, Inc)
        ElseIf TypeOf Me.NullData Is clsPercentPorosityData Then
            ErasePercentPorosity(StartDepth, EndDepth, Inc)
        ElseIf TypeOf Me.NullData Is clsGrainSizeData Then
            EraseGrainSize(StartDepth, EndDepth, Inc)
        ElseIf TypeOf Me.NullData Is clsRNDSRTSNDRData Then
            EraseRNDSRTSNDR(StartDepth, EndDepth, Inc)
        End If
    End Sub
    Private Sub EraseRNDSRTSNDR(ByVal StartDepth As Double, ByVal EndDepth As Double, ByVal StepSize As Double)
        Dim Depth As Double
        Dim Nullinc As Double
        Dim oRSR As clsRNDSRTSNDRData
        Dim tmpEndDeth As Double
        Dim tmpStartDeth As Double

        Nullinc = Me.GetNullObjectIncrement
        ' The start is truncated to a whole depth, and only depths that already exist are reset.
        ' New keys are never created here.
        tmpStartDeth = Fix(StartDepth)
        tmpEndDeth = Fix(EndDepth)
        For Depth = tmpStartDeth To tmpEndDeth Step Nullinc
            If Me.ContainsDepth(Depth) Then
                oRSR = New clsRNDSRTSNDRData
                Me.Item(Depth) = oRSR
            End If
        Next
    End Sub
    Private Sub EraseGrainSize(ByVal StartDepth As Double, ByVal EndDepth As Double, ByVal StepSize As Double)
        Dim Depth As Double
        Dim Nullinc As Double
        Dim oGr As clsGrainSizeData
        Dim tmpEndDeth As Double
        Dim tmpStartDeth As Double

        Nullinc = Me.GetNullObjectIncrement
        tmpStartDeth = Fix(StartDepth)
        tmpEndDeth = Fix(EndDepth)
        For Depth = tmpStartDeth To tmpEndDeth Step Nullinc
            If Me.ContainsDepth(Depth) Then
                oGr = New clsGrainSizeData
                Me.Item(Depth) = oGr
            End If
        Next
    End Sub
    Private Sub ErasePercentPorosity(ByVal StartDepth As Double, ByVal EndDepth As Double, ByVal StepSize As Double)
        Dim Depth As Double
        Dim Nullinc As Double
        Dim oPP As clsPercentPorosityData
        Dim tmpEndDeth As Double
        Dim tmpStartDeth As Double


        Nullinc = Me.GetNullObjectIncrement
        tmpStartDeth = Fix(StartDepth)
        tmpEndDeth = Fix(EndDepth)
        For Depth = tmpStartDeth To tmpEndDeth Step Nullinc
            If Me.ContainsDepth(Depth) Then
                oPP = New clsPercentPorosityData
                Me.Item(Depth) = oPP
            End If
        Next
    End Sub
    Private Sub EraseDepth(ByVal StartDepth As Double, ByVal EndDepth As Double, ByVal StepSize As Double)
        Dim Depth As Double
        Dim Nullinc As Double
        Dim oDepth As clsDepthData
        Dim tmpEndDeth As Double
        Dim tmpStartDeth As Double

        Nullinc = Me.GetNullObjectIncrement
        tmpStartDeth = Fix(StartDepth)
        tmpEndDeth = Fix(EndDepth)
        For Depth = tmpStartDeth To tmpEndDeth Step Nullinc
            If Me.ContainsDepth(Depth) Then
                oDepth = New clsDepthData
                Me.Item(Depth) = oDepth
            End If
        Next
    End Sub
    Private Sub EraseLitho(ByVal StartDepth As Double, ByVal EndDepth As Double, ByVal StepSize As Double)
        Dim Depth As Double
        Dim Nullinc As Double
        Dim oLi As clsLithoData
        Dim tmpEndDeth As Double
        Dim tmpStartDeth As Double

        Nullinc = Me.GetNullObjectIncrement
        tmpStartDeth = Fix(StartDepth)
        tmpEndDeth = Fix(EndDepth)
        For Depth = tmpStartDeth To tmpEndDeth Step Nullinc
            If Me.ContainsDepth(Depth) Then
                oLi = New clsLithoData
                Me.Item(Depth) = oLi
            End If
        Next
    End Sub
    Private Sub EraseNumbers(ByVal StartDepth As Double, ByVal EndDepth As Double, ByVal StepSize As Double)
        Dim Depth As Double
        Dim Nullinc As Double
        Dim tmpEndDeth As Double
        Dim tmpStartDeth As Double

        Nullinc = Me.GetNullObjectIncrement
        tmpStartDeth = Fix(StartDepth)
        tmpEndDeth = Fix(EndDepth)
        ' Resets existing numeric entries to the same -999.25 marker that GetNullValue uses.
        For Depth = tmpStartDeth To tmpEndDeth Step Nullinc
            If Me.ContainsDepth(Depth) Then
                Me.Item(Depth) = -999.25
            End If
        Next
    End Sub
    ''' <summary>
    ''' inc must be positive for the loop to advance. Once a key is removed, ContainsDepth is false
    ''' for it, so MoveItems will not move data into that depth.
    ''' </summary>
    Public Sub RemoveRange(ByVal StartDepth As Double, ByVal EndDepth As Double, ByVal inc As Double)
        Dim depth As Double
        Dim oEnd As Double
        Dim oStart As Double

        oStart = Fix(StartDepth)
        oEnd = Fix(EndDepth)
        For depth = oStart To oEnd Step inc
            If Me.ContainsDepth(depth) Then
                m_Data.Remove(Me.Key(depth))
            End If
        Next
    End Sub
    ''' <summary>
    ''' An empty curve returns Max -99999 and Min 99999, that is Max below Min, so a caller can tell
    ''' no range exists. This routine can delete data.
    ''' </summary>
    Public Sub FindDepthLimits(ByRef Max As Double, ByRef Min As Double)
        'This routine runs the data set and
        'resets the range of a selected scale
        Dim i As Integer
        Dim o As Double
        Dim mx As Double = -99999
        Dim mn As Double = 99999
        Dim last As Integer

        i = 0
        If m_Data.Count = 0 Then Max = -99999 : Min = 99999 : Exit Sub
        ' Needs m_Track to be set. Text columns report the same empty range so they never change
        ' the scale.
        If TypeOf (m_Track.Grid) Is clsDrawTextColumn Then Max = -99999 : Min = 99999 : Exit Sub 'IF text object, do not impact the scale
        Do
            'Handle invalid data
            If m_Data.Count = 0 Then Max = -99999 : Min = 99999 : Exit Sub
            last = m_Data.Count - 1
            ' Only the last, largest key is tested on each pass. Depths at or below 0 or above
            ' 30000 are removed from the high end until a valid one remains.
            o = Val(m_Data.GetKey(last).ToString)
            If o <= 0 Or o > 30000 Then m_Data.RemoveAt(last) Else Exit Do
        Loop

        ' Relies on Key's fixed-width format, so the first and last keys are the numeric minimum
        ' and maximum.
        mx = CDbl(m_Data.GetKey(m_Data.Count - 1))
        mn = CDbl(m_Data.GetKey(0))
        Max = mx
        Min = mn
    End Sub
#Region " Event Handlers - these methods are to be used by the track object as an external bridge to this datacurve object"
    Public Sub MouseDblClick(ByVal sender As System.Windows.Forms.PictureBox, ByVal e As System.EventArgs) Implements IGUIEvents.MouseDblClick
    End Sub
    ''' <summary>
    ''' x carries the depth and y the position across the track, matching EditLithologyDataBase's
    ''' parameter order.
    ''' </summary>
    Public Sub MouseDown(ByVal x As Double, ByVal y As Double, ByVal SelectedItems As clsAllSelectedItems) Implements IGUIEvents.MouseDown
        Dim StepSize As Double
        'Determine the reolution of scan. This depends also on track parameters
        StepSize = m_Track.StepSize
        If StepSize = 0 Then StepSize = 1
        'Must set the LastMouseDepth to none so that the move routines work correctly.
        m_LastMouseDepth = -1
        'Resetting the selected items to reflect default selection.
        '_____________________________________________________________________
        SelectedItems.Item("Por_Set") = "1"
        SelectedItems.Item("Grn_Set") = "1"
        '_____________________________________________________________________
        ' set the data point under a cursor if there is one
        Call EditLithologyDataBase(x, y, StepSize, SelectedItems)

    End Sub
    Public Sub MouseUp(ByVal sender As System.Windows.Forms.PictureBox, ByVal e As System.Windows.Forms.MouseEventArgs) Implements IGUIEvents.MouseUp
    End Sub
    Public Sub Paint(ByVal sender As System.Windows.Forms.PictureBox, ByVal e As System.Windows.Forms.PaintEventArgs) Implements IGUIEvents.Paint
    End Sub
    ''' <summary>
    ''' x is the depth and y the position across the track. The two adjustments below keep the
    ''' current and last depths at least 0.1 * StepSize apart, so the loop Step is never zero.
    ''' </summary>
    Public Sub MouseMove(ByVal x As Double, ByVal y As Double, ByVal SelectedItems As clsAllSelectedItems) Implements IGUIEvents.MouseMove
        Dim counter As Double
        Dim StepSize As Double

        'Checking how many depth values were skipped - by a mouse move action
        'Determine the resolution of scan. This depends also on track parameters
        StepSize = m_Track.StepSize
        If StepSize = 0 Then StepSize = 1
        'Make the first mouse move value valid
        If m_LastMouseDepth <= 0 Then m_LastMouseDepth = x - 0.1 * StepSize
        'Eliminating situations when only one depth value is missed by a mouse movement
        If Math.Abs(m_LastMouseDepth - x) < 0.1 * StepSize Then m_LastMouseDepth = x - 0.1 * StepSize

        'Handling situations in which more than one depth is skipped within a mouse scan
        If TypeOf Me.NullData Is clsLithoData Then
            'Calling a new method EditLithoDatabase for each depth skipped by the mouse scan
            If CStr(SelectedItems.Item("LithologyType")) = "Lithology" Then
                ' Visits every half step between the last and current depth, so a fast drag leaves
                ' no gaps. With StepSize 1, a last depth of 10 and x of 12.4, it edits 10, 10.5, …
                ' 12.0. Lithology is edited only when LithologyType is "Lithology", and otherwise
                ' m_LastMouseDepth is left unchanged.
                For counter = m_LastMouseDepth To x Step Math.Sign(x - m_LastMouseDepth) * 0.5 * StepSize
                    Call EditLithologyDataBase(counter, y, StepSize, SelectedItems)
                Next
                'Update the track to reflect the new last picked position.
                m_LastMouseDepth = x
            End If
        ElseIf TypeOf Me.NullData Is clsPercentPorosityData Then
            'Calling a new method EditLithoDatabase for each depth skipped by the mouse scan
            For counter = m_LastMouseDepth To x Step Math.Sign(x - m_LastMouseDepth) * 0.5 * StepSize
                Call EditLithologyDataBase(counter, y, StepSize, SelectedItems)
            Next
            'Update the track to reflect the new last picked position.
            m_LastMouseDepth = x
        ElseIf TypeOf Me.NullData Is clsGrainSizeData Then
            'Calling a new method EditLithoDatabase for each depth skipped by the mouse scan
            For counter = m_LastMouseDepth To x Step Math.Sign(x - m_LastMouseDepth) * 0.5 * StepSize
                Call EditLithologyDataBase(counter, y, StepSize, SelectedItems)
            Next
            'Update the track to reflect the new last picked position.
            m_LastMouseDepth = x
        End If
    End Sub
    ''' <summary>
    ''' Depth is snapped down to a multiple of StepSize, with 0.001 added to absorb floating-point
    ''' error. With StepSize 0.5 and Depth 12.74, 25.48 truncates to 25, which gives depth 12.5.
    ''' Depths with no entry are ignored.
    ''' </summary>
    Private Sub EditLithologyDataBase(ByVal Depth As Double, ByVal x As Double, ByVal StepSize As Double, ByVal SelectedItems As clsAllSelectedItems)
        Dim oGroup As Object
        Dim oSect As clsCurveSection = Nothing
        Dim oSectDP As clsCurveSectionDataPoint = Nothing

        If TypeOf Me.NullData Is clsPercentPorosityData Then
            'Searching for object
            If Me.ContainsDepth(Fix(Depth / StepSize + 0.001) * StepSize) Then
                oGroup = CType(Me.Item(Fix(Depth / StepSize + 0.001) * StepSize), clsPercentPorosityData)
                Call FindLithoItemToEdit(x, Depth, CType(oGroup, clsPercentPorosityData), SelectedItems, Me.Track)
            End If
        ElseIf TypeOf Me.NullData Is clsGrainSizeData Then
            'Searching for object
            If Me.ContainsDepth(Fix(Depth / StepSize + 0.001) * StepSize) Then
                oGroup = CType(Me.Item(Fix(Depth / StepSize + 0.001) * StepSize), clsGrainSizeData)
                Call FindLithoItemToEdit(x, Depth, CType(oGroup, clsGrainSizeData), SelectedItems, Me.Track)
            End If
        ElseIf TypeOf Me.NullData Is clsRNDSRTSNDRData Then
            'Searching for object
            If Me.ContainsDepth(Fix(Depth / StepSize + 0.001) * StepSize) Then
                oGroup = CType(Me.Item(Fix(Depth / StepSize + 0.001) * StepSize), clsRNDSRTSNDRData)
                Call FindLithoItemToEdit(x, Depth, CType(oGroup, clsRNDSRTSNDRData), SelectedItems, Me.Track)
            End If
        ElseIf TypeOf Me.NullData Is clsLithoData Then
            'First looking for a section to edit
            SelectSectionWithMouseDown(oSect, oSectDP, Depth, x)
            ' Lithology edits use the depth of the section data point found under the cursor, not
            ' the mouse depth. oSect is dereferenced, so it is expected to be set whenever oSectDP
            ' is.
            If Not oSectDP Is Nothing Then
                If Me.ContainsDepth(Fix(oSectDP.Depth / StepSize + 0.001) * StepSize) Then
                    oGroup = CType(Me.Item(Fix(oSectDP.Depth / StepSize + 0.001) * StepSize), clsLithoData)
                    Call FindLithoItemToEdit(x, oSectDP.Y, Depth, CType(oGroup, clsLithoData), SelectedItems, Me.Track, oSect.DataName.ToUpper)
                End If
            End If
        ElseIf TypeOf Me.NullData Is clsDepthData Then
            If Me.ContainsDepth(Fix(Depth / StepSize + 0.001) * StepSize) Then
                oGroup = CType(Me.Item(Fix(Depth / StepSize + 0.001) * StepSize), clsDepthData)
                Call FindDepthItemToEdit(x, Depth, CType(oGroup, clsDepthData), SelectedItems, Me.Track)
            End If
        End If
    End Sub
#End Region
    ''' <summary>
    ''' Clears all data and annotations, then rebuilds entries from StartDepth to EndDepth at the
    ''' same increment GetNullObjectIncrement uses. Needs m_Track to be set.
    ''' </summary>
    Public Sub InitTemplate(ByVal StartDepth As Double, ByVal EndDepth As Double)
        'creates a template of data based on input start and end depth
        ' each 1.0 of depth gets a data value pair (depth, value) 
        ' that is stored in the sortedlist object
        Dim o As Object
        Dim StepSize As Double
        Dim depth As Double

        o = m_NullData
        StepSize = m_Track.StepSize
        m_Annotations = Nothing
        If StepSize = 0 Then StepSize = 1
        m_Data.Clear()
        If TypeOf o Is Double Then
            depth = 0.1 * StepSize
        ElseIf TypeOf o Is clsLithoData Then
            depth = 1 * StepSize
        ElseIf TypeOf o Is clsDepthData Then
            depth = 1 * StepSize
        ElseIf TypeOf o Is clsPercentPorosityData Then
            depth = 1 * StepSize
        ElseIf TypeOf o Is clsGrainSizeData Then
            depth = 1 * StepSize
        ElseIf TypeOf o Is clsRNDSRTSNDRData Then
            depth = 1 * StepSize
        Else
            depth = 0
        End If
        ' For an unknown NullData type the curve is left empty and the scales are not reset.
        If depth > 0 Then
            Call DataFill(StartDepth, EndDepth, depth, o)
            If Not m_Scales Is Nothing Then m_Scales.InitTemplate(StartDepth, EndDepth)
        End If
    End Sub
    ''' <summary>
    ''' PlotWhich 1 or 3 returns the largest value in the range, starting from -999.25, so an empty
    ''' range returns -999.25. PlotWhich 2 returns the mean of values above -990. Any other
    ''' PlotWhich falls out of the function and returns 0.
    ''' </summary>
    Public Function ExportNumber(ByVal FromDepth As Double, ByVal ToDepth As Double) As Double
        'Exports the numeric value for this curve.  A single value ONLY
        'can be taken from the curve on export.  It must be a designated
        'numeric value.
        Dim depth As Double
        Dim tvalue As Double
        Dim scanval As Double
        Dim scancount As Double
        Dim StepSize As Double
        Dim DB As Double
        Dim whichVal As Integer

        StepSize = Me.GetNullObjectIncrement
        whichVal = CInt(m_Attributes.Item("PlotWhich"))
        tvalue = -999.25
        scanval = 0.0
        scancount = 0.0
        ' FromDepth is not truncated here. The 0.05 allowance keeps ToDepth itself when the
        ' stepping drifts slightly past it.
        For depth = FromDepth To ToDepth + 0.05 Step StepSize
            If Me.ContainsDepth(depth) Then
                DB = CType(Me.Item(depth), Double)
                Select Case whichVal
                    Case 1, 3
                        If DB > tvalue Then tvalue = DB
                    Case 2
                        If DB > -990 Then
                            scanval = scanval + DB
                            scancount = scancount + 1.0
                        End If
                End Select
            End If
        Next
        Select Case whichVal
            Case 1, 3
                Return tvalue
            Case 2
                If scancount > 0 Then
                    Return scanval / scancount
                Else
                    Return -999.25
                End If
        End Select
    End Function
    Public ReadOnly Property IsDataNumeric() As Boolean
        Get
            If TypeOf m_NullData Is Double Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    ''' <summary>
    ''' The clip of gr is left set to the last region tested, so callers that draw with gr
    ''' afterwards must reset it.
    ''' </summary>
    Public Function IsCurveSelected(ByVal gr As Graphics, ByVal x As Double, ByVal y As Double) As Boolean
        Dim tr As Region
        'This routine runs through all defined region objects that the curve has
        'and determines if the point defined by X and Y is contained within one
        'of the regions.
        If m_CurveRegions Is Nothing Then Return False
        If m_CurveRegions.Count = 0 Then Return False
        For Each tr In m_CurveRegions
            If Not tr Is Nothing Then
                gr.Clip = tr    'Set the clipping region, then determine if the point is visible.
                ' Mono's libgdiplus loses path regions at inch scale, so the point is tested against the
                ' region a hundred times larger.
                Dim Scaled As Region = tr.Clone
                Scaled.Transform(New Drawing2D.Matrix(100, 0, 0, 100, 0, 0))
                If Scaled.IsVisible(CSng(x * 100), CSng(y * 100)) Then Return True
            End If
        Next
        Return False
    End Function
    Public Sub ClearRegions()
        'This removes all of the regions from the collection
        If m_CurveRegions Is Nothing Then m_CurveRegions = New Collection
        m_CurveRegions.Clear()
    End Sub
    ''' <summary>
    ''' After deserialization, m_CurveRegions is Nothing until ClearRegions runs, so call that
    ''' first.
    ''' </summary>
    Public Sub AddRegion(ByVal arg As Region)
        'This adds a region object to the curve, defining an
        'area for graphical based edit.
        m_CurveRegions.Add(arg)
    End Sub
    Public Sub Interpolate()
        InterpolateData(Me, Track.StepSize)
    End Sub
    ''' <summary>
    ''' DataName must be set, and it becomes the element name in upper case with spaces as
    ''' underscores. Only numeric and depth curves export, and all other types return Nothing.
    ''' </summary>
    Public Function ExportXMLRecord(ByVal Indent As String) As String
        Dim tag As String
        Dim xmlstr As String = Nothing

        'Depending on the datatype, define a pointer on how to proceed
        tag = DataName.ToUpper
        tag = tag.Replace(" ", "_")

        If TypeOf NullData Is Double Then
            xmlstr = ExportNumbers(Indent, tag)
        ElseIf TypeOf NullData Is clsDepthData Then
            xmlstr = ExportDepthData(Indent, tag)
        End If
        Return xmlstr
    End Function

    Private Function ExportDepthData(ByVal Indent As String, ByVal Root As String) As String
        Dim oStrings As New StringBuilder
        Dim depth As Integer
        Dim tdepth As Double
        Dim v As String
        Dim v1 As String
        Dim v2 As String
        Dim obj As clsDepthData
        Dim d1 As String
        Dim startdepth As Integer
        Dim enddepth As Integer

        startdepth = 0
        enddepth = Me.m_Data.Count - 1

        oStrings.AppendLine(Indent & "<DEPTH_TABLE>")
        For depth = startdepth To enddepth
            tdepth = Val(m_Data.GetKey(depth).ToString)
            ' Every stored value must be a clsDepthData, or this cast fails. Each non-blank field
            ' becomes its own DEPTH_DATA record.
            obj = CType(m_Data.GetByIndex(depth), clsDepthData)
            d1 = CType(obj.Item("Depth_RS"), String)
            v1 = CType(obj.Item("Depth_LS"), String)
            v = CType(obj.Item("Depth_Bit"), String)
            v2 = ""

            If Not d1 Is Nothing Then
                If Not d1.Trim = "" Then
                    oStrings.AppendLine(Indent & vbTab & "<DEPTH_DATA>")
                    oStrings.AppendLine(Indent & vbTab & vbTab & "<DEPTH_DEPTH>" & tdepth.ToString & "</DEPTH_DEPTH>")
                    oStrings.AppendLine(Indent & vbTab & vbTab & "<DEPTH_FIELD>Depth_RS</DEPTH_FIELD>")
                    oStrings.AppendLine(Indent & vbTab & vbTab & "<DEPTH_VALUE>" & d1 & "</DEPTH_VALUE>")
                    oStrings.AppendLine(Indent & vbTab & "</DEPTH_DATA>")
                End If
            End If
            If Not v1 Is Nothing Then
                If Not v1.Trim = "" Then
                    ' A Depth_LS value that starts with "SL" is written as a Depth_RS record. Its
                    ' value is "S" followed by up to 11 characters taken from the third character
                    ' on.
                    If Not Left(v1, 2) = "SL" Then
                        oStrings.AppendLine(Indent & vbTab & "<DEPTH_DATA>")
                        oStrings.AppendLine(Indent & vbTab & vbTab & "<DEPTH_DEPTH>" & tdepth.ToString & "</DEPTH_DEPTH>")
                        oStrings.AppendLine(Indent & vbTab & vbTab & "<DEPTH_FIELD>Depth_LS</DEPTH_FIELD>")
                        oStrings.AppendLine(Indent & vbTab & vbTab & "<DEPTH_VALUE>" & v1 & "</DEPTH_VALUE>")
                        oStrings.AppendLine(Indent & vbTab & "</DEPTH_DATA>")
                    Else
                        oStrings.AppendLine(Indent & vbTab & "<DEPTH_DATA>")
                        oStrings.AppendLine(Indent & vbTab & vbTab & "<DEPTH_DEPTH>" & tdepth.ToString & "</DEPTH_DEPTH>")
                        oStrings.AppendLine(Indent & vbTab & vbTab & "<DEPTH_FIELD>Depth_RS</DEPTH_FIELD>")
                        oStrings.AppendLine(Indent & vbTab & vbTab & "<DEPTH_VALUE>S" & Mid(v1, 3, 11) & "</DEPTH_VALUE>")
                        oStrings.AppendLine(Indent & vbTab & "</DEPTH_DATA>")
                    End If
                End If
            End If
            If Not v Is Nothing Then
                If Not v.Trim = "" Then
                    oStrings.AppendLine(Indent & vbTab & "<DEPTH_DATA>")
                    oStrings.AppendLine(Indent & vbTab & vbTab & "<DEPTH_DEPTH>" & tdepth.ToString & "</DEPTH_DEPTH>")
                    oStrings.AppendLine(Indent & vbTab & vbTab & "<DEPTH_FIELD>Depth_Bit</DEPTH_FIELD>")
                    oStrings.AppendLine(Indent & vbTab & vbTab & "<DEPTH_VALUE>" & v & "</DEPTH_VALUE>")
                    oStrings.AppendLine(Indent & vbTab & "</DEPTH_DATA>")
                End If
            End If

        Next
        oStrings.AppendLine(Indent & "</DEPTH_TABLE>")
        Return oStrings.ToString
    End Function
    Private Function ExportNumbers(ByVal Indent As String, ByVal Root As String) As String
        Dim depth As Double
        Dim obj As Double
        Dim oStrings As New StringBuilder
        Dim i As Integer
        Dim startdepth As Integer
        Dim enddepth As Integer

        startdepth = 0
        enddepth = Me.m_Data.Count - 1

        oStrings.AppendLine(Indent & "<" & Root & ">")
        If Not m_Attributes Is Nothing Then oStrings.Append(m_Attributes.ExportXMLRecord(Indent & vbTab, Root))
        If Not m_Scales Is Nothing Then oStrings.AppendLine(m_Scales.ExportXMLRecord(Indent & vbTab, Root))
        For i = startdepth To enddepth
            depth = CDbl(m_Data.GetKey(i))
            obj = CDbl(m_Data.GetByIndex(i))
            ' Drops the -999.25 null marker, along with any real value below -100.
            If obj >= -100 Then
                oStrings.AppendLine(vbTab & Indent & "<" & Root & "_RECORD>")
                oStrings.AppendLine(vbTab & vbTab & Indent & "<" & Root & "_DEPTH>" & depth.ToString & "</" & Root & "_DEPTH>")
                oStrings.AppendLine(vbTab & vbTab & Indent & "<" & Root & "_VALUE>" & obj.ToString & "</" & Root & "_VALUE>")
                oStrings.AppendLine(vbTab & Indent & "</" & Root & "_RECORD>")
            End If
        Next
        oStrings.AppendLine(Indent & "</" & Root & ">")
        Return oStrings.ToString
    End Function
End Class
