' Exercises binCalc's DHP and HRM selection, its per-bin savings tables, site pressure and air
' mixing. Each test starts from one of two builders that fill a fresh calculator's inputs after
' its Initialize call, then overrides one or two inputs before calling CalculateDHP or
' CalculateHRM. That way each result reflects the changed input. Results are checked through
' ranges and relations between outputs rather than exact figures. Failures are expected back in
' the _debug list or a Diag's Errors rather than as exceptions.
Imports PelraRo

Public Class BinCalcTests
    Private Shared Function DHP() As binCalc
        Dim calc As New binCalc()
        ' Only the inputs listed below are set after InitializeDHP; every other input is left as
        ' that call leaves it.
        calc.InitializeDHP()
        With calc.dhpinputs
            ' Two streams, 95/78 at 2000 CFM and 75/62 at 6000 CFM, are combined per mixedaircalc,
            ' so the precool inlet checked later must fall between 75 and 95.
            .DBo = 95 : .WBo = 78 : .Cfmo = 2000
            .DBr = 75 : .WBr = 62 : .Cfmr = 6000
            .mixedaircalc = "Mix Outdoor and Return Air"
            ' Capacity 52 is the value the first test expects back as DBri, while a later test
            ' sets CCOutput so the same field holds a coil load instead.
            .Capacity = 52 : .Rows = 4 : .FH = 48 : .FL = 72 : .Runtime = 3000
            .PricingCode = "Price9999"
        End With
        Return calc
    End Function

    Private Shared Function HRM(ByVal supplyDB As Double, ByVal supplyWB As Double) As binCalc
        Dim calc As New binCalc()
        calc.InitializeHRM()
        With calc.hrminputs
            ' The exhaust inlet stays at 70/55, with both streams at 4000 CFM, so the supply
            ' arguments alone decide whether supply is the hotter stream.
            .DBsi = supplyDB : .WBsi = supplyWB : .CFMs = 4000
            .DBei = 70 : .WBei = 55 : .CFMe = 4000
            .FHSupply = 48 : .FHExhaust = 48 : .FLSupply = 72 : .FLExhaust = 72 : .Runtime = 3000
            .PricingCode = "Price9999"
        End With
        Return calc
    End Function

    <Fact>
    Public Sub CalculateDHPSelectsSizesAndPricesADehumidifierHeatPipe()
        Dim results = DHP().CalculateDHP()
        Assert.Empty(results._debug)
        ' Each temperature along the air path must not exceed the one before it: DBpo at most
        ' DBpi, DBro at most DBpo, and none below the 52 DBri.
        Assert.InRange(results.DBpi, 75, 95)
        Assert.InRange(results.DBpo, 52, results.DBpi)
        Assert.Equal(52, results.DBri)
        Assert.InRange(results.DBro, 52, results.DBpo)
        Assert.True(results.Qcc > 0 AndAlso results.Qr > 0)
        Assert.True(results.dPp > 0)
        Assert.True(results.Weight > 0)
        Assert.StartsWith("DU", results.OrderCode)
        Assert.True(results.TotalPrice > 0)
        Assert.True(results.TotalYearlySavings > 0)
    End Sub

    <Fact>
    Public Sub CalculateHRMSelectsSizesAndPricesAHeatRecoveryModule()
        Dim calc = HRM(95, 78)
        ' With ListAdds on, the order code is expected to end in S and SPFaceLength to equal the
        ' 72 supply face length.
        calc.hrminputs.ListAdds = True
        Dim results = calc.CalculateHRM()
        Assert.Empty(results._debug)
        Assert.Equal(95, results.DBpi)
        Assert.InRange(results.DBpo, 70, 95)
        Assert.InRange(results.DBro, 70, 95)
        Assert.True(results.Weight > 0)
        Assert.StartsWith("HA", results.OrderCode)
        Assert.EndsWith("S", results.OrderCode)
        Assert.Equal(72, results.SPFaceLength)
        Assert.True(results.TotalPrice > 0)
        Assert.True(results.TotalYearlySavings > 0)
    End Sub

    <Fact>
    Public Sub ArrangementSeventyThreeRecoversHeatBelowAThirtyDegreeDifference()
        Dim calc = HRM(45, 40)
        ' A 45 supply against a 70 exhaust differs by 25 degrees; DBro landing strictly between 46
        ' and 69 shows heat still moved under arrangement 73.
        calc.hrminputs.ModelStyleID = 44 : calc.hrminputs.Arrangement = 73
        Dim results = calc.CalculateHRM()
        Assert.InRange(results.DBro, 46, 69)
        Assert.True(results.TotalYearlySavings > 0)
    End Sub

    <Fact>
    Public Sub FinDensitiesOutsideAPressureDropTableTakeItsNearestListedDensity()
        For Each tube In {"3/8", "5/8"}
            Dim calc = HRM(95, 78)
            ' 3/8 tube pairs with FPI 6 and 5/8 with FPI 16, each off its pressure-drop table; a
            ' dPp between 0.01 and 1 shows a listed density was used rather than a zero or runaway
            ' value.
            calc.hrminputs.Tube = tube : calc.hrminputs.FPI = If(tube = "3/8", 6, 16)
            Dim results = calc.CalculateHRM()
            Assert.InRange(results.dPp, 0.01, 1)
        Next
    End Sub

    <Fact>
    Public Sub StyleFortyFourSizesTheFlangesOfTheLargeVaporHeaders()
        For Each flow In {40000, 70000}
            Dim calc = HRM(95, 78)
            With calc.hrminputs
                ' Both flows, at style 44 with 6 rows, must give a bottom flange exactly 2.125
                ' larger than the vapor header.
                .ModelStyleID = 44 : .Rows = 6 : .CFMs = flow : .CFMe = flow
            End With
            Dim results = calc.CalculateHRM()
            Assert.Equal(results.SPVaporHeader + 2.125F, results.SPBottomFlange)
        Next
    End Sub

    <Fact>
    Public Sub AnUnlistedSheetMetalCodeEndsTheWeightLoop()
        Dim calc = HRM(95, 78)
        ' SheetMetal 0 matches no listed code; the test only requires the weight loop to finish
        ' with a positive weight and an HA order code.
        calc.hrminputs.SheetMetal = 0
        Dim results = calc.CalculateHRM()
        Assert.True(results.Weight > 0)
        Assert.StartsWith("HA", results.OrderCode)
    End Sub

    <Fact>
    Public Sub BinCalculationAddsEachBinsSavingsIntoItsTotals()
        ' total, snce, snhe and rer come back filled by DHPBinCalculate, and diag stays Nothing
        ' when no error is recorded.
        Dim total, snce, snhe As Double, rer As Single, diag As New Diag
        Dim table = DHP().DHPBinCalculate(total, snce, snhe, rer, diag)
        Assert.Null(diag.Errors)
        Dim row = table.Rows(0)
        Assert.Equal(3000, row("Runtime"))
        ' Yearly figures are hourly ones times the 3000-hour runtime, e.g. an MSPH of 2 gives an
        ' MSPy of 6000, and the net saving subtracts CostFany from MSPy plus MSRy.
        Assert.Equal(CDbl(row("MSPH")) * 3000, CDbl(row("MSPy")), 6)
        Assert.Equal(CDbl(row("MSPy")) + CDbl(row("MSRy")) - CDbl(row("CostFany")), CDbl(row("TotalSavingY")), 6)
        ' The returned total and snhe must equal row 0's own figures.
        Assert.Equal(CDbl(row("TotalSavingY")), total, 6)
        Assert.Equal(CDbl(row("SNHE")), snhe, 6)
        Assert.True(snce > 0 AndAlso rer > 0)
    End Sub

    <Fact>
    Public Sub FixedCapacityCalculationMeetsItsCoilLoad()
        Dim calc = DHP()
        With calc.dhpinputs
            .DBo = 92 : .WBo = 76 : .Cfmo = 3000
            .DBr = 76 : .WBr = 63 : .Cfmr = 5000
            .CCOutput = "Capacity"
            ' With CCOutput set to Capacity, 120000 becomes the target; Qcc must land within 1000
            ' of it, under one percent.
            .Capacity = 120000
        End With
        Dim results = calc.CalculateDHP()
        Assert.Empty(results._debug)
        Assert.InRange(results.Qcc, 119000, 121000)
    End Sub

    <Fact>
    Public Sub SitePressureFollowsTheStandardAtmosphere()
        Dim calc As New binCalc()
        ' Sea level gives 14.696 psia and 5000 feet about 12.23, following the standard-atmosphere
        ' pressure curve.
        Assert.Equal(14.696, calc.BinCalculatePAT(0, "Standard"), 3)
        Assert.Equal(12.23, calc.BinCalculatePAT(5000, "Standard"), 2)
    End Sub

    <Fact>
    Public Sub AirDataTableHoldsEachInputStateAndTheirMix()
        Dim calc = DHP()
        Dim air = calc.getHRHPAirData()
        Assert.Equal("tblDHPTemp", air.TableName)
        Dim row = air.Rows(0)
        Assert.Equal(3000, row("RunTime"))
        ' 95/78 outdoor air holds more moisture and enthalpy than 75/62 return air, so Wo and Ho
        ' must exceed Wr and Hr.
        Assert.True(CDbl(row("Wo")) > CDbl(row("Wr")))
        Assert.True(CDbl(row("Ho")) > CDbl(row("Hr")))
        Dim diag As New Diag
        ' The mixed DBl, Wl and CFMl are written back into the same row; 2000 plus 6000 gives the
        ' 8000 checked, and a flow-weighted (2000×95+6000×75)/8000 = 80 would meet the dry-bulb
        ' bounds.
        calc.BypassMixAirCalculate(row, 2000, 6000, diag)
        Assert.Null(diag.Errors)
        Assert.InRange(CDbl(row("DBl")), 75, 95)
        Assert.InRange(CDbl(row("Wl")), CDbl(row("Wr")), CDbl(row("Wo")))
        Assert.Equal(8000, CDbl(row("CFMl")))
        ' Three parts return air to one part outdoor air lie nearer the return air.
        Assert.True(CDbl(row("DBl")) - 75 < 95 - CDbl(row("DBl")))
    End Sub

    <Fact>
    Public Sub HotStreamTakesThePrecoolSide()
        Dim total, snce, snhe, mspy, msry As Double, rer As Single, diag As New Diag
        ' A 95 supply is hotter than the 70 exhaust, so supply takes the precool side and only ESP
        ' is nonzero; the same output variables are reused for both runs.
        Dim summer = HRM(95, 78).HRHPBinCalculate(total, snce, snhe, mspy, msry, rer, diag).Rows(0)
        Assert.True(summer("PrecoolHotSide"))
        Assert.Equal(95, summer("DBpi"))
        Assert.True(CDbl(summer("ESP")) > 0)
        Assert.Equal(0, CDbl(summer("ESR")))

        ' At 20 supply the exhaust is hotter, so the sides swap: DBpi takes the 70 exhaust, DBri
        ' the 20 supply, and savings show in ESR and msry.
        Dim winter = HRM(20, 15).HRHPBinCalculate(total, snce, snhe, mspy, msry, rer, diag).Rows(0)
        Assert.False(winter("PrecoolHotSide"))
        Assert.Equal(70, winter("DBpi"))
        Assert.Equal(20, winter("DBri"))
        Assert.Equal(0, CDbl(winter("ESP")))
        Assert.True(CDbl(winter("ESR")) > 0 AndAlso msry > 0)
    End Sub

    <Fact>
    Public Sub InputErrorsComeBackAsDiagnostics()
        Dim calc = HRM(95, 78)
        ' FPI 25 yields exactly one diagnostic naming HRHPBinCalculate, yet CalculateHRM still
        ' returns a results object.
        calc.hrminputs.FPI = 25
        Dim results = calc.CalculateHRM()
        Assert.Single(results._debug)
        Assert.Equal("HRHPBinCalculate", results._debug(0).Method)

        Dim stacked = DHP()
        ' Four stacking sections must add a diagnostic starting with "Stacking sections" among any
        ' others.
        stacked.dhpinputs.StackingSections = 4
        Dim sized = stacked.CalculateDHP()
        Assert.Contains(sized._debug, Function(d) d.Errors.StartsWith("Stacking sections"))
    End Sub
End Class
