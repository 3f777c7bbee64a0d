' Imports a well-log XML file into existing data curves, tracks and a header lookup. ReadGPXML
' loads the file into a DataSet and parses header, well-description and depth-status tables
' straight away. Text tables and numeric table roots are only recorded, in two module-level
' cross-reference collections. The shared cross-reference form then opens twice, first to pair
' numeric roots with numeric curves and then to pair text tables with text-capable tracks, and
' only pairs confirmed with OK are imported. The six code tables must be filled by InitCodes
' before any WELL_DATA row is decoded, which ReadGPXML does on every call.
Imports System.Collections.ObjectModel

Module ModImportGP_XML
    ''' <summary>
    ''' Code-to-name tables filled by InitCodes and indexed by the integer code read from a field.
    ''' The declared bound sets the largest usable code, e.g. 0 to 60 for lithology. A code inside
    ''' the bound that was never assigned gives Nothing. A code past the bound, or a negative one,
    ''' throws IndexOutOfRangeException, which ReadGPXML's handler catches, ending the import.
    ''' </summary>
    Private LookupLitho(60) As String
    Private LookupAccessories(130) As String
    Private LookupOilStain(10) As String
    Private LookupPorosityTypes(15) As String
    Private LookupRoundness(10) As String
    Private LookupSorting(5) As String

    ''' <summary>
    ''' One pairing between a source table root and the name of the curve or track it feeds. Entries
    ''' start with an empty m_DataCurveName, and after the dialog returns OK the import loops act
    ''' only on entries where both names are non-empty.
    ''' </summary>
    Public Class ClsDataCrossReference
        Public m_DataCurveName As String = ""
        Public m_TableRootName As String = ""
        ''' <summary>
        ''' The cross-reference lists set DisplayMember to "ToString", so this property supplies the
        ''' row text, e.g. root GR with no target yet shows "GR Goes into ".
        ''' </summary>
        ReadOnly Property ToString() As String
            Get
                Return m_TableRootName + " Goes into " + m_DataCurveName
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Filled by ReadGPXML's table scan and read by the two dialog steps. Both are module-level, so
    ''' ReadGPXML clears them first; otherwise entries from a previously imported file would be
    ''' offered again.
    ''' </summary>
    Private NumericCurvesLookup As New Collection(Of ClsDataCrossReference)
    Private TextCurvesLookup As New Collection(Of ClsDataCrossReference)

    ''' <summary>
    ''' Reads the whole file, then makes one pass over its tables: header, WELL_DATA and DEPTH_DATA
    ''' are parsed at once, while text tables and numeric roots are only recorded. The two dialog
    ''' steps run after the pass so that every table is known before any pairing is offered.
    ''' </summary>
    Sub ReadGPXML(ByVal Filename As String, ByRef DataCurves() As ClsDataCurve, ByRef Tracks() As ClsTrackItem,
                  ByRef Header As IControlLookUp)
        Dim ds As New DataSet
        Dim Table As DataTable
        ' Clear both lookups and refill the code tables so each import starts from the same state.
        NumericCurvesLookup.Clear()
        TextCurvesLookup.Clear()
        InitCodes()
        Try
            ' Auto lets the DataSet take its tables and columns from the file itself, which is why
            ' each parser checks that its columns exist before reading any row.
            ds.ReadXml(Filename, XmlReadMode.Auto)

            For Each Table In ds.Tables

                Select Case Table.TableName
                    Case "GP_Header_Data"
                        ParseHeader(Header, Table)
                    Case "WELL_DATA"
                        ' WELL_DATA needs a lithology curve; grain size, percent porosity and the
                        ' RNDSRTSNDR curve are looked up as well but may be Nothing. Each lookup
                        ' takes the first curve whose NullData has the given type.
                        Dim Lithology As ClsDataCurve = FindDataCurve(Of clsLithoData)(DataCurves)
                        Dim GrnSz As ClsDataCurve = FindDataCurve(Of clsGrainSizeData)(DataCurves)
                        Dim PrcntPor As ClsDataCurve = FindDataCurve(Of clsPercentPorosityData)(DataCurves)
                        Dim RNDSRTSNDR As ClsDataCurve = FindDataCurve(Of clsRNDSRTSNDRData)(DataCurves)
                        If Lithology Is Nothing = False Then
                            System.Console.WriteLine("Parsing Lithology")
                            ParseWELL_DATA(Lithology, GrnSz, PrcntPor, RNDSRTSNDR, Table)
                        End If
                    Case "DEPTH_DATA"
                        Dim DepthCurve As ClsDataCurve = FindDataCurve(Of clsDepthData)(DataCurves)
                        If DepthCurve Is Nothing = False Then
                            System.Console.WriteLine("Parsing depth")
                            ParseDEPTH_DATA(DepthCurve, Table)
                        End If

                    ' Text tables are only recorded here; their rows are read by ImportText after
                    ' they are paired with tracks.
                    Case "LITHOTEXT_DATA", "ENGTEXT_DATA", "EXTRATEXT_DATA"
                        Dim DataXRef As New ClsDataCrossReference
                        DataXRef.m_TableRootName = Table.TableName
                        TextCurvesLookup.Add(DataXRef)

                    Case Else
                        Dim RootTable As String = Table.TableName

                        ' A table counts as a numeric root only when its _ATTR_DATA, _SCALE_DATA
                        ' and _DATA siblings all exist, e.g. a table GR registers only if
                        ' GR_ATTR_DATA, GR_SCALE_DATA and GR_DATA are present. The sibling tables
                        ' fail the same test unless further suffixed tables exist, so normally
                        ' only the root is added.
                        If (ds.Tables.Contains(RootTable & "_ATTR_DATA") And ds.Tables.Contains(RootTable & "_SCALE_DATA") And ds.Tables.Contains(RootTable & "_DATA")) Then
                            Dim DataXRef As New ClsDataCrossReference
                            DataXRef.m_TableRootName = RootTable
                            NumericCurvesLookup.Add(DataXRef)
                        End If
                End Select
            Next
            ' Numeric pairing runs before text pairing, and an exception in the first skips the
            ' second.
            SelectCurvesToImport(ds, DataCurves)
            ImportTextIntoTracks(ds, Tracks)
        Catch ex As Exception
            ' Any exception from reading, parsing or either dialog ends the import here; steps
            ' after the failing one do not run.
            ErrorEvent(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Offers each recorded text table for pairing with a track that accepts text, then imports
    ''' every confirmed pair. The form is shared with SelectCurvesToImport, so both of its lists are
    ''' cleared before filling.
    ''' </summary>
    Private Sub ImportTextIntoTracks(ByRef ds As DataSet, ByRef Tracks() As ClsTrackItem)

        ' ShowDialog throws on a form that is already visible, so after Show the form is hidden
        ' again before the modal call below.
        frmXMLCrossReferences.Show()
        frmXMLCrossReferences.Visible = False
        frmXMLCrossReferences.lstDataMatch.Items.Clear()
        frmXMLCrossReferences.cmbMatchWith.Items.Clear()
        frmXMLCrossReferences.lstDataMatch.DisplayMember = "ToString"


        For Each DataXRef As ClsDataCrossReference In TextCurvesLookup
            frmXMLCrossReferences.lstDataMatch.Items.Add(DataXRef)
        Next

        ' Only tracks whose CanAcceptText is True are offered, and Nothing slots in the array are
        ' skipped.
        For Each trk As ClsTrackItem In Tracks
            If trk Is Nothing = False Then
                If trk.CanAcceptText = True Then
                    frmXMLCrossReferences.cmbMatchWith.Items.Add(trk.Name)
                End If
            End If
        Next

        Dim result As DialogResult = frmXMLCrossReferences.ShowDialog
        ' Pairs are imported only when the dialog returns OK; any other result leaves every track
        ' as it was.
        If result = DialogResult.OK Then
            For Each Item As Object In frmXMLCrossReferences.lstDataMatch.Items
                Dim DX As ClsDataCrossReference = CType(Item, ClsDataCrossReference)
                ' Each list item is cast back to ClsDataCrossReference; a pair is used only when
                ' both the table name and the target name are set.
                If DX.m_DataCurveName <> "" And DX.m_TableRootName <> "" Then
                    For Each trk As ClsTrackItem In Tracks
                        If trk Is Nothing = False Then
                            ' The first track with a matching name is used, and Exit For ends the
                            ' search even when the table name is not one of the three text tables.
                            If trk.Name = DX.m_DataCurveName Then
                                Select Case DX.m_TableRootName
                                    Case "LITHOTEXT_DATA", "ENGTEXT_DATA", "EXTRATEXT_DATA"
                                        System.Console.WriteLine("Track=" & trk.Name & " From Table=" & DX.m_TableRootName)

                                        ' The table name was taken from this same DataSet during
                                        ' the scan in ReadGPXML, so the lookup finds the table it
                                        ' came from.
                                        Dim dt As DataTable = ds.Tables(DX.m_TableRootName)
                                        ImportText(trk, dt)
                                End Select
                                Exit For
                            End If
                        End If
                    Next
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Offers each recorded numeric root for pairing with a numeric curve, then loads each
    ''' confirmed pair through ParseNUMBERS.
    ''' </summary>
    Private Sub SelectCurvesToImport(ByRef ds As DataSet, ByRef DataCurves() As ClsDataCurve)

        frmXMLCrossReferences.Show()
        frmXMLCrossReferences.Visible = False
        frmXMLCrossReferences.lstDataMatch.Items.Clear()
        frmXMLCrossReferences.cmbMatchWith.Items.Clear()
        frmXMLCrossReferences.lstDataMatch.DisplayMember = "ToString"


        For Each DataXRef As ClsDataCrossReference In NumericCurvesLookup
            frmXMLCrossReferences.lstDataMatch.Items.Add(DataXRef)
        Next

        For Each datc As ClsDataCurve In DataCurves
            If datc Is Nothing = False Then
                If datc.IsDataNumeric = True Then 'Only display those curves that contain numeric data
                    frmXMLCrossReferences.cmbMatchWith.Items.Add(datc.DataName)
                End If
            End If
        Next

        Dim result As DialogResult = frmXMLCrossReferences.ShowDialog
        ' Pairs are loaded only when the dialog returns OK; any other result leaves every curve as
        ' it was.
        If result = DialogResult.OK Then
            For Each Item As Object In frmXMLCrossReferences.lstDataMatch.Items
                Dim DX As ClsDataCrossReference = CType(Item, ClsDataCrossReference)
                If DX.m_DataCurveName <> "" And DX.m_TableRootName <> "" Then
                    ' Curves are matched on DataName, and only the first match is filled.
                    For Each datc As ClsDataCurve In DataCurves
                        If datc Is Nothing = False Then
                            If datc.DataName = DX.m_DataCurveName Then
                                System.Console.WriteLine("Data=" & datc.DataName & " From Table=" & DX.m_TableRootName)
                                ' The three sibling tables are fetched by suffix; the scan in
                                ' ReadGPXML registered only roots for which all three exist.
                                Dim DataTbl As DataTable = ds.Tables(DX.m_TableRootName & "_DATA")
                                Dim Att As DataTable = ds.Tables(DX.m_TableRootName & "_ATTR_DATA")
                                Dim Scl As DataTable = ds.Tables(DX.m_TableRootName & "_SCALE_DATA")
                                ParseNUMBERS(DX.m_TableRootName, datc, DataTbl, Att, Scl)
                                Exit For
                            End If
                        End If
                    Next
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' Applies DEPTH_DATA rows, each a DEPTH_DEPTH, DEPTH_FIELD and DEPTH_VALUE triple, to the
    ''' depth-curve item at that depth. Rows are applied in table order, so when two rows write the
    ''' same key at one depth the later one wins.
    ''' </summary>
    Private Sub ParseDEPTH_DATA(ByRef DepthCurve As ClsDataCurve, ByRef DepthTable As DataTable)
        ' Without all three columns nothing is read.
        If ValidDepthData(DepthTable) = False Then
            Exit Sub
        End If
        Dim MaxRow As Integer = DepthTable.Rows.Count - 1
        Dim RowCnt As Integer = 0
        While RowCnt <= MaxRow
            Dim tRow As DataRow = DepthTable.Rows(RowCnt)
            RowCnt += 1
            ' An empty or non-numeric depth becomes -999.25 and is still offered to the curve.
            Dim Depth As Double = ParseDepth(tRow.Item("DEPTH_DEPTH").ToString)

            ' The curve's default property, indexed by depth, decides whether the row is applied;
            ' only then is the item fetched.
            If DepthCurve(Depth) = True Then
                Dim dep As clsDepthData = DepthCurve.Item(Depth)

                Dim parm As String = tRow.Item("DEPTH_FIELD").ToString.Trim
                Dim val As String = tRow.Item("DEPTH_VALUE").ToString.Trim
                Select Case parm
                    Case "RSTAT"
                        ' RSTAT values starting with S0 or S1 go to the left status as SL plus
                        ' everything after the S, e.g. "S1" becomes "SL1" and "S0A" becomes
                        ' "SL0A". Any other RSTAT value goes to the right status unchanged. Left
                        ' returns the whole string when it is shorter than two characters, so "S"
                        ' takes the else branch.
                        If Left(val, 2) = "S1" Or Left(val, 2) = "S0" Then
                            dep.Item("Depth_LS") = "SL" & val.Substring(1)
                        Else
                            dep.Item("Depth_RS") = val
                        End If
                    Case "LSTAT"
                        dep.Item("Depth_LS") = val
                    ' FRM rows are matched but write nothing; field names not listed are ignored
                    ' as well.
                    Case "FRM"

                    Case "ROT"
                        dep.Item("Depth_Bit") = val
                End Select
            End If
        End While
    End Sub

    ''' <summary>
    ''' True only when the DEPTH_FIELD, DEPTH_VALUE and DEPTH_DEPTH columns all exist.
    ''' </summary>
    Private Function ValidDepthData(ByVal DepthDat As DataTable) As Boolean
        With DepthDat.Columns
            If .Contains("DEPTH_FIELD") = False Then
                Return False
            End If
            If .Contains("DEPTH_VALUE") = False Then
                Return False
            End If
            If .Contains("DEPTH_DEPTH") = False Then
                Return False
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' Decodes each WELL_DATA row into the lithology item at its depth and, where present, into the
    ''' grain-size, percent-porosity and RNDSRTSNDR items at the same depth. The companion curves
    ''' may be Nothing; the messages below only report that, and parsing still goes ahead.
    ''' </summary>
    Private Sub ParseWELL_DATA(ByRef WellCurve As ClsDataCurve, ByRef GrnSz As ClsDataCurve, ByRef PrcntPor As ClsDataCurve,
                               ByRef RNDSRTSNDR As ClsDataCurve, ByRef WellTable As DataTable)
        Dim MaxRow As Integer = WellTable.Rows.Count - 1
        Dim RowCnt As Integer = 0
        Dim GrainSize As clsGrainSizeData = Nothing
        Dim PerPor As clsPercentPorosityData = Nothing
        Dim RDRCL As clsRNDSRTSNDRData = Nothing
        Dim Lith As clsLithoData
        If GrnSz Is Nothing = True Then
            System.Console.WriteLine("No GrainSize")
        End If
        If PrcntPor Is Nothing = True Then
            System.Console.WriteLine("No percent porosity")
        End If
        If RNDSRTSNDR Is Nothing = True Then
            System.Console.WriteLine("No sneider")
        End If
        ' The column check runs after the messages, so they print even for a table that is then
        ' skipped.
        If ValidWellData(WellTable) = False Then
            Exit Sub
        End If


        While RowCnt <= MaxRow
            Dim tRow As DataRow = WellTable.Rows(RowCnt)
            RowCnt += 1
            Dim Depth As Double = ParseDepth(tRow.Item("Depth").ToString)
            ' Each companion item is resolved again for every row and reset to Nothing when its
            ' curve lacks that depth, so an item from an earlier row is never written at a later
            ' depth.
            If GrnSz Is Nothing = False Then
                If GrnSz(Depth) = True Then
                    GrainSize = GrnSz.Item(Depth)
                Else
                    GrainSize = Nothing
                End If
            Else
                GrainSize = Nothing
            End If

            If PrcntPor Is Nothing = False Then
                If PrcntPor(Depth) = True Then
                    PerPor = PrcntPor.Item(Depth)
                Else
                    PerPor = Nothing
                End If
            Else
                PerPor = Nothing
            End If

            If RNDSRTSNDR Is Nothing = False Then
                If RNDSRTSNDR(Depth) = True Then
                    RDRCL = RNDSRTSNDR.Item(Depth)
                Else
                    RDRCL = Nothing
                End If
            Else
                RDRCL = Nothing
            End If

            ' Everything, the companion items included, is written only when the lithology curve
            ' accepts this depth.
            If WellCurve(Depth) = True Then
                Lith = WellCurve.Item(Depth)
                With Lith
                    ' Code columns pass through ParseField, so blank or non-integer text becomes
                    ' code 0, which every table maps to an empty string; e.g. Up_lith_ID "3" gives
                    ' "Sandstone".
                    .Item("ULitho") = LookupLitho(ParseField(tRow.Item("Up_lith_ID").ToString))
                    .Item("LLitho") = LookupLitho(ParseField(tRow.Item("Lo_lith_ID").ToString))

                    ' Accessory codes in the unassigned gaps (37 to 50, 60, 65 to 100, 128 to 130)
                    ' give Nothing.
                    .Item("Uac1") = LookupAccessories(ParseField(tRow.Item("Up_Ac1").ToString))
                    .Item("Uac2") = LookupAccessories(ParseField(tRow.Item("Up_Ac2").ToString))
                    .Item("Uac3") = LookupAccessories(ParseField(tRow.Item("Up_Ac3").ToString))

                    .Item("Lac1") = LookupAccessories(ParseField(tRow.Item("Lo_Ac1").ToString))
                    .Item("Lac2") = LookupAccessories(ParseField(tRow.Item("Lo_Ac2").ToString))
                    .Item("Lac3") = LookupAccessories(ParseField(tRow.Item("Lo_Ac3").ToString))

                    'lookup
                    .Item("OS") = LookupOilStain(ParseField(tRow.Item("OS_ID").ToString))
                    'lookup
                    .Item("POR") = LookupPorosityTypes(ParseField(tRow.Item("Por_Type_ID").ToString))
                End With
                If GrainSize Is Nothing = False Then
                    ' ParseField's Integer is narrowed to Byte for ReverseGrnSzBits, so a code
                    ' above 255 or below 0 throws OverflowException and ends the import.
                    GrainSize.Item("Ugrnsz") = ReverseGrnSzBits(ParseField(tRow.Item("Up_Grn_Sz").ToString))
                Else
                End If
                If PerPor Is Nothing = False Then
                    ' CByte likewise throws for a percentage outside 0 to 255; blank text becomes
                    ' 0.
                    PerPor.Item("UPerPor") = CByte(ParseField(tRow.Item("Up_Prcnt_Por").ToString))
                Else
                End If
                If RDRCL Is Nothing = False Then
                    ' Sn_Index is stored as trimmed raw text with no code lookup.
                    RDRCL.Item("Sneider") = tRow.Item("Sn_Index").ToString.Trim
                    RDRCL.Item("Round") = LookupRoundness(ParseField(tRow.Item("RND_ID").ToString))
                    RDRCL.Item("Sort") = LookupSorting(ParseField(tRow.Item("SRT_ID").ToString))
                Else
                End If
            End If
        End While
    End Sub

    ''' <summary>
    ''' Every listed column must be present; a single missing one makes ParseWELL_DATA skip the
    ''' whole table.
    ''' </summary>
    Private Function ValidWellData(ByVal Well As DataTable) As Boolean
        With Well.Columns
            If .Contains("Depth") = False Then
                Return False
            End If
            If .Contains("Up_lith_ID") = False Then
                Return False
            End If
            If .Contains("Lo_lith_ID") = False Then
                Return False
            End If
            If .Contains("Up_Ac1") = False Then
                Return False
            End If
            If .Contains("Up_Ac2") = False Then
                Return False
            End If
            If .Contains("Up_Ac3") = False Then
                Return False
            End If
            If .Contains("Lo_Ac1") = False Then
                Return False
            End If
            If .Contains("Lo_Ac2") = False Then
                Return False
            End If
            If .Contains("Lo_Ac3") = False Then
                Return False
            End If
            If .Contains("Sn_Index") = False Then
                Return False
            End If
            If .Contains("Up_Grn_Sz") = False Then
                Return False
            End If
            If .Contains("Lo_Grn_Sz") = False Then
                Return False
            End If
            If .Contains("Up_Prcnt_Por") = False Then
                Return False
            End If
            If .Contains("Lo_Prcnt_Por") = False Then
                Return False
            End If
            If .Contains("OS_ID") = False Then
                Return False
            End If
            If .Contains("Por_Type_ID") = False Then
                Return False
            End If
            If .Contains("RND_ID") = False Then
                Return False
            End If
            If .Contains("SRT_ID") = False Then
                Return False
            End If
        End With
        Return True
    End Function


    ''' <summary>
    ''' Turns a code field into an integer for the lookup tables; blank or non-integer text such as
    ''' "3.0" or "abc" gives 0.
    ''' </summary>
    Private Function ParseField(ByVal arg As String) As Integer
        If arg = Nothing Then
            Return 0
        End If
        Dim Code As Integer
        If Integer.TryParse(arg, Code) Then
            Return Code
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Mirrors the low six bits, so bit 0 moves to bit 5, bit 1 to bit 4, and so on, while bits 6
    ''' and 7 are dropped. E.g. 5 (000101) gives 40 (101000), and 64 gives 0.
    ''' </summary>
    Private Function ReverseGrnSzBits(ByVal arg As Byte) As Byte
        Dim TestBit As Byte = 32
        Dim SetBit As Byte = 1
        Dim RetVal As Byte = 0
        ' TestBit walks down 32, 16, …, 1 while SetBit walks up 1, 2, …, 32. After six steps
        ' SetBit reaches 64, which is still within Byte range.
        For CNT As Integer = 1 To 6
            If (arg And SetBit) <> 0 Then
                RetVal = RetVal Or TestBit
            End If
            TestBit = TestBit \ 2
            SetBit *= 2
        Next
        Return RetVal
    End Function
    ''' <summary>
    ''' Converts depth text to a Double, with -999.25 for empty or non-numeric text; e.g. "1250.5"
    ''' gives 1250.5 and "n/a" gives -999.25. ImportText drops such rows through its depth above 0
    ''' test, while the other parsers pass the value on to the curve.
    ''' </summary>
    Private Function ParseDepth(ByVal arg As String) As Double
        If arg = Nothing Then
            Return -999.25
        End If
        If IsNumeric(arg) Then
            Return Double.Parse(arg)
        End If
        Return -999.25
    End Function
    ''' <summary>
    ''' Same rule as ParseDepth, used for curve values, scale limits, font sizes and interval
    ''' bounds, so an unreadable value is stored as -999.25.
    ''' </summary>
    Private Function ParseValue(ByVal arg As String) As Double
        If arg = Nothing Then
            Return -999.25
        End If
        If IsNumeric(arg) Then
            Return Double.Parse(arg)
        End If
        Return -999.25
    End Function

    ''' <summary>
    ''' Adds each row's trimmed field and value to the header lookup. Rows with a blank field name
    ''' are skipped, while a blank value is still added.
    ''' </summary>
    Private Sub ParseHeader(ByRef Header As IControlLookUp, ByRef hdrData As DataTable)
        If ValidHeader(hdrData) = False Then
            Exit Sub
        End If
        Dim MaxRow As Integer = hdrData.Rows.Count - 1
        Dim RowCnt As Integer = 0
        While RowCnt <= MaxRow
            Dim hdr As DataRow = hdrData.Rows(RowCnt)
            RowCnt += 1
            Dim strField As String = hdr.Item("GP_Header_Field").ToString
            Dim strValue As String = hdr.Item("GP_Header_Value").ToString
            If strField.Trim <> "" Then
                Header.Add(strField.Trim, strValue.Trim)
            End If
        End While
    End Sub
    ''' <summary>
    ''' True only when both the GP_Header_Field and GP_Header_Value columns exist.
    ''' </summary>
    Private Function ValidHeader(ByVal Header As DataTable) As Boolean
        With Header.Columns
            If .Contains("GP_Header_Field") = False Then
                Return False
            End If
            If .Contains("GP_Header_Value") = False Then
                Return False
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' Loads one numeric root in three parts: values from the _DATA table, then depth-ranged
    ''' scales, then display attributes. Column names are the root name plus a fixed suffix, e.g.
    ''' root GR reads GR_DEPTH and GR_VALUE. When Data is Nothing none of the three parts runs, even
    ''' if the other tables exist.
    ''' </summary>
    Private Sub ParseNUMBERS(ByVal RootName As String, ByRef NumberedCurve As ClsDataCurve, ByRef Data As DataTable,
                             ByRef AttributeTable As DataTable, ByRef ScaleTable As DataTable)
        Dim CurvRow As DataRow
        Dim CurvX As Double
        Dim CurvY As Double
        Dim ScaleLow As Double
        Dim ScaleHigh As Double
        Dim FromDepth As Double
        Dim ToDepth As Double
        Dim AttributeField As String
        Dim AttributeValue As String
        Dim ScaleItem As ClsScaleItem
        Dim MaxRow As Integer
        Dim RowCnt As Integer
        If Data Is Nothing = False Then
            RowCnt = 0
            MaxRow = Data.Rows.Count - 1
            If ValidNumbers(Data, RootName) = True Then
                ' Each row sets the curve value at its depth only when the curve's default
                ' property accepts that depth; an unreadable value is stored as -999.25.
                While RowCnt <= MaxRow
                    CurvRow = Data.Rows(RowCnt)
                    RowCnt += 1
                    CurvX = ParseDepth(CurvRow.Item(RootName & "_DEPTH").ToString)
                    CurvY = ParseValue(CurvRow.Item(RootName & "_VALUE").ToString)
                    If NumberedCurve(CurvX) Then
                        NumberedCurve.Item(CurvX) = CurvY
                    End If
                End While
            End If
            If ScaleTable Is Nothing = False Then
                MaxRow = ScaleTable.Rows.Count - 1
                RowCnt = 0
                ' Existing scales are cleared whenever the table has rows, before the column
                ' check. A table with rows but wrong column names therefore leaves the curve with
                ' no scales, while an empty table keeps the old ones.
                If ScaleTable.Rows.Count > 0 Then
                    NumberedCurve.Scales.Clear()
                End If
                If ValidScales(ScaleTable, RootName) = True Then
                    While RowCnt <= MaxRow
                        CurvRow = ScaleTable.Rows(RowCnt)
                        RowCnt += 1
                        FromDepth = ParseDepth(CurvRow.Item(RootName & "_STARTDEPTH").ToString)
                        ToDepth = ParseDepth(CurvRow.Item(RootName & "_ENDDEPTH").ToString)
                        ScaleLow = ParseValue(CurvRow.Item(RootName & "_SCALELOW").ToString)
                        ScaleHigh = ParseValue(CurvRow.Item(RootName & "_SCALEHIGH").ToString)
                        ' Each scale row becomes one ClsScaleItem covering FromDepth to ToDepth
                        ' with its own low and high limits; unreadable numbers become -999.25.
                        ScaleItem = New ClsScaleItem
                        ScaleItem.FromDepth = FromDepth
                        ScaleItem.ToDepth = ToDepth
                        ScaleItem.ScaleLow = ScaleLow
                        ScaleItem.ScaleHigh = ScaleHigh
                        NumberedCurve.Scales.Add("1", ScaleItem)
                    End While
                End If
            End If
            If AttributeTable Is Nothing = False Then
                MaxRow = AttributeTable.Rows.Count - 1
                RowCnt = 0
                If ValidAttributes(AttributeTable, RootName) = True Then
                    While RowCnt <= MaxRow
                        CurvRow = AttributeTable.Rows(RowCnt)
                        RowCnt += 1
                        AttributeField = CurvRow.Item(RootName & "_ATTR_FIELD").ToString.Trim
                        AttributeValue = CurvRow.Item(RootName & "_ATTR_VALUE").ToString.Trim
                        ' Field names match case-sensitively, and unlisted fields are ignored.
                        Select Case AttributeField
                            Case "Color"
                                ' Colour arrives as an integer, and SetColor passes its low byte
                                ' as the red component.
                                NumberedCurve.CurveAttributes.Item(AttributeField) = SetColor(AttributeValue)

                            Case "Label", "Unit"
                                NumberedCurve.CurveAttributes.Item(AttributeField) = AttributeValue

                            Case "PlotFreq"
                                ' PlotFreq codes 0 to 3 map to 1, 2, 5 and 10, and any other text
                                ' falls back to 1.
                                Select Case AttributeValue
                                    Case "0"
                                        NumberedCurve.CurveAttributes.Item(AttributeField) = 1
                                    Case "1"
                                        NumberedCurve.CurveAttributes.Item(AttributeField) = 2
                                    Case "2"
                                        NumberedCurve.CurveAttributes.Item(AttributeField) = 5
                                    Case "3"
                                        NumberedCurve.CurveAttributes.Item(AttributeField) = 10
                                    Case Else
                                        NumberedCurve.CurveAttributes.Item(AttributeField) = 1
                                End Select

                            Case "HatchStyle", "LineStyle", "LineWidth", "PlotWhich"
                                ' Val reads the leading number, so "2" gives 2, "3px" gives 3 and
                                ' non-numeric text gives 0.
                                NumberedCurve.CurveAttributes.Item(AttributeField) = Val(AttributeValue.Trim)

                            Case "PlotType"
                                ' Case-insensitive: TRUE stores 1, FALSE stores 2, and anything
                                ' else stores 1.
                                Select Case UCase(AttributeValue)
                                    Case "TRUE"
                                        NumberedCurve.CurveAttributes.Item(AttributeField) = 1
                                    Case "FALSE"
                                        NumberedCurve.CurveAttributes.Item(AttributeField) = 2
                                    Case Else
                                        NumberedCurve.CurveAttributes.Item(AttributeField) = 1
                                End Select
                            Case "PlotAnnotation", "PlotThisCurve", "Scaling", "Wrap"
                                Select Case UCase(AttributeValue)
                                    ' After upper-casing, TRUE, 1 and -1 mean True; every other
                                    ' value, FALSE and 0 included, gives False.
                                    Case "TRUE", "1", "-1"
                                        NumberedCurve.CurveAttributes.Item(AttributeField) = True
                                    Case "FALSE", "0"
                                        NumberedCurve.CurveAttributes.Item(AttributeField) = False
                                    Case Else
                                        NumberedCurve.CurveAttributes.Item(AttributeField) = False

                                End Select

                        End Select
                    End While
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' True only when both the _ATTR_FIELD and _ATTR_VALUE columns exist for this root.
    ''' </summary>
    Private Function ValidAttributes(ByVal Attrib As DataTable, ByVal Root As String) As Boolean
        With Attrib.Columns
            If .Contains(Root & "_ATTR_FIELD") = False Then
                Return False
            End If
            If .Contains(Root & "_ATTR_VALUE") = False Then
                Return False
            End If
        End With
        Return True
    End Function
    ''' <summary>
    ''' True only when all four scale columns exist for this root.
    ''' </summary>
    Private Function ValidScales(ByVal Scales As DataTable, ByVal Root As String) As Boolean
        With Scales.Columns
            If .Contains(Root & "_STARTDEPTH") = False Then
                Return False
            End If
            If .Contains(Root & "_ENDDEPTH") = False Then
                Return False
            End If
            If .Contains(Root & "_SCALELOW") = False Then
                Return False
            End If
            If .Contains(Root & "_SCALEHIGH") = False Then
                Return False
            End If
        End With
        Return True
    End Function
    ''' <summary>
    ''' True only when the _DEPTH and _VALUE columns exist for this root.
    ''' </summary>
    Private Function ValidNumbers(ByVal Data As DataTable, ByVal Root As String) As Boolean
        With Data.Columns
            If .Contains(Root & "_DEPTH") = False Then
                Return False
            End If
            If .Contains(Root & "_VALUE") = False Then
                Return False
            End If
        End With
        Return True
    End Function

    ''' <summary>
    ''' Returns the first non-Nothing curve whose NullData object is of type T (a derived type also
    ''' matches), or Nothing when no curve qualifies.
    ''' </summary>
    Private Function FindDataCurve(Of T)(ByRef Curves() As ClsDataCurve) As clsDataCurve
        For Each DC As ClsDataCurve In Curves
            If DC Is Nothing = False Then
                If TypeOf DC.NullData Is T Then
                    Return DC
                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Fills the six code tables; each call writes the same indices with the same names, so
    ''' repeating it per import changes nothing.
    ''' </summary>
    Private Sub InitCodes()
        InitSorting()
        InitRoundness()
        InitPorosityTypes()
        InitOilStain()
        InitAccessories()
        InitRockTypes()
    End Sub

    ''' <summary>
    ''' Sorting codes 1 to 3 have names, 0 maps to an empty string, and 4 and 5 stay Nothing.
    ''' </summary>
    Private Sub InitSorting()
        LookupSorting(0) = ""
        LookupSorting(1) = "Well"
        LookupSorting(2) = "Moderate"
        LookupSorting(3) = "Poor"
    End Sub

    ''' <summary>
    ''' Roundness codes 1 to 4 have names, and 5 to 10 stay Nothing.
    ''' </summary>
    Private Sub InitRoundness()
        LookupRoundness(0) = ""
        LookupRoundness(1) = "Angular"
        LookupRoundness(2) = "Subangular"
        LookupRoundness(3) = "Rounded"
        LookupRoundness(4) = "Subrounded"
    End Sub


    ''' <summary>
    ''' Porosity codes 1 to 9 map to short abbreviations, and 10 to 15 stay Nothing.
    ''' </summary>
    Private Sub InitPorosityTypes()
        LookupPorosityTypes(0) = ""
        LookupPorosityTypes(1) = "x"
        LookupPorosityTypes(2) = "io"
        LookupPorosityTypes(3) = "v"
        LookupPorosityTypes(4) = "p"
        LookupPorosityTypes(5) = "m"
        LookupPorosityTypes(6) = "o"
        LookupPorosityTypes(7) = "f"
        LookupPorosityTypes(8) = "e"
        LookupPorosityTypes(9) = "fn"
    End Sub

    ''' <summary>
    ''' Oil-stain codes 1 to 4 have names, and 5 to 10 stay Nothing.
    ''' </summary>
    Private Sub InitOilStain()
        LookupOilStain(0) = ""
        LookupOilStain(1) = "dead"
        LookupOilStain(2) = "ques"
        LookupOilStain(3) = "spot"
        LookupOilStain(4) = "live"
    End Sub
    ''' <summary>
    ''' Accessory codes form separate numbered blocks: 1 to 36, 51 to 59, 61 to 64 and 101 to 127.
    ''' Indices between the blocks are never set.
    ''' </summary>
    Private Sub InitAccessories()
        LookupAccessories(0) = ""
        LookupAccessories(1) = "anhy"
        LookupAccessories(2) = "argillite"
        LookupAccessories(3) = "arg"
        LookupAccessories(4) = "bent"
        LookupAccessories(5) = "CemBitSub"
        LookupAccessories(6) = "brecc"
        LookupAccessories(7) = "calc"
        LookupAccessories(8) = "carb"
        LookupAccessories(9) = "chertDK"
        LookupAccessories(10) = "chertLT"
        LookupAccessories(11) = "chertTP"
        LookupAccessories(12) = "dol"
        LookupAccessories(13) = "feld"
        LookupAccessories(14) = "ferrpell"
        LookupAccessories(15) = "ferr"
        LookupAccessories(16) = "glau"
        LookupAccessories(17) = "gypsum"
        LookupAccessories(18) = "hvymin"
        LookupAccessories(19) = "kao"
        LookupAccessories(20) = "minxl"
        LookupAccessories(21) = "nodules"
        LookupAccessories(22) = "phos"
        LookupAccessories(23) = "pyr"
        LookupAccessories(24) = "salt"
        LookupAccessories(25) = "sdygrns"
        LookupAccessories(26) = "sdy"
        LookupAccessories(27) = "shllam"
        LookupAccessories(28) = "sil"
        LookupAccessories(29) = "slty"
        LookupAccessories(30) = "tuff"
        LookupAccessories(31) = "pbls"
        LookupAccessories(32) = "coal"
        LookupAccessories(33) = "sid"
        LookupAccessories(34) = "mica"
        LookupAccessories(35) = "chttrpdk"
        LookupAccessories(36) = "qtz"

        LookupAccessories(51) = "anhys"
        LookupAccessories(52) = "dols"
        LookupAccessories(53) = "gyps"
        LookupAccessories(54) = "lss"
        LookupAccessories(55) = "cmrls"
        LookupAccessories(56) = "dmrls"
        LookupAccessories(57) = "slts"
        LookupAccessories(58) = "sdys"
        LookupAccessories(59) = "sids"

        LookupAccessories(61) = "earthy"
        LookupAccessories(62) = "chalky"
        LookupAccessories(63) = "lithograph."
        LookupAccessories(64) = "crypto"

        LookupAccessories(101) = "amph"
        LookupAccessories(102) = "belm"
        LookupAccessories(103) = "biocl"
        LookupAccessories(104) = "brac"
        LookupAccessories(105) = "bryoz"
        LookupAccessories(106) = "coral"
        LookupAccessories(107) = "crin"
        LookupAccessories(108) = "echin"
        LookupAccessories(109) = "fsrem"
        LookupAccessories(110) = "pellets"
        LookupAccessories(111) = "fos"
        LookupAccessories(112) = "gast"
        LookupAccessories(113) = "intcl"
        LookupAccessories(114) = "ool"
        LookupAccessories(115) = "ootoid"
        LookupAccessories(116) = "ostr"
        LookupAccessories(117) = "plcy"
        LookupAccessories(118) = "pel"
        LookupAccessories(119) = "pis"
        LookupAccessories(120) = "plrem"
        LookupAccessories(121) = "scaph"
        LookupAccessories(122) = "skelet"
        LookupAccessories(123) = "strom"

        LookupAccessories(124) = "ceph"
        LookupAccessories(125) = "n.desc"
        LookupAccessories(126) = "lamin"
        LookupAccessories(127) = "plspores"
    End Sub

    ''' <summary>
    ''' Lithology codes 1 to 48 have names, and 49 to 60 stay Nothing. Several codes share a name
    ''' (34, 37 and 44 are all NoSample; 25 and 48 are both Salt), so a name cannot be turned back
    ''' into a single code.
    ''' </summary>
    Private Sub InitRockTypes()
        LookupLitho(0) = ""
        LookupLitho(1) = "Breccia"
        LookupLitho(2) = "Conglomerate"
        LookupLitho(3) = "Sandstone"
        LookupLitho(4) = "Siltstone"

        LookupLitho(5) = "ShaleMedium"
        LookupLitho(6) = "ShaleBlack"
        LookupLitho(7) = "ShaleLight"
        LookupLitho(8) = "ShaleDark"
        LookupLitho(9) = "ShaleColored"

        LookupLitho(10) = "ClaystoneGrey"
        LookupLitho(11) = "ClaystoneColored"
        LookupLitho(12) = "Bentonite"
        LookupLitho(13) = "ChertLight"
        LookupLitho(14) = "ChertDark"
        LookupLitho(15) = "MarlstoneCalcareous"
        LookupLitho(16) = "MarlstoneDolomitic"

        LookupLitho(17) = "LimestoneMud."
        LookupLitho(18) = "LimestoneGrain."

        LookupLitho(19) = "DolomitePrimary"
        LookupLitho(20) = "DolomiteSecondary"
        LookupLitho(21) = "Siderite"
        LookupLitho(22) = "AnhydritePrimary"
        LookupLitho(23) = "AnhydriteSecondary"
        LookupLitho(24) = "Gypsum"
        LookupLitho(25) = "Salt"
        LookupLitho(26) = "Coal"
        LookupLitho(27) = "CoalIbd."
        LookupLitho(28) = "IgneousBasic"
        LookupLitho(29) = "IgneousAcidic"
        LookupLitho(30) = "Tuff"
        LookupLitho(31) = "WeldedTuff"
        LookupLitho(32) = "Metamorphic"
        LookupLitho(33) = "Karst"
        LookupLitho(34) = "NoSample"
        LookupLitho(35) = "NotInterpretable"
        LookupLitho(36) = "Questionable"
        LookupLitho(37) = "NoSample"
        LookupLitho(38) = "Unconformity"

        LookupLitho(39) = "ShaleColored"
        LookupLitho(40) = "ShaleBrown"
        LookupLitho(41) = "ClaystoneColored"
        LookupLitho(42) = "ClaystoneBrown"
        LookupLitho(43) = "ShaleRed"
        LookupLitho(44) = "NoSample"
        LookupLitho(45) = "Sylvite"
        LookupLitho(46) = "Carnallite"
        LookupLitho(47) = "Halite"
        LookupLitho(48) = "Salt"
    End Sub

    ''' <summary>
    ''' Replaces a track's text object with one text item per usable row of a text table. A Label
    ''' that is never shown serves only as a measuring tool: each row's font and text are set on it,
    ''' and its resulting size becomes the item's width and height.
    ''' </summary>
    Private Sub ImportText(ByRef LithoTrack As ClsTrackItem, ByRef LithoTextData As DataTable)
        Const BoldField As String = "BOLD"
        Const ItalicField As String = "ITALIC"
        Const UnderlineField As String = "UNDERLINE"
        Const FontSizeField As String = "FONTSIZE"
        Const IntervalStartField As String = "STARTINTERVAL"
        Const IntervalEndField As String = "ENDINTERVAL"
        Const TextField As String = "TEXT"
        Const JustifyField As String = "JUSTIFY"
        Const ColorField As String = "COLOR"
        Const DepthField As String = "DEPTH"

        ' Scale factor applied to the track's Width to get the pixel sizes below, matching the 96
        ' dpi note.
        Const ThickTrack As Double = 96

        Dim TrackWidth As Double = LithoTrack.Item("Width")
        Dim RowCount As Integer = 0

        Dim LabelSize As New Label
        Dim LabelFont As Font = Nothing
        Dim TextRow As DataRow
        Dim ContainsUnderline As Boolean
        Dim MaxLabelX As Integer
        Dim DoesTextcontainBold As Boolean
        Dim DoesTextContainIntervals As Boolean
        Dim DoesTextContainStartInterval As Boolean
        Dim DoesTextContainEndInterval As Boolean
        Dim DoesTextContainDepthReference As Boolean
        Dim DoesTextContainFontSize As Boolean
        Dim DoesTextContainText As Boolean
        Dim DoesTextContainJustify As Boolean
        Dim DoesTextContainColor As Boolean
        Dim FontSize As Double
        Dim IntervalStart As Double
        Dim IntervalEnd As Double
        Dim IntervalText As String
        Dim UseBoldText As Boolean
        Dim UseItalicText As Boolean
        Dim TextStyle As FontStyle = FontStyle.Regular
        Dim UseUnderline As Boolean
        Dim TextToDisplay As String
        Dim JustifyField1 As String
        Dim ItemDepth As Double
        Dim LithoText As clsTextObject

        ' Reuses the track's existing text object after clearing it, or attaches a new one, so a
        ' repeated import replaces earlier text instead of adding to it.
        If LithoTrack.Item("objText") Is Nothing = False Then
            LithoText = LithoTrack.Item("objText")
            LithoText.ClearText()
        Else
            LithoText = New clsTextObject
            LithoTrack.Item("objText") = LithoText
        End If
        'Display resolution 96 dpi
        Dim PrintY As Integer
        Dim PrintX As Integer
        Dim PrintStartY As Integer
        Dim PrintStartX As Integer
        ' MaximumSize below takes PrintY as width and PrintX as height; MinimumSize takes
        ' PrintStartX and PrintStartY. With Width 1.5, a fixed-width track gets height limits of
        ' 144 both ways. Otherwise height runs from CInt(7.2) = 7 to CInt(115.2) = 115, and width
        ' from 24 to 240 in both cases.
        If LithoTrack.FixedTextBoxWidth = True Then
            PrintX = CInt(TrackWidth * ThickTrack)
            PrintY = 240
            PrintStartY = CInt(TrackWidth * ThickTrack)
            PrintStartX = 24
        Else
            PrintX = CInt(TrackWidth * ThickTrack * 0.8)
            PrintY = 240
            PrintStartY = CInt(TrackWidth * ThickTrack * 0.05)
            PrintStartX = 24
        End If

        LabelSize.BorderStyle = BorderStyle.FixedSingle
        LabelSize.AutoSize = True
        ' Measured as GDI+ draws: only then does mono count the border in the preferred size.
        LabelSize.UseCompatibleTextRendering = True
        LabelSize.MaximumSize = New Size(PrintY, PrintX)
        LabelSize.MinimumSize = New Size(PrintStartX, PrintStartY)
        MaxLabelX = LithoTextData.Rows.Count - 1
        RowCount = 0

        ' Column presence is checked once per table, and missing columns fall back to defaults for
        ' every row. DoesTextContainIntervals holds whether an ITALIC column exists.
        DoesTextcontainBold = LithoTextData.Columns.Contains(BoldField)
        DoesTextContainIntervals = LithoTextData.Columns.Contains(ItalicField)
        ContainsUnderline = LithoTextData.Columns.Contains(UnderlineField)
        DoesTextContainStartInterval = LithoTextData.Columns.Contains(IntervalStartField)
        DoesTextContainEndInterval = LithoTextData.Columns.Contains(IntervalEndField)
        DoesTextContainDepthReference = LithoTextData.Columns.Contains(DepthField)
        DoesTextContainFontSize = LithoTextData.Columns.Contains(FontSizeField)
        DoesTextContainJustify = LithoTextData.Columns.Contains(JustifyField)
        DoesTextContainText = LithoTextData.Columns.Contains(TextField)
        DoesTextContainColor = LithoTextData.Columns.Contains(ColorField)

        While RowCount <= MaxLabelX

            TextRow = LithoTextData.Rows(RowCount)
            RowCount += 1
            If DoesTextContainDepthReference = True Then
                ItemDepth = ParseDepth(TextRow.Item(DepthField).ToString)
            Else
                ItemDepth = -9999
            End If

            ' Rows are kept only when the depth is above 0 and a TEXT column exists. A missing DEPTH
            ' column sets -9999 and an unreadable one -999.25, so those rows are skipped.
            If ItemDepth > 0 And DoesTextContainText = True Then
                If DoesTextContainFontSize Then
                    FontSize = ParseValue(TextRow.Item(FontSizeField).ToString)
                    ' Source sizes are snapped to four sizes: 6.5–7.1 gives 8, 7.5–8.5 gives 10,
                    ' 10–12 gives 12 and 13–15 gives 14. Anything else, including values in the
                    ' gaps such as 9 or 12.5 and the unreadable -999.25, gives 10.
                    Select Case FontSize
                        Case 6.5 To 7.1
                            FontSize = 8
                        Case 7.5 To 8.5
                            FontSize = 10
                        Case 10 To 12
                            FontSize = 12
                        Case 13 To 15
                            FontSize = 14
                        Case Else
                            FontSize = 10
                    End Select
                Else
                    FontSize = 10
                End If
                If DoesTextContainStartInterval Then
                    IntervalStart = ParseValue(TextRow.Item(IntervalStartField).ToString)
                Else
                    IntervalStart = -9999
                End If
                If DoesTextContainEndInterval Then
                    IntervalEnd = ParseValue(TextRow.Item(IntervalEndField).ToString)
                Else
                    IntervalEnd = -9999
                End If
                ' An interval tag is built when either bound is positive, e.g. 1200 and 1210.5
                ' give "[1200.0-1210.5]".
                If IntervalStart > 0 Or IntervalEnd > 0 Then
                    IntervalText = "[" & Format(IntervalStart, "####0.0") & "-" & Format(IntervalEnd, "####0.0") & "]"
                Else
                    IntervalText = ""
                End If
                ' Justify text is compared as is, so only an exact LEFT or RIGHT counts; any other
                ' value, lower case included, ends up as Left.
                If DoesTextContainJustify Then
                    JustifyField1 = TextRow.Item(JustifyField).ToString
                Else
                    JustifyField1 = "LEFT"
                End If
                ' The style flags and the accumulated style are reset for every row before the
                ' three style columns are applied.
                TextStyle = FontStyle.Regular
                UseBoldText = False
                UseItalicText = False
                UseUnderline = False
                If DoesTextcontainBold Then
                    SetFontStyle(TextRow.Item(BoldField), FontStyle.Bold, UseBoldText, TextStyle)
                End If
                If DoesTextContainIntervals Then
                    SetFontStyle(TextRow.Item(ItalicField), FontStyle.Italic, UseItalicText, TextStyle)
                End If
                If ContainsUnderline Then
                    SetFontStyle(TextRow.Item(UnderlineField), FontStyle.Underline, UseUnderline, TextStyle)
                End If
                If DoesTextContainText Then
                    ' Literal backslash-n sequences in the text become real line breaks.
                    TextToDisplay = TextRow.Item(TextField).ToString.Replace("\n", vbNewLine)
                Else
                    TextToDisplay = ""
                End If
                If TextStyle = FontStyle.Regular Then
                    LabelSize.Font = New Font("Arial", CSng(FontSize), FontStyle.Regular)
                Else
                    LabelSize.Font = New Font("Arial", CSng(FontSize), TextStyle)
                End If
                ' The label now holds the new font, so the previous row's font can be disposed;
                ' the last one is disposed after the loop.
                If LabelFont Is Nothing = False Then
                    LabelFont.Dispose()
                End If
                LabelFont = LabelSize.Font
                LabelSize.Text = IntervalText & " " & TextToDisplay
                LabelSize.Update()
                LabelSize.Refresh()
                ' Fixed-width tracks force the height to PrintX; otherwise the label's preferred
                ' height is used.
                If LithoTrack.FixedTextBoxWidth = True Then
                    LabelSize.Height = PrintX
                Else
                    LabelSize.Height = LabelSize.PreferredHeight
                End If
                LabelSize.Width = LabelSize.PreferredWidth

                ' Each item gets its own Font, separate from the measuring label's font, so
                ' disposing the label's fonts does not touch the stored item's font.
                Dim LithoTextItem As New ClsTextItem

                LithoTextItem.Item("Bold") = UseBoldText
                LithoTextItem.Item("Italic") = UseItalicText
                LithoTextItem.Item("Underline") = UseUnderline
                LithoTextItem.Item("Color") = Color.Black
                ' Colour defaults to black and is replaced only when a COLOR column exists;
                ' SetColor also gives black for blank or non-numeric text.
                If DoesTextContainColor Then
                    LithoTextItem.Item("Color") = SetColor(TextRow.Item(ColorField))
                End If
                LithoTextItem.Item("Depth") = ItemDepth
                If TextStyle <> FontStyle.Regular Then
                    LithoTextItem.Item("Font") = New Font("Arial", CSng(FontSize), TextStyle)
                Else
                    LithoTextItem.Item("Font") = New Font("Arial", CSng(FontSize), FontStyle.Regular)
                End If
                LithoTextItem.Item("Height") = LabelSize.Height
                LithoTextItem.Item("Width") = LabelSize.Width
                LithoTextItem.Item("Interval") = IntervalText
                Select Case JustifyField1
                    Case "LEFT"
                        LithoTextItem.Item("Justify") = HorizontalAlignment.Left
                    Case "RIGHT"
                        LithoTextItem.Item("Justify") = HorizontalAlignment.Right
                    Case Else
                        LithoTextItem.Item("Justify") = HorizontalAlignment.Left
                End Select
                ' Top offset is 0 on fixed-width tracks. Otherwise it is 0.1 × Width, or 0.3 ×
                ' Width when an interval tag is shown; e.g. Width 2 gives 0.2 or 0.6.
                If LithoTrack.FixedTextBoxWidth = True Then
                    LithoTextItem.Item("Top") = 0
                Else
                    If IntervalText.Trim = "" Then
                        LithoTextItem.Item("Top") = ((0.1 * TrackWidth))
                    Else
                        LithoTextItem.Item("Top") = ((0.3 * TrackWidth))
                    End If
                End If
                LithoTextItem.Item("Text") = TextToDisplay

                ' Rows whose text is blank after trimming are measured but not added.
                If TextToDisplay.Trim <> "" Then
                    LithoText.Add(LithoTextItem)
                End If
            End If
        End While
        LabelSize.Dispose()
        If LabelFont Is Nothing = False Then
            LabelFont.Dispose()
        End If
    End Sub


    ''' <summary>
    ''' Sets Value to True only when the field's text, trimmed and upper-cased, is TRUE, and then
    ''' adds SetStyle to TotalStyle; e.g. Bold followed by Italic gives Bold Or Italic. A DBNull
    ''' cell reads as empty text and gives False. Value is assigned on every path before returning.
    ''' </summary>
    Private Sub SetFontStyle(ByVal Field As Object, ByVal SetStyle As FontStyle, ByRef Value As Boolean, ByRef TotalStyle As FontStyle)
        If Field Is Nothing Then
            Value = False
        Else
            Value = Field.ToString.ToUpper.Trim = "TRUE"
            If Value = False Then
                Exit Sub
            End If
            If TotalStyle = FontStyle.Regular Then
                TotalStyle = SetStyle
            Else
                TotalStyle = TotalStyle Or SetStyle
            End If
        End If
    End Sub

    ''' <summary>
    ''' Turns an integer colour value into a Color. The low byte is passed as the first FromArgb
    ''' argument, which is red, bits 8–15 as green and bits 16–23 as blue. E.g. 255 gives pure red
    ''' and 16711680 (&amp;HFF0000) gives pure blue. Nothing or non-numeric text gives black.
    ''' </summary>
    Private Function SetColor(ByVal arg As Object) As Color
        If arg Is Nothing Then
            Return Color.Black
        End If
        If IsNumeric(arg.ToString) = False Then
            Return Color.Black
        End If
        Const One_Mask As Integer = &HFF
        ' Integer.Parse needs whole-number text, so numeric text such as "1.5" passes the check
        ' above but throws here.
        Dim iColor As Integer = Integer.Parse(arg.ToString)
        Dim iBlue, iGreen, iRed As Integer
        iBlue = CInt(iColor And One_Mask)
        iGreen = CInt(iColor \ 256 And One_Mask)
        iRed = CInt(iColor \ 65536 And One_Mask)
        Return Color.FromArgb(iBlue, iGreen, iRed)
    End Function
End Module
