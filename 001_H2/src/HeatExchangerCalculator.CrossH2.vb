Imports System.Math

Partial Public Class HeatExchangerCalculator
    ''' <summary>
    ''' Sizes one crossflow plate pack of the given Size and channel gap from the operating point in
    ''' VIN and writes the results into VOUT. VOUT(0) holds the status: 1100 or 1101 for a rejected
    ''' Size or gap, 1200 when Crossflow reports status 200, 1102 when a pressure drop is below the
    ''' size's minimum, otherwise 0. The first pass of the outer loop uses the real inlet state and
    ''' fills most outputs. A later dry pass at 25 °C and 5 °C inlets fills VOUT(41), VOUT(42) and,
    ''' for balanced flows, VOUT(45). Exhaustchannel is ByVal, so the unit conversions below never
    ''' reach the caller.
    ''' </summary>
    Public Sub CrossH2(ByRef VIN() As Double, ByVal Size As Double, ByVal Exhaustchannel As Double, ByRef VOUT() As Double)
        ' Scratch buffer passed by reference to HTUBE and Pdrop on every iteration.
        Dim textLines(150) As String
        Dim finSide As Integer = 0
        Dim modelCode As String = Nothing
        Dim turbulatorType As String = Nothing

        ' Only the twelve listed sizes are accepted. Any other, such as 800, returns at once with
        ' VOUT(0) = 1100, and every other VOUT entry keeps the value the caller passed in.
        If Size <> 500 And Size <> 600 And Size <> 750 And Size <> 850 And Size <> 1000 And Size <> 1200 And Size <> 1500 And Size <> 1700 And Size <> 2000 And Size <> 2250 And Size <> 2550 And Size <> 3000 Then
            VOUT(0) = 1100
            Exit Sub
        End If
        ' The gap is checked in millimetres against six allowed values, 2.5 included. Anything
        ' else ends with 1101 before any calculation runs.
        If Exhaustchannel <> 2 And Exhaustchannel <> 2.5 And Exhaustchannel <> 3 And Exhaustchannel <> 4 And Exhaustchannel <> 5 And Exhaustchannel <> 6 Then
            VOUT(0) = 1101
            Exit Sub
        End If

        ' Declared outside the outer loop and starting at 0, so a 1102 set on any pass survives to
        ' the final write into VOUT(0).
        Dim errorCode As Integer
        Dim Iteration As Boolean
        Dim Iteration1 As Boolean
        ' Starts False and becomes True once the bypass width is clamped to its floor. After that
        ' PdropBypass is no longer called, and the bypass loop ends at its next check.
        Dim bypassFixed As Boolean
        Dim condensationEnabled As Boolean

        Dim plateModel As Integer
        Dim finLayout As Integer
        Dim stageType As Integer
        Dim sizeClass As Integer
        Dim passes As Integer
        Dim fouling As Integer
        Dim plateCount As Integer
        Dim frostStep As Integer
        Dim iterationCount As Integer
        Dim crossflowStatus As Integer
        Dim multiIteration As Integer
        Dim index As Integer

        Dim firstLetter As String
        Dim condensationLog As String

        Dim conductivitySingle As Single
        Dim overallCoefficient As Single
        Dim hotCapacityRate As Single
        Dim coldCapacityRate As Single
        Dim conductionParameter As Single
        Dim conductionRatio As Single
        Dim hotConductionRatio As Single
        Dim coldConductionRatio As Single
        Dim hotWallNtu As Single
        Dim coldWallNtu As Single
        Dim hotNtuSingle As Single
        Dim coldNtuSingle As Single

        Dim frostCoeffA, frostCoeffB, coldSatMoisture, frostMoisture As Double
        Dim hotPressure, coldPressure, transferArea, heatTransferArea As Double
        Dim hotOpenFraction, coldOpenFraction, finBlockage, plateAngle As Double
        Dim requiredBypassWidth, bypassWidth, previousBypassWidth, bypassCode As Double
        Dim hotCapacity, coldCapacity, capacityRatio, conductivity As Double
        Dim condensateHeat, condFactor, newCondFactor, previousCondFactor As Double
        Dim condensateFlow, savedCondensateFlow, savedDewPoint As Double
        Dim reductionA, reductionB, reductionC, efficiencyReduction As Double
        Dim humidityFactorA, humidityFactorB, humidityFactor As Double
        Dim pitch, humidityRatioDifference, hotTempChange, coldTempChange As Double
        Dim savedHotFlow, savedHotTemp As Double
        Dim hotEfficiency, coldEfficiency, savedHotEfficiency, savedColdEfficiency, correctedEfficiency As Double
        Dim coldEnthalpyDry, hotEnthalpyIn, hotEnthalpyRef, hotEnthalpyOut, hotEnthalpyCorrected As Double
        Dim coldEnthalpyIn, coldEnthalpyRef, coldEnthalpyOut As Double
        Dim hotCoefficient, coldCoefficient, hotFinCoefficient, coldFinCoefficient As Double
        Dim savedHotFinCoefficient, savedColdFinCoefficient As Double
        Dim hotConductivity, coldConductivity, hotEnthalpyDrop, coldEnthalpyRise As Double
        Dim hotDensity, coldDensity, hotDensityIn, coldDensityIn As Double
        Dim hotPassEfficiency, coldPassEfficiency, hotFin, coldFin As Double
        Dim hotFlowLength, coldFlowLength, hotMassFlow, coldMassFlow As Double
        Dim hotNtu, coldNtu, hotNusselt, coldNusselt, hotPrandtl, coldPrandtl As Double
        Dim hotPressureDrop, coldPressureDrop, hotPressureDropStd, coldPressureDropStd As Double
        Dim hotPressureDropBase, coldPressureDropBase As Double
        Dim hotHumidity, coldHumidity, savedHotHumidity, hotOutletOmega, coldOutletOmega As Double
        Dim hotReynolds, coldReynolds, hotSpecificHeat, coldSpecificHeat As Double
        Dim hotChannelWidth, coldChannelWidth, hotMeanTemp, coldMeanTemp As Double
        Dim hotTempIn, coldTempIn, hotTempOut, coldTempOut As Double
        Dim previousHotTempOut, previousColdTempOut, savedHotTempOut, savedColdTempOut As Double
        Dim hotVelocity, coldVelocity, hotFaceVelocity, coldFaceVelocity As Double
        Dim hotViscosity, coldViscosity, hotFlow, coldFlow As Double
        Dim hotFrontArea, coldFrontArea, condensationChange, foulingIncrease As Double
        Dim hotOpenArea, coldOpenArea, frameWidth As Double
        Dim heatBalance, sensibleBalance As Double
        Dim hotHydraulicDiameter, coldHydraulicDiameter, flowEdgeLoss, transferEdgeLoss As Double
        Dim hotConductionParameter, coldConductionParameter, latentHeat As Double
        Dim hotHumidityRatio, hotHumidityRatioOut, coldHumidityRatio As Double
        Dim packWidth, usedPackWidth As Double
        Dim coldSatPressure, frostVapourPressure, foulingFactor As Double
        Dim hotVapourPressure, coldVapourPressure, outletVapourPressure, outletSatPressure As Double
        Dim unevenFactor, marginMode, roughness, sensibleHeat, foulingFraction As Double
        Dim coldGap, hotTempValue, coldTempValue, averageTempIn As Double
        Dim hotDewPoint, coldDewPoint, moistTemp, wallTemp As Double
        Dim wallThickness, finHeight, hotFreeArea, coldFreeArea As Double
        Dim unitWidth, moduleCount, totalPressure As Double
        Dim savedColdHeat, hotHeat, hotSensibleHeat, coldHeat, coldSensibleHeat As Double
        Dim frostDewPoint, savedHotHumidityRatio As Double
        Dim foulingCoeff0, foulingCoeff1, foulingCoeff2, foulingCoeff3, foulingCoeff4, foulingReduction As Double
        Dim tempCoeffA0, tempCoeffA1, tempCoeffA2, tempCoeffA3, tempCoeffA4 As Double
        Dim tempCoeffB0, tempCoeffB1, tempCoeffB2, tempCoeffB3, tempCoeffB4 As Double

        ' Iteration selects the pass: False for the real operating point, True for the dry
        ' reference pass.
        Iteration = False
        Iteration1 = False

        ' Every pass restores the fixed plate data and rereads VIN, because the unit conversions
        ' below rewrite these variables in place.
        Do
            plateModel = 5
            finSide = 1
            conductivity = 180
            turbulatorType = "E"
            plateAngle = 20
            wallThickness = 0.13

            ' Example: Size 1200 gives sizeClass 2 and a flow length of (1200 - 20) / 1000 = 1.18
            ' m. Size 500 gives 0.49 m and Size 3000 gives 2.97 m.
            If Size <= 1000 Then
                sizeClass = 1
            ElseIf Size > 1000 And Size <= 2000 Then
                sizeClass = 2
            ElseIf Size > 2000 And Size <= 3000 Then
                sizeClass = 3
            End If

            coldFlowLength = (Size - sizeClass * 10) / 1000
            ' Both sides use the same flow length, so the plate is square and every area below
            ' uses one length twice.
            hotFlowLength = coldFlowLength
            coldGap = Exhaustchannel
            coldChannelWidth = 40
            hotChannelWidth = 40
            roughness = 0.0005
            pitch = 2.75
            frameWidth = 20

            ' VIN layout read here: 1 and 5 are the hot and cold flows, 3 and 7 the inlet
            ' temperatures, 4 and 8 the humidity inputs, 9 the unit width, 10 the passes, 11 the
            ' bypass code, 13 the total pressure and 15 the fouling level. Entries 2, 6 and 14 are
            ' read near the end.
            hotFlow = VIN(1)
            hotTempIn = VIN(3)

            ' The dry pass fixes the hot inlet at 25 and the cold inlet at 5 with zero humidity.
            ' Exhaustchannel was scaled to metres on the previous pass, so here it is multiplied
            ' back to millimetres before the common scaling below. coldGap was copied from it at
            ' the top of the pass and is treated the same way.
            If Iteration = False Then
                hotHumidity = VIN(4)
            Else
                hotHumidity = 0
                Exhaustchannel = Exhaustchannel * 1000
                hotTempIn = 25
            End If

            coldFlow = VIN(5)
            coldTempIn = VIN(7)

            If Iteration = False Then
                coldHumidity = VIN(8)
            Else
                coldHumidity = 0
                coldGap = coldGap * 1000
                coldTempIn = 5
            End If
            ' unitWidth ends up in the same unit as frameWidth, because the pack width formula
            ' scales both by 1/1000 to metres.
            unitWidth = VIN(9) * 1000
            passes = CInt(VIN(10))
            bypassCode = VIN(11)
            moduleCount = 1
            totalPressure = VIN(13)
            fouling = CInt(VIN(15))

            ' The size is stored as "H" followed by the number, e.g. "H1200". The flow-per-face
            ' outputs at the end read it back by stripping the first character.
            _instanceName = "H" & CStr(Size)

            ' Both flows are multiplied by 0.986923267 and 3600 and divided by the dry air density
            ' at the inlet temperature. The inverse is applied before VOUT(21) and VOUT(25) are
            ' written, so those outputs come back in the input's units. The humidity inputs become
            ' relative humidity in percent, as WaterPressure over SaturationPressure at the inlet
            ' temperature.
            hotFlow = CDbl(0.986923267 * hotFlow * 3600 / AirDensity(totalPressure, 0, hotTempIn))
            coldFlow = CDbl(0.986923267 * coldFlow * 3600 / AirDensity(totalPressure, 0, coldTempIn))
            hotHumidity = CDbl(WaterPressure(hotHumidity, totalPressure) / SaturationPressure(hotTempIn) * 100)
            coldHumidity = CDbl(WaterPressure(coldHumidity, totalPressure) / SaturationPressure(coldTempIn) * 100)

            ' Gap, wall thickness and channel widths go from millimetres to metres, e.g. a 0.13 mm
            ' wall becomes 0.00013 m. The plate angle goes from 20 degrees to about 0.349 rad.
            Exhaustchannel = 0.001 * Exhaustchannel
            coldGap = 0.001 * coldGap
            wallThickness = 0.001 * wallThickness
            hotChannelWidth = 0.001 * hotChannelWidth
            coldChannelWidth = 0.001 * coldChannelWidth
            plateAngle = plateAngle / 180 * 3.14159

            ' plateModel is set to 5 at the top of every pass, so only the model 5 settings take
            ' effect: stageType 0, finLayout 1 and a fin height of 2 × 0.00013 = 0.00026 m.
            If plateModel = 1 Then
                stageType = 0
                finLayout = 1
            End If
            If plateModel = 2 Then
                stageType = 1
                finLayout = 0
                finSide = 1
            End If
            If plateModel = 3 Then
                stageType = 2
                finLayout = 0
                finSide = 1
            End If
            If plateModel = 4 Then
                stageType = 0
                finLayout = 0
            End If
            If plateModel = 5 Then
                stageType = 0
                finLayout = 1
            End If

            If plateModel = 1 Then
                finHeight = 2 * wallThickness
            Else
                finHeight = wallThickness
            End If
            If plateModel = 5 Then finHeight = 2 * wallThickness

            ' The bypass width is carried in millimetres and starts at zero on every pass. The
            ' loop below resizes the pack until the width required by PdropBypass settles.
            bypassWidth = 0
            previousBypassWidth = 0
            bypassFixed = False

            Do
                ' Module width is 1000 for Size 500 and 1200 otherwise. For example, unitWidth
                ' 2500 with Size 1200 gives Ceiling(2500 / 1200) = 3 modules, and codes 11, 111,
                ' 1011 and 1111 double that to 6.
                If Size = 500 Then
                    moduleCount = Ceiling(unitWidth / 1000)
                Else
                    moduleCount = Ceiling(unitWidth / 1200)
                End If
                If bypassCode = 11 Or bypassCode = 111 Or bypassCode = 1011 Or bypassCode = 1111 Then moduleCount *= 2

                ' Pack width in metres is the unit width less two frames per module and less the
                ' bypass. With 2500, 3 modules and no bypass this is 2.5 - 0.12 = 2.38 m.
                packWidth = unitWidth / 1000 - 2 * moduleCount * frameWidth * 0.001 - bypassWidth / 1000
                coldGap = Exhaustchannel
                ' Each plate pair takes both gaps plus two walls, which is 0.00626 m for a 3 mm
                ' gap. So 2.38 m holds Int(380.19) = 380 plates, and the leftover width is
                ' dropped. The cold gap is forced equal to the hot gap here.
                plateCount = CInt(Int(packWidth / (Exhaustchannel + coldGap + 2 * wallThickness)))
                usedPackWidth = plateCount * (Exhaustchannel + coldGap + 2 * wallThickness) * 1000 + 2 * moduleCount * frameWidth
                hotFrontArea = unitWidth * coldFlowLength / 1000
                coldFrontArea = unitWidth * hotFlowLength / 1000
                hotPressure = totalPressure
                coldPressure = totalPressure
                coldGap = Exhaustchannel

                ' marginMode is fixed at 1, so the edge allowances always come from the flow
                ' length. The tests run from longest to shortest, and each later match overrides
                ' the earlier one. A 1.18 m length ends at 0.035 for transfer and 0.05 for flow;
                ' 0.49 m ends at 0.017 and 0.025. Every accepted Size gives a length under 3 m, so
                ' one band always applies.
                transferEdgeLoss = 0
                flowEdgeLoss = 0
                marginMode = 1
                If marginMode = 1 Then
                    If hotFlowLength < 3 Then
                        transferEdgeLoss = 0.05
                        flowEdgeLoss = 0.075
                    End If
                    If hotFlowLength < 2 Then
                        transferEdgeLoss = 0.035
                        flowEdgeLoss = 0.05
                    End If
                    If hotFlowLength < 1 Then
                        transferEdgeLoss = 0.017
                        flowEdgeLoss = 0.025
                    End If
                    If hotFlowLength < 0.85 Then
                        transferEdgeLoss = 0.017
                        flowEdgeLoss = 0.025
                    End If
                    If hotFlowLength < 0.45 Then
                        transferEdgeLoss = 0.01
                        flowEdgeLoss = 0.017
                    End If
                End If

                firstLetter = UCase(Mid(modelCode, 1, 1))
                ' Free flow area per side is plates × (length less the flow allowance) × gap: 380
                ' × (1.18 - 0.05) × 0.003 ≈ 1.288 m². The 10 % blockage then reduces it to the
                ' open area.
                hotFreeArea = plateCount * (coldFlowLength - flowEdgeLoss) * Exhaustchannel
                coldFreeArea = plateCount * (hotFlowLength - flowEdgeLoss) * coldGap

                finBlockage = 0.1
                hotFin = 0
                coldFin = 0
                ' Hydraulic diameters come from Hyddiameter, using each gap, the 0.04 m channel
                ' width and a fin count of 0.
                Hyddiameter(1, Exhaustchannel, hotChannelWidth, hotFin, hotHydraulicDiameter)
                Hyddiameter(1, coldGap, coldChannelWidth, coldFin, coldHydraulicDiameter)
                hotOpenFraction = 1 - finBlockage
                coldOpenFraction = 1 - finBlockage
                hotOpenArea = hotFreeArea * hotOpenFraction
                coldOpenArea = coldFreeArea * coldOpenFraction

                ' frostStep drives repeated thermal solutions. Step 0 solves with the real
                ' humidity. When condensation calls for a correction, step 1 keeps the humid
                ' results and re-solves dry. Step 2 either corrects the dry cold efficiency or
                ' restores the humidity and re-solves once more. Any later step leaves the loop.
                frostStep = 0
                Do
                    ' savedHotHumidity is set only here. The step 2 correction code below runs
                    ' while hotHumidity is still zero, so it rebuilds the inlet vapour pressure
                    ' from this saved value.
                    If frostStep = 1 Then
                        savedHotHumidity = hotHumidity
                        hotHumidity = 0
                    End If
                    ' On a step 2 re-solve, the humid inlet is restored before the psychrometric
                    ' values are recomputed.
                    If frostStep = 2 Then hotHumidity = savedHotHumidity

                    ' For each stream, vapour pressure comes from relative humidity, the dew point
                    ' from Tsat and the humidity ratio from Omega. The hot reference enthalpy and
                    ' the cold inlet enthalpy feed the heat balance below.
                    hotVapourPressure = CDbl(0.01 * hotHumidity * SaturationPressure(hotTempIn))
                    hotDewPoint = CDbl(Tsat(hotVapourPressure))
                    coldVapourPressure = CDbl(0.01 * coldHumidity * SaturationPressure(coldTempIn))
                    coldDewPoint = CDbl(Tsat(coldVapourPressure))
                    hotHumidityRatio = CDbl(Omega(hotVapourPressure, totalPressure))
                    coldHumidityRatio = CDbl(Omega(coldVapourPressure, totalPressure))
                    hotEnthalpyIn = CDbl(Entalpi(hotTempIn, hotHumidityRatio))
                    coldEnthalpyIn = CDbl(Entalpi(coldTempIn, coldHumidityRatio))
                    coldEnthalpyDry = CDbl(Entalpi(coldTempIn, hotHumidityRatio))
                    averageTempIn = (hotTempIn + coldTempIn) / 2
                    hotEnthalpyRef = CDbl(Entalpi(hotTempIn, hotHumidityRatio))
                    coldEnthalpyRef = CDbl(Entalpi(coldTempIn, coldHumidityRatio))

                    ' Velocity through the open channel section is flow ÷ 3600 ÷ (free area × open
                    ' fraction). With 10000 and 1.288 × 0.9 m² this gives about 2.40. Mass flow
                    ' then reduces to inlet density × flow ÷ 3600.
                    hotFaceVelocity = hotFlow / (3600 * hotFreeArea * hotOpenFraction)
                    coldFaceVelocity = coldFlow / (3600 * coldFreeArea * hotOpenFraction)
                    hotDensityIn = CDbl(AirDensity(totalPressure, 0, hotTempIn))
                    coldDensityIn = CDbl(AirDensity(totalPressure, 0, coldTempIn))
                    ' Transfer area counts both faces of every plate over the square, less the
                    ' transfer allowance on each side: 2 × 380 × 1.145² ≈ 996 m².
                    heatTransferArea = 2 * plateCount * (hotFlowLength - transferEdgeLoss) * (coldFlowLength - transferEdgeLoss) * 1
                    hotMassFlow = hotDensityIn * hotFaceVelocity * hotOpenArea
                    coldMassFlow = coldDensityIn * coldFaceVelocity * coldOpenArea

                    ' Start values for each solve: condFactor 1 means no condensation effect yet,
                    ' and coldTempOut 200 makes the first change test fail.
                    condFactor = 1
                    condensationLog = "1"
                    newCondFactor = 0
                    previousColdTempOut = 0
                    coldTempOut = 200
                    hotTempOut = hotTempIn
                    iterationCount = 0
                    previousCondFactor = 10
                    heatBalance = 0

                    ' The loop stops once the cold outlet moves less than 0.001 between
                    ' iterations, or the imbalance is under 1 % (heatBalance between 99 and 101),
                    ' or 400 iterations are done. And binds tighter than Or, and the trailing test
                    ' forces at least five iterations whichever condition holds.
                    Do Until (Abs(previousColdTempOut - coldTempOut) < 0.001 Or heatBalance > 99 And heatBalance < 101 Or iterationCount = 400) And iterationCount > 4
                        iterationCount = iterationCount + 1
                        previousColdTempOut = coldTempOut
                        previousHotTempOut = hotTempOut
                        condensationEnabled = True
                        ' condensationEnabled is always True here, so condensation is modelled
                        ' whenever the current hot outlet is below the hot dew point. The first
                        ' iteration starts with hotTempOut at the inlet temperature.
                        If hotTempOut < hotDewPoint And condensationEnabled Then
                            previousCondFactor = condFactor
                            condensationfactor(hotTempIn, coldTempIn, hotEnthalpyIn, hotTempOut, hotHumidityRatio, hotDewPoint, moistTemp, totalPressure, newCondFactor)
                            ' New condensation factors are blended in at 1 % per iteration. From
                            ' 1, a new value of 1.5 moves the factor to 1.005. The factor raises
                            ' the hot-side velocity and capacity rate, and condensationLog records
                            ' each value.
                            condFactor = 0.99 * condFactor + 0.01 * newCondFactor
                            condensationLog = condensationLog & vbCrLf & CStr(Round(condFactor, 3))
                            condensationChange = (previousCondFactor - condFactor) / condFactor
                        End If

                        hotMeanTemp = (hotTempOut + hotTempIn) / 2
                        coldMeanTemp = (coldTempOut + coldTempIn) / 2
                        AirFysData(hotMeanTemp, hotSpecificHeat, hotConductivity, hotViscosity)
                        AirFysData(coldMeanTemp, coldSpecificHeat, coldConductivity, coldViscosity)
                        ' Velocity scales with absolute temperature from inlet to mean. A velocity
                        ' of 2.40 at a 20 °C inlet and 15 °C mean becomes 2.40 × 288.15 / 293.15 ≈
                        ' 2.36, which the hot side then multiplies by condFactor.
                        hotVelocity = hotFaceVelocity * (hotMeanTemp + 273.15) / (hotTempIn + 273.15) * condFactor
                        coldVelocity = coldFaceVelocity * (coldMeanTemp + 273.15) / (coldTempIn + 273.15)
                        hotDensity = CDbl(AirDensity(totalPressure, 0, hotMeanTemp))
                        coldDensity = CDbl(AirDensity(totalPressure, 0, coldMeanTemp))
                        hotReynolds = CDbl(Reynoldsnumber(hotVelocity, hotHydraulicDiameter, hotDensity, hotViscosity))
                        coldReynolds = CDbl(Reynoldsnumber(coldVelocity, hotHydraulicDiameter, coldDensity, coldViscosity))
                        hotPrandtl = CDbl(Prandtlnumber(hotSpecificHeat, hotViscosity, hotConductivity))
                        coldPrandtl = CDbl(Prandtlnumber(coldSpecificHeat, coldViscosity, coldConductivity))
                        HTUBE(hotReynolds, hotPrandtl, hotHydraulicDiameter, hotFlowLength, roughness, pitch, turbulatorType, textLines, hotNusselt, Exhaustchannel)
                        HTUBE(coldReynolds, coldPrandtl, coldHydraulicDiameter, coldFlowLength, roughness, pitch, turbulatorType, textLines, coldNusselt, Exhaustchannel)
                        ' Film coefficients are conductivity × Nusselt ÷ hydraulic diameter, with
                        ' the Nusselt number coming from HTUBE using roughness, pitch and
                        ' turbulator type.
                        hotCoefficient = hotConductivity * hotNusselt / hotHydraulicDiameter
                        coldCoefficient = coldConductivity * coldNusselt / coldHydraulicDiameter

                        For multiIteration = 1 To 2
                            Select Case finSide
                                Case Is < 0
                                    Hmultifactor(hotCoefficient, finHeight, hotFin, hotChannelWidth, hotFinCoefficient, conductivity)
                                Case 0
                                    Hmultifactor(coldCoefficient, finHeight, coldFin, coldChannelWidth, coldFinCoefficient, conductivity)
                                Case Is > 0
                                    Hmultifactor(hotCoefficient, finHeight, hotFin, hotChannelWidth, hotFinCoefficient, conductivity)
                                    Hmultifactor(coldCoefficient, finHeight, coldFin, coldChannelWidth, coldFinCoefficient, conductivity)
                            End Select
                            ' The two coefficients from Hmultifactor combine in series, so 40 and
                            ' 40 give 20, with no wall resistance term. Each side's NTU is area ×
                            ' that coefficient ÷ its capacity rate, and the hot rate includes
                            ' condFactor.
                            overallCoefficient = hotFinCoefficient * coldFinCoefficient / (hotFinCoefficient + coldFinCoefficient)
                            hotCapacityRate = hotMassFlow * hotSpecificHeat * condFactor
                            coldCapacityRate = coldMassFlow * coldSpecificHeat
                            hotNtu = heatTransferArea * overallCoefficient / (hotMassFlow * hotSpecificHeat)
                            coldNtu = heatTransferArea * overallCoefficient / (coldMassFlow * coldSpecificHeat)
                        Next

                        overallCoefficient = hotFinCoefficient * coldFinCoefficient / (hotFinCoefficient + coldFinCoefficient)
                        hotNtu = heatTransferArea * overallCoefficient / hotCapacityRate
                        coldNtu = heatTransferArea * overallCoefficient / coldCapacityRate
                        conductionRatio = conductivity * wallThickness / (overallCoefficient * hotFlowLength * coldFlowLength)
                        conductionParameter = conductivity * hotFlowLength * wallThickness * (2 * plateCount + 1) / (hotCapacityRate * coldFlowLength)
                        conductionRatio = conductionParameter / hotNtu * hotCapacityRate / coldCapacityRate
                        hotWallNtu = hotFinCoefficient * heatTransferArea / hotCapacityRate
                        coldWallNtu = coldFinCoefficient * heatTransferArea / coldCapacityRate
                        hotConductionParameter = conductivity * wallThickness * coldFlowLength * (2 * plateCount + 1) / (hotCapacityRate * hotFlowLength)
                        coldConductionParameter = conductivity * wallThickness * hotFlowLength * (2 * plateCount + 1) / (coldCapacityRate * coldFlowLength)
                        hotConductionRatio = conductivity * wallThickness / (overallCoefficient * hotFlowLength ^ 2)
                        coldConductionRatio = conductivity * wallThickness / (overallCoefficient * coldFlowLength ^ 2)
                        conductivitySingle = conductivity
                        transferArea = heatTransferArea
                        hotCapacity = hotCapacityRate
                        coldCapacity = coldCapacityRate
                        savedHotFinCoefficient = hotFinCoefficient
                        savedColdFinCoefficient = coldFinCoefficient
                        hotNtuSingle = hotNtu
                        coldNtuSingle = coldNtu
                        hotTempValue = Val(hotTempIn)
                        coldTempValue = Val(coldTempIn)

                        ' Crossflow turns the two NTUs into single-pass efficiencies. Status 200
                        ' aborts with 1200, and any outputs written on an earlier pass stay in
                        ' place.
                        Crossflow(hotPassEfficiency, coldPassEfficiency, hotNtu, coldNtu, crossflowStatus)
                        If crossflowStatus = 200 Then
                            VOUT(0) = 1200
                            Exit Sub
                        End If

                        ' Fouling cuts efficiency by a quartic in the fouling level, in percent.
                        ' Level 10 gives 0.1267 - 0.3282 + 0.0451 - 0.0081 ≈ -0.1645, which is
                        ' negated to 0.1645 %.
                        foulingCoeff0 = 1.871398E-14
                        foulingCoeff1 = 0.012670983
                        foulingCoeff2 = -0.00328201
                        foulingCoeff3 = 4.5088167E-05
                        foulingCoeff4 = -8.071E-07
                        foulingReduction = 0
                        If fouling > 0 Then
                            foulingReduction = -(foulingCoeff0 + foulingCoeff1 * fouling + foulingCoeff2 * fouling ^ 2 + foulingCoeff3 * fouling ^ 3 + foulingCoeff4 * fouling ^ 4)
                            ' The lower efficiency takes the full cut. The higher one is cut by
                            ' the same percentage times its ratio to the already reduced lower
                            ' one, so hot 0.6 and cold 0.75 become about 0.5990 and 0.7485.
                            If hotPassEfficiency <= coldPassEfficiency Then
                                hotPassEfficiency = (1 - foulingReduction * 0.01) * hotPassEfficiency
                                coldPassEfficiency *= 1 - foulingReduction * 0.01 * coldPassEfficiency / hotPassEfficiency
                            Else
                                coldPassEfficiency = (1 - foulingReduction * 0.01) * coldPassEfficiency
                                hotPassEfficiency *= 1 - foulingReduction * 0.01 * hotPassEfficiency / coldPassEfficiency
                            End If
                        End If

                        ' The capacity ratio is oriented by which efficiency is higher. Within
                        ' 0.001 of 1 it is snapped to exactly 1 before the multi-pass combination.
                        If hotPassEfficiency > coldPassEfficiency Then
                            capacityRatio = hotCapacityRate / coldCapacityRate
                        Else
                            capacityRatio = coldCapacityRate / hotCapacityRate
                        End If
                        If Abs(capacityRatio - 1) < 0.001 Then capacityRatio = 1

                        ' Crossflowmultitempeff combines the single-pass efficiencies over the
                        ' given number of passes. It returns overall efficiencies, outlet
                        ' temperatures, and the wall and moist temperatures used by the
                        ' condensation terms.
                        Crossflowmultitempeff(passes, hotPassEfficiency, coldPassEfficiency, hotTempIn, coldTempIn, capacityRatio, unevenFactor, hotEfficiency, coldEfficiency, hotTempOut, coldTempOut, wallTemp, moistTemp)

                        ' The hot outlet cannot hold more vapour than saturation allows at its
                        ' temperature, so the outlet vapour pressure is capped there, and the
                        ' excess becomes condensate.
                        outletSatPressure = CDbl(SaturationPressure(hotTempOut))
                        If outletSatPressure < hotVapourPressure Then
                            outletVapourPressure = outletSatPressure
                        Else
                            outletVapourPressure = hotVapourPressure
                        End If
                        hotHumidityRatioOut = CDbl(Omega(outletVapourPressure, totalPressure))
                        hotEnthalpyOut = CDbl(Entalpi(hotTempOut, hotHumidityRatioOut))
                        ' The cold enthalpy uses the mean of the previous and new cold outlet.
                        ' This damps the balance in the same way the outlet itself is averaged
                        ' after the frost loop.
                        coldEnthalpyOut = CDbl(Entalpi(0.5 * (previousColdTempOut + coldTempOut), coldHumidityRatio))
                        hotEnthalpyDrop = hotEnthalpyRef - hotEnthalpyOut
                        coldEnthalpyRise = coldEnthalpyOut - coldEnthalpyRef
                        coldHeat = coldMassFlow * coldEnthalpyRise
                        hotHeat = hotMassFlow * hotEnthalpyDrop
                        ' Inside this loop condensate is kept per hour (× 3600), and its heat is
                        ' condensate × 4190 × wall temperature, scaled back. heatBalance is stored
                        ' as 100 minus the percentage imbalance: hot 10, condensate 0.2 and cold
                        ' 10 give 98, which does not yet satisfy the exit test.
                        condensateFlow = hotMassFlow * 3600 * (hotHumidityRatio - hotHumidityRatioOut)
                        condensateHeat = condensateFlow * 4190 * wallTemp / 3600 / 1000
                        heatBalance = 100 - Abs(hotHeat + condensateHeat - coldHeat) / coldHeat * 100
                        iterationCount = iterationCount
                    Loop

                    ' Size 850 with 2 mm gaps has its own frost path. Any condensate starts it,
                    ' with no humidity threshold. It always leaves the frostStep loop at the Exit
                    ' Do below, unless a Continue Do re-solves first.
                    If Size = 850 And Exhaustchannel = 0.002 Then
                        If condensateFlow <> 0 Or frostStep = 1 Then
                            frostStep = frostStep + 1
                            If frostStep = 1 Then
                                savedHotEfficiency = hotEfficiency
                                savedColdEfficiency = coldEfficiency
                                savedHotTempOut = hotTempOut
                                savedColdTempOut = coldTempOut
                                savedDewPoint = hotDewPoint
                                savedHotHumidityRatio = hotHumidityRatio
                                savedColdHeat = coldHeat
                                savedCondensateFlow = condensateFlow
                                frostVapourPressure = CDbl(hotHumidity * SaturationPressure(hotTempIn) / 100)
                                frostMoisture = frostVapourPressure / (totalPressure - frostVapourPressure) * 0.622
                                coldSatPressure = CDbl(SaturationPressure(coldTempIn))
                                coldSatMoisture = coldSatPressure / (totalPressure - coldSatPressure) * 0.622
                                ' The hot inlet humidity ratio, 0.622 × pv ÷ (p - pv), minus the
                                ' saturated ratio at the cold inlet drives two quadratic
                                ' coefficients. A difference of 0.006 gives about 4.406 and
                                ' 0.2747.
                                humidityRatioDifference = frostMoisture - coldSatMoisture
                                frostCoeffA = 13.06 - 1944.7 * humidityRatioDifference + 83716 * humidityRatioDifference ^ 2
                                frostCoeffB = -0.0131 + 16.46 * humidityRatioDifference + 5250 * humidityRatioDifference ^ 2
                                Continue Do
                            End If
                            If frostStep = 2 Then
                                ' The corrected efficiency is A × (1 - exp(-B × dry cold
                                ' efficiency)), so the values above with 0.70 give 4.406 × (1 -
                                ' e^-0.1923) ≈ 0.771. It never falls below the dry value. It is
                                ' used only if it is below the saved humid efficiency and the
                                ' difference exceeds 0.005; otherwise the humid case is solved
                                ' again.
                                correctedEfficiency = frostCoeffA * (1 - Exp(-frostCoeffB * coldEfficiency))
                                If correctedEfficiency < coldEfficiency Then correctedEfficiency = coldEfficiency
                                If correctedEfficiency < savedColdEfficiency And humidityRatioDifference > 0.005 Then
                                    coldEfficiency = correctedEfficiency
                                    ' The cold outlet and cold heat follow from the corrected
                                    ' efficiency. The hot stream is taken as cooling sensibly to
                                    ' the frost dew point. The rest of the cold heat counts as
                                    ' latent, and that latent part lowers the saturated enthalpy
                                    ' at the dew point.
                                    coldTempOut = correctedEfficiency * (hotTempIn - coldTempIn) + coldTempIn
                                    coldHeat = coldMassFlow * coldSpecificHeat * (coldTempOut - coldTempIn) / 1000
                                    frostDewPoint = CDbl(Tsat(frostVapourPressure))
                                    frostMoisture = CDbl(SaturationPressure(frostDewPoint) / (totalPressure - SaturationPressure(frostDewPoint)) * 0.622)
                                    sensibleHeat = hotMassFlow * hotSpecificHeat * (hotTempIn - frostDewPoint) / 1000
                                    latentHeat = coldHeat - sensibleHeat
                                    hotEnthalpyCorrected = CDbl(Entalpi(frostDewPoint, frostMoisture) - latentHeat / hotMassFlow)
                                    tempCoeffA0 = -5.7396715
                                    tempCoeffA1 = 0.63816295
                                    tempCoeffA2 = -0.0040155004
                                    tempCoeffA3 = 1.4229817E-05
                                    tempCoeffA4 = -1.9586542E-08
                                    ' A quartic in the corrected enthalpy gives the hot outlet
                                    ' temperature. The humidity ratio is then recovered by
                                    ' inverting h = 1.005·t + ω·(2500 + 1.86·t).
                                    hotTempOut = tempCoeffA0 + tempCoeffA1 * hotEnthalpyCorrected + tempCoeffA2 * hotEnthalpyCorrected ^ 2 + tempCoeffA3 * hotEnthalpyCorrected ^ 3 + tempCoeffA4 * hotEnthalpyCorrected ^ 4
                                    hotEfficiency = (hotTempIn - hotTempOut) / (hotTempIn - coldTempIn)
                                    hotHumidityRatioOut = (hotEnthalpyCorrected - 1.005 * hotTempOut) / (2500 + 1.86 * hotTempOut)
                                    condensateFlow = hotMassFlow * 3600 * (savedHotHumidityRatio - hotHumidityRatioOut)
                                    ' hotHumidity is still zero from the dry solve, so the inlet
                                    ' state is rebuilt from savedHotHumidity.
                                    hotVapourPressure = CDbl(0.01 * savedHotHumidity * SaturationPressure(hotTempIn))
                                    hotDewPoint = CDbl(Tsat(hotVapourPressure))
                                    hotHumidityRatio = CDbl(Omega(hotVapourPressure, totalPressure))
                                    hotEnthalpyRef = CDbl(Entalpi(hotTempIn, hotHumidityRatio))
                                Else
                                    Continue Do
                                End If
                            End If
                        End If
                        Exit Do
                    End If

                    ' And binds tighter than Or, so a correction starts when there is condensate
                    ' and the inlet humidity ratio exceeds 10.3 g/kg, and it always advances from
                    ' step 1. Any step beyond 2 falls to the Else and leaves the loop.
                    If condensateFlow <> 0 And hotHumidityRatio * 1000 > 10.3 Or frostStep = 1 Then
                        frostStep = frostStep + 1
                        ' Step 1 keeps the humid results and returns to the top of the loop, where
                        ' the hot humidity is zeroed for the dry solve.
                        If frostStep = 1 Then
                            savedHotEfficiency = hotEfficiency
                            savedColdEfficiency = coldEfficiency
                            savedHotTempOut = hotTempOut
                            savedColdTempOut = coldTempOut
                            savedDewPoint = hotDewPoint
                            savedHotHumidityRatio = hotHumidityRatio
                            savedColdHeat = coldHeat
                            savedCondensateFlow = condensateFlow
                            frostVapourPressure = CDbl(hotHumidity * SaturationPressure(hotTempIn) / 100)
                            frostMoisture = frostVapourPressure / (totalPressure - frostVapourPressure) * 0.622
                        ElseIf frostStep = 2 Then
                            ' The efficiency reduction is in percentage points of the dry cold
                            ' efficiency. At 0.70 it is 38.6377 - 15.9613 - 17.1761 ≈ 5.50. Above
                            ' 0.775 it is fixed at 7, close to the curve's 6.96 at that point.
                            reductionA = 38.637676
                            reductionB = -0.22801807
                            reductionC = -84162.756
                            humidityFactorA = -4.2916667
                            humidityFactorB = 0.41666667
                            If coldEfficiency > 0.775 Then
                                efficiencyReduction = 7
                            Else
                                efficiencyReduction = reductionA + reductionB * (coldEfficiency * 100) + reductionC / (coldEfficiency * 100) ^ 2
                            End If
                            ' The humidity weight is linear in g/kg: about 0 at 10.3, the entry
                            ' threshold above, and 1 at 12.7. It is held at 1 above 12.7, and 11
                            ' g/kg gives 0.292.
                            If savedHotHumidityRatio > 0.0127 Then
                                humidityFactor = 1
                            Else
                                humidityFactor = humidityFactorA + humidityFactorB * (savedHotHumidityRatio * 1000)
                            End If
                            ' Example: a saved humid efficiency of 0.75, reduction 5.50 and weight
                            ' 0.292 give 0.75 - 0.016 = 0.734, floored at the dry efficiency. It
                            ' is applied when below the saved value or when the dry efficiency
                            ' exceeds 0.58. Otherwise the humid case is re-solved with the
                            ' restored humidity.
                            correctedEfficiency = savedColdEfficiency - efficiencyReduction * humidityFactor / 100
                            If correctedEfficiency < coldEfficiency Then correctedEfficiency = coldEfficiency
                            If correctedEfficiency < savedColdEfficiency Or coldEfficiency > 0.58 Then
                                coldEfficiency = correctedEfficiency
                                ' The cold outlet, cold heat and hot-side state are derived
                                ' exactly as in the Size 850 path, then the frost loop ends.
                                coldTempOut = correctedEfficiency * (hotTempIn - coldTempIn) + coldTempIn
                                coldHeat = coldMassFlow * coldSpecificHeat * (coldTempOut - coldTempIn) / 1000
                                frostDewPoint = CDbl(Tsat(frostVapourPressure))
                                frostMoisture = CDbl(SaturationPressure(frostDewPoint) / (totalPressure - SaturationPressure(frostDewPoint)) * 0.622)
                                sensibleHeat = hotMassFlow * hotSpecificHeat * (hotTempIn - frostDewPoint) / 1000
                                latentHeat = coldHeat - sensibleHeat
                                hotEnthalpyCorrected = CDbl(Entalpi(frostDewPoint, frostMoisture) - latentHeat / hotMassFlow)
                                tempCoeffB0 = -5.7396715
                                tempCoeffB1 = 0.63816295
                                tempCoeffB2 = -0.0040155004
                                tempCoeffB3 = 1.4229817E-05
                                tempCoeffB4 = -1.9586542E-08
                                hotTempOut = tempCoeffB0 + tempCoeffB1 * hotEnthalpyCorrected + tempCoeffB2 * hotEnthalpyCorrected ^ 2 + tempCoeffB3 * hotEnthalpyCorrected ^ 3 + tempCoeffB4 * hotEnthalpyCorrected ^ 4
                                hotEfficiency = (hotTempIn - hotTempOut) / (hotTempIn - coldTempIn)
                                hotHumidityRatioOut = (hotEnthalpyCorrected - 1.005 * hotTempOut) / (2500 + 1.86 * hotTempOut)
                                condensateFlow = hotMassFlow * 3600 * (savedHotHumidityRatio - hotHumidityRatioOut)
                                hotVapourPressure = CDbl(0.01 * savedHotHumidity * SaturationPressure(hotTempIn))
                                hotDewPoint = CDbl(Tsat(hotVapourPressure))
                                hotHumidityRatio = CDbl(Omega(hotVapourPressure, totalPressure))
                                hotEnthalpyRef = CDbl(Entalpi(hotTempIn, hotHumidityRatio))
                                Exit Do
                            End If
                        Else
                            Exit Do
                        End If
                    Else
                        Exit Do
                    End If
                Loop

                hotTempChange = previousHotTempOut - hotTempOut
                coldTempChange = previousColdTempOut - coldTempOut
                ' At frostStep 2 the cold outlet is kept as set by the frost path. In every other
                ' case it is averaged with the previous iterate.
                If frostStep = 2 Then
                    coldTempOut = coldTempOut
                Else
                    coldTempOut = 0.5 * (previousColdTempOut + coldTempOut)
                End If

                ' With the outlet temperatures settled, the balances are recomputed. heatBalance
                ' now holds the percentage imbalance itself, not 100 minus it.
                outletSatPressure = CDbl(SaturationPressure(hotTempOut))
                If outletSatPressure < hotVapourPressure Then
                    outletVapourPressure = outletSatPressure
                Else
                    outletVapourPressure = hotVapourPressure
                End If
                hotHumidityRatioOut = CDbl(Omega(outletVapourPressure, totalPressure))
                hotEnthalpyOut = CDbl(Entalpi(hotTempOut, hotHumidityRatioOut))
                coldEnthalpyOut = CDbl(Entalpi(coldTempOut, coldHumidityRatio))
                hotEnthalpyDrop = hotEnthalpyRef - hotEnthalpyOut
                coldEnthalpyRise = coldEnthalpyOut - coldEnthalpyRef
                coldHeat = coldMassFlow * coldEnthalpyRise
                hotHeat = hotMassFlow * hotEnthalpyDrop
                hotSensibleHeat = hotMassFlow * hotSpecificHeat * condFactor * (hotTempIn - hotTempOut) / 1000
                coldSensibleHeat = coldMassFlow * coldSpecificHeat * (coldTempOut - coldTempIn) / 1000
                ' condensateFlow is recomputed here per hour, as inside the solve, replacing any
                ' frost path value, and this is what VOUT(31) receives.
                condensateFlow = hotMassFlow * 3600 * (hotHumidityRatio - hotHumidityRatioOut)
                condensateHeat = condensateFlow * 4190 * wallTemp / 3600 / 1000
                heatBalance = Abs(hotHeat + condensateHeat - coldHeat) / coldHeat * 100
                sensibleBalance = Abs(hotSensibleHeat + condensateHeat - coldSensibleHeat) / coldHeat * 100
                ' The pressure drop uses the hot velocity without the condensation factor applied
                ' in the loop.
                hotVelocity /= condFactor

                ' Pdrop gives each side's drop from Reynolds number, density, velocity, geometry,
                ' plate angle and turbulator data. The hot call passes both gaps, and the cold
                ' call passes the cold gap twice.
                Pdrop(passes, hotReynolds, hotDensity, hotVelocity, hotHydraulicDiameter, hotViscosity, Exhaustchannel, coldGap, wallThickness, hotFlowLength, plateAngle, pitch, roughness, turbulatorType, textLines, stageType, hotPressureDrop)
                hotPressureDropBase = hotPressureDrop
                Pdrop(passes, coldReynolds, coldDensity, coldVelocity, coldHydraulicDiameter, coldViscosity, coldGap, coldGap, wallThickness, coldFlowLength, plateAngle, pitch, roughness, turbulatorType, textLines, stageType, coldPressureDrop)
                coldPressureDropBase = coldPressureDrop

                ' For Size 850 with 2 mm gaps, 2 is added to both drops when either drop exceeds
                ' 80 and either is below 210.
                If Size = 850 And Exhaustchannel = 0.002 Then
                    If (hotPressureDrop > 80 Or coldPressureDrop > 80) And (hotPressureDrop < 210 Or coldPressureDrop < 210) Then
                        hotPressureDrop += 2
                        coldPressureDrop += 2
                    End If
                End If

                hotPressureDrop = (0 + 0 * passes) * hotDensity * hotVelocity ^ 2 / 2 + hotPressureDrop
                coldPressureDrop = (0 + 0 * passes) * coldDensity * coldVelocity ^ 2 / 2 + coldPressureDrop

                ' Fouling raises the pressure drop by 46f² - 0.2f percent, with f = level ÷ 100.
                ' Level 10 gives 0.44 % (factor 1.0044), and level 50 gives 11.4 % (1.114).
                If fouling > 0 Then
                    foulingFraction = fouling / 100
                    foulingIncrease = 46 * foulingFraction ^ 2 - 0.2 * foulingFraction
                    foulingFactor = 1 + foulingIncrease / 100
                Else
                    foulingFactor = 1
                End If
                hotPressureDrop *= foulingFactor
                coldPressureDrop *= foulingFactor

                requiredBypassWidth = 0
                ' Standard-density drops scale by density ÷ 1.2, and they feed VOUT(43) and
                ' VOUT(44).
                hotPressureDropStd = hotPressureDrop * (hotDensity / 1.2)
                coldPressureDropStd = coldPressureDrop * (coldDensity / 1.2)
                requiredBypassWidth = 0
                ' PdropBypass sizes the bypass for the cold flow per second at the cold-side drop
                ' and inlet density.
                If Not bypassFixed Then
                    PdropBypass(coldFlow / 3600, coldPressureDrop, coldDensityIn, hotFlowLength, requiredBypassWidth, bypassCode)
                End If

                ' Only the listed codes, all ending in 1, enable bypass sizing. A new width is
                ' tried only when it differs from the current one by more than 4 % of the pack
                ' width in millimetres, which is 95.2 mm for a 2.38 m pack.
                If (bypassCode = 1 Or bypassCode = 11 Or bypassCode = 101 Or bypassCode = 111 Or bypassCode = 1001 Or bypassCode = 1011 Or bypassCode = 1101 Or bypassCode = 1111) And Not bypassFixed Then
                    If Abs(bypassWidth - requiredBypassWidth) / (packWidth * 1000) > 0.04 Then
                        ' Codes 11, 111, 1011 and 1111 use the required width directly, with a
                        ' floor of 100. The others add 20, with a floor of 120. Reaching the floor
                        ' fixes the width, and an exact repeat of the previous width ends the loop
                        ' so it cannot cycle.
                        If bypassCode = 11 Or bypassCode = 111 Or bypassCode = 1011 Or bypassCode = 1111 Then
                            bypassWidth = requiredBypassWidth
                            If previousBypassWidth = bypassWidth Then Exit Do
                            previousBypassWidth = bypassWidth
                            If bypassWidth <= 100 Then
                                bypassWidth = 100
                                bypassFixed = True
                            End If
                        Else
                            bypassWidth = requiredBypassWidth + 20
                            If previousBypassWidth = bypassWidth Then Exit Do
                            previousBypassWidth = bypassWidth
                            If bypassWidth <= 120 Then
                                bypassWidth = 120
                                bypassFixed = True
                            End If
                        End If
                    Else
                        Exit Do
                    End If
                Else
                    Exit Do
                End If
            Loop
            requiredBypassWidth = bypassWidth

            ' Each size range has a minimum drop: 120 at Size 1200 and above, 80 between 500 and
            ' 1200, and 50 at 500. Either side below it sets 1102. The results are still written.
            If Size >= 1200 Then
                If hotPressureDrop < 120 Or coldPressureDrop < 120 Then errorCode = 1102
            End If
            If Size > 500 And Size < 1200 Then
                If hotPressureDrop < 80 Or coldPressureDrop < 80 Then errorCode = 1102
            End If
            If Size <= 500 Then
                If hotPressureDrop < 50 Or coldPressureDrop < 50 Then errorCode = 1102
            End If

            ' When VIN(14) is 1, the static pressures VIN(2) and VIN(6) are compared. The side at
            ' lower pressure has its drop raised by the Diffpressure fraction, and the other
            ' side's drop is lowered by it, using the gap in millimetres. The standard-density
            ' values are then refreshed.
            If VIN(14) = 1 Then
                If VIN(2) < VIN(6) Then
                    hotPressureDrop = (1 + Diffpressure(Abs(VIN(6) - VIN(2)), Exhaustchannel * 1000)) * hotPressureDrop
                    coldPressureDrop = (1 - Diffpressure(Abs(VIN(6) - VIN(2)), Exhaustchannel * 1000)) * coldPressureDrop
                    hotPressureDropStd = hotPressureDrop * (hotDensity / 1.2)
                    coldPressureDropStd = coldPressureDrop * (coldDensity / 1.2)
                Else
                    hotPressureDrop = (1 - Diffpressure(Abs(VIN(2) - VIN(6)), Exhaustchannel * 1000)) * hotPressureDrop
                    coldPressureDrop = (1 + Diffpressure(Abs(VIN(2) - VIN(6)), Exhaustchannel * 1000)) * coldPressureDrop
                    hotPressureDropStd = hotPressureDrop * (hotDensity / 1.2)
                    coldPressureDropStd = coldPressureDrop * (coldDensity / 1.2)
                End If
            End If

            ' The real-condition pass fills the main outputs. VOUT(39) and VOUT(40) are flow ÷
            ' 3600 over Size ÷ 1000 × pack width, so 10000 with Size 1200 and a 2.38 m pack gives
            ' about 0.973.
            If Iteration = False Then
                VOUT(39) = hotFlow / (CDbl(Mid(_instanceName, 2)) / 1000 * packWidth * 3600)
                VOUT(40) = coldFlow / (CDbl(Mid(_instanceName, 2)) / 1000 * packWidth * 3600)
                ' The dry pass overwrites hotFlow and hotTempIn, so the real values are kept here
                ' for the energy class.
                savedHotFlow = hotFlow
                savedHotTemp = hotTempIn
                hotFlow = CDbl(1 / 0.986923267 * (hotFlow / 3600) * AirDensity(totalPressure, 0, hotTempIn))
                coldFlow = CDbl(1 / 0.986923267 * (coldFlow / 3600) * AirDensity(totalPressure, 0, coldTempIn))
                ' Outlet humidity ratios come from the outlet vapour pressures. The cold side
                ' keeps its inlet vapour pressure because it gains no moisture here.
                hotOutletOmega = CDbl(Omega(outletVapourPressure / SaturationPressure(hotTempOut) * SaturationPressure(hotTempOut), totalPressure))
                coldOutletOmega = CDbl(Omega(coldVapourPressure / SaturationPressure(coldTempOut) * SaturationPressure(coldTempOut), totalPressure))
                ' Inputs 1 to 19 are echoed unchanged. Each outlet pressure is the inlet pressure
                ' plus that side's drop.
                For index = 1 To 19
                    VOUT(index) = VIN(index)
                Next
                VOUT(21) = hotFlow
                VOUT(22) = VIN(2) + hotPressureDrop
                VOUT(23) = hotTempOut
                VOUT(24) = hotOutletOmega
                VOUT(25) = coldFlow
                VOUT(26) = VIN(6) + coldPressureDrop
                VOUT(27) = coldTempOut
                VOUT(28) = coldOutletOmega
                VOUT(29) = coldHeat * 1000
                VOUT(31) = condensateFlow
                VOUT(32) = hotEfficiency
                VOUT(33) = coldEfficiency
                VOUT(34) = Round(hotDewPoint, 2)
                VOUT(35) = bypassWidth / 1000
                VOUT(37) = hotFaceVelocity
                VOUT(38) = coldFaceVelocity
                VOUT(43) = VIN(2) + hotPressureDropStd
                VOUT(44) = VIN(6) + coldPressureDropStd
            Else
                ' The dry pass records its efficiencies. The energy class is computed only when
                ' the first pass wrote matching flows to three decimals. It uses the first pass's
                ' real flow and temperature with this pass's efficiency, drops and heat.
                VOUT(41) = hotEfficiency
                VOUT(42) = coldEfficiency
                If FormatNumber(VOUT(21), 3) = FormatNumber(VOUT(25), 3) Then
                    VOUT(45) = CDbl(EnergyEfficiencyClass(savedHotFlow, savedHotTemp, hotEfficiency, coldPressureDrop, hotPressureDrop, coldHeat, VIN(13)))
                End If
            End If

            ' And binds tighter than Or. After the first pass the loop continues when there was
            ' condensate or the flows were balanced; after a dry pass it continues only while
            ' condensateFlow is nonzero.
            If Not (condensateFlow <> 0 Or FormatNumber(VOUT(21), 3) = FormatNumber(VOUT(25), 3) And Not Iteration) Then Exit Do
            Iteration = True
        Loop

        ' Reached only without an early exit, and it writes 0 unless a pass set 1102.
        VOUT(0) = errorCode

    End Sub

End Class
