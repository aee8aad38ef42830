Imports System.Math

''' <summary>
''' 目的：（一）Design（public）：依序計算出風側與回風測Heat pipe的e1-D, e1-M
'''         （二）NoCondensation（public）：計算無凝結作用時之依效率及溫溼度  
'''         （三）Condensation（public）：計算有凝結作用時之依效率及溫溼度
'''         （四）CalComResult()：計算結果
''' </summary>
Public Class Efficiency
    ''' <summary>
    ''' 依序計算出風側與回風測Heat pipe的e1-D, e1-M
    ''' </summary>
    ''' <param name="dr">依序迴圈資料</param>
    ''' <param name="Stage">計算經濟模式Stage</param>
    Public Sub Design(ByRef dr As DataRow, ByVal PF As Single, ByVal Stage As Integer)

        ' 中央管-冷媒埶耗散致銅管內表面之膜係數(Btu/(hr-F-ft2));單位為W/(m2.K)  
        Dim Hcr, Hp, E1D, M As Double

        Dim E1Dx As Double = 0, Recp As Double = 0
        Dim Hcx, ShTubeTemp As Double, Hcp_HHoriPipeNu As Double

        E1Dx = 0
        Hcp_HHoriPipeNu = 0

        'Heat pipe device
        Dim objAir As New PelraRo.AirDataFunction(dr("PAT"), dr("FS"))

        ' Both face velocities come from the same SCFMm flow, each paired with its own face height
        ' and length (fhp and flp for the supply side, fhr and flr for the return side), so SFPMp
        ' and SFPMr differ only through face size.
        dr("SFPMp") = objAir.funSFPM(dr("SCFMm"), dr("fhp"), dr("flp"))
        dr("SFPMr") = objAir.funSFPM(dr("SCFMm"), dr("fhr"), dr("flr"))

        'Convection coefficient inside and outside of tube
        Hp = objAir.funB(dr("odp"), dr("ftp"), dr("densityp"), dr("refrigtype"))
        ' Hp and Hcr are worked out per side from that side's tube diameter, fin thickness and fin
        ' density, with one shared refrigerant type. Both are passed on to CondensationOccurs, so
        ' the wet-row pass reuses the same values.
        Hcr = objAir.funB(dr("odr"), dr("ftr"), dr("densityr"), dr("refrigtype"))

        'AirSide mass
        M = objAir.funM(dr("SCFMp"), dr("Cppi"), dr("SCFMr"), dr("Cpri"))

        'E1-Tube part
        Hcx = objAir.funE00(Hp, dr("SFPMp"), dr("Cppi")) * PF
        ' Each side's single-row term from funE00 is scaled by PF. funE1 then combines the two
        ' terms with the capacity term M into E1D, the one-row effectiveness, so PF lowers both
        ' sides alike.
        ShTubeTemp = objAir.funE00(Hcr, dr("SFPMr"), dr("Cpri")) * PF
        E1D = objAir.funE1(M, Hcx, ShTubeTemp)

        'ε**E1**rows  
        If dr("rowsp") > 0 Then
            ' funEn extends the one-row value E1D over rowsp rows using M, which gives the
            ' effectiveness of the whole coil.
            E1Dx = objAir.funEn(dr("rowsp"), M, E1D)  'D side

        End If

        Dim E1Mx As Double = E1Dx   'M side
        ' E1MxNon_Cond is E1Mx divided by M, and every correction below multiplies both values by
        ' the same factor, so their ratio stays M. The supply outlet uses the divided value and
        ' the return outlet the undivided one.
        Dim E1MxNon_Cond As Double = E1Mx / M  'Without condensation effect
        ' Three correction families follow, picked in this order: ProductLine "70", then
        ' ModelStyleID "28", then every other unit. Each multiplies both effectiveness values by
        ' one shared factor.
        If dr("ProductLine").ToString = "70" Then
            ' The factor is 1 - 0.088·(1 - 0.86·e^(-0.0265·L)), with L = flp + flr +
            ' SpanPreCoolReheat. For L = 0 it is 0.98768. For L = 100, e^-2.65 ≈ 0.0707 gives 1 -
            ' 0.088·0.9392 ≈ 0.9173, and the factor approaches 0.912 as L grows.
            E1MxNon_Cond = (1 - 0.088 * (1 - 0.86 * Exp(-0.0265 * (dr("flp") + dr("flr") + dr("SpanPreCoolReheat"))))) * E1MxNon_Cond
            E1Mx = (1 - 0.088 * (1 - 0.86 * Exp(-0.0265 * (dr("flp") + dr("flr") + dr("SpanPreCoolReheat"))))) * E1Mx
        ElseIf dr("ModelStyleID").ToString = "28" Then
            Dim fhp As Double = 0
            Dim fhp_Arrangement As Double = 0
            Dim fhp_Temp As Double = 0
            Dim StackingSections_Temp As Integer = 0
            ' With no offset, the correction depends only on the inlet temperature difference d =
            ' |DBpi - DBri|.
            If dr("Offset") = 0 Then
                fhp = dr("FHP")
                fhp_Arrangement = Min(Max(30, dr("Offset") / 0.25), 75)
                StackingSections_Temp = dr("StackingSections")
                ' The cubic in d is used only while d is below 35. For d = 20 the bracket is
                ' 1.18801 - 0.20242 + 0.91612 - 1.48295 ≈ 0.4188, so both values are multiplied by
                ' about 0.581.
                If (Abs(dr("DBpi") - dr("DBri")) < 35) Then    '1
                    E1MxNon_Cond = (1 - (1.1880096613813 - 0.000025303085747 * Abs(dr("DBpi") - dr("DBri")) ^ 3 + 0.0022902965 * Abs(dr("DBpi") - dr("DBri")) ^ 2 - 0.07414752 * Abs(dr("DBpi") - dr("DBri")))) * E1MxNon_Cond
                    E1Mx = (1 - (1.1880096613813 - 0.000025303085747 * Abs(dr("DBpi") - dr("DBri")) ^ 3 + 0.0022902965 * Abs(dr("DBpi") - dr("DBri")) ^ 2 - 0.07414752 * Abs(dr("DBpi") - dr("DBri")))) * E1Mx
                Else
                    ' When d is 35 or more, a fixed factor takes the place of the cubic, so the
                    ' correction no longer changes with the temperature difference.
                    E1MxNon_Cond = 0.686410127521325 * E1MxNon_Cond
                    E1Mx = 0.686410127521325 * E1Mx

                End If
            Else
                ' With a non-zero offset, the correction also depends on Offset divided by the
                ' face height per stacked section.
                fhp = dr("FHP")
                fhp_Arrangement = Min(Max(30, dr("Offset") / 0.25), 75)
                StackingSections_Temp = dr("StackingSections")
                ' fhp_Temp is the face height split over the stacked sections and rounded up; for
                ' fhp = 45 and two sections it is Ceiling(22.5) = 23. Only 1 to 5 sections are
                ' mapped, and any other count leaves fhp_Temp at 0.
                If StackingSections_Temp = 1 Then
                    fhp_Temp = fhp
                ElseIf StackingSections_Temp = 2 Then
                    fhp_Temp = Ceiling(fhp / 2)
                ElseIf StackingSections_Temp = 3 Then
                    fhp_Temp = Ceiling(fhp / 3)
                ElseIf StackingSections_Temp = 4 Then
                    fhp_Temp = Ceiling(fhp / 4)
                ElseIf StackingSections_Temp = 5 Then
                    fhp_Temp = Ceiling(fhp / 5)
                End If
                ' A supply inlet cooler than the return inlet selects the formulas that add
                ' 0.65444253·Offset/fhp_Temp to the bracket. Otherwise the formulas that subtract
                ' an offset term apply, and those switch again at an offset ratio of 0.5.
                If dr("DBpi") < dr("DBri") Then
                    ' Below a 30-degree difference the cubic in d is used; at 30 or more the
                    ' bracket becomes a fixed value plus the offset term. For example, Offset 10
                    ' over fhp_Temp 23 gives a ratio of 0.435, which adds about 0.285 to the
                    ' bracket.
                    If (Abs(dr("DBpi") - dr("DBri")) < 30) Then '2
                        E1MxNon_Cond = (1 - (0.82075879 + 0.65444253 * (dr("Offset") / fhp_Temp) - 0.0000177780213 * Abs(dr("DBpi") - dr("DBri")) ^ 3 + 0.001375733 * Abs(dr("DBpi") - dr("DBri")) ^ 2 - 0.039005137 * Abs(dr("DBpi") - dr("DBri")))) * E1MxNon_Cond
                        E1Mx = (1 - (0.82075879 + 0.65444253 * (dr("Offset") / fhp_Temp) - 0.0000177780213 * Abs(dr("DBpi") - dr("DBri")) ^ 3 + 0.001375733 * Abs(dr("DBpi") - dr("DBri")) ^ 2 - 0.039005137 * Abs(dr("DBpi") - dr("DBri")))) * E1Mx
                    Else
                        E1MxNon_Cond = (1 - (0.82075879 + 0.65444253 * (dr("Offset") / fhp_Temp) - 0.4800065751 + 1.2381597 - 1.1701541100000001)) * E1MxNon_Cond
                        E1Mx = (1 - (0.82075879 + 0.65444253 * (dr("Offset") / fhp_Temp) - 0.4800065751 + 1.2381597 - 1.1701541100000001)) * E1Mx

                    End If
                Else    '=
                    ' For Offset 10 and fhp_Temp 23, the ratio 0.435 is below 0.5 and selects the
                    ' formulas with the -0.50037 offset term. A ratio of 0.5 or more selects
                    ' formulas with no offset term.
                    If dr("Offset") / fhp_Temp < 0.5 Then
                        If (Abs(dr("DBpi") - dr("DBri")) < 30) Then ' 3
                            E1MxNon_Cond = (1 - (1.1000966138 - 0.500370548557 * (dr("Offset") / fhp_Temp) - 0.00002503085747 * Abs(dr("DBpi") - dr("DBri")) ^ 3 + 0.002402965 * Abs(dr("DBpi") - dr("DBri")) ^ 2 - 0.07584752 * Abs(dr("DBpi") - dr("DBri")))) * E1MxNon_Cond
                            E1Mx = (1 - (1.1000966138 - 0.500370548557 * (dr("Offset") / fhp_Temp) - 0.00002503085747 * Abs(dr("DBpi") - dr("DBri")) ^ 3 + 0.002402965 * Abs(dr("DBpi") - dr("DBri")) ^ 2 - 0.07584752 * Abs(dr("DBpi") - dr("DBri")))) * E1Mx
                        Else
                            E1MxNon_Cond = (1 - (1.1000966138 - 0.500370548557 * (dr("Offset") / fhp_Temp) - 0.6758331516899999 + 2.1626685 - 2.2754256)) * E1MxNon_Cond
                            E1Mx = (1 - (1.1000966138 - 0.500370548557 * (dr("Offset") / fhp_Temp) - 0.6758331516899999 + 2.1626685 - 2.2754256)) * E1Mx

                        End If

                    Else
                        ' This uses the same cubic in d as the branch above, but with a smaller
                        ' constant and no offset term; at d of 30 or more a fixed factor applies.
                        If (Abs(dr("DBpi") - dr("DBri")) < 30) Then  '4
                            E1MxNon_Cond = (1 - (0.8499113395214999 - 0.00002503085747 * Abs(dr("DBpi") - dr("DBri")) ^ 3 + 0.002402965 * Abs(dr("DBpi") - dr("DBri")) ^ 2 - 0.07584752 * Abs(dr("DBpi") - dr("DBri")))) * E1MxNon_Cond
                            E1Mx = (1 - (0.8499113395214999 - 0.00002503085747 * Abs(dr("DBpi") - dr("DBri")) ^ 3 + 0.002402965 * Abs(dr("DBpi") - dr("DBri")) ^ 2 - 0.07584752 * Abs(dr("DBpi") - dr("DBri")))) * E1Mx
                        Else
                            E1MxNon_Cond = 0.9386789121685002 * E1MxNon_Cond
                            E1Mx = 0.9386789121685002 * E1Mx

                        End If

                    End If

                End If
            End If
        Else
            ' The default factor is linear in L = flp + flr + SpanPreCoolReheat: 1 - (0.00075·L +
            ' 0.0887). For L = 100 it is 1 - 0.1637 = 0.8363.
            E1MxNon_Cond = (1 - (0.00075 * (dr("flp") + dr("flr") + dr("SpanPreCoolReheat")) + 0.0887)) * E1MxNon_Cond
            E1Mx = (1 - (0.00075 * (dr("flp") + dr("flr") + dr("SpanPreCoolReheat")) + 0.0887)) * E1Mx

        End If

        ' Outlet dry-bulbs are computed from the corrected effectiveness only when Stage is 100.
        ' For any other stage, DBpo and DBro must already be in the row, because the limits and
        ' the condensation test below read them.
        If Stage = 100 Then     'If Economy =False then Stage 1
            ' The argument order sets which side is the inlet. The supply outlet moves toward DBri
            ' by the divided effectiveness, and the return outlet moves toward DBpi by the
            ' undivided one.
            dr("DBpo") = objAir.funto(dr("DBpi"), dr("DBri"), E1MxNon_Cond)
            dr("DBro") = objAir.funto(dr("DBri"), dr("DBpi"), E1Mx)

        End If

        ' When the supply air is drier than the return air, the supply dew point comes from
        ' funTDP2, which also receives RHri. Otherwise it comes from funTDEWP using the supply
        ' air's own dry-bulb and wet-bulb. TDPp then decides between the dry path and the wet
        ' path.
        If dr("Wpi") < dr("Wri") Then
            dr("TDPp") = objAir.funTDP2(dr("DBpi"), dr("WBpi"), dr("RHri"))
        Else
            dr("TDPp") = objAir.funTDEWP(dr("DBpi"), dr("WBpi"))

        End If

        If dr("productLine") = 70 Then
            Recp = dr("fhp") / 1.25 * dr("rowsp")
            If dr("RefrigType") = 33 Then
                Hcp_HHoriPipeNu = 5000
            ElseIf dr("RefrigType") = 31 Then
                Hcp_HHoriPipeNu = 5000

            End If

        ElseIf dr("productLine") = 71 Then
            Recp = dr("fhp") / 1.25 * dr("rowsp")
            If dr("RefrigType") = 33 Then
                Hcp_HHoriPipeNu = 3000
            ElseIf dr("RefrigType") = 31 Then
                Hcp_HHoriPipeNu = 3000
            End If

        Else
            Hcp_HHoriPipeNu = 0
            Recp = dr("fhp") / 1.25 * dr("rowsp")

        End If

        Dim Hpi_New As Double, Hri_New As Double
        If Hcp_HHoriPipeNu > 0 Then
            ' The supply inlet enthalpy is lowered by Hcp_HHoriPipeNu·Recp/(4.5·SCFMp). It is then
            ' turned back into a dry-bulb by solving h = 0.24·T + W·(1061 + 0.444·T) for T at
            ' unchanged Wpi. Example: Hpi 30, Wpi 0.01 and a load of 5000·160/(4.5·20000) = 8.889
            ' give (30 - 8.889 - 10.61)/0.24444 ≈ 42.96.
            Hpi_New = dr("Hpi") - Hcp_HHoriPipeNu * Recp / (4.5 * dr("SCFMp")) - 1061 * dr("Wpi")
            Hpi_New = Hpi_New / (0.24 + 0.444 * dr("Wpi"))
            ' The return side has the same load added, with the same SCFMp divisor, and is
            ' converted back to a dry-bulb the same way using Wri.
            Hri_New = dr("Hri") + Hcp_HHoriPipeNu * Recp / (4.5 * dr("SCFMp")) - 1061 * dr("Wri")
            Hri_New = Hri_New / (0.24 + 0.444 * dr("Wri"))

            ' Both values act as bounds: the supply outlet may not be cooled below Hpi_New, and
            ' the return outlet may not be warmed above Hri_New.
            If dr("DBpo") < Hpi_New Then
                dr("DBpo") = Hpi_New
            End If
            If dr("DBro") > Hri_New Then
                dr("DBro") = Hri_New
            End If

        End If

        ' A supply outlet strictly above the dew point means no moisture leaves the supply air.
        ' Equal to or below it goes to the wet calculation, which recomputes DBpo itself.
        If dr("DBpo") > dr("TDPp") Then
            Call NoCondensation(dr, Stage)
        Else
            ' E1D, M, Hp, Hcr and PF are passed on so that the wet-row recalculation starts from
            ' the same one-row effectiveness and coefficients as the dry estimate.
            Call CondensationOccurs(dr, E1D, M, Hp, Hcr, PF, Stage)

        End If

        ' This runs after either path, because it needs Wpo, which both paths write.
        Call CalComResult(dr, Stage)

    End Sub

    ''' <summary>
    ''' 計算結果
    ''' </summary>
    ''' <param name="dr">依序迴圈資料</param>
    ''' <param name="Stage">計算經濟模式Stage</param>
    Public Sub CalComResult(ByRef dr As DataRow, ByVal Stage As Integer)

        ' Heat pipe type 1 uses SCFMm for both moisture terms, and other types use SCFMp. Wcc is
        ' positive when the supply outlet holds more moisture than the return inlet.
        If dr("HeatPipeType") = 1 Then
            dr("Wp") = 4.5 * dr("SCFMm") * (dr("Wpi") - dr("Wpo"))
            dr("Wcc") = 4.5 * dr("SCFMm") * (dr("Wpo") - dr("Wri"))
        Else
            dr("Wp") = 4.5 * dr("SCFMp") * (dr("Wpi") - dr("Wpo"))
            dr("Wcc") = 4.5 * dr("SCFMp") * (dr("Wpo") - dr("Wri"))
        End If

        ' Both temperature changes are taken as absolute values, so they stay positive whichever
        ' side is warmer.
        dr("dTp") = Abs(dr("DBpi") - dr("DBpo"))
        dr("dTr") = Abs(dr("DBro") - dr("DBri"))

    End Sub

    ''' <summary>
    ''' 計算完全無凝結作用時之依效率及溫溼度   
    ''' </summary>
    ''' <param name="dr">依序迴圈資料</param>
    ''' <param name="Stage">計算經濟模式Stage</param>
    ''' <param name="Spray">計算若有每個Section有back-up flag=1</param>
    ''' <param name="SprayRH">20180419 add 計算Back-up flag為1，則會呼叫的噴霧機外氣出風側相對溼度</param>
    Public Sub NoCondensation(ByRef dr As DataRow, ByVal Stage As Integer, Optional ByVal Spray As Boolean = False, Optional ByVal SprayRH As Double = 0)
        ' Without condensation the supply humidity ratio does not change. It must be written
        ' before CalOutputAirData, which derives enthalpy, wet-bulb and RH from Wpo.
        dr("Wpo") = dr("Wpi")
        Call CalOutputAirData(dr, Stage, Spray, SprayRH)

        ' The loads read Hpo and Hro, which CalOutputAirData has just written, so that call must
        ' come first. Qp is positive when the supply air loses enthalpy and Qr is positive when
        ' the return air gains it; type 1 uses SCFMm for both sides.
        If dr("HeatPipeType") = 1 Then
            dr("Qp") = 4.5 * dr("SCFMm") * (dr("Hpi") - dr("Hpo"))
            dr("Qr") = 4.5 * dr("SCFMm") * (dr("Hro") - dr("Hri"))
        Else
            dr("Qp") = 4.5 * dr("SCFMp") * (dr("Hpi") - dr("Hpo"))
            dr("Qr") = 4.5 * dr("SCFMr") * (dr("Hro") - dr("Hri"))
        End If

        ' In the Stage 100 pass, pressure drops are computed with every supply row counted as dry.
        If Stage = 100 Then     'Calculate delt p in last loop
            Call CalDeltPWithoutCondensation(dr)

        End If

    End Sub

    ''' <summary>
    ''' 計算有凝結作用時之依效率及溫溼度  
    ''' </summary>
    ''' <param name="dr">依序迴圈資料</param>
    ''' <param name="E1D">進風側依效率</param>
    ''' <param name="MD">設計之空氣質量比濕度</param>
    ''' <param name="Bp">熱管內側的對流膜係數(Btu/hr ft K) </param>
    ''' <param name="Br">熱管外側的對流膜係數(Btu/hr ft K)</param>
    ''' <param name="Pf">CP版與電子鼓風機的carryover  flow所造成的效率下降</param>
    ''' <param name="Stage">計算經濟模式Stage</param>
    ''' <param name="Spray">計算若有每個Section有back-up flag=1</param>
    ''' <param name="SprayRH">20180419 add 計算Back-up flag為1，則會呼叫的噴霧機外氣出風側相對溼度</param>
    Public Sub CondensationOccurs(ByRef dr As DataRow, ByVal E1D As Double, ByVal MD As Double,
                       ByVal Bp As Double, ByVal Br As Double, ByVal Pf As Single, ByVal Stage As Integer, Optional ByVal Spray As Boolean = False, Optional ByVal SprayRH As Double = 0)

        ' The iteration works on these values. D is the total row count, DBo the current estimate
        ' of dry rows and WR the wet rows. C2 and DB4 hold the last two DBo estimates, and TSAT
        ' and TD the matching boundary temperatures, for a secant step. TDx is the temperature
        ' handed to funEW, DA4 its previous value, and c3 receives funEW's wet capacity term
        ' through ByRef.
        Dim E1Dx As Double = 0, WR As Double = 0, FD As Double = 0, Q1R As Double = 0
        Dim TR As Double, TDX As Double, TSAT As Double
        Dim CONTER As Integer = 0, TF As Double = 0, D As Double, DBo As Double, TDs As Double
        Dim C2 As Double, T2 As Double, c3 As Double, C4 As Double, E1Ds As Double, TD As Double
        Dim DA4 As Double, DB4 As Double
        Dim fhp_Temp As Double
        Dim fhp_Arrangement As Double
        Dim DBei_Temp As Double
        Dim StackingSections_Temp As Integer

        E1Dx = 0
        WR = 0
        FD = 0
        Q1R = 0
        c3 = 0
        C4 = 0
        E1Ds = 0
        DA4 = 0
        DB4 = 0

        C2 = dr("Rowsp")            '4 rows=4
        DBo = C2                    '4 rows=4
        TF = dr("DBpi")             '46
        TR = dr("DBri")             '12
        T2 = dr("DBpo")             'Stage1:15.99
        C4 = dr("DBro")             'Stage1:16.4
        TD = dr("TDPp")             '20  'see page1 " dew point temp. of inlet air"
        D = DBo                     '4
        ' The first split assumes the supply air cools linearly across the rows, so the dry share
        ' is (TF - TDPp)/(TF - T2). Example: 4 rows with TF 80, TDPp 60 and T2 55 give 4·20/25 =
        ' 3.2 dry rows. If TF is within 0.001 of the dew point, all rows are wet; if TF is not
        ' above T2, all rows stay dry.
        If Abs(TF - dr("TDPp")) < 0.001 Then DBo = 0 Else If (TF - T2) > 0 Then DBo = DBo * (TF - dr("TDPp")) / (TF - T2)     '3.1872071083616 <- =Rows*(TF-TD)/(TF-T2)
        ' The first saturation temperature is one degree below the dew point. Later updates use T2
        ' only when it is at least 0.001 below TDPp, so TDPp - TSAT inside funEW is never under
        ' 0.001.
        TDx = dr("TDPp") - 1

        'Heat pipe device
        Dim objAir As New PelraRo.AirDataFunction(dr("PAT"), dr("FS"))
        Do

            ' The dry-zone effectiveness is the multi-row value taken over only the DBo dry rows.
            E1Dx = objAir.funEn(DBo, MD, E1D)  'D side

            WR = D - DBo
            ' Wet-row effectiveness is computed only when at least 0.001 wet rows remain. The flow
            ' pair follows the same type 1 rule as the loads.
            If WR >= 0.001 Then
                If dr("HeatPipeType") = 1 Then
                    FD = funEW(dr, TDx, dr("TDPp"), Bp, Br, WR, c3, dr("SCFMm"), dr("SCFMm"), Pf)
                Else
                    FD = funEW(dr, TDx, dr("TDPp"), Bp, Br, WR, c3, dr("SCFMp"), dr("SCFMr"), Pf)
                End If
            Else
                ' With almost no wet rows, funEW is still called so that c3 is refreshed for funEH
                ' below, but its effectiveness is discarded by setting FD to 0.
                FD = funEW(dr, TDx, dr("TDPp"), Bp, Br, WR, c3, dr("SCFMp"), dr("SCFMr"), Pf)
                FD = 0
            End If

            ' E1Ds sets the return outlet C4 and Q1R sets the supply outlet T2. Both are built
            ' from the dry value E1Dx, the wet value FD and MD, and funEH also takes c3.
            E1Ds = objAir.funEC(E1Dx, FD, MD)
            Q1R = objAir.funEH(E1Dx, FD, MD, c3)
            T2 = objAir.funto(TF, TR, Q1R)

            C4 = objAir.funto(TR, TF, E1Ds)   'Return Air(column 4)
            ' TDs is found by solving C4 = E1Dx·TF + (1 - E1Dx)·TDs for TDs.
            TDs = (C4 - E1Dx * TF) / (1 - E1Dx)

            ' The previous boundary temperature is kept before TD is recomputed, so the secant
            ' step below has two points.
            TSAT = TD
            ' TD is the supply temperature at the end of the dry rows: the inlet temperature minus
            ' E1Dx/MD·(TF - TDs). Example: TF 80, TDs 50, E1Dx 0.4 and MD 0.6 give 80 - 30·0.667 =
            ' 60.
            TD = TF - (TF - TDs) * E1Dx / MD

            ' A secant step moves the dry-row count toward TD = TDPp, using the last two counts
            ' (DB4, C2) and their temperatures (TSAT, TD). If the two temperatures coincide, or
            ' the step lands outside 0 to Rowsp, the midpoint of the last two counts is used
            ' instead.
            DB4 = C2
            C2 = DBo
            If Abs(TD - TSAT) <= 0.0001 Then
                DBo = (C2 + DB4) / 2
            Else
                DBo = C2 - (C2 - DB4) * (TD - dr("TDPp")) / (TD - TSAT)
                If DBo < 0 Or DBo > dr("Rowsp") Then DBo = (C2 + DB4) / 2
            End If

            ' TDx follows T2 once the supply outlet is at least 0.001 below the dew point;
            ' otherwise it resets to one degree below the dew point. DA4 keeps the old value for
            ' the stop test.
            DA4 = TDx
            If T2 > dr("TDPp") - 0.001 Then
                TDx = dr("TDPp") - 1
            Else
                TDx = T2
            End If

            ' The loop ends after 100 passes, or earlier once TD is within 0.0001 of TDPp and TDx
            ' has moved less than 0.0001. VB evaluates And before Or, so each closeness test is
            ' paired with the pass limit.
            CONTER = CONTER + 1

        Loop While CONTER < 100 And Abs(TD - dr("TDPp")) > 0.0001 Or CONTER < 100 And Abs(DA4 - TDx) > 0.0001 '迴圈執行步驟6->7->8->9->10->11或直到ETDX和TD差 <= 0.0001 due to projection or CONTER >= 100

        'rev.5 E1D correction
        If dr("modelstyleID") = 68 Then
            'If E1D correction < TF case
            If dr("DBsi") < dr("DBei") Then
                ' The corrections after the loop pull the supply outlet toward the dew point: T2 =
                ' (1 - k)·T2 + k·TDPp. Style 68 chooses its branch by comparing DBsi with DBei.
                ' For L = flp + flr + SpanPreCoolReheat = 100, the exponential k is about 0.0827.
                T2 = (1 - 0.088 * (1 - 0.86 * Exp(-0.0265 * (dr("flp") + dr("flr") + dr("SpanPreCoolReheat"))))) * T2 + (0.088 * (1 - 0.86 * Exp(-0.0265 * (dr("flp") + dr("flr") + dr("SpanPreCoolReheat"))))) * dr("TDPp")
            Else    'If E1D correction > TF  case
                ' This linear k is 0.0026·L + 0.1813. For L = 100 it is 0.4413, which moves T2 44%
                ' of the way to the dew point.
                T2 = (1 - (0.0026 * (dr("flp") + dr("flr") + dr("SpanPreCoolReheat")) + 0.1813)) * T2 + (0.0026 * (dr("flp") + dr("flr") + dr("SpanPreCoolReheat")) + 0.1813) * dr("TDPp")
            End If
        ElseIf dr("modelstyleID") = 69 Then
            'If E1D correction > TF  case
            If dr("DBsi") > dr("DBei") Then
                ' Style 69 uses the same two blends as style 68, with the DBsi-versus-DBei test
                ' reversed.
                T2 = (1 - 0.088 * (1 - 0.86 * Exp(-0.0265 * (dr("flp") + dr("flr") + dr("SpanPreCoolReheat"))))) * T2 + (0.088 * (1 - 0.86 * Exp(-0.0265 * (dr("flp") + dr("flr") + dr("SpanPreCoolReheat"))))) * dr("TDPp")
            Else  'If E1D correction < TF case
                T2 = (1 - (0.0026 * (dr("flp") + dr("flr") + dr("SpanPreCoolReheat")) + 0.1813)) * T2 + (0.0026 * (dr("flp") + dr("flr") + dr("SpanPreCoolReheat")) + 0.1813) * dr("TDPp")
            End If
        ElseIf dr("modelstyleID") = 26 Then
            ' For style 26, k falls as d = |DBsi - DBei| grows. With HRMOA = 1, DBsi below DBei
            ' blends T2, and the other case sets T2 to the dew point.
            If dr("HRMOA") = 1 Then
                If dr("DBsi") < dr("DBei") Then     'If TR > TF case
                    If Abs(dr("DBsi") - dr("DBei")) < 15 Then
                        ' For d = 5, k = 0.999·e^-0.91 ≈ 0.402, so T2 moves about 40% of the way
                        ' to TDPp.
                        T2 = (1 - 0.999 * Exp(-0.182 * Abs(dr("DBsi") - dr("DBei")))) * T2 + (0.999 * Exp(-0.182 * Abs(dr("DBsi") - dr("DBei")))) * dr("TDPp")
                    Else
                        ' For d = 20, k = 0.21·e^-1.3 ≈ 0.057, so large differences barely move
                        ' T2.
                        T2 = (1 - 0.21 * Exp(-0.065 * Abs(dr("DBsi") - dr("DBei")))) * T2 + (0.21 * Exp(-0.065 * Abs(dr("DBsi") - dr("DBei")))) * dr("TDPp")
                    End If
                Else
                    T2 = dr("TDPp")
                End If
            Else
                ' Without HRMOA the cases swap: DBsi below DBei sets T2 to the dew point, and the
                ' other case blends.
                If dr("DBsi") < dr("DBei") Then     'If TR > TF case
                    T2 = dr("TDPp")
                Else
                    If Abs(dr("DBsi") - dr("DBei")) < 15 Then
                        T2 = (1 - 0.999 * Exp(-0.182 * Abs(dr("DBsi") - dr("DBei")))) * T2 + (0.999 * Exp(-0.182 * Abs(dr("DBsi") - dr("DBei")))) * dr("TDPp")
                    Else
                        T2 = (1 - 0.21 * Exp(-0.065 * Abs(dr("DBsi") - dr("DBei")))) * T2 + (0.21 * Exp(-0.065 * Abs(dr("DBsi") - dr("DBei")))) * dr("TDPp")
                    End If

                End If
            End If
        Else
            If dr("modelstyleID") = 44 Then
                fhp_Temp = 0
                fhp_Arrangement = 0
                StackingSections_Temp = 0
                DBei_Temp = 0

                ' Style 44 works from the larger of the two face heights.
                If (dr("FHP") < dr("FHR")) Then
                    fhp_Temp = dr("FHR")
                Else
                    fhp_Temp = dr("FHP")
                End If

                If dr("Arrangement") = 72 Then
                    fhp_Arrangement = 60 'fhp_Temp / 0.4
                Else
                    fhp_Arrangement = Min(Max(30, dr("Offset") / 0.25), 75)
                End If

                StackingSections_Temp = dr("stackingsections")

                ' DBei_Temp is that height per stacked section, rounded up. Counts outside 1 to 5
                ' leave it at 0.
                If StackingSections_Temp = 1 Then
                    DBei_Temp = fhp_Temp
                ElseIf StackingSections_Temp = 2 Then
                    DBei_Temp = Ceiling(fhp_Temp / 2)
                ElseIf StackingSections_Temp = 3 Then
                    DBei_Temp = Ceiling(fhp_Temp / 3)
                ElseIf StackingSections_Temp = 4 Then
                    DBei_Temp = Ceiling(fhp_Temp / 4)
                ElseIf StackingSections_Temp = 5 Then
                    DBei_Temp = Ceiling(fhp_Temp / 5)
                End If

                ' For arrangement 72, Offset in the row itself is overwritten with a quarter of
                ' DBei_Temp. The ratio below is therefore 0.25, and later readers of the row see
                ' the new Offset. For example, DBei_Temp 23 gives Offset 5.75.
                If dr("Arrangement") = 72 Then
                    dr("Offset") = DBei_Temp * 0.25
                End If
                ' Arrangement 79 uses the cubic in d with no offset term while d is below 35. At
                ' 35 or more it uses a fixed bracket with an offset term.
                If dr("Arrangement") = 79 Then
                    If Abs(dr("DBsi") - dr("DBei")) < 35 Then    '1
                        ' For d = 20, k ≈ 0.419, so T2 moves about 42% of the way to TDPp.
                        T2 = (1 - (1.1880096613813 - 0.000025303085747 * Abs(dr("DBsi") - dr("DBei")) ^ 3 + 0.0022902965 * Abs(dr("DBsi") - dr("DBei")) ^ 2 - 0.07414752 * Abs(dr("DBsi") - dr("DBei")))) * T2 + (1.1880096613813 - 0.000025303085747 * Abs(dr("DBsi") - dr("DBei")) ^ 3 + 0.0022902965 * Abs(dr("DBsi") - dr("DBei")) ^ 2 - 0.07414752 * Abs(dr("DBsi") - dr("DBei"))) * dr("TDPp")
                    Else
                        T2 = (1 - (1.1880096613813 - 0.560370548557 * (dr("Offset") / DBei_Temp) - 1.084869801402625 + 2.8056132125 - 2.5951632)) * T2 + (1.1880096613813 - 0.560370548557 * (dr("Offset") / DBei_Temp) - 1.084869801402625 + 2.8056132125 - 2.5951632) * dr("TDPp")
                    End If
                ElseIf dr("Arrangement") = 73 Then
                    ' For arrangement 73, DBsi below DBei selects the formulas with the subtracted
                    ' offset term, split at an offset ratio of 0.5. Otherwise the formulas with
                    ' the added offset term apply. All of them switch to a fixed bracket at d of
                    ' 30 or more.
                    If dr("DBsi") < dr("DBei") Then
                        If dr("Offset") / DBei_Temp < 0.5 Then    '2
                            If Abs(dr("DBsi") - dr("DBei")) < 30 Then
                                T2 = (1 - (1.1000966138 - 0.500370548557 * (dr("Offset") / DBei_Temp) - 0.00002503085747 * Abs(dr("DBsi") - dr("DBei")) ^ 3 + 0.002402965 * Abs(dr("DBsi") - dr("DBei")) ^ 2 - 0.07584752 * Abs(dr("DBsi") - dr("DBei")))) * T2 + (1.1000966138 - 0.500370548557 * (dr("Offset") / DBei_Temp) - 0.00002503085747 * Abs(dr("DBsi") - dr("DBei")) ^ 3 + 0.002402965 * Abs(dr("DBsi") - dr("DBei")) ^ 2 - 0.07584752 * Abs(dr("DBsi") - dr("DBei"))) * dr("TDPp")
                            Else
                                T2 = (1 - (1.1000966138 - 0.500370548557 * (dr("Offset") / DBei_Temp) - 0.6758331516899999 + 2.1626685 - 2.2754256)) * T2 + (1.1000966138 - 0.500370548557 * (dr("Offset") / DBei_Temp) - 0.6758331516899999 + 2.1626685 - 2.2754256) * dr("TDPp")
                            End If
                        Else                                      '3
                            If Abs(dr("DBsi") - dr("DBei")) < 30 Then
                                T2 = (1 - (0.8499113395214999 - 0.00002503085747 * Abs(dr("DBsi") - dr("DBei")) ^ 3 + 0.002402965 * Abs(dr("DBsi") - dr("DBei")) ^ 2 - 0.07584752 * Abs(dr("DBsi") - dr("DBei")))) * T2 + (0.8499113395214999 - 0.00002503085747 * Abs(dr("DBsi") - dr("DBei")) ^ 3 + 0.002402965 * Abs(dr("DBsi") - dr("DBei")) ^ 2 - 0.07584752 * Abs(dr("DBsi") - dr("DBei"))) * dr("TDPp")
                            Else
                                T2 = 0.9386789121685002 * T2 + 0.06132108783149981 * dr("TDPp")

                            End If

                        End If
                    Else                                      '4
                        If Abs(dr("DBsi") - dr("DBei")) < 30 Then
                            T2 = (1 - (0.82075879 + 0.65444253 * (dr("Offset") / DBei_Temp) - 0.0000177780213 * Abs(dr("DBsi") - dr("DBei")) ^ 3 + 0.001375733 * Abs(dr("DBsi") - dr("DBei")) ^ 2 - 0.039005137 * Abs(dr("DBsi") - dr("DBei")))) * T2 + (0.82075879 + 0.65444253 * (dr("Offset") / DBei_Temp) - 0.0000177780213 * Abs(dr("DBsi") - dr("DBei")) ^ 3 + 0.001375733 * Abs(dr("DBsi") - dr("DBei")) ^ 2 - 0.039005137 * Abs(dr("DBsi") - dr("DBei"))) * dr("TDPp")
                        Else
                            T2 = (1 - (0.82075879 + 0.65444253 * (dr("Offset") / DBei_Temp) - 0.4800065751 + 1.2381597 - 1.1701541100000001)) * T2 + (0.82075879 + 0.65444253 * (dr("Offset") / DBei_Temp) - 0.4800065751 + 1.2381597 - 1.1701541100000001) * dr("TDPp")

                        End If

                    End If    '1,2,3,4

                ElseIf dr("Arrangement") = 76 Then
                    ' Arrangement 76 uses the same formula sets as arrangement 73, with the
                    ' DBsi-versus-DBei test reversed.
                    If dr("DBsi") > dr("DBei") Then
                        If dr("Offset") / DBei_Temp < 0.5 Then
                            If Abs(dr("DBsi") - dr("DBei")) < 30 Then    '1
                                T2 = (1 - (1.1000966138 - 0.500370548557 * (dr("Offset") / DBei_Temp) - 0.00002503085747 * Abs(dr("DBsi") - dr("DBei")) ^ 3 + 0.002402965 * Abs(dr("DBsi") - dr("DBei")) ^ 2 - 0.07584752 * Abs(dr("DBsi") - dr("DBei")))) * T2 + (1.1000966138 - 0.500370548557 * (dr("Offset") / DBei_Temp) - 0.00002503085747 * Abs(dr("DBsi") - dr("DBei")) ^ 3 + 0.002402965 * Abs(dr("DBsi") - dr("DBei")) ^ 2 - 0.07584752 * Abs(dr("DBsi") - dr("DBei"))) * dr("TDPp")
                            Else
                                T2 = (1 - (1.1000966138 - 0.500370548557 * (dr("Offset") / DBei_Temp) - 0.6758331516899999 + 2.1626685 - 2.2754256)) * T2 + (1.1000966138 - 0.500370548557 * (dr("Offset") / DBei_Temp) - 0.6758331516899999 + 2.1626685 - 2.2754256) * dr("TDPp")
                            End If
                        Else
                            If Abs(dr("DBsi") - dr("DBei")) < 30 Then    '2
                                T2 = (1 - (0.8499113395214999 - 0.00002503085747 * Abs(dr("DBsi") - dr("DBei")) ^ 3 + 0.002402965 * Abs(dr("DBsi") - dr("DBei")) ^ 2 - 0.07584752 * Abs(dr("DBsi") - dr("DBei")))) * T2 + (0.8499113395214999 - 0.00002503085747 * Abs(dr("DBsi") - dr("DBei")) ^ 3 + 0.002402965 * Abs(dr("DBsi") - dr("DBei")) ^ 2 - 0.07584752 * Abs(dr("DBsi") - dr("DBei"))) * dr("TDPp")
                            Else
                                T2 = 0.9386789121685002 * T2 + 0.06132108783149981 * dr("TDPp")

                            End If

                        End If
                    Else
                        If Abs(dr("DBsi") - dr("DBei")) < 30 Then    '3
                            T2 = (1 - (0.82075879 + 0.65444253 * (dr("Offset") / DBei_Temp) - 0.0000177780213 * Abs(dr("DBsi") - dr("DBei")) ^ 3 + 0.001375733 * Abs(dr("DBsi") - dr("DBei")) ^ 2 - 0.039005137 * Abs(dr("DBsi") - dr("DBei")))) * T2 + (0.82075879 + 0.65444253 * (dr("Offset") / DBei_Temp) - 0.0000177780213 * Abs(dr("DBsi") - dr("DBei")) ^ 3 + 0.001375733 * Abs(dr("DBsi") - dr("DBei")) ^ 2 - 0.039005137 * Abs(dr("DBsi") - dr("DBei"))) * dr("TDPp")
                        Else
                            T2 = (1 - (0.82075879 + 0.65444253 * (dr("Offset") / DBei_Temp) - 0.4800065751 + 1.2381597 - 1.1701541100000001)) * T2 + (0.82075879 + 0.65444253 * (dr("Offset") / DBei_Temp) - 0.4800065751 + 1.2381597 - 1.1701541100000001) * dr("TDPp")

                        End If

                    End If

                ElseIf dr("Arrangement") = 72 Then
                    ' Arrangement 72 always uses the subtracted-offset formula. With Offset set to
                    ' a quarter of DBei_Temp, the ratio term is 0.500370548557·0.25 ≈ 0.125.
                    If Abs(dr("DBsi") - dr("DBei")) < 30 Then    'If E1D correction < TR case
                        T2 = (1 - (1.1000966138 - 0.500370548557 * (dr("Offset") / DBei_Temp) - 0.00002503085747 * Abs(dr("DBsi") - dr("DBei")) ^ 3 + 0.002402965 * Abs(dr("DBsi") - dr("DBei")) ^ 2 - 0.07584752 * Abs(dr("DBsi") - dr("DBei")))) * T2 + (1.1000966138 - 0.500370548557 * (dr("Offset") / DBei_Temp) - 0.00002503085747 * Abs(dr("DBsi") - dr("DBei")) ^ 3 + 0.002402965 * Abs(dr("DBsi") - dr("DBei")) ^ 2 - 0.07584752 * Abs(dr("DBsi") - dr("DBei"))) * dr("TDPp")
                    Else
                        T2 = (1 - (1.1000966138 - 0.500370548557 * (dr("Offset") / DBei_Temp) - 0.6758331516899999 + 2.1626685 - 2.2754256)) * T2 + (1.1000966138 - 0.500370548557 * (dr("Offset") / DBei_Temp) - 0.6758331516899999 + 2.1626685 - 2.2754256) * dr("TDPp")

                    End If

                End If
            ElseIf dr("HeatPipeType") = 1 Then
                If dr("ProductLine").ToString = "70" Then
                    T2 = (1 - 0.088 * (1 - 0.86 * Exp(-0.0265 * (dr("flp") + dr("flr") + dr("SpanPreCoolReheat"))))) * T2 + (0.088 * (1 - 0.86 * Exp(-0.0265 * (dr("flp") + dr("flr") + dr("SpanPreCoolReheat"))))) * dr("TDPp")
                ElseIf dr("ModelStyleID").ToString = "28" Then
                    fhp_Temp = 0
                    fhp_Arrangement = 0
                    DBei_Temp = 0
                    StackingSections_Temp = 0

                    ' DBei_Temp is the supply face height per stacked section, rounded up. Counts
                    ' outside 1 to 5 leave it at 0.
                    fhp_Temp = dr("FHP")
                    If dr("Arrangement") = 72 Then
                        fhp_Arrangement = 60
                    Else
                        fhp_Arrangement = Min(Max(30, dr("Offset") / 0.25), 75)
                    End If

                    StackingSections_Temp = dr("StackingSections")
                    If StackingSections_Temp = 1 Then
                        DBei_Temp = fhp_Temp
                    ElseIf StackingSections_Temp = 2 Then
                        DBei_Temp = Ceiling(fhp_Temp / 2)
                    ElseIf StackingSections_Temp = 3 Then
                        DBei_Temp = Ceiling(fhp_Temp / 3)
                    ElseIf StackingSections_Temp = 4 Then
                        DBei_Temp = Ceiling(fhp_Temp / 4)
                    ElseIf StackingSections_Temp = 5 Then
                        DBei_Temp = Ceiling(fhp_Temp / 5)
                    End If

                    ' With no offset, the offset term in the large-difference formula is zero, so
                    ' only the fixed bracket remains.
                    If dr("Offset") = 0 Then
                        If (Abs(dr("DBpi") - dr("DBri")) < 35) Then  '1
                            T2 = (1 - (1.1880096613813 - 0.000025303085747 * Abs(dr("DBPi") - dr("DBri")) ^ 3 + 0.0022902965 * Abs(dr("DBPi") - dr("DBri")) ^ 2 - 0.07414752 * Abs(dr("DBPi") - dr("DBri")))) * T2 + (1.1880096613813 - 0.000025303085747 * Abs(dr("DBPi") - dr("DBri")) ^ 3 + 0.0022902965 * Abs(dr("DBPi") - dr("DBri")) ^ 2 - 0.07414752 * Abs(dr("DBPi") - dr("DBri"))) * dr("TDPp")
                        Else
                            T2 = (1 - (1.1880096613813 - 0.560370548557 * (dr("Offset") / DBei_Temp) - 1.084869801402625 + 2.8056132125 - 2.5951632)) * T2 + (1.1880096613813 - 0.560370548557 * (dr("Offset") / DBei_Temp) - 1.084869801402625 + 2.8056132125 - 2.5951632) * dr("TDPp")
                        End If
                    Else
                        ' A supply inlet warmer than the return inlet selects the
                        ' subtracted-offset formulas, split at a ratio of 0.5. Otherwise the
                        ' added-offset formulas apply.
                        If dr("DBPi") > dr("DBri") Then '2
                            If dr("Offset") / DBei_Temp < 0.5 Then
                                If Abs(dr("DBPi") - dr("DBri")) < 30 Then    '2.1
                                    T2 = (1 - (1.1000966138 - 0.500370548557 * (dr("Offset") / DBei_Temp) - 0.00002503085747 * Abs(dr("DBPi") - dr("DBri")) ^ 3 + 0.002402965 * Abs(dr("DBPi") - dr("DBri")) ^ 2 - 0.07584752 * Abs(dr("DBPi") - dr("DBri")))) * T2 + (1.1000966138 - 0.500370548557 * (dr("Offset") / DBei_Temp) - 0.00002503085747 * Abs(dr("DBPi") - dr("DBri")) ^ 3 + 0.002402965 * Abs(dr("DBPi") - dr("DBri")) ^ 2 - 0.07584752 * Abs(dr("DBPi") - dr("DBri"))) * dr("TDPp")
                                Else
                                    T2 = (1 - (1.1000966138 - 0.500370548557 * (dr("Offset") / DBei_Temp) - 0.6758331516899999 + 2.1626685 - 2.2754256)) * T2 + (1.1000966138 - 0.500370548557 * (dr("Offset") / DBei_Temp) - 0.6758331516899999 + 2.1626685 - 2.2754256) * dr("TDPp")
                                End If
                            Else
                                If Abs(dr("DBPi") - dr("DBri")) < 30 Then    '2.2
                                    T2 = (1 - (0.8499113395214999 - 0.00002503085747 * Abs(dr("DBPi") - dr("DBri")) ^ 3 + 0.002402965 * Abs(dr("DBPi") - dr("DBri")) ^ 2 - 0.07584752 * Abs(dr("DBPi") - dr("DBri")))) * T2 + (0.8499113395214999 - 0.00002503085747 * Abs(dr("DBPi") - dr("DBri")) ^ 3 + 0.002402965 * Abs(dr("DBPi") - dr("DBri")) ^ 2 - 0.07584752 * Abs(dr("DBPi") - dr("DBri"))) * dr("TDPp")
                                Else
                                    T2 = 0.9386789121685002 * T2 + 0.06132108783149981 * dr("TDPp")
                                End If
                            End If
                        Else        '3
                            If Abs(dr("DBPi") - dr("DBri")) < 30 Then    '3.2
                                T2 = (1 - (0.82075879 + 0.65444253 * (dr("Offset") / DBei_Temp) - 0.0000177780213 * Abs(dr("DBPi") - dr("DBri")) ^ 3 + 0.001375733 * Abs(dr("DBPi") - dr("DBri")) ^ 2 - 0.039005137 * Abs(dr("DBPi") - dr("DBri")))) * T2 + (0.82075879 + 0.65444253 * (dr("Offset") / DBei_Temp) - 0.0000177780213 * Abs(dr("DBPi") - dr("DBri")) ^ 3 + 0.001375733 * Abs(dr("DBPi") - dr("DBri")) ^ 2 - 0.039005137 * Abs(dr("DBPi") - dr("DBri"))) * dr("TDPp")
                            Else
                                T2 = (1 - (0.82075879 + 0.65444253 * (dr("Offset") / DBei_Temp) - 0.4800065751 + 1.2381597 - 1.1701541100000001)) * T2 + (0.82075879 + 0.65444253 * (dr("Offset") / DBei_Temp) - 0.4800065751 + 1.2381597 - 1.1701541100000001) * dr("TDPp")

                            End If

                        End If

                    End If

                Else
                    ' Linear k = 0.00075·L + 0.0887; for L = 100 it is 0.1637.
                    T2 = (1 - (0.00075 * (dr("flp") + dr("flr") + dr("SpanPreCoolReheat")) + 0.0887)) * T2 + (0.00075 * (dr("flp") + dr("flr") + dr("SpanPreCoolReheat")) + 0.0887) * dr("TDPp")

                End If
            Else                '代表另外的HeatPipe機組
                ' Every other unit uses the same linear blend; for L = 100, T2 moves about 16% of
                ' the way to TDPp.
                T2 = (1 - (0.00075 * (dr("flp") + dr("flr") + dr("SpanPreCoolReheat")) + 0.0887)) * T2 + (0.00075 * (dr("flp") + dr("flr") + dr("SpanPreCoolReheat")) + 0.0887) * dr("TDPp")
            End If
        End If

        ' The blended T2 becomes the supply outlet, though the floor below may still raise it.
        dr("DBpo") = T2

        'Coil temperatures
        Dim C3_New As Double = 0, fhp As Double = 0, Hcp As Double = 0
        ' C3_New and Hcp follow the same pattern as Recp and Hcp_HHoriPipeNu in Design, with
        ' values per product line or style. Styles 26 and 44 use flp in place of fhp and a value
        ' of 8000. A RefrigType other than 33 or 31 leaves Hcp at 0 and skips the floor.
        If dr("HeatPipeType") = 1 Then
            If dr("productline") = 70 Then
                fhp = dr("fhp")
                C3_New = fhp / 1.25 * dr("rowsp")
                If dr("RefrigType") = 33 Then
                    Hcp = 5000
                ElseIf dr("RefrigType") = 31 Then
                    Hcp = 5000
                End If
            ElseIf dr("productline") = 71 Then
                fhp = dr("fhp")
                C3_New = fhp / 1.25 * dr("rowsp")
                If dr("RefrigType") = 33 Then
                    Hcp = 3000
                ElseIf dr("RefrigType") = 31 Then
                    Hcp = 3000
                End If
            Else
                Hcp = 0
                fhp = dr("fhp")
                C3_New = fhp / 1.25 * dr("rowsp")
            End If

        Else
            If dr("modelstyleID") = 26 OrElse dr("modelstyleID") = 44 Then
                fhp = dr("flp")
                C3_New = fhp / 1.25 * dr("rowsp")
                If dr("RefrigType") = 33 Then
                    Hcp = 8000
                ElseIf dr("RefrigType") = 31 Then
                    Hcp = 8000
                End If
            ElseIf dr("modelstyleID") = 68 OrElse dr("modelstyleID") = 69 Then
                fhp = dr("fhp")
                C3_New = fhp / 1.25 * dr("rowsp")
                If dr("RefrigType") = 33 Then
                    Hcp = 5000
                ElseIf dr("RefrigType") = 31 Then
                    Hcp = 5000
                End If
            ElseIf dr("modelstyleID") = 25 Then
                fhp = dr("fhp")
                C3_New = fhp / 1.25 * dr("rowsp")
                If dr("RefrigType") = 33 Then
                    Hcp = 3000
                ElseIf dr("RefrigType") = 31 Then
                    Hcp = 3000
                End If
            Else
                Hcp = 0
                fhp = dr("fhp")
                C3_New = fhp / 1.25 * dr("rowsp")

            End If

        End If

        Dim HpiPHcpC3_Re As Double, TSHp_Copper As Double, dHp_Copper As Double
        If Hcp > 0 Then
            ' The target enthalpy is the supply inlet enthalpy minus Hcp·C3_New/(4.5·SCFMp).
            HpiPHcpC3_Re = dr("hpi") - Hcp * C3_New / (4.5 * dr("SCFMp"))
            TSHp_Copper = dr("TDPp")
            ' The search steps down from the dew point by 0.001 at a time. It stops when the
            ' saturated enthalpy at TSHp_Copper (funW called with wet-bulb equal to dry-bulb) is
            ' no more than 0.001 above the target, and that temperature becomes the lowest allowed
            ' supply outlet.
            Do
                TSHp_Copper = TSHp_Copper - 0.001
                dHp_Copper = 0.24 * TSHp_Copper + (1061 + 0.444 * TSHp_Copper) * objAir.funW(TSHp_Copper, TSHp_Copper)
            Loop Until dHp_Copper - HpiPHcpC3_Re <= 0.001
            If dr("DBpo") < TSHp_Copper Then
                dr("DBpo") = TSHp_Copper
            End If

        End If

        Select Case dr("heatpipetype")
            Case 1                '20170918 Modify for 70065
                If dr("ProductLine").ToString = "70" Then
                    dr("WBpo") = dr("DBpo") '要跑反覆運算
                Else
                    dr("WBpo") = objAir.funWBT_RH(dr("DBpo"), 100)
                End If
            Case 2
                dr("WBpo") = dr("DBpo")

        End Select
        ' Wpo comes from that saturated state, so it is the moisture the supply air keeps after
        ' condensing.
        dr("Wpo") = objAir.funW(dr("DBpo"), dr("WBpo"))
        ' The C4 from the loop is stored only for now, because CalAdjustQr recomputes DBro from
        ' the energy balance using TD.
        dr("DBro") = C4
        Call CalAdjustQr(dr, TD)
        ' This must follow CalAdjustQr, which writes the DBro it reads. It then recomputes WBpo,
        ' Hpo and RH from Wpo.
        Call CalOutputAirData(dr, Stage, Spray, SprayRH)

        If Stage = 100 Then
            ' The loop's dry-row count DBo and wet-row count WR become ND and NW of the pressure
            ' drop, and TD and TDs become the two extra temperatures passed to funF.
            Call CalDeltPWithCondensation(dr, TD, TDs, DBo, WR)
        End If

    End Sub

    ''' <summary>
    ''' 計算Heat Pipe熱回收後之新入風溫
    ''' </summary>
    ''' <param name="dr">依序迴圈資料</param>
    ''' <param name="TSAT">Hp飽和液溫</param>
    ''' <param name="TDPp">入風側之露點溫度</param>
    ''' <param name="Bp">熱管內側的對流膜係數(Btu/hr ft K)</param>
    ''' <param name="Br">熱管外側的對流膜係數(Btu/hr ft K)</param>
    ''' <param name="NW">進風側理性冷凝水依效率</param>
    ''' <param name="Pf">CP版與電子鼓風機的carryover第一品的流量所造成的效率下降</param>
    Public Function funEW(ByVal dr As DataRow, ByVal TSAT As Double, ByVal TDPp As Double, ByVal Bp As Double, ByVal Br As Double, ByVal NW As Double, ByRef MW As Double, ByVal SCFMp As Double, ByVal SCFMr As Double, ByVal Pf As Single) As Double

        Dim HC3 As Double, HC5 As Double, W1 As Double, W2 As Double
        Dim C As Double
        Dim E1DW As Double, E1W As Double, radp As Double, EN As Double
        Dim EN_NW As Double
        'Heat pipe device
        Dim objAir As New PelraRo.AirDataFunction(dr("PAT"), dr("FS"))

        ' Saturated humidity and enthalpy are taken at both ends of the wet range, TSAT and TDPp.
        W1 = objAir.funWSAT(TSAT)
        HC3 = objAir.funH(TSAT, W1)

        W2 = objAir.funWSAT(TDPp)
        HC5 = objAir.funH(TDPp, W2)

        ' C is an effective specific heat over the wet range. It is the enthalpy rise minus the
        ' enthalpy of the condensed water, taken at its mean temperature less 32, divided by the
        ' temperature span. The caller keeps TSAT at least 0.001 below TDPp, so the span is never
        ' zero.
        C = (HC5 - HC3 - (W2 - W1) * (TDPp / 2 + TSAT / 2 - 32)) / (TDPp - TSAT)

        ' MW uses C in place of the supply specific heat and goes back to the caller through
        ' ByRef, where CondensationOccurs holds it as c3 for funEH.
        MW = objAir.funM(SCFMp, C, SCFMr, dr("Cpri"))

        ' These steps match the dry calculation in Design (single-row terms scaled by Pf, combined
        ' by funE1, extended by funEn), but use C on the supply side and run over only NW wet
        ' rows.
        E1DW = objAir.funE00(Bp, dr("SFPMp"), C) * Pf
        E1W = objAir.funE00(Br, dr("SFPMr"), dr("Cpri")) * Pf
        radp = objAir.funE1(MW, E1DW, E1W)
        EN = objAir.funEn(NW, MW, radp)
        EN_NW = EN

        Return EN_NW

    End Function

    ''' <summary>
    ''' 計算熱回收後之質量與焓值
    ''' </summary>
    '''  <param name="dr">依序迴圈資料</param>
    ''' <param name="T2DB">在沒有凝結時，為迴風側輸入風溫；在有凝結時，表為Zone D與Zone B分隔處的狀態帶點C2，並定義該處的TDB</param>
    Public Sub CalAdjustQr(ByRef dr As DataRow, ByVal T2DB As Double)

        'Heat pipe device
        'AirSide mass
        Dim objAir As New PelraRo.AirDataFunction(dr("PAT"), dr("FS"))

        ' Hpo is refreshed from the new DBpo and Wpo before the loads, because CondensationOccurs
        ' has just changed both.
        dr("Hpo") = objAir.funH(dr("DBpo"), dr("Wpo"))

        If dr("HeatPipeType") = 1 Then
            dr("Wp") = 4.5 * dr("SCFMm") * (dr("Wpi") - dr("Wpo"))
            dr("Qp") = 4.5 * dr("SCFMm") * (dr("Hpi") - dr("Hpo"))
        Else
            dr("Wp") = 4.5 * dr("SCFMp") * (dr("Wpi") - dr("Wpo"))
            dr("Qp") = 4.5 * dr("SCFMp") * (dr("Hpi") - dr("Hpo"))
        End If

        ' Qr is the supply enthalpy drop minus the enthalpy carried off by the condensate, taken
        ' at the mean of T2DB and DBpo less 32. Example: Qp 100000, Wp 50, T2DB 60 and DBpo 56
        ' give 100000 - 50·26 = 98700.
        dr("Qr") = dr("Qp") - dr("Wp") * (T2DB / 2 + dr("DBpo") / 2 - 32)

        If dr("HeatPipeType") = 1 Then
            ' DBro is the return inlet warmed by Qr at constant Cpri. In the example, SCFMr 4000
            ' and Cpri 0.24 give 98700/4320 ≈ 22.85 degrees, so DBri 60 becomes about 82.85.
            dr("DBro") = dr("DBri") + dr("Qr") / (4.5 * dr("SCFMm") * dr("Cpri"))
        Else
            dr("DBro") = dr("DBri") + dr("Qr") / (4.5 * dr("SCFMr") * dr("Cpri"))
        End If

    End Sub

    'rev2.04 add Optional ByVal Spray As Boolean = False 
    ''' <summary>
    ''' 計算Heat Pipe 出風口為的空氣狀態，包括出口乾溼球，熱回收後出口乾溼球含濕量，出風側比重，比焓值
    ''' </summary>
    ''' <param name="dr">依序迴圈資料</param>
    ''' <param name="Stage">計算經濟模式Stage</param>
    ''' <param name="Spray">計算若有每個Section有back-up flag=1</param>
    ''' <param name="SprayRH">20180419 add 計算Back-up flag為1，則會呼叫的噴霧機外氣出風側相對溼度</param>
    Public Sub CalOutputAirData(ByRef dr As DataRow, ByVal Stage As Integer, Optional ByVal Spray As Boolean = False, Optional ByVal SprayRH As Double = 0)

        Dim r1 As Double, Ex1 As Double, Ex2 As Double

        'rev2.04 add
        Dim objAir As New PelraRo.AirDataFunction(dr("PAT"), dr("FS"))

        ' The return air changes only in temperature, so its outlet humidity equals its inlet
        ' humidity.
        dr("Wro") = dr("Wri")

        ' Every derived state reads DBpo, DBro, Wpo and Wro from the row. The wet-bulb comes from
        ' humidity, and RH then comes from that new wet-bulb, so this order is needed.
        dr("Vpo") = objAir.funv(dr("DBpo"), dr("Wpo"))
        dr("Vro") = objAir.funv(dr("DBro"), dr("Wro"))
        dr("Hpo") = objAir.funH(dr("DBpo"), dr("Wpo"))
        dr("Hro") = objAir.funH(dr("DBro"), dr("Wro"))
        dr("WBpo") = objAir.funWBT_W(dr("DBpo"), dr("Wpo"))
        dr("WBro") = objAir.funWBT_W(dr("DBro"), dr("Wro"))
        dr("RHpo") = objAir.funRH(CDbl(dr("DBpo")), dr("WBpo"))
        dr("RHro") = objAir.funRH(CDbl(dr("DBro")), dr("WBro"))

        '20171124 Add-- Objectives:表3-5 計算結果 
        '1. Each Model 所需的顯熱導入Stage 1 Model:Qcc；因為冷卻盤是用dPc方程式；但要是每次Stage方式計算都要用Qcc，要進行移除Stage- 100
        If Stage = 100 Then
            ' Qcc is written only in the Stage 100 pass, from SCFMm and the supply outlet enthalpy
            ' minus the return inlet enthalpy.
            dr("Qcc") = 4.5 * dr("SCFMm") * (dr("Hpo") - dr("Hri")) 'CPDDL-18
        End If

        ' Face areas are face height times length divided by 144, which turns square inches into
        ' square feet.
        dr("SFp") = dr("fhp") * dr("flp") / 144
        dr("Sfr") = dr("fhr") * dr("flr") / 144
        dr("dTcc") = dr("DBpo") - dr("DBri")

        ' The transfer ratios divide by the inlet temperature difference, so that difference is
        ' tested first; equal inlets set both ratios to 1.
        If Abs(dr("DBpi") - dr("DBri")) >= 0.000001 Then
            'TransR in heat pipe control
            If dr("HeatPipeType") = 1 Then
                ' Each ratio is one side's temperature change over the inlet difference. Example:
                ' DBpi 95, DBri 75 and DBpo 85 give 10/20 = 0.5.
                dr("TransRp") = Abs((dr("DBpo") - dr("DBpi")) / (dr("DBpi") - dr("DBri")))
                dr("TransRr") = Abs((dr("DBro") - dr("DBri")) / (dr("DBpi") - dr("DBri")))
            Else
                ' With unequal flows, each ratio is multiplied by one flow over the smaller flow
                ' r1 and capped at 1. PreCoolHotSide uses CFMs for the supply ratio and CFMe for
                ' the return ratio, and the opposite when false. Example: CFMs 2000, CFMe 1600,
                ' PreCoolHotSide true gives 0.5·2000/1600 = 0.625.
                If dr("CFMs") = dr("CFMe") Then
                    dr("TransRp") = Abs((dr("DBpo") - dr("DBpi")) / (dr("DBpi") - dr("DBri")))
                    dr("TransRr") = Abs((dr("DBro") - dr("DBri")) / (dr("DBpi") - dr("DBri")))
                Else
                    ex1 = 0
                    ex2 = 0
                    r1 = 0
                    ' r1 is always set here, because this branch is reached only when the two
                    ' flows differ.
                    If dr("CFMs") < dr("CFMe") Then r1 = dr("CFMs")
                    If dr("CFMe") < dr("CFMs") Then r1 = dr("CFMe")
                    If dr("PreCoolHotSide") Then
                        ex1 = Abs(((dr("DBpo") - dr("DBpi")) / (dr("DBpi") - dr("DBri"))) * (dr("CFMs") / r1))
                    Else
                        ex1 = Abs(((dr("DBpo") - dr("DBpi")) / (dr("DBpi") - dr("DBri"))) * (dr("CFMe") / r1))
                    End If
                    If ex1 > 1 Then dr("TransRp") = 1 Else dr("TransRp") = ex1
                    If dr("PreCoolHotSide") Then
                        ex2 = Abs(((dr("DBro") - dr("DBri")) / (dr("DBpi") - dr("DBri"))) * (dr("CFMe") / r1))
                    Else
                        ex2 = Abs(((dr("DBro") - dr("DBri")) / (dr("DBpi") - dr("DBri"))) * (dr("CFMs") / r1))
                    End If
                    If ex2 > 1 Then dr("TransRr") = 1 Else dr("TransRr") = ex2
                End If
            End If
        Else
            dr("TransRp") = 1
            dr("TransRr") = 1

        End If

        ''rev2.04 add 20180419 spray only effect with heat pipe return air side outlet conditions
        If dr("HeatPipeType") = 2 Then

            ' For type 2, a spray ratio TransRo is measured against DBo in place of DBri, with the
            ' same flow scaling and cap. It is written only when Spray is true and otherwise keeps
            ' its earlier value.
            If Abs(dr("DBpi") - dr("DBo")) >= 0.000001 Then
                'TransR in Spraying
                If dr("CFMs") = dr("CFMe") Then
                    If Spray Then
                        dr("TransRo") = Abs((dr("DBpo") - dr("DBpi")) / (dr("DBpi") - dr("DBo")))
                    End If
                Else
                    Dim ex As Double = 0, r As Double = 0
                    If Spray Then
                        If dr("CFMs") < dr("CFMe") Then r = dr("CFMs")
                        If dr("CFMe") < dr("CFMs") Then r = dr("CFMe")
                        If dr("PreCoolHotSide") Then
                            ex = Abs(((dr("DBpo") - dr("DBpi")) / (dr("DBpi") - dr("DBo"))) * (dr("CFMs") / r))
                        Else
                            ex = Abs(((dr("DBpo") - dr("DBpi")) / (dr("DBpi") - dr("DBo"))) * (dr("CFMe") / r))
                        End If
                        If ex > 1 Then dr("TransRo") = 1 Else dr("TransRo") = ex
                    End If
                End If
            Else
                If Spray Then
                    dr("TransRo") = 1

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' 計算Heat Pipe 進出風側的壓降
    ''' </summary>
    ''' <param name="dr">依序迴圈資料</param>
    ''' <param name="T2DB">在有凝結時，為迴風側輸入風溫；在沒有凝結時，表為Zone D與Zone B分隔處的狀態帶點C2，並定義該處的TDB</param>
    ''' <param name="T5DB">▲U743	表6-1	T5DB</param>
    ''' <param name="ND">經過迭代後，最後的ND值</param>
    ''' <param name="NW">輸入值e1-D或e1-M的條件下，進風側的實際熱回收冷凝水除濕效率</param>
    Public Sub CalDeltPWithCondensation(ByRef dr As DataRow, ByVal T2DB As Double, ByVal T5DB As Double, ByVal ND As Double, ByVal NW As Double)
        Dim Adelp As Double, Adelp1 As Double, Bdelp As Double, Bdelp1 As Double, F As Double
        'rev1.35
        'Heat pipe device
        Dim objAir As New PelraRo.AirDataFunction(dr("PAT"), dr("FS"))

        ' Each side's coefficients come from its own tube diameter, fin type and fin density.
        Adelp = objAir.funAdelp(dr("odp"), dr("ftp"), dr("densityp"))
        Bdelp = objAir.funBdelp(dr("odp"), dr("ftp"), dr("densityp"))
        Adelp1 = objAir.funAdelp(dr("odr"), dr("ftr"), dr("densityr"))
        Bdelp1 = objAir.funBdelp(dr("odr"), dr("ftr"), dr("densityr"))
        ' F weights the wet rows in funDeltPh, and densityp is passed in as its FPI.
        F = funF(T2DB, dr("DBpo"), dr("DBri"), T5DB, dr("densityp"), dr("TDPp")) 'v1.46
        ' The return side is always dry, so it uses funDeltPc over rowsr. The supply side uses the
        ' ND dry rows plus the NW wet rows weighted by F.
        dr("dPr") = funDeltPc(Adelp1, Bdelp1, dr("rowsr"), dr("Vri"), dr("Vro"), dr("SFPMr"))
        dr("dPp") = funDeltPh(Adelp, Bdelp, ND, NW, F, dr("Vpi"), dr("Vpo"), dr("SFPMp"))
        ' The multiplier is 1 + (0.55·|density - 12| + 1)·(0.256598 - 0.02·rows - 0.0017852·fl).
        ' Example: density 12, 4 rows and fl 60 give 1 + (0.256598 - 0.08 - 0.107112) ≈ 1.0695.
        ' The multiplier drops below 1 whenever the second bracket is negative.
        dr("dPp") = dr("dPp") * (1 + (0.55 * Abs(dr("densityp") - 12) + 1) * (0.256598 - 0.02 * dr("rowsp") - 0.0017852 * dr("flp")))
        dr("dPr") = dr("dPr") * (1 + (0.55 * Abs(dr("densityr") - 12) + 1) * (0.256598 - 0.02 * dr("rowsr") - 0.0017852 * dr("flr")))

        If dr("HPTMC") Then
            ' When HPTMC is true, dPr becomes dPr·0.0000009943·SFPMr² - 0.0001256729·SFPMr -
            ' 0.0077717. At SFPMr 500 that is 0.2486·dPr - 0.0706.
            dr("dPr") = dr("dPr") * 0.0000009943 * (dr("SFPMr") ^ 2) - 0.0001256729 * dr("SFPMr") - 0.0077717
        End If

        ' odp is compared as text; "5/8" cuts both pressure drops by 9%.
        If dr("odp") = "5/8" Then
            dr("dPr") = dr("dPr") * 0.91
            dr("dPp") = dr("dPp") * 0.91
        End If

    End Sub

    ''' <summary>
    ''' 計算沒有凝結時，Heat Pipe 進出風側的壓降
    ''' </summary>
    ''' <param name="dr">依序迴圈資料</param>
    Public Sub CalDeltPWithoutCondensation(ByRef dr As DataRow)

        Dim Adelp As Double, Bdelp As Double, Adelp1 As Double, Bdelp1 As Double

        'rev1.35
        'Heat pipe device
        Dim objAir As New PelraRo.AirDataFunction(dr("PAT"), dr("FS"))

        Adelp = objAir.funAdelp(dr("odp"), dr("ftp"), dr("densityp"))
        Bdelp = objAir.funBdelp(dr("odp"), dr("ftp"), dr("densityp"))
        Adelp1 = objAir.funAdelp(dr("odr"), dr("ftr"), dr("densityr"))
        Bdelp1 = objAir.funBdelp(dr("odr"), dr("ftr"), dr("densityr"))
        dr("dPr") = funDeltPc(Adelp1, Bdelp1, dr("rowsr"), dr("Vri"), dr("Vro"), dr("SFPMr"))
        ' This follows the same steps as the wet case, but the supply side counts all rowsp rows
        ' as dry.
        dr("dPp") = funDeltPc(Adelp, Bdelp, dr("rowsp"), dr("Vpi"), dr("Vpo"), dr("SFPMp"))
        dr("dPp") = dr("dPp") * (1 + (0.55 * Abs(dr("densityp") - 12) + 1) * (0.256598 - 0.02 * dr("rowsp") - 0.0017852 * dr("flp")))
        dr("dPr") = dr("dPr") * (1 + (0.55 * Abs(dr("densityr") - 12) + 1) * (0.256598 - 0.02 * dr("rowsr") - 0.0017852 * dr("flr")))

        If dr("HPTMC") Then
            dr("dPr") = dr("dPr") * 0.0000009943 * (dr("SFPMr") ^ 2) - 0.0001256729 * dr("SFPMr") - 0.0077717
        End If

        If dr("odp") = "5/8" Then
            dr("dPr") = dr("dPr") * 0.91
            dr("dPp") = dr("dPp") * 0.91
        End If

    End Sub

    ''' <summary>
    ''' 用來決定無凝結作用時，迴風側入風溫T2 函數
    ''' </summary>
    ''' <param name="T5DB">▲U743	表6-1	T5DB</param>
    ''' <param name="FPI">▲U74	表H-3	FPI</param>
    ''' <param name="TDPp">入風側之露點溫度 </param>
    Public Function funF(ByVal T2DB As Double, ByVal T3DB As Double, ByVal T4DB As Double, ByVal T5DB As Double, ByVal FPI As Integer, ByVal TDPp As Double) As Double

        Dim Tc1 As Double, Fs As Double, Pf As Double

        ' Tc1 = (4·TDPp - sum)/12, which is one third of the mean amount by which the four
        ' temperatures sit below the dew point. Example: TDPp 60 with 50, 45, 50 and 45 gives 20 -
        ' 15.833 = 4.167.
        Tc1 = (TDPp / 3) - ((T2DB + T3DB + T4DB + T5DB) / 12)

        ' If the temperatures are not below the dew point on average, F is 1 and the wet rows
        ' weigh the same as dry rows.
        If Tc1 <= 0 Then
            Pf = 1
        Else
            ' Fs is a cubic in FPI; FPI 12 gives about 0.3713, so Pf = 4.167^0.3713 ≈ 1.70. A Tc1
            ' between 0 and 1 gives Pf below 1. A fractional density is rounded to an Integer on
            ' the way in.
            Fs = 0.027261 + 0.010139083 * FPI + 0.00116875 * FPI ^ 2 + 0.00003127083 * FPI ^ 3
            Pf = Abs(Tc1) ^ Fs
        End If

        Return Pf

    End Function

    'Rev1.15-- 20170525 Calculate air pressure drops through N rows: 
    ''' <summary>
    ''' 無凝結作用時，Heat Pipe 進出風側的壓降
    ''' </summary>
    ''' <param name="Adelp">輸入之第二點壓力降方程參數A係數</param>
    ''' <param name="Bdelp">輸入之第二點壓力降方程參數B係數</param>
    ''' <param name="NT">行數</param>
    ''' <param name="v4">出風側入口比容</param>
    ''' <param name="v6">出風側出口比容</param>
    ''' <param name="SFPM4">出風側入口風速</param>
    Public Function funDeltPc(ByVal Adelp As Double, ByVal Bdelp As Double, ByVal NT As Integer, ByVal v4 As Double, ByVal v6 As Double, ByVal SFPM4 As Double) As Double
        Dim AS1 As Double, delpN As Double

        ' The row factor grows by 0.31 per row on top of 0.07; 4 rows give 1.31.
        AS1 = 0.07 + (0.31 * NT)
        ' The drop scales with the sum of the inlet and outlet specific volumes and with
        ' SFPM^Adelp/Bdelp. Example: volumes 13.5 and 13.8 with 4 rows give 1.31·0.0375·27.3 ≈
        ' 1.341 times SFPM^Adelp/Bdelp.
        delpN = AS1 * 0.0375 * (v4 + v6) * (SFPM4 ^ Adelp) / Bdelp

        Return delpN

    End Function

    'Rev1.21 改變計算兩列面積的式子-- 20170525 Calculate air pressure drops through N rows: 
    ''' <summary>
    ''' 有凝結作用時，Heat Pipe 進出風側的壓降
    ''' </summary>
    ''' <param name="Adelp">輸入之第二點壓力降方程參數A係數</param>
    ''' <param name="Bdelp">輸入之第二點壓力降方程參數B係數</param>
    ''' <param name="ND">▲U746	表6-11.5.1	ND</param>
    ''' <param name="NW">▲U747	表6-11.5.2	NW</param>
    ''' <param name="v1">進風側入口比容</param>
    ''' <param name="v3">進風側出口比容</param>
    ''' <param name="SFPM1">進風側入口風速</param>
    Public Function funDeltPh(ByVal Adelp As Double, ByVal Bdelp As Double, ByVal ND As Double, ByVal NW As Double, ByVal F As Double, ByVal v1 As Double, ByVal v3 As Double, ByVal SFPM1 As Double) As Double
        Dim AS1 As Double, delpN As Double

        ' The wet rows count NW·F times. Example: ND 3.2, NW 0.8 and F 1.7 give 0.07 + 0.31·4.56 =
        ' 1.4836.
        AS1 = 0.07 + (0.31 * (ND + (NW * F)))
        ' Past the row factor, the drop is formed the same way as in funDeltPc, using the
        ' supply-side volumes and velocity.
        delpN = AS1 * 0.0375 * (v1 + v3) * (SFPM1 ^ Adelp) / Bdelp

        Return delpN

    End Function

End Class
