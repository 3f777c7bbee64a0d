''' <summary>
''' Keeps curve sections in a Hashtable under integer keys that AddSection issues from 1, and runs
''' rendering, hit testing, depth lookup and lithology setup across all of them. Sections are
''' grouped by DataName compared in upper case: the one named exactly TVD, the others whose name
''' contains TVD, and all the rest. Nothing removes a single entry, so the keys stay 1 to Count
''' until Clear resets the counter, and InitCurveSectionLithology relies on that. The other loops
''' use the Hashtable enumerator, and the Hashtable does not tie that order to the order in which
''' sections were added.
''' </summary>
Public Class clsAllCurveSections
    Private m_AllSections As New Hashtable
    ''' <summary>
    ''' Last key issued. AddSection increments it before adding, so the first section gets key 1 and
    ''' the nth gets n.
    ''' </summary>
    Private m_KeyCounter As Integer = 0

    Public Sub AddSection(ByRef Section As clsCurveSection)
        m_KeyCounter += 1
        m_AllSections.Add(m_KeyCounter, Section)
    End Sub

    Public Function Count() As Integer
        Return m_AllSections.Count
    End Function

    Public Function GetSection(ByVal key As Integer) As clsCurveSection
        If m_AllSections.ContainsKey(key) Then
            Return CType(m_AllSections(key), clsCurveSection)
        End If
        Return Nothing
    End Function

    Public Sub Clear()
        m_AllSections.Clear()
        m_KeyCounter = 0
    End Sub

    ''' <summary>
    ''' Pass 1 draws every section with no TVD in its name as usual. It draws the section named TVD
    ''' as usual only when TVDCount is below 2, and otherwise passes 0.7F. Pass 2 draws only names
    ''' that contain TVD but are not exactly TVD, passing 0.5F. For example, with GR, TVD and TVD_A
    ''' and a TVDCount of 2, pass 1 draws GR plain and TVD with 0.7F, and pass 2 draws TVD_A with
    ''' 0.5F. Any other Pass value draws nothing.
    ''' </summary>
    Public Sub RenderAllSections(ByVal objgraphics As IGraphicsObject, ByVal Pass As Integer, ByVal TVDCount As Integer)
        If m_AllSections.Count = 0 Then Exit Sub
        Dim enumerator As IDictionaryEnumerator = m_AllSections.GetEnumerator
        Dim CurrentSection As clsCurveSection
        Dim entry As DictionaryEntry

        While enumerator.MoveNext
            entry = CType(enumerator.Current, DictionaryEntry)
            CurrentSection = CType(entry.Value, clsCurveSection)

            If (CurrentSection.DataName.ToUpper = "TVD" Or Not CurrentSection.DataName.ToUpper.Contains("TVD")) And Pass = 1 Then
                If Not CurrentSection.DataName.ToUpper = "TVD" Or TVDCount < 2 Then
                    CurrentSection.RenderSection(objgraphics)
                ElseIf TVDCount > 1 Then
                    CurrentSection.RenderSection(objgraphics, 0.7F)
                End If
            ElseIf Not CurrentSection.DataName.ToUpper = "TVD" And CurrentSection.DataName.ToUpper.Contains("TVD") And Pass = 2 Then
                CurrentSection.RenderSection(objgraphics, 0.5F)
            End If
        End While
    End Sub

    ''' <summary>
    ''' Returns, through both ByRef arguments, the first section in enumerator order whose MouseDown
    ''' reports a point. When no section reports one, Section and SectionItem keep whatever the
    ''' caller passed in, because they are not reset here.
    ''' </summary>
    Public Sub SelectSectionWithMouseDown(ByRef Section As clsCurveSection, ByRef SectionItem As clsCurveSectionDataPoint, ByVal Depth As Double, ByVal y As Double)
        Dim enumerator As IDictionaryEnumerator = m_AllSections.GetEnumerator
        Dim CurrentSection As clsCurveSection
        Dim entry As DictionaryEntry
        Dim CurrItem As clsCurveSectionDataPoint

        While enumerator.MoveNext
            entry = CType(enumerator.Current, DictionaryEntry)
            CurrentSection = CType(entry.Value, clsCurveSection)
            CurrItem = CurrentSection.MouseDown(Depth, y)
            If Not CurrItem Is Nothing Then
                Section = CType(entry.Value, clsCurveSection)
                SectionItem = CurrItem
                Exit Sub
            End If
        End While
    End Sub

    ''' <summary>
    ''' Only a hit in the section named TVD is kept. A hit in any other section is stored, then
    ''' overwritten by later hits, and finally cleared after the loop. Both outputs are therefore
    ''' Nothing unless the TVD section has a data point at Depth.
    ''' </summary>
    Public Sub SelectSectionByDepth(ByRef Section As clsCurveSection, ByRef SectionDataPoint As clsCurveSectionDataPoint, ByVal Depth As Double)
        Section = Nothing
        SectionDataPoint = Nothing

        Dim enumerator As IDictionaryEnumerator = m_AllSections.GetEnumerator
        Dim CurrentSection As clsCurveSection
        Dim entry As DictionaryEntry
        Dim CurrItem As clsCurveSectionDataPoint

        While enumerator.MoveNext
            entry = CType(enumerator.Current, DictionaryEntry)
            CurrentSection = CType(entry.Value, clsCurveSection)
            CurrItem = CurrentSection.SelectByDepth(Depth)
            If Not CurrItem Is Nothing Then
                Section = CType(entry.Value, clsCurveSection)
                SectionDataPoint = CurrItem
                If Section.DataName.ToUpper = "TVD" Then Exit Sub
            End If
        End While
        Section = Nothing
        SectionDataPoint = Nothing
    End Sub

    ''' <summary>
    ''' Collects each section whose name contains TVD and has a data point at Depth into a new
    ''' dictionary keyed 0, 1, 2 in enumerator order. Other sections are still queried but are
    ''' dropped. Sections always receives a fresh dictionary, which is empty when nothing matches.
    ''' </summary>
    Public Sub SelectSectionByDepth(ByRef Sections As Dictionary(Of Integer, clsCurveSection), ByVal Depth As Double)
        Dim lSectionDict As New Dictionary(Of Integer, clsCurveSection)
        Dim EntryCount As Integer = 0
        Dim enumerator As IDictionaryEnumerator = m_AllSections.GetEnumerator
        Dim CurrentSection As clsCurveSection = Nothing
        Dim entry As DictionaryEntry
        Dim CurrItem As clsCurveSectionDataPoint

        While enumerator.MoveNext
            entry = CType(enumerator.Current, DictionaryEntry)
            CurrItem = CType(entry.Value, clsCurveSection).SelectByDepth(Depth)
            If Not CurrItem Is Nothing Then
                CurrentSection = CType(entry.Value, clsCurveSection)
                If CurrentSection.DataName.ToUpper.Contains("TVD") Then
                    lSectionDict.Add(EntryCount, CurrentSection)
                    EntryCount += 1
                End If
            End If
        End While
        Sections = lSectionDict
    End Sub

    ''' <summary>
    ''' Copies upper and lower lithology from LithoDataCurve onto each data point of each section,
    ''' walking keys 1 to Count as AddSection issued them. A point whose snapped depth is not in the
    ''' curve keeps its current ULitho and LLitho.
    ''' </summary>
    Public Sub InitCurveSectionLithology(ByVal LithoDataCurve As clsDataCurve)
        Dim cSection As clsCurveSection
        Dim cItem As clsCurveSectionDataPoint
        Dim idx As Integer
        Dim cLitho As clsLithoData
        Dim cName As String
        Dim Depth As Double
        Dim Step_Size As Double = LithoDataCurve.Track.StepSize

        cName = ""

        For Keyidx As Integer = 1 To m_AllSections.Count
            cSection = GetSection(Keyidx)
            cName = cSection.DataName.ToUpper
            ' The TVD section reads the plain ULitho and LLitho fields. Any other section reads
            ' fields suffixed with its upper-cased name, so a section named gr reads ULitho_GR and
            ' LLitho_GR.
            If cName = "TVD" Then
                cName = ""
            Else
                cName = "_" & cName
            End If
            For idx = 0 To cSection.Count - 1
                cItem = cSection.DataPoint(idx)
                ' Snaps each depth to the step above its own. With StepSize 0.5, depths 100.0 and
                ' 100.3 both give 100.5. The added 0.001 stops a quotient that should be 201, such
                ' as 200.9999, from truncating to 200.
                Depth = Fix((cItem.Depth + Step_Size) / Step_Size + 0.001) * Step_Size
                If LithoDataCurve.ContainsDepth(Depth) Then
                    cLitho = CType(LithoDataCurve.Item(Depth), clsLithoData)

                    cItem.ULitho = cLitho.Item("ULitho" & cName)
                    cItem.LLitho = cLitho.Item("LLitho" & cName)
                End If
            Next idx
        Next Keyidx
    End Sub

End Class
