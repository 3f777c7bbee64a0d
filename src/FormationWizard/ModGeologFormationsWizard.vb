' Loads a table of geological formations from frms.txt beside the executable and suggests which
' formation a typed string refers to. The answer goes to frmFormationWizard.lblResult and to the
' console. ReadFormationsFile must run first, because it fills the module-level FormationsDB
' dictionary. For each formation it also builds a regex in which every character of the normalized
' name is optional. FindFormationMatch2 and FindFormationMatch read that dictionary: each takes an
' exact abbreviation hit first (FindFormationMatch also takes an exact full name), and otherwise
' each picks a closest record by its own scoring rule.
Imports System
Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

'--------------------------------------------------------------------------------------------------------------------
Namespace FormationWizard
    ''' <summary>
    ''' FormationsDB, keyed 0, 1, 2 and so on in the order lines are matched, is state shared by the
    ''' whole module. ReadFormationsFile replaces its contents, and both matchers only read it, so
    ''' before a successful read FindFormationMatch2 reports no solution.
    ''' </summary>
    Module ModGeologFormationsWizard

        '***************************************************************************
        '*  Module Variables
        '***************************************************************************
        Dim FormationsDB As New Dictionary(Of Integer, ClsGeologFormationRecord)


        ''' <summary>
        ''' Named groups: num1 and depth are runs of non-space characters, ID is the digits after
        ''' TEXT_DATUM, txt is the shortest text that lets the pattern succeed, and top is a run of
        ''' two or more digits.
        ''' </summary>
        Public FormationsPattern As String = "^\s*(?<num1>\S*)\s*TEXT_DATUM\s*(?<ID>\d*)\s(?<depth>\S*)\s*(?<txt>.+?)\s*(?<top>\d{2,})"

        '---------------------------------------------------------------------------
        '--------------------------------------------------------------------------------
        'Formats are in form: Abbrev, from To, Datum
        ' CRT           506.5  513.0  4
        ' PAB           513.0  566.5  2
        '--------------------------------------------------------------------------------
        Public Sub ReadFormationsFile()
            '(may happen on startup if the executable is corrupt!)
            Dim PathName As String = My.Application.Info.DirectoryPath & "\frms.txt"
            'If we can't find it , trap it
            If My.Computer.FileSystem.FileExists(PathName) = False Then
                ' A missing file leaves FormationsDB as it was, since the Clear below is never
                ' reached.
                Exit Sub
            End If
            '-------------
            Dim TXT As String = My.Computer.FileSystem.ReadAllText(PathName)
            ' Multiline makes ^ and $ apply per line, so each line gives one record: the first
            ' token is the abbreviation, the next two are the ages and the rest is the long-hand
            ' name. For "ORD 447 485 Ordovician Strata" that gives ORD, 447, 485 and "Ordovician
            ' Strata".
            Dim RX As New Regex("^\s*(?<abbrev>\S+)\s*(?<AgeFrom>\S+)\s*(?<AgeTo>\S+)\s*(?<Formation>.*)\s*$", RegexOptions.Multiline)
            Dim MC As MatchCollection
            Dim m As Match
            Dim Abbrev As String
            Dim FromStr As Double
            Dim ToStr As Double
            Dim Formation As String
            Dim Count As Integer = 0
            Dim K As Integer = 0

            Dim Record As ClsGeologFormationRecord
            Dim SearchPattern As String
            'Changed drastically.
            'First, it colled many times when the programme was run, causing an error.
            'Second, it looks fors the abbreviated formation at the start of the line only
            'Scand 22 ORD 447 485 Ordovician Srata
            'bbrev                 ageFrom  ageto formation

            'first check that we have not already read the file!!
            FormationsDB.Clear()

            MC = RX.Matches(TXT)
            For Each m In MC
                Count += 1
                Abbrev = m.Groups("abbrev").Value.ToString.Trim
                ' Val reads only a leading number, so an age token that is not numeric becomes 0
                ' instead of raising an error.
                FromStr = Val(m.Groups("AgeFrom").Value.ToString)
                ToStr = Val(m.Groups("AgeTo").Value.ToString)
                Formation = m.Groups("Formation").Value.ToString.Trim
                Record = New ClsGeologFormationRecord
                SearchPattern = NormalizeText(Formation)
                ' The ^ anchors the fuzzy pattern at the start of the text it is tested against.
                ' For example, "Ordovician Strata" becomes "^O?r?d?o?v?i?c?i?a?n? ?S?t?r?a?t?a?".
                SearchPattern = "^" & MakeTextSearchable(SearchPattern)
                Record.AgeFrom = FromStr
                Record.AgeTo = ToStr
                Record.FormationAbbreviation = Abbrev
                Record.FormationLongHand = Formation
                Record.SearchPattern = SearchPattern
                ' Keys restart at 0 on every read. Because the dictionary was cleared first, Add
                ' cannot hit a duplicate key on a second call.
                FormationsDB.Add(K, Record)
                K = K + 1

            Next
            Console.WriteLine("done count=" & FormationsDB.Count.ToString)

        End Sub
        '-----------------------------------------------------------------------------------------------
        Public Sub FindFormationMatch2(ByVal Source As String)
            ' Makes two passes over FormationsDB. The first pass finds the highest
            ' NumberOfMatchedCharacters score and returns at once on an exact abbreviation hit.
            ' The second pass keeps the record that reaches that score with the shortest trimmed
            ' long-hand name.
            Dim BestRecord As ClsGeologFormationRecord = Nothing
            Dim bestScore2 As Double = 0
            Dim bestlen As Long = 9999
            Dim NameLength As Long
            Dim CurrentScore As Double = 0


            For Each numsrec In FormationsDB
                CurrentScore = numsrec.Value.NumberOfMatchedCharacters(Source)
                If CurrentScore > bestScore2 Then
                    bestScore2 = CurrentScore
                End If

                ' Equality with an abbreviation wins outright and stops the scan, even though
                ' records scored earlier are then ignored.
                If numsrec.Value.FormationAbbreviation = Source Then
                    Console.WriteLine("Solution=" & numsrec.Value.FormationLongHand)
                    frmFormationWizard.lblResult.Text = "Solution=" & numsrec.Value.FormationLongHand
                    Exit Sub
                End If
            Next
            For Each numsrec In FormationsDB
                CurrentScore = numsrec.Value.NumberOfMatchedCharacters(Source)
                NameLength = numsrec.Value.FormationLongHand.Trim.Length
                ' Strict < means that among names of equal length the first one enumerated stays.
                ' bestScore2 starts at 0, so if no record scores above zero, records scoring
                ' exactly zero still tie and the shortest of them is suggested.
                If CurrentScore = bestScore2 And NameLength < bestlen Then
                    bestlen = NameLength
                    BestRecord = numsrec.Value
                End If
            Next
            If Not BestRecord Is Nothing Then
                Console.WriteLine("Suggested solution=" & BestRecord.FormationLongHand & " abbrev=" & BestRecord.FormationAbbreviation)
                frmFormationWizard.lblResult.Text = "Suggested solution=" & BestRecord.FormationLongHand & " abbrev=" & BestRecord.FormationAbbreviation
            Else
                Console.WriteLine("Nothing found")
                frmFormationWizard.lblResult.Text = "No solution found"
            End If
            ' Refresh repaints the label immediately rather than waiting for the message loop.
            frmFormationWizard.lblResult.Refresh()

        End Sub
        '================================================================================
        '--------------------------------------------------------------------------------
        ' Need to visit entire data base and select those
        ' whose search pattern matches to get sdome idea when multiples are present
        '--------------------------------------------------------------------------------

        Private Sub FindFormationMatch(ByVal Source As String)
            'Try to find an exact fom,atiom nme match
            Dim NormlizedSource As String = ""
            ' First looks for an exact abbreviation or full-name hit, then tests every record's
            ' fuzzy pattern against the normalized source, keeping the record whose match length
            ' is closest to both strings.
            Dim TestedPattern As String = ""
            Dim MatchScore As Double = 0
            Dim SuggestedRecord As ClsGeologFormationRecord = Nothing
            Dim htSortedRecords As New Hashtable
            Dim count As Integer = 0
            Dim FoundMatch As System.Text.RegularExpressions.Match
            ' Both limits start at 999, so the first record examined is accepted unless one of its
            ' lengths differs by more than 999.
            Dim DifferenceFromMatchString As Integer = 999
            Dim DifferenceFromSourceString As Integer = 999

            'Keep track of best match so far
            Dim LocalItem As ClsGeologFormationRecord
            Dim CurrentItem As KeyValuePair(Of Integer, ClsGeologFormationRecord)
            Dim PatternRegex As Regex
            '------------------------------------------
            Dim max As Integer
            'Firstly check for an exact match with either formation name or abbreviated name
            'The first priority is try to find the source string itself, this might be in abbreviated or formation name format
            '-----------------------------------------
            NormlizedSource = NormalizeText(Source)
            'A quick win is the exact match, here we should find perhaps 0 to 5 records
            For Each CurrentItem In FormationsDB
                LocalItem = CurrentItem.Value
                ' The raw Source, not the normalized one, is compared here. Differences in
                ' punctuation or spacing therefore defeat this exact test and fall through to
                ' pattern matching.
                If (Source = LocalItem.FormationAbbreviation) Then
                    SuggestedRecord = LocalItem
                    GoTo ShowResult
                End If
                If (Source = LocalItem.FormationLongHand) Then
                    SuggestedRecord = LocalItem
                    GoTo ShowResult
                End If
            Next
            '-----------------------------------------------------------
            For Each CurrentItem In FormationsDB
                LocalItem = CurrentItem.Value
                ' For a name made of letters and spaces, every pattern character is optional and ^
                ' anchors the pattern. The record therefore yields one match at position 0, which
                ' may be empty.
                PatternRegex = New Regex(LocalItem.SearchPattern)
                '---------------
                For Each FoundMatch In PatternRegex.Matches(NormlizedSource)
                    ' A match is accepted when it is no further than the best so far from both the
                    ' source length and the long-hand length, and <= lets a later tying record
                    ' replace an earlier one. Example: source "Ordovician" against "Ordovician
                    ' Strata" matches 10 characters, which is 0 from the source and 17-10=7 from
                    ' the name. Both limits then tighten to 0 and 7.
                    If ((Math.Abs(FoundMatch.Length - NormlizedSource.Length) <= DifferenceFromSourceString) And (Math.Abs(FoundMatch.Length - LocalItem.FormationLongHand.Length) <= DifferenceFromMatchString)) Then
                        MatchScore = CDbl(FoundMatch.Length / LocalItem.FormationLongHand.Length)
                        DifferenceFromMatchString = Math.Abs(FoundMatch.Length - LocalItem.FormationLongHand.Length)
                        DifferenceFromSourceString = Math.Abs(FoundMatch.Length - NormlizedSource.Length)
                        max = FoundMatch.Length
                        Console.WriteLine(FoundMatch.Length.ToString & " " & LocalItem.FormationLongHand & " min=" & DifferenceFromMatchString.ToString & " min2=" & DifferenceFromSourceString.ToString)
                        '-----------------------------------------------
                        SuggestedRecord = LocalItem

                    End If
                Next ' Match
            Next ' Fm Record
