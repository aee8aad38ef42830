Option Strict On

''' <summary>
''' Each member writes one or a few fields on a results object passed by reference, and many members
''' read fields that earlier members wrote, so callers must run them in dependency order. Overloads
''' taking clsHRMResults read RS, and those taking clsDHPResults read RR.
''' </summary>
Friend Class ModDrawingCalcs

#Region "Declare Variables"
    ''' <summary>
    ''' Inputs for the dewpoint humidifier calculations. Only the clsDHPInputs constructor sets this
    ''' field, so it stays Nothing on an instance built from clsHRMInputs, and any member reading it
    ''' there throws a NullReferenceException.
    ''' </summary>
    Dim RR As clsDHPInputs
    ''' <summary>
    ''' Inputs for the heat-recovery and space pre-cool/reheat calculations. Only the clsHRMInputs
    ''' constructor sets this field, so it is Nothing on an instance built from clsDHPInputs, and
    ''' each instance serves one product family.
    ''' </summary>
    Dim RS As clsHRMInputs
#End Region

    ''' <summary>
    ''' Builds a calculator for heat-recovery modules; RR stays Nothing, so only members that read
    ''' RS may be called on this instance.
    ''' </summary>
    Public Sub New(ByVal hrmInputs As clsHRMInputs)
        RS = hrmInputs
    End Sub

    ''' <summary>
    ''' With a bypass damper the width is one third of the supply face length, e.g. FLSupply 60
    ''' gives 20; without one it is 0. HRMTotalLength adds this width for non-26 styles, so call
    ''' this first.
    ''' </summary>
    Friend Sub DamperWidth(ByRef hrmresults As clsHRMResults)
        Select Case RS.ByPassDamper
            Case True
                hrmresults.DamperWidth = CSng((RS.FLSupply / 3))
            Case False
                hrmresults.DamperWidth = 0
        End Select
    End Sub

    ''' <summary>
    ''' Needs SmallFlangeHeight already set. Up to a combined face length of 160, the added height
    ''' is a fixed 0.0175 per unit of supply + exhaust + span, e.g. 60 + 60 + 12 = 132 adds 2.31.
    ''' Above 160 the factor is the sine of (0.0075 × combined length − 0.2) degrees, converted to
    ''' radians. At 160 that angle is 1 degree and sin(1°) ≈ 0.01745, so the two branches nearly
    ''' meet; at 200 the angle is 1.3 degrees, giving a factor of about 0.0227.
    ''' </summary>
    Friend Sub HRMLargeFlangeHeight(ByRef hrmresults As clsHRMResults)
        If (RS.FLSupply + RS.FLExhaust) <= 160 Then
            hrmresults.LargeFlangeHeight = CSng(hrmresults.SmallFlangeHeight + (RS.FLSupply + RS.FLExhaust + RS.SpanPreCoolReheat) * 0.0175)
        ElseIf (RS.FLSupply + RS.FLExhaust) > 160 Then
            hrmresults.LargeFlangeHeight = CSng(hrmresults.SmallFlangeHeight + (RS.FLSupply + RS.FLExhaust + RS.SpanPreCoolReheat) _
                                                * Math.Sin(((0.0075 * (RS.FLSupply + RS.FLExhaust) - 0.2) * Math.PI / 180)))
        End If
    End Sub

#Region "Total Length"
    ''' <summary>
    ''' Needs TopBottFlange, EndFlange and DamperWidth set first. For style 26 with two or three
    ''' sections it also needs the section face lengths from SplitHeight. For style 26, a
    ''' StackingSections value outside 1–3 leaves TotalLength at its previous value.
    ''' </summary>
    Friend Sub HRMTotalLength(ByRef hrmresults As clsHRMResults)
        If RS.ModelStyleID = 26 Then
            '26 = VS DEW
            Select Case RS.StackingSections
                Case 1
                    ' A single section spans the full supply face length plus one flange at each
                    ' end.
                    hrmresults.TotalLength = CSng(RS.FLSupply + (2 * hrmresults.TopBottFlange))
                Case 2
                    ' Each stacked section carries its own pair of top/bottom flanges, so two
                    ' sections add 4 flanges and three sections add 6.
                    hrmresults.TotalLength = CSng(hrmresults.LeftSectionFaceLength + hrmresults.RightSectionFaceLength + (4 * hrmresults.TopBottFlange))
                Case 3
                    hrmresults.TotalLength = CSng(hrmresults.LeftSectionFaceLength + hrmresults.MiddleSectionFaceLength + hrmresults.RightSectionFaceLength + (6 * hrmresults.TopBottFlange))
            End Select
        Else
            ' Every other style lays the supply face, exhaust face, the span between them, both
            ' end flanges and the damper width end to end, e.g. 48 + 48 + 10 + 2 × 1.5 + 16 = 125.
            hrmresults.TotalLength = CSng(RS.FLSupply + RS.FLExhaust + RS.SpanPreCoolReheat + (2 * hrmresults.EndFlange) + hrmresults.DamperWidth)
        End If
    End Sub
#End Region

