' Gathers WITS text from a file loaded into memory or from a serial port, pulls bit depth, hole
' depth, lagged depth, gas and ROP values out of it with one regex, and writes them into two data
' curves chosen by the user. AssignWitsChannels must run before InitWitsCommPort because it
' supplies the port name. Both input paths append to or consume WitsFile from the front and hand
' chunks to ParseWitsTextIntoDataBase, which queues records in Data. Once twenty or more records
' are queued and both curves are set, UpdateWell writes them out and raises UpdatedWitsInformation
' for callers to poll.
Option Strict On
Imports System.IO.Ports
Imports System.Text.RegularExpressions
Friend Module ModWitsInterface


  ''' <summary>
  ''' These hold the last depths that produced a record, so a repeated depth value does not add a
  ''' second one; they start at zero.
  ''' </summary>
  Private LastLagDepth As Double
  Private LastHoleDepth As Double
  Private LastBitDepth As Double

  ''' <summary>
  ''' Records are keyed by the ever-rising DataCounter, so the sorted list enumerates them in
  ''' arrival order even after UpdateWell clears it.
  ''' </summary>
  Private Data As New SortedList
  Private DataCounter As Integer = 0

  Private ROPFromWitsData As clsDataCurve
  Private GASFromWitsData As clsDataCurve

  Public UpdatedWitsInformation As Boolean

  Private WithEvents WitsCommPort As SerialPort
  Private SerialPortName As String
  Private PromptRecord As String
  Private WitsFile As String = ""

  ''' <summary>
  ''' On Cancel both curves become Nothing, which stops the update step; the port name is taken from
  ''' the dialog either way.
  ''' </summary>
  Public Sub AssignWitsChannels(ByRef AllTracks As clsTrackObject)

    UpdatedWitsInformation = False

    frmSetWitsDataCurves.Tracks = AllTracks
    frmSetWitsDataCurves.ShowDialog()

    If frmSetWitsDataCurves.PressedOK = True Then
      ROPFromWitsData = frmSetWitsDataCurves.ROPData
      GASFromWitsData = frmSetWitsDataCurves.GASData
    Else
      ROPFromWitsData = Nothing
      GASFromWitsData = Nothing
    End If

    SerialPortName = frmSetWitsDataCurves.SerialPortName

  End Sub

  Public Sub InitWitsData(ByVal FileName As String)
    WitsFile = My.Computer.FileSystem.ReadAllText(FileName)
  End Sub
  ''' <summary>
  ''' The prompt record is framed by the "&amp;&amp;" start line and the "!!" end line and is sent
  ''' before every read.
  ''' </summary>
  Public Sub InitWitsCommPort(ByRef Port As SerialPort)
    WitsCommPort = Port
    WitsCommPort.PortName = SerialPortName

    PromptRecord = "&&" & vbCrLf
    PromptRecord += "0111-9999" & vbCrLf ' Recommended rig Id
    PromptRecord += "!!" & vbCrLf ' Recommended DOS terminator

  End Sub

  ''' <summary>
  ''' Rnd(1) lies in [0,1), so r is in [0,40) and CInt rounds the count to a value from 40 to 80
  ''' characters.
  ''' </summary>
  Public Sub SimulateWitsInput() 'for Simulating the Wits Input until I receive real Wits Input
    Dim NumberOfCharacters As Integer
    Dim WitsSegment As String
    Dim r As Double

    r = 40 * Rnd(1)
    NumberOfCharacters = CInt(40 + r)
    ' Clamping keeps Substring from throwing when fewer characters remain, down to an empty chunk.
    If NumberOfCharacters > WitsFile.Length Then NumberOfCharacters = WitsFile.Length
    'Get some data from already collected .txt file
    WitsSegment = WitsFile.Substring(0, NumberOfCharacters)
    WitsFile = WitsFile.Substring(NumberOfCharacters)
    ParseWitsTextIntoDataBase(WitsSegment)

    If Data.Count >= 20 Then
      If ROPFromWitsData IsNot Nothing And GASFromWitsData IsNot Nothing Then
        UpdateWell(ROPFromWitsData, GASFromWitsData)
        UpdatedWitsInformation = True
      End If
    End If

  End Sub

  Public Sub GetDataFromSerialPort()
    Dim LastIndex As Integer
    Dim WitsSegment As String

    WitsCommPort.Write(PromptRecord)
    WitsFile = WitsFile & WitsCommPort.ReadExisting
    ' LastIndexOf returns the first "!" of the last terminator, so the cut falls just after that
    ' character; with no "!!" the result is 0 and the call exits. For example, "!!" at index 250
    ' parses the first 251 characters.
    LastIndex = WitsFile.LastIndexOf("!!") + 1

    If LastIndex < 100 Then
      Exit Sub
    End If

    WitsSegment = WitsFile.Substring(0, LastIndex)
    WitsFile = WitsFile.Substring(LastIndex)
    ParseWitsTextIntoDataBase(WitsSegment)

    If Data.Count >= 20 Then
      If ROPFromWitsData IsNot Nothing And GASFromWitsData IsNot Nothing Then
        UpdateWell(ROPFromWitsData, GASFromWitsData)
        UpdatedWitsInformation = True
      End If
    End If

  End Sub

  ''' <summary>
  ''' A zero step size is replaced by 1 so FixDepth never divides by zero. Gas goes to lagged depth
  ''' and ROP to hole depth, only at depths the curve already holds, and gas below -150 or negative
  ''' ROP is stored as the -999.25 null value.
  ''' </summary>
  Public Sub UpdateWell(ByRef ROP As clsDataCurve, ByRef GAS As clsDataCurve)
    Dim Item As DictionaryEntry
    Dim WitsData As ClsWitsData
    Dim HoleStepSize As Double = ROP.Track.StepSize
    If HoleStepSize = 0 Then HoleStepSize = 1

    Dim ValueToBeSet As Double

    For Each Item In Data
      WitsData = CType(Item.Value, ClsWitsData)
      If WitsData.LagDepth > 0 Then
        If GAS.ContainsDepth(FixDepth(WitsData.LagDepth, HoleStepSize)) Then
          ValueToBeSet = WitsData.Gas
          If ValueToBeSet < -150 Then ValueToBeSet = -999.25
          GAS.Item(FixDepth(WitsData.LagDepth, HoleStepSize)) = ValueToBeSet
        End If
      End If

      If WitsData.HoleDepth > 0 Then
        If ROP.ContainsDepth(FixDepth(WitsData.HoleDepth, HoleStepSize)) Then
          ValueToBeSet = WitsData.Rop
          If ValueToBeSet < 0 Then ValueToBeSet = -999.25
          ROP.Item(FixDepth(WitsData.HoleDepth, HoleStepSize)) = ValueToBeSet
        End If
      End If

    Next
    Data.Clear()
  End Sub

  Private Function FixDepth(ByVal depth As Double, ByVal StepSize As Double) As Double
    ' Snaps depth down to a multiple of a tenth of the step, with 0.005 grid units of tolerance.
    ' With step 1, 123.456 gives Fix(1234.565)=1234, so 123.4, while 12.3996 gives
    ' Fix(124.001)=124, so 12.4.
    Return (Fix(depth / (0.1 * StepSize) + 0.005)) * (0.1 * StepSize)
  End Function

  Public Sub ParseWitsTextIntoDataBase(ByVal WitsDataInput As String)

    Dim Match As Match
    Dim MC As MatchCollection
    Dim DepthAsString As String

    Dim MatchIndex As Integer

    ' Matches an optional sign, then a single 0 or an integer without leading zeros, then an
    ' optional fraction.
    Const DoublePrecisionMatch As String = "(\+|\-)?([1-9]{1}\d*|[0]{1})(\.\d*)?"

    ' Each item is a four-digit code, then its value, then a required CRLF; the ROP pattern allows
    ' no whitespace between code and value.
    Const matchBitDepth As String = "(\r\n)?0108\s*(?<BitDepth>" & DoublePrecisionMatch & ")\s*(\r\n)"
    Const MatchHoleDepth As String = "(\r\n)?0110\s*(?<HoleDepth>" & DoublePrecisionMatch & ")\s*(\r\n)"
    Const matchLaggedDepth As String = "(\r\n)?0139\s*(?<LagDepth>" & DoublePrecisionMatch & ")\s*(\r\n)"
    Const matchGas As String = "(\r\n)?0140\s*(?<LaggedGas>" & DoublePrecisionMatch & ")\s*(\r\n)"
    Const matchROP As String = "(\r\n)?0113(?<ROP>" & DoublePrecisionMatch & ")\s*(\r\n)"
    Const MatchAll As String = "(" & matchBitDepth & "|" & MatchHoleDepth & "|" & matchLaggedDepth & "|" & matchGas & "|" & matchROP & ")"

    Dim r As New Regex(MatchAll, RegexOptions.Multiline)

    ' Static values persist across calls, so a depth read in one chunk can pair with gas or ROP
    ' that arrives in a later chunk.
    Static LagDepth As Double = -999    ' Used to see if channel reports a different value
    Static HoleDepth As Double = -999 ' Used to see if channel reports a different value
    Static BitDepth As Double = -999
    Static LaggedGas As Double = -999   ' Used to see if channel reports a different value
    Static ROP As Double = -999         ' Used to see if channel reports a different value
    Static TotalGas As Double = -999    ' Used to see if channel reports a different value

    Static FileHolder As String = "" ' Holds info from received file

    Dim WitsInfo As ClsWitsData
    MatchIndex = 0
    Try
      FileHolder = FileHolder & WitsDataInput
      MC = r.Matches(FileHolder)
      Dim NewDataEventOccurred As Boolean = False

      For Each Match In MC
        'If Match end is > previous most farthest advanced match end
        If Match.Index + Match.Length > MatchIndex Then
          MatchIndex = Match.Index + Match.Length
        End If
        If Match.Groups.Item("BitDepth").Success Then
          DepthAsString = Match.Result("${BitDepth}")
          BitDepth = CDbl(DepthAsString)
        End If

        If Match.Groups.Item("HoleDepth").Success Then
          DepthAsString = Match.Result("${HoleDepth}")
          HoleDepth = CDbl(DepthAsString)
        End If

        If Match.Groups.Item("LagDepth").Success Then
          DepthAsString = Match.Result("${LagDepth}")
          LagDepth = CDbl(DepthAsString)
        End If

        If Match.Groups.Item("LaggedGas").Success Then
          DepthAsString = Match.Result("${LaggedGas}")
          LaggedGas = CDbl(DepthAsString)
          ' TotalGas keeps the highest gas seen since the last record.
          If LaggedGas > TotalGas Then TotalGas = LaggedGas
        End If

        If Match.Groups.Item("ROP").Success Then
          DepthAsString = Match.Result("${ROP}")
          ROP = CDbl(DepthAsString)
        End If
        WitsInfo = New ClsWitsData
        ' This check stops a repeated depth from adding a second record.
        If LagDepth <> LastLagDepth Then
          If TotalGas >= 0 And LagDepth > 0 Then
            WitsInfo.LagDepth = LagDepth
            WitsInfo.Gas = TotalGas
            NewDataEventOccurred = True
            TotalGas = -9999 'Reset totalGas so that old gas values are not loaded
            LastLagDepth = LagDepth
          End If
        End If
        If HoleDepth <> LastHoleDepth Then
          If HoleDepth > 0 And ROP > 0 Then
            WitsInfo.HoleDepth = HoleDepth
            WitsInfo.Rop = ROP
            NewDataEventOccurred = True
            LastHoleDepth = HoleDepth
            ROP = -9999 'reset Rop so that old rop values are not loaded
          End If
        End If

        If NewDataEventOccurred Then
          NewDataEventOccurred = False
          DataCounter += 1
          Data.Add(DataCounter, WitsInfo)
        End If
      Next

      'Clean up file holder.
      FileHolder = FileHolder.Substring(MatchIndex)

    Catch ex As Exception
      ' FileHolder is left untrimmed here, so its whole text is parsed again on the next call.
      ErrorEvent(ex)
      MsgBox(ex.Message)
    End Try

  End Sub
End Module
