Option Strict Off
Option Explicit On

Partial Public Class HeatExchangerCalculator
    ''' <summary>
    ''' Returns a fitted value for x_in and y_in. x_in is first held to the range 2 to 6, while y_in
    ''' is used as given. The fitted surface is then raised to a piecewise-linear floor, so the
    ''' result is never below that floor.
    ''' </summary>
    Private Function ExtremeValueB_Offset_model(ByVal x_in, ByVal y_in)
        Dim Cp_plus_B, B_Offset, Plate_Power As Double

        Cp_plus_B = 0
        B_Offset = 0
        Plate_Power = 0

        If x_in < 2 Then
            x_in = 2
        End If
        If x_in > 6 Then
            x_in = 6
        End If

        ' The fitted surface is a product of two extreme-value shaped terms, one in x_in and one
        ' in y_in, multiplied by a large negative constant.
        Cp_plus_B = (-6.22692082503738E+52 * Math.Exp(-Math.Exp(-(x_in - 2098.0790406942288) / 435.64683945370507) - ((x_in - 2098.0790406942288) / 435.64683945370507) + 1.0) * Math.Exp(-Math.Exp(-(y_in - 300.197035628908) / 1098.8102257878381) - ((y_in - 300.197035628908) / 1098.8102257878381) + 1.0))

        Cp_plus_B = Cp_plus_B + 114.13220056850929

        ' The four floor segments meet end to end: 18.49 at x_in 3, 33.99 at 4 and 51.87 at 5. For
        ' example, x_in 3.5 gives a floor of 18.49 + 0.5 * 15.5 = 26.24. Because x_in was clamped,
        ' exactly one segment applies.
        If ((2 <= x_in) And (x_in < 3)) Then
            B_Offset = ((((x_in - 2) * (-11.870000000000001)) + 30.36))
            If Cp_plus_B < B_Offset Then
                Cp_plus_B = B_Offset
            End If
        End If
        If ((3 <= x_in) And (x_in < 4)) Then
            B_Offset = ((((x_in - 3) * 15.500000000000004) + 18.49))
            If Cp_plus_B < B_Offset Then
                Cp_plus_B = B_Offset
            End If
        End If
        If ((4 <= x_in) And (x_in < 5)) Then
            B_Offset = ((((x_in - 4) * 17.879999999999995) + 33.99))
            If Cp_plus_B < B_Offset Then
                Cp_plus_B = B_Offset
            End If
        End If
        If ((5 <= x_in) And (x_in <= 6)) Then
            B_Offset = ((((x_in - 5) * 6.82) + 51.87))
            If Cp_plus_B < B_Offset Then
                Cp_plus_B = B_Offset
            End If
        End If

        ExtremeValueB_Offset_model = Cp_plus_B

    End Function

    ''' <summary>
    ''' Returns 100 for Re up to 4000 and 95 above 10000. Between those limits it uses a fitted
    ''' power law in Re. The checks run in sequence, so the last one that matches sets the value.
    ''' </summary>
    Private Function ShiftedPower(ByVal Re)
        ShiftedPower = 100.0
        If (Re <= 4000) Then
            ShiftedPower = 100.0
        End If
        If (Re > 4000) Then
            ShiftedPower = ((1.056196062264478E+02 * ((Re - 3907.318432424022) ^ -1.222546115320642E-02)))
        End If
        If (Re > 10000) Then
            ShiftedPower = 95.0
        End If
    End Function
    ''' <summary>
    ''' h is scaled by 1000 before the fifth-order polynomial is evaluated. For example, h 0.003
    ''' becomes 3 and gives about 1600.
    ''' </summary>
    Private Function Poly5(ByVal h)
        h = h * 1000
        Poly5 = 21119.03924 + (-32029.668045 * h) + (19373.436462 * (h ^ 2)) + (-5544.627844 * (h ^ 3)) + (762.098238 * (h ^ 4)) + (-40.396662 * (h ^ 5))
        ' A scaled h of 5 or more gives 2300, and a scaled h below 2 gives 1000. Both replace the
        ' polynomial value.
        If h >= 5 Then
            Poly5 = 2.3 * 1000
        End If
        If h < 2 Then
            Poly5 = 1000.0
        End If
    End Function
    Private Function UserSelectablePolyfunctional_model(ByVal x_in)
        Dim Model_Base As Double

        Model_Base = 0

        ' x_in is scaled by 1000. For zero or negative inputs the square root and log terms are
        ' not finite, but the clamp below replaces those results anyway.
        x_in = x_in * 1000
        Model_Base = Model_Base + (-2.421994784771399E+02 * (x_in ^ 0.5))
        Model_Base = Model_Base + (-4.006309555921465E+01 * (x_in))
        Model_Base = Model_Base + 1.443959118340034E+02 * (Math.Log(x_in) ^ 2)
        Model_Base = Model_Base + 368.89597606163994 * Math.Tanh(x_in)

        ' A scaled input of 2.3 or less returns 2.3, and 5 or more returns 1. Only the band
        ' between them uses the fitted sum.
        If (x_in <= 2.3) Then
            Model_Base = 2.3
        End If
        If (x_in >= 5.0) Then
            Model_Base = 1
        End If

        UserSelectablePolyfunctional_model = Model_Base

    End Function

    ''' <summary>
    ''' Condfactor is the enthalpy drop to the condensing outlet state divided by the drop to the
    ''' dry state at the same temperature. Both drops are measured from Entapli3. The outlet state
    ''' is taken at Temperaturemoister or at Temperaturehotout, depending on which slope is steeper.
    ''' </summary>
    Public Sub condensationfactor(ByVal Temperaturehotin, ByVal Temperaturecoldin, ByVal Entapli3, ByVal Temperaturehotout, ByVal moisterhotin, ByVal Temperaturecond, ByVal Temperaturemoister, ByVal TotPressure, ByRef Condfactor)

        'This function calculates the condensation factor on the hot side
        'The variable condfactor is the factor change for the dry part, that is the value where the enthalpy and temperature meet.


        Dim ent1cond As Single
        Dim enthotdry As Single

        Dim newtempe As Single
        Dim psatnew As Single
        Dim xoutnew As Single
        Dim psatout As Single
        Dim xoutout As Single
        ' xoutout is the humidity ratio at saturation at the hot outlet temperature. It is
        ' computed before the clamp below, so it uses the unclamped temperature.
        psatout = SaturationPressure(Temperaturehotout)
        xoutout = Omega(psatout, TotPressure)


        Dim realslope As Single '(dty/dtcold)

        ' Temperature drop per unit of humidity drop along a straight line from the hot inlet
        ' state to saturation at the outlet.
        realslope = (Temperaturehotin - Temperaturehotout) / (moisterhotin - xoutout)

        Dim deltath As Single '(dtdry/dtcold)
        ' A one-degree forward step gives the local slope of the saturation curve at the outlet,
        ' which deltath stores.
        newtempe = Temperaturehotout + 1

        psatnew = SaturationPressure(newtempe)
        xoutnew = Omega(psatnew, TotPressure)

        Dim psattcond As Single
        Dim xouttcond As Single

        psattcond = SaturationPressure(Temperaturemoister)
        xouttcond = Omega(psattcond, TotPressure)

        deltath = (newtempe - Temperaturehotout) / (xoutnew - xoutout)

        'The problem is that outtemp should always be less than condtemp, which is the boundary point. Tout>Tcond sets Tout=Tcond as Tcond is a boundary point. 
        If Temperaturehotout > Temperaturecond Then
            ' The parameter is passed ByVal, so the clamp does not reach the caller. It only
            ' affects the Else branch below.
            Temperaturehotout = Temperaturecond
        End If


        ' If the process line is steeper than the saturation curve, both enthalpies are evaluated
        ' at Temperaturemoister. The condensing state uses the saturated humidity at that
        ' temperature.
        If realslope > deltath Then

            enthotdry = Entalpi(Temperaturemoister, moisterhotin)
            ' Actually, the enthalpy of the moister outlet is the enthalpy of the hot outlet with moister from the hot flow outlet.

            ent1cond = Entalpi(Temperaturemoister, xouttcond)
        Else
            enthotdry = Entalpi(Temperaturehotout, moisterhotin)

            ' Caps the saturated humidity at the inlet moisture, so the condensing state never
            ' holds more water than the incoming air.
            If xoutout > moisterhotin Then
                xoutout = moisterhotin
            End If

            ent1cond = Entalpi(Temperaturehotout, xoutout)
        End If
        ' When ent1cond equals enthotdry the factor is 1, meaning no condensation effect.
        Condfactor = ((Entapli3 - ent1cond) / (Entapli3 - enthotdry))

    End Sub

    Public Sub Crossflow(ByRef E1 As Object, ByRef E2 As Object, ByVal NTU1 As Object, ByVal NTU2 As Object, ByRef m As Object)

        'This procedure calculates efficiency for crossflow heat exchangers with neither fluid mixed according to Kraus & Bar Cohen "Thermal Analysis and Control of Electronic Equipment"
        Dim sumterm1 As Double
        Dim sumterm2 As Double
        Dim sumterm3 As Double
        Dim sumtot As Double
        Dim sumtotold As Double

        ' This is the m = 0 term of the series. The loop adds one Subsum product per step and
        ' stops when the normalised sum changes by less than 1e-6.
        sumterm3 = (1 - Math.Exp(-NTU1)) * (1 - Math.Exp(-NTU2))
        sumtot = sumterm3 / (NTU1 * NTU2)
        m = 0

        Do
            sumtotold = sumtot
            m = m + 1

            sumterm3 = sumterm3 + (Subsum(m, NTU1) * Subsum(m, NTU2))

            sumtot = sumterm3 / (NTU1 * NTU2)
            ' After 200 terms the sub returns early and leaves E1 and E2 unassigned. m is returned
            ' as 200.
            If m = 200 Then
                Exit Sub
            End If
        Loop Until Math.Abs(sumtot - sumtotold) < 0.000001
        ' The effectiveness values use the sum from the step before the last one, so they omit the
        ' final increment.
        E1 = NTU1 * sumtotold
        E2 = NTU2 * sumtotold

        sumterm1 = 1 - Math.Exp(((NTU1 / NTU2) * (NTU1 ^ 0.22)) * ((Math.Exp(-(NTU2 / NTU1) * (NTU1 ^ 0.78))) - 1))
        sumterm2 = 1 - Math.Exp(((NTU2 / NTU1) * (NTU2 ^ 0.22)) * ((Math.Exp(-(NTU1 / NTU2) * (NTU2 ^ 0.78))) - 1))


    End Sub

    Public Sub Crossflowmultitempeff(ByVal Passes As Object, ByVal effectivenesspasshot As Object, ByVal effectivenesspasscold As Object, ByVal Temperaturehotin As Object, ByVal Temperaturecoldin As Object, ByVal CminCmax As Object, ByVal redfactoruneven As Object, ByRef effectivenesshot As Object, ByRef effectivenesscold As Object, ByRef Temperaturehotout As Object, ByRef Temperaturecoldout As Object, ByRef Temperaturewall As Object, ByRef Temperaturemoister As Object)

        Dim pratioN As Double
        Dim Corf As Double
        If CminCmax = 1 Then
            ' For equal capacity rates the passes combine as N*e/(1+(N-1)*e), and redfactoruneven
            ' then lowers the result by that many percent. For example, 2 passes at 0.5 give
            ' 0.667. With 80 and 20 degree inlets this gives a hot outlet of 40, a cold outlet of
            ' 60 and a wall temperature of 30.
            effectivenesshot = ((Passes * effectivenesspasshot) / (1 + (Passes - 1) * effectivenesspasshot)) * (1 - (redfactoruneven * 0.01))
            effectivenesscold = effectivenesshot
            Temperaturehotout = Temperaturehotin - (effectivenesshot * (Temperaturehotin - Temperaturecoldin))
            Temperaturecoldout = Temperaturecoldin + (effectivenesscold * (Temperaturehotin - Temperaturecoldin))
            Temperaturewall = 0.5 * (1 - effectivenesshot) * (Temperaturehotin - Temperaturecoldin) + Temperaturecoldin
            Temperaturemoister = (Temperaturehotout + Temperaturewall) / 2
        ElseIf (effectivenesspasshot > effectivenesspasscold) Then
            ' This is the series-pass formula for unequal capacity rates, based on the side with
            ' the higher per-pass effectiveness. For example, e 0.5, CminCmax 0.5 and 2 passes
            ' give pratioN 2.25 and an effectiveness of 1.25/1.75 = 0.714.
            pratioN = ((1 - (effectivenesspasshot * CminCmax)) / (1 - effectivenesspasshot)) ^ Passes
            effectivenesshot = ((pratioN - 1) / (pratioN - CminCmax)) * (1 - (redfactoruneven * 0.01))
            effectivenesscold = effectivenesshot * CminCmax
            Temperaturehotout = Temperaturehotin - (effectivenesshot * (Temperaturehotin - Temperaturecoldin))
            Temperaturecoldout = Temperaturecoldin + (effectivenesscold * (Temperaturehotin - Temperaturecoldin))
            ' The wall temperature weight Corf equals 0.5 when CminCmax is 1, which matches the
            ' equal-rate branch. At CminCmax 0.5 it is about 0.384.
            Corf = Math.Sqrt((0.25 * CminCmax) + (0.08999999 * CminCmax * (1 - CminCmax)))
            Temperaturewall = (Corf * (1 - effectivenesshot) * (Temperaturehotin - Temperaturecoldin)) + Temperaturecoldin
            Temperaturemoister = (Temperaturehotout + Temperaturewall) / 2
        Else
            pratioN = ((1 - (effectivenesspasscold * CminCmax)) / (1 - effectivenesspasscold)) ^ Passes
            effectivenesscold = ((pratioN - 1) / (pratioN - CminCmax)) * (1 - (redfactoruneven * 0.01))
            effectivenesshot = effectivenesscold * CminCmax
            Temperaturehotout = Temperaturehotin - (effectivenesshot * (Temperaturehotin - Temperaturecoldin))
            Temperaturecoldout = Temperaturecoldin + (effectivenesscold * (Temperaturehotin - Temperaturecoldin))
            ' Here the weight is one minus the same root, so it also equals 0.5 when CminCmax is
            ' 1.
            Corf = 1 - Math.Sqrt((0.25 * CminCmax) + (0.08999999 * CminCmax * (1 - CminCmax)))
            Temperaturewall = (Corf * (1 - effectivenesshot) * (Temperaturehotin - Temperaturecoldin)) + Temperaturecoldin
            Temperaturemoister = (Temperaturehotout + Temperaturewall) / 2
        End If
    End Sub

    ''' <summary>
    ''' Returns 1 - e^-w multiplied by the sum of w^i/i! for i from 0 to m. For example, m 1 and w 1
    ''' give 1 - 2/e, about 0.264.
    ''' </summary>
    Function Subsum(ByVal m, ByVal w)

        Dim result As Double
        Dim facty As Double
        Dim i As Double

        result = 1
        facty = 1
        ' facty accumulates i!, so each term needs only one multiplication.
        For i = 1 To m
            facty = facty * i
            result = result + ((w ^ i) / facty)
        Next i

        Subsum = 1 - Math.Exp(-w) * result
    End Function

End Class