#Region "Total Height"
    ''' <summary>
    ''' Splits the supply face into stacked sections sized in 1.25 steps. The first sections are
    ''' rounded up, so the last section takes the remainder and is never larger than the others.
    ''' Style 26 splits face length into left/middle/right; other styles split face height into
    ''' lower/middle/upper. One section, or any value other than 2 or 3, writes nothing, and the
    ''' total methods then use the full face size.
    ''' </summary>
    Public Sub SplitHeight(ByRef hrmresults As clsHRMResults)
        Select Case RS.StackingSections
            Case 2
                If RS.ModelStyleID = 26 Then
                    '26 = VS DEW
                    hrmresults.LeftSectionFaceLength = CSng((1.25 * Math.Ceiling(RS.FLSupply / 2 / 1.25)))
                    hrmresults.RightSectionFaceLength = CSng((RS.FLSupply - hrmresults.LeftSectionFaceLength))
                Else
                    ' The same rounding applies to height; FHSupply 50 divides evenly into 20
                    ' steps, giving 25 and 25.
                    hrmresults.LowerSectionFaceHeight = CSng((1.25 * Math.Ceiling(RS.FHSupply / 2 / 1.25)))
                    hrmresults.UpperSectionFaceHeight = CSng((RS.FHSupply - hrmresults.LowerSectionFaceHeight))

                End If
            Case 3
                If RS.ModelStyleID = 26 Then
                    '26 = VS DEW
                    hrmresults.LeftSectionFaceLength = CSng((1.25 * Math.Ceiling(RS.FLSupply / 3 / 1.25)))
                    ' The middle section splits what the first leaves, again rounded up to a 1.25
                    ' step. For 51 over three sections: first 51 / 3 / 1.25 = 13.6 → 14 steps =
                    ' 17.5; middle 33.5 / 2 / 1.25 = 13.4 → 14 steps = 17.5; last 51 − 35 = 16.
                    hrmresults.MiddleSectionFaceLength = CSng((1.25 * Math.Ceiling((RS.FLSupply - hrmresults.LeftSectionFaceLength) / 2 / 1.25)))
                    hrmresults.RightSectionFaceLength = CSng((RS.FLSupply - hrmresults.LeftSectionFaceLength - hrmresults.MiddleSectionFaceLength))
                Else
                    hrmresults.LowerSectionFaceHeight = CSng((1.25 * Math.Ceiling(RS.FHSupply / 3 / 1.25)))
                    ' The same three-way rule, applied to face height.
                    hrmresults.MiddleSectionFaceHeight = CSng((1.25 * Math.Ceiling((RS.FHSupply - hrmresults.LowerSectionFaceHeight) / 2 / 1.25)))
                    hrmresults.UpperSectionFaceHeight = CSng((RS.FHSupply - hrmresults.LowerSectionFaceHeight - hrmresults.MiddleSectionFaceHeight))
                End If
        End Select
    End Sub

    ''' <summary>
    ''' The height rule depends on model style. Styles 68/69 need LargeFlangeHeight and
    ''' SmallFlangeHeight, so HRMLargeFlangeHeight must run first. Style 25 needs TopBottFlange,
    ''' style 44 needs SPCasingHeight, and the final branch needs EndFlange. Stacked cases also need
    ''' SplitHeight. An unlisted StackingSections value in the first two branches leaves TotalHeight
    ''' unchanged.
    ''' </summary>
    Friend Sub HRMTotalHeight(ByRef hrmresults As clsHRMResults)
        If RS.ModelStyleID = 68 Or RS.ModelStyleID = 69 Then
            'H/R + M/C Products: 68 =Unit Discharge, 69 = Flanged MC
            Select Case RS.StackingSections
                Case 1
                    hrmresults.TotalHeight = CSng((RS.FHSupply + hrmresults.LargeFlangeHeight + hrmresults.SmallFlangeHeight))
                Case 2
                    ' Each stacked section adds one large and one small flange on top of its face
                    ' height.
                    hrmresults.TotalHeight = CSng((hrmresults.LowerSectionFaceHeight + hrmresults.UpperSectionFaceHeight + 2 * (hrmresults.LargeFlangeHeight + hrmresults.SmallFlangeHeight)))
                Case 3
                    hrmresults.TotalHeight = CSng((hrmresults.LowerSectionFaceHeight + hrmresults.MiddleSectionFaceHeight + hrmresults.UpperSectionFaceHeight + _
                                                    (3 * (hrmresults.LargeFlangeHeight + hrmresults.SmallFlangeHeight))))
            End Select
        ElseIf RS.ModelStyleID = 25 Then
            '25 = VS Horizontal MC
            Select Case RS.StackingSections
                Case 1
                    ' Two top/bottom flanges per section, the same rule HRMTotalLength applies to
                    ' lengths for style 26.
                    hrmresults.TotalHeight = CSng((RS.FHSupply + (2 * hrmresults.TopBottFlange)))
                Case 2
                    hrmresults.TotalHeight = CSng((hrmresults.LowerSectionFaceHeight + hrmresults.UpperSectionFaceHeight + (4 * hrmresults.TopBottFlange)))
                Case 3
                    hrmresults.TotalHeight = CSng((hrmresults.LowerSectionFaceHeight + hrmresults.MiddleSectionFaceHeight + hrmresults.UpperSectionFaceHeight + (6 * hrmresults.TopBottFlange)))
            End Select
        ElseIf RS.ModelStyleID = 44 Then
            '44 = Space Pre-Cool/Reheat Using HRM
            hrmresults.TotalHeight = hrmresults.SPCasingHeight * RS.StackingSections
        Else
            '22 = Coil Replacement using HRM 
            hrmresults.TotalHeight = CSng(RS.FHSupply + RS.FHExhaust + (2 * hrmresults.EndFlange) + RS.SpanPreCoolReheat)
            ' The final branch serves every style not matched above. HRMOA equal to 1 puts the
            ' supply face on top; any other value puts the exhaust face on top. TotalHeight is the
            ' same either way.
            If hrmresults.HRMOA = 1 Then
                hrmresults.HRMOUpperFH = CSng(RS.FHSupply)
                hrmresults.HRMOLowerFH = CSng(RS.FHExhaust)
            Else
                hrmresults.HRMOUpperFH = CSng(RS.FHExhaust)
                hrmresults.HRMOLowerFH = CSng(RS.FHSupply)
            End If
        End If
    End Sub

#End Region

#Region "Total Width"
    ''' <summary>
    ''' For style 44, the width is the casing depth from GetSPCasingDepth, plus 3 when HPTMC is set
    ''' and plus 5 when Arrangement is 72. HPTMC takes precedence, so OtherMC matters only when
    ''' HPTMC is false, and OtherMC without arrangement 72 adds nothing. Example: depth 18 with
    ''' HPTMC and arrangement 72 gives 26.
    ''' </summary>
    Friend Sub HRMTotalWidth(ByRef hrmresults As clsHRMResults)
        If RS.ModelStyleID = 44 Then
            '44 = Space Pre-Cool/Reheat Using HRM
            If RS.HPTMC = True AndAlso RS.Arrangement = 72 Then
                hrmresults.TotalWidth = CSng(hrmresults.SPCasingDepth + 3 + 5)
            ElseIf RS.HPTMC = True AndAlso RS.Arrangement <> 72 Then
                hrmresults.TotalWidth = CSng(hrmresults.SPCasingDepth + 3)
            ElseIf RS.OtherMC = True AndAlso RS.Arrangement = 72 Then
                hrmresults.TotalWidth = CSng(hrmresults.SPCasingDepth + 5)
            Else
                hrmresults.TotalWidth = CSng(hrmresults.SPCasingDepth)
            End If
        Else
            ' Other styles take a fixed width from the row count: up to 3 rows gives 6, 4–6 gives
            ' 9, 7–9 gives 12, and 10 gives 13. More than 10 rows matches no branch and leaves
            ' TotalWidth unchanged.
            If RS.Rows <= 3 Then
                hrmresults.TotalWidth = 6
            ElseIf RS.Rows >= 4 AndAlso RS.Rows <= 6 Then
                hrmresults.TotalWidth = 9
            ElseIf RS.Rows >= 7 AndAlso RS.Rows <= 9 Then
                hrmresults.TotalWidth = 12
            ElseIf RS.Rows = 10 Then
                hrmresults.TotalWidth = 13
            End If
        End If
    End Sub
