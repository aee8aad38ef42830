''' <summary>
''' Turns one product's inputs into housing weights, a sheet-metal gauge choice and an order code,
''' all written onto a results object. The public ProcessDrawing overloads first check the stacking
''' choice against LoadSections. The private overloads then run the ModDrawingCalcs steps, the
''' weight loop and the order-code builder in a fixed order. Weight is recomputed until
''' SheetMetalGauge accepts the gauge, and the accepted gauge is written back into the input, so the
''' order code built afterwards reads the settled value.
''' </summary>
Public Class ModHRCDrawing

    ''' <summary>
    ''' Only the clsDHPInputs constructor replaces this. On an instance built for HRM it stays a
    ''' fresh default object, so the DHP weight and order-code methods give meaningful results only
    ''' on an instance built from clsDHPInputs.
    ''' </summary>
    Dim DHPInput As New clsDHPInputs
    ''' <summary>
    ''' Only the clsHRMInputs constructor replaces this. On an instance built for DHP it stays a
    ''' fresh default object, so the HRM weight and order-code methods give meaningful results only
    ''' on an instance built from clsHRMInputs.
    ''' </summary>
    Dim HRMInput As New clsHRMInputs

    ''' <summary>
    ''' Base dimensions shared by CoilHousingWeigth and CoilHousingBaseDepth. They are instance
    ''' fields, so a value set on one call stays set on the next. Any field a model style never
    ''' assigns keeps its default of 0 and enters the weight formulas as 0.
    ''' </summary>
    Dim UBase As Single
    Dim VBase As Single
    Dim VasBase As Single
    Dim BaseDepth As Single
    Dim BaseWidth As Single
    Dim FlangeOffset As Single

    ''' <summary>
    ''' Entry for the DHP path. After this constructor the clsDHPResults overloads of
    ''' ProcessDrawing, CoilHousingWeigth and SheetMetalGauge all read and change this stored input.
    ''' </summary>
    Sub New(ByVal DHPInput As clsDHPInputs)

        Me.DHPInput = DHPInput

    End Sub

    ''' <summary>
    ''' Entry for the HRM path. After this constructor the clsHRMResults overloads read this stored
    ''' input, and SheetMetalGauge may rewrite its SheetMetal while the weight loop runs.
    ''' </summary>
    Sub New(ByVal HRMInput As clsHRMInputs)

        Me.HRMInput = HRMInput

    End Sub

    ''' <summary>
    ''' Splits a face length into thirds and snaps the third to an even number, with a floor of 12.
    ''' Examples: 60 gives 20 and stays 20. 45 gives 15, whose remainder of 1 pushes it up to 16. 52
    ''' gives 17.333, remainder 1.333, so it becomes 18. 50 gives 16.667, remainder 0.667, so it
    ''' drops to 16. 30 gives 10, which the floor raises to 12.
    ''' </summary>
    Private Function GetBaseDivider(ByVal CoilHousingFaceLength As Single) As Single

        Dim HalfBaseDivider As Single
        Dim BaseDivider As Single = CoilHousingFaceLength / 3
        ' Mod on a Single keeps the fraction, so the remainder lies from 0 up to just under 2.
        ' That is why one branch can round down and the other round up.
        HalfBaseDivider = (BaseDivider Mod 2)
        ' A remainder of 1 or more means the third is nearer the next even number above, so the
        ' remainder is dropped and 2 is added. A smaller remainder is simply removed, which rounds
        ' down to the even number below.
        If HalfBaseDivider >= 1 Then
            BaseDivider = BaseDivider - HalfBaseDivider + 2
        Else
            BaseDivider -= HalfBaseDivider
        End If

        ' The floor keeps small faces from getting a divider under 12. Any face length of 36 or
        ' less ends at 12.
        If BaseDivider < 12 Then BaseDivider = 12

        Return BaseDivider

    End Function

    ''' <summary>
    ''' Estimates the sheet weight of the bypass-damper junction piece from two pairs of panels.
    ''' CoilHousingWeigth calls it only when ByPassDamper is set. It passes GetBaseDivider's result
    ''' as JunctionLength, 1 as FrameThickness, 1.5 as PlateThickness and ConnectorW as
    ''' ConnectorWidth.
    ''' </summary>
    Private Function HRMJunction(ByVal JunctionHeight As Single, ByVal JunctionLength As Single, ByVal ConnectorWidth As Single, _
                                 ByVal FrameThickness As Single, ByVal PlateThickness As Single) As Single

        Dim CoilHousingWeight As Single, BaseArea As Single, BaseSideArea As Single
        ' The junction height gets a plate on each side. For example, height 48 with plate 1.5
        ' gives 51.
        Dim BaseHeight As Single = JunctionHeight + (2 * PlateThickness)
        ' Front and back panel pair, in square inches. For example, a connector of 12 with frames
        ' of 1 gives (12 + 2) × 51 × 2 = 1428.
        BaseArea = ((ConnectorWidth + (2 * FrameThickness)) * BaseHeight) * 2
        ' Side panel pair along the junction length, with the plates plus a 2-inch allowance added
        ' to the connector width. For example, (12 + 3 + 2) × 16 × 2 = 544.
        BaseSideArea = ((ConnectorWidth + (2 * PlateThickness) + 2) * JunctionLength) * 2
        Dim SheetMetalFactor As Single

        ' Same per-code factor table as HRMCoilWeight. It reads HRMInput.SheetMetal, which
        ' SheetMetalGauge may have switched on the previous loop pass. Any code other than 50, 54,
        ' 59 or 67 leaves the factor at 0, and the junction then weighs 0.
        Select Case HRMInput.SheetMetal
            Case 50 '16 GA G90 Galvanized Steel
                SheetMetalFactor = 2.656
            Case 54, 67 '14 GA Galvanized / 304 Stainless Steel
                SheetMetalFactor = 3.281
            Case 59 '16 GA 304 Stainless Steel
                SheetMetalFactor = 2.7
        End Select

        ' Dividing by 144 turns square inches into square feet before the per-square-foot factor
        ' is applied. With the figures above, (1428 + 544) / 144 × 2.656 ≈ 36.4.
        CoilHousingWeight = (BaseArea + BaseSideArea) / 144 * SheetMetalFactor

        ' Light pieces are doubled. A result of 25 becomes 50, while 36.4 stays as it is.
        If CoilHousingWeight <= 30 Then CoilHousingWeight = CoilHousingWeight * 2

        Return CoilHousingWeight

    End Function

    ''' <summary>
    ''' Weight of one heat-recovery coil section: fins, tube sheets, frames and header sheet metal,
    ''' plus 3%, with a junction allowance for styles 68, 69 and 26. CoilHousingWeigth passes the
    ''' combined supply and exhaust length (plus any separation span) as FL, 2 as R and 1.5 as U. It
    ''' calls this once per stacked section and sums the results.
    ''' </summary>
    Function HRMCoilWeight(ByVal FH As Single, ByVal THeight As Single, ByVal FL As Single, ByVal TLength As Single, ByVal Rows As Integer, _
                           ByVal ConnectorWidth As Single, ByVal R As Single, ByVal U As Single) As Single
        Dim TubesWeight As Single, FinCoilWeight As Single, CoilFramesWeight As Single, HeaderCoilsWeightExtra2 As Single, _
            HeadersTubeWeight As Single, HeaderCoilsWeightExtra1 As Single, HeaderCoilsWeightExtra3 As Single, ConnectionPlateWeight As Single, _
            ProtectionCoilWeight As Single, SheetMetalFactor As Single, CoilHousingRegion As Single, JunctionSemiCircleLength As Single

        With HRMInput
            ' Face area in square feet times rows, times a per-material factor, times FPI / 12, so
            ' 12 FPI counts as 1. Example: FH 48 and FL 96 give 32 sq ft; with 4 rows at 12 FPI
            ' that is 128 × 0.999919 ≈ 127.99.
            FinCoilWeight = FH * FL / 144 * Rows * 0.999919 * .FPI / 12 'Combination to Leave Room for Expansion
            If .FinMatrl = "Copper" Then FinCoilWeight = FH * FL / 144 * Rows * 2.765203 * .FPI / 12 'Copper Combination to Leave Room for Expansion
            ' This reads the input's Rows rather than the Rows argument. The callers always pass
            ' .Rows, so the two agree.
            ProtectionCoilWeight = ((FL + 0.625) * 0.112 + 0.028125) * FH / 1.25 * .Rows / 12
            ' The 5/8 tube raises the fin weight by 20%. It also replaces the protection formula
            ' with one using larger constants and a 1.5 spacing instead of 1.25.
            If .Tube = "5/8" Then
                FinCoilWeight = FinCoilWeight * 1.2
                ProtectionCoilWeight = ((FL + 1.25) * 0.169 + 0.05125) * FH / 1.5 * .Rows / 12
            End If

            ' Fin and protection weights form the tube weight. The 5/8 adjustment above must
            ' already be applied here.
            TubesWeight = FinCoilWeight + ProtectionCoilWeight
            ' Frame weight example: FH 48, FL 96 and 4 rows give 38.4 × 96 × 4 × 0.5 / 9.5 / 16 ≈
            ' 48.5.
            CoilFramesWeight = FH / 1.25 * FL * Rows * 0.5 / 9.5 / 16

            ' The three header panel areas are in square inches, summed and converted below.
            ' Example: a connector of 12 with THeight 51 gives (12 + 2) × 51 × 4 = 2856.
            HeaderCoilsWeightExtra1 = (ConnectorWidth + 2) * THeight * 4
            ' R is added on every edge of the panel pair. With R = 2 and the same figures: (12 +
            ' 4) × (51 + 4) × 2 = 1760.
            HeaderCoilsWeightExtra2 = (ConnectorWidth + 2 * R) * (THeight + 2 * R) * 2
            ' The U allowance is added twice across the connector width, and the panel runs the
            ' full length FL. With U = 1.5 and FL 96: (12 + 3 + 2) × 96 × 2 = 3264.
            HeaderCoilsWeightExtra3 = (ConnectorWidth + 2 * U + 2) * FL * 2

            ' Same factor table as HRMJunction. It is re-read on every loop pass, so a gauge
            ' switch made by SheetMetalGauge changes the next result.
            Select Case .SheetMetal
                Case 50 '16 GA G90 Galvanized Steel
                    SheetMetalFactor = 2.656
                Case 54, 67 '14 GA Galvanized / 304 Stainless Steel
                    SheetMetalFactor = 3.281
                Case 59 '16 GA 304 Stainless Steel
                    SheetMetalFactor = 2.7
            End Select

            ' The panel areas are converted to square feet and weighted by the gauge factor. With
            ' the three example areas: 7880 / 144 × 2.656 ≈ 145.3 for code 50.
            HeadersTubeWeight = (HeaderCoilsWeightExtra1 + HeaderCoilsWeightExtra3 + HeaderCoilsWeightExtra2) / 144 * SheetMetalFactor

            ' A 3% margin goes on top of tubes, headers and frames. The junction term below is
            ' added after the margin, so it is not scaled.
            ConnectionPlateWeight = (TubesWeight + HeadersTubeWeight + CoilFramesWeight) * 1.03

            ' Junction allowance for styles 68, 69 and 26. It always uses the 2.656 factor,
            ' whatever gauge was chosen. Example: FL 100 with 4 rows gives 2 × 100 × (1.75 − 0.5 +
            ' 9) = 2050 sq in, and 2050 × 2.656 / 144 ≈ 37.8.
            If .ModelStyleID = 68 Or .ModelStyleID = 69 Or .ModelStyleID = 26 Then
                'Junction Connection Weight
                JunctionSemiCircleLength = 2 * FL * (FL * 0.0175 - 0.5 + ConnectionPlateMount(Rows))
                CoilHousingRegion = JunctionSemiCircleLength * 2.656 / 144
                ConnectionPlateWeight += CoilHousingRegion
            End If

            Return ConnectionPlateWeight

        End With

    End Function

    ''' <summary>
    ''' Maps a row count to the mount allowance used in HRMCoilWeight's junction term: 1 to 3 rows
    ''' give 6, 4 to 6 give 9, 7 to 9 give 12, and 10 gives 13.
    ''' </summary>
    Private Function ConnectionPlateMount(ByVal CoilRows As Integer) As Single

        If CoilRows <= 3 Then
            Return 6
        ElseIf CoilRows >= 4 AndAlso CoilRows <= 6 Then
            Return 9
        ElseIf CoilRows >= 7 AndAlso CoilRows <= 9 Then
            Return 12
        ElseIf CoilRows = 10 Then
            Return 13
        End If

    End Function

    ''' <summary>
    ''' Weight of one stacked section for style 23. The fin and frame terms take the face length
    ''' twice, as if for a double face. CoilHousingWeigth calls this once per section with that
    ''' section's face height and sums the results before choosing the gauge.
    ''' </summary>
    Private Function DHPMajorModels(ByVal CoilHousingFaceHeight As Single, ByVal CoilHousingFaceLength As Single, ByVal CoilRows As Integer, _
                                    ByVal UWidth As Single, ByVal VWidth As Single, ByVal VasWidth As Single, _
                                    ByVal DepthBase As Single, ByVal WidthBase As Single, ByVal FlangeHeight As Single) As Single
        Dim CoilTubesWeight As Double, CoilHousingWeight As Double, FinCoilTubeWeight As Double, CoilFrameWeight As Double, _
            TCTubesWeight As Double, TubeSheetWeight As Double, ConnectionPlateWeight As Double

        With DHPInput
            ' Example: height 48 and length 60 give 48 × 120 / 144 = 40 sq ft. With 4 rows at 12
            ' FPI that is 40 × 4 × 0.999919 ≈ 159.99. Copper uses 2.765203 instead of 0.999919.
            FinCoilTubeWeight = CoilHousingFaceHeight * (CoilHousingFaceLength + CoilHousingFaceLength) / 144 * CoilRows * 0.999919 * .FPI / 12 'Combination to Leave Room for Expansion
            If .FinMatrl = "Copper" Then FinCoilTubeWeight = CoilHousingFaceHeight * (CoilHousingFaceLength + CoilHousingFaceLength) / 144 * CoilRows * 2.765203 * .FPI / 12 'Copper Combination to Leave Room for Expansion
            ' The 5/8 tube adds 20% here. The total gets another 20% below, so the fin part ends
            ' at 1.44 times its base value.
            If .Tube = "5/8" Then
                FinCoilTubeWeight = FinCoilTubeWeight * 1.2
            End If

            ' Tube sheets on both ends. Example: height 48, length 60 and 4 rows give 2 × 61.963 ×
            ' 0.112 × 38.4 × 4 / 12 ≈ 177.7.
            TubeSheetWeight = 2 * (CoilHousingFaceLength + 1.963) * 0.112 * CoilHousingFaceHeight / 1.25 * CoilRows / 12
            ' The face height goes into HeaderAssumeWeight's width slot, and DepthBase goes into
            ' its third slot. The header allowance therefore grows with the base depth.
            TCTubesWeight = HeaderAssumeWeight(CoilHousingFaceHeight, CoilHousingFaceLength, DepthBase)
            TubeSheetWeight += TCTubesWeight
            CoilTubesWeight = FinCoilTubeWeight + TubeSheetWeight

            ' Frame weight for both faces. Example: height 48, length 60 and 4 rows give 38.4 ×
            ' 120 × 4 × 0.5 / 9.5 / 16 ≈ 60.6.
            CoilFrameWeight = CoilHousingFaceHeight / 1.25 * (CoilHousingFaceLength + CoilHousingFaceLength) * CoilRows * 0.5 / 9.5 / 16
            '1.15 for to add rough welds
            CoilHousingWeight = DHPCoilHousingSheetMetalWeight(UWidth, VWidth, VasWidth, DepthBase, WidthBase, FlangeHeight, _
                                                               CoilHousingFaceHeight, CoilHousingFaceLength, CoilRows) * 1.15
            ' The housing sheet weight (already ×1.15 for welds) is added to tubes and frames. The
            ' sum is then raised by 6% per row, so 4 rows multiply it by 1.24 and 6 rows by 1.36.
            ConnectionPlateWeight = (CoilTubesWeight + CoilFrameWeight + CoilHousingWeight) * (1 + CoilRows * 2 * 0.03)

            ' This second 5/8 factor applies to the whole section, including the housing sheet
            ' metal.
            If .Tube = "5/8" Then
                ConnectionPlateWeight = ConnectionPlateWeight * 1.2
            End If

            Return ConnectionPlateWeight

        End With

    End Function

    ''' <summary>
    ''' Weight for styles 21 and 22, which CoilHousingWeigth calls once with the full face height.
    ''' The fin and frame terms read FH, FL and Rows from the input. The tube-sheet length and
    ''' header allowance use the arguments. The caller passes VasBase as DrainPanWidth and BaseDepth
    ''' as DepthBase. UWidth does not enter the result.
    ''' </summary>
    Private Function DHPMinorModels(ByVal CoilHousingFaceHeight As Single, ByVal CoilHousingFaceLength As Single, ByVal CoilRows As Integer, _
                                    ByVal UWidth As Single, ByVal DrainPanWidth As Single, ByVal DepthBase As Single) As Single
        Dim CoilTubesWeight As Single, TCTubesWeight As Single, FinCoilTubeWeight As Single, CoilFrameWeight As Single, _
            DrainPanWeight As Single, TubeSheetWeight As Single, ConnectionPlateWeight As Single

        With DHPInput
            ' This is the double-face fin formula from DHPMajorModels, fed from the input's FH, FL
            ' and Rows.
            FinCoilTubeWeight = .FH * (.FL + .FL) / 144 * .Rows * 0.999919 * .FPI / 12 'Combination to Leave Room for Expansion
            If .FinMatrl = "Copper" Then FinCoilTubeWeight = .FH * (.FL + .FL) / 144 * .Rows * 2.765203 * .FPI / 12 'Copper Combination to Leave Room for Expansion
            If .Tube = "5/8" Then
                FinCoilTubeWeight = FinCoilTubeWeight * 1.2
            End If

            ' Tube-sheet length comes from the argument, while height and rows come from the
            ' input. For styles 21 and 22 the caller passes .FL and .FH, so the two sources match.
            TubeSheetWeight = 2 * (CoilHousingFaceLength + 1.963) * 0.112 * .FH / 1.25 * .Rows / 12
            TCTubesWeight = HeaderAssumeWeight(CoilHousingFaceHeight, CoilHousingFaceLength, DepthBase)
            TubeSheetWeight += TCTubesWeight
            CoilTubesWeight = FinCoilTubeWeight + TubeSheetWeight

            ' The frame weight also counts the face length twice.
            CoilFrameWeight = .FH / 1.25 * (.FL + .FL) * .Rows * 0.5 / 9.5 / 16
            '1.15 for to add rough welds
            DrainPanWeight = (DrainPanWidth + 2) * .FH * 2 / 144 * 2.656 * 1.15
            ' The drain pan uses a fixed 2.656 factor and a 1.15 weld allowance. Example: width 10
            ' and FH 48 give 12 × 48 × 2 / 144 × 2.656 × 1.15 ≈ 24.4. The sum is then raised by 6%
            ' per row, as for style 23.
            ConnectionPlateWeight = (CoilTubesWeight + CoilFrameWeight + DrainPanWeight) * (1 + CoilRows * 2 * 0.03)

            ' The 5/8 tube scales the whole result by 1.2, on top of the fin-weight increase
            ' above.
            If .Tube = "5/8" Then
                ConnectionPlateWeight = ConnectionPlateWeight * 1.2
            End If

            Return ConnectionPlateWeight

        End With

    End Function

    ''' <summary>
    ''' Header allowance: width / 1.25 / 2 × 0.182 / 12 × the third argument, doubled when the face
    ''' length is 80 or more. Example: width 48 with a third argument of 10 gives 19.2 × 0.182 / 12
    ''' × 10 ≈ 2.91, or ≈ 5.82 once the length reaches 80. Callers fill the third slot with the base
    ''' depth.
    ''' </summary>
    Private Function HeaderAssumeWeight(ByVal BaseHousingWidth As Single, ByVal CoilHousingFaceLength As Single, ByVal CoilRows As Single) As Single

        Dim CoilFrameWeightNear As Single = (BaseHousingWidth / 1.25 / 2 * 0.182 / 12) * CoilRows
        If CoilHousingFaceLength >= 80 Then CoilFrameWeightNear = CoilFrameWeightNear * 2
        Return CoilFrameWeightNear

    End Function

    ''' <summary>
    ''' Sheet-metal weight of the style 23 housing. Each panel area is built in square inches as a
    ''' height times an unfolded width, where flanges or walls are added twice. All areas are summed
    ''' with multipliers, then turned into weight through /144 and the gauge factor. Every "Weight"
    ''' local below is still an area until the final line.
    ''' </summary>
    Private Function DHPCoilHousingSheetMetalWeight(ByVal UWidth As Single, ByVal VWidth As Single, ByVal VasWidth As Single, _
                                                    ByVal DepthBase As Single, ByVal WidthBase As Single, ByVal FlangeHeight As Single, _
                                                    ByVal CoilHousingFaceHeight As Single, ByVal CoilHousingFaceLength As Single, ByVal Rows As Integer) As Single

        Dim SheetMetalFactor As Single
        Dim UcaseSheetMetalWidth As Single

        ' Each gauge code sets both the weight factor and the edge allowance that is added to or
        ' removed from panel sizes. An unmatched code leaves both at 0.
        Select Case DHPInput.SheetMetal
            Case 50 '16 GA G90 Galvanized Steel
                SheetMetalFactor = 2.656
                UcaseSheetMetalWidth = 0.0625
            Case 54, 67 '14 GA Galvanized / 304 Stainless Steel
                SheetMetalFactor = 3.281
                UcaseSheetMetalWidth = 0.071428575
            Case 59 '16 GA 304 Stainless Steel
                SheetMetalFactor = 2.7
                UcaseSheetMetalWidth = 0.0625
        End Select

        ' The panel height is the face height plus both flanges, less 1/4. Example: face 48 with
        ' flange 1.75 gives 51.25.
        Dim CoilHRegionFaceHeight As Single = CoilHousingFaceHeight + FlangeHeight * 2 - 1 / 4
        ' The header panel length is the base width less four edge allowances and a 0.02
        ' clearance.
        Dim CoilHRegionFaceLength As Single = WidthBase - (4 * UcaseSheetMetalWidth) - 0.02
        Dim CoilHRegionThickness As Single = UWidth - 1 / 16
        ' A header panel unfolds to its length plus a return on each side of the U width less
        ' 1/16.
        Dim CoilHRegionHeadersWeight As Single = CoilHRegionFaceHeight * (CoilHRegionFaceLength + (2 * CoilHRegionThickness))
        Dim CoilHRegionNearSmallWidth As Single = DepthBase + 2 * UcaseSheetMetalWidth + 0.038
        Dim CoilHRegionNearSmallLength As Single = VWidth
        Dim CoilHRegionNearSmallWeight As Single = CoilHRegionFaceHeight * (CoilHRegionNearSmallWidth + (2 * CoilHRegionNearSmallLength))
        ' The large near panel wraps the base depth, two runs of the base width and two edge
        ' returns, each adjusted by the gauge allowance.
        Dim CoilHRegionNearLargeWidth As Single = DepthBase + (2 * UcaseSheetMetalWidth) + (2 * (WidthBase - (2 * UcaseSheetMetalWidth) - 0.2)) + (2 * (UcaseSheetMetalWidth + 0.01))
        Dim CoilHRegionNearLargeLength As Single = VWidth + VasWidth - 0.125
        Dim CoilHRegionNearLargeWeight As Single = CoilHRegionFaceHeight * (CoilHRegionNearLargeWidth + (2 * CoilHRegionNearLargeLength))
        Dim CoilHRegionFarSmallLength As Single = CoilHousingFaceLength - (2 * UcaseSheetMetalWidth)
        Dim CoilHRegionFarSmallWidth As Single = ((FlangeHeight * 2) - 1 / 4) / 2 - 1 / 32
        ' The far small panel height grows 1.0825 per row, the same per-row value
        ' CoilHousingWeigth uses for 1/2 tubes.
        Dim CoilHRegionFarSmallHeight As Single = 1.0825 * Rows
        Dim CoilHRegionFarSmallWeight As Single = (CoilHRegionFarSmallLength + 2 * CoilHRegionFarSmallWidth) * (CoilHRegionFarSmallHeight + 2 * CoilHRegionFarSmallWidth)
        Dim CoilHRegionFaceWeight As Single = CoilHRegionFaceHeight * WidthBase
        ' The far large width spans the face length plus the U, V and Vas widths, less two edge
        ' allowances. Its height then adds 2.5.
        Dim CoilHRegionFarLargeWidth As Single = CoilHousingFaceLength + UWidth + VWidth + VasWidth - UcaseSheetMetalWidth * 2
        Dim CoilHRegionFarLargeHeight As Single = CoilHRegionFarLargeWidth + 2.5
        Dim CoilHRegionFarLargeThickness As Single = CoilHRegionFaceLength + 0.02 + 2 * UcaseSheetMetalWidth
        Dim CoilHRegionFarLargeWall As Single = FlangeHeight - 1 / 16
        Dim CoilHRegionFarLargeWeight As Single = CoilHRegionFarLargeHeight * (CoilHRegionFarLargeThickness + 2 * CoilHRegionFarLargeWall)

        ' The final sum counts two header panels, one of each near panel, and four each of the far
        ' small, face and far large panels. It then converts square inches to square feet and
        ' applies the gauge factor.
        Return ((2 * CoilHRegionHeadersWeight) + CoilHRegionNearSmallWeight + CoilHRegionNearLargeWeight + (4 * (CoilHRegionFarSmallWeight + CoilHRegionFaceWeight + CoilHRegionFarLargeWeight))) / 144 * SheetMetalFactor

    End Function

    ''' <summary>
    ''' Checks the current SheetMetal code against the wanted gauge: 14 accepts codes 54 and 67, and
    ''' 16 accepts 50 and 59. If the code fits, it fills the text and options and returns True. If
    ''' not, it swaps to the same material at the wanted gauge, writes the new code to both results
    ''' and HRMInput, and returns False so the caller's loop recomputes. A gauge other than 14 or
    ''' 16, or an unlisted code, returns True, so the caller's loop stops.
    ''' </summary>
    Private Function SheetMetalGauge(ByVal Gauge As Integer, ByRef Results As clsHRMResults) As Boolean

        Dim Finished As Boolean = True

        Select Case Gauge
            Case 14
                Select Case HRMInput.SheetMetal
                    Case 54, 67
                        ' The options list holds the two codes of the accepted gauge, for either
                        ' material.
                        Results.SheetMetalOptions = New Integer() {54, 67}
                        If HRMInput.SheetMetal = 54 Then
                            Results.SheetMetalText = "14 GA G90 Galvanized Steel"
                        Else
                            Results.SheetMetalText = "14 GA 304 Stainless Steel"
                        End If
                        Finished = True
                    Case 50, 59
                        ' The material is kept across the switch: stainless 59 goes to 67 and
                        ' galvanized 50 goes to 54.
                        If HRMInput.SheetMetal = 59 Then
                            Results.SheetMetal = 67
                            HRMInput.SheetMetal = 67
                            Results.SheetMetalText = "14 GA 304 Stainless Steel"
                        Else
                            Results.SheetMetal = 54
                            HRMInput.SheetMetal = 54
                            Results.SheetMetalText = "14 GA G90 Galvanized Steel"
                        End If
                        Results.SheetMetalOptions = New Integer() {54, 67}
                        ' False makes the caller run the weight formulas again with the factor for
                        ' the new code.
                        Finished = False
                End Select
            Case 16
                Select Case HRMInput.SheetMetal
                    Case 54, 67
                        ' Stainless 67 steps down to 59 and galvanized 54 steps down to 50.
                        If HRMInput.SheetMetal = 67 Then
                            Results.SheetMetal = 59
                            HRMInput.SheetMetal = 59
                            Results.SheetMetalText = "16 GA 304 Stainless Steel"
                        Else
                            Results.SheetMetal = 50
                            HRMInput.SheetMetal = 50
                            Results.SheetMetalText = "16 GA G90 Galvanized Steel"
                        End If
                        Results.SheetMetalOptions = New Integer() {50, 59}
                        ' As in the 14 gauge branch, False forces another pass with the lighter
                        ' factor.
                        Finished = False
                    Case 50, 59
                        Results.SheetMetalOptions = New Integer() {50, 59}
                        If HRMInput.SheetMetal = 50 Then
                            Results.SheetMetalText = "16 GA G90 Galvanized Steel"
                        Else
                            Results.SheetMetalText = "16 GA 304 Stainless Steel"
                        End If
                        Finished = True
                End Select
        End Select

        Return Finished

    End Function

    ''' <summary>
    ''' Same gauge switch as the HRM overload, driven by DHPInput. In the accepted cases it also
    ''' copies the current code into Results.SheetMetal, so the results always carry the final code.
    ''' </summary>
    Private Function SheetMetalGauge(ByVal Gauge As Integer, ByRef Results As clsDHPResults) As Boolean

        Dim Finished As Boolean = True

        Select Case Gauge
            Case 14
                Select Case DHPInput.SheetMetal
                    Case 54, 67
                        Results.SheetMetalOptions = New Integer() {54, 67}
                        Results.SheetMetal = DHPInput.SheetMetal
                        If DHPInput.SheetMetal = 54 Then
                            Results.SheetMetalText = "14 GA G90 Galvanized Steel"
                        Else
                            Results.SheetMetalText = "14 GA 304 Stainless Steel"
                        End If
                        Finished = True
                    Case 50, 59
                        If DHPInput.SheetMetal = 59 Then
                            Results.SheetMetal = 67
                            ' The switched code is written into DHPInput. The next DHPMajorModels
                            ' or DHPMinorModels pass, and OrderCodeDHP later, both read the new
                            ' value.
                            DHPInput.SheetMetal = 67
                            Results.SheetMetalText = "14 GA 304 Stainless Steel"
                        Else
                            Results.SheetMetal = 54
                            DHPInput.SheetMetal = 54
                            Results.SheetMetalText = "14 GA G90 Galvanized Steel"
                        End If
                        Results.SheetMetalOptions = New Integer() {54, 67}
                        Finished = False
                End Select
            Case 16
                Select Case DHPInput.SheetMetal
                    Case 54, 67
                        If DHPInput.SheetMetal = 67 Then
                            Results.SheetMetal = 59
                            DHPInput.SheetMetal = 59
                            Results.SheetMetalText = "16 GA 304 Stainless Steel"
                        Else
                            Results.SheetMetal = 50
                            DHPInput.SheetMetal = 50
                            Results.SheetMetalText = "16 GA G90 Galvanized Steel"
                        End If
                        Results.SheetMetalOptions = New Integer() {50, 59}
                        Finished = False
                    Case 50, 59
                        If DHPInput.SheetMetal = 50 Then
                            Results.SheetMetalText = "16 GA G90 Galvanized Steel"
                        Else
                            Results.SheetMetalText = "16 GA 304 Stainless Steel"
                        End If
                        Results.SheetMetalOptions = New Integer() {50, 59}
                        Results.SheetMetal = DHPInput.SheetMetal
                        Finished = True
                End Select
        End Select

        Return Finished

    End Function

    ''' <summary>
    ''' Builds the DHP order code as a list of text pieces joined with no separator. The code runs:
    ''' D and a style letter; fin, refrigerant and metal letters; sections, rows and FPI; face
    ''' height digits; face length digits; span digits; airflow and options; then style-specific
    ''' tails. Style 28 drops some pieces and appends a full second segment with its own offset,
    ''' header and coating fields.
    ''' </summary>
    Private Sub OrderCodeDHP(ByRef DHPResults As clsDHPResults)

        ' Integers added to this list are turned into their text form, so each digit becomes one
        ' character in the joined code.
        Dim codeBuilder As List(Of String) = New List(Of String)

        Dim Temp1 As Integer
        Dim Temp2 As Integer
        Dim Temp3 As Integer
        Dim Temp4 As Integer
        Dim Temp5 As Integer
        Dim Temp6 As Integer
        Dim Temp7 As Integer
        Dim Temp8 As Integer
        Dim Temp9 As Integer
        Dim Temp10 As Integer
        Dim Temp11 As Integer
        Dim Temp12 As Integer
        Dim Temp13 As Integer
        Dim Temp14 As Integer

        Dim WidthOrderCode As Single

        Dim OrderStringBuiler As New System.Text.StringBuilder

        With DHPInput

            codeBuilder.Add("D")

            If .ModelStyleID = 21 Then '21
                codeBuilder.Add("F")
            ElseIf .ModelStyleID = 22 Then '22
                codeBuilder.Add("S")
            ElseIf .ModelStyleID = 23 Then '23
                codeBuilder.Add("U")
            ElseIf .ModelStyleID = 28 Then '28
                codeBuilder.Add("V")
            End If

            codeBuilder.Add("-")

            ' The material text must match exactly. Any other value adds no letter and shortens
            ' the code by one character.
            If .FinMatrl = "Aluminum" Then
                codeBuilder.Add("A")
            ElseIf .FinMatrl = "Copper" Then
                codeBuilder.Add("C")
            End If

            If .Refrigerant = 33 Then 'HFC22 Refrigerant
                codeBuilder.Add("M")
            ElseIf .Refrigerant = 31 Then 'HFC134A Refrigerant
                codeBuilder.Add("N")
            End If

            ' This runs after CoilHousingWeigth, so the letter reflects a gauge switch made by
            ' SheetMetalGauge. 50 and 54 give G, while 59 and 67 give S.
            If .SheetMetal = 50 Or .SheetMetal = 54 Then
                codeBuilder.Add("G")
            ElseIf .SheetMetal = 59 Or .SheetMetal = 67 Then
                codeBuilder.Add("S")
            End If

            codeBuilder.Add("-")

            codeBuilder.Add(.StackingSections)

            ' Rows are written as two characters, a tens flag then the remainder. 12 rows give
            ' "12" and 6 rows give "06".
            If .Rows >= 10 Then
                codeBuilder.Add("1")
            Else
                codeBuilder.Add("0")
            End If

            If .Rows >= 10 Then
                codeBuilder.Add(.Rows - 10)
            Else
                codeBuilder.Add(.Rows)
            End If

            ' FPI uses the same two-character form. 14 gives "14" and 8 gives "08".
            If .FPI >= 10 Then
                codeBuilder.Add("1")
            Else
                codeBuilder.Add("0")
            End If

            If .FPI >= 10 Then
                codeBuilder.Add(.FPI - 10)
            Else
                codeBuilder.Add(.FPI)
            End If

            If .ModelStyleID <> 28 Then
                codeBuilder.Add("A")
            End If

            codeBuilder.Add("-")

            ' Face height is written digit by digit as hundreds, tens, units, tenths and
            ' hundredths. Example: 36.25 gives 0, 3, 6, 2 and 5. Style 28 skips the hundredths,
            ' giving "0362".
            Temp1 = Fix(.Fh / 100)
            codeBuilder.Add(Temp1)

            Temp2 = Fix((.Fh / 10) - (Temp1 * 10))
            codeBuilder.Add(Temp2)

            Temp3 = Fix(.Fh - (Temp1 * 100) - (Temp2 * 10))
            codeBuilder.Add(Temp3)

            Temp4 = Fix((.Fh * 10) - (Temp1 * 1000) - (Temp2 * 100) - (Temp3 * 10))
            codeBuilder.Add(Temp4)

            If .ModelStyleID <> 28 Then
                Temp5 = Fix((.Fh * 100) - (Temp1 * 10000) - (Temp2 * 1000) - (Temp3 * 100) - (Temp4 * 10))
                codeBuilder.Add(Temp5)
            End If

            codeBuilder.Add("-")

            ' Face length always uses five digits. Example: 96.5 gives 0, 9, 6, 5 and 0.
            Temp6 = Fix(.Fl / 100)
            codeBuilder.Add(Temp6)

            Temp7 = Fix((.Fl / 10) - (Temp6 * 10))
            codeBuilder.Add(Temp7)

            Temp8 = Fix(.Fl - (Temp6 * 100) - (Temp7 * 10))
            codeBuilder.Add(Temp8)

            Temp9 = Fix((.Fl * 10) - (Temp6 * 1000) - (Temp7 * 100) - (Temp8 * 10))
            codeBuilder.Add(Temp9)

            Temp10 = Fix((.Fl * 100) - (Temp6 * 10000) - (Temp7 * 1000) - (Temp8 * 100) - (Temp9 * 10))
            codeBuilder.Add(Temp10)

            codeBuilder.Add("-")

            If .ModelStyleID <> 28 Then
                ' The span is written as tens, units, tenths and hundredths, which fits values
                ' under 100. Example: 12.5 gives 1, 2, 5 and 0.
                Temp11 = Fix(.spanPreCoolReheat / 10)
                codeBuilder.Add(Temp11)
                Temp12 = Fix(.spanPreCoolReheat - (Temp11 * 10))
                codeBuilder.Add(Temp12)
                Temp13 = Fix((.spanPreCoolReheat * 10) - (Temp11 * 100) - (Temp12 * 10))
                codeBuilder.Add(Temp13)
                Temp14 = Fix((.spanPreCoolReheat * 100) - (Temp11 * 1000) - (Temp12 * 100) - (Temp13 * 10))
                codeBuilder.Add(Temp14)
            End If

            ' Only the three listed airflow texts add a letter. Anything else adds nothing.
            If .AirFLowDirection = "Left" Then
                codeBuilder.Add("L")
            ElseIf .AirFLowDirection = "Right" Then
                codeBuilder.Add("R")
            ElseIf .AirFLowDirection = "Unknown" Then
                codeBuilder.Add("X")
            End If

            ' Style 28 adds a control letter here. If neither MC flag is set, no letter is added.
            If .ModelStyleID = 28 Then
                If .HPTMC = True Then
                    codeBuilder.Add("M")
                ElseIf .OtherMC = True Then
                    codeBuilder.Add("X")
                End If

            End If

            codeBuilder.Add("-")

            If .ModelStyleID = 28 Then

                ' For style 28, Coils 1 or 2 means the coating applies to this first segment.
                ' Coating 3 with Coils 3 falls through to X here. Coating 2 with Coils 3 adds no
                ' letter.
                If .Coating = 2 AndAlso (.Coils = 1 OrElse .Coils = 2) Then
                    codeBuilder.Add("E")
                ElseIf .Coating = 3 AndAlso (.Coils = 1 OrElse .Coils = 2) Then
                    codeBuilder.Add("H")
                ElseIf .Coating = 1 OrElse .Coating = 3 Then
                    codeBuilder.Add("X")
                End If

                codeBuilder.Add("-")

            Else

                ' Other styles take the coating letter directly from the coating code.
                If .Coating = 2 Then
                    codeBuilder.Add("E")
                ElseIf .Coating = 3 Then
                    codeBuilder.Add("H")
                ElseIf .Coating = 1 Then
                    codeBuilder.Add("X")
                End If

            End If

            ' The style 28 tail encodes the second segment: offset ratio, control and offset
            ' letters, header size letters, face length, airflow, MC, coating and the ListAdds
            ' flag.
            If .ModelStyleID = 28 Then

                Dim UFaceHeight As Single
                Dim VasFaceHeight As Single

                Dim UnSheathingA As Integer

                ' Section height is the face height divided by the stacking count. Count 1 assigns
                ' the Single to an Integer, which rounds, while the other counts truncate with
                ' Fix.
                If .StackingSections = 1 Then UnSheathingA = .Fh
                If .StackingSections = 2 Then UnSheathingA = Fix(.Fh / 2)
                If .StackingSections = 3 Then UnSheathingA = Fix(.Fh / 3)
                If .StackingSections = 4 Then UnSheathingA = Fix(.Fh / 4)
                If .StackingSections = 5 Then UnSheathingA = Fix(.Fh / 5)

                Dim Temp1A, Temp2A, Temp3A As Integer

                ' The offset is written as a ratio of the section height in three digits: units,
                ' tenths and hundredths. Example: offset 3 with a section height of 24 gives
                ' 0.125, encoded as 0, 1 and 2.
                Temp1A = Fix(.Offset / UnSheathingA)
                codeBuilder.Add(Temp1A)

                Temp2A = Fix(.Offset * 10 / UnSheathingA - (Temp1A * 10))
                codeBuilder.Add(Temp2A)

                Temp3A = Fix(.Offset * 100 / UnSheathingA - (Temp1A * 100) - (Temp2A * 10))
                codeBuilder.Add(Temp3A)

                ' Control 84 gives M and every other control gives X.
                If .ControlID = 84 Then
                    codeBuilder.Add("M")
                Else
                    codeBuilder.Add("X")
                End If

                ' A zero offset gives L. A positive offset gives B or C depending on which MC flag
                ' is set, with OtherMC checked first.
                If .Offset = 0 Then
                    codeBuilder.Add("L")
                ElseIf .OtherMC = True AndAlso .Offset > 0 Then
                    codeBuilder.Add("B")
                ElseIf .HPTMC = True AndAlso .Offset > 0 Then
                    codeBuilder.Add("C")
                End If

                UFaceHeight = 0
                Dim LargestCFM As Single = 0

                ' The larger of the two airflows drives both header-size estimates below. On a tie
                ' the first airflow is used, with the same value.
                If .Cfmo >= .Cfmr Then
                    LargestCFM = .Cfmo
                Else
                    LargestCFM = .Cfmr
                End If

                ' Fitted curve for each row count. A row count other than 2, 4 or 6 leaves 0,
                ' which is nearest 1.375 and gives A. Example: 4 rows at 40000 give 0.5404 +
                ' 1.2243 ≈ 1.765, which is nearest 1.625 and gives B.
                If .Rows = 2 Then
                    UFaceHeight = 0.598684211 + 0.0000298812 * LargestCFM
                ElseIf .Rows = 4 Then
                    UFaceHeight = 0.540446594 + 0.0000306066 * LargestCFM
                ElseIf .Rows = 6 Then
                    UFaceHeight = 0.930555556 + 0.0000143369 * LargestCFM + 0.000000000418729 * (LargestCFM ^ 2)
                End If

                Dim UnSheathingUList() As Double = New Double() {1.375, 1.625, 2.125}
                ' Picks the listed size with the smallest absolute distance. LINQ OrderBy is
                ' stable, so an exact tie goes to the smaller size, which is listed first.
                Dim ClosestU As Double = (From n In UnSheathingUList Select n, distance = Math.Abs(n - UFaceHeight) Order By distance).First.n

                ' Exact equality works because ClosestU is taken unchanged from the list.
                If ClosestU = 1.375 Then
                    codeBuilder.Add("A")
                ElseIf ClosestU = 1.625 Then
                    codeBuilder.Add("B")
                ElseIf ClosestU = 2.125 Then
                    codeBuilder.Add("C")
                End If

                VasFaceHeight = 0

                ' Example: 4 rows at 20000 give 1.3303 + 1.5236 − 0.1589 ≈ 2.695. That is 0.07
                ' from 2.625 and 0.43 from 3.125, so the letter is D.
                If .Rows = 2 Then
                    VasFaceHeight = 1.455884004 + 0.0000677293 * LargestCFM - 0.000000000258174 * (LargestCFM ^ 2)
                ElseIf .Rows = 4 Then
                    VasFaceHeight = 1.330293539 + 0.0000761779 * LargestCFM - 0.000000000397189 * (LargestCFM ^ 2)
                ElseIf .Rows = 6 Then
                    VasFaceHeight = 1.331541833 + 0.0000538371 * LargestCFM + 0.0000000000355785 * (LargestCFM ^ 2)
                End If

                Dim UnSheathingVasList() As Double = New Double() {1.375, 1.625, 2.125, 2.625, 3.125, 3.625, 4.125}
                ' Same stable nearest-value pick as for ClosestU, over seven sizes.
                Dim ClosestVas As Double = (From n In UnSheathingVasList Select n, distance = Math.Abs(n - VasFaceHeight) Order By distance).First.n

                If ClosestVas = 1.375 Then
                    codeBuilder.Add("A")
                ElseIf ClosestVas = 1.625 Then
                    codeBuilder.Add("B")
                ElseIf ClosestVas = 2.125 Then
                    codeBuilder.Add("C")
                ElseIf ClosestVas = 2.625 Then
                    codeBuilder.Add("D")
                ElseIf ClosestVas = 3.125 Then
                    codeBuilder.Add("E")
                ElseIf ClosestVas = 3.625 Then
                    codeBuilder.Add("F")
                ElseIf ClosestVas = 4.125 Then
                    codeBuilder.Add("G")
                End If

                codeBuilder.Add("-")

                ' The second segment repeats the face length in the same five-digit form.
                Temp6 = Fix(.Fl / 100)
                codeBuilder.Add(Temp6)

                Temp7 = Fix((.Fl / 10) - (Temp6 * 10))
                codeBuilder.Add(Temp7)

                Temp8 = Fix(.Fl - (Temp6 * 100) - (Temp7 * 10))
                codeBuilder.Add(Temp8)

                Temp9 = Fix((.Fl * 10) - (Temp6 * 1000) - (Temp7 * 100) - (Temp8 * 10))
                codeBuilder.Add(Temp9)

                Temp10 = Fix((.Fl * 100) - (Temp6 * 10000) - (Temp7 * 1000) - (Temp8 * 100) - (Temp9 * 10))
                codeBuilder.Add(Temp10)

                If .AirFLowDirection = "Left" Then
                    codeBuilder.Add("L")
                ElseIf .AirFLowDirection = "Right" Then
                    codeBuilder.Add("R")
                ElseIf .AirFLowDirection = "Unknown" Then
                    codeBuilder.Add("X")
                End If

                ' Here any state other than HPTMC gives X. The first segment added no letter when
                ' neither flag was set.
                If .HPTMC = True Then
                    codeBuilder.Add("M")
                Else
                    codeBuilder.Add("X")
                End If

                ' The second segment takes the coating when Coils is 1 or 3. Coating 2 with Coils
                ' 2 adds no letter here.
                If .Coating = 2 AndAlso (.Coils = 1 OrElse .Coils = 3) Then
                    codeBuilder.Add("E")
                ElseIf .Coating = 3 AndAlso (.Coils = 1 OrElse .Coils = 3) Then
                    codeBuilder.Add("H")
                ElseIf .Coating = 1 OrElse .Coating = 3 Then
                    codeBuilder.Add("X")
                End If

                codeBuilder.Add("-")

                ' S when ListAdds is set, otherwise X.
                If .ListAdds = True Then
                    codeBuilder.Add("S")
                Else
                    codeBuilder.Add("X")
                End If

            Else

                ' The control letter for other styles depends on ControlID together with
                ' ProductType or ControlStages. A combination not listed adds no letter.
                If .ControlID = 5 AndAlso .ProductType = 71 Then
                    codeBuilder.Add("X")
                ElseIf .ControlID = 5 AndAlso .ProductType = 70 Then
                    codeBuilder.Add("Z")
                ElseIf .ControlID = 7 And .ControlStages = 3 Then
                    codeBuilder.Add("A")
                ElseIf .ControlID = 8 And .ControlStages = 3 Then
                    codeBuilder.Add("B")
                ElseIf .ControlID = 7 And .ControlStages = 4 Then
                    codeBuilder.Add("C")
                ElseIf .ControlID = 8 And .ControlStages = 4 Then
                    codeBuilder.Add("D")
                End If

                ' This reads DHPResults.FlangeSize before ProcessDrawing overwrites it with the
                ' input flange plus an allowance. The test therefore uses the value the field held
                ' when this method ran.
                If DHPResults.FlangeSize > 0 Or .ListAdds = True Then
                    codeBuilder.Add("S")
                Else
                    codeBuilder.Add("X")
                End If

            End If

            ' The pieces are joined with no separator. Dashes appear only where "-" pieces were
            ' added.
            DHPResults.OrderCode = String.Join("", codeBuilder.ToArray())

        End With

    End Sub

    ''' <summary>
    ''' Adjusts a DHP weight for ProductType 70. It scales the weight by a height ratio and adds fin
    ''' and sheet strips at a fixed 2.656 factor. It also adds a term that becomes negative whenever
    ''' the ratio exceeds 1. It reads TotalHeight, MinMaxAB, MaxB, CoilWidth and TotalLength from
    ''' results, so ModDrawingCalcs must fill those first.
    ''' </summary>
    Friend Function DHPZWeightAdder(ByVal dhpResults As clsDHPResults, ByVal weight As Single) As Single

        ' Example: FL 100 with a total height of 70 gives 1 + 3.5 / 70 = 1.05.
        Dim DHPHeightPCT As Single = (1 + ((DHPInput.FL * 0.0175 * 2) / dhpResults.TotalHeight))
        ' Example: 4 rows at FL 100 give 4 × 1.08 × 100 × 4 = 1728, which later becomes 1728 ×
        ' 2.656 / 144 ≈ 31.9.
        Dim CoilFinLength As Single = DHPInput.Rows * 1.08 * DHPInput.FL * 4

        ' MinMaxAB appears twice, once alone and once added to MaxB. The strip runs the full face
        ' length.
        Dim CoilSheetMetal As Single = (DHPInput.FlangeSize + 0.75 + dhpResults.MinMaxAB + (dhpResults.MinMaxAB + dhpResults.MaxB)) * DHPInput.FL

        Dim CoilFinRegion As Single = (CoilFinLength * 2.656) / 144
        Dim CoilSheetMetalRegion As Single = (CoilSheetMetal * 2.656) / 144

        ' With the ratio of 1.05 above, (1 − 1.05) is −0.05, so this term takes weight away.
        Dim Sheet14GAEqual As Single = (((DHPInput.FlangeSize + 0.75) * 2 + dhpResults.CoilWidth) * (DHPInput.FL + dhpResults.TotalLength) * 4 * (1 - DHPHeightPCT)) * 2.656 / 144

        ' The scaled weight plus the strip terms becomes the returned weight. CoilHousingWeigth
        ' then checks it against the 2500 threshold.
        Dim DHPZWeight As Single = ((weight * DHPHeightPCT) + CoilFinRegion + CoilSheetMetalRegion + Sheet14GAEqual)

        Return DHPZWeight

    End Function

    ''' <summary>
    ''' Lists the stacking counts allowed for a face size. Below 25 only 1 is allowed. From 25 to
    ''' 37.49 the options are 1 or 2. From 37.5 to 75 they are 1, 2 or 3. From 75.01 to 150 they are
    ''' 2 or 3, and from 150.01 to 225 only 3. Any value outside these ranges gets an empty array.
    ''' Examples: 60 gives {1, 2, 3} and 100 gives {2, 3}.
    ''' </summary>
    Public Function LoadSections(ByVal FH As Single) As Integer()

        Select Case FH
            Case Is < 25
                Return New Integer(0) {1}
            Case 25 To 37.49
                Return New Integer(1) {1, 2}
            Case 37.5 To 75
                Return New Integer(2) {1, 2, 3}
            Case 75.01 To 150
                Return New Integer(1) {2, 3}
            Case 150.01 To 225
                Return New Integer(0) {3}
            Case Else
                Return New Integer(-1) {}
        End Select

    End Function

    ''' <summary>
    ''' Saves the allowed stacking counts to the results. If the chosen count is not among them, it
    ''' adds an error Diag and stops, leaving the other results unset. Otherwise it runs the full
    ''' DHP calculation.
    ''' </summary>
    Public Sub ProcessDrawing(ByRef dhpResults As clsDHPResults, _debug As List(Of Diag))

        Dim sections = LoadSections(DHPInput.FH)
        dhpResults.PossStackingSections = sections

        If Not (sections.Contains(DHPInput.StackingSections)) Then

            Dim d As New Diag()
            d.Errors = "Stacking sections does not match any of the allowable options for this size. Please check the PossStackingSections output variable to see the values allowed for this size."
            _debug.Add(d)

        Else
            ProcessDrawing(dhpResults)
        End If


    End Sub

    ''' <summary>
    ''' Style 26 is sized by FLSupply and all other styles by FHSupply. For style 26 it also sets
    ''' HRMOA when DBsi is below DBei; this is set before validation, so it stays set even when the
    ''' stacking check fails. OrderCodeHRM later reads HRMOA to choose which face height goes first.
    ''' </summary>
    Public Sub ProcessDrawing(ByRef hrnResults As clsHRMResults, _debug As List(Of Diag))

        Dim sections As Integer()

        If HRMInput.ModelStyleID = 26 Then
            If HRMInput.DBsi < HRMInput.DBei Then
                hrnResults.HRMOA = 1
            End If
            sections = LoadSections(HRMInput.FLSupply)
        Else
            sections = LoadSections(HRMInput.FHSupply)
        End If

        hrnResults.PossStackingSections = sections

        If Not (sections.Contains(HRMInput.StackingSections)) Then

            Dim d As New Diag()
            d.Errors = "Stacking sections does not match any of the allowable options for this size. Please check the PossStackingSections output variable to see the values allowed for this size."
            _debug.Add(d)


        Else
            ProcessDrawing(hrnResults)
        End If


    End Sub

    ''' <summary>
    ''' Order matters here. The ModDrawingCalcs steps fill the dimensions that the weight code
    ''' reads. The weight loop may switch SheetMetal, which the order code then reads. FlangeSize is
    ''' overwritten only after the order code has tested it.
    ''' </summary>
    Private Sub ProcessDrawing(ByRef dhpResults As clsDHPResults)

        ' The drawing calculations are built on the same DHPInput, so they see the input as it
        ' stands before any gauge switch.
        Dim md As ModDrawingCalcs = New ModDrawingCalcs(DHPInput)

        md.MinMaxAB(dhpResults)
        md.MaxB(dhpResults)
        md.DHPBaseDepth(dhpResults)
        md.OuterBaseFlange(dhpResults)

        md.DHPCoilWidth(dhpResults)

        md.DHPTotalLength(dhpResults)

        md.DHPTotalWidth(dhpResults)

        md.SplitHeight(dhpResults)

        md.DHPTotalHeight(dhpResults)
        md.ControlPanelWith(dhpResults)

        ' Reads the section face heights, and for ProductType 70 the total sizes, from dhpResults.
        ' Those must be filled by the steps above before this runs.
        CoilHousingWeigth(dhpResults)
        OrderCodeDHP(dhpResults)

        ' ProductType 71 adds 1 to the flange and all other types add 0.75. This runs after
        ' OrderCodeDHP, so the code's S/X flange test saw the earlier value.
        If DHPInput.ProductType = 71 Then
            dhpResults.FlangeSize = DHPInput.FlangeSize + 1
        Else
            dhpResults.FlangeSize = DHPInput.FlangeSize + 0.75
        End If

        ' Rounds half up for positive weights: 1234.5 becomes 1235 and 1234.49 becomes 1234.
        dhpResults.Weight = Int(dhpResults.Weight + 0.5)

    End Sub


    ''' <summary>
    ''' Runs the HRM calculation. Style 44 goes down a separate SP path. Every other style gets
    ''' damper, flange, height, length and width dimensions, then the coil weight, then the order
    ''' code.
    ''' </summary>
    Private Sub ProcessDrawing(ByRef hrmResults As clsHRMResults)

        Dim clsDrawing As ModDrawingCalcs = New ModDrawingCalcs(HRMInput)

        ' On the style 44 path the order code comes right after HRMTotalLength. It writes
        ' SPFaceLength, the header diameters, the flanges, the pipe length and the coating text
        ' onto the results before the SP sizing and weight steps run. This path never calls
        ' CoilHousingWeigth, so Weight comes from the SP steps.
        If HRMInput.ModelStyleID = 44 Then
            clsDrawing.HRMTotalLength(hrmResults)
            OrderCodeHRM(hrmResults)
            clsDrawing.GetSPCasingHeight(hrmResults)
            clsDrawing.HRMTotalHeight(hrmResults)
            clsDrawing.HRMTotalWidth(hrmResults)
            clsDrawing.GetSPModuleHeight(hrmResults)
            clsDrawing.SPNumberofHeaders(hrmResults)
            clsDrawing.GetSPCasingDepth(hrmResults)
            clsDrawing.GetTags(hrmResults)

            clsDrawing.GetSPSupplyCasingLength(hrmResults)
            clsDrawing.GetSPExhaustCasingLength(hrmResults)

            clsDrawing.GetSPSupplyModuleWeightHRM(hrmResults)
            clsDrawing.GetSPExhaustModuleWeightHRM(hrmResults)
            clsDrawing.SPCalculateSupplyTotalWeight(hrmResults)
            clsDrawing.SPCalculateExhaustTotalWeight(hrmResults)
            clsDrawing.GetSPTotalWeightHRM(hrmResults)

        Else

            'HRI0
            clsDrawing.DamperWidth(hrmResults)

            'HRILAR
            clsDrawing.HRMLargeFlangeHeight(hrmResults)

            'HRIHA
            clsDrawing.SplitHeight(hrmResults)

            'HRIL0
            clsDrawing.HRMTotalLength(hrmResults)

            'HRIH
            clsDrawing.HRMTotalHeight(hrmResults)

            'HRITW
            clsDrawing.HRMTotalWidth(hrmResults)

            ' The weight reads the section face sizes filled by the steps above. The order code
            ' follows it so that the metal letter reflects any gauge switch made during the weight
            ' loop.
            CoilHousingWeigth(hrmResults)
            OrderCodeHRM(hrmResults)
        End If

        ' The same half-up rounding as the DHP path, applied to whichever weight the chosen path
        ' produced.
        hrmResults.Weight = Int(hrmResults.Weight + 0.5)


    End Sub

    ''' <summary>
    ''' Fills the base fields for the DHP housing. Style 23 sets VasBase and BaseWidth. Styles 21
    ''' and 22 set BaseDepth and VasBase, and DHPMinorModels then uses VasBase as the drain-pan
    ''' width. Rows are read from the input, not from the Rows argument.
    ''' </summary>
    Private Sub CoilHousingBaseDepth(ByVal ModelStyleID As Integer, ByVal Rows As Integer)

        Dim ModDrawing As ModDrawingCalcs
        Dim BaseCoilHousingWidth As String = String.Empty

        With DHPInput

            ModDrawing = New ModDrawingCalcs(DHPInput)

            If ModelStyleID = 23 Then

                ' Style 23 keeps the BaseDepth set by CoilHousingWeigth and takes VasBase and
                ' BaseWidth from ModDrawingCalcs.
                VasBase = ModDrawing.GetBaseDepthU(.ControlID, .Rows)
                BaseWidth = ModDrawing.GetBaseWdithU(.Rows)

            End If

            If ModelStyleID = 21 Or ModelStyleID = 22 Then

                ' This overwrites any BaseDepth left on the instance by an earlier call.
                BaseDepth = ModDrawing.GetBaseDepthF(.ControlID, .Rows)
                VasBase = ModDrawing.GetBaseWdithF(.Rows)

            End If

        End With


    End Sub


    ''' <summary>
    ''' Computes the DHP shipping weight and settles the gauge. It sets base fields, then recomputes
    ''' the style's weight until SheetMetalGauge accepts the gauge. Style 23 compares the
    ''' per-section average with 2500; styles 21 and 22 compare it with 1500. Lighter sections take
    ''' 16 gauge and heavier ones take 14.
    ''' </summary>
    Private Sub CoilHousingWeigth(ByVal DHPResults As clsDHPResults)

        Dim DHPWeightDoubleFace As Single
        Dim DHPWeightDoubleFaceA As Single, DHPWeightDoubleFaceB As Single, DHPWeightDoubleFaceC As Single

        With DHPInput

            ' The upper, middle and lower section face heights come from the drawing calculations.
            ' Two sections use upper and lower, and three sections add the middle.
            Dim SupplyCoilHousingFaceHeight As Single = DHPResults.UpperSectionFaceHeight
            Dim ExHaustCoiHousingFaceHeight As Single = DHPResults.MiddleSectionFaceHeight
            Dim BaseHousingFace As Single = DHPResults.LowerSectionFaceHeight

            ' This first pass sets the style-specific base fields before CoilHousingBaseDepth
            ' fills the rest. Style 23 takes its base depth from the span and a flange offset of
            ' FlangeSize plus 1 (ProductType 71) or plus 0.75. Style 21 sets only UBase, and style
            ' 22 sets none.
            Select Case .ModelStyleID
                Case 23
                    UBase = 1.75
                    VBase = 2
                    BaseDepth = .spanPreCoolReheat
                    If .ProductType = 71 Then
                        FlangeOffset = .FlangeSize + 1
                    Else
                        FlangeOffset = .FlangeSize + 0.75
                    End If
                Case 21
                    UBase = 1.5
            End Select

            ' The loop keeps going while this is False. SheetMetalGauge returns True once the
            ' current code already has the wanted gauge. A switch makes it return False, forcing
            ' another pass with the new factor.
            Dim NotFinished As Boolean = False
            Select Case .ModelStyleID

                Case 23
                    CoilHousingBaseDepth(.ModelStyleID, .Rows)

                    Select Case .StackingSections
                        Case 1

                            ' One section compares the whole weight with 2500. Example: 2300 keeps
                            ' 16 gauge, and a galvanized 14-gauge input is stepped down to 50 for
                            ' a second pass.
                            Do While NotFinished = False
                                DHPWeightDoubleFace = DHPMajorModels(.FH, .FL, .Rows, UBase, VBase, VasBase, BaseDepth, BaseWidth, FlangeOffset)
                                If .ProductType = 70 Then
                                    DHPWeightDoubleFace = DHPZWeightAdder(DHPResults, DHPWeightDoubleFace)
                                End If
                                ' For ProductType 70 the threshold is tested after the
                                ' DHPZWeightAdder adjustment.
                                If DHPWeightDoubleFace <= 2500 Then
                                    NotFinished = SheetMetalGauge(16, DHPResults)
                                Else
                                    NotFinished = SheetMetalGauge(14, DHPResults)
                                End If
                            Loop
                        ' Two sections sum the upper and lower weights and test their average.
                        ' Example: a total of 4800 gives 2400 per section, so 16 gauge.
                        Case 2
                            Do While NotFinished = False
                                DHPWeightDoubleFaceA = DHPMajorModels(SupplyCoilHousingFaceHeight, .FL, .Rows, UBase, VBase, VasBase, BaseDepth, BaseWidth, FlangeOffset)
                                DHPWeightDoubleFaceB = DHPMajorModels(BaseHousingFace, .FL, .Rows, UBase, VBase, VasBase, BaseDepth, BaseWidth, FlangeOffset)
                                DHPWeightDoubleFace = DHPWeightDoubleFaceA + DHPWeightDoubleFaceB
                                If .ProductType = 70 Then
                                    DHPWeightDoubleFace = DHPZWeightAdder(DHPResults, DHPWeightDoubleFace)
                                End If
                                If DHPWeightDoubleFace / 2 <= 2500 Then
                                    NotFinished = SheetMetalGauge(16, DHPResults)
                                Else
                                    NotFinished = SheetMetalGauge(14, DHPResults)
                                End If
                            Loop
                        ' Three sections add the middle section and test the average of the three.
                        Case 3
                            Do While NotFinished = False
                                DHPWeightDoubleFaceA = DHPMajorModels(SupplyCoilHousingFaceHeight, .FL, .Rows, UBase, VBase, VasBase, BaseDepth, BaseWidth, FlangeOffset)
                                DHPWeightDoubleFaceB = DHPMajorModels(BaseHousingFace, .FL, .Rows, UBase, VBase, VasBase, BaseDepth, BaseWidth, FlangeOffset)
                                DHPWeightDoubleFaceC = DHPMajorModels(ExHaustCoiHousingFaceHeight, .FL, .Rows, UBase, VBase, VasBase, BaseDepth, BaseWidth, FlangeOffset)
                                DHPWeightDoubleFace = DHPWeightDoubleFaceA + DHPWeightDoubleFaceB + DHPWeightDoubleFaceC
                                If .ProductType = 70 Then
                                    DHPWeightDoubleFace = DHPZWeightAdder(DHPResults, DHPWeightDoubleFace)
                                End If
                                If DHPWeightDoubleFace / 3 <= 2500 Then
                                    NotFinished = SheetMetalGauge(16, DHPResults)
                                Else
                                    NotFinished = SheetMetalGauge(14, DHPResults)
                                End If
                            Loop
                    End Select

                Case 21, 22
                    CoilHousingBaseDepth(.ModelStyleID, .Rows)
                    Do While NotFinished = False
                        ' Styles 21 and 22 compute one weight for the full face height and spread
                        ' it over the stacking count. Example: 2400 over 2 sections is 1200, which
                        ' is within 1500, so 16 gauge.
                        DHPWeightDoubleFace = DHPMinorModels(.FH, .FL, .Rows, UBase, VasBase, BaseDepth)
                        If DHPWeightDoubleFace / .StackingSections <= 1500 Then
                            NotFinished = SheetMetalGauge(16, DHPResults)
                        Else
                            NotFinished = SheetMetalGauge(14, DHPResults)
                        End If
                    Loop
            End Select


            ' This stores the last weight computed under the accepted gauge. Styles other than 21,
            ' 22 and 23, or a style 23 stacking count outside 1 to 3, leave it at 0.
            DHPResults.Weight = DHPWeightDoubleFace

        End With

    End Sub

    ''' <summary>
    ''' Computes the HRM shipping weight for styles 25, 68, 69 and 26 in the same
    ''' recompute-until-accepted loop. The bypass damper adds one junction piece per total. Style 26
    ''' swaps the roles of heights and lengths throughout. Other styles leave the weight at 0.
    ''' </summary>
    Private Sub CoilHousingWeigth(ByVal hrmResults As clsHRMResults)

        Dim DHPWeightDoubleFace As Single
        Dim CoilRowsOffset As Single
        Dim DHPWeightDoubleFaceA As Single, DHPWeightDoubleFaceB As Single, DHPWeightDoubleFaceC As Single

        With HRMInput

            Dim SupplyCoilHousingFaceLength As Single
            Dim ExHaustCoiHousingFaceLength As Single
            Dim BaseHousingFace As Single

            ' Style 26 takes the right, middle and left section face lengths; other styles take
            ' the upper, middle and lower face heights. The local names keep the supply, exhaust
            ' and base roles in both cases.
            If .ModelStyleID = 26 Then
                SupplyCoilHousingFaceLength = hrmResults.RightSectionFaceLength
                BaseHousingFace = hrmResults.MiddleSectionFaceLength
                ExHaustCoiHousingFaceLength = hrmResults.LeftSectionFaceLength
            Else
                SupplyCoilHousingFaceLength = hrmResults.UpperSectionFaceHeight
                BaseHousingFace = hrmResults.MiddleSectionFaceHeight
                ExHaustCoiHousingFaceLength = hrmResults.LowerSectionFaceHeight
            End If


            Dim FaceHeightFinished As Boolean = False
            Select Case .ModelStyleID
                Case 25, 68, 69
                    ' Declared as Integer, so a fractional span is rounded to a whole number
                    ' before it is added to the coil length.
                    Dim TCSeparationDB As Integer

                    If .doubleseperation Then
                        TCSeparationDB = .SpanPreCoolReheat
                    Else
                        TCSeparationDB = 0
                    End If

                    ' The row offset grows with tube size: 0.866, 1.0825 or 1.299 per row. An
                    ' unmatched tube leaves 0.
                    Select Case .Tube
                        Case "3/8"
                            CoilRowsOffset = .Rows * 0.866
                        Case "1/2"
                            CoilRowsOffset = .Rows * 1.0825
                        Case "5/8"
                            CoilRowsOffset = .Rows * 1.299
                    End Select

                    ' This goes into HRMCoilWeight's TLength slot.
                    Dim ExtraWidthS As Single = (.FLSupply + .FLExhaust) + 2 + 2
                    ' The connector is 12 while the row offset is 10 or less, and otherwise the
                    ' offset plus 3, truncated. Example: 10 rows of 1/2 tube give 10.825, so the
                    ' connector is Int(13.825) = 13. 8 rows give 8.66, so it is 12.
                    Dim ConnectorW As Single = CSng(IIf(CoilRowsOffset <= 10, 12, Int(CoilRowsOffset + 3)))

                    Select Case .StackingSections '1,2,3
                        Case 1
                            ' One section uses the full supply face height, with a header height
                            ' of FH + 3. The coil length is the sum of both face lengths plus any
                            ' separation.
                            Do While FaceHeightFinished = False
                                If .ByPassDamper = True Then
                                    Dim DHPMDBO As Single = GetBaseDivider(.FLSupply)
                                    Dim DHPMFF As Single = 1
                                    ' The junction divider comes from FLSupply, with a frame of 1
                                    ' and a plate of 1.5. The junction is added once to the total.
                                    DHPWeightDoubleFace = HRMCoilWeight(.FHSupply, .FHSupply + 1.5 + 1.5, .FLSupply + .FLExhaust + TCSeparationDB, ExtraWidthS, .Rows, ConnectorW, 2, 1.5) + HRMJunction(.FHSupply, DHPMDBO, ConnectorW, DHPMFF, 1.5)
                                Else
                                    DHPWeightDoubleFace = HRMCoilWeight(.FHSupply, .FHSupply + 1.5 + 1.5, .FLSupply + .FLExhaust + TCSeparationDB, ExtraWidthS, .Rows, ConnectorW, 2, 1.5)
                                End If

                                If DHPWeightDoubleFace <= 2500 Then
                                    FaceHeightFinished = SheetMetalGauge(16, hrmResults)
                                Else
                                    FaceHeightFinished = SheetMetalGauge(14, hrmResults)
                                End If
                            Loop
                        Case 2
                            ' Two sections size each coil from its own face height but keep the
                            ' full combined length. Only one junction, sized from FHSupply, is
                            ' added.
                            Do While FaceHeightFinished = False
                                If .ByPassDamper = True Then
                                    Dim DHPMDBO As Single = GetBaseDivider(.FLSupply)
                                    Dim DHPMFF As Single = 1
                                    DHPWeightDoubleFaceA = HRMCoilWeight(SupplyCoilHousingFaceLength, SupplyCoilHousingFaceLength + 1.5 + 1.5, .FLSupply + .FLExhaust + TCSeparationDB, ExtraWidthS, .Rows, ConnectorW, 2, 1.5)
                                    DHPWeightDoubleFaceB = HRMCoilWeight(ExHaustCoiHousingFaceLength, ExHaustCoiHousingFaceLength + 1.5 + 1.5, .FLSupply + .FLExhaust + TCSeparationDB, ExtraWidthS, .Rows, ConnectorW, 2, 1.5)
                                    DHPWeightDoubleFace = DHPWeightDoubleFaceA + DHPWeightDoubleFaceB + HRMJunction(.FHSupply, DHPMDBO, ConnectorW, DHPMFF, 1.5)
                                Else
                                    DHPWeightDoubleFaceA = HRMCoilWeight(SupplyCoilHousingFaceLength, SupplyCoilHousingFaceLength + 1.5 + 1.5, .FLSupply + .FLExhaust + TCSeparationDB, ExtraWidthS, .Rows, ConnectorW, 2, 1.5)
                                    DHPWeightDoubleFaceB = HRMCoilWeight(ExHaustCoiHousingFaceLength, ExHaustCoiHousingFaceLength + 1.5 + 1.5, .FLSupply + .FLExhaust + TCSeparationDB, ExtraWidthS, .Rows, ConnectorW, 2, 1.5)
                                    DHPWeightDoubleFace = DHPWeightDoubleFaceA + DHPWeightDoubleFaceB
                                End If

                                ' The gauge test uses the average per section, including the
                                ' junction share.
                                If DHPWeightDoubleFace / 2 <= 2500 Then
                                    FaceHeightFinished = SheetMetalGauge(16, hrmResults)
                                Else
                                    FaceHeightFinished = SheetMetalGauge(14, hrmResults)
                                End If
                            Loop
                        Case 3
                            ' Three sections add the middle face as a third coil. There is still a
                            ' single junction.
                            Do While FaceHeightFinished = False
                                If .ByPassDamper = True Then
                                    Dim DHPMDBO As Single = GetBaseDivider(.FLSupply)
                                    Dim DHPMFF As Single = 1
                                    DHPWeightDoubleFaceA = HRMCoilWeight(SupplyCoilHousingFaceLength, SupplyCoilHousingFaceLength + 1.5 + 1.5, .FLSupply + .FLExhaust + TCSeparationDB, ExtraWidthS, .Rows, ConnectorW, 2, 1.5)
                                    DHPWeightDoubleFaceB = HRMCoilWeight(ExHaustCoiHousingFaceLength, ExHaustCoiHousingFaceLength + 1.5 + 1.5, .FLSupply + .FLExhaust + TCSeparationDB, ExtraWidthS, .Rows, ConnectorW, 2, 1.5)
                                    DHPWeightDoubleFaceC = HRMCoilWeight(BaseHousingFace, BaseHousingFace + 1.5 + 1.5, .FLSupply + .FLExhaust + TCSeparationDB, ExtraWidthS, .Rows, ConnectorW, 2, 1.5)
                                    DHPWeightDoubleFace = DHPWeightDoubleFaceA + DHPWeightDoubleFaceB + DHPWeightDoubleFaceC + HRMJunction(.FHSupply, DHPMDBO, ConnectorW, DHPMFF, 1.5)
                                Else
                                    DHPWeightDoubleFaceA = HRMCoilWeight(SupplyCoilHousingFaceLength, SupplyCoilHousingFaceLength + 1.5 + 1.5, .FLSupply + .FLExhaust + TCSeparationDB, ExtraWidthS, .Rows, ConnectorW, 2, 1.5)
                                    DHPWeightDoubleFaceB = HRMCoilWeight(ExHaustCoiHousingFaceLength, ExHaustCoiHousingFaceLength + 1.5 + 1.5, .FLSupply + .FLExhaust + TCSeparationDB, ExtraWidthS, .Rows, ConnectorW, 2, 1.5)
                                    DHPWeightDoubleFaceC = HRMCoilWeight(BaseHousingFace, BaseHousingFace + 1.5 + 1.5, .FLSupply + .FLExhaust + TCSeparationDB, ExtraWidthS, .Rows, ConnectorW, 2, 1.5)
                                    DHPWeightDoubleFace = DHPWeightDoubleFaceA + DHPWeightDoubleFaceB + DHPWeightDoubleFaceC
                                End If
                                If DHPWeightDoubleFace / 3 <= 2500 Then
                                    FaceHeightFinished = SheetMetalGauge(16, hrmResults)
                                Else
                                    FaceHeightFinished = SheetMetalGauge(14, hrmResults)
                                End If
                            Loop
                    End Select

                ' Style 26 mirrors the above. Face lengths fill the height slots, and the summed
                ' face heights plus separation fill the length slot.
                Case 26
                    Dim TCSeparationDB As Integer

                    If .doubleseperation Then
                        TCSeparationDB = .SpanPreCoolReheat
                    Else
                        TCSeparationDB = 0
                    End If
                    Select Case .Tube
                        Case "3/8"
                            CoilRowsOffset = .Rows * 0.866
                        Case "1/2"
                            CoilRowsOffset = .Rows * 1.0825
                        Case "5/8"
                            CoilRowsOffset = .Rows * 1.299
                    End Select

                    ' Built from the face heights, because those form the length here.
                    Dim ExtraWidthS As Single = (.FHSupply + .FHExhaust) + 2 + 2
                    Dim ConnectorW As Single = CSng(IIf(CoilRowsOffset <= 10, 12, Int(CoilRowsOffset + 3)))

                    Select Case .StackingSections '1,2,3

                        Case 1
                            Do While FaceHeightFinished = False
                                If .ByPassDamper = True Then
                                    Dim DHPMDBO As Single = GetBaseDivider(.FHSupply)
                                    Dim DHPMFF As Single = 1
                                    ' The header-height slot takes FLSupply + 3. The junction uses
                                    ' FLSupply as its height and a divider built from FHSupply.
                                    DHPWeightDoubleFace = HRMCoilWeight(.FLSupply, .FLSupply + 1.5 + 1.5, .FHSupply + .FHExhaust + TCSeparationDB, ExtraWidthS, .Rows, ConnectorW, 2, 1.5) + HRMJunction(.FLSupply, DHPMDBO, ConnectorW, DHPMFF, 1.5)
                                Else
                                    DHPWeightDoubleFace = HRMCoilWeight(.FLSupply, .FLSupply + 1.5 + 1.5, .FHSupply + .FHExhaust + TCSeparationDB, ExtraWidthS, .Rows, ConnectorW, 2, 1.5)
                                End If

                                If DHPWeightDoubleFace <= 2500 Then
                                    FaceHeightFinished = SheetMetalGauge(16, hrmResults)
                                Else
                                    FaceHeightFinished = SheetMetalGauge(14, hrmResults)
                                End If
                            Loop
                        Case 2
                            Do While FaceHeightFinished = False
                                If .ByPassDamper = True Then
                                    Dim DHPMDBO As Single = GetBaseDivider(.FHSupply)
                                    Dim DHPMFF As Single = 1
                                    ' Side sections use their own face lengths. The junction here
                                    ' uses FHSupply as its height, unlike the single-section case.
                                    DHPWeightDoubleFaceA = HRMCoilWeight(SupplyCoilHousingFaceLength, SupplyCoilHousingFaceLength + 1.5 + 1.5, .FHSupply + .FHExhaust + TCSeparationDB, ExtraWidthS, .Rows, ConnectorW, 2, 1.5)
                                    DHPWeightDoubleFaceB = HRMCoilWeight(ExHaustCoiHousingFaceLength, ExHaustCoiHousingFaceLength + 1.5 + 1.5, .FHSupply + .FHExhaust + TCSeparationDB, ExtraWidthS, .Rows, ConnectorW, 2, 1.5)
                                    DHPWeightDoubleFace = DHPWeightDoubleFaceA + DHPWeightDoubleFaceB + HRMJunction(.FHSupply, DHPMDBO, ConnectorW, DHPMFF, 1.5)
                                Else
                                    DHPWeightDoubleFaceA = HRMCoilWeight(SupplyCoilHousingFaceLength, SupplyCoilHousingFaceLength + 1.5 + 1.5, .FHSupply + .FHExhaust + TCSeparationDB, ExtraWidthS, .Rows, ConnectorW, 2, 1.5)
                                    DHPWeightDoubleFaceB = HRMCoilWeight(ExHaustCoiHousingFaceLength, ExHaustCoiHousingFaceLength + 1.5 + 1.5, .FHSupply + .FHExhaust + TCSeparationDB, ExtraWidthS, .Rows, ConnectorW, 2, 1.5)
                                    DHPWeightDoubleFace = DHPWeightDoubleFaceA + DHPWeightDoubleFaceB
                                End If

                                If DHPWeightDoubleFace / 2 <= 2500 Then
                                    FaceHeightFinished = SheetMetalGauge(16, hrmResults)
                                Else
                                    FaceHeightFinished = SheetMetalGauge(14, hrmResults)
                                End If
                            Loop
                        Case 3
                            Do While FaceHeightFinished = False
                                If .ByPassDamper = True Then
                                    Dim DHPMDBO As Single = GetBaseDivider(.FHSupply)
                                    Dim DHPMFF As Single = 1
                                    DHPWeightDoubleFaceA = HRMCoilWeight(SupplyCoilHousingFaceLength, SupplyCoilHousingFaceLength + 1.5 + 1.5, .FHSupply + .FHExhaust + TCSeparationDB, ExtraWidthS, .Rows, ConnectorW, 2, 1.5)
                                    DHPWeightDoubleFaceB = HRMCoilWeight(ExHaustCoiHousingFaceLength, ExHaustCoiHousingFaceLength + 1.5 + 1.5, .FHSupply + .FHExhaust + TCSeparationDB, ExtraWidthS, .Rows, ConnectorW, 2, 1.5)
                                    DHPWeightDoubleFaceC = HRMCoilWeight(BaseHousingFace, BaseHousingFace + 1.5 + 1.5, .FHSupply + .FHExhaust + TCSeparationDB, ExtraWidthS, .Rows, ConnectorW, 2, 1.5)
                                    DHPWeightDoubleFace = DHPWeightDoubleFaceA + DHPWeightDoubleFaceB + DHPWeightDoubleFaceC + HRMJunction(.FHSupply, DHPMDBO, ConnectorW, DHPMFF, 1.5)
                                Else
                                    DHPWeightDoubleFaceA = HRMCoilWeight(SupplyCoilHousingFaceLength, SupplyCoilHousingFaceLength + 1.5 + 1.5, .FHSupply + .FHExhaust + TCSeparationDB, ExtraWidthS, .Rows, ConnectorW, 2, 1.5)
                                    DHPWeightDoubleFaceB = HRMCoilWeight(ExHaustCoiHousingFaceLength, ExHaustCoiHousingFaceLength + 1.5 + 1.5, .FHSupply + .FHExhaust + TCSeparationDB, ExtraWidthS, .Rows, ConnectorW, 2, 1.5)
                                    DHPWeightDoubleFaceC = HRMCoilWeight(BaseHousingFace, BaseHousingFace + 1.5 + 1.5, .FHSupply + .FHExhaust + TCSeparationDB, ExtraWidthS, .Rows, ConnectorW, 2, 1.5)
                                    DHPWeightDoubleFace = DHPWeightDoubleFaceA + DHPWeightDoubleFaceB + DHPWeightDoubleFaceC
                                End If

                                If DHPWeightDoubleFace / 3 <= 2500 Then
                                    FaceHeightFinished = SheetMetalGauge(16, hrmResults)
                                Else
                                    FaceHeightFinished = SheetMetalGauge(14, hrmResults)
                                End If
                            Loop
                    End Select
            End Select

            ' This stores the last weight computed under the accepted gauge.
            hrmResults.Weight = DHPWeightDoubleFace

        End With

    End Sub


    ''' <summary>
    ''' Builds the HRM order code from a style letter, materials, sections, rows, FPI and face
    ''' sizes. Non-44 styles add span, foam, the second face size and a bypass flag. Style 44 adds
    ''' airflow and MC letters, an offset ratio, an arrangement letter and header letters for both
    ''' segments. It also writes several SP values onto the results.
    ''' </summary>
    Private Sub OrderCodeHRM(ByRef HRMResults As clsHRMResults)

        Dim codeBuilder As List(Of String) = New List(Of String)

        Dim Temp1 As Integer
        Dim Temp2 As Integer
        Dim Temp3 As Integer
        Dim Temp4 As Integer
        Dim Temp5 As Integer
        Dim Temp6 As Integer
        Dim Temp7 As Integer
        Dim Temp8 As Integer
        Dim Temp9 As Integer
        Dim Temp10 As Integer
        Dim Temp11 As Integer
        Dim Temp12 As Integer
        Dim Temp13 As Integer
        Dim Temp14 As Integer
        Dim Temp15 As Integer
        Dim Temp16 As Integer
        Dim Temp17 As Integer
        Dim Temp18 As Integer
        Dim Temp19 As Integer

        Dim OrderStringBuiler As New System.Text.StringBuilder

        With HRMInput

            ' Every HRM code starts with H and then the style letter. An unlisted style adds no
            ' letter.
            codeBuilder.Add("H")

            If .ModelStyleID = 25 Then '25
                codeBuilder.Add("H")
            ElseIf .ModelStyleID = 26 Then '26
                codeBuilder.Add("O")
            ElseIf .ModelStyleID = 68 Then '68
                codeBuilder.Add("A")
            ElseIf .ModelStyleID = 69 Then '69
                codeBuilder.Add("B")
            ElseIf .ModelStyleID = 44 Then '44
                codeBuilder.Add("V")
            End If

            codeBuilder.Add("-")

            If .FinMatrl = "Aluminum" Then
                codeBuilder.Add("A")
            ElseIf .FinMatrl = "Copper" Then
                codeBuilder.Add("C")
            End If

            If .Refrigerant = 33 Then 'HFC22 Refrigerant
                codeBuilder.Add("M")
            ElseIf .Refrigerant = 31 Then 'HFC134A Refrigerant
                codeBuilder.Add("N")
            End If

            ' This reads SheetMetal after CoilHousingWeigth may have switched it. 50 and 54 give
            ' G, while 59 and 67 give S.
            If .SheetMetal = 54 Or .SheetMetal = 50 Then
                codeBuilder.Add("G")
            ElseIf .SheetMetal = 59 Or .SheetMetal = 67 Then
                codeBuilder.Add("S")
            End If

            codeBuilder.Add("-")

            codeBuilder.Add(.StackingSections)

            ' Rows use the same two-character form as the DHP code: 12 gives "12" and 6 gives
            ' "06".
            If .Rows >= 10 Then
                codeBuilder.Add("1")
            Else
                codeBuilder.Add("0")
            End If

            If .Rows >= 10 Then
                codeBuilder.Add(.Rows - 10)
            Else
                codeBuilder.Add(.Rows)
            End If

            If .FPI >= 10 Then
                codeBuilder.Add("1")
            Else
                codeBuilder.Add("0")
            End If

            If .FPI >= 10 Then
                codeBuilder.Add(.FPI - 10)
            Else
                codeBuilder.Add(.FPI)
            End If

            ' Style 44 leaves out the trailing A.
            If .ModelStyleID <> 44 Then
                codeBuilder.Add("A")
            End If

            codeBuilder.Add("-")

            ' Style 26 leads with the supply face length. All other styles lead with the supply
            ' face height and then the supply face length.
            If .ModelStyleID = 26 Then

                Temp1 = Fix(.FLSupply / 100)
                codeBuilder.Add(Temp1)

                Temp2 = Fix((.FLSupply / 10) - (Temp1 * 10))
                codeBuilder.Add(Temp2)

                Temp3 = Fix(.FLSupply - (Temp1 * 100) - (Temp2 * 10))
                codeBuilder.Add(Temp3)

                Temp4 = Fix((.FLSupply * 10) - (Temp1 * 1000) - (Temp2 * 100) - (Temp3 * 10))
                codeBuilder.Add(Temp4)

                Temp5 = Fix((.FLSupply * 100) - (Temp1 * 10000) - (Temp2 * 1000) - (Temp3 * 100) - (Temp4 * 10))
                codeBuilder.Add(Temp5)

                ' The first four digits are joined as text. Example: FLSupply 36.25 gives "0362".
                HRMResults.SPTempOC1418 = Temp1 & Temp2 & Temp3 & Temp4

                codeBuilder.Add("-")

                ' HRMOA chooses the face height written here: FHSupply when unset and FHExhaust
                ' when set. The later style 26 segment writes the other one.
                If HRMResults.HRMOA = False Then

                    Temp6 = Fix(.FHSupply / 100)
                    codeBuilder.Add(Temp6)

                    Temp7 = Fix((.FHSupply / 10) - (Temp6 * 10))
                    codeBuilder.Add(Temp7)

                    Temp8 = Fix(.FHSupply - (Temp6 * 100) - (Temp7 * 10))
                    codeBuilder.Add(Temp8)

                    Temp9 = Fix((.FHSupply * 10) - (Temp6 * 1000) - (Temp7 * 100) - (Temp8 * 10))
                    codeBuilder.Add(Temp9)

                    Temp10 = Fix((.FHSupply * 100) - (Temp6 * 10000) - (Temp7 * 1000) - (Temp8 * 100) - (Temp9 * 10))
                    codeBuilder.Add(Temp10)

                    codeBuilder.Add("-")

                Else

                    Temp6 = Fix(.FHExhaust / 100)
                    codeBuilder.Add(Temp6)

                    Temp7 = Fix((.FHExhaust / 10) - (Temp6 * 10))
                    codeBuilder.Add(Temp7)

                    Temp8 = Fix(.FHExhaust - (Temp6 * 100) - (Temp7 * 10))
                    codeBuilder.Add(Temp8)

                    Temp9 = Fix((.FHExhaust * 10) - (Temp6 * 1000) - (Temp7 * 100) - (Temp8 * 10))
                    codeBuilder.Add(Temp9)

                    Temp10 = Fix((.FHExhaust * 100) - (Temp6 * 10000) - (Temp7 * 1000) - (Temp8 * 100) - (Temp9 * 10))
                    codeBuilder.Add(Temp10)

                    codeBuilder.Add("-")

                End If

            Else

                Temp1 = Fix(.FHSupply / 100)
                codeBuilder.Add(Temp1)

                Temp2 = Fix((.FHSupply / 10) - (Temp1 * 10))
                codeBuilder.Add(Temp2)

                Temp3 = Fix(.FHSupply - (Temp1 * 100) - (Temp2 * 10))
                codeBuilder.Add(Temp3)

                Temp4 = Fix((.FHSupply * 10) - (Temp1 * 1000) - (Temp2 * 100) - (Temp3 * 10))
                codeBuilder.Add(Temp4)

                ' Style 44 writes the supply face height to four digits only.
                If .ModelStyleID <> 44 Then
                    Temp5 = Fix((.FHSupply * 100) - (Temp1 * 10000) - (Temp2 * 1000) - (Temp3 * 100) - (Temp4 * 10))
                    codeBuilder.Add(Temp5)
                End If

                codeBuilder.Add("-")

                Temp6 = Fix(.FLSupply / 100)
                codeBuilder.Add(Temp6)

                Temp7 = Fix((.FLSupply / 10) - (Temp6 * 10))
                codeBuilder.Add(Temp7)

                Temp8 = Fix(.FLSupply - (Temp6 * 100) - (Temp7 * 10))
                codeBuilder.Add(Temp8)

                Temp9 = Fix((.FLSupply * 10) - (Temp6 * 1000) - (Temp7 * 100) - (Temp8 * 10))
                codeBuilder.Add(Temp9)

                Temp10 = Fix((.FLSupply * 100) - (Temp6 * 10000) - (Temp7 * 1000) - (Temp8 * 100) - (Temp9 * 10))
                codeBuilder.Add(Temp10)

                ' The five digits are joined as text and then divided by 100. Example: FLSupply
                ' 36.25 gives "03625", and 3625 / 100 = 36.25.
                HRMResults.SPFaceLength = (Temp6 & Temp7 & Temp8 & Temp9 & Temp10) / 100

                codeBuilder.Add("-")

            End If

            ' Non-44 styles add the span in four digits, then F or X for foam fill, then the
            ' second face size.
            If .ModelStyleID <> 44 Then

                Temp11 = Fix(.spanPreCoolReheat / 10)
                codeBuilder.Add(Temp11)

                Temp12 = Fix(.spanPreCoolReheat - (Temp11 * 10))
                codeBuilder.Add(Temp12)

                Temp13 = Fix((.spanPreCoolReheat * 10) - (Temp11 * 100) - (Temp12 * 10))
                codeBuilder.Add(Temp13)

                Temp14 = Fix((.spanPreCoolReheat * 100) - (Temp11 * 1000) - (Temp12 * 100) - (Temp13 * 10))
                codeBuilder.Add(Temp14)

                If .FoamFilled = True Then
                    codeBuilder.Add("F")
                Else
                    codeBuilder.Add("X")
                End If

                codeBuilder.Add("-")

                ' Style 26 writes whichever face height was not written above. Other styles write
                ' the exhaust face length.
                If .ModelStyleID = 26 Then

                    If HRMResults.HRMOA = False Then

                        Temp15 = Fix(.FHExhaust / 100)
                        codeBuilder.Add(Temp15)

                        Temp16 = Fix((.FHExhaust / 10) - (Temp15 * 10))
                        codeBuilder.Add(Temp16)

                        Temp17 = Fix(.FHExhaust - (Temp15 * 100) - (Temp16 * 10))
                        codeBuilder.Add(Temp17)

                        Temp18 = Fix((.FHExhaust * 10) - (Temp15 * 1000) - (Temp16 * 100) - (Temp17 * 10))
                        codeBuilder.Add(Temp18)

                        Temp19 = Fix((.FHExhaust * 100) - (Temp15 * 10000) - (Temp16 * 1000) - (Temp17 * 100) - (Temp18 * 10))
                        codeBuilder.Add(Temp19)

                        codeBuilder.Add("-")

                    Else

                        Temp15 = Fix(.FHSupply / 100)
                        codeBuilder.Add(Temp15)

                        Temp16 = Fix((.FHSupply / 10) - (Temp15 * 10))
                        codeBuilder.Add(Temp16)

                        Temp17 = Fix(.FHSupply - (Temp15 * 100) - (Temp16 * 10))
                        codeBuilder.Add(Temp17)

                        Temp18 = Fix((.FHSupply * 10) - (Temp15 * 1000) - (Temp16 * 100) - (Temp17 * 10))
                        codeBuilder.Add(Temp18)

                        Temp19 = Fix((.FHSupply * 100) - (Temp15 * 10000) - (Temp16 * 1000) - (Temp17 * 100) - (Temp18 * 10))
                        codeBuilder.Add(Temp19)

                        codeBuilder.Add("-")

                    End If

                Else

                    Temp15 = Fix(.FLExhaust / 100)
                    codeBuilder.Add(Temp15)

                    Temp16 = Fix((.FLExhaust / 10) - (Temp15 * 10))
                    codeBuilder.Add(Temp16)

                    Temp17 = Fix(.FLExhaust - (Temp15 * 100) - (Temp16 * 10))
                    codeBuilder.Add(Temp17)

                    Temp18 = Fix((.FLExhaust * 10) - (Temp15 * 1000) - (Temp16 * 100) - (Temp17 * 10))
                    codeBuilder.Add(Temp18)

                    Temp19 = Fix((.FLExhaust * 100) - (Temp15 * 10000) - (Temp16 * 1000) - (Temp17 * 100) - (Temp18 * 10))
                    codeBuilder.Add(Temp19)

                    codeBuilder.Add("-")

                End If

            End If

            ' Style 44 adds an airflow letter, with only Left or Right recognized. It then adds an
            ' MC letter, which is left out when neither flag is set.
            If .ModelStyleID = 44 Then

                If .AirFlowDirection = "Left" Then
                    codeBuilder.Add("L")
                ElseIf .AirFlowDirection = "Right" Then
                    codeBuilder.Add("R")
                End If

                If .HPTMC = True Then
                    codeBuilder.Add("M")
                ElseIf .OtherMC = True Then
                    codeBuilder.Add("X")
                End If

            End If

            If .ModelStyleID = 44 Then

                ' Coils 1 or 2 give the supply coil its coating, and the matching text is saved to
                ' SPSupplyCoating. Coating 2 with Coils 3 adds no letter and leaves the text
                ' unset.
                If .Coating = 2 AndAlso (.Coils = 1 OrElse .Coils = 2) Then
                    codeBuilder.Add("E")
                    HRMResults.SPSupplyCoating = "Electrofin"
                ElseIf .Coating = 3 AndAlso (.Coils = 1 OrElse .Coils = 2) Then
                    codeBuilder.Add("H")
                    HRMResults.SPSupplyCoating = "Heresite"
                ElseIf .Coating = 1 OrElse .Coating = 3 Then
                    codeBuilder.Add("X")
                    HRMResults.SPSupplyCoating = "None"
                End If

                codeBuilder.Add("-")

            Else

                If .Coating = 2 Then
                    codeBuilder.Add("E")
                ElseIf .Coating = 3 Then
                    codeBuilder.Add("H")
                ElseIf .Coating = 1 Then
                    codeBuilder.Add("X")
                End If

            End If

            If .ModelStyleID = 44 Then

                Dim UFaceHeight As Single
                Dim VasFaceHeight As Single
                Dim UnSheathingA As Integer

                ' The section height follows the DHP rule: count 1 rounds when stored as an
                ' Integer, and counts 2 to 5 truncate.
                If .StackingSections = 1 Then UnSheathingA = .FHSupply
                If .StackingSections = 2 Then UnSheathingA = Fix(.FHSupply / 2)
                If .StackingSections = 3 Then UnSheathingA = Fix(.FHSupply / 3)
                If .StackingSections = 4 Then UnSheathingA = Fix(.FHSupply / 4)
                If .StackingSections = 5 Then UnSheathingA = Fix(.FHSupply / 5)

                Dim Temp1A, Temp2A, Temp3A As Integer

                ' The offset ratio uses the same three-digit form as DHP style 28. Example: offset
                ' 3 over 24 gives 0, 1 and 2.
                Temp1A = Fix(.Offset / UnSheathingA)
                codeBuilder.Add(Temp1A)

                Temp2A = Fix(.Offset * 10 / UnSheathingA - (Temp1A * 10))
                codeBuilder.Add(Temp2A)

                Temp3A = Fix(.Offset * 100 / UnSheathingA - (Temp1A * 100) - (Temp2A * 10))
                codeBuilder.Add(Temp3A)

                If .Controls = True Then
                    codeBuilder.Add("M")
                Else
                    codeBuilder.Add("X")
                End If

                ' Arrangement 72 gives D with a 120 pipe and 79 gives L with a 60 pipe.
                ' Arrangements 76 and 73 need an offset flag, giving B or C and G or H, each with
                ' a 120 pipe. Other combinations add no letter and leave the pipe length unset.
                If .Arrangement = 72 Then
                    codeBuilder.Add("D")
                    HRMResults.SPPipeLength = 120
                ElseIf .Arrangement = 79 Then
                    codeBuilder.Add("L")
                    HRMResults.SPPipeLength = 60
                ElseIf .OtherOffset = True AndAlso .Arrangement = 76 Then
                    codeBuilder.Add("B")
                    HRMResults.SPPipeLength = 120
                ElseIf .ALVIRIOOffset = True AndAlso .Arrangement = 76 Then
                    codeBuilder.Add("C")
                    HRMResults.SPPipeLength = 120
                ElseIf .OtherOffset = True AndAlso .Arrangement = 73 Then
                    codeBuilder.Add("G")
                    HRMResults.SPPipeLength = 120
                ElseIf .ALVIRIOOffset = True AndAlso .Arrangement = 73 Then
                    codeBuilder.Add("H")
                    HRMResults.SPPipeLength = 120
                End If

                UFaceHeight = 0
                Dim LargestCFM As Single = 0

                ' The larger of the supply and exhaust airflows drives both header estimates.
                If .CFMs >= .CFMe Then
                    LargestCFM = .CFMs
                Else
                    LargestCFM = .CFMe
                End If

                ' These are the same fitted curves as the DHP code. Rows other than 2, 4 or 6
                ' leave 0, which maps to 1.375.
                If .Rows = 2 Then
                    UFaceHeight = 0.598684211 + 0.0000298812 * LargestCFM
                ElseIf .Rows = 4 Then
                    UFaceHeight = 0.540446594 + 0.0000306066 * LargestCFM
                ElseIf .Rows = 6 Then
                    UFaceHeight = 0.930555556 + 0.0000143369 * LargestCFM + 0.000000000418729 * (LargestCFM ^ 2)
                End If

                Dim UnSheathingUList() As Double = New Double() {1.375, 1.625, 2.125}
                ' Stable ordering sends an exact tie to the smaller listed size.
                Dim ClosestU As Double = (From n In UnSheathingUList Select n, distance = Math.Abs(n - UFaceHeight) Order By distance).First.n

                If ClosestU = 1.375 Then
                    codeBuilder.Add("A")
                ElseIf ClosestU = 1.625 Then
                    codeBuilder.Add("B")
                ElseIf ClosestU = 2.125 Then
                    codeBuilder.Add("C")
                End If

                ' The chosen liquid header diameter is saved, and HeaderSize turns it into the top
                ' flange size.
                HRMResults.SPLiquidHeader = ClosestU
                HRMResults.SPTopFlange = HeaderSize(ClosestU)

                VasFaceHeight = 0

                If .Rows = 2 Then
                    VasFaceHeight = 1.455884004 + 0.0000677293 * LargestCFM - 0.000000000258174 * (LargestCFM ^ 2)
                ElseIf .Rows = 4 Then
                    VasFaceHeight = 1.330293539 + 0.0000761779 * LargestCFM - 0.000000000397189 * (LargestCFM ^ 2)
                ElseIf .Rows = 6 Then
                    VasFaceHeight = 1.331541833 + 0.0000538371 * LargestCFM + 0.0000000000355785 * (LargestCFM ^ 2)
                End If

                Dim UnSheathingVasList() As Double = New Double() {1.375, 1.625, 2.125, 2.625, 3.125, 3.625, 4.125}
                Dim ClosestVas As Double = (From n In UnSheathingVasList Select n, distance = Math.Abs(n - VasFaceHeight) Order By distance).First.n

                If ClosestVas = 1.375 Then
                    codeBuilder.Add("A")
                ElseIf ClosestVas = 1.625 Then
                    codeBuilder.Add("B")
                ElseIf ClosestVas = 2.125 Then
                    codeBuilder.Add("C")
                ElseIf ClosestVas = 2.625 Then
                    codeBuilder.Add("D")
                ElseIf ClosestVas = 3.125 Then
                    codeBuilder.Add("E")
                ElseIf ClosestVas = 3.625 Then
                    codeBuilder.Add("F")
                ElseIf ClosestVas = 4.125 Then
                    codeBuilder.Add("G")
                End If

                ' The vapor header diameter is saved and mapped to the bottom flange in the same
                ' way.
                HRMResults.SPVaporHeader = ClosestVas
                HRMResults.SPBottomFlange = HeaderSize(ClosestVas)

                codeBuilder.Add("-")

                ' The exhaust segment starts with the exhaust face length in five digits.
                Temp15 = Fix(.FLExhaust / 100)
                codeBuilder.Add(Temp15)

                Temp16 = Fix((.FLExhaust / 10) - (Temp15 * 10))
                codeBuilder.Add(Temp16)

                Temp17 = Fix(.FLExhaust - (Temp15 * 100) - (Temp16 * 10))
                codeBuilder.Add(Temp17)

                Temp18 = Fix((.FLExhaust * 10) - (Temp15 * 1000) - (Temp16 * 100) - (Temp17 * 10))
                codeBuilder.Add(Temp18)

                Temp19 = Fix((.FLExhaust * 100) - (Temp15 * 10000) - (Temp16 * 1000) - (Temp17 * 100) - (Temp18 * 10))
                codeBuilder.Add(Temp19)

                If .ExhaustAirFlowDirection = "Left" Then
                    codeBuilder.Add("L")
                ElseIf .ExhaustAirFlowDirection = "Right" Then
                    codeBuilder.Add("R")
                End If

                If .HPTMC = True Then
                    codeBuilder.Add("M")
                Else
                    codeBuilder.Add("X")
                End If

                ' The exhaust coil takes the coating when Coils is 1 or 3, and the matching text
                ' is saved to SPExhaustCoating.
                If .Coating = 2 AndAlso (.Coils = 1 OrElse .Coils = 3) Then
                    codeBuilder.Add("E")
                    HRMResults.SPExhaustCoating = "Electrofin"
                ElseIf .Coating = 3 AndAlso (.Coils = 1 OrElse .Coils = 3) Then
                    codeBuilder.Add("H")
                    HRMResults.SPExhaustCoating = "Heresite"
                ElseIf .Coating = 1 OrElse .Coating = 3 Then
                    codeBuilder.Add("X")
                    HRMResults.SPExhaustCoating = "None"
                End If

                codeBuilder.Add("-")

            Else

                ' Other styles end with D when a bypass damper is fitted and X otherwise, before
                ' the final S/X flag.
                If .ByPassDamper = True Then
                    codeBuilder.Add("D")
                Else
                    codeBuilder.Add("X")
                End If

            End If

            If .ListAdds = True Then
                codeBuilder.Add("S")
            Else
                codeBuilder.Add("X")
            End If

            ' The pieces are joined with no separator into the final order code.
            HRMResults.OrderCode = String.Join("", codeBuilder.ToArray())

        End With

    End Sub

    ''' <summary>
    ''' Maps a header diameter to its flange size: each step of 0.5 in diameter adds 0.5 to the
    ''' flange, starting from 1.375 → 3.5. The list values are exact binary fractions, so the
    ''' Double-to-Single conversion keeps exact equality. Any other diameter returns the Single
    ''' default of 0.
    ''' </summary>
    Public Function HeaderSize(ByVal diameter As Single) As Single

        Select Case diameter
            Case 1.375
                Return 3.5
            Case 1.625
                Return 3.75
            Case 2.125
                Return 4.25
            Case 2.625
                Return 4.75
            Case 3.125
                Return 5.25
            Case 3.625
                Return 5.75
            Case 4.125
                Return 6.25
        End Select

    End Function

    ''' <summary>
    ''' Takes HeaderSize's diameter keys up to 3.125. Any other diameter returns the Single default
    ''' of 0.
    ''' </summary>
    Public Function HeaderTubeWeight(ByVal diameter As Single) As Single

        Select Case diameter
            Case 1.375
                Return 0.07143
            Case 1.625
                Return 0.09289
            Case 2.125
                Return 0.14328
            Case 2.625
                Return 4.75
            Case 3.125
                Return 5.25
        End Select

    End Function


End Class
