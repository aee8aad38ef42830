Option Strict Off
Option Explicit On
Imports System.Math

Partial Public Class HeatExchangerCalculator

#Region "Price"
    ''' <summary>
    ''' Get_Price reads option codes from pricein and fills priceout. Indices used here: 1 packaging
    ''' code, 2 surcharge code, 4 total width, 5 plate width, 6 bypass code, 10 element count, 11
    ''' paint flag, 12 leakage flag, 13 closed-plate flag and 14 discount percent. It writes
    ''' priceout 21, 22, 24, 25, 27, 28 and 29, so priceout needs at least 30 slots.
    ''' </summary>
    Sub Get_Price(ByRef pricein As Double(), ByRef priceout As Double(), ByVal sNorvotecType As String)
        Dim BypassBreddVal As Double
        Dim PlateLangd As Double
        ' After this call BypassBreddVal holds the spacing value that ExtractNumbers builds, and
        ' PlateLangd holds the digits read from positions 2 to 6 of the model code.
        ExtractNumbers(sNorvotecType, BypassBreddVal, PlateLangd)

        Dim SurfaceFactor As Double
        Dim PriceKoeff As Double
        ' Together these give the price multiplier used below: 1 / (1 - 0.55) * 1.1 is about
        ' 2.444.
        SurfaceFactor = 1.1
        PriceKoeff = 0.55

        Dim Platavstand As Double
        Dim thick As Double
        Dim PlateThickness As Double
        Dim AtotAl As Double
        Dim AtotEpoxy As Double
        Dim Epoxy_Asbest_Rubber_NBR As Double
        Dim kep As Double
        Dim PlatePriceEpoxy As Double
        Dim MassAl As Double
        Dim MassEpoxy As Double
        Dim PlateLangdModel As Double
        Dim Bredd As Double
        ' ModelValues receives pricein(4) as PlateBreddVal and pricein(5) as BypassBreddVal, so
        ' the Bredd it returns is pricein(4) - pricein(5). If the plate length is not in its
        ' table, it leaves the rate, B, areas, masses and kep at 0.
        ModelValues(sNorvotecType, pricein(4), pricein(5), Platavstand, thick, PlateThickness, AtotAl, AtotEpoxy, Epoxy_Asbest_Rubber_NBR, kep, PlatePriceEpoxy, MassAl, MassEpoxy, PlateLangdModel, Bredd)

        '----------------------------------------------PAKNINJG VED SUGE----------------------------------------------------------
        Dim Packaging As Double
        Packaging = pricein(1)
        Dim PlatePriceAlfa As Double
        Dim SurfaceAreaAlfa As Double
        ' Code 0 clears kep, so no epoxy amount enters the price. Code 1 keeps kep. Code 4 clears
        ' both the area rate and kep. For codes 4 and others, SurfaceAreaAlfa stays 0, so the area
        ' term below is 0.
        Select Case Packaging
            Case Is = 0 'Alfa
                PlatePriceAlfa = MassAl
                SurfaceAreaAlfa = AtotAl
                kep = 0
            Case Is = 1 'Epoxy
                PlatePriceAlfa = MassEpoxy
                SurfaceAreaAlfa = AtotEpoxy
                kep = kep
            Case Is = 4 'Asbest
                Epoxy_Asbest_Rubber_NBR = 0
                kep = 0
            Case Else
        End Select
        '-------------------------------------------------------------------------------PLATE PRICE----------------------------------------------------------------------

        '---------------End LS-------------------------------------AV FULLE VAL------------------------------------End DP----------------------------------------------
        Dim PlateBreddVal As Double
        Dim TotalBreddVal As Double
        PlateBreddVal = pricein(5)
        TotalBreddVal = pricein(4)
        Dim Bredden As Double
        ' Free width beside the plates, for example 2.5 - 0.3 = 2.2.
        Bredden = TotalBreddVal - PlateBreddVal

        '-----------------------------------------------'Leakage Helsvejsede plader-----------------------------------
        priceout(28) = BreddModule(PlateLangd, Bredden)
        Dim LeakageTest_Val As Double
        Dim ClosedPlateCuttingEdges As Double

        ' Each extra is rounded to one decimal before it is summed into SumEkstra.
        LeakageTest_Val = Round(LeakageTest(pricein(12), PlateLangd, Bredden), 1)
        ClosedPlateCuttingEdges = Round(ClosedPlate(pricein(13), sNorvotecType, BypassBreddVal, PlateLangd, Bredden), 1)
        Dim ByPassPriceCalc As Double
        ByPassPriceCalc = Round(ByPassPrice(pricein(6), pricein(5), sNorvotecType, BypassBreddVal, PlateLangd), 1)
        Dim PaintedFramework_Val As Double
        ' A painted frame is priced only for packaging code 1. PaintedFramework receives the plate
        ' width as its bypass width and the total width as its total.
        If Packaging = 1 Then
            PaintedFramework_Val = Round(PaintedFramework(pricein(11), pricein(5), pricein(4), sNorvotecType, BypassBreddVal, PlateLangd), 1)
        Else
            PaintedFramework_Val = 0
        End If
        Dim PaintedBypass_Val As Double
        ' A painted bypass needs packaging 1 and bypass code 1 or 11. All other combinations end
        ' at the initial 0.
        If Packaging = 1 And (pricein(6) = 1 Or pricein(6) = 11) Then
            PaintedBypass_Val = Round(PaintedBypass(pricein(11), pricein(6), PlateBreddVal, sNorvotecType, BypassBreddVal, PlateLangd), 1)
        ElseIf Packaging = 0 Or pricein(6) = 0 Then
            PaintedBypass_Val = 0
        End If


        Dim SumEkstra As Double
        SumEkstra = LeakageTest_Val + ByPassPriceCalc + ClosedPlateCuttingEdges + PaintedFramework_Val + PaintedBypass_Val
        '------------------------------HEATEXCHANGER PLATE WIDTH AND LENGTH TO APPIAREA SURFAICEAREA AFTER ALFA, green book------------
        Dim PlateCap As Double
        PlateCap = 0

        ' A fixed cap is added only for lengths up to 1000: Round(72.4 * 0.105263 * 11.2) =
        ' Round(85.36) = 85.
        If PlateLangd = 500 Or PlateLangd = 600 Or PlateLangd = 750 Or PlateLangd = 850 Or PlateLangd = 1000 Then
            SurfaceAreaAlfa = SurfaceAreaAlfa

            PlateCap = Round(72.4 * PlateThickness * 11.2, 0)

        ElseIf PlateLangd = 1200 Or PlateLangd = 1500 Or PlateLangd = 1700 Or PlateLangd = 2000 Then

            ' ModelValues gives the area of one half-length or third-length section. Scaling by 4
            ' or 9 restores the full plate area. For example, psi 100 at length 1.2 gives 36 per
            ' section, and 144 after scaling, which equals 100 * 1.2^2.
            SurfaceAreaAlfa = 4 * SurfaceAreaAlfa

        ElseIf PlateLangd = 2250 Or PlateLangd = 2550 Or PlateLangd = 3000 Then

            SurfaceAreaAlfa = 9 * SurfaceAreaAlfa

        End If

        '------------------------'Cassette HP6 to HP7----------------F
        Dim Heatelement1 As Double
        Dim Heatelement As Double
        '--------------------------------------------Kommer tilabke! mm-----------SurfaceFactor-----------------Alfa_Epoxy_Asbest_Gummi_NBR--+--------------------+----------------Plate---------------------------
        If pricein(10) = 1 Then
            Heatelement1 = PlateThickness * (1 / (1 - PriceKoeff)) * SurfaceFactor * (Epoxy_Asbest_Rubber_NBR * SurfaceAreaAlfa + kep + SumEkstra + PlatePriceEpoxy)
            ' This recomputes ByPassPrice unrounded, unlike ByPassPriceCalc, and adds the painted
            ' bypass before applying the same multiplier.
            Heatelement = (ByPassPrice(pricein(6), pricein(5), sNorvotecType, BypassBreddVal, PlateLangd) + PaintedBypass_Val) * PlateThickness * (1 / (1 - PriceKoeff)) * SurfaceFactor
        ElseIf pricein(10) = 2 Then
            Heatelement1 = 2 * (PlateThickness * (1 / (1 - PriceKoeff)) * SurfaceFactor * (Epoxy_Asbest_Rubber_NBR * SurfaceAreaAlfa + kep + SumEkstra + PlatePriceEpoxy))
            Heatelement = 2 * (ByPassPrice(pricein(6), pricein(5), sNorvotecType, BypassBreddVal, PlateLangd) + PaintedBypass_Val) * PlateThickness * (1 / (1 - PriceKoeff)) * SurfaceFactor
        End If

        ' Plates of length 1200 and above get 3.5% off. When surcharge code 7 also applies, the
        ' net factor is 0.965 * 1.07 = 1.03255.
        If PlateLangd >= 1200 Then
            Heatelement1 = Heatelement1 * 0.965
            Heatelement = Heatelement * 0.965
        End If

        If pricein(2) = 7 Then
            Heatelement1 *= 1.07
            Heatelement *= 1.07
        End If
        '----------PALl SUM MED PRIS KOFF fra bordet---------PAKNING-----------
        priceout(21) = Round(Heatelement1 + PlateCap, 0) 'pPrecipeProductPrice (payback time)

        priceout(22) = Round(Heatelement, 0) 'bypass pris


        ' The discount is a percentage. For example, pricein(14) = 10 multiplies the price by 0.9,
        ' and 100 gives 0.
        priceout(24) = Round((Heatelement1 + PlateCap) * (1 - pricein(14) / 100), 0) 'd_price (customer price)
        priceout(25) = Round(Heatelement * (1 - pricein(14) / 100), 0) 'bypass pris
        ' Echoes the plate width back to the caller unchanged.
        priceout(27) = PlateBreddVal 'Tot Europate widht

        '--------------Weight------------------BreddModule-------------
        Dim Weight As Double
        Weight = 0

        ' MassEpoxy is used for every packaging code. The gable weight is multiplied by the module
        ' count of Bredd from ModelValues, not of Bredden. The final constant is 1, 4 or 9,
        ' matching the section count. Lengths outside the three groups give weight 0.
        If PlateLangd = 500 Or PlateLangd = 600 Or PlateLangd = 750 Or PlateLangd = 850 Or PlateLangd = 1000 Then
            Weight = MassEpoxy + Weight_Bypass(PlateBreddVal, PlateLangd, pricein(6)) + Weight_Gable(PlateLangd) * BreddModule(PlateLangd, Bredd) + Weight_Profil(Bredden, PlateLangd) + Weight_Lim(Bredden, PlateLangd) + 1

        ElseIf PlateLangd = 1200 Or PlateLangd = 1500 Or PlateLangd = 1700 Or PlateLangd = 2000 Then
            Weight = MassEpoxy + Weight_Bypass(PlateBreddVal, PlateLangd, pricein(6)) + Weight_Gable(PlateLangd) * BreddModule(PlateLangd, Bredd) + Weight_Profil(Bredden, PlateLangd) + Weight_Lim(Bredden, PlateLangd) + 4

        ElseIf PlateLangd = 2250 Or PlateLangd = 2550 Or PlateLangd = 3000 Then
            Weight = MassEpoxy + Weight_Bypass(PlateBreddVal, PlateLangd, pricein(6)) + Weight_Gable(PlateLangd) * BreddModule(PlateLangd, Bredd) + Weight_Profil(Bredden, PlateLangd) + Weight_Lim(Bredden, PlateLangd) + 9

        End If

        ' Rounds up to a whole number, so 123.2 becomes 124.
        priceout(29) = Ceiling(Weight)
    End Sub

    ''' <summary>
    ''' Reads fixed zero-based character positions, so the code must be at least 10 characters long.
    ''' Each run starts from the string "0", so leading zeros do no harm. A non-digit resets the
    ''' run, but PlateLangd keeps the last number it was given. Position 6 is read by both the first
    ''' and second loops. Example code "AB0500X425": length digits give 500 and then 'X' resets the
    ''' run; the channel becomes "04" = 4; the space becomes "025" = 25 / 10 = 2.5; Platavstand is
    ''' 6.5.
    ''' </summary>
    Sub ExtractNumbers(ByVal sNorvotecType As String, ByRef Platavstand As Double, ByRef PlateLangd As Double)
        Dim TypeText As String
        TypeText = sNorvotecType

        Dim count As Integer = 0
        Dim ch As Char
        Dim PlateLangdS As String = 0
        Dim channelLenght As String = 0
        Dim PlateSpace As String = 0

        For count = 2 To 6
            ch = Convert.ToChar(TypeText(count))
            If Char.IsNumber(ch) Then
                PlateLangdS = PlateLangdS + ch.ToString
                PlateLangd = Convert.ToDouble(PlateLangdS)
            Else
                PlateLangdS = 0
            End If
        Next

        For count = 6 To 7
            ch = Convert.ToChar(TypeText(count))
            If Char.IsNumber(ch) Then
                channelLenght = channelLenght + ch.ToString
            Else
                channelLenght = 0
            End If
        Next

        For count = 8 To 9
            ch = Convert.ToChar(TypeText(count))
            If Char.IsNumber(ch) Then
                PlateSpace = PlateSpace + ch.ToString
            Else
                PlateSpace = 0
            End If
        Next


        Dim channelLenght_ As Double
        channelLenght_ = Convert.ToDouble(channelLenght)
        Dim PlateSpace_ As Double
        ' The two space digits are read as tenths, so "25" gives 2.5.
        PlateSpace_ = Convert.ToDouble(PlateSpace) / 10
        Platavstand = channelLenght_ + PlateSpace_
    End Sub

    ''' <summary>
    ''' Fills all the ByRef outputs from the model code and the widths: T is a fixed 0.105263, kal
    ''' is a rate from the length table, B is a fixed table amount, psi is the even channel count,
    ''' and the areas and masses follow from psi. The caller's argument order decides which width is
    ''' which.
    ''' </summary>
    Sub ModelValues(ByRef sNorvotecType As String, ByRef PlateBreddVal As Double, ByRef BypassBreddVal As Double, ByRef Platavstand As Double, ByRef thick As Double, ByRef T As Double, ByRef AtotAl As Double, ByRef AtotEpoxy As Double, ByRef kal As Double, ByRef kep As Double, ByRef B As Double, ByRef MassAl As Double, ByRef MassEpoxy As Double, ByRef PlateLangd As Double, ByRef Bredd As Double)
        ExtractNumbers(sNorvotecType, Platavstand, PlateLangd)
        Dim parity As Double
        Dim psi As Double
        Dim Langd As Double
        Dim neff As Double
        Dim finalL As Double
        Dim PlatavstandM As Double

        T = 0.105263 '(Platetykkelse i mm)

        Langd = PlateLangd / 1000 ' (Plate hager Bredde (m))
        Bredd = PlateBreddVal - BypassBreddVal
        PlatavstandM = Platavstand / 1000 'Avstanden mellomn (m)
        thick = 0.00013000000000000002 'Platetykkelse (m)

        ' Only the twelve listed lengths are priced. Any other length leaves the sub here, after
        ' T, thick and Bredd are set but before kal, B, the areas, masses and kep are written.
        Select Case Langd
            Case Is = 0.5
                kal = 52.11
                B = 400
            Case Is = 0.6
                kal = 42.28
                B = 697
            Case Is = 0.75
                kal = 37.05
                B = 634
            Case Is = 0.85
                kal = 37.95
                B = 1039
            Case Is = 1
                kal = 35.63
                B = 651
            Case Is = 1.2
                kal = 39.66
                B = 1236
            Case Is = 1.5
                kal = 42.67
                B = 4784
            Case Is = 1.7
                kal = 40.1
                B = 8416
            Case Is = 2
                kal = 41.91
                B = 5010
            Case Is = 2.25
                kal = 42.67
                B = 9864
            Case Is = 2.55
                kal = 40.1
                B = 17637
            Case Is = 3
                kal = 41.91
                B = 10459
            Case Else
                Exit Sub
        End Select

        ' Each unit of spacing above 4 adds 5 to the rate. For example, Platavstand 6.5 gives
        ' PlatavstandM 0.0065, and kal increases by 5 * 0.0025 * 1000 = 12.5.
        If Platavstand > 4 Then
            kal = kal + 5 * (PlatavstandM - 0.004) * 1000
        ElseIf Platavstand <= 4 Then
            kal = kal
        End If

        ' Width left after 0.04 per module, divided by the pitch. For example, Bredd 2.2 at length
        ' 1200 gives 2 modules, and (2.2 - 0.08) / (0.0065 + 0.00013) is about 319.76.
        finalL = (Bredd - (0.04 * BreddModule(PlateLangd, Bredd))) / (PlatavstandM + thick)

        ' Adding 0.5 before Math.Round, which rounds halves to even, rounds fractions up. So
        ' 319.76 gives 320. A whole number such as 321 gives 321.5, which rounds to 322.
        neff = Round((finalL) + 0.5)
        parity = neff Mod 2

        ' An odd count is raised to the next even number, so 321 becomes 322.
        If parity = 1 Then
            psi = neff + 1 'Selve antall kanaler
        Else
            psi = neff 'Selve antall kanaler
        End If

        AtotAl = 0
        AtotEpoxy = 0
        MassAl = 0

        MassEpoxy = 0

        Dim density_Alu As Double
        density_Alu = 2700

        ' Example at length 0.5 with psi 320: AtotAl = 80, AtotEpoxy = 320 * 0.506^2, about 81.93,
        ' and MassAl = 80 * 0.00013 * 2700, about 28.08.
        If PlateLangd = 500 Or PlateLangd = 600 Or PlateLangd = 750 Or PlateLangd = 850 Or PlateLangd = 1000 Then
            AtotAl = psi * (Langd) ^ 2
            AtotEpoxy = psi * (Langd + (0.006)) ^ 2
            MassAl = AtotAl * thick * density_Alu
            MassEpoxy = AtotEpoxy * thick * density_Alu

        ElseIf PlateLangd = 1200 Or PlateLangd = 1500 Or PlateLangd = 1700 Or PlateLangd = 2000 Then
            AtotAl = psi * (Langd / 2) ^ 2
            AtotEpoxy = psi * ((Langd / 2) + (0.006)) ^ 2
            MassAl = 4 * AtotAl * thick * density_Alu
            MassEpoxy = 4 * AtotEpoxy * thick * density_Alu

        ElseIf PlateLangd = 2250 Or PlateLangd = 2550 Or PlateLangd = 3000 Then
            AtotAl = psi * (Langd / 3) ^ 2
            AtotEpoxy = psi * ((Langd / 3) + (0.006)) ^ 2
            MassAl = 9 * AtotAl * thick * density_Alu
            MassEpoxy = 9 * AtotEpoxy * thick * density_Alu
        End If

        ' kep is MassEpoxy * 30.8. For example, 81.93 * 0.00013 * 2700 is about 28.76, which gives
        ' kep of about 885.7.
        kep = MassEpoxy * 15.399999999999999 * 2
    End Sub

    '-------------End Updated Module-------------------------------------------

    Function material(ByVal MaterialCode) As String

        ' Maps the same codes as the packaging cases in Get_Price (0, 1, 4) to letters. Any other
        ' code returns "0" through implicit conversion.
        If MaterialCode = 0 Then
            material = "A"
        ElseIf MaterialCode = 1 Then
            material = "E"
        ElseIf MaterialCode = 4 Then
            material = "S"
        Else
            material = 0
        End If

    End Function

    ''' <summary>
    ''' Counts width modules: each is 1.0 wide for length 500 and 1.2 wide otherwise, with at least
    ''' 1. For example, 2.5 at length 1200 gives Ceiling(2.083) = 3. Zero or negative widths also
    ''' give 1.
    ''' </summary>
    Function BreddModule(ByVal PlateLangd, ByVal Bredden)

        BreddModule = 0

        If PlateLangd = 500 Then
            If Bredden <= 1 Then
                BreddModule = 1
            ElseIf Bredden > 1 Then
                BreddModule = Ceiling(Bredden / 1)
            End If
        Else
            If Bredden <= 1.2 Then
                BreddModule = 1
            ElseIf Bredden > 1.2 Then
                BreddModule = Ceiling(Bredden / 1.2)
            End If
        End If
    End Function

    ''' <summary>
    ''' Groups lengths into 1, 2 or 3. These match the 1, 4 and 9 section multipliers used
    ''' elsewhere. Any other length gives 0.
    ''' </summary>
    Function PlateModule(ByVal PlateLangd)

        PlateModule = 0
        If PlateLangd = 500 Or PlateLangd = 600 Or PlateLangd = 750 Or PlateLangd = 850 Or PlateLangd = 1000 Then
            PlateModule = 1
        ElseIf PlateLangd = 1200 Or PlateLangd = 1500 Or PlateLangd = 1700 Or PlateLangd = 2000 Then
            PlateModule = 2
        ElseIf PlateLangd = 2250 Or PlateLangd = 2550 Or PlateLangd = 3000 Then
            PlateModule = 3
        End If

    End Function

    ''' <summary>
    ''' Returns the bypass code as text. Any unknown code becomes "0".
    ''' </summary>
    Function ByPassType(ByVal CodeByPass As Double) As String

        If CodeByPass = 0 Then 'no bypass
            ByPassType = "0"
        ElseIf CodeByPass = 1 Then 'Bypass included
            ByPassType = "1"
        ElseIf CodeByPass = 11 Then ' Bypass without gasket
            ByPassType = "11"
        Else
            ByPassType = 0
        End If

    End Function

    Function ByPassPrice(ByVal CodeByPass As Double, ByVal W As Double, ByVal sNorvotecType As String, ByVal Platavstand As Double, ByVal PlateLangd As Double) As Double

        ' ExtractNumbers overwrites the ByVal PlateLangd, so the price depends only on the code, W
        ' and the model string. Example at length 1.2 with W 0.3 and code 1: 2 * (155 + 318.24 +
        ' 86.4) = 1119.28. Code 11 doubles the squared-length term, giving 1755.76.
        ExtractNumbers(sNorvotecType, Platavstand, PlateLangd)

        Dim PLSquared As Double

        Dim PL As Double
        PL = (PlateLangd / 1000)
        W = W
        PLSquared = PL ^ 2

        If CodeByPass = 0 Or W = 0 Then
            ByPassPrice = 0
        ElseIf CodeByPass = 1 Then 'Bypass included
            ByPassPrice = 2 * (155 + 221 * PLSquared + 240 * PL * W)
        ElseIf CodeByPass = 11 Then ' Bypass without gasket
            ByPassPrice = 2 * (155 + 442 * PLSquared + 240 * PL * W)
        Else
            ByPassPrice = 0
        End If

    End Function

    '-------------------------Test Price-------------------------
    Function PaintedFramework(ByVal FramePaint As Double, ByVal BypassBreddVal As Double, ByVal TotalBreddVal As Double, ByVal sNorvotecType As String, ByVal Platavstand As Double, ByVal PlateLangd As Double)

        ' The frame area is 4 * modules * (length + 0.08)^2, using the width left after 0.04 and
        ' the bypass width. Example: total 2.5, bypass 0.3, length 1200 gives Bredd 2.16 and 2
        ' modules. FrameArea is 8 * 1.6384, about 13.107, and the price is 2 * (1310.7 + 86.4) =
        ' 2794.2.
        ExtractNumbers(sNorvotecType, Platavstand, PlateLangd)

        Dim FrameArea As Double
        Dim BypassWidth As Double
        Dim Bredd As Double
        Dim PL As Double

        BypassWidth = BypassBreddVal
        Bredd = TotalBreddVal - 0.04 - BypassWidth
        PL = 0.08

        FrameArea = 4 * BreddModule(PlateLangd, Bredd) * (((PlateLangd / 1000) + (PL)) ^ 2)

        If FramePaint = 0 Then
            PaintedFramework = 0
        ElseIf FramePaint = 1 Then
            PaintedFramework = 2 * ((100 * FrameArea) + (10 * Bredd * 4))
        Else
            PaintedFramework = 0
        End If

    End Function
    Function PaintedBypass(ByVal FramePaint As Double, ByVal BypassCode As Double, ByVal BypassBreddVal As Double, ByVal sNorvotecType As String, ByVal Platavstand As Double, ByVal PlateLangd As Double)

        ' ExtractNumbers replaces the passed PlateLangd with the length read from the model code.
        ExtractNumbers(sNorvotecType, Platavstand, PlateLangd)

        Dim BypassArea As Double
        Dim BypassWidth As Double
        Dim PL As Double

        BypassWidth = BypassBreddVal
        PL = 0.08

        ' Example at length 1.2 with width 0.3: BypassArea is 3.2768. Code 1 gives 2 * (327.68 +
        ' 12) = 679.36. Code 11 doubles the area term, giving 1334.72.
        BypassArea = 2 * (((PlateLangd / 1000) + (PL)) ^ 2)

        If BypassCode = 1 Or BypassCode = 11 Then
            If FramePaint = 0 Then
                PaintedBypass = 0
            ElseIf FramePaint = 1 And BypassCode = 1 Then
                PaintedBypass = 2 * ((100 * BypassArea) + (10 * BypassWidth * 4))
            ElseIf FramePaint = 1 And BypassCode = 11 Then
                PaintedBypass = 2 * ((100 * BypassArea * 2) + (10 * BypassWidth * 4))
            Else
                PaintedBypass = 0
            End If
        Else
            PaintedBypass = ""
        End If

    End Function

    '-----------------------Kanal         Test------- Införer Test 
    Function LeakageTest(ByVal TestLeakage As Double, ByVal PlateLangd As Double, ByVal Bredden As Double)
        ' Flag 1 charges 24 / 0.105263, about 228.0, per width module, so 2 modules give about
        ' 456.0. Every other flag gives 0.
        Dim FlateMeterKP As Double

        FlateMeterKP = 0.105263

        If TestLeakage = 1 Then
            LeakageTest = ((24 / FlateMeterKP)) * (BreddModule(PlateLangd, Bredden))
        ElseIf TestLeakage = 0 Then
            LeakageTest = 0
        Else
            LeakageTest = 0
        End If

    End Function

    Function ClosedPlate(ByVal ClosedPlateCuttingEdges As Double, ByVal sNorvotecType As String, ByVal Platavstand As Double, ByVal PlateLangd As Double, ByVal Bredd As Double)
        Dim ModuleCount As Double
        Dim Bredden As Double


        Dim FlateMeterKP As Double
        FlateMeterKP = 0.105263

        ' ExtractNumbers replaces the passed PlateLangd, so the section group below comes from the
        ' model code.
        ExtractNumbers(sNorvotecType, Platavstand, PlateLangd)
        If PlateLangd = 500 Then
            Bredden = Bredd / 1.001
        Else
            Bredden = Bredd / 1.201
        End If
        ' This module count is separate from BreddModule. For example, 2.2 / 1.201 is about 1.832,
        ' and adding 0.5 and rounding gives 2.
        ModuleCount = Round(Bredden + 0.5)

        If ClosedPlateCuttingEdges = 0 Then
            ClosedPlate = 0
        ElseIf PlateModule(PlateLangd) = 1 Then
            ' Per-module amounts by section group are about 1102.0, 2935.5 and 6593.0. So group 2
            ' with 2 modules is about 5871.0.
            ClosedPlate = 116 / FlateMeterKP * ModuleCount
        ElseIf PlateModule(PlateLangd) = 2 Then
            ClosedPlate = 309 / FlateMeterKP * ModuleCount
        ElseIf PlateModule(PlateLangd) = 3 Then
            ClosedPlate = 694 / FlateMeterKP * ModuleCount
        Else
            ClosedPlate = 0
        End If

    End Function

    Function Weight_Gable(ByVal PlateLangd)

        Dim GableArea As Double
        Dim density_Steel As Double
        Dim Lvekt As Double

        density_Steel = 7800
        ' Lvekt is 0.001 for lengths 500, 600 and 1200, and 0.0015 for all others.
        If PlateLangd = 500 Or PlateLangd = 600 Or PlateLangd = 1200 Then 'Alt < 650mm
            Lvekt = 0.001
        Else
            Lvekt = 0.0015
        End If
        GableArea = 0
        Weight_Gable = 0

        If PlateLangd = 500 Or PlateLangd = 600 Or PlateLangd = 750 Or PlateLangd = 850 Or PlateLangd = 1000 Then
            ' Example at length 500: 4 * (0.01 + 0.015 * 0.48) + 0.25 = 0.3188, and the weight is
            ' 2 * 0.3188 * 0.001 * 7800, about 4.97. The multipliers 2, 8 and 18 are twice the
            ' section counts 1, 4 and 9.
            GableArea = 4 * (0.02 * PlateLangd / 1000 + 0.015 * (PlateLangd / 1000 - 0.02)) + (PlateLangd / 1000) ^ 2

            Weight_Gable = 2 * GableArea * Lvekt * density_Steel
        ElseIf PlateLangd = 1200 Or PlateLangd = 1500 Or PlateLangd = 1700 Or PlateLangd = 2000 Then
            GableArea = 4 * (0.02 * PlateLangd / 2000 + 0.015 * (PlateLangd / 2000 - 0.02)) + (PlateLangd / 2000) ^ 2

            Weight_Gable = 8 * GableArea * Lvekt * density_Steel
        ElseIf PlateLangd = 2250 Or PlateLangd = 2550 Or PlateLangd = 3000 Then
            GableArea = 4 * (0.02 * PlateLangd / 3000 + 0.015 * (PlateLangd / 3000 - 0.02)) + (PlateLangd / 3000) ^ 2

            Weight_Gable = 18 * GableArea * Lvekt * density_Steel
        End If

    End Function

#End Region

End Class