#End Region

#Region "Space Pre Cool/Reheat Using HRM"
    ''' <summary>
    ''' Each stacked module takes an equal share of the supply face height, e.g. 60 over 3 sections
    ''' gives 20. GetSPCasingHeight reads this value.
    ''' </summary>
    Friend Sub GetSPModuleHeight(ByRef hrmResults As clsHRMResults)
        hrmResults.SPModuleHeight = CSng(RS.FHSupply / RS.StackingSections)
    End Sub

    Friend Sub GetSPModuleHeight(ByRef dhpresults As clsDHPResults)
    End Sub

    ''' <summary>
    ''' Adds the top and bottom flanges to the module height, so SPModuleHeight, SPTopFlange and
    ''' SPBottomFlange must already be set. HRMTotalHeight for style 44 multiplies this result by
    ''' the section count.
    ''' </summary>
    Friend Sub GetSPCasingHeight(ByRef hrmResults As clsHRMResults)
        hrmResults.SPCasingHeight = hrmResults.SPModuleHeight + hrmResults.SPTopFlange + hrmResults.SPBottomFlange
    End Sub

    Friend Sub GetSPCasingHeight(ByRef dhpresults As clsDHPResults)
    End Sub

    Friend Sub GetSPCasingDepth(ByRef hrmResults As clsHRMResults)
        ' Six per pair of rows, with an odd row count rounded up to the next pair: 5 rows gives
        ' Ceiling(2.5) = 3, so the depth is 18. HRMTotalWidth for style 44 builds on this value.
        hrmResults.SPCasingDepth = CSng(Math.Ceiling(RS.Rows / 2) * 6)
    End Sub

    Friend Sub GetSPCasingDepth(ByRef dhpresults As clsDHPResults)
    End Sub

    Friend Sub GetTags(ByRef hrmResults As clsHRMResults)
        ' Derives the supply and exhaust tags by adding a suffix to the unit tag; an empty tag
        ' leaves both tag fields as they were.
        If RS.Tag <> "" Then
            hrmResults.SPSupplyTag = RS.Tag & "-SU"
            hrmResults.SPExhaustTag = RS.Tag & "-EX"
        End If
    End Sub

    Friend Sub GetTags(ByRef dhpResults As clsDHPResults)
    End Sub

    Friend Sub GetSPSupplyCasingLength(ByRef hrmResults As clsHRMResults)
        ' The casing length is the face length plus a fixed 4, e.g. 60 gives 64; the exhaust
        ' casing below follows the same rule.
        hrmResults.SPSupplyCasingLength = CSng(RS.FLSupply + 4)
    End Sub

    Friend Sub GetSPSupplyCasingLength(ByRef dhpResults As clsDHPResults)
    End Sub

    Friend Sub GetSPExhaustCasingLength(ByRef hrmResults As clsHRMResults)
        hrmResults.SPExhaustCasingLength = CSng(RS.FLExhaust + 4)
    End Sub

    Friend Sub GetSPExhaustCasingLength(ByRef dhpResults As clsDHPResults)
    End Sub

    Friend Sub GetSPTotalWeightHRM(ByRef hrmResults As clsHRMResults)
        ' Sums the supply and exhaust totals, so SPCalculateSupplyTotalWeight and
        ' SPCalculateExhaustTotalWeight must run first or earlier values are added.
        hrmResults.Weight = hrmResults.SPSupplyWeight + hrmResults.SPExhaustWeight
    End Sub

    Friend Sub GetSPTotalWeightDHP(ByRef dhpResults As clsDHPResults)
    End Sub


    ''' <summary>
    ''' Weight of one supply module: the rounded coil weight, plus two header flange strips, plus
    ''' optional HPTMC pieces, plus optional bypass casing and damper pieces (which count twice).
    ''' Needs SPVaporHeader and SPLiquidHeader set, because both the flange strips and the coil
    ''' weight look up pipe data from them. The result is stored as an integer, and
    ''' SPCalculateSupplyTotalWeight multiplies it by the section count.
    ''' </summary>
    Friend Sub GetSPSupplyModuleWeightHRM(ByRef hrmResults As clsHRMResults)

        Dim CoilWeight As Integer = 0
        Dim SupplyFlangeWeight, SupplyCasingWeight, ExhaustFlangeWeight As Single
        SupplyFlangeWeight = 0
        SupplyCasingWeight = 0
        Dim MCHeightWeight As Single = 0
        Dim AeroDamperWidthWeight, AeroDamperHeightWeight As Single
        AeroDamperWidthWeight = 0
        AeroDamperHeightWeight = 0
        Dim Total As Single

        ' CInt rounds the coil weight to a whole number before it joins the single-precision sum.
        CoilWeight = CInt(GetCoilWeight(hrmResults))
        ' Both flange strips run the casing length (face length + 4) and differ only in the pipe
        ' length added twice: vapor header for the first, liquid header for the second. Example:
        ' FLSupply 60, 4 rows, 1.375 header gives 64 × 0.018 × (12 + 7) ≈ 21.89.
        SupplyFlangeWeight = CSng((RS.FLSupply + (4)) * 0.018 * (((RS.Rows / 2) * 6) + GetPipeLength(hrmResults, 0) * 2))
        ExhaustFlangeWeight = CSng((RS.FLSupply + (4)) * 0.018 * (((RS.Rows / 2) * 6) + GetPipeLength(hrmResults, 1) * 2))

        If RS.HPTMC = True Then
            MCHeightWeight = CSng(0.144 * (RS.FHSupply / RS.StackingSections + RS.FLSupply))
            ' The first factor counts how many 0.55 steps fit in the face length less 1.5, plus
            ' one. FLSupply 60 gives Floor(58.5 / 0.55) = 106, so 107; this is multiplied by the
            ' section height and 0.0245.
            AeroDamperWidthWeight = CSng((Math.Floor((RS.FLSupply - 1.5) / 0.55) + 1) * (RS.FHSupply / RS.StackingSections) * 0.0245)
        End If

        If RS.ByPassDamper = True Then
            SupplyCasingWeight = CSng((0.0582 * (RS.FHSupply / RS.StackingSections)) + (0.3538 * (RS.FLSupply)))
            AeroDamperHeightWeight = CSng(RS.FHSupply / RS.StackingSections / 35 * (0.139 * RS.FLSupply + 0.5))
        End If

        ' The bypass casing and damper-height pieces are doubled; every other part counts once.
        Total = CoilWeight + SupplyFlangeWeight + ExhaustFlangeWeight + MCHeightWeight + AeroDamperWidthWeight + ((SupplyCasingWeight + AeroDamperHeightWeight) * 2)

        ' Codes 67 and 59 are the two that GetSPExhaustModuleWeightHRM labels as stainless; for
        ' these the total is raised by 1.9 percent.
        If RS.SheetMetal = 67 Or RS.SheetMetal = 59 Then
            Total = CSng(Total * 1.019)
        End If
        hrmResults.SPSupplyModuleWeight = CInt(Total)
    End Sub

    ''' <summary>
    ''' Builds a per-coil weight from linear terms in face length and height, area terms (face
    ''' height × face length / 144) and header pipe runs, then multiplies by Rows / 2. The division
    ''' is floating point, so an odd row count gives a half coil, e.g. 5 rows multiplies by 2.5.
    ''' </summary>
    Private Function GetCoilWeight(ByRef hrmResults As clsHRMResults) As Single
        Dim CoilsQty As Integer = CInt((RS.Rows / 2))
        Dim WeldedAssembly, WeldedHeaders, HSS, Miscellaneous, VaporHeaders, LiquidHeaders As Single
        WeldedAssembly = 0
        WeldedHeaders = 0
        Dim TubeSheets, VerticalBaffles As Single
        Dim Counter As Integer = 0

        TubeSheets = 0
        VerticalBaffles = 0
        Dim TotalWeightPerCoil As Single = 0
        Dim TotalWeight As Single = 0

        WeldedAssembly = CSng((2 * ((0.1311 * RS.FLSupply) + 0.537)))
        WeldedHeaders = CSng((2 * ((0.1768 * RS.FHSupply) + 0.015)))
        ' Counter is twice the number of whole 48-unit lengths in the face length, with a minimum
        ' of one: FLSupply 30 gives 2, and 100 gives Int(2.08) = 2, so 4.
        Counter = CInt((2 * (Math.Max(1, Int(RS.FLSupply / 48)))))
        HSS = CSng((Counter * ((0.0344 * RS.FHSupply) + 0.03)))

        ' Only FPI 10 and 12 have a rate; any other fin count leaves Miscellaneous at its default
        ' of 0.
        If RS.FPI = 10 Then
            Miscellaneous = CSng((((RS.FHSupply * RS.FLSupply / 144) * 1.9222)))
        ElseIf RS.FPI = 12 Then
            Miscellaneous = CSng((((RS.FHSupply * RS.FLSupply / 144) * 2.2945)))
        End If
        VaporHeaders = CSng(((RS.FHSupply * RS.FLSupply / 144) * 2.1153))
        LiquidHeaders = CSng(((RS.FLSupply * 1.6) * 0.0513))
        ' Both header runs extend 12 past the face length. The first uses the per-length weight of
        ' the vapor header size, the second that of the liquid header size. An unlisted size
        ' returns 0 and drops that run from the weight.
        VerticalBaffles = CSng(((RS.FLSupply + 12) * GetPipeWeightPerFTHeader(hrmResults, 0)))
        TubeSheets = CSng(((RS.FLSupply + 12) * GetPipeWeightPerFTHeader(hrmResults, 1)))

        ' 1.732 is a fixed amount added to every coil regardless of size.
        TotalWeightPerCoil = WeldedAssembly + WeldedHeaders + HSS + 1.732F _
                                + Miscellaneous + VaporHeaders + LiquidHeaders + VerticalBaffles + TubeSheets
        TotalWeight = CSng((TotalWeightPerCoil * (RS.Rows / 2)))
        Return TotalWeight
    End Function

    ''' <summary>
    ''' Exhaust counterpart of GetSPSupplyModuleWeightHRM, using the same formula on the exhaust
    ''' face length and height; both flange strips here use FLExhaust. It also sets SheetMetalText,
    ''' which no other member of this class writes, so the label exists only after this method runs.
    ''' </summary>
    Friend Sub GetSPExhaustModuleWeightHRM(ByRef hrmResults As clsHRMResults)

        Dim CoilWeight As Integer = 0
        Dim SupplyFlangeWeight, SupplyCasingWeight, ExhaustFlangeWeight As Single
        SupplyFlangeWeight = 0
        SupplyCasingWeight = 0
        Dim MCHeightWeight As Single = 0
        Dim AeroDamperWidthWeight, AeroDamperHeightWeight As Single
        AeroDamperWidthWeight = 0
        AeroDamperHeightWeight = 0
        Dim Total As Single

        CoilWeight = CInt(GetCoilWeightExhaust(hrmResults))
        SupplyFlangeWeight = CSng((RS.FLExhaust + 4) * 0.018 * (((RS.Rows / 2) * 6) + GetPipeLength(hrmResults, 0) * 2))
        ExhaustFlangeWeight = CSng((RS.FLExhaust + 4) * 0.018 * (((RS.Rows / 2) * 6) + GetPipeLength(hrmResults, 1) * 2))

        If RS.HPTMC = True Then
            MCHeightWeight = CSng(0.144 * (RS.FHExhaust / RS.StackingSections + RS.FLExhaust))
            AeroDamperWidthWeight = CSng((Math.Floor((RS.FLExhaust - 1.5) / 0.55) + 1) * (RS.FHExhaust / RS.StackingSections) * 0.0245)
        End If
        If RS.ByPassDamper = True Then
            SupplyCasingWeight = CSng((0.0582 * (RS.FHExhaust / RS.StackingSections)) + (0.3538 * RS.FLExhaust))
            AeroDamperHeightWeight = CSng((RS.FHExhaust / RS.StackingSections) / 35 * (0.139 * RS.FLExhaust + 0.5))
        End If
        Total = CoilWeight + SupplyFlangeWeight + ExhaustFlangeWeight + MCHeightWeight + AeroDamperWidthWeight + ((SupplyCasingWeight + AeroDamperHeightWeight) * 2)
        If RS.SheetMetal = 67 Or RS.SheetMetal = 59 Then
            Total = CSng(Total * 1.019)
        End If
        hrmResults.SPExhaustModuleWeight = CInt(Total)
        ' Codes 54 and 50 label galvanized steel and 67 and 59 label stainless, in 14 and 16 gauge
        ' respectively; any other code leaves SheetMetalText unchanged.
        Select Case RS.SheetMetal
            Case 54, 67
                If RS.SheetMetal = 54 Then
                    hrmResults.SheetMetalText = "14 GA G90 Galvanized Steel"
                Else
                    hrmResults.SheetMetalText = "14 GA 304 Stainless Steel"
                End If
            Case 50, 59
                If RS.SheetMetal = 50 Then
                    hrmResults.SheetMetalText = "16 GA G90 Galvanized Steel"
                Else
                    hrmResults.SheetMetalText = "16 GA 304 Stainless Steel"
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Same build-up as GetCoilWeight, with the exhaust face length and height in place of the
    ''' supply ones. The header pipe data is shared with the supply side, because both read
    ''' SPVaporHeader and SPLiquidHeader.
    ''' </summary>
    Private Function GetCoilWeightExhaust(ByRef hrmResults As clsHRMResults) As Single
        Dim CoilsQty As Integer = CInt((RS.Rows / 2))
        Dim WeldedAssembly, WeldedHeaders, HSS, Miscellaneous, VaporHeaders, LiquidHeaders As Single
        WeldedAssembly = 0
        WeldedHeaders = 0
        Dim TubeSheets, VerticalBaffles As Single
        Dim Counter As Integer = 0

        TubeSheets = 0
        VerticalBaffles = 0
        Dim TotalWeightPerCoil As Single = 0
        Dim TotalWeight As Single = 0

        WeldedAssembly = CSng((2 * ((0.1311 * RS.FLExhaust) + 0.537)))
        WeldedHeaders = CSng((2 * ((0.1768 * RS.FHExhaust) + 0.015)))
        Counter = CInt((2 * (Math.Max(1, Int(RS.FLExhaust / 48)))))
        HSS = CSng((Counter * ((0.0344 * RS.FHExhaust) + 0.03)))

        If RS.FPI = 10 Then
            Miscellaneous = CSng((((RS.FHExhaust * RS.FLExhaust / 144) * 1.9222)))
        ElseIf RS.FPI = 12 Then
            Miscellaneous = CSng((((RS.FHExhaust * RS.FLExhaust / 144) * 2.2945)))
        End If
        VaporHeaders = CSng(((RS.FHExhaust * RS.FLExhaust / 144) * 2.1153))
        LiquidHeaders = CSng(((RS.FLExhaust * 1.6) * 0.0513))
        VerticalBaffles = CSng(((RS.FLExhaust + 12) * GetPipeWeightPerFTHeader(hrmResults, 0)))
        TubeSheets = CSng(((RS.FLExhaust + 12) * GetPipeWeightPerFTHeader(hrmResults, 1)))

        TotalWeightPerCoil = WeldedAssembly + WeldedHeaders + HSS + 1.732F _
                                + Miscellaneous + VaporHeaders + LiquidHeaders + VerticalBaffles + TubeSheets
        TotalWeight = CSng((TotalWeightPerCoil * (RS.Rows / 2)))
        Return TotalWeight
    End Function

    ''' <summary>
    ''' Maps a header pipe size to a weight per length. Vapor and liquid use the same table and
    ''' differ only in which size field they read. Sizes are matched by exact equality, so a size
    ''' not in the table, or a Part other than 0 or 1, falls through and the function returns 0.
    ''' </summary>
    Private Function GetPipeWeightPerFTHeader(ByVal hrmResults As clsHRMResults, ByVal Part As Integer) As Single
        'Part: 0 is for the vapor header, 1 is for the liquid header
        Select Case Part
            Case 0
                If hrmResults.SPVaporHeader = 1.375 Then
                    Return 0.07143
                ElseIf hrmResults.SPVaporHeader = 1.625 Then
                    Return 0.09289
                ElseIf hrmResults.SPVaporHeader = 2.125 Then
                    Return 0.14328
                ElseIf hrmResults.SPVaporHeader = 2.625 Then
                    Return 0.20365
                ElseIf hrmResults.SPVaporHeader = 3.125 Then
                    Return 0.27399
                End If
            Case 1
                If hrmResults.SPLiquidHeader = 1.375 Then
                    Return 0.07143
                ElseIf hrmResults.SPLiquidHeader = 1.625 Then
                    Return 0.09289
                ElseIf hrmResults.SPLiquidHeader = 2.125 Then
                    Return 0.14328
                ElseIf hrmResults.SPLiquidHeader = 2.625 Then
                    Return 0.20365
                ElseIf hrmResults.SPLiquidHeader = 3.125 Then
                    Return 0.27399
                End If
            Case Else
        End Select

    End Function

    ''' <summary>
    ''' Maps the same header sizes to a pipe length, where each length equals the size plus 2.125,
    ''' e.g. 2.125 gives 4.25. An unmatched size or Part returns 0, which shrinks the flange strip
    ''' weight in both module weight methods.
    ''' </summary>
    Private Function GetPipeLength(ByVal hrmResults As clsHRMResults, ByVal Part As Integer) As Single
        'Part: 0 is for the vapor header, 1 is for the liquid header
        Select Case Part
            Case 0
                If hrmResults.SPVaporHeader = 1.375 Then
                    Return 3.5
                ElseIf hrmResults.SPVaporHeader = 1.625 Then
                    Return 3.75
                ElseIf hrmResults.SPVaporHeader = 2.125 Then
                    Return 4.25
                ElseIf hrmResults.SPVaporHeader = 2.625 Then
                    Return 4.75
                ElseIf hrmResults.SPVaporHeader = 3.125 Then
                    Return 5.25
                End If
            Case 1
                If hrmResults.SPLiquidHeader = 1.375 Then
                    Return 3.5
                ElseIf hrmResults.SPLiquidHeader = 1.625 Then
                    Return 3.75
                ElseIf hrmResults.SPLiquidHeader = 2.125 Then
                    Return 4.25
                ElseIf hrmResults.SPLiquidHeader = 2.625 Then
                    Return 4.75
                ElseIf hrmResults.SPLiquidHeader = 3.125 Then
                    Return 5.25
                End If
            Case Else

        End Select

    End Function

    ''' <summary>
    ''' Returns the summed weight of the extra supply casing sheets, not a per-area rate; only
    ''' SPCalculateSupplyTotalWeight calls it, and only for arrangement 76. The sheets are one top
    ''' base, two sides, a count of side base sheets and a count of diagonal sheets, each sized from
    ''' face length, section height, Offset and rows.
    ''' </summary>
    Private Function GetCasingWeightPerSqFT(ByRef hrmResults As clsHRMResults) As Single
        Dim DiagonalSupplySheetWeight As Single
        Dim DiagonalSupplySheetQty As Integer
        Dim TopBaseSupplySheetWeight As Single = 0
        Dim SideBaseSupplySheetWeight As Single
        Dim SideBaseSupplySheetQty As Integer
        Dim SideSupplySheetWeight As Single = 0
        SideBaseSupplySheetWeight = 0
        SideBaseSupplySheetQty = 0
        DiagonalSupplySheetWeight = 0
        DiagonalSupplySheetQty = 0
        Dim TotalSupplyCasingWeight As Single = 0

        TopBaseSupplySheetWeight = CSng(RS.FLSupply * (RS.FHSupply / RS.StackingSections) * RS.Offset * 0.018)
        SideSupplySheetWeight = CSng(RS.FLSupply * ((RS.Rows * 6) / 2 + 3) * 0.018)
        ' One side base sheet per started 24 of casing length, plus one, e.g. FLSupply 60 gives
        ' Ceiling(64 / 24) + 1 = 4.
        SideBaseSupplySheetQty = CInt(Math.Ceiling((RS.FLSupply + 4) / 24) + 1)
        SideBaseSupplySheetWeight = CSng(RS.FHSupply / RS.StackingSections * RS.Offset * ((RS.Rows * 6) / 2 + 2.5) * 0.018)
        ' One diagonal sheet per started 30 of casing length, e.g. 64 / 30 rounds up to 3, so each
        ' diagonal covers 60 / 3 = 20 of face length.
        DiagonalSupplySheetQty = CInt(Math.Ceiling((RS.FLSupply + 4) / 30))
        ' Each diagonal's length is the square root of (FLSupply / count)² + (section height ×
        ' Offset)²; e.g. runs of 20 and 15 give 25, which is then multiplied by 2 × 0.018.
        DiagonalSupplySheetWeight = CSng(Math.Pow(Math.Pow(RS.FLSupply / DiagonalSupplySheetQty, 2) + Math.Pow(RS.FHSupply / RS.StackingSections * RS.Offset, 2), 0.5) * 2 * 0.018)

        TotalSupplyCasingWeight = TopBaseSupplySheetWeight + SideSupplySheetWeight * 2 + SideBaseSupplySheetWeight * SideBaseSupplySheetQty + DiagonalSupplySheetQty * DiagonalSupplySheetWeight
        Return TotalSupplyCasingWeight
    End Function

    ''' <summary>
    ''' Half the row count per section, times the number of sections. CInt rounds a .5 result to the
    ''' nearest even integer: 5 rows in 1 section gives 2.5 → 2, and in 3 sections gives 7.5 → 8.
    ''' </summary>
    Friend Sub SPNumberofHeaders(ByRef hrmResults As clsHRMResults)
        hrmResults.SPHeadersQty = CInt((RS.Rows / 2 * RS.StackingSections))
    End Sub

    ''' <summary>
    ''' Needs SPSupplyModuleWeight from GetSPSupplyModuleWeightHRM. Multiplies it by the section
    ''' count, adds the supply casing sheets only for arrangement 76, and rounds the sum back to an
    ''' integer.
    ''' </summary>
    Friend Sub SPCalculateSupplyTotalWeight(ByRef hrmResults As clsHRMResults)
        hrmResults.SPSupplyWeight = hrmResults.SPSupplyModuleWeight * RS.StackingSections
        If RS.Arrangement = 76 Then hrmResults.SPSupplyWeight = CInt(hrmResults.SPSupplyWeight + GetCasingWeightPerSqFT(hrmResults))
    End Sub

    ''' <summary>
    ''' Exhaust counterpart: needs SPExhaustModuleWeight, and adds the exhaust casing sheets only
    ''' for arrangement 73.
    ''' </summary>
    Friend Sub SPCalculateExhaustTotalWeight(ByRef hrmResults As clsHRMResults)
        hrmResults.SPExhaustWeight = hrmResults.SPExhaustModuleWeight * RS.StackingSections
        If RS.Arrangement = 73 Then hrmResults.SPExhaustWeight = CInt(hrmResults.SPExhaustWeight + GetExhaustCasingWeightPerSqFT(hrmResults))
    End Sub

    ''' <summary>
    ''' Same sheet build-up as GetCasingWeightPerSqFT, using exhaust face length and height. For
    ''' example, FLExhaust 44 gives Ceiling(48 / 24) + 1 = 3 side base sheets and Ceiling(48 / 30) =
    ''' 2 diagonals.
    ''' </summary>
    Private Function GetExhaustCasingWeightPerSqFT(ByRef hrmResults As clsHRMResults) As Single
        Dim DiagonalExhaustSheetWeight As Single
        Dim DiagonalExhaustSheetQty As Integer
        Dim TopBaseExhaustSheetWeight As Single = 0
        Dim SideBaseExhaustSheetWeight As Single
        Dim SideBaseExhaustSheetQty As Integer
        Dim SideExhaustSheetWeight As Single = 0
        SideBaseExhaustSheetWeight = 0
        SideBaseExhaustSheetQty = 0
        DiagonalExhaustSheetWeight = 0
        DiagonalExhaustSheetQty = 0
        Dim TotalExhaustCasingWeight As Single = 0

        TopBaseExhaustSheetWeight = CSng(RS.FLExhaust * (RS.FHExhaust / RS.StackingSections) * RS.Offset * 0.018)
        SideExhaustSheetWeight = CSng(RS.FLExhaust * ((RS.Rows * 6) / 2 + 3) * 0.018)
        SideBaseExhaustSheetQty = CInt(Math.Ceiling((RS.FLExhaust + 4) / 24) + 1)
        SideBaseExhaustSheetWeight = CSng(RS.FHExhaust / RS.StackingSections * RS.Offset * ((RS.Rows * 6) / 2 + 2.5) * 0.018)
        DiagonalExhaustSheetQty = CInt(Math.Ceiling((RS.FLExhaust + 4) / 30))
        DiagonalExhaustSheetWeight = CSng(Math.Pow(Math.Pow(RS.FLExhaust / DiagonalExhaustSheetQty, 2) + Math.Pow(RS.FHExhaust / RS.StackingSections * RS.Offset, 2), 0.5) * 2 * 0.018)

        TotalExhaustCasingWeight = TopBaseExhaustSheetWeight + SideExhaustSheetWeight * 2 + SideBaseExhaustSheetWeight * SideBaseExhaustSheetQty + DiagonalExhaustSheetQty * DiagonalExhaustSheetWeight
        Return TotalExhaustCasingWeight
    End Function

#End Region

#Region "Dewpoint Humidifier Drawings"

    ''' <summary>
    ''' Builds a calculator for dewpoint humidifier units; RS stays Nothing, so only members that
    ''' read RR may be called on this instance.
    ''' </summary>
    Public Sub New(ByVal dhpInputs As clsDHPInputs)
        RR = dhpInputs
    End Sub

    ''' <summary>
    ''' Style 23 reads the U table and every other style reads the F table. Both tables hold the
    ''' same values, so the depth depends only on ControlID and Rows.
    ''' </summary>
    Friend Sub DHPBaseDepth(ByRef dhpresults As clsDHPResults)
        If RR.ModelStyleID = 23 Then
            '23 = Unit Discharge
            dhpresults.BaseDepth = GetBaseDepthU(RR.ControlID, RR.Rows)
        Else
            '24 = Flanged
            dhpresults.BaseDepth = GetBaseDepthF(RR.ControlID, RR.Rows)
        End If
    End Sub

    ''' <summary>
    ''' Style 23 uses the U width table and every other style the F table, which is narrower for
    ''' each row count, e.g. 3 rows give 4.25 versus 4. DHPTotalWidth reads this value.
    ''' </summary>
    Friend Sub DHPCoilWidth(ByRef dhpresults As clsDHPResults)
        If RR.ModelStyleID = 23 Then
            '23 = Unit Discharge
            dhpresults.CoilWidth = GetBaseWdithU(RR.Rows)
        Else
            '24 = Flanged
            dhpresults.CoilWidth = GetBaseWdithF(RR.Rows)
        End If
    End Sub

    ''' <summary>
    ''' Product type 71 adds InsideBaseFlange and BaseDepth directly; other types add
    ''' OuterBaseFlange, which the OuterBaseFlange member computes from the same two terms. The two
    ''' branches therefore agree once DHPBaseDepth and OuterBaseFlange have run. EndFlange must also
    ''' be set first.
    ''' </summary>
    Friend Sub DHPTotalLength(ByRef dhpresults As clsDHPResults)
        If RR.ProductType = 71 Then
            ' 71 is Packaged Dewpoint Humidifier
            dhpresults.TotalLength = CSng(dhpresults.EndFlange + RR.FL + dhpresults.InsideBaseFlange + dhpresults.BaseDepth)
        Else
            dhpresults.TotalLength = CSng(dhpresults.EndFlange + RR.FL + dhpresults.OuterBaseFlange)
        End If
    End Sub

    ''' <summary>
    ''' Style 28 gets no width. Other styles place one coil on each side of the span, e.g. span 24
    ''' with 3-row unit discharge coils (4.25 each) gives 32.5. Run DHPCoilWidth first.
    ''' </summary>
    Friend Sub DHPTotalWidth(ByRef dhpresults As clsDHPResults)
        If RR.ModelStyleID = 28 Then
            '28 = DHP/Adiabatic Cooling
            dhpresults.TotalWidth = 0
        Else
            '23 or 24 = Unit Discharge for Flanged 
            dhpresults.TotalWidth = CSng(RR.SpanPreCoolReheat + (2 * dhpresults.CoilWidth))
        End If
    End Sub

    ''' <summary>
    ''' Same 1.25-step split as the HRM overload, applied to RR.FH only; one section writes nothing.
    ''' </summary>
    Public Sub SplitHeight(ByRef dhpresults As clsDHPResults)
        Select Case RR.StackingSections
            Case 2
                dhpresults.LowerSectionFaceHeight = CSng((1.25 * Math.Ceiling(RR.FH / 2 / 1.25)))
                dhpresults.UpperSectionFaceHeight = CSng((RR.FH - dhpresults.LowerSectionFaceHeight))
            Case 3
                dhpresults.LowerSectionFaceHeight = CSng((1.25 * Math.Ceiling(RR.FH / 3 / 1.25)))
                dhpresults.MiddleSectionFaceHeight = CSng((1.25 * Math.Ceiling((RR.FH - dhpresults.LowerSectionFaceHeight) / 2 / 1.25)))
                dhpresults.UpperSectionFaceHeight = CSng((RR.FH - dhpresults.LowerSectionFaceHeight - dhpresults.MiddleSectionFaceHeight))
        End Select
    End Sub

    ''' <summary>
    ''' Product 71 and other products use different flange allowances. For product 71, style 23 adds
    ''' FlangeSize + 1 at the top and bottom of each section; flanged units add InsideBaseFlange
    ''' twice overall, and with two or more sections also add FL × 2 × 0.0175 once. Other products
    ''' repeat the full allowance, including that FL term, for every section. StackingSections
    ''' outside 1–3 leaves TotalHeight unchanged.
    ''' </summary>
    Friend Sub DHPTotalHeight(ByRef dhpresults As clsDHPResults)
        'H/R + M/C
        If RR.ProductType = 71 Then
            'Dewpoint Humidifier/Packaged Dewpoint Humidifier Products
            If RR.ModelStyleID = 23 Then
                '23 = Unit Discharge
                Select Case RR.StackingSections
                    Case 1
                        ' One product-71 section, e.g. FH 40 with FlangeSize 1.5, gives 40 + 2 ×
                        ' 2.5 = 45.
                        dhpresults.TotalHeight = CSng((RR.FH + (2 * (RR.FlangeSize + 1))))
                    Case 2
                        dhpresults.TotalHeight = CSng((dhpresults.LowerSectionFaceHeight + dhpresults.UpperSectionFaceHeight + (4 * (RR.FlangeSize + 1))))
                    Case 3
                        dhpresults.TotalHeight = CSng((dhpresults.LowerSectionFaceHeight + dhpresults.MiddleSectionFaceHeight + _
                                    dhpresults.UpperSectionFaceHeight + (6 * (RR.FlangeSize + 1))))
                End Select
            Else
                ' 24 = Flanged 
                Select Case RR.StackingSections
                    Case 1
                        ' A single flanged section of product 71 adds no FL term, unlike the two-
                        ' and three-section cases below.
                        dhpresults.TotalHeight = CSng((RR.FH + (dhpresults.InsideBaseFlange * 2)))
                    Case 2
                        dhpresults.TotalHeight = _
                            CSng((dhpresults.LowerSectionFaceHeight + dhpresults.UpperSectionFaceHeight + (dhpresults.InsideBaseFlange * 2) + ((RR.FL * 2) * 0.0175)))
                    Case 3
                        dhpresults.TotalHeight = CSng((dhpresults.LowerSectionFaceHeight + dhpresults.MiddleSectionFaceHeight + _
                                    dhpresults.UpperSectionFaceHeight + (dhpresults.InsideBaseFlange * 2) + ((RR.FL * 2) * 0.0175)))
                End Select
            End If
        Else
            If RR.ModelStyleID = 23 Then
                '23 = Unit Discharge
                Select Case RR.StackingSections
                    Case 1
                        ' Example for one section: FH 40, FlangeSize 1.5 and FL 50 give 40 + 4.5 +
                        ' 1.75 = 46.25.
                        dhpresults.TotalHeight = CSng((RR.FH + ((RR.FlangeSize + 0.75) * 2) + ((RR.FL * 2) * 0.0175)))
                    Case 2
                        dhpresults.TotalHeight = CSng((dhpresults.LowerSectionFaceHeight + ((RR.FlangeSize + 0.75) * 2) + ((RR.FL * 2) * 0.0175) + _
                            (dhpresults.UpperSectionFaceHeight + ((RR.FlangeSize + 0.75) * 2) + ((RR.FL * 2) * 0.0175))))
                    Case 3
                        dhpresults.TotalHeight = CSng((dhpresults.LowerSectionFaceHeight + ((RR.FlangeSize + 0.75) * 2) + ((RR.FL * 2) * 0.0175) + _
                            (dhpresults.MiddleSectionFaceHeight + ((RR.FlangeSize + 0.75) * 2) + ((RR.FL * 2) * 0.0175)) + _
                            (dhpresults.UpperSectionFaceHeight + ((RR.FlangeSize + 0.75) * 2) + ((RR.FL * 2) * 0.0175))))
                End Select
            Else
                'Flanged
                Select Case RR.StackingSections
                    Case 1
                        ' Flanged units outside product 71 use InsideBaseFlangeZ, not
                        ' InsideBaseFlange, as their flange term.
                        dhpresults.TotalHeight = CSng((RR.FH + (dhpresults.InsideBaseFlangeZ * 2) + ((RR.FL * 2) * 0.0175)))
                    Case 2
                        dhpresults.TotalHeight = CSng((dhpresults.LowerSectionFaceHeight + (dhpresults.InsideBaseFlangeZ * 2) + ((RR.FL * 2) * 0.0175) + _
                            (dhpresults.UpperSectionFaceHeight + (dhpresults.InsideBaseFlangeZ * 2) + ((RR.FL * 2) * 0.0175))))
                    Case 3
                        dhpresults.TotalHeight = CSng((dhpresults.LowerSectionFaceHeight + (dhpresults.InsideBaseFlangeZ * 2) + ((RR.FL * 2) * 0.0175) + _
                            (dhpresults.MiddleSectionFaceHeight + (dhpresults.InsideBaseFlangeZ * 2) + ((RR.FL * 2) * 0.0175)) + _
                            (dhpresults.UpperSectionFaceHeight + (dhpresults.InsideBaseFlangeZ * 2) + ((RR.FL * 2) * 0.0175))))
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads BaseDepth, so it must run after DHPBaseDepth, and before DHPTotalLength for products
    ''' other than 71, which reads this result.
    ''' </summary>
    Friend Sub OuterBaseFlange(ByRef dhpresults As clsDHPResults)
        dhpresults.OuterBaseFlange = dhpresults.InsideBaseFlange + dhpresults.BaseDepth
    End Sub

    ''' <summary>
    ''' The panel width follows the span but is capped at 36, e.g. 24 stays 24 and 48 becomes 36.
    ''' </summary>
    Friend Sub ControlPanelWith(ByRef dhpresults As clsDHPResults)
        If RR.SpanPreCoolReheat <= 36 Then
            dhpresults.ControlPanelWidth = CSng(RR.SpanPreCoolReheat)
        ElseIf RR.SpanPreCoolReheat > 36 Then
            dhpresults.ControlPanelWidth = 36
        End If
    End Sub

    ''' <summary>
    ''' ControlID 5 rises with each row from 1.5 to 4.5; ControlIDs 7 and 8 rise by 4 every two rows
    ''' (5, 9, 13). Any other ControlID, or a row count outside 1–6, leaves Result at 0.
    ''' </summary>
    Friend Function GetBaseDepthU(ByVal ControlID As Integer, ByVal Rows As Integer) As Single
        Dim Result As Single

        Select Case ControlID

            Case 5
                Select Case Rows
                    Case 1
                        Result = 1.5
                    Case 2
                        Result = 2
                    Case 3
                        Result = 2.75
                    Case 4
                        Result = 3.25
                    Case 5
                        Result = 4
                    Case 6
                        Result = 4.5
                End Select

            Case 7, 8
                Select Case Rows
                    Case 1
                        Result = 5
                    Case 2
                        Result = 5
                    Case 3
                        Result = 9
                    Case 4
                        Result = 9
                    Case 5
                        Result = 13
                    Case 6
                        Result = 13
                End Select
        End Select
        Return Result
    End Function

    ''' <summary>
    ''' Holds the same values as GetBaseDepthU for every ControlID and row count; it serves the
    ''' flanged branch of DHPBaseDepth.
    ''' </summary>
    Friend Function GetBaseDepthF(ByVal ControlID As Integer, ByVal Rows As Integer) As Single
        Dim Result As Single

        Select Case ControlID

            Case 5
                Select Case Rows
                    Case 1
                        Result = 1.5
                    Case 2
                        Result = 2
                    Case 3
                        Result = 2.75
                    Case 4
                        Result = 3.25
                    Case 5
                        Result = 4
                    Case 6
                        Result = 4.5
                End Select

            Case 7, 8
                Select Case Rows
                    Case 1
                        Result = 5
                    Case 2
                        Result = 5
                    Case 3
                        Result = 9
                    Case 4
                        Result = 9
                    Case 5
                        Result = 13
                    Case 6
                        Result = 13
                End Select
        End Select
        Return Result
    End Function

    ''' <summary>
    ''' Unit discharge coil width rises by 1 per row from 2.25 to 4.25, then by 1.25 per row up to
    ''' 8; rows outside 1–6 return 0.
    ''' </summary>
    Friend Function GetBaseWdithU(ByVal rows As Integer) As Single
        Dim Result As Single
        Select Case rows
            Case 1
                Result = 2.25
            Case 2
                Result = 3.25
            Case 3
                Result = 4.25
            Case 4
                Result = 5.5
            Case 5
                Result = 6.75
            Case 6
                Result = 8
        End Select

        Return Result
    End Function

    ''' <summary>
    ''' Flanged coil width rises by roughly 1.08 per row from 2 to 7.25; rows outside 1–6 return 0.
    ''' </summary>
    Friend Function GetBaseWdithF(ByVal rows As Integer) As Single
        Dim Result As Single
        Select Case rows
            Case 1
                Result = 2
            Case 2
                Result = 2.92
            Case 3
                Result = 4
            Case 4
                Result = 5.09
            Case 5
                Result = 6.17
            Case 6
                Result = 7.25
        End Select

        Return Result
    End Function

    ''' <summary>
    ''' Flange size plus 0.75, plus 0.0175 per unit of FL: FlangeSize 1.5 and FL 50 give 1.5 + 0.75
    ''' + 0.875 = 3.125.
    ''' </summary>
    Friend Sub MinMaxAB(ByRef dhpresults As clsDHPResults)
        dhpresults.MinMaxAB = CSng((RR.FlangeSize + 0.75 + (RR.FL * 1) * 0.0175))
    End Sub

    ''' <summary>
    ''' Same as MinMaxAB with the FL term doubled, so the same inputs give 1.5 + 0.75 + 1.75 = 4.0.
    ''' </summary>
    Friend Sub MaxB(ByRef dhpresults As clsDHPResults)
        dhpresults.MaxB = CSng((RR.FlangeSize + 0.75 + (RR.FL * 2) * 0.0175))
    End Sub

#End Region

End Class
