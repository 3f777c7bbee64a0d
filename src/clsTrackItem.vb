' Represents one column of a depth plot: a keyed Hashtable holds its settings ("TrackID", "Left",
' "Width", "UnitHeight", render depth bounds) alongside data curves and text, arrow and image
' collections, while an IDraw object draws the grid and selects the status helper. Render reads
' the depth window and unit height from the table, draws the grid, resizes the scale-location
' arrays, then draws curves in two passes (numeric first) and finally arrows. Mouse moves, mouse
' downs, template resets and depth extension are forwarded to every clsDataCurve entry. Settings
' and Grid must be in place before Render, IsInTrack or Compare are used.
Option Strict Off
Option Explicit On

Imports System.Windows.Forms
Imports System.Text

''' <summary>
''' Implements IComparer so that an array of tracks can be sorted by each track's "Left" setting.
''' </summary>
<Serializable()> Public Class clsTrackItem
	Implements IAggregates
	Implements System.Collections.IComparer
	
	Implements IGUIEvents
	
	
	''' <summary>
	''' Prefix for keys made by NewDataKey, giving "DataKey0" through "DataKey100".
	''' </summary>
	Const DATAKEY As String = "DataKey"
	''' <summary>
	''' Render replaces both scale arrays with a size based on the graphics width, so their values
	''' do not survive a render and indexes past that size throw.
	''' </summary>
	Private m_ToScaleLocation(100) As Double
	
	Private m_FromScaleLocation(100) As Double
	Private m_Grid As IDraw
	
	''' <summary>
	''' One store for both settings and child objects; a boxed Integer key and a String key with the
	''' same digits are different entries.
	''' </summary>
	Private m_Objects As Hashtable
	
	Private m_StartDepth As Double
	Private m_StopDepth As Double
	''' <summary>
	''' Filled from "UnitHeight" during Render and passed to curves and arrows as the drawing size
	''' of one step.
	''' </summary>
	Private m_Inc As Double
	''' <summary>
	''' Set to -99999 at the start of every RenderData and then updated from the curve that reached
	''' the greatest Y.
	''' </summary>
	Private m_LastDepthRendered As Double
	Private m_LastYRendered As Double
	Private m_StepSize As Double
	Private m_Status As String
	''' <summary>
	''' Stays Nothing until RenderData allocates 1001 empty slots, and every later RenderData wipes
	''' it again.
	''' </summary>
	Private m_DataValues() As String
	
	''' <summary>
	''' The status text starts as the track name plus a space, and InitStatus then extends or
	''' replaces it.
	''' </summary>
	Public Function GetStatus(ByVal x As Double, ByVal SelectedItems As clsAllSelectedItems) As String
		m_Status = Name & " "
		InitStatus((x), SelectedItems)
		GetStatus = m_Status
	End Function
	
	Public Property DataValues(ByVal Index As Integer) As String
		Get
			' An unset slot reads as an empty string; this only works after a render has allocated
			' the array.
			If m_DataValues(Index) Is Nothing Then
				DataValues = ""
			Else
				DataValues = m_DataValues(Index)
			End If
		End Get
		Set(ByVal Value As String)
			m_DataValues(Index) = Value
		End Set
	End Property
	
	
	Public Property StepSize() As Double
		Get
			' A zero step is stored back as 1, so code that later reads m_StepSize directly also
			' sees 1 and Render never divides by zero.
			If m_StepSize = 0 Then
				m_StepSize = 1
			End If
			StepSize = m_StepSize
		End Get
		Set(ByVal Value As Double)
			m_StepSize = Value
		End Set
	End Property
	
	
	''' <summary>
	''' True only for the litho-text and text-column drawers.
	''' </summary>
	Public ReadOnly Property FixedTextBoxWidth() As Boolean
		Get
			If TypeOf m_Grid Is clsDrawLithoText Then Return True
			If TypeOf m_Grid Is clsDrawTextColumn Then Return True
			Return False
		End Get
	End Property
	
	
	
	''' <summary>
	''' The checks run top to bottom, and any drawer type not listed falls through to True.
	''' </summary>
	Public ReadOnly Property CanAcceptText() As Boolean
		Get
			If TypeOf m_Grid Is clsDrawLitho Then Return True
			If TypeOf m_Grid Is clsDrawTextColumn Then Return True
			If TypeOf m_Grid Is clsDrawDepthColumn Then Return False
			If TypeOf m_Grid Is clsDrawGrainSize Then Return False
			If TypeOf m_Grid Is clsDrawPercentPOR Then Return False
			If TypeOf m_Grid Is clsDrawRNDSRTSNDR Then Return False
			Return True
		End Get
	End Property
	
	''' <summary>
	''' Read from the "TrackID" entry; with Option Strict Off a missing entry gives Nothing.
	''' </summary>
	Public ReadOnly Property Name() As String
		Get
			Name = item("TrackID")
		End Get
	End Property
	
	Public Property FromScaleLocation(ByVal index As Integer) As Double
		Get
			FromScaleLocation = m_FromScaleLocation(index)
		End Get
		Set(ByVal Value As Double)
			m_FromScaleLocation(index) = Value
		End Set
	End Property
	
	Public Property ToScaleLocation(ByVal index As Integer) As Double
		Get
			ToScaleLocation = m_ToScaleLocation(index)
		End Get
		Set(ByVal Value As Double)
			m_ToScaleLocation(index) = Value
		End Set
	End Property
	
	
	Public Sub New(ByVal Grid As IDraw)
		m_Objects = New Hashtable(20)
		m_Grid = Grid
	End Sub
	''' <summary>
	''' Leaves the drawer as Nothing, so Grid must be assigned before Render, GridColumn or
	''' GetStatus are used.
	''' </summary>
	Public Sub New()
		m_Objects = New Hashtable(20)
	End Sub
	
	Public Property Grid() As IDraw
		Get
			Grid = m_Grid
		End Get
		Set(ByVal Value As IDraw)
			m_Grid = Value
		End Set
	End Property
	
	Public ReadOnly Property LastDepthRendered() As Double
		Get
			LastDepthRendered = m_LastDepthRendered
		End Get
	End Property
	
	Public ReadOnly Property LastYRendered() As Double
		Get
			LastYRendered = m_LastYRendered
		End Get
	End Property
	
	''' <summary>
	''' Chooses the status helper by drawer type; any other drawer adds nothing, and the RNDSRTSNDR
	''' branch assigns instead of appending, so its text has no name prefix.
	''' </summary>
	Private Sub InitStatus(ByVal x As Double, ByVal SelectedItems As clsAllSelectedItems)
		If TypeOf m_Grid Is clsDrawGrainSize Then
			m_Status = m_Status & ModGRNSZ.GetGrainSizeStatus((x), (SelectedItems), (Me))
		ElseIf TypeOf m_Grid Is clsDrawPercentPOR Then 
			m_Status = m_Status & ModPerPOR.GetPercentPorosityStatus((x), (SelectedItems), (Me))
		ElseIf TypeOf m_Grid Is clsDrawRNDSRTSNDR Then 
			m_Status = ModSNDR.GetRNDSRTSNDRStatus((x), (SelectedItems), (Me))
		ElseIf TypeOf m_Grid Is clsDrawLitho Then 
			m_Status = m_Status & ModLithologies.GetLithologyStatus((x), (SelectedItems), (Me))
		ElseIf TypeOf m_Grid Is clsDrawDepthColumn Then 
			m_Status = m_Status & ModLS.GetDepthStatus((x), (SelectedItems), (Me))
		End If
	End Sub
	
	Public Sub Render(ByVal objgraphics As IGraphicsObject, ByVal y As Double)
		Dim Width As Double
		Dim LoopCoord As Double
		Dim i1 As Integer
		
		Width = objgraphics.Width
		
		' Option Strict Off converts these settings implicitly, and a missing key converts to 0.
		m_StartDepth = item("Rndr_startdepth")
		m_StopDepth = item("Rndr_stopdepth")
		
		m_Inc = item("UnitHeight")
		' Grid lines fall on multiples of five steps: start 103, step 1 gives CLng(103.0001) Mod 5
		' = 3, and with UnitHeight 10 the grid starts 30 units above y. The 0.0001 keeps a
		' quotient such as 102.99999 from landing on the wrong whole number.
		LoopCoord = CDbl(CLng(m_StartDepth / StepSize + 0.0001) Mod 5)
		LoopCoord = -LoopCoord
		LoopCoord = LoopCoord * m_Inc
		
		
		If m_StepSize = 0 Then m_StepSize = 1
		m_Grid.DrawGrid(objgraphics, LoopCoord + y, Me)
		
		' With a width of 500 and UnitHeight 10 this gives 50 + 25 = 75, so each array has 76
		' elements; a UnitHeight of 0 makes the quotient infinite and CInt throws.
		i1 = CInt(Width / m_Inc + 25)
		ReDim m_ToScaleLocation(i1)
		ReDim m_FromScaleLocation(i1)
		
		Array.Clear(m_ToScaleLocation, 0, m_ToScaleLocation.Length)
		Array.Clear(m_FromScaleLocation, 0, m_FromScaleLocation.Length)
		
		RenderData(objgraphics, y)
	End Sub
	
	''' <summary>
	''' Draws every curve, records the deepest point reached, then draws arrows down to that depth.
	''' </summary>
	Private Sub RenderData(ByVal objgraphics As IGraphicsObject, ByVal y As Double)
		Dim iLastDepth As Double
		Dim iLastY As Double
		Dim iDepth As Double
		Dim iY As Double
		Dim enumObjects As IDictionaryEnumerator
		Dim arrows As clsArrowObject
		Dim IsNumericPass As Boolean = True
		Dim i As Integer
		Dim Value As DictionaryEntry
		
		' Sentinels that any real rendered position is expected to exceed.
		iLastDepth = -99999
		iLastY = -99999
		m_LastDepthRendered = -99999
		m_LastYRendered = -99999
		
		ReDim m_DataValues(1000)
		
		
		' Lithology sections are cleared before the curves add new ones during this render.
		If TypeOf Grid Is clsDrawLitho Then ModRenderLitho.ClearSections()
		
		'render numeric data first, then the other data
		For i = 1 To 2
			' Hashtable order is not defined, so the order of curves within a pass is arbitrary;
			' the two passes only guarantee that numeric curves are drawn before non-numeric ones.
			enumObjects = m_Objects.GetEnumerator
			Do While enumObjects.MoveNext
				Value = enumObjects.Current
				If TypeOf Value.Value Is clsDataCurve Then
					If CType(Value.Value, clsDataCurve).IsDataNumeric = IsNumericPass Then
						
						
						CType(Value.Value, clsDataCurve).Render(objgraphics, m_StartDepth, m_StopDepth, m_StepSize, y, m_Inc)
						iLastDepth = CType(Value.Value, clsDataCurve).LastDepthRendered
						iLastY = CType(Value.Value, clsDataCurve).LastYRendered
						' Keeps the curve that reached the greatest Y; on a tie the first one seen
						' is kept.
						If iLastY > m_LastYRendered Then
							m_LastDepthRendered = iLastDepth
							m_LastYRendered = iLastY
						End If
					End If
				End If
			Loop 
			IsNumericPass = False
		Next 
		
		' Without an arrow collection the render ends after the curves.
		arrows = CType(item("objArrows"), clsArrowObject)
		If arrows Is Nothing Then Exit Sub
		' iDepth receives the track's Left and iY its Width.
		Call TrackVariables(iDepth, iY)
		arrows.RenderArrows(objgraphics, m_StartDepth, m_LastDepthRendered, iDepth, y, iY, m_StepSize, m_Inc)
		
	End Sub
	
	''' <summary>
	''' Hashtable.Add throws on a duplicate key, whereas the item setter overwrites an existing
	''' entry.
	''' </summary>
	Public Sub Add(ByVal key As String, ByVal value As Object) Implements IAggregates.Add
		m_Objects.Add(key, value)
		
	End Sub
	
	Public Sub Clear() Implements IAggregates.Clear
		m_Objects.Clear()
	End Sub
	
	Public ReadOnly Property Count() As Integer Implements IAggregates.Count
		Get
			Count = m_Objects.Count
		End Get
	End Property
	
	Default Public Property item(ByVal key As Integer) As Object
		Get
			
			' A missing key yields Nothing rather than an exception.
			If m_Objects.ContainsKey(key) Then
				item = m_Objects(key)
			Else
				item = Nothing
			End If
			
			
		End Get
		Set(ByVal Value As Object)
			m_Objects(key) = Value
		End Set
	End Property
	
	Default Public Property item(ByVal key As String) As Object
		Get
			
			If m_Objects.ContainsKey(key) Then
				item = m_Objects(key)
			Else
				item = Nothing
			End If
			
			
		End Get
		Set(ByVal Value As Object)
			m_Objects(key) = Value
		End Set
	End Property
	
	''' <summary>
	''' Removing a key that is absent is silently ignored.
	''' </summary>
	Public Sub Remove(ByVal key As Integer) Implements IAggregates.Remove
		If m_Objects.ContainsKey(key) Then
			m_Objects.Remove(key)
		End If
	End Sub
	
	Public Sub Remove(ByVal key As String) Implements IAggregates.Remove
		If m_Objects.ContainsKey(key) Then
			m_Objects.Remove(key)
		End If
	End Sub
	
	Public ReadOnly Property IsInTrack(ByVal x As Double) As Boolean
		Get
			Dim Left As Double
			Dim Width As Double
			Left = item("Left")
			Width = item("Width")
			' Both edges count: with Left 100 and Width 50, x = 100 and x = 150 are both inside.
			If x >= Left And x <= Left + Width Then
				IsInTrack = True
			Else
				IsInTrack = False
			End If
		End Get
	End Property
	
	Public ReadOnly Property GridColumn(ByVal Column As Integer) As Double
		Get
			GridColumn = m_Grid.GridColumn(Column)
		End Get
	End Property
	
	Public ReadOnly Property IsNumeric() As Boolean
		Get
			
			' Any other drawer leaves the default False.
			If TypeOf m_Grid Is clsDrawLinear Or TypeOf m_Grid Is clsDrawLog Then
				IsNumeric = True
			Else
				'shouldn't get here.
			End If
			
		End Get
	End Property
	
	Public ReadOnly Property GetAllDataCurves() As clsDataCurve()
		Get
			
			GetAllDataCurves = AllData()
			
		End Get
	End Property
	
	''' <summary>
	''' The result is sized to the whole entry count, so entries that are not curves leave trailing
	''' Nothing slots that callers must skip; an empty table gives a zero-length array.
	''' </summary>
	Private Function AllData() As clsDataCurve()
		Dim ReturnArray(m_Objects.Count - 1) As clsDataCurve
		Dim count As Integer
		Dim Node As DictionaryEntry
		Dim NodeEnum As IDictionaryEnumerator
		
		count = 0
		NodeEnum = m_Objects.GetEnumerator
		Do While NodeEnum.MoveNext
			Node = NodeEnum.Current
			If TypeOf Node.Value Is clsDataCurve Then
				ReturnArray(count) = CType(Node.Value, clsDataCurve)
				count = count + 1
			End If
		Loop 
		AllData = ReturnArray
	End Function
	
	''' <summary>
	''' Nothing sorts after any track; otherwise tracks are ordered by "Left", so Left 20 comes
	''' before Left 80. Any object that is not a clsTrackItem throws on the cast.
	''' </summary>
	Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
		Dim x1 As Double
		Dim y1 As Double
		Dim TrackX As clsTrackItem
		Dim TrackY As clsTrackItem
		
		If x Is Nothing And y Is Nothing Then
			Compare = 0
		ElseIf (x Is Nothing) Then 
			' If x is null and y is not null
			'y is greater.
			Compare = 1
		ElseIf (y Is Nothing) Then 
			'x is greater
			Compare = -1
		Else
			TrackX = CType(x, clsTrackItem)
			TrackY = CType(y, clsTrackItem)
			x1 = TrackX.item("Left")
			y1 = TrackY.item("Left")
			If x1 < y1 Then
				
				Compare = -1
			ElseIf x1 = y1 Then 
				
				Compare = 0
			ElseIf x1 > y1 Then 
				
				Compare = 1
			End If
		End If
	End Function
	
	Public ReadOnly Property GetNewDataKey() As String
		Get
			GetNewDataKey = NewDataKey()
		End Get
	End Property
	
	''' <summary>
	''' Returns the first unused key from DataKey0 to DataKey100, 101 candidates in all, or an empty
	''' string when every one is taken.
	''' </summary>
	Private Function NewDataKey() As String
		
		
		Dim int As Integer
		
		int = 0
		Do 
			If item(DATAKEY & int.ToString.Trim) Is Nothing Then
				Return DATAKEY & int.ToString.Trim
			End If
			int = int + 1
		Loop While int <= 100
		
		Return ""
		
	End Function
	
	''' <summary>
	''' Empty handlers that exist only to satisfy IGUIEvents.
	''' </summary>
	Public Sub MouseDblClick(ByVal sender As PictureBox, ByVal e As System.EventArgs) Implements IGUIEvents.MouseDblClick
	End Sub
	
	''' <summary>
	''' Every curve receives the event, and each curve decides for itself whether it is hit.
	''' </summary>
	Public Sub MouseDown(ByVal x As Double, ByVal y As Double, ByVal SelectedItems As clsAllSelectedItems) Implements IGUIEvents.MouseDown
		Call DataCurveMouseDown((x), (y), SelectedItems)
	End Sub
	
	Private Sub DataCurveMouseDown(ByVal x As Double, ByVal y As Double, ByVal SelectedItems As clsAllSelectedItems)
		Dim enumObjects As IDictionaryEnumerator
		Dim DataKVP As DictionaryEntry
		
		enumObjects = m_Objects.GetEnumerator
		Do While enumObjects.MoveNext
			DataKVP = enumObjects.Current
			If TypeOf DataKVP.Value Is clsDataCurve Then
				CType(DataKVP.Value, clsDataCurve).MouseDown((x), (y), SelectedItems)
			End If
		Loop 
		
		
	End Sub
	
	Public Sub MouseUp(ByVal sender As PictureBox, ByVal e As MouseEventArgs) Implements IGUIEvents.MouseUp
	End Sub
	
	Public Sub Paint(ByVal sender As PictureBox, ByVal e As System.Windows.Forms.PaintEventArgs) Implements IGUIEvents.Paint
	End Sub
	
	''' <summary>
	''' Curve limits come back as maximum then minimum. With no curves, the results remain at the
	''' inverted sentinels -99999 and 99999.
	''' </summary>
	Public Sub FindDepthLimits(ByRef MaxDepth As Double, ByRef MinDepth As Double)
		Dim d As Double
		Dim e As Double
		Dim node As DictionaryEntry
		Dim nodeenum As IDictionaryEnumerator
		
		MaxDepth = -99999
		MinDepth = 99999
		nodeenum = m_Objects.GetEnumerator
		Do While nodeenum.MoveNext
			node = nodeenum.Current
			If TypeOf node.Value Is clsDataCurve Then
				CType(node.Value, clsDataCurve).FindDepthLimits(d, e)
				If d > MaxDepth Then MaxDepth = d
				If e < MinDepth Then MinDepth = e
			End If
		Loop 
	End Sub
	
	Public Sub MouseMove(ByVal x As Double, ByVal y As Double, ByVal SelectedItems As clsAllSelectedItems) Implements IGUIEvents.MouseMove
		Call DataCurveMouseMove((x), (y), SelectedItems)
	End Sub
	
	Private Sub DataCurveMouseMove(ByVal x As Double, ByVal y As Double, ByVal SelectedItems As clsAllSelectedItems)
		Dim enumObjects As IDictionaryEnumerator
		Dim DataKVP As DictionaryEntry
		
		enumObjects = m_Objects.GetEnumerator
		Do While enumObjects.MoveNext
			DataKVP = enumObjects.Current
			If TypeOf DataKVP.Value Is clsDataCurve Then
				CType(DataKVP.Value, clsDataCurve).MouseMove(x, y, SelectedItems)
			End If
		Loop 
	End Sub
	
	
	''' <summary>
	''' The curve's minimum depth comes back in d2, and nulls are filled from NewDepth to just below
	''' it. For example, a numeric curve with minimum 50 and step 1 fills from the new start to 50 -
	''' 0.1 + 0.001 = 49.901 in steps of 0.1.
	''' </summary>
	Public Sub MakeMyStartDepth(ByVal NewDepth As Double)
		'the start depth of the track has changed
		'we need to add nulls/to all of our data curves to maintain the step size.
		Dim d1 As Double
		Dim d2 As Double
		Dim d3 As Double
		Dim DataKVP As DictionaryEntry
		Dim enumDataKVLs As IDictionaryEnumerator
		Dim DataObject As Object
		
		If m_StepSize = 0 Then m_StepSize = 1
		enumDataKVLs = m_Objects.GetEnumerator
		Do While enumDataKVLs.MoveNext
			DataKVP = enumDataKVLs.Current
			If TypeOf DataKVP.Value Is clsDataCurve Then
				DataObject = CType(DataKVP.Value, clsDataCurve).NullData
				CType(DataKVP.Value, clsDataCurve).FindDepthLimits(d1, d2)
				' Numeric curves (Double null data) are filled at a tenth of a step, the listed
				' object types at a full step, and any other type is skipped.
				If TypeOf DataObject Is Double Then
					d3 = 0.1 * m_StepSize
				ElseIf TypeOf DataObject Is clsLithoData Then 
					d3 = 1 * m_StepSize
				ElseIf TypeOf DataObject Is clsDepthData Then 
					d3 = 1 * m_StepSize
				ElseIf TypeOf DataObject Is clsPercentPorosityData Then 
					d3 = 1 * m_StepSize
				ElseIf TypeOf DataObject Is clsGrainSizeData Then 
					d3 = 1 * m_StepSize
				ElseIf TypeOf DataObject Is clsRNDSRTSNDRData Then 
					d3 = 1 * m_StepSize
				Else
					d3 = 0
					'could cause overlap... for now nothing... could try to do something for txt?
				End If
				If d3 > 0 Then CType(DataKVP.Value, clsDataCurve).DataFill(NewDepth, d2 - d3 + 0.001, d3, DataObject)
			End If
		Loop 
	End Sub
	
	''' <summary>
	''' Appends nulls after each curve's maximum depth d1: a litho curve ending at 80 with step 1 is
	''' filled from 81 to NewDepth in steps of 1.
	''' </summary>
	Public Sub MakeMyEndDepth(ByVal NewDepth As Double)
		Dim d1 As Double
		Dim d2 As Double
		Dim d3 As Double
		Dim DataKVP As DictionaryEntry
		Dim enumDataKVLs As IDictionaryEnumerator
		Dim DataObject As Object
		
		If m_StepSize = 0 Then m_StepSize = 1
		enumDataKVLs = m_Objects.GetEnumerator
		Do While enumDataKVLs.MoveNext
			DataKVP = enumDataKVLs.Current
			If TypeOf DataKVP.Value Is clsDataCurve Then
				DataObject = CType(DataKVP.Value, clsDataCurve).NullData
				CType(DataKVP.Value, clsDataCurve).FindDepthLimits(d1, d2)
				If TypeOf DataObject Is Double Then
					d3 = 0.1 * m_StepSize
				ElseIf TypeOf DataObject Is clsLithoData Then 
					d3 = 1 * m_StepSize
				ElseIf TypeOf DataObject Is clsDepthData Then 
					d3 = 1 * m_StepSize
				ElseIf TypeOf DataObject Is clsPercentPorosityData Then 
					d3 = 1 * m_StepSize
				ElseIf TypeOf DataObject Is clsGrainSizeData Then 
					d3 = 1 * m_StepSize
				ElseIf TypeOf DataObject Is clsRNDSRTSNDRData Then 
					d3 = 1 * m_StepSize
				Else
					d3 = 0
					'could cause overlap... for now nothing... could try to do something for txt?
				End If
				If d3 > 0 Then Call CType(DataKVP.Value, clsDataCurve).DataFill(d1 + d3, NewDepth, d3, DataObject)
			End If
		Loop 
	End Sub
	
	''' <summary>
	''' Clears the text, arrow and image collections and then resets every curve to the new depth
	''' range; a stored entry of the wrong type makes its implicit conversion throw.
	''' </summary>
	Public Sub InitTemplate(ByVal StartDepth As Double, ByVal EndDepth As Double)
		Dim objText As clsTextObject
		Dim objArrows As clsArrowObject
		Dim objBitmaps As clsBitmapObject
		Dim dataKVP As DictionaryEntry
		Dim EnumDataCurve As IDictionaryEnumerator
		
		objText = item("objText")
		objArrows = item("objArrows")
		objBitmaps = item("objImage")
		If Not objText Is Nothing Then objText.ClearText()
		If Not objArrows Is Nothing Then objArrows.ClearArrows()
		If Not objBitmaps Is Nothing Then objBitmaps.ClearBitmaps()
		EnumDataCurve = m_Objects.GetEnumerator
		Do While EnumDataCurve.MoveNext
			dataKVP = CType(EnumDataCurve.Current, DictionaryEntry)
			If TypeOf dataKVP.Value Is clsDataCurve Then
				CType(dataKVP.Value, clsDataCurve).InitTemplate((StartDepth), (EndDepth))
			End If
		Loop 
	End Sub
	
	''' <summary>
	''' Only arrow items are handled; anything else is ignored.
	''' </summary>
	Public Sub AddObject(ByVal obj As Object)
		If TypeOf obj Is clsArrowItem Then Call AddArrow(CType(obj, clsArrowItem))
	End Sub
	
	Public Sub DeleteObject(ByVal obj As Object)
		If TypeOf obj Is clsArrowItem Then Call DeleteArrow(CType(obj, clsArrowItem))
	End Sub
	
	''' <summary>
	''' Returns Nothing when the track has no arrow collection yet.
	''' </summary>
	Public Function ArrowAtMouse(ByVal gr As Drawing.Graphics, ByVal x As Double, ByVal y As Double) As clsArrowItem
		Dim objArrows As clsArrowObject
		
		objArrows = CType(item("objArrows"), clsArrowObject)
		If objArrows Is Nothing Then
			ArrowAtMouse = Nothing
			Exit Function
		End If
		ArrowAtMouse = objArrows.ArrowAtMouse(gr, (x), (y))
	End Function
	
	Private Sub DeleteArrow(ByVal arg As clsArrowItem)
		Dim arrows As clsArrowObject
		
		arrows = CType(item("objArrows"), clsArrowObject)
		If arrows Is Nothing Then Exit Sub
		arrows.RemoveArrow(arg)
	End Sub
	
	''' <summary>
	''' The arrow collection is created and stored on first use, so a later render finds it under
	''' "objArrows".
	''' </summary>
	Private Sub AddArrow(ByVal arg As clsArrowItem)
		Dim arrows As clsArrowObject
		
		arrows = CType(item("objArrows"), clsArrowObject)
		If arrows Is Nothing Then
			arrows = New clsArrowObject
			item("objArrows") = arrows
		End If
		
		Call arrows.AddArrow(arg)
	End Sub
	
	''' <summary>
	''' Copies the track's horizontal placement; RenderData passes these values to the arrow
	''' renderer.
	''' </summary>
	Private Sub TrackVariables(ByRef Left As Double, ByRef Width As Double)
		Left = item("Left")
		Width = item("Width")
	End Sub
	
	''' <summary>
	''' Text records are written first, and only for tracks that accept text; curve records follow
	''' only for numeric curves and curves whose null data is clsDepthData, so other curve types are
	''' not exported.
	''' </summary>
	Public Function ExportXMLData(ByVal Indent As String) As String
		Dim sb As New System.Text.StringBuilder
		Dim datacurves() As clsDataCurve
		Dim dc As clsDataCurve
		Dim strTrackName As String
		Dim objtext As clsTextObject
		
		
		'all of our data
		datacurves = AllData()
		strTrackName = Name.ToUpper
		' The name is normalised for the records, so "Grain Size" becomes "GRAIN_SIZE".
		strTrackName = strTrackName.Replace(" ", "_")
		Console.WriteLine(Name)
		If CanAcceptText Then
			objtext = Item("objText")
			If Not objtext Is Nothing Then
				sb.Append(objtext.ExportXMLTextRecords(Indent & vbTab, strTrackName))
			End If
		End If
		
		If Not datacurves Is Nothing Then
			For Each dc In datacurves
				If Not dc Is Nothing Then
					If dc.IsDataNumeric Then
						sb.Append(dc.ExportXMLRecord(Indent & vbTab))
					ElseIf TypeOf dc.NullData Is clsDepthData Then 
						sb.Append(dc.ExportXMLRecord(Indent & vbTab))
					End If
				End If
			Next dc
		End If
		ExportXMLData = sb.ToString
	End Function
	
End Class
