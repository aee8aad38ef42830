Option Strict Off
Option Explicit On

Imports System.Math

Partial Public Class HeatExchangerCalculator
  'Calculation of plate heat exchanger
  Public Sub Plate(ByVal VIN() As Double, ByVal Size As Double, ByVal Exhaustchannel As Double, ByVal VOUT() As Double)
    ' Validates Size and Exhaustchannel, then runs an outer loop of up to two passes: the first
    ' uses the caller's humidity, and a second "dry" pass at fixed 25 °C and 5 °C inlets follows
    ' when the first showed condensate or balanced flows. Inside each pass, a bypass loop
    ' rebuilds the channel geometry whenever the bypass width changes. Within that, a
    ' condensation loop may rerun the thermal solution with zero exhaust humidity to correct
    ' efficiencies, and the innermost loop iterates outlet temperatures until they settle.
    ' Pressure drops, minimum-drop checks and an optional pressure-difference correction follow,
    ' and results go to VOUT by fixed index with the error code in VOUT(0). All state lives in
    ' locals shared across these nested loops, so values left by one pass, such as
    ' flowExhaustVolume, feed the next.
    Dim errorCode As Integer, systemType As Integer, hmultiMode As Integer, stagType As Integer, modules As Integer
    Dim passes As Integer, unevenness As Integer, channelPairs As Integer, condensationStep As Integer
    Dim iteration As Integer, stepIndex As Integer, crossflowStatus As Integer, index As Integer
    Dim dryRun As Boolean, bypassLimited As Boolean, useCondensation As Boolean
    Dim methodCode As String
    ' messages is only handed to HTUBE and Pdrop; this method never reads it.
    Dim messages(150) As String
    Dim uValue As Single, capacityExhaust As Single, capacitySupply As Single
    Dim wallConductivity As Double, beta As Double, wallThickness As Double, plateLength As Double, plateWidth As Double
    Dim supplyChannel As Double, supplyWidth As Double, exhaustWidth As Double, roughness As Double, pitch As Double
    Dim frameThickness As Double, flowExhaust As Double, tempExhaustIn As Double, humidityExhaustIn As Double
    Dim flowSupply As Double, tempSupplyIn As Double, humiditySupplyIn As Double, stackLength As Double
    Dim bypassCode As Double, sections As Double, totalPressure As Double, finThickness As Double
    Dim bypassWidth As Double, previousBypassWidth As Double, availableLength As Double
    Dim edgeMode As Double, edgeWidth As Double, edgeLength As Double, areaExhaust As Double, areaSupply As Double
    Dim blockage As Double, finLengthExhaust As Double, finLengthSupply As Double
    Dim hydDiameterExhaust As Double, hydDiameterSupply As Double, openExhaust As Double, openSupply As Double
    Dim freeAreaExhaust As Double, freeAreaSupply As Double, savedHumidity As Double
    Dim vaporPressureExhaust As Double, dewPointExhaust As Double, vaporPressureSupply As Double
    Dim moistureExhaustIn As Double, moistureSupplyIn As Double
    Dim enthalpyExhaustIn As Double, enthalpyExhaust As Double, enthalpySupplyIn As Double
    Dim velocityExhaust As Double, velocitySupply As Double, densityExhaustIn As Double, densitySupplyIn As Double
    Dim transferArea As Double, massFlowExhaust As Double, massFlowSupply As Double
    Dim condFactor As Double, newCondFactor As Double, previousTempSupplyOut As Double, tempSupplyOut As Double
    Dim tempExhaustOut As Double, balanceError As Double, meanTempExhaust As Double, meanTempSupply As Double
    Dim specHeatExhaust As Double, conductivityExhaust As Double, viscosityExhaust As Double
    Dim specHeatSupply As Double, conductivitySupply As Double, viscositySupply As Double
    Dim velocityExhaustMean As Double, velocitySupplyMean As Double, densityExhaustMean As Double, densitySupplyMean As Double
    Dim reynoldsExhaust As Double, reynoldsSupply As Double, prandtlExhaust As Double, prandtlSupply As Double
    Dim nusseltExhaust As Double, nusseltSupply As Double, alphaExhaust As Double, alphaSupply As Double
    Dim alphaFinExhaust As Double, alphaFinSupply As Double, ntuExhaust As Double, ntuSupply As Double
    Dim effExhaust As Double, effSupply As Double
    Dim reduce1 As Double, reduce2 As Double, reduce3 As Double, reduce4 As Double, reduce5 As Double
    Dim effReduction As Double, capacityRatio As Double, unevenFactor As Double
    Dim effHot As Double, effCold As Double, tempWall As Double, tempMoisture As Double
    Dim satPressureOut As Double, vaporPressureOut As Double, moistureExhaustOut As Double
    Dim enthalpyExhaustOut As Double, enthalpySupplyOut As Double, enthalpyDropExhaust As Double, enthalpyRiseSupply As Double
    Dim supplyHeat As Double, exhaustHeat As Double, condensate As Double, condensateHeat As Double
    Dim startEffCold As Double, startMoisture As Double, vaporPressureStart As Double, moistureDewPoint As Double
    Dim satPressureSupply As Double, moistureSaturatedSupply As Double, moistureDifference As Double
    Dim fitA As Double, fitB As Double, newEffCold As Double, dewPoint As Double
    Dim sensibleHeat As Double, latentHeat As Double, enthalpyCorrected As Double
    Dim outCoef1 As Double, outCoef2 As Double, outCoef3 As Double, outCoef4 As Double, outCoef5 As Double
    Dim outCoefB1 As Double, outCoefB2 As Double, outCoefB3 As Double, outCoefB4 As Double, outCoefB5 As Double
    Dim dropCoef1 As Double, dropCoef2 As Double, dropCoef3 As Double, dropCoef4 As Double, dropCoef5 As Double
    Dim effDrop As Double, moistureCorrection As Double
    Dim pressureDropExhaust As Double, pressureDropSupply As Double
    Dim unevenFraction As Double, pressureIncrease As Double, pressureFactor As Double, bypassResult As Double
    Dim pressureDropExhaustNorm As Double, pressureDropSupplyNorm As Double
    Dim flowExhaustVolume As Double, tempExhaustSaved As Double
    Dim moistureExhaustOutFinal As Double, moistureSupplyOutFinal As Double

    ' Any size outside this list returns 1100 in VOUT(0) and leaves the rest of VOUT untouched.
    If Size <> 500 And Size <> 600 And Size <> 750 And Size <> 850 And Size <> 1000 And Size <> 1200 And Size <> 1500 And Size <> 1700 And Size <> 2000 And Size <> 2250 And Size <> 2550 And Size <> 3000 Then errorCode = 1100 : GoTo Jump
    ' Exhaustchannel arrives in the unit that is later multiplied by 0.001; a spacing outside
    ' the six listed values returns 1101.
    If Exhaustchannel <> 2 And Exhaustchannel <> 2.5 And Exhaustchannel <> 3 And Exhaustchannel <> 4 And Exhaustchannel <> 5 And Exhaustchannel <> 6 Then errorCode = 1101 : GoTo Jump

    ' dryRun False marks the pass that uses the caller's humidity; the outer loop may repeat
    ' once with dryRun True.
    dryRun = False

    Do
      ' With systemType fixed at 5, the branches further down resolve to stagType 0 and
      ' finThickness of twice the wall thickness.
      systemType = 5
      hmultiMode = 1
      wallConductivity = 180
      methodCode = "E"
      ' beta and wallThickness are reset on every pass because they are converted in place
      ' further down; without the reset, the dry pass would convert them a second time.
      beta = 20
      wallThickness = 0.13

      ' Example: Size 1200 gives modules 2, so plateLength = (1200 - 20)/1000 = 1.18, and the
      ' plate is square.
      If Size <= 1000 Then modules = 1
      If Size > 1000 And Size <= 2000 Then modules = 2
      If Size > 2000 And Size <= 3000 Then modules = 3

      plateLength = (Size - modules * 10) / 1000
      plateWidth = plateLength
      supplyChannel = Exhaustchannel
      supplyWidth = 40
      exhaustWidth = 40
      roughness = 0.0005
      pitch = 2.75
      frameThickness = 20
      flowExhaust = VIN(1)
      tempExhaustIn = VIN(3)
      If dryRun = False Then
        humidityExhaustIn = VIN(4)
      Else
        humidityExhaustIn = 0
        ' Exhaustchannel is a ByVal parameter that the first pass already multiplied by 0.001;
        ' multiplying by 1000 undoes that, so the shared scaling step below gives the same value
        ' again.
        Exhaustchannel = Exhaustchannel * 1000
        tempExhaustIn = 25
      End If

      flowSupply = VIN(5)
      tempSupplyIn = VIN(7)
      If dryRun = False Then
        humiditySupplyIn = VIN(8)
      Else
        humiditySupplyIn = 0
        ' supplyChannel was copied from the already scaled Exhaustchannel, so it is brought back
        ' the same way before it is rescaled.
        supplyChannel = supplyChannel * 1000
        tempSupplyIn = 5
      End If

      ' VIN(9) is multiplied by 1000 so that stackLength shares a unit with the 1000 and 1200
      ' section divisors and the bypass widths.
      stackLength = VIN(9) * 1000
      passes = VIN(10)
      bypassCode = VIN(11)
      sections = 1
      totalPressure = VIN(13)

      unevenness = VIN(15)

      ' The size is kept as text here and parsed back when face velocities are computed.
      _instanceName = "H" & Size

      ' Each flow is multiplied by a constant and by 3600, then divided by inlet density, giving
      ' the hourly figure that the velocity formulas later divide by 3600.
      flowExhaust = (0.986923267 * flowExhaust * 3600) / AirDensity(totalPressure, 0, tempExhaustIn)
      flowSupply = (0.986923267 * flowSupply * 3600) / AirDensity(totalPressure, 0, tempSupplyIn)
      ' Humidity inputs are rewritten as relative humidity in percent: WaterPressure over
      ' SaturationPressure at the inlet temperature, times 100.
      humidityExhaustIn = (WaterPressure(humidityExhaustIn, totalPressure) / SaturationPressure(tempExhaustIn)) * 100
      humiditySupplyIn = (WaterPressure(humiditySupplyIn, totalPressure) / SaturationPressure(tempSupplyIn)) * 100
      Exhaustchannel = 0.001 * Exhaustchannel
      supplyChannel = 0.001 * supplyChannel
      wallThickness = 0.001 * wallThickness
      exhaustWidth = 0.001 * exhaustWidth
      supplyWidth = 0.001 * supplyWidth

      ' Converts beta from degrees to radians, so 20 becomes about 0.349.
      beta = (beta / 180) * 3.14159

      If systemType = 1 Then stagType = 0
      If systemType = 2 Then stagType = 1 : hmultiMode = 1
      If systemType = 3 Then stagType = 2 : hmultiMode = 1
      If systemType = 4 Then stagType = 0
      If systemType = 5 Then stagType = 0

      If systemType = 1 Then finThickness = 2 * wallThickness Else finThickness = wallThickness
      If systemType = 5 Then finThickness = 2 * wallThickness
      ' The bypass width starts at zero, so the first geometry pass uses the full stack length.
      bypassWidth = 0
      previousBypassWidth = 0
      bypassLimited = False

      ' Repeats the geometry and thermal solution while the bypass width keeps changing. A wider
      ' bypass shortens the channel stack, which changes the supply pressure drop and therefore
      ' the next bypass result.
      Do
        If Size = 500 Then
          ' Example: stackLength 1500 with Size 1200 gives Ceiling(1500/1200) = 2 sections.
          sections = Ceiling(stackLength / 1000)
        Else
          sections = Ceiling(stackLength / 1200)
        End If

        ' Codes with a 1 in the tens digit double the section count, and with it the frame
        ' allowance, so 2 sections become 4.
        If bypassCode = 11 Or bypassCode = 111 Or bypassCode = 1011 Or bypassCode = 1111 Then sections = 2 * sections
        ' Example continued, with a 3 mm channel: 1.5 - 2*4*20*0.001 - 0 = 1.34 of usable stack
        ' length.
        availableLength = stackLength / 1000 - 2 * sections * frameThickness * 0.001 - bypassWidth / 1000
        supplyChannel = Exhaustchannel
        ' Int drops the remainder, so leftover length holds no channel. Example: 1.34/(0.003 +
        ' 0.003 + 0.00026) = 214.06, which gives 214 pairs.
        channelPairs = Int(availableLength / (Exhaustchannel + supplyChannel + 2 * wallThickness))
        supplyChannel = Exhaustchannel
        edgeWidth = 0
        edgeLength = 0
        edgeMode = 1
        ' Later conditions overwrite earlier ones, so the smallest matching threshold wins; a
        ' 1.18 plate ends with edgeWidth 0.035 and edgeLength 0.05.
        If edgeMode = 1 Then
          If plateWidth < 3 Then edgeWidth = 0.05 : edgeLength = 0.075
          If plateWidth < 2 Then edgeWidth = 0.035 : edgeLength = 0.05
          If plateWidth < 1 Then edgeWidth = 0.017 : edgeLength = 0.025
          If plateWidth < 0.85 Then edgeWidth = 0.017 : edgeLength = 0.025
          If plateWidth < 0.45 Then edgeWidth = 0.01 : edgeLength = 0.017
        End If
        ' Example: 214 * (1.18 - 0.05) * 0.003 gives about 0.725 as the face area of each
        ' stream.
        areaExhaust = channelPairs * (plateLength - edgeLength) * Exhaustchannel
        areaSupply = channelPairs * (plateWidth - edgeLength) * supplyChannel

        ' blockage removes a fixed 10 percent of each face area to give the free area used for
        ' mass flow.
        blockage = 0.1
        finLengthExhaust = 0
        finLengthSupply = 0
        ' Fin lengths are zero on entry; Hyddiameter returns each hydraulic diameter through its
        ' last argument.
        Hyddiameter(1, Exhaustchannel, exhaustWidth, finLengthExhaust, hydDiameterExhaust)
        Hyddiameter(1, supplyChannel, supplyWidth, finLengthSupply, hydDiameterSupply)

        openExhaust = 1 - blockage
        openSupply = 1 - blockage
        freeAreaExhaust = areaExhaust * openExhaust
        freeAreaSupply = areaSupply * openSupply

        ' Step 0 is the normal humid solution; steps 1 and 2 run only when a condensation
        ' correction applies.
        condensationStep = 0
        Do
          ' In step 1, the exhaust humidity is saved and zeroed so this pass solves the same
          ' exchanger with dry exhaust air; step 2 restores it.
          If condensationStep = 1 Then savedHumidity = humidityExhaustIn : humidityExhaustIn = 0
          If condensationStep = 2 Then humidityExhaustIn = savedHumidity
          vaporPressureExhaust = 0.01 * humidityExhaustIn * SaturationPressure(tempExhaustIn)
          dewPointExhaust = Tsat(vaporPressureExhaust)
          vaporPressureSupply = 0.01 * humiditySupplyIn * SaturationPressure(tempSupplyIn)
          moistureExhaustIn = Omega(vaporPressureExhaust, totalPressure)
          moistureSupplyIn = Omega(vaporPressureSupply, totalPressure)
          enthalpyExhaustIn = Entalpi(tempExhaustIn, moistureExhaustIn)
          ' enthalpyExhaust is kept apart from enthalpyExhaustIn because the condensation
          ' correction later rebuilds it from the saved humidity for the final balance.
          enthalpyExhaust = Entalpi(tempExhaustIn, moistureExhaustIn)
          enthalpySupplyIn = Entalpi(tempSupplyIn, moistureSupplyIn)
          velocityExhaust = flowExhaust / (3600 * areaExhaust * openExhaust)
          velocitySupply = flowSupply / (3600 * areaSupply * openExhaust)

          densityExhaustIn = AirDensity(totalPressure, 0, tempExhaustIn)
          densitySupplyIn = AirDensity(totalPressure, 0, tempSupplyIn)

          ' Example: 2 * 214 * (1.18 - 0.035)^2 gives about 561 of transfer area, counting both
          ' faces of each pair.
          transferArea = 2 * channelPairs * (plateWidth - edgeWidth) * (plateLength - edgeWidth) * 1

          massFlowExhaust = densityExhaustIn * velocityExhaust * freeAreaExhaust
          massFlowSupply = densitySupplyIn * velocitySupply * freeAreaSupply

          condFactor = 1
          newCondFactor = 0
          previousTempSupplyOut = 0
          ' Seeding the supply outlet at 200 stops the first convergence test from passing on
          ' two equal starting values.
          tempSupplyOut = 200
          tempExhaustOut = tempExhaustIn
          iteration = 0
          balanceError = 0

          ' Because And binds tighter than Or, the loop ends after at least five iterations once
          ' the supply outlet changes by less than 0.001, the balance measure lies between 99
          ' and 101, or 400 iterations are reached.
          Do Until (Abs(previousTempSupplyOut - tempSupplyOut) < 0.001 Or balanceError > 99 And balanceError < 101 Or iteration = 400) And iteration > 4
            iteration = iteration + 1
            previousTempSupplyOut = tempSupplyOut
            useCondensation = True
            ' condFactor is updated only once the exhaust outlet falls below the inlet dew
            ' point, and it moves just 1 percent of the way toward each new value per iteration.
            If tempExhaustOut < dewPointExhaust And useCondensation = True Then
              condensationfactor(tempExhaustIn, tempSupplyIn, enthalpyExhaustIn, tempExhaustOut, moistureExhaustIn, dewPointExhaust, tempMoisture, totalPressure, newCondFactor)
              condFactor = 0.99 * condFactor + 0.01 * newCondFactor
            End If
            ' Properties are taken at the mean of each stream's inlet and current outlet
            ' temperature, so they shift as the outlets converge.
            meanTempExhaust = (tempExhaustOut + tempExhaustIn) / 2

            meanTempSupply = (tempSupplyOut + tempSupplyIn) / 2
            AirFysData(meanTempExhaust, specHeatExhaust, conductivityExhaust, viscosityExhaust)
            AirFysData(meanTempSupply, specHeatSupply, conductivitySupply, viscositySupply)

            ' Velocities are scaled from inlet to mean temperature by the ratio of absolute
            ' temperatures; the exhaust side also carries condFactor, which is removed again
            ' before the pressure drop.
            velocityExhaustMean = velocityExhaust * (meanTempExhaust + 273.15) / (tempExhaustIn + 273.15) * condFactor
            velocitySupplyMean = velocitySupply * (meanTempSupply + 273.15) / (tempSupplyIn + 273.15)
            densityExhaustMean = AirDensity(totalPressure, 0, meanTempExhaust)
            densitySupplyMean = AirDensity(totalPressure, 0, meanTempSupply)
            reynoldsExhaust = Reynoldsnumber(velocityExhaustMean, hydDiameterExhaust, densityExhaustMean, viscosityExhaust)
            reynoldsSupply = Reynoldsnumber(velocitySupplyMean, hydDiameterExhaust, densitySupplyMean, viscositySupply)
            prandtlExhaust = Prandtlnumber(specHeatExhaust, viscosityExhaust, conductivityExhaust)
            prandtlSupply = Prandtlnumber(specHeatSupply, viscositySupply, conductivitySupply)
            HTUBE(reynoldsExhaust, prandtlExhaust, hydDiameterExhaust, plateWidth, roughness, pitch, methodCode, messages, nusseltExhaust, Exhaustchannel)
            HTUBE(reynoldsSupply, prandtlSupply, hydDiameterSupply, plateLength, roughness, pitch, methodCode, messages, nusseltSupply, Exhaustchannel)

            alphaExhaust = conductivityExhaust * nusseltExhaust / hydDiameterExhaust
            alphaSupply = conductivitySupply * nusseltSupply / hydDiameterSupply

            ' hmultiMode is 1, so the last case runs and both sides get fin-corrected
            ' coefficients on each of the two passes.
            For stepIndex = 1 To 2
              Select Case hmultiMode
                Case Is < 0
                  Hmultifactor(alphaExhaust, finThickness, finLengthExhaust, exhaustWidth, alphaFinExhaust, wallConductivity)
                Case 0
                  Hmultifactor(alphaSupply, finThickness, finLengthSupply, supplyWidth, alphaFinSupply, wallConductivity)
                Case Is > 0
                  Hmultifactor(alphaExhaust, finThickness, finLengthExhaust, exhaustWidth, alphaFinExhaust, wallConductivity)
                  Hmultifactor(alphaSupply, finThickness, finLengthSupply, supplyWidth, alphaFinSupply, wallConductivity)
              End Select

              ' The two film coefficients are combined in series to give the overall
              ' coefficient.
              uValue = alphaFinExhaust * alphaFinSupply / (alphaFinExhaust + alphaFinSupply)
              capacityExhaust = massFlowExhaust * specHeatExhaust * condFactor
              capacitySupply = massFlowSupply * specHeatSupply
              ntuExhaust = transferArea * uValue / (massFlowExhaust * specHeatExhaust)
              ntuSupply = transferArea * uValue / (massFlowSupply * specHeatSupply)
            Next
            ' The NTUs passed to Crossflow are recomputed here against capacityExhaust, which
            ' includes condFactor, unlike the values set inside the loop.
            uValue = alphaFinExhaust * alphaFinSupply / (alphaFinExhaust + alphaFinSupply)
            ntuExhaust = transferArea * uValue / capacityExhaust
            ntuSupply = transferArea * uValue / capacitySupply

            Crossflow(effExhaust, effSupply, ntuExhaust, ntuSupply, crossflowStatus)

            ' A Crossflow status of 200 abandons the whole calculation with code 1200.
            If crossflowStatus = 200 Then errorCode = 1200 : GoTo Jump
            reduce1 = 1.871398E-14
            reduce2 = 0.012670983
            reduce3 = -0.00328201
            reduce4 = 0.000045088167
            reduce5 = -0.0000008071
            effReduction = 0
            ' effReduction is a negated quartic in unevenness, in percent. Example: unevenness
            ' 10 gives -(0.1267 - 0.3282 + 0.0451 - 0.0081), about 0.164, so the smaller
            ' efficiency drops by 0.164 percent. The larger one drops by that percentage times
            ' its ratio to the reduced smaller one.
            If unevenness > 0 Then
              effReduction = -(reduce1 + reduce2 * unevenness + reduce3 * unevenness ^ 2 + reduce4 * unevenness ^ 3 + reduce5 * unevenness ^ 4)
              If effExhaust <= effSupply Then
                effExhaust = (1 - effReduction * 0.01) * effExhaust
                effSupply = effSupply * (1 - (effReduction * 0.01 * effSupply) / effExhaust)
              Else
                effSupply = (1 - effReduction * 0.01) * effSupply
                effExhaust = effExhaust * (1 - (effReduction * 0.01 * effExhaust) / effSupply)
              End If
            End If

            ' The ratio puts the capacity of the stream with the higher efficiency on top;
            ' within 0.001 of 1, it is set to exactly 1.
            If effExhaust > effSupply Then capacityRatio = capacityExhaust / capacitySupply Else capacityRatio = capacitySupply / capacityExhaust
            If Abs(capacityRatio - 1) < 0.001 Then capacityRatio = 1
            ' Crossflowmultitempeff returns outlet temperatures, both efficiencies, tempWall and
            ' tempMoisture through its arguments, and these feed the balance below and the next
            ' iteration.
            Crossflowmultitempeff(passes, effExhaust, effSupply, tempExhaustIn, tempSupplyIn, capacityRatio, unevenFactor, effHot, effCold, tempExhaustOut, tempSupplyOut, tempWall, tempMoisture)

            satPressureOut = SaturationPressure(tempExhaustOut)
            ' Outlet vapour pressure is capped at saturation at the exhaust outlet temperature;
            ' the lost moisture becomes condensate.
            If satPressureOut < vaporPressureExhaust Then vaporPressureOut = satPressureOut Else vaporPressureOut = vaporPressureExhaust
            moistureExhaustOut = Omega(vaporPressureOut, totalPressure)
            enthalpyExhaustOut = Entalpi(tempExhaustOut, moistureExhaustOut)
            ' Supply enthalpy uses the mean of the last two outlet temperatures, which damps the
            ' change between iterations.
            enthalpySupplyOut = Entalpi(0.5 * (previousTempSupplyOut + tempSupplyOut), moistureSupplyIn)
            enthalpyDropExhaust = enthalpyExhaust - enthalpyExhaustOut
            enthalpyRiseSupply = enthalpySupplyOut - enthalpySupplyIn
            supplyHeat = massFlowSupply * enthalpyRiseSupply
            exhaustHeat = massFlowExhaust * enthalpyDropExhaust
            ' condensate is an hourly figure here, so condensateHeat divides by 3600 again and
            ' then by 1000.
            condensate = massFlowExhaust * 3600 * (moistureExhaustIn - moistureExhaustOut)
            condensateHeat = condensate * 4190 * tempWall / 3600 / 1000
            ' Here balanceError is 100 minus the percentage mismatch, so 100 means exhaust heat
            ' plus condensate heat equals supply heat.
            balanceError = 100 - (Abs(exhaustHeat + condensateHeat - supplyHeat) / supplyHeat) * 100
          Loop

          ' Size 850 with a 2 mm channel (0.002 after scaling) uses its own condensation
          ' correction and always leaves the step loop afterwards.
          If Size = 850 And Exhaustchannel = 0.002 Then
            If condensate <> 0 Or condensationStep = 1 Then
              condensationStep = condensationStep + 1

              ' Step 1 records the humid efficiency and moisture, then fits fitA and fitB on the
              ' moisture gap between exhaust inlet air and saturated supply air. It then reruns
              ' the loop with zero exhaust humidity.
              If condensationStep = 1 Then
                startEffCold = effCold
                startMoisture = moistureExhaustIn
                vaporPressureStart = humidityExhaustIn * SaturationPressure(tempExhaustIn) / 100
                moistureDewPoint = vaporPressureStart / (totalPressure - vaporPressureStart) * 0.622
                satPressureSupply = SaturationPressure(tempSupplyIn)
                moistureSaturatedSupply = satPressureSupply / (totalPressure - satPressureSupply) * 0.622
                moistureDifference = moistureDewPoint - moistureSaturatedSupply
                fitA = 13.06 - 1944.7 * moistureDifference + 83716 * moistureDifference ^ 2
                fitB = -0.0131 + 16.46 * moistureDifference + 5250 * moistureDifference ^ 2
                Continue Do
              End If

              If condensationStep = 2 Then
                ' The dry efficiency is mapped through fitA*(1 - exp(-fitB*effCold)) and never
                ' kept below that dry value. It is applied only if it stays below the humid
                ' efficiency and the moisture gap exceeds 0.005; otherwise the loop reruns with
                ' humidity restored and then exits.
                newEffCold = fitA * (1 - Exp(-fitB * effCold))
                If newEffCold < effCold Then newEffCold = effCold
                If newEffCold < startEffCold And moistureDifference > 0.005 Then
                  effCold = newEffCold
                  tempSupplyOut = newEffCold * (tempExhaustIn - tempSupplyIn) + tempSupplyIn
                  ' The supply heat not covered by cooling the exhaust to its dew point is
                  ' treated as latent; subtracting it from the saturated dew-point enthalpy
                  ' gives the exhaust outlet enthalpy.
                  supplyHeat = massFlowSupply * specHeatSupply * (tempSupplyOut - tempSupplyIn) / 1000
                  dewPoint = Tsat(vaporPressureStart)
                  moistureDewPoint = SaturationPressure(dewPoint) / (totalPressure - SaturationPressure(dewPoint)) * 0.622
                  sensibleHeat = (massFlowExhaust * specHeatExhaust * (tempExhaustIn - dewPoint)) / 1000
                  latentHeat = supplyHeat - sensibleHeat
                  enthalpyCorrected = Entalpi(dewPoint, moistureDewPoint) - latentHeat / massFlowExhaust
                  outCoef1 = -5.7396715
                  outCoef2 = 0.63816295
                  outCoef3 = -0.0040155004
                  outCoef4 = 0.000014229817
                  outCoef5 = -0.000000019586542
                  ' A quartic fit in that enthalpy gives the exhaust outlet temperature, and the
                  ' line after next solves h = 1.005 t + x(2500 + 1.86 t) for the moisture x.
                  tempExhaustOut = outCoef1 + outCoef2 * enthalpyCorrected + outCoef3 * enthalpyCorrected ^ 2 + outCoef4 * enthalpyCorrected ^ 3 + outCoef5 * enthalpyCorrected ^ 4
                  effHot = (tempExhaustIn - tempExhaustOut) / (tempExhaustIn - tempSupplyIn)
                  moistureExhaustOut = (enthalpyCorrected - 1.005 * tempExhaustOut) / (2500 + 1.86 * tempExhaustOut)
                  ' Condensate is measured against the moisture recorded in step 1, because
                  ' moistureExhaustIn in this pass came from zero humidity.
                  condensate = massFlowExhaust * 3600 * (startMoisture - moistureExhaustOut)
                  ' The exhaust inlet state is rebuilt from savedHumidity because
                  ' humidityExhaustIn is still zero, and the dew point and enthalpy written
                  ' later must describe the humid air.
                  vaporPressureExhaust = 0.01 * savedHumidity * SaturationPressure(tempExhaustIn)
                  dewPointExhaust = Tsat(vaporPressureExhaust)
                  moistureExhaustIn = Omega(vaporPressureExhaust, totalPressure)
                  enthalpyExhaust = Entalpi(tempExhaustIn, moistureExhaustIn)
                Else
                  Continue Do
                End If
              End If
            End If
          End If

          If Size = 850 And Exhaustchannel = 0.002 Then Exit Do

          ' Other sizes go on to the correction only when the humid pass produced condensate and
          ' inlet moisture exceeds 10.3 per thousand, or when returning from the dry step 1
          ' pass.
          If Not (condensate <> 0 And moistureExhaustIn * 1000 > 10.3 Or condensationStep = 1) Then Exit Do

          condensationStep = condensationStep + 1
          ' vaporPressureStart still sees the humid value here, because humidity is zeroed only
          ' at the top of the next iteration.
          If condensationStep = 1 Then
            startEffCold = effCold
            startMoisture = moistureExhaustIn
            vaporPressureStart = humidityExhaustIn * SaturationPressure(tempExhaustIn) / 100
            moistureDewPoint = vaporPressureStart / (totalPressure - vaporPressureStart) * 0.622
          Else
            ' A step beyond 2 means the restored humid pass has already run, so its results
            ' stand.
            If condensationStep <> 2 Then Exit Do
            dropCoef1 = 38.637676
            dropCoef2 = -0.22801807
            dropCoef3 = -84162.756
            dropCoef4 = -4.2916667
            dropCoef5 = 0.41666667
            ' Example: a dry effCold of 0.6 gives effDrop = 38.64 - 0.228*60 - 84162.76/3600,
            ' about 1.58 points; above 0.775 it is a flat 7.
            If effCold > 0.775 Then
              effDrop = 7
            Else
              effDrop = dropCoef1 + dropCoef2 * (effCold * 100) + dropCoef3 / (effCold * 100) ^ 2
            End If
            ' Example: startMoisture 0.011 gives moistureCorrection = -4.2917 + 0.41667*11,
            ' about 0.29, so an effDrop of 7 lowers the humid efficiency by about 0.0204.
            If startMoisture > 0.0127 Then
              moistureCorrection = 1
            Else
              moistureCorrection = dropCoef4 + dropCoef5 * (startMoisture * 1000)
            End If

            newEffCold = startEffCold - ((effDrop * moistureCorrection) / 100)
            If newEffCold < effCold Then newEffCold = effCold
            ' The corrected efficiency is floored at the dry value. When it applies, the same
            ' latent split as in the 850 branch fixes outlet temperature, moisture and
            ' condensate; otherwise the loop reruns with humidity restored.
            If newEffCold < startEffCold Or effCold > 0.58 Then
              effCold = newEffCold
              tempSupplyOut = newEffCold * (tempExhaustIn - tempSupplyIn) + tempSupplyIn
              supplyHeat = massFlowSupply * specHeatSupply * (tempSupplyOut - tempSupplyIn) / 1000
              dewPoint = Tsat(vaporPressureStart)
              moistureDewPoint = SaturationPressure(dewPoint) / (totalPressure - SaturationPressure(dewPoint)) * 0.622
              sensibleHeat = (massFlowExhaust * specHeatExhaust * (tempExhaustIn - dewPoint)) / 1000
              latentHeat = supplyHeat - sensibleHeat
              enthalpyCorrected = Entalpi(dewPoint, moistureDewPoint) - latentHeat / massFlowExhaust
              outCoefB1 = -5.7396715
              outCoefB2 = 0.63816295
              outCoefB3 = -0.0040155004
              outCoefB4 = 0.000014229817
              outCoefB5 = -0.000000019586542
              tempExhaustOut = outCoefB1 + outCoefB2 * enthalpyCorrected + outCoefB3 * enthalpyCorrected ^ 2 + outCoefB4 * enthalpyCorrected ^ 3 + outCoefB5 * enthalpyCorrected ^ 4
              effHot = (tempExhaustIn - tempExhaustOut) / (tempExhaustIn - tempSupplyIn)
              moistureExhaustOut = (enthalpyCorrected - 1.005 * tempExhaustOut) / (2500 + 1.86 * tempExhaustOut)
              condensate = massFlowExhaust * 3600 * (startMoisture - moistureExhaustOut)

              vaporPressureExhaust = 0.01 * savedHumidity * SaturationPressure(tempExhaustIn)
              dewPointExhaust = Tsat(vaporPressureExhaust)
              moistureExhaustIn = Omega(vaporPressureExhaust, totalPressure)
              enthalpyExhaust = Entalpi(tempExhaustIn, moistureExhaustIn)
              Exit Do
            End If
          End If
        Loop

        ' After a step 2 correction, the corrected supply outlet is kept; otherwise the last two
        ' iterates are averaged, matching the enthalpy used inside the loop.
        If condensationStep = 2 Then
          tempSupplyOut = tempSupplyOut
        Else
          tempSupplyOut = 0.5 * (previousTempSupplyOut + tempSupplyOut)
        End If

        ' The balance is recomputed from the final outlet states, and balanceError now holds the
        ' mismatch itself in percent, so 0 is a perfect match.
        satPressureOut = SaturationPressure(tempExhaustOut)
        If satPressureOut < vaporPressureExhaust Then
          vaporPressureOut = satPressureOut
        Else
          vaporPressureOut = vaporPressureExhaust
        End If
        moistureExhaustOut = Omega(vaporPressureOut, totalPressure)
        enthalpyExhaustOut = Entalpi(tempExhaustOut, moistureExhaustOut)
        enthalpySupplyOut = Entalpi(tempSupplyOut, moistureSupplyIn)

        enthalpyDropExhaust = enthalpyExhaust - enthalpyExhaustOut
        enthalpyRiseSupply = enthalpySupplyOut - enthalpySupplyIn
        supplyHeat = massFlowSupply * enthalpyRiseSupply
        exhaustHeat = massFlowExhaust * enthalpyDropExhaust
        condensate = massFlowExhaust * 3600 * (moistureExhaustIn - moistureExhaustOut)
        condensateHeat = condensate * 4190 * tempWall / 3600 / 1000
        balanceError = Abs((exhaustHeat + condensateHeat - supplyHeat) / supplyHeat) * 100
        ' Dividing by condFactor leaves the exhaust velocity corrected for temperature only
        ' before it reaches Pdrop.
        velocityExhaustMean = velocityExhaustMean / condFactor

        ' Pdrop returns each side's pressure drop through its last argument, using that stream's
        ' mean density, velocity and properties.
        Pdrop(passes, reynoldsExhaust, densityExhaustMean, velocityExhaustMean, hydDiameterExhaust, viscosityExhaust, Exhaustchannel, supplyChannel, wallThickness, plateWidth, beta, pitch, roughness, methodCode, messages, stagType, pressureDropExhaust)

        Pdrop(passes, reynoldsSupply, densitySupplyMean, velocitySupplyMean, hydDiameterSupply, viscositySupply, supplyChannel, supplyChannel, wallThickness, plateLength, beta, pitch, roughness, methodCode, messages, stagType, pressureDropSupply)

        ' For this one size and channel, both drops get a flat 2 added when either side is above
        ' 80 and either side is below 210.
        If (Size = 850 And Exhaustchannel = 0.002) Then
          If (pressureDropExhaust > 80 Or pressureDropSupply > 80) And (pressureDropExhaust < 210 Or pressureDropSupply < 210) Then
            pressureDropExhaust = pressureDropExhaust + 2
            pressureDropSupply = pressureDropSupply + 2
          End If
        End If

        pressureDropExhaust = ((0 + 0 * passes) * densityExhaustMean * velocityExhaustMean ^ 2 / 2) + pressureDropExhaust
        pressureDropSupply = ((0 + 0 * passes) * densitySupplyMean * velocitySupplyMean ^ 2 / 2) + pressureDropSupply

        ' Example: unevenness 10 gives a fraction of 0.1 and an increase of 46*0.01 - 0.02 =
        ' 0.44, so both drops rise by 0.44 percent.
        If unevenness > 0 Then
          unevenFraction = (unevenness / 100)
          pressureIncrease = 46 * unevenFraction ^ 2 - 0.2 * unevenFraction
          pressureFactor = (1 + pressureIncrease / 100)
        Else
          pressureFactor = 1
        End If

        pressureDropExhaust = pressureDropExhaust * pressureFactor
        pressureDropSupply = pressureDropSupply * pressureFactor
        bypassResult = 0

        ' Normalised drops are rescaled by mean density over 1.2 and reported alongside the
        ' actual drops.
        pressureDropExhaustNorm = pressureDropExhaust * (densityExhaustMean / 1.2)
        pressureDropSupplyNorm = pressureDropSupply * (densitySupplyMean / 1.2)

        bypassResult = 0

        ' Once a floor has applied, PdropBypass is skipped for the rest of this pass; the dry
        ' pass sizes its bypass afresh.
        If bypassLimited = False Then
          PdropBypass(flowSupply / 3600, pressureDropSupply, densitySupplyIn, plateWidth, bypassResult, bypassCode)
        End If

        ' Bypass codes not listed here, or a limited bypass, leave through Jump1 after this pass
        ' with the current width.
        If (bypassCode = 1 Or bypassCode = 11 Or bypassCode = 101 Or bypassCode = 111 Or bypassCode = 1001 Or bypassCode = 1011 Or bypassCode = 1101 Or bypassCode = 1111) And bypassLimited = False Then

          ' The width is refined only while it differs from the new result by more than 4
          ' percent of the usable length; with 1.34, that tolerance is 53.6.
          If Abs(bypassWidth - bypassResult) / (availableLength * 1000) > 0.04 Then
            ' Tens-digit codes take the result as it is, with a floor of 100; the others add 20,
            ' with a floor of 120. A repeated width ends the loop, and reaching a floor sets
            ' bypassLimited, so the next pass runs once with the floored width.
            If bypassCode = 11 Or bypassCode = 111 Or bypassCode = 1011 Or bypassCode = 1111 Then
              bypassWidth = bypassResult
              If previousBypassWidth = bypassWidth Then Exit Do
              previousBypassWidth = bypassWidth
              If bypassWidth <= 100 Then bypassWidth = 100 : bypassLimited = True
            Else
              bypassWidth = bypassResult + 20
              If previousBypassWidth = bypassWidth Then Exit Do
              previousBypassWidth = bypassWidth
              If bypassWidth <= 120 Then
                bypassWidth = 120
                bypassLimited = True
              End If
            End If
          Else
            Exit Do
          End If

        Else
          GoTo Jump1
        End If
      Loop
      bypassResult = bypassWidth

