Option Strict Off
Option Explicit On
Partial Public Class HeatExchangerCalculator
    ''' <summary>
    ''' Picks sheet thickness from the plate length, then applies one of three length groups with
    ''' divisor 1000, 2000 or 3000 and multiplier 2, 8 or 18, which is 2, 2·4 and 2·9. Lengths
    ''' outside the listed values return 0. For example, 1000 gives G_L1ratio = 0.08 + 1 = 1.08, so
    ''' the weight is 2 × 1.08 × 0.0015 × 7800 = 25.272.
    ''' </summary>
    Function Weight_GableC(ByVal PlateLangd)
        Dim G_L1ratio As Double
        Const density As Double = 7800
        Dim Thickness As Double

        If PlateLangd = 500 Or PlateLangd = 600 Or PlateLangd = 1200 Then
            Thickness = 0.001
        Else
            Thickness = 0.0015
        End If

        ' Both start at zero so an unlisted length falls through every branch and returns 0 rather
        ' than an unset value.
        G_L1ratio = 0
        Weight_GableC = 0
        If PlateLangd = 500 Or PlateLangd = 600 Or PlateLangd = 750 Or PlateLangd = 850 Or PlateLangd = 1000 Then
            G_L1ratio = (0.08 * PlateLangd / 1000 + (PlateLangd / 1000) ^ 2)
            Weight_GableC = 2 * G_L1ratio * Thickness * density

        ElseIf PlateLangd = 1200 Or PlateLangd = 1500 Or PlateLangd = 1700 Or PlateLangd = 2000 Then
            G_L1ratio = (0.08 * PlateLangd / 2000 + (PlateLangd / 2000) ^ 2)
            Weight_GableC = 8 * G_L1ratio * Thickness * density

        ElseIf PlateLangd = 2250 Or PlateLangd = 2550 Or PlateLangd = 3000 Then
            G_L1ratio = (0.08 * PlateLangd / 3000 + (PlateLangd / 3000) ^ 2)
            Weight_GableC = 18 * G_L1ratio * Thickness * density
        End If
    End Function
    ''' <summary>
    ''' Uses the same three length groups as Weight_GableC, with multipliers 4, 16 and 36. It adds
    ''' 0.04 times BreddModule(PlateLangd, ProfilLength) to the profile length; an unlisted
    ''' PlateLangd returns 0.
    ''' </summary>
    Function Weight_Profil(ByVal ProfilLength, ByVal PlateLangd)
        Const density As Double = 2700
        Const probefilstl As Double = 0.000289

        Weight_Profil = 0


        If PlateLangd = 500 Or PlateLangd = 600 Or PlateLangd = 750 Or PlateLangd = 850 Or PlateLangd = 1000 Then
            Weight_Profil = 4 * probefilstl * (ProfilLength + 0.04 * BreddModule(PlateLangd, ProfilLength)) * density
        ElseIf PlateLangd = 1200 Or PlateLangd = 1500 Or PlateLangd = 1700 Or PlateLangd = 2000 Then
            Weight_Profil = 16 * probefilstl * (ProfilLength + 0.04 * BreddModule(PlateLangd, ProfilLength)) * density
        ElseIf PlateLangd = 2250 Or PlateLangd = 2550 Or PlateLangd = 3000 Then
            Weight_Profil = 36 * probefilstl * (ProfilLength + 0.04 * BreddModule(PlateLangd, ProfilLength)) * density
        End If
    End Function
    ''' <summary>
    ''' Code 1 widens by 0.017 and adds half a gable weight, code 11 widens by 0.034 and adds a full
    ''' one, and any other code returns 0. The gable part comes from Weight_GableC, so Langd 1000
    ''' with code 1 adds 12.636.
    ''' </summary>
    Function Weight_Bypass(ByVal Bredd, ByVal Langd, ByVal BypassCode)

        Dim density As Double
        Dim Thickness As Double
        If Langd = 500 Or Langd = 600 Or Langd = 1200 Then
            Thickness = 0.001
        Else
            Thickness = 0.0015
        End If

        density = 7800

        If BypassCode = 1 Then
            ' Langd is reduced by 4 and then divided by 1000 before it is multiplied by the
            ' widened width.
            Weight_Bypass = 2 * Thickness * density * (((Bredd + 0.017) * (Langd - 4)) / 1000 + 2 * (Bredd + 0.017) * 0.035) + Weight_GableC(Langd) / 2
        ElseIf BypassCode = 11 Then
            Weight_Bypass = 2 * Thickness * density * (((Bredd + 0.034) * (Langd - 4)) / 1000 + 2 * (Bredd + 0.034) * 0.035) + Weight_GableC(Langd)
        Else
            Weight_Bypass = 0
        End If
    End Function
    ''' <summary>
    ''' Mirrors Weight_Profil but subtracts the BreddModule term instead of adding it. Every branch
    ''' scales by 0.01 × 0.0225 × 1500 = 0.3375.
    ''' </summary>
    Function Weight_Lim(ByVal ProfilLength, ByVal PlateLangd)
        Const WOODDENSITY As Double = 0.0225
        Const lim As Double = 1500

        Weight_Lim = 0


        If PlateLangd = 500 Or PlateLangd = 600 Or PlateLangd = 750 Or PlateLangd = 850 Or PlateLangd = 1000 Then
            Weight_Lim = 4 * (ProfilLength - 0.04 * BreddModule(PlateLangd, ProfilLength)) * (0.01 * WOODDENSITY) * lim
        ElseIf PlateLangd = 1200 Or PlateLangd = 1500 Or PlateLangd = 1700 Or PlateLangd = 2000 Then
            Weight_Lim = 16 * (ProfilLength - 0.04 * BreddModule(PlateLangd, ProfilLength)) * (0.01 * WOODDENSITY) * lim
        ElseIf PlateLangd = 2250 Or PlateLangd = 2550 Or PlateLangd = 3000 Then
            Weight_Lim = 36 * (ProfilLength - 0.04 * BreddModule(PlateLangd, ProfilLength)) * (0.01 * WOODDENSITY) * lim
        End If
    End Function
End Class
