' Keeps a table of accessory descriptions and draws the accessory symbols shown beside a lithology
' track. UpdateAccessories places a depth y in one of up to six bands around a TVD line and stores
' a value in a clsLithoData item under that band's key. DefAccsNET takes six accessory codes, one
' per band slot, and draws each at a fixed offset around a centre y1, scaled to the track width.
' It returns the legend identifier of the last non-blank slot. ReturnAccessoryText reads the
' module-level AccessoryCodes array and fills it on its first call. The numeric codes DefAccsNET
' accepts are the same indexes that array uses.
Option Explicit On

Imports System.Drawing.Drawing2D

Module ModAccessories

    ''' <summary>
    ''' The indexes match the numeric case labels in DefAccsNET, so "12" and "dol" both refer to
    ''' entry 12 ("Dolomitic"). Slots 0, 37-50, 68-100 and 128-130 are never assigned and stay
    ''' Nothing. The array is filled only through ReturnAccessoryText.
    ''' </summary>
    Private AccessoryCodes(130) As String 'initialized from 1-36, 51-67 and 101-127

    ''' <summary>
    ''' Chooses a key from where y sits relative to TVDLine and writes Value into LithoItem under
    ''' that key with Suffix appended. Worked example with TVDLine = 100: y = 99.8 fails y &lt;
    ''' TVDLine? No, it passes, so it is upper; 99.8 lies in 99.75..99.85, giving "Uac2" &amp;
    ''' Suffix. With y = 100.1 it is lower and lies in 100..100.15, giving "Lac1" &amp; Suffix.
    ''' Left, Width and StepSize do not affect the key.
    ''' </summary>
    Sub UpdateAccessories(ByVal LithoItem As clsLithoData, ByVal TVDLine As Double,
        ByVal y As Double, ByVal Left As Double, ByVal Width As Double, ByVal StepSize As Double, ByVal Value As String, ByVal Suffix As String)

        Dim StrName As String
        Dim SpecBedArea As Double

        If StepSize = 0 Then StepSize = 1.0 'we aren't really using StepSize. If we pass y in feet, we pass stepsize as 1. If we have y in inches, stepsize is 12 and we can just pass the x value in inches
        ' StrName is set to "U" or "L" just below, and only replaced if y falls inside one of the
        ' bands.
        StrName = ""

        'just go with 3 AccessoryCodes on either side

        If y < TVDLine Then StrName = "U" Else StrName = "L"

        'now assign it to the proper accessory code
        If StrName = "U" Then 'upper
            ' The bands reach 0.38 on the upper side and 0.35 on the lower side. If y is farther
            ' from TVDLine than that, no test matches and the key stays the bare letter "U" or
            ' "L", without Suffix.
            SpecBedArea = y
            ' The band edges are shared. A y exactly on a boundary passes two tests, and the later
            ' If overwrites the earlier one, so the boundary goes to the outer band. y equal to
            ' TVDLine is not < TVDLine, so it takes the lower branch and lands in Lac1.
            If SpecBedArea >= TVDLine - 0.15 And SpecBedArea <= TVDLine Then StrName = "Uac1" & Suffix
            If SpecBedArea >= TVDLine - 0.25 And SpecBedArea <= TVDLine - 0.15 Then StrName = "Uac2" & Suffix
            If SpecBedArea >= TVDLine - 0.38 And SpecBedArea <= TVDLine - 0.25 Then StrName = "Uac3" & Suffix
        Else ' Lower
            SpecBedArea = y
            ' Lower bands are 0.15, 0.10 and 0.10 deep. The upper bands above are 0.15, 0.10 and
            ' 0.13, so the two sides are not mirror images.
            If SpecBedArea >= TVDLine + 0.0 And SpecBedArea <= TVDLine + 0.15 Then StrName = "Lac1" & Suffix
            If SpecBedArea >= TVDLine + 0.15 And SpecBedArea <= TVDLine + 0.25 Then StrName = "Lac2" & Suffix
            If SpecBedArea >= TVDLine + 0.25 And SpecBedArea <= TVDLine + 0.35 Then StrName = "Lac3" & Suffix
        End If

        ' Writes through clsLithoData's default indexed member, keyed by the chosen name. Calling
        ' again for another y in the same band overwrites the earlier value.
        LithoItem(StrName) = Value

    End Sub

    ''' <summary>
    ''' Fills the three ranges of AccessoryCodes: composition 1-36, stringers and textures 51-67,
    ''' fossils 101-127. ReturnAccessoryText runs this once, before the first lookup.
    ''' </summary>
    Private Sub InitAccessoryCodes()

        'composition

        AccessoryCodes(1) = "Anhydritic" 'anhy
        AccessoryCodes(2) = "Argillite" 'arg
        AccessoryCodes(3) = "Argillaceous" 'arg
        AccessoryCodes(4) = "Bentonitic" 'bent
        AccessoryCodes(5) = "Cemented Bituminous Subst." 'cembituminous
        AccessoryCodes(6) = "Brecciated" 'brecc
        AccessoryCodes(7) = "Calcareous" 'calc
        AccessoryCodes(8) = "Carbonaceous" 'carb
        AccessoryCodes(9) = "Chert Dark" 'chertdk
        AccessoryCodes(10) = "Chert Light" 'chertlt
        AccessoryCodes(11) = "Chert Tripolitic" 'chert tripolitic
        AccessoryCodes(12) = "Dolomitic" 'dol
        AccessoryCodes(13) = "Feldsparthic" 'feld
        AccessoryCodes(14) = "Ferruginous Pellets" 'ferrpell
        AccessoryCodes(15) = "Ferruginous" 'ferr
        AccessoryCodes(16) = "Glauconite" 'glau
        AccessoryCodes(17) = "Gypsiferous" 'gypsum
        AccessoryCodes(18) = "Heavy Minerals" 'minsome
        AccessoryCodes(19) = "Kaolin" 'kaol
        AccessoryCodes(20) = "Minerals" 'minxl
        AccessoryCodes(21) = "Nodules" 'nodular
        AccessoryCodes(22) = "Phosphatic" 'phos
        AccessoryCodes(23) = "Pyritic" 'pyritic
        AccessoryCodes(24) = "Salt" 'salt
        AccessoryCodes(25) = "Sandy Grains" 'sandgrains
        AccessoryCodes(26) = "Sandy" 'sandy
        AccessoryCodes(27) = "Laminated Shale" 'shale lam
        AccessoryCodes(28) = "Siliceous" 'siliceous
        AccessoryCodes(29) = "Silty" 'silty
        AccessoryCodes(30) = "Tuffaceous" 'tuff
        AccessoryCodes(31) = "Pebbles" 'conglos
        AccessoryCodes(32) = "Coal" 'coal calc ash
        AccessoryCodes(33) = "Sideritic" 'sid
        AccessoryCodes(34) = "Micaceous" ' mica
        AccessoryCodes(35) = "Chert Tripolitic Dark" ' chert terp dark
        AccessoryCodes(36) = "Quartz" 'Quartz

        AccessoryCodes(51) = "Anhydritic stringers" 'anhys
        AccessoryCodes(52) = "Dolomitic stringers" 'dols
        AccessoryCodes(53) = "Gypsum stringers" 'gyps
        AccessoryCodes(54) = "Limestone stringers" 'lss
        AccessoryCodes(55) = "Marlstone Calcareous stringers" 'cmrls
        AccessoryCodes(56) = "Marlstone Dolomitic stringers" 'dmrls
        AccessoryCodes(57) = "Sandstone stringers" 'sdys
        AccessoryCodes(58) = "Siltstone stringers" 'slts
        AccessoryCodes(59) = "Siderite stringers" 'sids
        AccessoryCodes(60) = "Shale stringers" 'shint
        AccessoryCodes(61) = "Earthy" 'earthy
        AccessoryCodes(62) = "Chalky" 'chalky
        AccessoryCodes(63) = "Lithographic" 'lithph
        AccessoryCodes(64) = "Cryptocrystalline" 'cryptoxln
        AccessoryCodes(65) = "Quartzite" 'quartzite
        AccessoryCodes(66) = "ExtraFormational" 'xform
        AccessoryCodes(67) = "MudClasts" 'mclast

        'fossils

        AccessoryCodes(101) = "Amphipora" 'amph
        AccessoryCodes(102) = "Belemnites" 'belem
        AccessoryCodes(103) = "Bioclastic" 'biocl
        AccessoryCodes(104) = "Brachiopod" 'brac
        AccessoryCodes(105) = "Bryozoa" 'bryoz
        AccessoryCodes(106) = "Coral" 'coral
        AccessoryCodes(107) = "Crinoidal" 'crin
        AccessoryCodes(108) = "Echinoid" 'echin
        AccessoryCodes(109) = "Fish Remain" 'fsrem
        AccessoryCodes(110) = "Foraminifera" 'pellet
        AccessoryCodes(111) = "Fossil" 'fos
        AccessoryCodes(112) = "Gastropod" 'gast
        AccessoryCodes(113) = "Intraclast" 'intcl
        AccessoryCodes(114) = "Oolites" 'ool
        AccessoryCodes(115) = "Ootoids" 'ootoid
        AccessoryCodes(116) = "Ostracod" 'ostr
        AccessoryCodes(117) = "Pelecypod" 'plcy
        AccessoryCodes(118) = "Pellet" 'pel
        AccessoryCodes(119) = "Pisolite" 'pis
        AccessoryCodes(120) = "Plant Remain" 'plrem
        AccessoryCodes(121) = "Scaphopod" 'scaph
        AccessoryCodes(122) = "Skeletal" 'skelet
        AccessoryCodes(123) = "Stromatoporoid" 'strom
        AccessoryCodes(124) = "Cephalopod" 'ceph
        AccessoryCodes(125) = "Non Descript" 'n.desc
        AccessoryCodes(126) = "Laminated" 'lamin
        AccessoryCodes(127) = "Plant Spores" 'plspores

    End Sub

    Function ReturnAccessoryText(ByVal index As Integer) As String

        ' Static keeps the flag between calls, so the table is filled only on the first call. The
        ' flag is shared by all callers and has no locking.
        Static initialized As Boolean

        If initialized = False Then
            InitAccessoryCodes()
        End If
        ' Set after every call; only the first transition from False matters.
        initialized = True

        ' Indexes that were never assigned return Nothing, not an empty string. An index outside
        ' 0..130 raises IndexOutOfRangeException from the array access.
        ReturnAccessoryText = AccessoryCodes(index)

    End Function

    ''' <summary>
    ''' Draws up to six symbols, one per slot, in the order uac1, uac2, uac3, lac1, lac2, lac3.
    ''' acctype is overwritten by each non-blank slot, so the result is the identifier of the last
    ''' non-blank slot. For example, with uac1 = "dol", lac2 = "xyz" and the rest blank, "dol" is
    ''' drawn and "end" is returned. If every slot is blank, the initial "" is returned.
    ''' </summary>
    Function DefAccsNET(ByVal objGraphics As IGraphicsObject, ByVal uac1 As String, ByVal uac2 As String, ByVal uac3 As String,
                        ByVal lac1 As String, ByVal lac2 As String, ByVal lac3 As String, ByVal x1 As Double, ByVal y1 As Double, ByVal inc As Double,
                        ByVal incolor As Boolean) As String
        'this function has 2 jobs, but they are closely related
        'one, it draws the various accessory symbols that might be passed
        'secondly it returns the type of pattern that was drawn. if nothing is drawn it returns empty
        'this is a separate routine so it can also be used by the legend design
        'if a symbol is passed that is not in the list of codes, then "end" is returned

        'x1 = start x point in inches
        'y1 = start y point. this should be the center of the tvdmarker
        'inc is width of track
        'incolor=true if it is to show the standard colors

        Dim xpos As Double, ypos As Double, a0p25inc As Double, a0p25incX2 As Double, inc1div8 As Double, inc1div16 As Double, inc1div24 As Double
        Dim inc3div32 As Double, inc1div4 As Double, inc1div80 As Double, inc3div8 As Double, inc7div100 As Double, inc3div20 As Double, inccirclesize As Double
        Dim preline As Double, popline As Double, pX(7) As PointF, scolor As Color, size As Double, discount As Double, X As Double, Y, Seg As Double
        Dim sides As Double, segment1 As Double, segment2 As Double, hexagon As Double, xd As Double, Index2 As Double
        Dim x3 As Double, x4 As Double, a As Double, B As Double, C As Double
        ' Holds the current slot's code; it is reassigned at the top of each loop pass.
        Dim accsym As String = "" 'symbol/type of pattern
        ' Always stores the mnemonic, even when the numeric code was passed, so the legend gets
        ' one identifier per symbol.
        Dim acctype As String = "" 'identifier to be used in legend
        Dim Index As Integer
        ' Declared here, but no shape below adds it to any fill.
        Dim smallconst As Double = 0.01 ' small constant to add to some fills to prevent overlaps

        ' Returns before DrawingUnits is changed, so a width this narrow leaves the graphics
        ' object untouched.
        If inc <= 0.05 Then Return "" 'there is just no way to print the accessory symbols with such small widths
        ' Every offset and size below is in inches, including the fixed constants such as 0.2 for
        ' stringer bands and 0.002 for hatch steps.
        objGraphics.DrawingUnits = Drawing.GraphicsUnit.Inch

        ' Side of the small square most symbols sit in: half the track width. In the comments
        ' below, top means the ypos edge and bottom means ypos plus this side.
        a0p25incX2 = inc / 2
        ' Height of the stringer bands (cases 51-60): a quarter of the track width.
        a0p25inc = inc / 4
        ' Each of these reduces to inc * k * 10, where k is the middle literal. For inc = 0.2 the
        ' values are: a0p25incX2 = 0.1, inc1div16 = 0.04, inc1div24 = 0.025, inc3div32 = 0.075,
        ' inc1div4 = 0.05, inc1div80 = 0.06, inc3div8 = 0.08, inccirclesize = 0.036. So inc1div4
        ' is half the square side and xpos + inc1div4 is the square's centre line.
        inc1div16 = inc / 2 * 0.02 / 0.05
        inc1div24 = inc / 2 * 0.0125 / 0.05
        inc3div32 = inc / 2 * 0.0375 / 0.05
        inc1div4 = inc / 2 * 0.025 / 0.05
        inc1div80 = inc / 2 * 0.03 / 0.05
        inc3div8 = inc / 2 * 0.04 / 0.05
        inc7div100 = inc / 2 * 0.07 / 0.05
        inc3div20 = inc / 2 * 0.15 / 0.05
        inccirclesize = inc / 2 * 0.018 / 0.05

        ' Slot positions: upper slots start 0.15, 0.25 and 0.35 in before y1, and lower slots
        ' 0.08, 0.19 and 0.30 in after it. These are close to the band edges UpdateAccessories
        ' uses.
        For Index = 1 To 6

            Select Case Index
                Case 1 'Upper 1
                    xpos = x1
                    ypos = y1 - 0.15
                    accsym = uac1
                Case 2 'upper 2
                    xpos = x1
                    ypos = y1 - 0.25
                    accsym = uac2
                Case 3 'upper 3
                    xpos = x1
                    ypos = y1 - 0.35
                    accsym = uac3
                Case 4 'lower 1
                    xpos = x1
                    ypos = y1 + 0.08
                    accsym = lac1
                Case 5 'lower 2
                    xpos = x1
                    ypos = y1 + 0.19
                    accsym = lac2
                Case 6 'lower 3
                    xpos = x1
                    ypos = y1 + 0.3
                    accsym = lac3
            End Select
            ' Skipping a slot does not clear acctype, so an earlier slot's identifier survives to
            ' the return.
            If accsym Is Nothing Then Continue For
            If accsym.Trim() = "" Then Continue For

            ' Pen, brush, width and style are reset for every slot. Several cases change them
            ' (sdys and slts set width 2 and a black brush, mclast sets width 3, stringer cases
            ' set a coloured brush), and those changes would otherwise carry into the next slot's
            ' symbol.
            objGraphics.PenColor = Drawing.Color.Black
            objGraphics.BrushColor = Drawing.Color.Black
            objGraphics.LineWidth = 1
            objGraphics.LineStyle = DashStyle.Solid

            ' Each case accepts both the mnemonic and the numeric index string, e.g. "anhy" or
            ' "1". The matching text is in AccessoryCodes at that index.
            Select Case accsym

                Case "anhy", "1"
                    acctype = "anhy"
                    'anhydrite
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' Two parallel slanted strokes rising from 0.125*inc at the bottom to
                    ' 0.375*inc at the top. The second stroke is the first shifted 0.2*inc to the
                    ' right.
                    objGraphics.Line(xpos + inc1div24, ypos + a0p25incX2, xpos + inc3div32, ypos)
                    objGraphics.Line(xpos + inc1div24 + inc1div16, ypos + a0p25incX2,
                                     xpos + inc3div32 + inc1div16, ypos)
                Case "argillite", "2"
                    acctype = "argillite"
                    'argillite
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' A single slanted stroke: the first of the two anhydrite strokes.
                    objGraphics.Line(xpos + inc1div24, ypos + a0p25incX2, xpos + inc3div32, ypos)

                Case "arg", "3"
                    acctype = "arg"
                    'argillaceous
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' One horizontal line across the square at mid height. The "shllam" case draws
                    ' the same line.
                    objGraphics.Line(xpos,
                                     ypos + inc1div4, xpos + a0p25incX2, ypos + inc1div4)
                Case "bent", "4"
                    acctype = "bent"
                    'bentonitic
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' The font size 0.5 * inc * 72 turns half the track width in inches into
                    ' points at 72 points per inch. For inc = 0.2 that is 7.2 pt, so the letter
                    ' scales with the track.
                    objGraphics.DrawString(xpos, ypos - 0.01, xpos + 0.15, ypos + 0.15, "B", 0.5 * inc * 72)

                Case "CemBitSub", "5"
                    acctype = "CemBitSub"
                    'cemented bituminous substrate
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' Steps Seg from xpos to xpos + 0.04 in 0.002-inch increments, about twenty
                    ' steps. Each step draws a parallel diagonal running 0.25*inc right and
                    ' 0.4*inc down, so together they form a dense hatched band.
                    For Seg = xpos To xpos + 0.04 Step 0.002
                        objGraphics.Line(Seg, ypos,
                                         Seg + inc1div4, ypos + inc3div8)
                    Next Seg

                Case "brecc", "6"
                    acctype = "brecc"
                    'brecciated
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' The breccia outline uses fixed sizes that do not scale with inc. With sides
                    ' = 0.04 the y offsets are 0.05, 0.06, 0.066 and 0.07 in. The x offsets run
                    ' from 3/180 to 13/180 in. The eight segments form a closed stepped outline
                    ' that ends where it began.
                    sides = 0.04
                    objGraphics.Line(xpos + 13 / 180, ypos + sides * 1.75, xpos + 8 / 180, ypos + sides * 1.75)
                    objGraphics.Line(xpos + 8 / 180, ypos + sides * 1.75, xpos + 8 / 180, ypos + sides * 1.65)
                    objGraphics.Line(xpos + 8 / 180, ypos + sides * 1.65, xpos + 3 / 180, ypos + sides * 1.65)
                    objGraphics.Line(xpos + 3 / 180, ypos + sides * 1.65, xpos + 3 / 180, ypos + sides * 1.5)
                    objGraphics.Line(xpos + 3 / 180, ypos + sides * 1.5, xpos + 6 / 180, ypos + sides * 1.5)
                    objGraphics.Line(xpos + 6 / 180, ypos + sides * 1.5, xpos + 6 / 180, ypos + sides * 1.25)
                    objGraphics.Line(xpos + 6 / 180, ypos + sides * 1.25, xpos + 13 / 180, ypos + sides * 1.25)
                    objGraphics.Line(xpos + 13 / 180, ypos + sides * 1.25, xpos + 13 / 180, ypos + sides * 1.75)

                Case "calc", "7"
                    acctype = "calc"
                    'calcareous
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' A bar across at 0.4*inc from the left edge to 0.4*inc, and a stem at 0.2*inc
                    ' running from that bar up to the top.
                    objGraphics.Line(xpos, ypos + inc3div8, xpos + inc3div8, ypos + inc3div8)
                    objGraphics.Line(xpos + inc1div16, ypos + inc3div8, xpos + inc1div16, ypos)
                Case "carb", "8"
                    acctype = "carb"
                    'carbonaceous
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' Fills the whole square black, painting over the white square just drawn.
                    objGraphics.Rectangle(xpos, ypos, xpos + a0p25incX2, ypos + a0p25incX2, True)
                Case "chertDK", "9"
                    acctype = "chertDK"
                    'chert dark
                    'chert marker
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' discount sweeps the left half of the square in 0.002-inch steps. Each step
                    ' draws two vertical lines, mirrored about the centre, from the bottom up to a
                    ' height that rises twice as fast as the offset. At discount = xpos the line
                    ' has zero length. At xpos + inc1div4 it reaches ypos, so the lines fill a
                    ' solid triangle with its apex at the top centre.
                    For discount = xpos To xpos + inc1div4 Step 0.002
                        objGraphics.Line(discount, ypos - 2 * Math.Abs(xpos - discount) + a0p25incX2,
                                         discount, ypos + a0p25incX2)
                        objGraphics.Line(xpos + a0p25incX2 - Math.Abs(discount - xpos), ypos -
                                         2 * Math.Abs(xpos - discount) + a0p25incX2, xpos + a0p25incX2 - Math.Abs(xpos - discount), ypos + a0p25incX2)
                    Next
                Case "chertLT", "10"
                    acctype = "chertLT"
                    'chert light
                    'chert marker
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' The chert-light symbol is only the outline of the dark triangle: a base, a
                    ' right side up to the apex at the centre, and a left side back down.
                    objGraphics.Line(xpos, ypos + a0p25incX2,
                                     xpos + a0p25incX2, ypos + a0p25incX2)
                    objGraphics.Line(xpos + a0p25incX2, ypos + a0p25incX2,
                                     xpos + inc1div4, ypos)
                    objGraphics.Line(xpos + inc1div4, ypos, xpos, ypos + a0p25incX2)
                Case "chertTP", "11"
                    acctype = "chertTP"
                    'chert tripolitic
                    'chert marker
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    objGraphics.Line(xpos, ypos + a0p25incX2, xpos + a0p25incX2,
                                     ypos + a0p25incX2)
                    objGraphics.Line(xpos + a0p25incX2, ypos + a0p25incX2,
                                     xpos + inc1div4, ypos)
                    objGraphics.Line(xpos + inc1div4, ypos, xpos, ypos + a0p25incX2)
                    ' The same triangle outline as chertLT, framed by the square's border.
                    objGraphics.Rectangle(xpos, ypos, xpos + a0p25incX2, ypos + a0p25incX2, False)
                Case "dol", "12"
                    acctype = "dol"
                    'dolomitic
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' A bottom base line, with a slanted stroke from 0.125*inc at the bottom to
                    ' 0.375*inc at the top.
                    objGraphics.Line(xpos, ypos + a0p25incX2, xpos + a0p25incX2, ypos + a0p25incX2)
                    objGraphics.Line(xpos + inc1div24, ypos + a0p25incX2,
                                     xpos + inc3div32, ypos)
                Case "feld", "13"
                    acctype = "feld"
                    'feldspathic
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' A plus sign through the square's centre, with vertical and horizontal lines
                    ' at half the side.
                    objGraphics.Line(xpos + inc1div4, ypos, xpos + inc1div4, ypos + a0p25incX2)
                    objGraphics.Line(xpos, ypos + inc1div4, xpos + a0p25incX2, ypos + inc1div4)
                Case "ferrpell", "14"
                    acctype = "ferrpell"
                    'ferruginous pellets
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' A filled circle inscribed in the square.
                    objGraphics.Circle(xpos, ypos, xpos + a0p25incX2, ypos + a0p25incX2, 0, 360, True)
                Case "ferr", "15"
                    acctype = "ferr"
                    'ferruginous
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    objGraphics.Line(xpos, ypos + a0p25incX2, xpos + a0p25incX2, ypos + a0p25incX2)
                    ' A bottom base line, with a stroke from 0.125*inc at the top to 0.3*inc at
                    ' the bottom.
                    objGraphics.Line(xpos + inc1div24, ypos, xpos + inc1div80, ypos + a0p25incX2)
                Case "glau", "16"
                    acctype = "glau"
                    'glauconite
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' Four connected segments make a zigzag. It starts at mid-left, touches the
                    ' top at 0.125*inc, drops to the centre, reaches the bottom at 0.375*inc and
                    ' ends at mid-right.
                    objGraphics.Line(xpos, ypos + inc1div4, xpos + inc1div24, ypos)
                    objGraphics.Line(xpos + inc1div24, ypos, xpos + inc1div4, ypos + inc1div4)
                    objGraphics.Line(xpos + inc1div4, ypos + inc1div4,
                                     xpos + inc3div32, ypos + a0p25incX2)
                    objGraphics.Line(xpos + inc3div32, ypos + a0p25incX2,
                                     xpos + a0p25incX2, ypos + inc1div4)
                Case "gypsum", "17"
                    acctype = "gypsum"
                    'gypsum
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' Two parallel strokes, each half the square wide, running from the top of one
                    ' quarter line to the bottom of the next.
                    objGraphics.Line(xpos, ypos, xpos + inc1div4, ypos + a0p25incX2) 'line go opposite way
                    objGraphics.Line(xpos + inc1div4, ypos, xpos + a0p25incX2, ypos + a0p25incX2) 'line go opposite way

                Case "hvymin", "18"
                    acctype = "hvymin"
                    'heavy mineral
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' Fills the top-left quarter of the square, then draws a vertical line down
                    ' the full height at the centre.
                    objGraphics.Rectangle(xpos, ypos, xpos + inc1div4,
                                          ypos + inc1div4, True)
                    objGraphics.Line(xpos + inc1div4,
                                     ypos,
                                     xpos + inc1div4,
                                     ypos + a0p25incX2)
                Case "kao", "19"
                    acctype = "kao"
                    'kaolin
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    objGraphics.DrawString(xpos, ypos - 0.01, xpos + 0.15, ypos + 0.15, "K", 0.5 * inc * 72)

                Case "minxl", "20"
                    acctype = "minxl"
                    'mineral xls (caco3)
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' A horizontal stroke at mid height and two crossing diagonals, all between
                    ' 0.125*inc and 0.375*inc, make an asterisk-like mark.
                    objGraphics.Line(xpos + inc1div24, ypos + inc1div4, xpos + inc3div32, ypos + inc1div4)
                    objGraphics.Line(xpos + inc1div24, ypos, xpos + inc3div32, ypos + a0p25incX2)
                    objGraphics.Line(xpos + inc1div24, ypos + a0p25incX2,
                                     xpos + inc3div32, ypos)
                Case "nodules", "21"
                    acctype = "nodules"
                    'nodules
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' Three filled dots with a fixed 0.016-inch diameter. They are centred at
                    ' (0.125, 0.125), (0.3, 0.125) and (0.25, 0.3), in units of inc from the
                    ' corner.
                    objGraphics.Circle(xpos + inc1div24 - 0.008, ypos + inc1div24 - 0.008,
                                       xpos + inc1div24 + 0.008, ypos + inc1div24 + 0.008, 0, 360, True)
                    objGraphics.Circle(xpos + inc1div80 - 0.008, ypos + inc1div24 - 0.008,
                                       xpos + inc1div80 + 0.008, ypos + inc1div24 + 0.008, 0, 360, True)
                    objGraphics.Circle(xpos + inc1div4 - 0.008, ypos + inc1div80 - 0.008,
                                       xpos + inc1div4 + 0.008, ypos + inc1div80 + 0.008, 0, 360, True)
                Case "phos", "22"
                    acctype = "phos"
                    'phosphatic
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' Worked example for inc = 0.2: inc1div4 = 0.05, so size = 0.00625. For X =
                    ' 1..4 each half of the square gets vertical lines at X*size and (9 - X)*size,
                    ' each 2*X*size long and centred on mid height. The lines are shortest near
                    ' the half's edges and longest near its middle.
                    size = inc1div4 / 8
                    For X = 1 To 4
                        objGraphics.Line(xpos + X * size, ypos + inc1div4 + X * size,
                                         xpos + X * size, ypos + inc1div4 - X * size)
                        objGraphics.Line(xpos + (9 - X) * size, ypos + inc1div4 + X * size,
                                         xpos + (9 - X) * size, ypos + inc1div4 - X * size)
                        objGraphics.Line(xpos + inc1div4 + X * size, ypos + inc1div4 + X * size,
                                         xpos + inc1div4 + X * size, ypos + inc1div4 - X * size)
                        objGraphics.Line(xpos + inc1div4 + (9 - X) * size, ypos + inc1div4 + X * size,
                                         xpos + inc1div4 + (9 - X) * size, ypos + inc1div4 - X * size)
                    Next X
                Case "pyr", "23"
                    acctype = "pyr"
                    'pyritic
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' The letter is raised 0.04 in, more than the other letter symbols, so the
                    ' lower-case p sits inside the square.
                    objGraphics.DrawString(xpos, ypos - 0.04, xpos + 0.15, ypos + 0.15, "p", 0.5 * inc * 72)
                Case "salt", "24"
                    acctype = "salt"
                    'salt
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' The outline plus a centred cross divides the square into four cells.
                    objGraphics.Rectangle(xpos, ypos, xpos + a0p25incX2, ypos + a0p25incX2, False) 'first the outside
                    objGraphics.Line(xpos + inc1div4, ypos, xpos + inc1div4, ypos + a0p25incX2) 'then the inside lines
                    objGraphics.Line(xpos, ypos + inc1div4, xpos + a0p25incX2, ypos + inc1div4)
                Case "sdygrns", "25"
                    acctype = "sdygrns"
                    'sandy grains
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' An outline circle 0.4*inc across, centred on the square's centre.
                    objGraphics.Circle(xpos + inc1div4 - inc1div16, ypos + inc1div4 - inc1div16,
                                       xpos + inc1div4 + inc1div16, ypos + inc1div4 + inc1div16, 0, 360, False)

                Case "sdy", "26"
                    acctype = "sdy"
                    'sandy
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' Two filled blocks at opposite corners. One spans 0.3*inc to 0.5*inc across
                    ' the top 0.2*inc. The other spans 0 to 0.2*inc across the bottom 0.2*inc.
                    objGraphics.Rectangle(xpos + inc1div80, ypos, xpos + a0p25incX2, ypos + inc1div16, True)
                    objGraphics.Rectangle(xpos, ypos + inc1div80, xpos + inc1div16, ypos + a0p25incX2, True)
                Case "shllam", "27"
                    acctype = "shllam"
                    'shale, laminated
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    objGraphics.Line(xpos, ypos + inc1div4, xpos + a0p25incX2, ypos + inc1div4)
                Case "sil", "28"
                    acctype = "sil"
                    'siliceous
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' An inverted V whose apex is at the top centre and whose feet are at
                    ' 0.375*inc down on each side.
                    objGraphics.Line(xpos, ypos + inc3div32, xpos + inc1div4, ypos)
                    objGraphics.Line(xpos + inc1div4, ypos, xpos + a0p25incX2,
                                     ypos + inc3div32)
                Case "slty", "29"
                    acctype = "slty"
                    'silty
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' Fixed 0.03-inch squares at 0 and 0.05 in across, 0.02-0.05 in down. They do
                    ' not scale with inc.
                    objGraphics.Rectangle(xpos, ypos + 0.02, xpos + 0.03, ypos + 0.05, True)
                    objGraphics.Rectangle(xpos + 0.05, ypos + 0.02, xpos + 0.08, ypos + 0.05, True)
                Case "tuff", "30"
                    acctype = "tuff"
                    'tuffaceous
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' Two strokes meeting at the bottom centre, from 0.125*inc and 0.375*inc at
                    ' the top.
                    objGraphics.Line(xpos + inc1div24, ypos, xpos + inc1div4, ypos + a0p25incX2)
                    objGraphics.Line(xpos + inc1div4, ypos + a0p25incX2,
                                     xpos + inc3div32, ypos)
                Case "pbls", "31"
                    acctype = "pbls"
                    'conglomeratic
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' ypos and xpos are moved only for this symbol. The next loop pass assigns
                    ' them again from the slot, so the shift does not leak. Three overlapping
                    ' 0.04-inch circles are centred 0.025 in apart along the square's mid height.
                    ypos = ypos + inc / 4
                    xpos = xpos + 0.025
                    objGraphics.Circle(xpos - 0.02, ypos - 0.02, xpos + 0.02, ypos + 0.02, 0, 360, False)
                    objGraphics.Circle(xpos + 0.05 - 0.02, ypos - 0.02, xpos + 0.05 + 0.02, ypos + 0.02, 0, 360, False)
                    objGraphics.Circle(xpos + 0.025 - 0.02, ypos - 0.02, xpos + 0.025 + 0.02, ypos + 0.02, 0, 360, False)

                Case "coal", "32"
                    acctype = "coal"
                    'coal
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' Drops by inc/8 so that the fixed 0.1 by 0.04-inch black bar sits inside the
                    ' square.
                    ypos = ypos + inc / 8
                    objGraphics.Rectangle(xpos, ypos, xpos + 0.1, ypos + 0.04, True)

                Case "sid", "33"
                    acctype = "sid"
                    'sideritic
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    objGraphics.Line(xpos, ypos + a0p25incX2,
                                     xpos + a0p25incX2, ypos + a0p25incX2)
                    objGraphics.Line(xpos + a0p25incX2, ypos + a0p25incX2, xpos, ypos)

                Case "mica", "34"
                    acctype = "mica"
                    'micaceous
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' Unlike the other letters, the box here is the white square itself, not a
                    ' fixed 0.15-inch area.
                    objGraphics.DrawString(xpos, ypos, xpos + a0p25incX2, ypos + a0p25incX2, "M", 0.5 * inc * 72)
                Case "chttrpdk", "35"
                    acctype = "chttrpdk"
                    'chert tripolitic dark
                    'chert marker
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' The same filled triangle sweep as chertDK, followed by the square border
                    ' used for chertTP.
                    For discount = xpos To xpos + inc1div4 Step 0.002
                        objGraphics.Line(discount, ypos - 2 * Math.Abs(xpos - discount) + a0p25incX2,
                                         discount, ypos + a0p25incX2)
                        objGraphics.Line(xpos + a0p25incX2 - Math.Abs(discount - xpos), ypos -
                                         2 * Math.Abs(xpos - discount) + a0p25incX2, xpos + a0p25incX2 - Math.Abs(xpos - discount), ypos + a0p25incX2)
                    Next
                    objGraphics.Rectangle(xpos, ypos, xpos + a0p25incX2, ypos + a0p25incX2, False)
                Case "qtz", "36"
                    acctype = "qtz"
                    'Quartz
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    objGraphics.DrawString(xpos, ypos - 0.02, xpos + 0.15, ypos + 0.15, "Q", 0.5 * inc * 72)

                ' Cases 51-60 skip the white square and draw a band 0.2 in wide and a quarter of
                ' the track tall. When incolor is True, each fills the band with its own colour
                ' before drawing the black strokes over it.
                Case "anhys", "51"
                    acctype = "anhys"
                    'anhydrite stringers
                    If incolor Then
                        objGraphics.BrushColor = Color.FromArgb(255, 128, 64, 0)
                        objGraphics.Rectangle(xpos, ypos, xpos + 0.2, ypos + a0p25inc, True)
                    End If
                    objGraphics.Line(xpos, ypos, xpos + 0.2, ypos)
                    objGraphics.Line(xpos, ypos + a0p25inc, xpos + 0.2, ypos + a0p25inc)
                    ' Three slanted ticks centred at 0.0375, 0.075 and 0.1125 in, each leaning
                    ' 0.008 in either side of its centre.
                    objGraphics.Line(xpos + 0.0375 + 0.008, ypos,
                                     xpos + 0.0375 - 0.008, ypos + a0p25inc)
                    objGraphics.Line(xpos + 0.075 + 0.008, ypos, xpos + 0.075 - 0.008, ypos + a0p25inc)
                    objGraphics.Line(xpos + 0.1125 + 0.008, ypos,
                                     xpos + 0.1125 - 0.008, ypos + a0p25inc)

                Case "dols", "52"
                    acctype = "dols"
                    'dolomite stringers
                    If incolor Then
                        objGraphics.BrushColor = Color.FromArgb(255, 255, 0, 255)
                        objGraphics.Rectangle(xpos, ypos, xpos + 0.2, ypos + a0p25inc, True)
                    End If
                    objGraphics.Line(xpos, ypos, xpos + 0.2, ypos)
                    objGraphics.Line(xpos, ypos + a0p25inc, xpos + 0.2, ypos + a0p25inc)
                    ' Two slanted ticks centred at 0.048 and 0.096 in, leaning the same way as the
                    ' anhydrite ticks.
                    objGraphics.Line(xpos + 0.048 + 0.008, ypos,
                                     xpos + 0.048 - 0.008, ypos + a0p25inc)
                    objGraphics.Line(xpos + 0.096 + 0.008, ypos, xpos + 0.096 -
                                     0.008, ypos + a0p25inc)

                Case "gyps", "53"
                    acctype = "gyps"
                    'gypsiferous stringers
                    If incolor Then
                        objGraphics.BrushColor = Color.FromArgb(255, 64, 0, 64)
                        objGraphics.Rectangle(xpos, ypos, xpos + 0.2, ypos + a0p25inc, True)
                    End If
                    objGraphics.Line(xpos, ypos, xpos + 0.2, ypos)
                    objGraphics.Line(xpos, ypos + a0p25inc, xpos + 0.2, ypos + a0p25inc)
                    ' X = 0..3 draws four diagonals, each covering 0.0375 in of width, which
                    ' together span 0 to 0.15 in of the band.
                    For X = 0 To 3
                        objGraphics.Line(xpos + X * 0.0375,
                                         ypos, xpos + (X + 1) * 0.0375, ypos + a0p25inc)
                    Next X
                Case "lss", "54"
                    acctype = "lss"
                    'limestone stringers
                    If incolor Then
                        objGraphics.BrushColor = Color.FromArgb(255, 0, 0, 255)
                        objGraphics.Rectangle(xpos, ypos, xpos + 0.2, ypos + a0p25inc, True)
                    End If
                    objGraphics.Line(xpos, ypos, xpos + 0.2, ypos)
                    objGraphics.Line(xpos, ypos + a0p25inc, xpos + 0.2, ypos + a0p25inc)
                    ' Vertical ticks at 0.048 and 0.096 in between the two edge lines.
                    objGraphics.Line(xpos + 0.048, ypos, xpos + 0.048, ypos + a0p25inc)
                    objGraphics.Line(xpos + 0.096, ypos,
                                     xpos + 0.096, ypos + a0p25inc)

                Case "cmrls", "55"
                    acctype = "cmrls"
                    'calcareous marl stringers
                    If incolor Then
                        objGraphics.BrushColor = Color.FromArgb(255, 255, 255, 255)
                        objGraphics.Rectangle(xpos, ypos, xpos + 0.2, ypos + a0p25inc, True)
                    End If
                    ' The marl bands draw only the top edge, with no bottom line. In colour mode
                    ' they get a white fill.
                    objGraphics.Line(xpos, ypos, xpos + 0.2, ypos)
                    objGraphics.Line(xpos + 0.048, ypos, xpos + 0.048, ypos + a0p25inc)
                    objGraphics.Line(xpos + 0.096, ypos,
                                     xpos + 0.096, ypos + a0p25inc)

                Case "dmrls", "56"
                    acctype = "dmrls"
                    'dolomitic marl stringers
                    If incolor Then
                        objGraphics.BrushColor = Color.FromArgb(255, 255, 255, 255)
                        objGraphics.Rectangle(xpos, ypos, xpos + 0.2, ypos + a0p25inc, True)
                    End If
                    objGraphics.Line(xpos, ypos, xpos + 0.2, ypos)
                    ' The same top edge as cmrls, but with slanted ticks like the dolomite band.
                    objGraphics.Line(xpos + 0.048 + 0.008, ypos,
                                     xpos + 0.048 - 0.008, ypos + a0p25inc)
                    objGraphics.Line(xpos + 0.096 + 0.008, ypos, xpos + 0.096 -
                                     0.008, ypos + a0p25inc)

                Case "sdys", "57"
                    acctype = "sdys"
                    'sandstone stringers
                    If incolor Then
                        objGraphics.BrushColor = Color.FromArgb(255, 255, 255, 0)
                        objGraphics.Rectangle(xpos, ypos, xpos + 0.2, ypos + a0p25inc, True)
                    End If
                    ' The outline is drawn after the optional fill so that it stays visible. The
                    ' width and brush changes that follow last until the reset at the top of the
                    ' next slot.
                    objGraphics.Rectangle(xpos, ypos, xpos + 0.2, ypos + a0p25inc, False)
                    objGraphics.LineWidth = 2
                    objGraphics.BrushColor = Color.Black
                    ' Two filled black dashes, 0.03 and 0.05 in long, at 0.025-0.045 in down.
                    objGraphics.Rectangle(xpos + 0.025, ypos + 0.025, xpos +
                                          0.055, ypos + 0.025 + 0.02, True)
                    objGraphics.Rectangle(xpos + 0.075, ypos +
                                          0.025, xpos + 0.125, ypos + 0.025 + 0.02, True)
                Case "slts", "58"
                    acctype = "slts"
                    'siltstone stringers
                    If incolor Then
                        objGraphics.BrushColor = Color.FromArgb(255, 255, 128, 0)
                        objGraphics.Rectangle(xpos, ypos, xpos + 0.2, ypos + a0p25inc, True)
                    End If
                    objGraphics.Rectangle(xpos, ypos, xpos + 0.2, ypos + a0p25inc, False)
                    objGraphics.LineWidth = 2
                    objGraphics.BrushColor = Color.Black
                    ' Four filled blocks: two near the top (0.005-0.035 in down) and two lower
                    ' (0.03-0.06 in down), staggered across the band.
                    objGraphics.Rectangle(xpos, ypos + 0.005, xpos + 0.03, ypos + 0.035, True)
                    objGraphics.Rectangle(xpos + 0.06, ypos +
                                          0.005, xpos + 0.09, ypos + 0.035, True)
                    objGraphics.Rectangle(xpos + 0.12, ypos +
                                          0.03, xpos + 0.15, ypos + 0.06, True)
                    objGraphics.Rectangle(xpos + 0.16, ypos +
                                          0.03, xpos + 0.18, ypos + 0.06, True)
                Case "sids", "59"
                    acctype = "sids"
                    'sideritic stringers
                    If incolor Then
                        objGraphics.BrushColor = Color.FromArgb(255, 128, 64, 0)
                        objGraphics.Rectangle(xpos, ypos, xpos + 0.2, ypos + a0p25inc, True)
                    End If
                    objGraphics.Line(xpos, ypos, xpos + 0.2, ypos)
                    objGraphics.Line(xpos, ypos + a0p25inc, xpos + 0.2, ypos + a0p25inc)
                    ' These ticks run from the bottom edge at +0.008 to the top edge at -0.008, so
                    ' they lean opposite to the dolomite ticks.
                    objGraphics.Line(xpos + 0.048 + 0.008, ypos + a0p25inc,
                                      xpos + 0.048 - 0.008, ypos)
                    objGraphics.Line(xpos + 0.096 + 0.008, ypos + a0p25inc,
                                     xpos + 0.096 - 0.008, ypos)

                Case "shint", "60"
                    acctype = "shint"
                    'shale interbeds
                    If incolor Then
                        ' This three-argument form gives an opaque grey. The other stringer
                        ' colours pass alpha 255 explicitly.
                        objGraphics.BrushColor = Color.FromArgb(180, 180, 180)
                        objGraphics.Rectangle(xpos, ypos, xpos + 0.2, ypos + a0p25inc, True)
                    End If
                    ' A single line at mid height of the band.
                    objGraphics.Line(xpos, ypos + a0p25inc / 2, xpos + 0.2, ypos + a0p25inc / 2)
                Case "earthy", "61"
                    acctype = "earthy"
                    'earthy
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' Larger type (0.7 of the track width in points) and offset up and left, so
                    ' the lower-case e fills the square.
                    objGraphics.DrawString(xpos - 0.01, ypos - 0.05, xpos + 0.15, ypos + 0.15, "e", 0.7 * inc * 72)
                Case "chalky", "62"
                    acctype = "chalky"
                    'chalky
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    objGraphics.DrawString(xpos + 0.01, ypos - 0.01, xpos + 0.15, ypos + 0.15, "C", 0.5 * inc * 72)
                Case "lithograph.", "63"
                    acctype = "lithograph."
                    'lithographic
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    objGraphics.DrawString(xpos + 0.01, ypos - 0.01, xpos + 0.15, ypos + 0.15, "L", 0.5 * inc * 72)
                Case "crypto", "64"
                    acctype = "crypto"
                    'cryptocrystalline
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' The text box is 0.3 in wide, twice that of the single-letter symbols, to fit
                    ' two characters.
                    objGraphics.DrawString(xpos - 0.01, ypos - 0.015, xpos + 0.3, ypos + 0.15, "cx", 0.5 * inc * 72)
                Case "qtzite", "65"
                    'quartzite
                    Dim scolor2 As Color
                    Dim x0 As Double
                    ' No white square is drawn here. The symbol is a filled and outlined
                    ' eight-point polygon. With sides = -0.17 and Y = ypos - 0.19, the y values
                    ' are about ypos + 0.0225, 0.065, 0.0905 and 0.1075. The x values are about
                    ' xpos + 0.0444, 0.0644, 0.0778 and 0.1111, none of them scaled by inc.
                    scolor2 = Color.FromArgb(240, 240, 0)
                    Y = ypos - 0.19
                    size = 1.2
                    acctype = "qtzite"
                    objGraphics.PenColor = Color.Black
                    x0 = xpos - 0.022222222222222223
                    sides = -0.17
                    pX(0).X = x0 + size * 20 / 180
                    pX(0).Y = Y - sides * 1.75
                    pX(1).X = x0 + size * 15 / 180
                    pX(1).Y = Y - sides * 1.75
                    pX(2).X = x0 + size * 15 / 180
                    pX(2).Y = Y - sides * 1.65
                    pX(3).X = x0 + size * 10 / 180
                    pX(3).Y = Y - sides * 1.65
                    pX(4).X = x0 + size * 10 / 180
                    pX(4).Y = Y - sides * 1.5
                    pX(5).X = x0 + size * 13 / 180
                    pX(5).Y = Y - sides * 1.5
                    pX(6).X = x0 + size * 13 / 180
                    pX(6).Y = Y - sides * 1.25
                    pX(7).X = x0 + size * 20 / 180
                    pX(7).Y = Y - sides * 1.25
                    ' The colour fill is drawn first and the black outline second, so the outline
                    ' is not covered.
                    objGraphics.Polygon(pX, scolor2)
                    objGraphics.Polygon(pX, False)

                Case "xform", "66"
                    'ExtraFormational
                    Dim scolor2 As Color
                    Dim x0 As Double
                    ' The same polygon as qtzite; only the fill colour differs.
                    scolor2 = Color.FromArgb(215, 215, 215)
                    Y = ypos - 0.19
                    size = 1.2
                    acctype = "xform"
                    objGraphics.PenColor = Color.Black
                    x0 = xpos - 0.022222222222222223
                    sides = -0.17
                    pX(0).X = x0 + size * 20 / 180
                    pX(0).Y = Y - sides * 1.75
                    pX(1).X = x0 + size * 15 / 180
                    pX(1).Y = Y - sides * 1.75
                    pX(2).X = x0 + size * 15 / 180
                    pX(2).Y = Y - sides * 1.65
                    pX(3).X = x0 + size * 10 / 180
                    pX(3).Y = Y - sides * 1.65
                    pX(4).X = x0 + size * 10 / 180
                    pX(4).Y = Y - sides * 1.5
                    pX(5).X = x0 + size * 13 / 180
                    pX(5).Y = Y - sides * 1.5
                    pX(6).X = x0 + size * 13 / 180
                    pX(6).Y = Y - sides * 1.25
                    pX(7).X = x0 + size * 20 / 180
                    pX(7).Y = Y - sides * 1.25
                    objGraphics.Polygon(pX, scolor2)
                    objGraphics.Polygon(pX, False)

                Case "mclast", "67"
                    'MudClasts
                    x3 = xpos + 0.02
                    ' Two thick dashes (width 3), each half the square wide. The second starts
                    ' where the first ends and is 0.03 in lower, giving a stepped pair. No white
                    ' square is drawn.
                    sides = a0p25incX2 / 2
                    objGraphics.LineWidth = 3
                    acctype = "mclast"
                    objGraphics.Line(x3, ypos + sides, x3 + a0p25incX2 / 2, ypos + sides)
                    objGraphics.Line(x3 + a0p25incX2 / 2, ypos + sides + 0.03, x3 + a0p25incX2, ypos + sides + 0.03)

                    'fossil symbols
                Case "amph", "101"
                    acctype = "amph"
                    'amphipora
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    objGraphics.Line(xpos, ypos + 0.012, xpos + a0p25incX2, ypos + 0.012)
                    objGraphics.Line(xpos, ypos + a0p25incX2 - 0.012, xpos + a0p25incX2, ypos + a0p25incX2 - 0.012)
                    objGraphics.Rectangle(xpos + inc1div24, ypos + 0.012, xpos + inc3div32, ypos + a0p25incX2 - 0.012, True)
                Case "belm", "102"
                    acctype = "belm"
                    'belemnites
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' Four segments close a quadrilateral. It runs from a line at 0.125*inc across
                    ' the full width, down to (0.25, 0.375), to (0.125, 0.25), and back up, in
                    ' units of inc.
                    objGraphics.Line(xpos, ypos + inc1div24, xpos + a0p25incX2, ypos + inc1div24)
                    objGraphics.Line(xpos + a0p25incX2, ypos + inc1div24, xpos + inc1div4, ypos + inc3div32)
                    objGraphics.Line(xpos + inc1div4, ypos + inc3div32,
                                     xpos + inc1div24, ypos + inc1div4)
                    objGraphics.Line(xpos + inc1div24, ypos + inc1div4, xpos + inc1div24, ypos + inc1div24)

                Case "biocl", "103"
                    acctype = "biocl"
                    'bioclastic
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' A half outline of a circle 0.4*inc across, centred at 0.25*inc across and
                    ' 0.3*inc down. The 180, 180 arguments draw half of it, against 0, 360 for the
                    ' whole circles elsewhere.
                    objGraphics.Circle(xpos + inc1div4 - inc1div16, ypos + inc1div80 - inc1div16,
                                       xpos + inc1div4 + inc1div16, ypos + inc1div80 + inc1div16, 180, 180, False)

                Case "brac", "104"
                    acctype = "brac"
                    'brachiopod
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' A half arc over the whole square. Below it are two quarter arcs of radius
                    ' 0.25*inc centred on the top-left and top-right corners.
                    objGraphics.Circle(xpos + inc1div4 - inc1div4, ypos + inc1div4 - inc1div4,
                                       xpos + inc1div4 + inc1div4, ypos + inc1div4 + inc1div4, 0, 180, False)
                    objGraphics.Circle(xpos - inc1div4, ypos - inc1div4, xpos + inc1div4, ypos + inc1div4, 0, 90, False)
                    objGraphics.Circle(xpos + a0p25incX2 - inc1div4, ypos - inc1div4, xpos + a0p25incX2 + inc1div4, ypos + inc1div4, 90, 90, False)

                Case "bryoz", "105"
                    acctype = "bryoz"
                    'bryozoa
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' A stem from the bottom up to the centre, topped by two small half arcs of
                    ' radius 0.125*inc centred at 0.125*inc and 0.375*inc across.
                    objGraphics.Line(xpos + inc1div4, ypos + a0p25incX2, xpos + inc1div4, ypos + inc1div4)
                    objGraphics.Circle(xpos + inc3div32 - inc1div24, ypos + inc1div4 - inc1div24,
                                       xpos + inc3div32 + inc1div24, ypos + inc1div4 + inc1div24, 180, 180, False)
                    objGraphics.Circle(xpos + inc1div24 - inc1div24, ypos + inc1div4 - inc1div24,
                                       xpos + inc1div24 + inc1div24, ypos + inc1div4 + inc1div24, 180, 180, False)

                Case "coral", "106"
                    acctype = "coral"
                    'coral
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' Six segments trace an open outline. It rises from the bottom at 0.43*inc
                    ' (inccirclesize plus half the side), runs along the top edge to the left,
                    ' down the left side to mid height, and across to finish again at the bottom
                    ' right.
                    objGraphics.Line(xpos + inccirclesize + inc1div4, ypos + a0p25incX2,
                                     xpos + inccirclesize + inc1div4, ypos + inccirclesize)
                    objGraphics.Line(xpos + inccirclesize + inc1div4, ypos + inccirclesize, xpos + inc1div24, ypos)
                    objGraphics.Line(xpos + inc1div24, ypos, xpos, ypos)
                    objGraphics.Line(xpos, ypos, xpos, ypos + inc1div4)
                    objGraphics.Line(xpos, ypos + inc1div4, xpos + inccirclesize, ypos + inccirclesize)
                    objGraphics.Line(xpos + inccirclesize, ypos + inccirclesize,
                                     xpos + inccirclesize + inc1div4, ypos + inc1div4)
                    objGraphics.Line(xpos + inccirclesize + inc1div4,
                                     ypos + inc1div4, xpos + inccirclesize + inc1div4, ypos + a0p25incX2)
                Case "crin", "107"
                    acctype = "crin"
                    'crinoidal
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    objGraphics.Circle(xpos, ypos, xpos + a0p25incX2, ypos + a0p25incX2, 0, 360, False)
                    ' A filled square from 0.2*inc to 0.3*inc, centred in the inscribed circle.
                    objGraphics.Rectangle(xpos + inc1div16, ypos + inc1div16, xpos + inc1div80, ypos + inc1div80, True)
                Case "echin", "108"
                    acctype = "echin"
                    'echinoid
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' Six segments close a six-sided outline through (0.25, 0.125), (0.125, 0),
                    ' (0, 0.125), (0.25, 0.5), (0.5, 0.125) and (0.375, 0), in units of inc.
                    objGraphics.Line(xpos + inc1div4, ypos + inc1div24, xpos + inc1div24, ypos)
                    objGraphics.Line(xpos + inc1div24, ypos, xpos, ypos + inc1div24)
                    objGraphics.Line(xpos, ypos + inc1div24, xpos + inc1div4, ypos + a0p25incX2)
                    objGraphics.Line(xpos + inc1div4, ypos + a0p25incX2, xpos + a0p25incX2, ypos + inc1div24)
                    objGraphics.Line(xpos + a0p25incX2, ypos + inc1div24, xpos + inc3div32,
                                     ypos)
                    objGraphics.Line(xpos + inc3div32, ypos,
                                     xpos + inc1div4, ypos + inc1div24)
                Case "fsrem", "109"
                    acctype = "fsrem"
                    'fish remains
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' Four segments cross at the middle: a diagonal, then a path down the left
                    ' side and back across, giving a fish-like outline.
                    objGraphics.Line(xpos + a0p25incX2, ypos, xpos + inc1div24, ypos + a0p25incX2)
                    objGraphics.Line(xpos + inc1div24, ypos + a0p25incX2, xpos, ypos + inc1div4)
                    objGraphics.Line(xpos, ypos + inc1div4, xpos + inc1div24, ypos)
                    objGraphics.Line(xpos + inc1div24, ypos, xpos + a0p25incX2, ypos + a0p25incX2)
                Case "pellets", "110"
                    acctype = "pellets"
                    'pellets
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' A circle from 0.01 in inside the corner out to 0.4*inc, plus two short
                    ' strokes at opposite corners. The "pel" case uses the same strokes with a
                    ' smaller centred circle.
                    objGraphics.Circle(xpos + 0.01, ypos + 0.01,
                                       xpos + inc3div8, ypos + inc3div8, 0, 360, False)
                    objGraphics.Line(xpos, ypos + a0p25incX2, xpos + inc1div24, ypos + inc3div32)
                    objGraphics.Line(xpos + inc3div32, ypos + inc1div24, xpos + a0p25incX2, ypos)
                Case "fos", "111"
                    acctype = "fos"
                    'fossil
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' The text box extends a full inc down rather than the 0.15 in used by most
                    ' other letter symbols.
                    objGraphics.DrawString(xpos, ypos - 0.01, xpos + a0p25incX2, ypos + inc, "F", 0.5 * inc * 72)
                Case "gast", "112"
                    acctype = "gast"
                    'Gastropod

                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' Four segments make a diamond through the top centre, mid-left at 0.375*inc
                    ' down, the bottom centre and mid-right. A fifth stroke runs from the bottom
                    ' centre into the interior.
                    objGraphics.Line(xpos + inc1div4, ypos, xpos, ypos + inc3div32)
                    objGraphics.Line(xpos, ypos + inc3div32, xpos + inc1div4, ypos + a0p25incX2)
                    objGraphics.Line(xpos + inc1div4, ypos + a0p25incX2,
                                     xpos + a0p25incX2, ypos + inc3div32)
                    objGraphics.Line(xpos + a0p25incX2, ypos + inc3div32, xpos + inc1div4, ypos)
                    objGraphics.Line(xpos + inc1div4, ypos + a0p25incX2,
                                     xpos + inc3div32, ypos + inc1div4)

                Case "intcl", "113"
                    acctype = "intcl"
                    'intraclast
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' A diagonal from (0.125, 0.125) to the centre, then a stem down to the bottom
                    ' and a return stroke to (0.375, 0.125), in units of inc.
                    objGraphics.Line(xpos + inc1div24, ypos + inc1div24,
                                     xpos + inc1div4, ypos + inc1div4)
                    objGraphics.Line(xpos + inc1div4, ypos + inc1div4,
                                     xpos + inc1div4, ypos + a0p25incX2)
                    objGraphics.Line(xpos + inc1div4, ypos + inc1div4,
                                     xpos + inc3div32, ypos + inc1div24)

                Case "ool", "114"
                    acctype = "ool"
                    'oolites
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)

                    ' An outline circle with a fixed 0.04-inch diameter at the centre, with short
                    ' vertical ticks from the top edge down to 0.125*inc and from 0.375*inc down
                    ' to the bottom.
                    objGraphics.Circle(xpos + inc1div4 - 0.02, ypos + inc1div4 - 0.02,
                                       xpos + inc1div4 + 0.02, ypos + inc1div4 + 0.02, 0, 360, False)
                    objGraphics.Line(xpos + inc1div4, ypos + inc1div24, xpos + inc1div4, ypos)
                    objGraphics.Line(xpos + inc1div4, ypos + a0p25incX2, xpos + inc1div4, ypos + inc3div32)

                Case "ootoid", "115"
                    acctype = "ootoid"
                    'ootoids
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' A half arc of radius 0.25*inc centred at the bottom centre, a filled bar
                    ' from 0.2*inc to 0.3*inc across the lower half, and a centre stem.
                    objGraphics.Circle(xpos + inc1div4 - inc1div4, ypos + a0p25incX2 - inc1div4,
                                       xpos + inc1div4 + inc1div4, ypos + a0p25incX2 + inc1div4, 180, 180, False)
                    objGraphics.Rectangle(xpos + inc1div16, ypos + inc1div4,
                                          xpos + inc1div80, ypos + a0p25incX2, True)
                    objGraphics.Line(xpos + inc1div4, ypos + a0p25incX2,
                                     xpos + inc1div4, ypos + inc1div4)

                Case "ostr", "116"
                    acctype = "ostr"
                    'Ostracod
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' An ellipse 0.4*inc wide but a fixed 0.04 in tall, centred in the square.
                    objGraphics.Circle(xpos + inc1div4 - inc1div16, ypos + inc1div4 - 0.02,
                                       xpos + inc1div4 + inc1div16, ypos + inc1div4 + 0.02, 0, 360, False)

                Case "plcy", "117"
                    acctype = "plcy"
                    'pelecypod
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' A line at 0.125*inc down across the square, with a half arc 0.4*inc wide
                    ' centred on that line.
                    objGraphics.Line(xpos, ypos + inc1div24, xpos + a0p25incX2, ypos + inc1div24)
                    objGraphics.Circle(xpos + inc1div4 - inc1div16, ypos - inc1div16 + inc1div24,
                                       xpos + inc1div4 + inc1div16, ypos + inc1div16 + inc1div24, 0, 180, False)
                Case "pel", "118"
                    acctype = "pel"
                    'pellet
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    objGraphics.Circle(xpos + inc1div4 - inc1div24, ypos + inc1div4 - inc1div24,
                                       xpos + inc1div4 + inc1div24, ypos + inc1div4 + inc1div24, 0, 360, False)
                    objGraphics.Line(xpos, ypos + a0p25incX2, xpos + inc1div24, ypos + inc3div32)
                    objGraphics.Line(xpos + inc3div32, ypos + inc1div24, xpos + a0p25incX2, ypos)

                Case "pis", "119"
                    acctype = "pis"
                    'pisolite
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' A small circle of radius 0.125*inc at the centre, with horizontal ticks from
                    ' each side edge in to the circle.
                    objGraphics.Circle(xpos + inc1div4 - inc1div24, ypos + inc1div4 - inc1div24,
                                       xpos + inc1div4 + inc1div24, ypos + inc1div4 + inc1div24, 0, 360, False)
                    objGraphics.Line(xpos, ypos + inc1div4, xpos + inc1div24, ypos + inc1div4)
                    objGraphics.Line(xpos + inc3div32, ypos + inc1div4, xpos + a0p25incX2, ypos + inc1div4)

                Case "plrem", "120"
                    acctype = "plrem"
                    'plant remains
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' Seven segments: an outer loop from the bottom-left through (0.125, 0.125),
                    ' the top centre, (0.375, 0.125) and mid-right back to the bottom-left. The
                    ' last two strokes run from the top-right corner to the same bottom-left
                    ' point.
                    objGraphics.Line(xpos, ypos + a0p25incX2, xpos + inc1div24, ypos + inc1div24)
                    objGraphics.Line(xpos + inc1div24, ypos + inc1div24, xpos + inc1div4, ypos)
                    objGraphics.Line(xpos + inc1div4, ypos, xpos + inc3div32, ypos + inc1div24)
                    objGraphics.Line(xpos + inc3div32, ypos + inc1div24, xpos + a0p25incX2, ypos + inc1div4)
                    objGraphics.Line(xpos + a0p25incX2, ypos + inc1div4, xpos, ypos + a0p25incX2)
                    objGraphics.Line(xpos + a0p25incX2, ypos, xpos + inc3div32, ypos + inc1div24)
                    objGraphics.Line(xpos + inc3div32, ypos + inc1div24, xpos, ypos + a0p25incX2)

                Case "scaph", "121"
                    acctype = "scaph"
                    'scaphopod
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' Seven segments close an outline around the top half and down to the bottom
                    ' centre: a pentagon over a downward point.
                    objGraphics.Line(xpos, ypos + inc1div4, xpos + inc1div4, ypos + a0p25incX2)
                    objGraphics.Line(xpos + inc1div4, ypos + a0p25incX2, xpos + a0p25incX2, ypos + inc1div4)
                    objGraphics.Line(xpos + a0p25incX2, ypos + inc1div4, xpos, ypos + inc1div4)
                    objGraphics.Line(xpos, ypos + inc1div4, xpos, ypos + inc1div24)
                    objGraphics.Line(xpos, ypos + inc1div24, xpos + inc1div4, ypos)
                    objGraphics.Line(xpos + inc1div4, ypos, xpos + a0p25incX2, ypos + inc1div24)
                    objGraphics.Line(xpos + a0p25incX2, ypos + inc1div24, xpos + a0p25incX2, ypos + inc1div4)
                Case "skelet", "122"
                    acctype = "skelet"
                    'skeletal
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' Two concentric half arcs centred on the bottom centre, with radii 0.25*inc
                    ' and 0.125*inc, and a stroke from the bottom centre to (0.5, 0.125) in inc.
                    objGraphics.Circle(xpos + inc1div4 - inc1div4, ypos + a0p25incX2 - inc1div4,
                                       xpos + inc1div4 + inc1div4, ypos + a0p25incX2 + inc1div4, 180, 180, False)
                    objGraphics.Circle(xpos + inc1div4 - inc1div24, ypos + a0p25incX2 - inc1div24,
                                       xpos + inc1div4 + inc1div24, ypos + a0p25incX2 + inc1div24, 180, 180, False)
                    objGraphics.Line(xpos + inc1div4, ypos + a0p25incX2, xpos + a0p25incX2, ypos + inc1div24)
                Case "strom", "123"
                    acctype = "strom"
                    'stromatoporoid
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' Two horizontal lines at 0.125*inc and 0.375*inc down, joined by three
                    ' vertical connectors at 0.125*inc, 0.25*inc and 0.375*inc across.
                    objGraphics.Line(xpos, ypos + inc1div24, xpos + a0p25incX2, ypos + inc1div24)
                    objGraphics.Line(xpos, ypos + inc3div32, xpos + a0p25incX2, ypos + inc3div32)
                    objGraphics.Line(xpos + inc1div24, ypos + inc3div32, xpos + inc1div24, ypos + inc1div24)
                    objGraphics.Line(xpos + inc1div4, ypos + inc3div32, xpos + inc1div4, ypos + inc1div24)
                    objGraphics.Line(xpos + inc3div32, ypos + inc3div32, xpos + inc3div32, ypos + inc1div24)

                Case "ceph", "124"
                    acctype = "ceph"
                    'cephalopod
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' A 270-degree arc over the whole square, with two radii from the centre: one
                    ' up to the top edge and one out to the right edge.
                    objGraphics.Circle(xpos + inc1div4 - inc1div4, ypos + inc1div4 - inc1div4,
                                       xpos + inc1div4 + inc1div4, ypos + inc1div4 + inc1div4, 0, 270, False)
                    objGraphics.Line(xpos + inc1div4, ypos + inc1div4, xpos + inc1div4, ypos + inc1div4 - inc1div4)
                    objGraphics.Line(xpos + inc1div4, ypos + inc1div4, xpos + inc1div4 + inc1div4, ypos + inc1div4)

                    'non organic or non skeletal lithologies
                Case "n.desc", "125"
                    acctype = "n.desc"
                    'non descript
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' Two concentric half arcs centred 0.375*inc down, and a filled bar from
                    ' 0.375*inc to 0.4*inc down, between 0.2*inc and 0.3*inc across.
                    objGraphics.Circle(xpos + inc1div4 - inc1div4, ypos + inc3div32 - inc1div4,
                                       xpos + inc1div4 + inc1div4, ypos + inc3div32 + inc1div4, 180, 180, False)
                    objGraphics.Circle(xpos + inc1div4 - inc1div24, ypos + inc3div32 - inc1div24,
                                       xpos + inc1div4 + inc1div24, ypos + inc3div32 + inc1div24, 180, 180, False)
                    objGraphics.Rectangle(xpos + inc1div16, ypos + inc3div32,
                                          xpos + inc1div80, ypos + inc3div8, True)

                Case "lamin", "126"
                    acctype = "lamin"
                    'laminated
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2)
                    ' A bottom line with two concentric half arcs centred on it, of radius
                    ' 0.125*inc and 0.25*inc.
                    objGraphics.Line(xpos, ypos + a0p25incX2, xpos + a0p25incX2, ypos + a0p25incX2)
                    objGraphics.Circle(xpos + inc1div4 - inc1div24, ypos + a0p25incX2 - inc1div24,
                                       xpos + inc1div4 + inc1div24, ypos + a0p25incX2 + inc1div24, 180, 180, False)
                    objGraphics.Circle(xpos + inc1div4 - inc1div4, ypos + a0p25incX2 - inc1div4,
                                       xpos + inc1div4 + inc1div4, ypos + a0p25incX2 + inc1div4, 180, 180, False)

                Case "plspores", "127"
                    acctype = "plspores"
                    'SPORES
                    LittleWhiteSquare(objGraphics, xpos, ypos, a0p25incX2) 'draw the little square
                    ' The larger 0.7 size and the box a full inc tall match the earthy symbol's
                    ' treatment of a single letter.
                    objGraphics.DrawString(xpos - 0.01, ypos - 0.03, xpos + 0.15, ypos + inc, "S", 0.7 * inc * 72)
                Case Else
                    ' Nothing is drawn for an unrecognised code, not even the white square. A
                    ' later recognised slot still overwrites this "end".
                    acctype = "end"

            End Select

        Next

        ' Carries the identifier from the last non-blank slot, "end" if that slot's code was
        ' unknown, or "" if every slot was blank.
        Return acctype

    End Function

    ''' <summary>
    ''' Paints a white square of side d with its corner at (x, y) to clear the ground under a
    ''' symbol. It then restores a black pen and brush, width 1 and solid style, so the caller's
    ''' strokes and fills come out black.
    ''' </summary>
    Private Sub LittleWhiteSquare(ByVal objgraphics As IGraphicsObject, ByVal x As Double, ByVal y As Double, ByVal d As Double)

        objgraphics.BrushColor = Drawing.Color.White
        ' Drawn while the brush is white; the brush is set back to black straight after.
        objgraphics.Rectangle(x, y, x + d, y + d, True)
        objgraphics.PenColor = Drawing.Color.Black
        objgraphics.BrushColor = Drawing.Color.Black
        objgraphics.LineWidth = 1
        objgraphics.LineStyle = DashStyle.Solid

    End Sub

End Module
