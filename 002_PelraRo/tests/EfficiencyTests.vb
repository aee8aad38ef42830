' Checks the dry-coil pressure drop, which writes dPp and dPr into a row describing both coil
' sides, and the two-argument minimum helper.
Imports PelraRo

Public Class EfficiencyTests
    ''' <summary>
    ''' Every column is fixed except the two fin types, so any change in dPp or dPr comes from those
    ''' arguments.
    ''' </summary>
    Private Shared Function PressureDropRow(ByVal supplyFins As String, ByVal returnFins As String) As DataRow
        Return RowOf(New Dictionary(Of String, Object) From {
            {"PAT", 14.696}, {"FS", 1.0}, {"odp", "1/2"}, {"odr", "1/2"}, {"ftp", supplyFins}, {"ftr", returnFins},
            {"densityp", 10}, {"densityr", 10}, {"rowsp", 4}, {"rowsr", 4}, {"flp", 60.0}, {"flr", 60.0},
            {"Vpi", 13.3}, {"Vpo", 13.0}, {"Vri", 13.5}, {"Vro", 13.8}, {"SFPMp", 500.0}, {"SFPMr", 500.0},
            {"HPTMC", False}, {"dPp", 0.0}, {"dPr", 0.0}})
    End Function

    <Fact>
    Public Sub ReturnSidePressureDropUsesTheReturnFins()
        Dim efficiency As New Efficiency()
        Dim mixed = PressureDropRow("Standard", "Enhanced"), enhanced = PressureDropRow("Enhanced", "Enhanced")
        Dim standard = PressureDropRow("Standard", "Standard")
        ' Each side must read its own fin column: mixed matches enhanced on the return side,
        ' matches standard on the supply side, and differs from standard on the return side.
        efficiency.CalDeltPWithoutCondensation(mixed)
        efficiency.CalDeltPWithoutCondensation(enhanced)
        efficiency.CalDeltPWithoutCondensation(standard)
        Assert.Equal(CDbl(enhanced("dPr")), CDbl(mixed("dPr")), 9)
        Assert.Equal(CDbl(standard("dPp")), CDbl(mixed("dPp")), 9)
        Assert.NotEqual(CDbl(standard("dPr")), CDbl(mixed("dPr")))
    End Sub

    <Fact>
    Public Sub MinimumTakesTheSmallerValue()
        Dim air As New AirDataFunction(14.696, 1.0)
        Assert.Equal(2.0, air.funMin(2, 3))
        Assert.Equal(2.0, air.funMin(3, 2))
    End Sub
End Class
