' Holds the program's shared colours: fixed on/off button colours, a table of selectable skin base
' colours, and background and foreground shades derived from the current skin. The derived fields
' stay at their default value until GetBackColors runs, so it must be called after
' BackColorBaseNow is set or changed. Shades are computed by BrightAdjust, which moves each
' channel toward black or white, and ColourBlend mixes two colours by percentage.
Option Compare Binary
Option Explicit On

Module modColours
    ' button colours:
    Public clrPatchOn As Color = Color.FromArgb(224, 0, 0)
    Public clrPatchOff As Color = Color.FromArgb(153, 0, 0)

    Public clrEffectOn As Color = Color.FromArgb(0, 192, 48)
    Public clrEffectOff As Color = Color.FromArgb(0, 128, 0)

    Public clrStepperOn As Color = Color.FromArgb(0, 192, 192)
    Public clrStepperOff As Color = Color.FromArgb(0, 128, 128)

    Public clrBankOn As Color = Color.Goldenrod
    Public clrBankOff As Color = Color.FromArgb(102, 51, 0)
    Public clrBankOffEmu As Color = Color.DarkGoldenrod

    Public clrPage As Color = Color.RoyalBlue
    Public clrPageOff As Color = Color.FromArgb(0, 0, 128)

    Public clrPedal As Color = Color.MediumOrchid
    Public clrPedalOff As Color = Color.FromArgb(102, 0, 151)

    Public clrNone As Color = Color.FromArgb(176, 176, 176)
    ''' <summary>
    ''' Color is a structure, so this copies clrNone's value when the module initialises, and later
    ''' changes to clrNone do not carry over.
    ''' </summary>
    Public clrNotOverridden As Color = modColours.clrNone
    Public clrNotOverridable As Color = Color.FromArgb(128, 128, 128)
    Public clrNoneOverride As Color = Color.Maroon

    ' background base colours:
    Public BackColorMax As Byte = 6
    ''' <summary>
    ''' SkinName and BackColorBase are matched by index (0 to 6, with BackColorMax the highest), and
    ''' BackColorBaseNow selects from both.
    ''' </summary>
    Public SkinName() As String = {"Sand", "Sky", "Sea", "Sunrise", "Sunset", "Skyfall", "Slate"}
    Public BackColorBase() As Color = {Color.FromArgb(247, 245, 234), Color.FromArgb(234, 245, 247), Color.FromArgb(236, 248, 243),
                                       Color.FromArgb(248, 240, 230), Color.FromArgb(248, 236, 242), Color.FromArgb(240, 235, 247), Color.FromArgb(240, 240, 240)}
    ' start with sand
    Public BackColorBaseNow As Byte = 0

    ' overall derived colours:
    Public BackColorSkin As Color
    Public BackColorGradient As Color
    Public BackColorBright As Color
    Public BackColorDark As Color
    Public BackColorDarker As Color

    ' foreground derived colours:
    Public ForeColorOrange As Color = Color.FromArgb(204, 102, 0)
    Public ForeColorDark As Color
    Public ForeColorDarker As Color

    Public Sub GetBackColors()
        ' these all assume a constant base for the overall background form:
        BackColorSkin = BackColorBase(BackColorBaseNow)
        ' For Sand (247,245,234) at 65, red becomes 247 + CByte(8 * 0.65 = 5.2 → 5) = 252.
        BackColorGradient = BrightAdjust(BackColorBase(BackColorBaseNow), 65)
        BackColorBright = BrightAdjust(BackColorBase(BackColorBaseNow), 75)
        BackColorDark = BrightAdjust(BackColorBase(BackColorBaseNow), -5)
        ' Darkening by 40 scales each channel by 0.6, so Sand's red becomes CByte(148.2) = 148.
        BackColorDarker = BrightAdjust(BackColorBase(BackColorBaseNow), -40)
        ForeColorDark = BrightAdjust(BackColorBase(BackColorBaseNow), -50)
        ForeColorDarker = BrightAdjust(BackColorBase(BackColorBaseNow), -80)
    End Sub

    ' works in the range -100 to +100 only:
    Private Function BrightAdjust(ByVal clr As Color, ByVal amt As Integer) As Color
        Dim Fraction As Double
        Dim r As Byte, g As Byte, b As Byte

        ' Amounts of 100 or more in either direction give pure white or black, and zero returns
        ' the input untouched.
        If amt <= -100 Then Return Color.Black
        If amt >= 100 Then Return Color.White
        If amt = 0 Then Return clr

        Fraction = amt / 100
        r = clr.R
        g = clr.G
        b = clr.B

        ' The result is opaque, because FromArgb with three values ignores the input's alpha.
        If Fraction < 0 Then
            ' darken
            r = CByte(r * (1 + Fraction))
            g = CByte(g * (1 + Fraction))
            b = CByte(b * (1 + Fraction))
        Else
            ' brighten  
            r = r + CByte((255 - r) * Fraction)
            g = g + CByte((255 - g) * Fraction)
            b = b + CByte((255 - b) * Fraction)
        End If

        Return Color.FromArgb(r, g, b)
    End Function

    ''' <summary>
    ''' Channels are truncated by integer division, so red 200 and 100 at 75 give (15000 + 2500) \
    ''' 100 = 175.
    ''' </summary>
    Public Function ColourBlend(ByVal col1 As Color, ByVal col2 As Color, ByVal BlendPct1 As Integer) _
        As Color
        ' if BlendPct1 = 75, there is 75% of Color1, and 25% of Color2:
        Return Color.FromArgb((col1.R * BlendPct1 + col2.R * (100 - BlendPct1)) \ 100,
                              (col1.G * BlendPct1 + col2.G * (100 - BlendPct1)) \ 100,
                              (col1.B * BlendPct1 + col2.B * (100 - BlendPct1)) \ 100)
    End Function

End Module