Jump1:
      ' A drop below the size-dependent minimum on either side sets 1102, but results are still
      ' written and the code is returned in VOUT(0).
      If Size >= 1200 Then
        If pressureDropExhaust < 120 Or pressureDropSupply < 120 Then errorCode = 1102
      End If
      If Size > 500 And Size < 1200 Then
        If pressureDropExhaust < 80 Or pressureDropSupply < 80 Then errorCode = 1102
      End If
      If Size <= 500 Then
        If pressureDropExhaust < 50 Or pressureDropSupply < 50 Then errorCode = 1102
      End If
      ' With VIN(14) = 1, Diffpressure scales the drops by a fraction tied to the gap between
      ' VIN(2) and VIN(6). Exhaust rises and supply falls when VIN(2) is the smaller, the
      ' reverse otherwise, and the normalised drops are refreshed.
      If VIN(14) = 1 Then
        If VIN(2) < VIN(6) Then
          pressureDropExhaust = (1 + Diffpressure(Abs(VIN(6) - VIN(2)), Exhaustchannel * 1000)) * pressureDropExhaust
          pressureDropSupply = (1 - Diffpressure(Abs(VIN(6) - VIN(2)), Exhaustchannel * 1000)) * pressureDropSupply
          pressureDropExhaustNorm = pressureDropExhaust * (densityExhaustMean / 1.2)
          pressureDropSupplyNorm = pressureDropSupply * (densitySupplyMean / 1.2)
        Else
          pressureDropExhaust = (1 - Diffpressure(Abs(VIN(2) - VIN(6)), Exhaustchannel * 1000)) * pressureDropExhaust
          pressureDropSupply = (1 + Diffpressure(Abs(VIN(2) - VIN(6)), Exhaustchannel * 1000)) * pressureDropSupply
          pressureDropExhaustNorm = pressureDropExhaust * (densityExhaustMean / 1.2)
          pressureDropSupplyNorm = pressureDropSupply * (densitySupplyMean / 1.2)
        End If
      End If

      If dryRun = False Then
        ' Mid strips the leading H, and the text converts implicitly under Option Strict Off.
        ' Example: Size 1200, usable length 1.34 and flow 3600 give 3600/(1.2*1.34*3600), about
        ' 0.62.
        VOUT(39) = flowExhaust / (Mid(_instanceName, 2) / 1000 * availableLength * 3600)
        VOUT(40) = flowSupply / (Mid(_instanceName, 2) / 1000 * availableLength * 3600)

        ' The hourly flow and inlet temperature of this pass are kept for the energy class
        ' computed in the dry pass.
        flowExhaustVolume = flowExhaust
        tempExhaustSaved = tempExhaustIn
        ' The conversion factor and density undo the earlier flow conversion, so VOUT(21) and
        ' VOUT(25) end up equal to VIN(1) and VIN(5) up to rounding.
        flowExhaust = (1.0132499997084372 * (flowExhaust / 3600)) * AirDensity(totalPressure, 0, tempExhaustIn)
        flowSupply = (1.0132499997084372 * (flowSupply / 3600)) * AirDensity(totalPressure, 0, tempSupplyIn)
        moistureExhaustOutFinal = Omega((vaporPressureOut / SaturationPressure(tempExhaustOut)) * SaturationPressure(tempExhaustOut), totalPressure)
        moistureSupplyOutFinal = Omega((vaporPressureSupply / SaturationPressure(tempSupplyOut)) * SaturationPressure(tempSupplyOut), totalPressure)

        ' Inputs 1 to 19 are copied through; only the indices assigned below are added to them.
        For index = 1 To 19
          VOUT(index) = VIN(index)
        Next

        VOUT(21) = flowExhaust
        VOUT(22) = VIN(2) + pressureDropExhaust
        VOUT(23) = tempExhaustOut
        VOUT(24) = moistureExhaustOutFinal
        VOUT(25) = flowSupply
        VOUT(26) = VIN(6) + pressureDropSupply
        VOUT(27) = tempSupplyOut
        VOUT(28) = moistureSupplyOutFinal
        ' supplyHeat comes from the final enthalpy balance and is multiplied by 1000.
        VOUT(29) = supplyHeat * 1000
        VOUT(31) = condensate
        VOUT(32) = effHot
        VOUT(33) = effCold
        VOUT(34) = Round(dewPointExhaust, 2)
        ' The bypass width is kept in the same unit as stackLength, so dividing by 1000 returns
        ' it to the unit of VIN(9).
        VOUT(35) = bypassWidth / 1000
        VOUT(37) = velocityExhaust
        VOUT(38) = velocitySupply

        VOUT(43) = VIN(2) + pressureDropExhaustNorm
        VOUT(44) = VIN(6) + pressureDropSupplyNorm
      Else
        ' The dry pass writes only the efficiencies and, when the first pass's VOUT(21) and
        ' VOUT(25) agree to three decimals, the energy class. That class uses the saved flow and
        ' temperature from the first pass with this pass's efficiency and drops.
        VOUT(41) = effHot
        VOUT(42) = effCold
        If FormatNumber(VOUT(21), 3) = FormatNumber(VOUT(25), 3) Then
          VOUT(45) = EnergyEfficiencyClass(flowExhaustVolume, tempExhaustSaved, effHot, pressureDropSupply, pressureDropExhaust, supplyHeat, VIN(13))
        End If
      End If

      ' And binds tighter than Or, so the dry pass runs when the humid pass had condensate or
      ' balanced flows; after a dry pass, only nonzero condensate repeats the loop.
      If Not (condensate <> 0 Or FormatNumber(VOUT(21), 3) = FormatNumber(VOUT(25), 3) And dryRun = False) Then Exit Do
      dryRun = True
    Loop

Jump:
    ' errorCode stays at the Integer default of 0 unless a check set it, so VOUT(0) is 0 on
    ' success.
    VOUT(0) = errorCode

  End Sub

End Class
