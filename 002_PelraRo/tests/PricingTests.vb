' Drives Pricing through its two constructors, one taking HRM inputs with an empty results object
' and one taking a single price row built by RowOf. Each test prices two cases that differ in one
' input, so their difference isolates one adder or cost. CalculateHRMPricing returns the filled
' results, while the row-based tests call adder methods directly.
Imports PelraRo

Public Class PricingTests
    Private Shared Function Hrm(ByVal style As Integer, ByVal rows As Integer) As clsHRMInputs
        ' Arrangement 73 and the ACSelect code are fixed, so tests vary only style, rows and the
        ' fields they set afterwards.
        Return New clsHRMInputs With {.ModelStyleID = style, .Rows = rows, .FPI = 10, .FHSupply = 48, .FHExhaust = 48,
            .FLSupply = 72, .FLExhaust = 72, .PricingCode = "ACSelect", .Arrangement = 73}
    End Function

    Private Shared Function Priced(ByVal inputs As clsHRMInputs) As clsHRMResults
        Return New Pricing(inputs, New clsHRMResults()).CalculateHRMPricing()
    End Function

    <Fact>
    Public Sub HRMCoatingFollowsTheCoilRows()
        Dim two = Hrm(44, 2), eight = Hrm(44, 8)
        two.Coating = 2 : eight.Coating = 2
        ' Under the same coating code 2, eight rows must cost more to coat than two.
        Assert.True(Priced(eight).CoatingCost > Priced(two).CoatingCost)
    End Sub

    <Fact>
    Public Sub HeaderBoxWeighsByTheSheetMetalGauge()
        ' The header box is the only adder that the ALVIRIO offset switches on for arrangement 73.
        Dim box = Function(sheetMetal As Integer)
                      Dim withBox = Hrm(28, 4), without = Hrm(28, 4)
                      withBox.SheetMetal = sheetMetal : without.SheetMetal = sheetMetal
                      without.ALVIRIOOffset = False
                      ' The box cost is the drop in TotalAdders when ALVIRIOOffset is turned off
                      ' on otherwise equal style-28 inputs.
                      Return Priced(withBox).TotalAdders - Priced(without).TotalAdders
                  End Function
        Assert.True(box(50) > 0)
        ' Gauges 16 (code 50) and 14 (code 54) share a rate, so only the gauge factor tells them apart.
        Assert.True(box(54) > box(50))
    End Sub

    <Fact>
    Public Sub PricingDHPPricesTheLargestAreaTier()
        Dim pricing As New Pricing(Hrm(44, 4), New clsHRMResults())
        ' Changing the first argument from 25000 to 150 keeps the 854 price, while changing the
        ' second from 60 to 90 raises it to 906.
        Assert.Equal(854D, pricing.PricingDHP(25000, 60, 4))
        Assert.Equal(906D, pricing.PricingDHP(25000, 90, 4))
        Assert.Equal(854D, pricing.PricingDHP(150, 60, 4))
    End Sub

    Private Shared Function PriceRow(ByVal tube As String) As DataRow
        ' Columns are typed by their values, so TubesID is a string that the row constructor reads
        ' by that name.
        Return RowOf(New Dictionary(Of String, Object) From {
            {"Fins", "Copper"}, {"SheetmetalIndex", 50}, {"ModelStyleID", 44}, {"ModelName", "HRM"}, {"NoofValves", 0},
            {"FHP", 48}, {"FLP", 72}, {"FHR", 48}, {"FLR", 72}, {"Quantity", 1}, {"CoatingID", 1}, {"SpanPreCoolRH", 0},
            {"rowsp", 4}, {"TubesID", tube}, {"Densityp", 10}, {"HPDepth", 12}, {"RefrigerantID", 33}, {"ControlBoxID", 5},
            {"DrainPan", False}, {"DuctFlange", False}, {"FoamFilled", False}, {"ControlBoxModelID", 0},
            {"HeadersWeight", 0}, {"StackingSections", 1}, {"UpUnderFrame", 2}, {"Damper", False}, {"ProductLine", 0}})
    End Function

    <Fact>
    Public Sub PriceManagementRowReadsItsTubeDiameter()
        Dim half = New Pricing(PriceRow("1/2")).CalculateALVIRIOCopperAdder()
        Dim fiveEighths = New Pricing(PriceRow("5/8")).CalculateALVIRIOCopperAdder()
        Assert.True(half > 0)
        ' 5/8 tube must price 1.2 times 1/2 tube to two decimals, e.g. a 100.00 adder becomes
        ' 120.00.
        Assert.Equal(half * 1.2D, fiveEighths, 2)
    End Sub

    <Fact>
    Public Sub DrainPanCountsEachUnitOnce()
        Dim adders = Function(quantity As Integer, drainPan As Boolean)
                         Dim row = PriceRow("1/2")
                         ' Under style 25, doubling the quantity must exactly double the drain
                         ' pan's share of the adders.
                         row("ModelStyleID") = 25 : row("Quantity") = quantity : row("DrainPan") = drainPan
                         Return New Pricing(row).CalcTotalAdders()
                     End Function
        Dim onePan = adders(1, True) - adders(1, False)
        Assert.True(onePan > 0)
        Assert.Equal(2 * onePan, adders(2, True) - adders(2, False))
    End Sub
End Class
