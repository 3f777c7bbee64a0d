Imports System.Text.RegularExpressions
Public Class ClsGeologFormationRecord

    Private m_Abbreviation As String = ""
    Private m_Longhand As String = ""
    Private m_SearchPattern As String = ""
    Private m_AgeFrom As Double = 0.0#
    Private m_AgeTo As Double = 0.0#
    Private m_MatchString As String = ""
    Private m_Re As Regex
    Private m_MultiWordPattern As String = "(?<word>\s*\w+\s*)(\w+\s*){#}"
    Public Property FormationAbbreviation() As String
        Get
            Return m_Abbreviation
        End Get

        Set(ByVal Value As String)
            m_Abbreviation = Value
        End Set
    End Property
    Public Property FormationLongHand() As String
        Get
            Return m_Longhand
        End Get
        Set(ByVal Value As String)
            m_Longhand = Value
            InitSearch(RemoveIllegalCharacters(m_Longhand))
        End Set
    End Property
    Private Function RemoveIllegalCharacters(ByVal Item As String) As String
        Item = Item.Replace("""", "")
        Item = Item.Replace("/", " ")
        Item = Item.Replace(",", " ")
        Item = Item.Replace(".", " ")
        Item = Item.Replace("-", " ")
        Item = Item.Replace("#", "")
        Item = Item.Replace("&", "AND")
        Item = Item.Replace("(", "")
        Item = Item.Replace(")", "")
        Item = Item.Replace(" 1ST", "1ST")
        Item = Item.Replace(" 2ND", "2ND")
        Item = Item.Replace(" 3RD", "3RD")
        Item = Item.Replace(" 4TH", "4TH")
        Item = Item.Replace(" 5TH", "5TH")
        Item = Item.Replace(" 6TH", "6TH")
        Item = Item.Replace(" 7TH", "7TH")
        Item = Item.Replace("'", "")
        Return Item
    End Function
    Public Property SearchPattern() As String
        Get
            Return m_SearchPattern
        End Get
        Set(ByVal Value As String)
            m_SearchPattern = Value
        End Set
    End Property
    Public Property AgeFrom() As Double
        Get
            Return m_AgeFrom
        End Get
        Set(ByVal Value As Double)
            m_AgeFrom = Value
        End Set
    End Property
    Public Property AgeTo() As Double
        Get
            Return m_AgeTo
        End Get
        Set(ByVal Value As Double)
            m_AgeTo = Value
        End Set
    End Property
    Private Sub InitSearch(ByVal StringToMatch As String)
        Dim index As Integer
        Dim strTmp As String = ""
        Dim re2 As Regex
        Dim strReplaceWith As String = ""
        Dim strReplacePtrn As String = ""
        Dim match() As String
        ' use the unicode chracter class to match every character in the keyword table
        strReplacePtrn = "(?<char>\w)"
        ' maximum two extra characters allowed between the search characters
        strReplaceWith = "(.{0,2}?${char})?"

        re2 = New Regex("\s+|\-")

        Dim word As String

        match = System.Text.RegularExpressions.Regex.Split(StringToMatch, "\s+|\-")
        Dim keyword As New Hashtable

        index = 1
        strTmp = re2.Replace(StringToMatch, " ")

        re2 = New Regex(strReplacePtrn)
        m_MatchString = ""
        m_MultiWordPattern = "(?<word>\s*\w+\s*)(\w+\s*){#}".Replace("#", CInt(match.Length - 1).ToString.Trim)
        For Each word In match
            If Not word Is Nothing Then
                index = 1
                If keyword.ContainsKey(word.ToString.ToUpper.Trim) Then
                    ' if this word is contained in the hashtable get the current index
                    index = CInt(keyword.Item(word.ToString.ToUpper.Trim))
                    ' increment the counter
                    index = index + 1
                    keyword.Item(word.ToString.ToUpper.Trim) = index

                Else
                    keyword.Add(word.ToString.ToUpper.Trim, index)
                End If

                strTmp = "(?<" & If(word.Trim.Length > 0 AndAlso Char.IsDigit(word.Trim.Chars(0)), "_", "") & word.Trim & index.ToString.Trim & ">" & re2.Replace(word, strReplaceWith) & ")"

                m_MatchString = m_MatchString & strTmp & "\s*"
            End If
        Next
        ' build the darned expression
        m_Re = New Regex(m_MatchString)

    End Sub
    Public Function NumberOfMatchedCharacters(ByVal CompareTo As String) As Integer
        Dim result As Match
        Dim name As String
        Dim groups() As String
        Dim index As Integer
        Dim index2 As Integer
        Dim strTmp As String = ""
        Dim re As Regex
        Dim re2 As Regex
        Dim matchmultiword As Match
        Dim MaxMatch As Integer
        Dim MultiWordMatch As Integer

        ' remove all whitespace regardless
        re = New System.Text.RegularExpressions.Regex("\s+")
        strTmp = re.Replace(CompareTo, " ")
        strTmp = RemoveIllegalCharacters(strTmp)

        index2 = 0
        index = 0
        ' get all the match names

        groups = m_Re.GetGroupNames()

        result = m_Re.Match(strTmp)

        MultiWordMatch = 0
        MaxMatch = 0

        ' try to match multi word strings to speed up longer strings
        ' the aim is to return multiword matches by the token "word"
        ' built around a repeating pattern
        re2 = New System.Text.RegularExpressions.Regex(m_MultiWordPattern)

        ' first check for exact abbreviation match then longhand match
        If CompareTo = m_Abbreviation Then
            ' clear out for more match strength
            Console.WriteLine("Abbv=" & CompareTo.Length.ToString)
            Return m_Abbreviation.Length
        Else
            ' do the multiword match thing
            index2 = 0
            Do
                ' break the string on the patterns we are looking for
                matchmultiword = re2.Match(strTmp, index2)
                If Not matchmultiword.Success Then Exit Do
                ' try to match each of the multiwords
                result = m_Re.Match(matchmultiword.ToString)
                ' try to map this exact string to matched items lengths
                index = 0
                For Each name In groups
                    If Not name Is Nothing Then
                        If Not IsNumeric(name) Then
                            If result.Groups(name).Value.ToString.Trim.Length > 1 Then
                                index = index + Characters(name, result.Groups(name).Value.ToString.Trim)
                            End If
                        End If
                    End If
                    If index > MultiWordMatch Then
                        MultiWordMatch = index
                    End If
                Next name
                ' index the position in the string
                index2 = index2 + matchmultiword.Groups("word").Length
            Loop
            Return MultiWordMatch
        End If
    End Function
    Private Function Characters(ByVal Data As String, ByVal Guess As String) As Integer
        Dim result As Integer = 0
        Dim index As Integer

        For index = 1 To Guess.Length
            If Data.Contains(Guess.Substring(index - 1, 1)) Then
                result = result + 1
            Else
                result = result - 1
            End If
        Next index
        Return result
    End Function
End Class
