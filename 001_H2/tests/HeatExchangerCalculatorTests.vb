' These xUnit tests drive HeatExchangerCalculator through its numbered VIN, VOUT, pricein and
' priceout arrays and check the slots by index. The sizing tests check status codes, the energy
' balance, condensate and agreement between Plate and CrossH2. The price tests check slots in
' priceout. The helper tests compare psychrometric and pressure functions with fixed values. Each
' test builds fresh arrays from DryPoint or PriceOf, so no state carries between tests.
Imports System
Imports H2
Imports Xunit

Public Class HeatExchangerCalculatorTests
    ' A dry, balanced point: 1.2 kg/s each side, exhaust 22 °C, supply 5 °C, a 0.5 m wide pack.
    Private Shared Function DryPoint() As Double()
        ' Slots follow the usage order: 1 to 4 are exhaust mass flow, pressure, temperature and
        ' humidity ratio, and 5 to 8 the same for the supply. Slot 9 is the width, 10 the passes
        ' and 13 the total pressure.
        Dim vin(19) As Double
        vin(1) = 1.2 : vin(3) = 22 : vin(4) = 0.005
        vin(5) = 1.2 : vin(7) = 5 : vin(8) = 0.003
        vin(9) = 0.5 : vin(10) = 1 : vin(13) = 101325
        Return vin
    End Function

    <Fact>
    Public Sub CrossH2SizesADryPointWithBalancedHeat()
        Dim vin = DryPoint(), vout(45) As Double
        Call New HeatExchangerCalculator().CrossH2(vin, 1200, 3, vout)

        Assert.Equal(0, vout(0))
        Dim cp = 1006.0
        ' With both sides at 1.2 kg/s and one cp, the heat in vout(29) must match both streams
        ' within 3%. For example, a supply leaving at 17 °C gives 1.2 × 1006 × 12 ≈ 14486 W.
        Dim supplyHeat = vin(5) * cp * (vout(27) - vin(7))
        Dim exhaustHeat = vin(1) * cp * (vin(3) - vout(23))
        Assert.InRange(vout(29), supplyHeat * 0.97, supplyHeat * 1.03)
        Assert.InRange(vout(29), exhaustHeat * 0.97, exhaustHeat * 1.03)
        Assert.InRange(vout(32), 0, 1)
        Assert.InRange(vout(33), 0, 1)
        ' At this dry point nothing condenses, so the condensate slot must be exactly zero.
        Assert.Equal(0, vout(31))
        Assert.True(vout(22) > 120 AndAlso vout(26) > 120)
        Assert.InRange(vout(45), 1, 6)
    End Sub

    <Fact>
    Public Sub CrossH2RejectsSizeGapAndLowFlow()
        Dim calculator As New HeatExchangerCalculator()
        Dim vout(45) As Double
        ' The -999 sentinel proves that a rejected size (status 1100) returns before any outlet
        ' value is written.
        vout(23) = -999
        calculator.CrossH2(DryPoint(), 800, 3, vout)
        Assert.Equal(1100, vout(0))
        Assert.Equal(-999, vout(23))

        ' Size 1200 is valid here, but the gap 3.5 is not, which gives 1101.
        calculator.CrossH2(DryPoint(), 1200, 3.5, vout)
        Assert.Equal(1101, vout(0))

        Dim lowFlow = DryPoint()
        lowFlow(1) = 0.4 : lowFlow(5) = 0.4
        ' Status 1102 at 0.4 kg/s still comes with computed results: the supply leaves between the
        ' two inlet temperatures and the heat is positive.
        calculator.CrossH2(lowFlow, 1200, 3, vout)
        Assert.Equal(1102, vout(0))
        Assert.InRange(vout(27), 5, 22)
        Assert.True(vout(29) > 0)
    End Sub

    <Fact>
    Public Sub CrossH2CondensesOnAHumidExhaust()
        Dim vin = DryPoint(), vout(45) As Double
        ' Exhaust humidity 0.009 at 22 °C meets a -5 °C supply, so the exhaust side condenses.
        vin(4) = 0.009 : vin(7) = -5 : vin(8) = 0.002
        Dim calculator As New HeatExchangerCalculator()
        calculator.CrossH2(vin, 1200, 3, vout)
        Assert.True(vout(31) > 0)
        Assert.True(vout(24) < vin(4))
        ' Condensate is reported per hour: the exhaust's mass flow times 3600 times its humidity drop.
        Dim perHour = vin(1) * 3600 * (vin(4) - vout(24))
        Assert.InRange(vout(31), perHour * 0.95, perHour * 1.05)
        Dim plateOut(45) As Double
        ' Plate must report the same hourly condensate as CrossH2, within 5%. For example, an
        ' outlet humidity of 0.008 gives 1.2 × 3600 × 0.001 = 4.32 kg/h.
        calculator.Plate(vin, 1200, 3, plateOut)
        Assert.InRange(plateOut(31), perHour * 0.95, perHour * 1.05)
        Assert.InRange(vout(41), 0, 1)
    End Sub

    Private Shared Function FlooredBypassPoint() As Double()
        ' At 0.6 kg/s a side the bypass of code 1 settles at its 120 mm floor.
        Dim vin = DryPoint()
        vin(1) = 0.6 : vin(5) = 0.6 : vin(11) = 1
        Return vin
    End Function

    <Fact>
    Public Sub DryPassSizesTheSamePackAfterTheBypassFloor()
        ' On a dry point the dry reference pass rates the pack the first pass sized, bypass included.
        Dim calculator As New HeatExchangerCalculator()
        Dim crossOut(45) As Double, plateOut(45) As Double
        calculator.CrossH2(FlooredBypassPoint(), 1200, 3, crossOut)
        calculator.Plate(FlooredBypassPoint(), 1200, 3, plateOut)
        ' The third argument is a precision of 2 decimal places, so the efficiency in slot 32 and
        ' the dry efficiency in slot 41 must round to the same value.
        Assert.Equal(crossOut(32), crossOut(41), 2)
        Assert.Equal(plateOut(32), plateOut(41), 2)
    End Sub

    <Fact>
    Public Sub PlateAgreesWithCrossH2()
        Dim calculator As New HeatExchangerCalculator()
        Dim crossOut(45) As Double, plateOut(45) As Double
        calculator.CrossH2(DryPoint(), 1200, 3, crossOut)
        calculator.Plate(DryPoint(), 1200, 3, plateOut)
        ' The statuses must be identical, the outlet temperatures must agree to 1 decimal place,
        ' and the heat must agree within 2%.
        Assert.Equal(crossOut(0), plateOut(0))
        Assert.Equal(crossOut(27), plateOut(27), 1)
        Assert.Equal(crossOut(23), plateOut(23), 1)
        Assert.InRange(plateOut(29), crossOut(29) * 0.98, crossOut(29) * 1.02)
    End Sub

    <Fact>
    Public Sub PlateRejectsAnUnknownSize()
        Dim vout(45) As Double
        Call New HeatExchangerCalculator().Plate(DryPoint(), 800, 3, vout)
        Assert.Equal(1100, vout(0))
    End Sub

    Private Shared Function PriceOf(ByVal model As String, ByVal packaging As Double, ByVal discount As Double) As Double()
        Dim pricein(14) As Double, priceout(29) As Double
        ' In usage order: packaging, totalWidth 2.5, plateWidth 0.3, bypass 1, elements 1 and
        ' paint 1, with the discount in slot 14.
        pricein(1) = packaging : pricein(4) = 2.5 : pricein(5) = 0.3 : pricein(6) = 1
        pricein(10) = 1 : pricein(11) = 1 : pricein(14) = discount
        Call New HeatExchangerCalculator().Get_Price(pricein, priceout, model)
        Return priceout
    End Function

    <Fact>
    Public Sub GetPricePricesAndWeighsAModel()
        Dim priceout = PriceOf("H21200-3.0", 1, 0)
        Assert.True(priceout(21) > 0)
        Assert.True(priceout(22) > 0)
        Assert.Equal(priceout(21), priceout(24))
        ' Slot 27 returns the plate width given in pricein(5). Slot 28 reports 2 width modules for
        ' a total width of 2.5.
        Assert.Equal(0.3, priceout(27))
        Assert.Equal(2, priceout(28))
        Assert.True(priceout(29) > 0)
        ' The weight comes back as a whole number of kilograms.
        Assert.Equal(Math.Ceiling(priceout(29)), priceout(29))
    End Sub

    <Fact>
    Public Sub GetPriceAppliesPackagingAndDiscount()
        Dim epoxy = PriceOf("H21200-3.0", 1, 0)
        Dim alfa = PriceOf("H21200-3.0", 0, 0)
        ' Packaging code 0 prices below code 1 but leaves the weight unchanged.
        Assert.True(alfa(21) < epoxy(21))
        Assert.Equal(epoxy(29), alfa(29))

        Dim discounted = PriceOf("H21200-3.0", 1, 10)
        ' The discount leaves the list price in slot 21 alone and cuts only the customer price in
        ' slot 24. A 10% discount on 10000 gives 9000, and 100% gives 0.
        Assert.Equal(epoxy(21), discounted(21))
        Assert.Equal(Math.Round(epoxy(21) * 0.9), discounted(24), 0)
        Assert.Equal(0, PriceOf("H21200-3.0", 1, 100)(24))
    End Sub

    <Fact>
    Public Sub PsychrometricHelpersMatchTextbookValues()
        Dim calculator As New HeatExchangerCalculator()
        Assert.InRange(CDbl(calculator.SaturationPressure(20)), 2330, 2345)
        Assert.InRange(CDbl(calculator.SaturationPressure(100)), 101000, 101700)
        ' The expected value matches 0.622 × 1000 / (101325 − 1000) ≈ 0.0062. WaterPressure must
        ' invert this to 6 decimal places.
        Dim w = CDbl(calculator.Omega(1000, 101325))
        Assert.Equal(0.0062, w, 4)
        Assert.Equal(1000, CDbl(calculator.WaterPressure(w, 101325)), 6)
        Assert.Equal(45.47, CDbl(calculator.Entalpi(20, 0.01)), 2)
        ' This matches p / (R·T) for dry air: 101325 / (287.05 × 293.15) ≈ 1.204.
        Assert.Equal(1.204, CDbl(calculator.AirDensity(101325, 0, 20)), 3)
        ' Precision 0 rounds both values to whole degrees, so Tsat only has to invert
        ' SaturationPressure to within rounding.
        Assert.Equal(20, CDbl(calculator.Tsat(calculator.SaturationPressure(20))), 0)
    End Sub

    <Fact>
    Public Sub DiffpressureFollowsItsCurveAndLine()
        Dim calculator As New HeatExchangerCalculator()
        Assert.Equal(0.079878, CDbl(calculator.Diffpressure(1000, 6)), 6)
        Dim two = CDbl(calculator.Diffpressure(500, 2)), three = CDbl(calculator.Diffpressure(500, 3))
        ' Halfway between the integer arguments 2 and 3, the result must be the mean of the two.
        ' Argument 7 lies outside the table and gives 0.
        Assert.Equal((two + three) / 2, CDbl(calculator.Diffpressure(500, 2.5)), 9)
        Assert.Equal(0, CDbl(calculator.Diffpressure(500, 7)))
    End Sub

    <Fact>
    Public Sub EnergyEfficiencyClassMapsRatingsToClasses()
        Dim calculator As New HeatExchangerCalculator()
        ' Flow 3600 m3/h at 20 °C and 101325 Pa over 100 Pa of drops needs 333 W of fan power.
        Assert.Equal(1, CDbl(calculator.EnergyEfficiencyClass(3600, 20, 0.8, 50, 50, 10, 101325)))
        ' With every other input held fixed, lowering the efficiency moves the class from 1 to 3
        ' to 6. The last case shows that large pressure drops alone also push the result to class
        ' 6.
        Assert.Equal(3, CDbl(calculator.EnergyEfficiencyClass(3600, 20, 0.6, 50, 50, 10, 101325)))
        Assert.Equal(6, CDbl(calculator.EnergyEfficiencyClass(3600, 20, 0.3, 50, 50, 10, 101325)))
        Assert.Equal(6, CDbl(calculator.EnergyEfficiencyClass(3600, 20, 0.8, 500, 500, 1, 101325)))
    End Sub
End Class
