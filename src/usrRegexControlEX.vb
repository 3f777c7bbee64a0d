' Typed keys, Delete and Backspace are applied to the inner txtNumber box only after the changed
' text is tested against myRegEx. Accepted text goes to UpdateStatus, which shows PicStatus and
' writes "OK", a format template or "ERR" to the FeedBack control. The pattern comes from RegEx
' when the type is Custom, otherwise from StoredExpressions through RegExType. The RigLocator
' entry is built by InitRigLocator when the control loads, so that type must be chosen after Load.
' Until a pattern exists, typed characters are rejected, but Delete and Backspace still edit the
' text.
Option Explicit On
Imports System.Text.RegularExpressions
'This is a regular expression string ... customized for GP-Horz interface
'It allows input for Township (Section/)-##-##W?[1-6].  In the interface, the input will default to (##)-##-##W?
'Example: "33", "6a-21" or "06-25A" or "06-25-04-17W4"
'By array (1)Integer (2)Range-Integer (3)Range-Integer-Integer, (4)Range-Integer-Integer-Integer

'Rig Locator (###/?)([A-D]-)?##-##(A[J-N]|[P-W]|X)/?[1-4][0-4]-([A-L])-##-[1-4][0-4]-([A-P])-##
'Example: 19-25A/A-15-C-15-01 (Range Digits-Int 19, [A-D]-100-Int-[A-L]-100-[A-P]-10
''' <summary>
''' Text box that checks every keystroke against a regular expression and rejects any key that would
''' make the text stop matching. A pattern must therefore accept every prefix of a complete entry,
''' or that entry cannot be typed.
''' </summary>
Public Class usrRegexControlEX

    ''' <summary>
    ''' Optional control whose Text receives the status string from UpdateStatus; when it is
    ''' Nothing, only PicStatus changes.
    ''' </summary>
    Public Property FeedBack() As Control
        Get
            Return m_FeedBack
        End Get
        Set(ByVal Value As Control)
            m_FeedBack = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigned text skips the keystroke check; UpdateStatus then only reports how it matches, so a
    ''' non-matching value is still shown.
    ''' </summary>
    Public Overrides Property Text() As String
        Get
            Return txtNumber.Text
        End Get
        Set(ByVal Value As String)
            txtNumber.Text = Value
            UpdateStatus(txtNumber.Text)
        End Set
    End Property

    Public Property TextAlign() As System.Windows.Forms.HorizontalAlignment
        Get
            Return txtNumber.TextAlign
        End Get
        Set(ByVal Value As System.Windows.Forms.HorizontalAlignment)
            txtNumber.TextAlign = Value
        End Set
    End Property

    ''' <summary>
    ''' Compiled pattern behind every check; it stays Nothing until RegEx or RegExType supplies one.
    ''' </summary>
    Private myRegEx As Regex = Nothing
    Private m_Pattern As String
    Private m_ValidMatch As Boolean = False

    <System.ComponentModel.Description("Regular Expression.")> _
    Public Property RegEx() As String
        Get
            Return m_Pattern
        End Get
        Set(ByVal Value As String)
            ' Blank values are stored but leave the compiled regex unchanged, and compiling
            ' happens only while RegExType is Custom, so set the type before the pattern.
            m_Pattern = Value
            If Value Is Nothing Then Exit Property
            If Value.Trim = "" Then Exit Property
            If m_ValidEntry = ExpressionType.Custom Then
                myRegEx = New Regex(m_Pattern)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Members index StoredExpressions, so their order must match that array; Custom (0) is the
    ''' default and takes its pattern from RegEx.
    ''' </summary>
    Public Enum ExpressionType As Byte
        Custom
        FloatingPoint
        FixedPoint
        Longitude
        Latitude
        Minutes
        Seconds
        RigLocator
    End Enum

    Public Property RegExType() As ExpressionType
        Get
            Return m_ValidEntry
        End Get
        Set(ByVal Value As ExpressionType)
            m_ValidEntry = Value
            ' Switching to Custom keeps the previous compiled regex until RegEx is assigned;
            ' RigLocator copies whatever that array entry holds at this moment.
            If Value <> ExpressionType.Custom Then
                m_Pattern = StoredExpressions(Value)
                myRegEx = New Regex(m_Pattern)
            End If
        End Set
    End Property

    Private m_ValidEntry As ExpressionType
    Private m_FeedBack As Control
    ''' <summary>
    ''' Entries follow ExpressionType order. FloatingPoint accepts "", "-", "12.", ".5" and "-0.25"
    ''' but not "01". FixedPoint drops the fraction. Longitude takes whole degrees 0 to 180 and
    ''' Latitude 0 to 90. Minutes and Seconds take 0 to 59, with up to two decimals and an optional
    ''' N, S, E or W. None of these has a VALID group.
    ''' </summary>
    Private StoredExpressions() As String = {"", _
                                             "^([-+]?(0|[1-9](\d)*)?)(\.(\d)*)?$", _
                                             "^([-+]?(0|[1-9](\d)*)?)$", _
                                             "(?i)^(180?|1[0-7](\d)?|[1-9](\d)?|\d)$", _
                                             "^(90?|[1-8](\d)?|\d)$", _
                                             "(?i)^([1-5](\d)?|\d)(\.\d{0,2})?(N|S|E|W)?$", _
                                             "(?i)^([1-5](\d)?|\d)(\.\d{0,2})?(N|S|E|W)?$", _
                                             "", _
                                             ""}


    ''' <summary>
    ''' Backspace removes the character before the caret and Delete the one after it, only when the
    ''' shortened text still matches.
    ''' Example: "12" with the caret at 2 becomes "1" with the caret at 1; if rejected, text and
    ''' caret stay.
    ''' </summary>
    Private Sub txtNumber_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) _
    Handles txtNumber.KeyDown
        'Capture Delete & Backspace keys
        If e.KeyCode = Keys.Delete Then
            ' Suppressing the key stops the TextBox's own delete, so only this handler changes the
            ' text; it removes one character after the caret and ignores any selection length.
            e.SuppressKeyPress = True
            Dim dpos As Integer = txtNumber.SelectionStart
            ' At the end of the text there is nothing after the caret, so the key has no effect.
            If dpos < txtNumber.Text.Length Then
                Dim dtmp As String = txtNumber.Text.Remove(dpos, 1)
                If (myRegEx Is Nothing) OrElse myRegEx.IsMatch(dtmp) Then
                    txtNumber.Text = dtmp
                    UpdateStatus(dtmp)
                End If
                ' The caret returns to dpos with no selection whether or not the deletion was
                ' applied.
                txtNumber.SelectionStart = dpos
                txtNumber.SelectionLength = 0
            End If
        ElseIf e.KeyCode = Keys.Back Then
            ' Backspace is not suppressed, so KeyPress then receives a backspace character. It
            ' marks that character handled, which stops the TextBox from deleting a second
            ' character, as long as the pattern rejects text containing it.
            Dim pos As Integer = txtNumber.SelectionStart
            If (txtNumber.Text.Length > 0) And (pos > 0) Then
                Dim tmp As String
                ' Drops the character before the caret and ignores any selection length.
                tmp = txtNumber.Text.Substring(0, pos - 1) & txtNumber.Text.Substring(pos)
                If myRegEx IsNot Nothing Then
                    If (myRegEx.IsMatch(tmp)) Then
                        txtNumber.Text = tmp
                        UpdateStatus(tmp)
                    Else
                        ' Offsets the decrement below, so a rejected backspace leaves the caret
                        ' where it was, e.g. a caret at 3 stays at 3.
                        pos = pos + 1
                    End If
                Else
                    ' Without a pattern, the shortened text is applied unchecked and the status is
                    ' not touched.
                    txtNumber.Text = tmp
                End If
                txtNumber.SelectionStart = pos - 1
                txtNumber.SelectionLength = 0
            End If
        End If
    End Sub


    ''' <summary>
    ''' Tests the text as it would read with the key replacing the selection at the caret.
    ''' </summary>
    Private Sub txtNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
    Handles txtNumber.KeyPress
        Dim pos As Integer = txtNumber.SelectionStart
        ' The key replaces the selection: with "12.5" and "2." selected, typing 3 tests "135".
        Dim tmpString As String = txtNumber.Text.Remove(pos, txtNumber.SelectionLength).Insert(pos, e.KeyChar)

        If myRegEx Is Nothing Then
            ' With no pattern, nothing can be typed.
            e.Handled = True
        Else
            m_ValidMatch = False
            ' Handled keeps the character from the TextBox, so typed text always matches; the
            ' status is refreshed only for accepted keys.
            If myRegEx.IsMatch(tmpString) Then
                m_ValidMatch = True
                UpdateStatus(tmpString)
            End If
            If m_ValidMatch = False Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub UpdateStatus(ByVal arg As String)
        If myRegEx Is Nothing Then Exit Sub
        Dim MyStatus As String = ""
        ' A group name the pattern lacks yields an unsuccessful group, so patterns without VALID
        ' always hide PicStatus and read ERR.
        If (myRegEx.Match(arg).Groups("VALID").Success) Then
            PicStatus.Visible = True
            MyStatus = "OK"
        Else
            PicStatus.Visible = False
            MyStatus = "ERR"
        End If

        ' In the RigLocator pattern the formats are alternatives, so at most one of VALID or these
        ' hint groups succeeds: OK for a complete entry, the format's template while partial, and
        ' ERR when nothing matches.
        If myRegEx.Match(arg).Groups("ATS").Success Then
            MyStatus = "ATS (###/)##-##-###-##W[1-6]"
        End If
        If myRegEx.Match(arg).Groups("LAT").Success Then
            MyStatus = "GEO [N/S]##(°) ##(') ##.##("")" & _
            " [E/W]###(°) ##(') ##.##("")"
        End If
        If myRegEx.Match(arg).Groups("UTM").Success Then
            MyStatus = "UTM ####.##(m)[E/W](,) ####.##(m)[N/S] ##[A-Z]"
        End If
        If myRegEx.Match(arg).Groups("MGRS").Success Then
            MyStatus = "MRGS ##AXX##########"
        End If
        If myRegEx.Match(arg).Groups("NTS").Success Then
            MyStatus = "NTS [A-D]-100-[A-L]/[82,92...]-[A-P]-16"
        End If
        If m_FeedBack Is Nothing Then
            Exit Sub
        Else
            m_FeedBack.Text = MyStatus
        End If
    End Sub

    ''' <summary>
    ''' Fills the RigLocator entry once for each control instance.
    ''' </summary>
    Private Sub usrRegexControlEX_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitRigLocator()
    End Sub

    ''' <summary>
    ''' Composes one pattern from five formats. Each format pairs a VALID alternative for a complete
    ''' entry with a named alternative that accepts every partial prefix, so each keystroke on the
    ''' way to a full entry still matches.
    ''' </summary>
    Private Sub InitRigLocator()


        'Northing
        Dim Range = "(3[0-6]|[1-2]\d|[1-9])"
        'Easting
        Dim Easting = "(12[0-6]|1[0-1]\d|[1-9]\d|[1-9])"
        'Elevation
        Dim Elev = "(3[0-6]|[1-2]\d|[1-9])"
        'Waterbody 1-6
        Dim Wtr = "([1-6])"
        'Meridian
        Dim Mer = "((1[0-6]|[1-9])(A|B|C|D)?)"
        ' Section & Quarter Section e.g.([NW4/]Sect)  Limited to 1-3 digits with section grouping
        Dim Sect = "(\d{0,3})"
        'Township
        Dim twp = "(\d{3})"


        'ATS Location (###/?)([A-D]-)?##-##(A[J-N]|[P-W]|X)[1-4][0-4]-([A-L])-##-[1-4][0-4]-([A-P])-##
        'Example: 19-25A/A-15-C-15-01 (Range Digits-Int 19, [A-D]-100-Int-[A-L]-100-[A-P]-10
        Dim ATS As String = "(?<ATS>(^(" & Sect & "\/?)?$|^(" & Sect & "\/)?" & Mer & "?\-?$|^(" & Sect & "\/)?" & Mer & "?\-" & Range & "?\-?$|^(" & Sect & "\/)?" & Mer & "?\-" & Range & "?\-" & Easting & "?\-?$|^(" & Sect & "\/)?" & Mer & "?\-" & Range & "?\-" & Easting & "?\-" & Elev & "?$|^(" & Sect & "\/)?" & Mer & "?\-" & Range & "?\-" & Easting & "?\-" & Elev & "?W" & Wtr & "?$))"

        ' Complete ATS entry: an optional three-digit twp and slash, then Mer-Range-Easting-Elev,
        ' W and Wtr, e.g. "4-12-100-20W5". The partial form allows 0 to 3 section digits, but
        ' completion needs exactly three.
        Dim ValidAtsFormat As String = "(?<VALID>(^(" & twp & "\/)?" & Mer & "\-" & Range & "\-" & Easting & "\-" & Elev & "W" & Wtr & "$))"

        ' VALID is tried before ATS, so "4-12-100-20W" reports the ATS template and adding "5"
        ' reports OK.
        Dim ClearAtsExpr As String = "(?i)(" & ValidAtsFormat & "|" & ATS & ")"

        'Geo Point Formats
        Dim cDeg As String = "(^(N|S)\s?$|(N|S)\s?((?<num>90)|[1-8](\d)?|\d)°?)"
        ' The conditional (?(num)0|...) allows only 0 for minutes and seconds when the degrees
        ' were exactly 90, so "N90 0 0" is accepted and "N90 5" is not.
        Dim cMin As String = "(?(num)0|([1-5](\d)?|\d))\x27?"
        Dim cSec As String = "(?(num)0|([1-5](\d)?|\d)(\.\d{0,2})?)\x22?"
        ' LAT leaves its two groups open, and LongGeographic appends the longitude forms and
        ' closes them. LAT is therefore valid only as the head of LongGeographic, and the LAT
        ' template covers latitude and longitude alike.
        Dim LAT As String = "(?<LAT>(^" & cDeg & _
                                "\s{0,2}$|^" & cDeg & _
                                "\s{1,2}" & cMin & _
                                "\s{0,2}$|^" & cDeg & _
                                "\s{1,2}" & cMin & _
                                "\s{1,2}" & cSec & _
                                "\s{0,2}$"


        ' These groups capture the marker after each latitude part, either the symbol or
        ' whitespace. The \k back-references make the longitude parts repeat the same choice, both
        ' with ° or both without.
        Const cDeg_Deg As String = "(?<deg>(°|\s*))"
        Const cDeg_Min As String = "(?<min>(\x27|\s*))"
        Const cDeg_Sec As String = "(?<sec>(\x22|\s*))"

        Dim cDeg_GR As String = "((N|S)\s?((?<num>90)|[1-8](\d)?|\d)" + cDeg_Deg + ")"
        Dim cMin_GR As String = "(?(num)0|([1-5](\d)?|\d))" + cDeg_Min
        Dim cSec_GR As String = "(?(num)0|([1-5](\d)?|\d)(\.\d{0,2})?)" + cDeg_Sec

        Dim cDeg_GR_R As String = "((W|E)\s?((?<num2>180)|1[0-7](\d)?|[1-9](\d)?|\d)\k<deg>)"
        Dim cMin_GR_R As String = "(?(num2)0|([1-5](\d)?|\d))\k<min>"
        Dim cSec_GR_R As String = "(?(num2)0|([1-5](\d)?|\d)(\.\d{0,2})?)\k<sec>"

        ' num2 does for longitude what num does for latitude: 180 forces zero minutes and seconds.
        Dim cDeg_R As String = "((W|E)\s?$|(W|E)\s?((?<num2>180)|1[0-7](\d)?|[1-9](\d)?|\d)°?)"
        Dim cMin_R As String = "(?(num2)0|([1-5](\d)?|\d))\x27?"
        Dim cSec_R As String = "(?(num2)0|([1-5](\d)?|\d)(\.\d{0,2})?)\x22?"

        'Geographic Degrees Only
        Dim LongGeographic As String = LAT & _
                                    "|^" & cDeg & _
                                    "\s{1,2}" & cMin & _
                                    "\s{1,2}" & cSec & _
                                    "\s{1,2}" & cDeg_R & _
                                    "\s{0,2}$|^" & cDeg & _
                                    "\s{1,2}" & cMin & _
                                    "\s{1,2}" & cSec & _
                                    "\s{1,2}" & cDeg_R & _
                                    "\s{1,2}" & cMin_R & _
                                    "\s{0,2}$|^" & cDeg & _
                                    "\s{1,2}" & cMin & _
                                    "\s{1,2}" & cSec & _
                                    "\s{1,2}" & cDeg_R & _
                                    "\s{1,2}" & cMin_R & _
                                    "\s{1,2}" & cSec_R & _
                                    "$))"

        ' A complete entry needs degrees, minutes and seconds on both sides, e.g. N45° 30' 10"
        ' W100° 20' 5".
        Dim ValidLatLong As String = _
                                    "(?<VALID>(^" & cDeg_GR & "\s{1,2}" & cMin_GR & "\s{1,2}" & cSec_GR & _
                                    "\s{1,2}" & cDeg_GR_R & "\s{1,2}" & cMin_GR_R & "\s{1,2}" & cSec_GR_R & "$))"

        Dim ClearLatLongExpr As String = "(" & ValidLatLong & _
                                    "|" & LongGeographic & ")"


        'UTM Detection Patterns

        'Short
        Dim q100 = "([C-H]|[J-N]|[P-W]|X)"
        ' Zone digits 1 to 60, plus "0" and "01" to "09", so a leading zero can be typed.
        Dim gzd = "(60?|[1-5][0-9]?|0[1-9]?)"


        ' Up to seven digits, or eight when the first digit is 1, with up to two decimals.
        Dim Easting2 = "(0|[1-9](\d){0,6}|1[0-9](\d){0,6})(\.(\d){0,2})?"
        Dim Northing2 = "(0|[1-9](\d){0,6}|1[0-9](\d){0,6})(\.(\d){0,2})?"

        'Long
        Dim UnitDist = "(\s*m?\s*)"
        ' unit captures "m" or spacing after the first number, and Unit2 makes the second number
        ' repeat it. "500000m E, 5400000m N 12U" is VALID, while dropping the second m leaves only
        ' the UTM template.
        Dim Unit = "((\s*)(?<unit>(m|\s*))(\s+)?)"
        Dim Unit2 = "((\s*)\k<unit>(\s+)?)"
        Dim Sep = ",?(\s+)?"
        Dim Ew = "(\s+(E|W)(\s+)?)" + Sep
        Dim Ns = "(\s+(N|S)(\s+)?)"

        'Short Expressions
        Dim UTM_NO_CLASH As String = Northing2 + "\s*"
        ' Each step adds one piece, so every partial UTM entry matches some alternative of
        ' UTM_Detect.
        Dim UTM_LONG_1 As String = Northing2 + UnitDist
        Dim UTM_LONG_2 As String = Northing2 + UnitDist + Ew
        Dim UTM_LONG_3 As String = Northing2 + UnitDist + Ew + Easting2 + "\s*"
        Dim UTM_LONG_4 As String = Northing2 + UnitDist + Ew + Easting2 + UnitDist
        Dim UTM_LONG_5 As String = Northing2 + UnitDist + Ew + Easting2 + UnitDist + Ns
        Dim UTM_LONG_6 As String = Northing2 + UnitDist + Ew + Easting2 + UnitDist + Ns + gzd
        Dim UTM_LONG_7 As String = Northing2 + UnitDist + Ew + Easting2 + UnitDist + Ns + gzd + q100
        Dim UTM_Full As String = Northing2 + Unit + Ew + Easting2 + Unit2 + Ns + gzd + q100

        'Long Detection Patterns
        Dim UTM_Detect As String = "(" & UTM_NO_CLASH & "|" & UTM_LONG_1 & "|" & UTM_LONG_2 & "|" & UTM_LONG_3 & "|" & UTM_LONG_4 & "|" & UTM_LONG_5 & "|" & UTM_LONG_6 & "|" & UTM_LONG_7 & ")"
        Dim UTM_Long As String = "(?<UTM>(^" & UTM_Detect & "$))"

        Dim UTM_Expr As String = "(?<VALID>(^" & UTM_Full & "$))"
        Dim ClearUTMFormat As String = "(" & UTM_Expr & "|" & UTM_Long & ")"

        'Military Grid Reference System (MGRS)
        Dim lat500 = "([C-H]|[J-N]|[P-W]|X)"
        Dim gzd2 = "(60?|[1-5][0-9]?|0[1-9]?)"
        Dim col100 = "([A-H]|[J-N]|[P-Z])"
        Dim row100 = "([A-H]|[J-N]|[P-V])"
        Dim digits = "((\d){0,10})"
        ' A complete reference needs an even count of 2 to 10 digits: "33UXP0412" is VALID, while
        ' "33UXP041" only shows the MGRS template.
        Dim digits2 = "((\d){2}|(\d){4}|(\d){6}|(\d){8}|(\d){10})"
        Dim p0 As String = gzd2
        Dim p1 As String = gzd2 + lat500
        Dim p2 As String = gzd2 + lat500 + col100
        Dim p3 As String = gzd2 + lat500 + col100 + row100
        Dim pn As String = gzd2 + lat500 + col100 + row100 + digits

        Dim MGRS_expr As String = "(?<VALID>^(" & gzd2 & lat500 & col100 & row100 & digits2 & ")$)"
        Dim MGRS As String = "(?<MGRS>^(" & p0 & "|" & p1 & "|" & p2 & "|" & p3 & "|" & pn & ")$)"
        Dim MGRS_Format As String = "(" & MGRS_expr & "|" & MGRS & ")"

        'NTS Grid Location
        Dim nts100 = "([ABCD])"
        Dim dist_m = "(100|[1-9]\d|[1-9])"
        Dim dist_m_matrix = "(100|[1-9]\d|[1-9])"
        Dim m100 = "([A-L])"
        ' The partial set includes prefixes such as "1", "10" and "9" that the complete set lacks,
        ' so "104" can be typed one digit at a time.
        Dim sheet_digits = "(8[23]?|9[234]?|1[01]?|10[234]|114)"
        Dim sheet_digits_matrix = "(8[23]|9[234]|10[234]|114)"
        Dim q100_MIL = "([A-P])"
        Dim meridian_MIL = "(1[0-6]?|[1-9])"
        Dim meridian_MIL_matrix = "(1[0-6]|[1-9])"
        Dim seperator = "-"

        ' A bare alternation of growing prefixes such as "A", "A-", "A-12-B/" and "A-12-B/10"; it
        ' relies on the ^( )$ added by NTS_B to bound it.
        Dim NTS_2 As String = nts100 & seperator & "?|" & nts100 & seperator & dist_m & seperator & "?|" & nts100 & seperator & dist_m & seperator & m100 & "/?|" & nts100 & seperator & dist_m & seperator & m100 & "/" & sheet_digits & seperator & "?|" & nts100 & seperator & dist_m & seperator & m100 & "/" & sheet_digits & seperator & q100_MIL & seperator & "?|" & nts100 & seperator & dist_m & seperator & m100 & "/" & sheet_digits & seperator & q100_MIL & seperator & meridian_MIL

        ' Complete example: "A-100-L/82-P-16".
        Dim NTS_A As String = "(?<VALID>^(" & nts100 & seperator & dist_m_matrix & seperator & m100 & "/" & sheet_digits_matrix & seperator & q100_MIL & seperator & meridian_MIL_matrix & ")$)"

        Dim NTS_B As String = "(?<NTS>^(" & NTS_2 & ")$)"
        Dim NTS_Format As String = "(" & NTS_A & "|" & NTS_B & ")"


        ' Alternative order decides which format claims an ambiguous prefix. "123" shows the ATS
        ' template, "1234" falls through to UTM, and "33U" reaches MGRS.
        Dim Final As String = "(" & ClearAtsExpr & "|" & NTS_Format & "|" & ClearLatLongExpr & "|" & ClearUTMFormat & "|" & MGRS_Format & ")"

        ' Only this instance's array changes and myRegEx is not rebuilt here, so RigLocator takes
        ' effect only when RegExType is set after Load.
        StoredExpressions(ExpressionType.RigLocator) = Final


    End Sub

End Class
