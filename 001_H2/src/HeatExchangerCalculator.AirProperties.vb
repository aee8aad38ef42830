Partial Public Class HeatExchangerCalculator
    '
    'added 4-1-2013
    '
    Public Function Diffpressure(ByVal diff, ByVal channel) 'Module for netelse
        ' Turns engineering inputs for air-to-air heat recovery into correction factors, a rating
        ' class and moist-air properties, using stateless methods that share no fields.
        ' Diffpressure evaluates a cubic fit for each channel size below a breakpoint and a
        ' straight line above it. EnergyEfficiencyClass turns flow, pressure drops and transferred
        ' heat into a percentage and maps it onto classes 1 to 6. The psychrometric helpers chain
        ' together: SaturationPressure or WaterPressure give a vapour pressure, Omega and Entalpi
        ' turn it into humidity ratio and enthalpy, and AirDensity and AirFysData supply what
        ' Reynoldsnumber and Prandtlnumber combine. All parameters are untyped, so arithmetic and
        ' comparisons are late bound.
        Dim a, b, c, d, e, f As Double
        ' Each branch returns the fitted factor minus one, so 0.05 means a 5 percent increase, and
        ' a channel matching no branch returns 0. For channel 6 and diff 1000, the linear branch
        ' gives 1.033178 + 0.0467 - 1 = 0.079878.
        If channel = 2 Then
            If diff < 706 Then
                a = 0.99861723
                b = 0.00018111703
                c = 0.0000001945844
                d = 0.00000000017492055
                e = (a + b * diff + c * diff ^ 2 + d * diff ^ 3) - 1
            Else
                e = ((0.590315) + 0.000982 * diff) - 1
            End If
        End If
        ' Channel 2.5 has no fit of its own and averages the channel 2 and channel 3 curves.
        If channel = 2.5 Then
            If diff < 704 Then
                a = 0.99861723
                b = 0.00018111703
                c = 0.0000001945844
                d = 0.00000000017492055
                e = (a + b * diff + c * diff ^ 2 + d * diff ^ 3) - 1

                a = 1.0005904
                b = 0.00014119459
                c = -0.000000090722193
                d = 0.00000000017332919
                f = (a + b * diff + c * diff ^ 2 + d * diff ^ 3) - 1
                e = (e + f) / 2
            Else
                e = ((0.590315) + 0.000982 * diff) - 1
                f = (0.851329 + 0.000375 * diff) - 1
                e = (e + f) / 2
            End If
        End If
        If channel = 3 Then
            If diff < 703 Then
                a = 1.0005904
                b = 0.00014119459
                c = -0.000000090722193
                d = 0.00000000017332919
                e = (a + b * diff + c * diff ^ 2 + d * diff ^ 3) - 1
            Else
                e = (0.851329 + 0.000375 * diff) - 1
            End If
        End If
        If channel = 4 Then
            If diff < 697 Then
                a = 0.99518631
                b = 0.00052287798
                c = -0.00000086887046
                d = 0.00000000056874315
                e = (a + b * diff + c * diff ^ 2 + d * diff ^ 3) - 1
            Else
                e = (1.049919 + 0.000113 * diff) - 1
            End If
        End If
        If channel = 5 Then
            If diff < 701 Then
                a = 0.99984459
                b = 0.00024085
                c = -0.00000032940964
                d = 0.00000000026288979
                e = (a + b * diff + c * diff ^ 2 + d * diff ^ 3) - 1
            Else
                e = (1.074418 + 0.00003 * diff) - 1
            End If
        End If
        If channel = 6 Then
            If diff < 895 Then
                a = 0.99943842
                b = 0.00013064418
                c = -0.00000014250594
                d = 0.00000000010166635
                e = (a + b * diff + c * diff ^ 2 + d * diff ^ 3) - 1
            Else
                e = (1.033178 + 0.0000467 * diff) - 1
            End If
        End If
        Return e
    End Function
    Public Function EnergyEfficiencyClass(ByVal ECCflowExhaust, ByVal ECCTempExhaustIn, ByVal effectivness, ByVal SupplyPressuredrop, ByVal ExhaustPressuredrop, ByVal Transferredheatsupply, ByVal totpressure) 'New module for enegirce cirkel
        Dim k, x, tval, W, VEx As Double

        ' Flow is rescaled to 293.15 K and 101325 Pa, so every rating uses a common reference
        ' state.
        VEx = ((ECCflowExhaust * (293.15 / (273.15 + ECCTempExhaustIn))) * (totpressure / 101325))
        ' Dividing by 3600 turns hourly flow into per-second flow, and multiplying by the summed
        ' pressure drops gives a power, which is then divided by 0.6.
        x = ((VEx / 3600) * (SupplyPressuredrop + ExhaustPressuredrop)) / 0.6
        ' W is the ratio of the transferred heat, scaled by 1000, to that power.
        W = (Transferredheatsupply * 1000) / x

        ' With effectiveness 0.8 and W = 10, tval = 0.8 * 0.9 * 100 = 72, which is class 1. A tval
        ' that passes none of the tests, such as NaN, returns 0.
        tval = (effectivness * (1 - (1 / W))) * 100
        If tval >= 71 Then
            k = 1
        End If
        If tval < 71 And tval >= 64 Then
            k = 2
        End If
        If tval < 64 And tval >= 55 Then
            k = 3
        End If
        If tval < 55 And tval >= 45 Then
            k = 4
        End If
        If tval < 45 And tval >= 36 Then
            k = 5
        End If
        If tval < 36 Then
            k = 6
        End If

        Return k
    End Function
    Public Function Omega(ByVal WaterPressure, ByVal TotalPressure)
        ' 0.622 is the ratio of the molar masses of water and dry air, so the result is kg of
        ' water per kg of dry air. It grows without bound as WaterPressure approaches
        ' TotalPressure.
        Return (WaterPressure / (TotalPressure - WaterPressure)) * 0.622
    End Function
    Public Function Entalpi(ByVal Temperature, ByVal Omega)
        ' Dry air adds 1.005 per degree, and vapour adds a latent heat of 2500 plus 1.86 per
        ' degree, which gives enthalpy per kg of dry air.
        Return (1.005 * Temperature) + (Omega * (2500 + (1.86 * Temperature)))
    End Function
    Public Function SaturationPressure(ByVal Temperature) 'temperature is celcius
        Temperature = Temperature + 273.15
        Dim output As Single
        ' The polynomial yields a base-10 logarithm of pressure in mmHg. Because output is Single,
        ' the result carries only single precision.
        output = (-(2892.3693) / Temperature) + 19.3011421 - (1.2563 * Math.Log(Temperature))
        output = output - 0.0049369728 * Temperature + 0.000005606905 * Temperature ^ 2
        output = output - 0.000000004645869 * Temperature ^ 3 + 3.7874E-12 * Temperature ^ 4
        ' Multiplying by ln 10 lets Math.Exp compute ten to that power, and 133.322 converts mmHg
        ' to pascals.
        output = Math.Exp(output * 2.30258509299)
        Return 133.322 * output
    End Function
    Public Function Tsat(ByVal Pressure) 'temperature is celcius
        ' The fit works in the fourth root of pressure, which is taken as two square roots.
        Dim P = Math.Sqrt(Math.Sqrt(Pressure))
        Dim t = -79.177 + (23.52 * P) - (2.2562 * P ^ 2) + (0.18915 * P ^ 3) - (0.009901699 * P ^ 4)
        Tsat = t + (0.00028865 * P ^ 5) - (0.000003565 * P ^ 6)
    End Function
    Public Function AirDensity(ByVal TotalPressure, ByVal WaterPressure, ByVal Temperature)
        ' The dry-air and vapour partial pressures are each divided by their gas constant times
        ' absolute temperature, and the two densities are summed.
        Return ((TotalPressure - WaterPressure) / (287 * (273.15 + Temperature))) + (WaterPressure / (462 * (273.15 + Temperature)))
    End Function
    Public Function WaterPressure(ByVal Omega, ByVal TotalPressure)
        ' This solves w = 0.622 p / (P - p) for p, so it inverts Omega.
        Return (Omega * TotalPressure) / (0.622 + Omega)
    End Function
    ''' <summary>
    ''' Results come back only through the ByRef arguments.
    ''' </summary>
    Public Sub AirFysData(ByVal Temperature, ByRef SpecHeat, ByRef Conductivity, ByRef Viscosity)
        If Temperature < 300 Then
            SpecHeat = (1006.2319 + 0.025455503 * Temperature + 0.00035995677 * Temperature ^ 2) ' (ver. 1.2)
        Else
            SpecHeat = (1006.058 + 0.00638515 * Temperature + 0.00058940014 * Temperature ^ 2 - 0.00000060646171 * Temperature ^ 3 + 0.00000000018934637 * Temperature ^ 4)
        End If
        Conductivity = (24.164396 + 0.082026179 * Temperature - 0.000028978090000000000000000000 * Temperature ^ 2) * 0.001
        Viscosity = (17.211325 + 0.043632063 * Temperature - 1.3399228000000002E-05 * Temperature ^ 2) * 0.000001
        If Temperature < 300 Then SpecHeat = 1006.23 + 0.0254454 * Temperature + 0.000359999 * Temperature ^ 2 ' (ver. 1.2)
        Conductivity = (24.5036 + 0.0739522 * Temperature - 0.000009037729 * Temperature ^ 2) * 0.001
        Viscosity = (17.0476 + 0.0474544 * Temperature - 0.0000231323 * Temperature ^ 2) * 0.000001
    End Sub
    Public Function Reynoldsnumber(ByVal speed, ByVal Hydralicdiameter, ByVal Density, ByVal viscosity)
        ' The inputs must be in consistent units for the result to be dimensionless.
        Return (speed * Hydralicdiameter * Density) / viscosity
    End Function
    Public Function Prandtlnumber(ByVal SpecHeat, ByVal viscosity, ByVal conductivity)
        Return (viscosity * SpecHeat) / (conductivity)
    End Function
    '
    'end of the added region 4-1-2013
    '

End Class
