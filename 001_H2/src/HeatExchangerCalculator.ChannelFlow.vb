Option Strict Off
Option Explicit On

Imports System
Imports System.Math

Partial Public Class HeatExchangerCalculator

#Region "High Temp Heat Exchangers"

''' <summary>
''' Computes the channel Nusselt number into NU: the larger of a laminar value NuL and a Gnielinski
''' turbulent value Nut, with NuL forced below Re 2300, then scaled by the surface factor NuA. Re
''' may be scaled for the correlations but is written back from testing at the end.
''' </summary>
Public Sub HTUBE(Re, Pr, Diameter, Length, Skrovlighet, Delning, Turbulator, text, ByRef NU, channel)
    Dim fi, PrW, Correcconst, GrRaysqr As Double
    Dim NuA, NuL, Nut As Double
    Dim increment As Double
    ' Holds the unscaled Reynolds number; the "E" branches test it and the last line restores the
    ' ByRef Re from it.
    Dim testing As Double = Re

    Dim temptemp
    ' Channels under 0.0032 scale Re whenever it exceeds Poly5(channel); wider channels scale it
    ' only while it is also below 2300.
    If channel < 0.0032 Then
        If Re > Poly5(channel) Then
            Re *= UserSelectablePolyfunctional_model(channel)
        End If
    Else
        If Re > Poly5(channel) And Re < 2300 Then
            Re *= UserSelectablePolyfunctional_model(channel)
        End If
    End If


    PrW = 6.2407
    GrRaysqr = 432.08
    NuL = PrW + Sqrt(2 * Re * Pr * Diameter / (Length * (1 + 22 * Pr)))
    NuL = (GrRaysqr + (NuL * Re * Pr * Diameter / Length)) ^ (1 / 3)   'Shah: 3.

    ' Friction factor for Gnielinski, with natural log. Example: Re 10000 gives Log 9.210, base
    ' 0.7904*9.210-1.64 = 5.640, so fi = 1/31.81 ≈ 0.0314.
    fi = (0.7904 * Log(Re) - 1.64) ^ (-2)

    ' Below Re 1000 the numerator is negative, so the comparison picks NuL.
    Nut = ((Re - 1000) * Pr) / (1 + 12.7 * Sqrt(fi / 8) * (Pr ^ (2 / 3) - 1))
    Nut = fi / 8 * Nut * (1 + (Diameter / Length) ^ (2 / 3))  ' Gnielinski Well accepted, some say best
    Correcconst = 1

    If Nut > NuL Then
        NU = Nut
    Else
        NU = NuL
    End If

    If Re < 2300 Then
        NU = NuL
    End If

    'korrektion för sträckad kanal  1/7/05
    increment = 1  'increment 2 två stegen framför Shiftedpower
    ' Roughness and pitch correction (Delning scaled by 0.001 against Diameter). With Skrovlighet
    ' zero the inner term is zero and NuA is 1. It multiplies NU for every turbulator type unless
    ' the "E" branch replaces it.
    NuA = (1 + (2.64 * Re ^ 0.036 * (Skrovlighet / Diameter) ^ 0.212 * ((0.001 * Delning / Diameter) ^ (-0.21)) * increment ^ 0.29 * Pr ^ (-0.024)) ^ 7) ^ (1 / 7) 'k is increase of ufl, increment= Nueff/Ufl , mer än 1.   12/28/08
                 ' NuA is 1 if no strech
    If Turbulator = "E" Then
        If increment <> 1 Then
            NuA = NuA
        Else
            ' increment is fixed at 1, so one of three bands applies. Narrow channels get factor
            ' 1. Mid-width or laminar wide channels average 1 with the diameter term; for example,
            ' Diameter 0.0484 gives (2+1)/2 = 1.5. Turbulent wide channels average the diameter
            ' term with the roughness NuA and scale by ShiftedPower(Re)/100.
            If channel < 0.0025 Then
                NuA = 1
                NuA = Correcconst * (1 + NuA) / 2
            ElseIf (testing < 2300 And channel >= 0.0032) Or (channel >= 0.0025 And channel < 0.0032) Then
                NuA = 1
                NuA = (Correcconst * (1 + (Diameter / 0.0484) ^ 0.7) + NuA) / 2
            ElseIf testing >= 2300 And channel >= 0.0032 Then
                NuA = (Correcconst * (1 + (Diameter / 0.0484) ^ 0.7) + NuA) / 2
                temptemp = ShiftedPower(Re)
                NuA = temptemp / 100 * NuA
            End If
        End If
    End If
    NU *= NuA

    Re = testing

End Sub

''' <summary>
''' Hydraulic diameter 4A/P. TYP 1 example: Hojd 0.002, Bredd 0.01 gives 0.00008/0.024 ≈ 0.00333.
''' Any other TYP leaves Diameter unchanged.
''' </summary>
Public Sub Hyddiameter(TYP, Hojd, Bredd, Fena, ByRef Diameter)   ' 1 channels/ tubes rectangles  2 ellipse

    Select Case TYP

        Case 1
            Diameter = 4 * Hojd * Bredd / (2 * (Bredd + Hojd))
        Case 2
            Diameter = 2 * (Bredd * Sqrt((2 * Fena) ^ 2 - (Bredd / 2) ^ 2)) / (Bredd + 4 * Fena)

    End Select

End Sub

''' <summary>
''' Raises Hin to Hut by the fin area ratio weighted by efficiency LANDA, which equals tanh(x)/x
''' with x = NI*LFENA. Zero fin length gives LANDA 1.
''' </summary>
Public Sub Hmultifactor(Hin, HFENA, LFENA, DFENA, ByRef Hut, Conduct)
    'Charmännelsfläna, Rörlängd, Diameter, Pa1+pa2+pa3

    Dim n As Object
    Dim NI As Object

    Dim LANDA
    If LFENA = 0.0 Then
        LANDA = 1.0
    Else
        ' Divisor floored at 1, so a small or zero Conduct still gives a finite NI.
        n = Conduct / 10
        If n < 1 Then
            n = 1
        End If
        NI = Sqrt(Hin * 2 / (n * HFENA))
        LANDA = Exp(2 * NI * LFENA) - 1
        LANDA = LANDA / ((Exp(2 * NI * LFENA) + 1) * NI * LFENA)

    End If

    Hut = Hin * (1 + (2 * LANDA * LFENA / DFENA))

End Sub

''' <summary>
''' Pressure drop = Passes * (entry/exit coefficient + 4fL/D) * density * velocity^2 / 2. Re is
''' recomputed here and returned ByRef.
''' </summary>
Public Sub Pdrop(Passes, Re, density, velocity, Diameter, viscosity, Widthch, Widthoch, Wall, l, _
    Beta, Delning, Refla, Turbulator, text, Stagtyp, ByRef Pdrop)
    Dim palt, inverseQ As Double
    Dim a As Double

    'assuming single pass with correct velocity in

    Re = density * velocity * Diameter / viscosity ' re is different each time ; restore

    Dim BIG_fl, Bfl, deltafl As Double
    Dim lookup As Integer
    Dim discBase, discExp, fdisc, deltalim, fint As Double

    ' Open-area ratio for the entry/exit losses; BIG_fl is later reused as the roughness
    ' multiplier.
    BIG_fl = Widthch / (Widthch + Widthoch + 2 * Wall)
    '12/17/13 correct fco is .75
    If Re > 2100 Then
        inverseQ = 0.496786 - 0.266609 * BIG_fl - 0.222676 * BIG_fl ^ 2
    Else
        inverseQ = 0.75
        inverseQ += 0.25
    End If
    ' Example: equal widths and zero Wall give ratio 0.5, so the laminar coefficient is 1 + 0.25 =
    ' 1.25.
    inverseQ = (1 - BIG_fl) ^ 2 + inverseQ

    Bfl = 24 / Re  'correct fF for smooth ducts Re<2100
    If Re >= 2100 Then
        Bfl = 0.125 / (Re ^ 0.32) + 0.0014  'correct fF for smooth ducts Re>2100
    End If

    ' Rough-duct multiplier applies only when Delning is nonzero. a is 1 here, so fint is 1.
    ' lookup is an integer percentage.
    If Delning <> 0 Then
        a = 1
        deltafl = 29.1 * Re ^ (0.67 - 0.00006 * Delning / Diameter - 0.49 * a)  'correct fF for rough ducts
        deltalim = (0.001 * Delning / Diameter) ^ (-0.0000016599999999999998 * Re - 0.33 * a)
        discBase = Refla / Diameter
        discExp = 1.37 - 0.000157 * Delning / Diameter
        If discExp < 0 Then
            discExp = 0
        End If
        fdisc = discBase ^ discExp
        fint = a ^ (4.59 + 0.00000411 * Re - 0.00015 * Delning / Diameter)
        lookup = ExtremeValueB_Offset_model(Widthch * 1000, Re)

        BIG_fl = lookup / 100 * (1 + (deltafl * deltalim * fdisc * fint * 1 * Sin(Beta)) ^ 0.9375) ^ 1.0666666666666667

    Else '                              If no duct or is laminar plain duct

        BIG_fl = 1    'no ducts

    End If


    ' turbulators

    If UCase(Mid(Turbulator, 1, 1)) = "D" Then  '                     A1 and D

        Bfl = BIG_fl * Bfl

    End If


    If UCase(Mid(Turbulator, 1, 1)) = "E" Then  'Enhanced surface fin

        ' When Delning is 0, a keeps its default 0 and BIG_fl is 1, so Bfl is left as it was. With
        ' ducts, the smooth and rough values are averaged.
        If a = 1 Then
            Bfl = (1 + BIG_fl) * Bfl / 2
        Else
            Bfl = BIG_fl * Bfl
        End If

    End If

    If UCase(Mid(Turbulator, 1, 1)) = "S" Then 'Structured

        Bfl = Bfl
    End If

    If Stagtyp > 1.5 Then
        Bfl = Bfl * (1 + (Diameter / Delning) ^ 0.7)  ' end effect average at end on triangular corrugated plates long version
    End If

    palt = Pdrop = ((Passes * inverseQ * density * velocity ^ 2) / 2)
    ' Example: Bfl 0.024, l 0.5, Diameter 0.004 add 12, giving 13.25 with the 1.25 above.
    inverseQ = (Bfl * l * 4) / (Diameter) + inverseQ

    Pdrop = (Passes * inverseQ * density * velocity ^ 2) / 2

End Sub

''' <summary>
''' Bypass width in mm: velocity from dp = alpha*density*v^2/2, area = flow/velocity, width =
''' area/height. Height is passed ByVal, so the remapping below stays local.
''' </summary>
Public Sub PdropBypass(Volumeflowrate, Pressuredrop, density, Height, ByRef Witdh, ByRef BPSCode)
    Dim Temp, specVolume, alpha As Double
    If density < 0.1 Then
        density = 1.2
    End If

    ' Checks run in order. Codes from 1101 up get 2, 1001/1011 get 1.4, 1/11 get 2 and 101/111 get
    ' 4.
    If BPSCode >= 1101 Then
        alpha = 2
    End If
    If BPSCode = 1011 Or BPSCode = 1001 Then
        alpha = 1.4
    End If
    If BPSCode = 1 Or BPSCode = 11 Then
        alpha = 2
    End If
    If BPSCode = 101 Or BPSCode = 111 Then
        alpha = 4
    End If
    ' Listed nominal heights map to effective heights by exact equality; unlisted heights pass
    ' through.
    If BPSCode >= 1001 Then
        Select Case Height
            Case Is = 0.49

                Height = 0.352

            Case Is = 0.59

                Height = 0.437

            Case Is = 0.74

                Height = 0.522

            Case Is = 0.84

                Height = 0.607

            Case Is = 0.99

                Height = 0.777

            Case Is = 1.18

                Height = 0.947

            Case Is = 1.48

                Height = 1.202

            Case Is = 1.68

                Height = 1.372

            Case Is = 1.98

                Height = 1.627

            Case Is = 2.22

                Height = 1.566

            Case Is = 2.52

                Height = 1.821

            Case Is = 2.97

                Height = 2.331
        End Select
    End If

    ' Actually a velocity. Example: 50 Pa, density 1.2, alpha 2 gives sqrt(100/2.4) ≈ 6.45.
    specVolume = Sqrt(2 * Pressuredrop / (density * alpha))   'UFI = density * v'2 / 2  del p = 2 ufi / ρ / α

    Temp = Volumeflowrate / specVolume 'assume equal height

    If BPSCode >= 1001 Then
        ' Codes from 1001 up add 0.04 m before conversion to mm.
        Witdh = Temp / Height + 0.04   ' 0.036 101 major correction 30% narrow up corrected 12/21/09
    Else
        Witdh = Temp / Height
    End If

    Witdh *= 1000
    ' Rounds to the nearest 10 mm: 457.3 becomes 457, then 45.7+0.5 truncates to 46, giving 460.
    Witdh = 10 * Int(Int(Witdh) / 10 + 0.5)
    Witdh = Round(Witdh, 0)

End Sub

#End Region

End Class
