Option Strict Off
Option Explicit On
''' <summary>
''' Holds the settings shared by its two calculations. Each call builds a fresh AirDataFunction from
''' them, so no results are kept between calls.
''' </summary>
Public Class HeatRecovery
    
    
    ''' <summary>
    ''' Passed together with msingleFS into every AirDataFunction this class creates, so both
    ''' calculation methods use the values set in the constructor.
    ''' </summary>
    Dim mdoublePAT As Double
    
    
    Dim msingleFS As Single
    
    
    ''' <summary>
    ''' When False, AirDAtaCalculate converts the given CFM to standard flow using the specific
    ''' volume. When True, the given CFM is used as is.
    ''' </summary>
    Dim mbolAirStandard As Boolean

    ''' <summary>
    ''' Only stores the three values; nothing is computed until one of the calculate methods is
    ''' called.
    ''' </summary>
    Public Sub New(ByVal PAT As Double, ByVal FS As Single, ByVal AirStandard As Boolean)

        mdoublePAT = PAT
        
        msingleFS = FS
        
        mbolAirStandard = AirStandard

    End Sub

    ''' <summary>
    ''' Reads DB, WB and CFM, and writes every other argument back through ByRef, so one call yields
    ''' rh, w, v, H, M, TDP and Cp. DB, WB and CFM are left unchanged.
    ''' </summary>
    Public Sub AirDAtaCalculate(ByRef DB As Double, ByRef WB As Double, ByRef rh As Double, ByRef w As Double, ByRef v As Double, ByRef H As Double, ByRef M As Double, ByRef TDP As Double, ByRef Cp As Double, ByRef CFM As Double)
        Dim fun As New AirDataFunction(mdoublePAT, msingleFS)

        rh = fun.funRH(DB, WB)
        w = fun.funW(DB, WB)
        H = fun.funENTHL(DB, WB)
        v = fun.funSPECV(DB, WB)
        Dim m1 As Double
        ' The standard-flow conversion needs v, which is why the specific volume is computed above
        ' before this branch.
        If Not mbolAirStandard Then
            m1 = fun.funSCFM(CFM, v)

        Else
            m1 = CFM
        End If
        ' Mass flow is standard flow times 0.075, the standard air density in lb/ft³; for example,
        ' 1000 standard CFM gives M = 75.
        M = m1 * 0.075
        TDP = fun.funTDEWP(DB, WB)
        ' Cp depends on the humidity ratio, so it has to come after w is set.
        Cp = fun.funCp(w)
		   
    End Sub

    ''' <summary>
    ''' Works on one DataRow in place. It reads inlet temperatures, flows, style and geometry
    ''' columns, and writes DBpo, DBro (and, for arrangement 72, Offset) back. It then hands the row
    ''' to Efficiency for the condensation and combined-result steps. The order is base values,
    ''' style correction, outlet temperatures, capacity limit, then the condensation check.
    ''' </summary>
    Public Sub HRMCalculate(ByRef row As DataRow, ByVal odp As String, ByVal odr As String, ByVal ftp As String, ByVal ftr As String, ByVal Densityp As Integer, ByVal densityr As Integer, ByVal rowsp As Integer, ByVal rowsr As Integer, ByVal PF As Single, ByVal Spray As Boolean, ByVal SprayRH As Double)
        Dim eo As Double
        Dim er As Double
        Dim fun As New AirDataFunction(mdoublePAT, msingleFS)
        Dim eff As New Efficiency
        eo = fun.funB(odp, ftp, Densityp, Row.Item("refrigtype")) 'crossflow EO provided by surface area calculation from the program to calculate SAa factor.
    
        ' The return side uses the same lookup as the supply side, with its own row density and
        ' the shared refrigerant type.
        er = fun.funB(odr, ftr, densityr, Row.Item("refrigtype")) 
        Dim Mo As Double
        ' Mo combines the standard flows and inlet specific heats of both streams. It feeds E1 and
        ' Ten, and is also the divisor that turns Ten into the supply-side factor dT.
        Mo = fun.funM(Row.Item("SCFMp"), Row.Item("Cppi"), Row.Item("SCFMr"), Row.Item("Cpri"))
        Dim Eo0 As Double
        ' Each side's base value is adjusted by its face velocity and inlet specific heat, then
        ' scaled by PF before the two sides are combined in E1.
        Eo0 = fun.funE00(eo, Row.Item("SFPMp"), Row.Item("Cppi")) * PF
        Dim Er0 As Double
        Er0 = fun.funE00(er, Row.Item("SFPMr"), Row.Item("Cpri")) * PF
        Dim E1 As Double
        E1 = fun.funE1(Mo, Eo0, Er0)
        Dim Ten As Double
        ' Wen starts equal to Ten, and every correction below multiplies dT and Wen by the same
        ' factor. So the return-side Wen and the supply-side dT differ only by the division by Mo.
        Ten = fun.funEn(rowsp, Mo, E1)
        Dim Wen As Double
        Wen = Ten
        Dim dT As Double
        ' With Mo equal to zero, dT stays 0 instead of becoming infinite.
        If Mo <> 0 Then
            dT = Ten / Mo
        End If
        ' Styles 68 and 69 use the same two formulas, chosen by comparing DBsi with DBei in
        ' opposite directions. Both depend on S = flp + flr + SpanPreCoolReheat. The exponential
        ' form at S = 0 gives 1 − 0.088 × (1 − 0.86) = 0.98768, and it falls toward 0.912 as S
        ' grows.
        If CInt(Row.Item("modelstyleID")) = 68 Then
            If CDbl(Row.Item("DBsi")) < CDbl(Row.Item("DBei")) Then
                dT = (1 - 0.088 * (1 - 0.86 * Math.Exp(-0.0265 * (CDbl(Row.Item("flp")) + CDbl(Row.Item("flr")) + CDbl(Row.Item("SpanPreCoolReheat")))))) * dT
                Wen = (1 - 0.088 * (1 - 0.86 * Math.Exp(-0.0265 * (CDbl(Row.Item("flp")) + CDbl(Row.Item("flr")) + CDbl(Row.Item("SpanPreCoolReheat")))))) * Wen
            Else
                ' Linear form: S = 0 gives 0.8187, and S = 10 gives 1 − (0.026 + 0.1813) = 0.7927.
                ' The factor keeps dropping by 0.0026 per unit of S.
                dT = (1 - (0.0026 * (CDbl(Row.Item("flp")) + CDbl(Row.Item("flr")) + CDbl(Row.Item("SpanPreCoolReheat"))) + 0.1813)) * dT
                Wen = (1 - (0.0026 * (CDbl(Row.Item("flp")) + CDbl(Row.Item("flr")) + CDbl(Row.Item("SpanPreCoolReheat"))) + 0.1813)) * Wen
            End If
        ElseIf CInt(Row.Item("modelstyleID")) = 69 Then
            If CDbl(Row.Item("DBsi")) > CDbl(Row.Item("DBei")) Then
                dT = (1 - 0.088 * (1 - 0.86 * Math.Exp(-0.0265 * (CDbl(Row.Item("flp")) + CDbl(Row.Item("flr")) + CDbl(Row.Item("SpanPreCoolReheat")))))) * dT
                Wen = (1 - 0.088 * (1 - 0.86 * Math.Exp(-0.0265 * (CDbl(Row.Item("flp")) + CDbl(Row.Item("flr")) + CDbl(Row.Item("SpanPreCoolReheat")))))) * Wen
            Else
                dT = (1 - (0.0026 * (CDbl(Row.Item("flp")) + CDbl(Row.Item("flr")) + CDbl(Row.Item("SpanPreCoolReheat"))) + 0.1813)) * dT
                Wen = (1 - (0.0026 * (CDbl(Row.Item("flp")) + CDbl(Row.Item("flr")) + CDbl(Row.Item("SpanPreCoolReheat"))) + 0.1813)) * Wen
            End If
        ElseIf CInt(Row.Item("modelstyleID")) = 26 Then
            ' For style 26 the correction applies in only one temperature direction, set by HRMOA.
            ' With HRMOA = 1 it applies only when DBsi is below DBei; otherwise only when it is
            ' not. The other direction sets both dT and Wen to zero.
            If CInt(Row.Item("HRMOA")) = 1 Then
                If CDbl(Row.Item("DBsi")) < CDbl(Row.Item("DBei")) Then
                    ' The factor depends on d = |DBsi − DBei|. Below 15 the steep curve is used: d
                    ' = 5 gives 1 − 0.999 × e^(−0.91) ≈ 0.598. From 15 up the flatter curve
                    ' applies: d = 15 gives 1 − 0.21 × e^(−0.975) ≈ 0.921, where the steep curve
                    ' would give about 0.935.
                    If Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))) < 15 Then
                        dT = (1 - 0.999 * Math.Exp(-0.182 * Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))))) * dT
                        Wen = (1 - 0.999 * Math.Exp(-0.182 * Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))))) * Wen
                    Else
                        dT = (1 - 0.21 * Math.Exp(-0.065 * Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))))) * dT
                        Wen = (1 - 0.21 * Math.Exp(-0.065 * Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))))) * Wen
                    End If
                Else
                    dT = 0
                    Wen = 0
                End If
            Else
                If CDbl(Row.Item("DBsi")) < CDbl(Row.Item("DBei")) Then
                    dT = 0
                    Wen = 0
                Else
                    If Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))) < 15 Then
                        dT = (1 - 0.999 * Math.Exp(-0.182 * Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))))) * dT
                        Wen = (1 - 0.999 * Math.Exp(-0.182 * Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))))) * Wen
                    Else
                        dT = (1 - 0.21 * Math.Exp(-0.065 * Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))))) * dT
                        Wen = (1 - 0.21 * Math.Exp(-0.065 * Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))))) * Wen
                    End If
                End If
            End If
        ElseIf CInt(Row.Item("modelstyleID")) = 44 Then
            Dim fp As Double
            Dim arrangement As Double
            Dim maxlayer As Double
            Dim rowsperlayer As Integer
            fp = 0
            arrangement = 0
            maxlayer = 0
            rowsperlayer = 0
            ' The larger of FHP and FHR becomes fp, the height used to count layers.
            If CDbl(Row.Item("FHP")) < CDbl(Row.Item("FHR")) Then
                fp = Row.Item("FHR")
            Else
                fp = Row.Item("FHP")   
            End If
            If CInt(Row.Item("Arrangement")) = 72 Then
                arrangement = 60
            Else
                ' Offset / 0.25 is clamped to the range 30 to 75: Offset 10 gives 40, Offset 5
                ' gives 30, and Offset 25 gives 75. Arrangement 72 takes 60 instead.
                arrangement = Math.Min(Math.Max(30, CDbl(Row.Item("Offset")) / 0.25), 75)
            End If
            rowsperlayer = Row.Item("StackingSections")
            ' maxlayer is fp divided by the number of stacking sections, rounded up: fp = 7 with 3
            ' sections gives 3. Only 1 to 5 sections are handled; any other count leaves maxlayer
            ' at 0.
            If rowsperlayer = 1 Then
                maxlayer = fp
            ElseIf rowsperlayer = 2 Then
                maxlayer = Math.Ceiling(fp / 2)
            ElseIf rowsperlayer = 3 Then
                maxlayer = Math.Ceiling(fp / 3)
            ElseIf rowsperlayer = 4 Then
                maxlayer = Math.Ceiling(fp / 4)
            ElseIf rowsperlayer = 5 Then
                maxlayer = Math.Ceiling(fp / 5)
            End If

            If CInt(Row.Item("Arrangement")) = 72 Then
                ' Arrangement 72 overwrites Offset on the row itself, so callers see the new
                ' value. Its ratio Offset / maxlayer below is then 0.25 whenever maxlayer is
                ' nonzero; for example, maxlayer 3 gives Offset 0.75.
                Row.Item("Offset") = maxlayer * 0.25
            End If

            If CInt(Row.Item("Arrangement")) = 79 Then
                ' The cubic in d = |DBsi − DBei| is used below 35. The else constant is that same
                ' expression at d = 35: 1.18801 − 1.08487 + 2.80561 − 2.59516 ≈ 0.31359, and 1 −
                ' 0.31359 = 0.68641. So the factor is flat beyond 35. Unlike arrangements 73, 76
                ' and 72, this result is not floored at zero.
                If Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))) < 35 Then
                    dT = (1 - (1.1880096613813 - 2.5303085747 / 100000.0 * (Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))) ^ 3.0 + 0.0022902965 * Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))) ^ 2 - 0.07414752 * Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))))) * dT
                    Wen = (1 - (1.1880096613813 - 2.5303085747 / 100000.0 * (Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))) ^ 3.0 + 0.0022902965 * Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))) ^ 2 - 0.07414752 * Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))))) * Wen
                Else
                    dT = 0.686410127521325 * dT
                    Wen = 0.686410127521325 * Wen
                End If
            ElseIf CInt(Row.Item("Arrangement")) = 73 Then
                ' Arrangement 73 picks a coefficient set by temperature direction and, when DBsi
                ' is below DBei, by whether Offset / maxlayer is below 0.5. Arrangement 76 uses
                ' the same sets with the direction test reversed.
                If CDbl(Row.Item("DBsi")) < CDbl(Row.Item("DBei")) Then
                    If (CDbl(Row.Item("Offset")) / maxlayer) < 0.5 Then

                        ' Below a 30 degree difference the terms in d are evaluated. The else
                        ' branch replaces the cubic, square and linear terms with their values at
                        ' d = 30 (0.67583, 2.16267 and 2.27543), so the factor stops changing
                        ' beyond 30.
                        If Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))) < 30 Then

                            dT = (1 - (1.1000966138 - 0.500370548557 * (CDbl(Row.Item("Offset")) / maxlayer) - 2.503085747 / 100000.0 * (Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))) ^ 3.0 + 0.002402965 * (Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))) ^ 2 - 0.07584752 * Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))))) * dT
                            Wen = (1 - (1.1000966138 - 0.500370548557 * (CDbl(Row.Item("Offset")) / maxlayer) - 2.503085747 / 100000 * (Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))) ^ 3.0 + 0.002402965 * (Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))) ^ 2 - 0.07584752 * Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))))) * Wen
                        Else
                            dT = (1 - (1.1000966138 - 0.500370548557 * (CDbl(Row.Item("Offset")) / maxlayer) - 0.6758331516899999 + 2.1626685 - 2.2754256)) * dT
                            Wen = (1 - (1.1000966138 - 0.500370548557 * (CDbl(Row.Item("Offset")) / maxlayer) - 0.6758331516899999 + 2.1626685 - 2.2754256)) * Wen
                        End If
                    Else
                        
                        If Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))) < 30 Then
                            ' With Offset / maxlayer at 0.5 or more, the ratio term drops out. The
                            ' else constant 0.93868 equals 1 − (0.84991 − 0.67583 + 2.16267 −
                            ' 2.27543), which is this expression at d = 30.
                            dT = (1 - (0.8499113395214999 - 2.503085747 / 100000.0 * (Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))) ^ 3.0 + 0.002402965 * (Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))) ^ 2 - 0.07584752 * Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))))) * dT
                            Wen = (1 - (0.8499113395214999 - 2.503085747 / 100000.0 * (Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))) ^ 3.0 + 0.002402965 * (Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))) ^ 2 - 0.07584752 * Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))))) * Wen
                        Else
                            dT = 0.9386789121685002 * dT
                            Wen = 0.9386789121685002 * Wen
                        End If
                    End If
                Else
                    
                    If Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))) < 30 Then
                        ' In the third coefficient set, the else branch likewise uses the terms at
                        ' d = 30 (0.48001, 1.23816 and 1.17015). Here the Offset / maxlayer ratio
                        ' and the temperature terms sit together inside the 0.65444253 multiplier.
                        dT = (1 - (0.82075879 + 0.65444253 * (CDbl(Row.Item("Offset")) / maxlayer - 1.77780213 / 100000.0 * (Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))) ^ 3.0 + 0.001375733 * (Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))) ^ 2 - 0.039005137 * Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))))) * dT
                        Wen = (1 - (0.82075879 + 0.65444253 * (CDbl(Row.Item("Offset")) / maxlayer - 1.77780213 / 100000.0 * (Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))) ^ 3.0 + 0.001375733 * (Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))) ^ 2 - 0.039005137 * Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))))) * Wen
                    Else
                        dT = (1 - (0.82075879 + 0.65444253 * (CDbl(Row.Item("Offset")) / maxlayer - 0.4800065751 + 1.2381597 - 1.1701541100000001))) * dT
                        Wen = (1 - (0.82075879 + 0.65444253 * (CDbl(Row.Item("Offset")) / maxlayer - 0.4800065751 + 1.2381597 - 1.1701541100000001))) * Wen
                    End If
                End If
                ' The fitted expressions can exceed 1 and make the factor negative. For example,
                ' ratio 0 and d = 0 in the first set gives 1 − 1.10010 = −0.1. So both results are
                ' floored at zero.
                If dT < 0 Then dT = 0
                If Wen < 0 Then Wen = 0
            ElseIf CInt(Row.Item("Arrangement")) = 76 Then
                If CDbl(Row.Item("DBsi")) < CDbl(Row.Item("DBei")) Then
                    
                    If Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))) < 30 Then
                        ' Example for this set: ratio 0.5 and d = 0 gives 1 − (0.82076 + 0.32722)
                        ' ≈ −0.148, which the floor below turns into 0.
                        dT = (1 - (0.82075879 + 0.65444253 * (CDbl(Row.Item("Offset")) / maxlayer) - 1.77780213 / 100000.0 * (Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))) ^ 3.0 + 0.001375733 * (Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))) ^ 2 - 0.039005137 * Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))))) * dT
                        Wen = (1 - (0.82075879 + 0.65444253 * (CDbl(Row.Item("Offset")) / maxlayer) - 1.77780213 / 100000.0 * (Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))) ^ 3.0 + 0.001375733 * (Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))) ^ 2 - 0.039005137 * Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))))) * Wen
                    Else
                        dT = (1 - (0.82075879 + 0.65444253 * (CDbl(Row.Item("Offset")) / maxlayer) - 0.4800065751 + 1.2381597 - 1.1701541100000001)) * dT
                        Wen = (1 - (0.82075879 + 0.65444253 * (CDbl(Row.Item("Offset")) / maxlayer) - 0.4800065751 + 1.2381597 - 1.1701541100000001)) * Wen
                    End If
                Else
                    If CDbl(Row.Item("Offset")) / maxlayer < 0.5 Then
                        If Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))) < 30 Then
                            dT = (1 - (1.1000966138 - 0.500370548557 * (CDbl(Row.Item("Offset")) / maxlayer) - 2.503085747 / 100000.0 * (Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))) ^ 3.0 + 0.002402965 * (Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))) ^ 2 - 0.07584752 * Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))))) * dT
                            Wen = (1 - (1.1000966138 - 0.500370548557 * (CDbl(Row.Item("Offset")) / maxlayer) - 2.503085747 / 100000.0 * (Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))) ^ 3.0 + 0.002402965 * (Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))) ^ 2 - 0.07584752 * Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))))) * Wen
                        Else
                            dT = (1 - (1.1000966138 - 0.500370548557 * (CDbl(Row.Item("Offset")) / maxlayer) - 0.6758331516899999 + 2.1626685 - 2.2754256)) * dT
                            Wen = (1 - (1.1000966138 - 0.500370548557 * (CDbl(Row.Item("Offset")) / maxlayer) - 0.6758331516899999 + 2.1626685 - 2.2754256)) * Wen
                        End If
                    Else
                        If Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))) < 30 Then
                            dT = (1 - (0.8499113395214999 - 2.503085747 / 100000.0 * (Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))) ^ 3.0 + 0.002402965 * (Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))) ^ 2 - 0.07584752 * Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))))) * dT
                            Wen = (1 - (0.8499113395214999 - 2.503085747 / 100000.0 * (Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))) ^ 3.0 + 0.002402965 * (Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))) ^ 2 - 0.07584752 * Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))))) * Wen
                        Else
                            dT = 0.9386789121685002 * dT
                            Wen = 0.9386789121685002 * Wen
                        End If
                    End If
                End If
                ' Same zero floor as for arrangement 73, applied after whichever branch of
                ' arrangement 76 ran.
                If dT < 0 Then dT = 0
                If Wen < 0 Then Wen = 0
            ElseIf CInt(Row.Item("Arrangement")) = 72 Then
                ' Arrangement 72 has only the ratio-below-0.5 coefficient set, with the ratio
                ' fixed at 0.25 above. At d = 0 the factor is 1 − (1.10010 − 0.12509) ≈ 0.025.
                If Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))) < 30 Then
                    dT = (1 - (1.1000966138 - 0.500370548557 * (CDbl(Row.Item("Offset")) / maxlayer) - 2.503085747 / 100000.0 * (Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))) ^ 3.0 + 0.002402965 * (Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))) ^ 2 - 0.07584752 * Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))))) * dT
                    Wen = (1 - (1.1000966138 - 0.500370548557 * (CDbl(Row.Item("Offset")) / maxlayer) - 2.503085747 / 100000.0 * (Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))) ^ 3.0 + 0.002402965 * (Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei")))) ^ 2 - 0.07584752 * Math.Abs(CDbl(Row.Item("DBsi")) - CDbl(Row.Item("DBei"))))) * Wen
                Else
                    dT = (1 - (1.1000966138 - 0.500370548557 * (CDbl(Row.Item("Offset")) / maxlayer) - 0.6758331516899999 + 2.1626685 - 2.2754256)) * dT
                    Wen = (1 - (1.1000966138 - 0.500370548557 * (CDbl(Row.Item("Offset")) / maxlayer) - 0.6758331516899999 + 2.1626685 - 2.2754256)) * Wen
                End If
                If dT < 0 Then dT = 0
                If Wen < 0 Then Wen = 0
            End If
        Else
            ' Every style not matched above uses a linear correction in S = flp + flr +
            ' SpanPreCoolReheat. S = 0 gives 1 − 0.0887 = 0.9113, and S = 20 gives 0.8963.
            dT = (1 - (0.00075 * (CDbl(Row.Item("flp")) + CDbl(Row.Item("flr")) + CDbl(Row.Item("SpanPreCoolReheat"))) + 0.0887)) * dT
            Wen = (1 - (0.00075 * (CDbl(Row.Item("flp")) + CDbl(Row.Item("flr")) + CDbl(Row.Item("SpanPreCoolReheat"))) + 0.0887)) * Wen

        End If

        ' funto receives the stream's own inlet, the opposite stream's inlet and the corrected
        ' factor. The return side swaps the inlets and uses Wen in place of dT.
        Row.Item("DBpo") = fun.funto(Row.Item("DBpi"), Row.Item("DBri"), dT)
        Row.Item("DBro") = fun.funto(Row.Item("DBri"), Row.Item("DBpi"), Wen)

        Dim mdoubleArea As Double
        Dim tk As Double
        Dim dbmini As Double
        Dim dbminisa As Double
        mdoubleArea = 0
        tk = 0
        dbmini = 0
        dbminisa = 0

        ' The area basis is a length (flp for styles 26 and 44, fhp otherwise) divided by 1.25 and
        ' multiplied by rowsp. The per-area limit tk depends on style, and is set only for
        ' refrigerant types 33 and 31, which share the same value.
        If CInt(Row.Item("modelstyleID")) = 26 OrElse CInt(Row.Item("modelstyleID")) = 44 Then

            mdoubleArea = (CDbl(Row.Item("flp")) / 1.25) * CInt(Row.Item("rowsp"))

            If CInt(Row.Item("RefrigType")) = 33 Then
                tk = 8000
            ElseIf CInt(Row.Item("RefrigType")) = 31 Then
                tk = 8000
            End If

        ElseIf CInt(Row.Item("modelstyleID")) = 68 OrElse CInt(Row.Item("modelstyleID")) = 69 Then

            mdoubleArea = (CDbl(Row.Item("fhp")) / 1.25) * CInt(Row.Item("rowsp"))

            If CInt(Row.Item("RefrigType")) = 33 Then
                tk = 5000
            ElseIf CInt(Row.Item("RefrigType")) = 31 Then
                tk = 5000
            End If

        ElseIf CInt(Row.Item("modelstyleID")) = 25 Then

            mdoubleArea = (CDbl(Row.Item("fhp")) / 1.25) * CInt(Row.Item("rowsp"))

            If CInt(Row.Item("RefrigType")) = 33 Then
                tk = 3000
            ElseIf CInt(Row.Item("RefrigType")) = 31 Then
                tk = 3000
            End If
        Else
            tk = 0
            mdoubleArea = (CDbl(Row.Item("fhp")) / 1.25) * CInt(Row.Item("rowsp"))
        End If

        ' With tk = 0 (other refrigerant types, or styles outside 26, 44, 68, 69 and 25), the
        ' outlet temperatures are not limited.
        If tk > 0 Then

            ' Subtracts tk × area / (4.5 × SCFMp) from the supply inlet enthalpy, then solves h =
            ' 0.24 t + W (1061 + 0.444 t) for t with W = Wpi. Example: Hpi 30, Wpi 0.01, tk 8000,
            ' area 80 and SCFMp 10000 give 30 − 14.22 − 10.61 = 5.17. Dividing by 0.24444 gives a
            ' lower bound of about 21.2.
            dbmini = (CDbl(Row.Item("Hpi")) - tk * mdoubleArea / (4.5 * CDbl(Row.Item("SCFMp"))) - 1061 * CDbl(Row.Item("Wpi"))) / (0.24 + 0.444 * CDbl(Row.Item("Wpi")))

            ' The return-side bound adds the same enthalpy change to Hri and solves with Wri; its
            ' divisor also uses SCFMp.
            Dim dbmax As Double = (CDbl(Row.Item("Hri")) + tk * mdoubleArea / (4.5 * CDbl(Row.Item("SCFMp"))) - 1061 * CDbl(Row.Item("Wri"))) / (0.24 + 0.444 * CDbl(Row.Item("Wri")))

            ' Each side is clamped in one direction only: DBpo can only be raised to dbmini, and
            ' DBro can only be lowered to dbmax.
            If CDbl(Row.Item("DBpo")) < dbmini Then
                Row.Item("DBpo") = dbmini
            End If
            If CDbl(Row.Item("DBro")) > dbmax Then
                Row.Item("DBro") = dbmax
            End If
        End If
        ' When the supply inlet is not warmer than the return inlet, the condensation path is
        ' never taken.
        If CDbl(Row.Item("DBpi")) <= CDbl(Row.Item("DBri")) Then
            eff.NoCondensation(Row, 100, Spray, SprayRH)
        Else
            ' Otherwise the row is treated as dry if the supply outlet stays above the supply dew
            ' point TDPp, or if the return outlet is within 0.005 of that dew point. Only when
            ' neither holds does the condensation path run, receiving E1, Mo, eo, er and PF.
            If CDbl(Row.Item("DBpo")) > CDbl(Row.Item("TDPp")) Or Math.Abs(CDbl(Row.Item("DBro")) - CDbl(Row.Item("TDPp"))) < 0.005 Then
                eff.NoCondensation(Row, 100, Spray, SprayRH)
            Else
                eff.CondensationOccurs(Row, E1, Mo, eo, er, PF, 100, Spray, SprayRH)
            End If
        End If

        ' Combined results are computed on the same row after whichever condensation branch was
        ' taken, so this call always runs last.
        eff.CalComResult(Row, 100)
    End Sub

End Class