' Reached both from the exact-match GoTo and after the pattern pass. SuggestedRecord is still
' Nothing only when no record passed either test.
ShowResult:
            '--------display best match
            If Not SuggestedRecord Is Nothing Then
                Console.WriteLine("Suggested solution=" & SuggestedRecord.FormationLongHand & " abbrev=" & SuggestedRecord.FormationAbbreviation)
                frmFormationWizard.lblResult.Text = "Suggested solution=" & SuggestedRecord.FormationLongHand & " abbrev=" & SuggestedRecord.FormationAbbreviation
            Else
                Console.WriteLine("Nothing found")
                frmFormationWizard.lblResult.Text = "No solution found"
            End If
            frmFormationWizard.lblResult.Refresh()

        End Sub

        Private Sub Substitute()
            ' A self-contained run of the fuzzy scheme. Normalizing gives "happy birthday" and the
            ' searchable form "h?a?p?p?y? ?b?i?r?t?h?d?a?y?". The pattern matches all 8 characters
            ' of "hpy bday" at position 0, and the equality test filters out the empty match that
            ' follows at the end.
            Dim TranslationPattern As String = "happy,-.     birthday"
            Dim SearchPattern As String = ""
            Dim TextToCheck As String = ""


            TranslationPattern = NormalizeText(TranslationPattern)
            SearchPattern = MakeTextSearchable(TranslationPattern)
            Dim RegexSearchPattern As New Regex(SearchPattern)

            Console.WriteLine(TranslationPattern)
            Console.WriteLine(SearchPattern)
            '------------------
            TextToCheck = "hpy bday"
            For Each FoundMatch As Match In RegexSearchPattern.Matches(TextToCheck)
                If FoundMatch.ToString = TextToCheck Then
                    Console.WriteLine(FoundMatch.Length.ToString & " " & TextToCheck & " matches " & TranslationPattern)
                End If
            Next

        End Sub
        '--------------------------------------------------------------------------------
        Private Function MakeTextSearchable(ByVal txt As String) As String
            ' Each character, spaces included, is captured and written back followed by ?, which
            ' makes it optional, so "ab c" becomes "a?b? ?c?". Characters are not escaped.
            Dim RegexPat As String = "(?<char>.)"
            Dim RX As New Regex(RegexPat)
            MakeTextSearchable = RX.Replace(txt, "${char}?")
        End Function
        '--------------------------------------------------------------------------------
        Public Function NormalizeText(ByVal OldText As String) As String
            ' Quotes, apostrophes and the listed punctuation become spaces, then each whitespace
            ' run collapses to one space. Leading and trailing spaces are kept as one space each,
            ' so "A-(B)" gives "A B ".
            Dim RegexNoncharJustifier As String = "[,;:\.\-\(\)\t\\\/]"
            Dim RegexMultipleSpacesJustifier As String = "\s+"
            Dim RX As Regex
            Dim RXMultSpace As Regex

            NormalizeText = ""
            RXMultSpace = New Regex(RegexMultipleSpacesJustifier)
            RX = New Regex(RegexNoncharJustifier)

            NormalizeText = OldText.Replace(ControlChars.Quote, " ")
            NormalizeText = NormalizeText.Replace("'", " ")
            NormalizeText = RX.Replace(NormalizeText, " ")
            NormalizeText = RXMultSpace.Replace(NormalizeText, " ")

        End Function
        '--------------------------------------------------------------------------------
        Private Function WordCount(ByVal txt As String) As Integer
            ' Splitting on a single space counts empty pieces too, so "a  b" gives 3 and an empty
            ' string gives 1.
            WordCount = Split(txt, " ").Length
        End Function

    End Module
End Namespace
