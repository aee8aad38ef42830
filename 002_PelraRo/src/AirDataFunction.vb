Imports Microsoft.VisualBasic
Imports System.Math

''' <summary>
''' Holds the two values that every moist-air method reads: PAT as total pressure and FS as a
''' multiplier on vapour pressure. The moist-air methods build on funPWSAT, then funWSAT, then funW,
''' and from there on enthalpy, vapour pressure, relative humidity and volume. The bisection and
''' secant solvers invert these. The coil methods combine table lookups, effectiveness and
''' pressure-drop formulas.
''' </summary>
Public Class AirDataFunction
    ''' <summary>
    ''' Used as the total pressure in funWSAT, funPW, funSPECV and funv, so it must be in the same
    ''' units as funPWSAT's result.
    ''' </summary>
    Dim PAT As Double     'Standard Atmospheric Pressure (inch mercury)
    ''' <summary>
    ''' funWSAT multiplies vapour pressure by FS and funPW divides it back out. Because of this,
    ''' funPW at saturation lands on funPWSAT's scale whatever FS is.
    ''' </summary>
    Dim FS As Single      'Estimated Air Density (standard air gravity is 70 F (Fraction : 0.075))
    ''' <summary>
    ''' Both fields are set only here and never change, so one instance serves a single pressure and
    ''' FS for all its calls.
    ''' </summary>
    Public Sub New(ByVal PAT As Double, ByVal FS As Single)
        Me.PAT = PAT
        Me.FS = FS
    End Sub
    ''' <summary>
    ''' Converts Fahrenheit to Rankine and evaluates a correlation for ln(p): a reciprocal term, a
    ''' polynomial in T and a log(T) term. Exp then turns it into pressure. Every other humidity
    ''' method depends on this value.
    ''' </summary>
    Public Function funPWSAT(ByVal temp As Double) As Double
        'Saturation pressure of water vapor(inHg) over a plane surface of ice at 32 F (0 C)
        'and pressure of saturated water vapor(inHg) over a plane surface of pure water at 212 F (100 C)
        Dim T, Ta, A0, A1, A2, A3, A4, A5, A6, B0, B1, B2, B3, B4, PWSAT As Double
        T = temp + 459.67
        A0 = -10214.165
        A1 = -4.8932428
        A2 = -0.0053765794
        A3 = 0.00000019202377
        A4 = 0.00000000035575832
        A5 = -0.000000000000090344688
        A6 = 4.1635019
        B0 = -10440.397
        B1 = -11.29465
        B2 = -0.027022355
        B3 = 0.000012890360
        B4 = -0.0000000024780681
        Ta = 6.5459673
        ' The branch picks the ice set below 32 F and the water set at or above it. Both sets use
        ' absolute temperature, so 70 F is evaluated at T = 529.67.
        If temp < 32 Then
            PWSAT = A0 / T + A1 + A2 * T + A3 * T * T + A4 * T ^ 3 + A5 * T ^ 4 + A6 * Log(T)
        Else
            PWSAT = B0 / T + B1 + B2 * T + B3 * T * T + B4 * T ^ 3 + Ta * Log(T)
        End If
        funPWSAT = Exp(PWSAT)
    End Function
    ''' <summary>
    ''' Inverts funPWSAT by halving the bracket until it is under 0.0001 F wide. The 410 F span
    ''' needs 22 halvings. A pressure outside funPWSAT(-60)..funPWSAT(350) never passes the sign
    ''' test, so TL keeps rising and the result converges to 350.
    ''' </summary>
    Public Function funTPWSAT(ByVal P As Double) As Double
        'Calculation saturated air temp.
        ' by using Bisection Method_Domain -60~350F

        Dim TL, TH, Tmid, PL, PH, Pmid, A As Double
        Dim iter As Integer
        iter = 0                                'Number of iterations
        TL = -60                                'Lower temperature
        TH = 350                                'Upper temperature
        PL = funPWSAT(TL)                       'Saturation pressure at lower temperature
        PH = funPWSAT(TH)                       'Saturation pressure at upper temperature
        Do
            Tmid = (TL + TH) / 2                'Mid-point
            Pmid = funPWSAT(Tmid)               'Saturation pressure at mid-point
            ' A negative product means P lies between PL and Pmid, so the root is in the lower
            ' half. This relies on funPWSAT rising steadily with temperature.
            If (P - PL) * (P - Pmid) < 0 Then   'Neither lower and upper temp. and pressure    PL<P<PH
                TH = Tmid
                PH = Pmid
            Else
                TL = Tmid
                PL = Pmid
            End If
            A = TH - TL                         'A: Interval (TH-TL: Temp. deviation)
        Loop Until A <= 0.0001                  'Tolerance criteron
        ' The result is the midpoint of the final bracket, within 0.00005 F of both ends.
        funTPWSAT = (TL + TH) / 2               'Return saturated air temp.
    End Function
    Public Function funWSAT(ByVal t As Double) As Double
        ' This is the ideal-gas form W = 0.62198 p/(PAT - p), with p scaled by FS. It grows
        ' without limit as FS times p nears PAT.
        funWSAT = (0.62198 * FS * funPWSAT(t)) / (PAT - FS * funPWSAT(t))
    End Function
    Public Function funW(ByVal dbt As Double, ByVal wbt As Double) As Double
        ' This is the wet-bulb energy balance. When dbt = wbt the numerator factor (1093 - 0.556
        ' wbt) equals the denominator, so funW(t, t) = funWSAT(t). For example, at 60 F both are
        ' 1059.64. Raising dbt above a fixed wbt lowers W through the 0.24(dbt - wbt) term.
        funW = ((1093 - 0.556 * wbt) * funWSAT(wbt) - 0.24 * (dbt - wbt)) / (1093 + 0.444 * dbt - wbt)
    End Function
    Public Function funWBT_W(ByVal dbt As Double, ByVal w As Double) As Double
        '==========================================================================================
        'dbt= Dry Bulb Temperature  [F]
        'wbt= Wet Bulb Temperature  [F]
        'w = humidity ratio (lb/lb)  ::  Refer page 1  ;;;;;From Hamilton Standard Ch 11~76
        'As a default value Low Range of thermometer is set to -60 F   (Modify if necessary)
        'As a default value High Range of thermometer is set to dbt   (Modify if necessary)
        'Tolerance criteron is set to 0.0001 (Modify if necessary)
        '==========================================================================================

        Dim TL, TH, Tmid, WL, WH, Wmid, A As Double
        Dim iter As Integer
        iter = 0   'Number of iterations
        TL = -60   'Lower temperature , -60
        ' The bracket tops out at dbt, where funW equals funWSAT(dbt). A w above saturation, or
        ' below funW(dbt, -60), fails every sign test and the result converges to dbt.
        TH = dbt   'Upper temperature , dbt
        WL = funW(dbt, TL)   'Humidity ratio at lower temperature
        WH = funW(dbt, TH)   'Humidity ratio at upper temperature
        Do
            Tmid = (TL + TH) / 2   'Mid-point
            Wmid = funW(dbt, Tmid)   'Humidity ratio at mid-point
            ' The same sign test as in funTPWSAT, relying on funW rising with wet bulb at fixed
            ' dry bulb.
            If (w - WL) * (w - Wmid) < 0 Then   '3 variables
                TH = Tmid
                WH = Wmid
            Else
                TL = Tmid
                WL = Wmid
            End If
            A = TH - TL   'interval of temperature
        Loop Until A <= 0.0001
        funWBT_W = (TL + TH) / 2
    End Function
    Public Function funPW(ByVal dbt As Double, ByVal wbt As Double) As Double
        Dim cal As Double
        cal = funW(dbt, wbt)
        ' Solves W = 0.621978 pw/(PAT - pw) for pw, then divides by FS. At saturation W is
        ' funWSAT(wbt), and the algebra returns funPWSAT(wbt). This lets funRH reach 100 and
        ' funTDEWP invert the result with funTPWSAT.
        funPW = (PAT * cal / (0.621978 + cal)) / FS
    End Function
    ''' <summary>
    ''' Returns percent, not a fraction. A wbt above dbt is clamped to dbt and treated as saturated,
    ''' giving 100. wbt is passed by value, so the clamp is local. dbt is passed by reference but
    ''' never assigned.
    ''' </summary>
    Public Function funRH(ByRef dbt As Double, ByVal wbt As Double) As Double
        If wbt > dbt Then
            wbt = dbt
        End If
        funRH = (funPW(dbt, wbt) / funPWSAT(dbt)) * 100
    End Function
    ''' <summary>
    ''' Holds wbt fixed and bisects dry bulb between wbt, where RH is 100, and 350 F, since RH falls
    ''' as dry bulb rises. rh must be in percent and above funRH(350, wbt), or the result converges
    ''' to 350.
    ''' </summary>
    Public Function funDBTfromWBTandRH(ByVal wbt As Double, ByVal rh As Double) As Double
        'this function calculate dry bulb temp. using between wbt and 350 f

        Dim TL, TH, Tmid, RHL, RHH, RHmid, A As Double
        Dim iter As Integer
        iter = 0   'number of iterations
        TL = wbt   'lower temperature
        TH = 350   'upper temperature
        RHL = funRH(TL, wbt)   'relative humidity at lower temperature
        RHH = funRH(TH, wbt)   'relative humidity at upper temperature
        Do

            Tmid = (TL + TH) / 2   'mid-point
            RHmid = funRH(Tmid, wbt)   'relative humidity at mid-point
            ' A negative product puts rh between the lower-end RH and the midpoint RH, so the root
            ' is in the lower half.
            If (rh - RHL) * (rh - RHmid) < 0 Then   '3 variables
                TH = Tmid
                RHH = RHmid
            Else
                TL = Tmid
                RHL = RHmid
            End If
            A = TH - TL   'interval of temperature
        Loop Until A <= 0.0001
        funDBTfromWBTandRH = (TL + TH) / 2

    End Function
    ''' <summary>
    ''' Bisects wet bulb for a fixed dbt and rh in percent. funRH clamps any wet bulb above dbt, so
    ''' the part of the bracket above dbt reads a flat 100 and the root always lies at or below dbt.
    ''' The interval test ends the loop after 22 halvings of the 410 F span, long before iter
    ''' reaches 1000.
    ''' </summary>
    Public Function funWBT_RH(ByVal dbt As Double, ByVal rh As Double) As Double
        ' This Function calculates WBT from DBT and RH
        Dim TL, TH, Tmid, RHL, RHH, RHmid, A As Double
        Dim iter, ccyc As Integer
        iter = 0
        ccyc = 0
        TL = -60 'Lower temperature
        TH = 350 'Upper temperature

        RHL = funRH(dbt, TL) 'Relative humidity at lower WBT
        RHH = funRH(dbt, TH) 'Relative humidity at upper WBT
        Do
            Tmid = (TL + TH) / 2
            RHmid = funRH(dbt, Tmid)
            If (rh - RHL) * (rh - RHmid) < 0 Then
                TH = Tmid
                RHH = RHmid
            Else
                TL = Tmid
                RHL = RHmid
            End If
            A = TH - TL
            iter = iter + 1
        Loop While Abs(A) > 0.0001 Or iter > 1000
        funWBT_RH = (TL + TH) / 2
    End Function
    ''' <summary>
    ''' Bisects for a temperature whose enthalpy, at relative humidity rh, equals H. A midpoint
    ''' enthalpy below H moves tout up to Tmid, so tout acts as the low end and WBTin, seeded from
    ''' DBpi, as the high end. The loop stops when the enthalpy error is within 0.01 or after 100
    ''' passes.
    ''' </summary>
    Public Function funDBT_H_rh(ByVal H As Double, ByVal rh As Double, ByVal DBpi As Single, ByVal DBpo As Single) As Double
        Dim q, tout, h1, WBTin, WBTout, Tmid, WBTmid As Double
        Dim iter As Integer
        iter = 0
        WBTin = DBpi
        ' The starting low end uses rh capped at 60. For example, rh = 75 seeds tout from
        ' funWBT_RH(DBpo, 60), while the midpoints use the full 75.
        WBTout = CDbl(IIf(rh > 60, 60, rh))
        tout = funWBT_RH(DBpo, WBTout)
        iter = 0
        Do
            Tmid = (WBTin + tout) / 2
            WBTmid = funWBT_RH(Tmid, rh)
            h1 = funENTHL(Tmid, WBTmid)
            q = h1 - H

            If q < 0 Then
                tout = Tmid
            Else
                WBTin = Tmid
            End If
            iter = iter + 1
        Loop While Abs(q) > 0.01 And iter < 100
        funDBT_H_rh = (WBTin + tout) / 2
    End Function
    Public Function funENTHL(ByVal dbt As Double, ByVal wbt As Double) As Double
        Dim cal As Double
        cal = funW(dbt, wbt)
        ' Enthalpy per pound of dry air: dry-air sensible heat plus W times vapour enthalpy. For
        ' example, 70 F with W = 0.01 gives 16.8 + 0.01 × 1092.08 = 27.72.
        funENTHL = 0.24 * dbt + cal * (1061 + 0.444 * dbt)
    End Function
    Public Function funENTHL1(ByVal t As Double) As Double
        ' Because funW(t, t) equals funWSAT(t), this is the enthalpy of saturated air at t.
        funENTHL1 = funENTHL(t, t)
    End Function
    ''' <summary>
    ''' Inverts funENTHL1 to get the saturation temperature that has enthalpy H. An H outside
    ''' funENTHL1(-60)..funENTHL1(350) converges to 350, as in funTPWSAT.
    ''' </summary>
    Public Function funSATENT(ByVal H As Double) As Double
        'Calcula total enthalpy for saturated air temp.
        ' by using Bisection Method_Domain -60~350F

        Dim TL, TH, Tmid, hL, hH, hmid, A As Double
        Dim iter As Integer
        iter = 0                         'Number of iterations
        TL = -60                         'Lower temperature
        TH = 350                         'Upper temperature
        hL = funENTHL1(TL)               'Enthalpy at lower temperature
        hH = funENTHL1(TH)               'Enthalpy at upper temperature
        Do
            Tmid = (TL + TH) / 2
            hmid = funENTHL1(Tmid)      'Enthalpy at mid-point
            If (H - hL) * (H - hmid) < 0 Then
                TH = Tmid
                hH = hmid
            Else
                TL = Tmid
                hL = hmid
            End If
            A = TH - TL                 'A: Interval (TH-TL:Tmp deviation)
        Loop Until A <= 0.0001
        funSATENT = (TL + TH) / 2       'Return saturated air temp.

    End Function
    Public Function funTDEWP(ByVal dbt As Double, ByVal wbt As Double) As Double
        'This Program calculates Dewpoint temperature
        Dim cal As Double

        ' funPW gives the vapour pressure on funPWSAT's scale. The temperature where that pressure
        ' is saturated is the dew point.
        cal = funPW(dbt, wbt)
        funTDEWP = funTPWSAT(cal)
    End Function
    Public Function funDBT(ByVal H As Double, ByVal w As Double) As Double
        ' Solves funH for temperature: H = 0.24 t + 1061 w + 0.444 w t. For example, H = 27.72 and
        ' w = 0.01 give 17.11/0.24444 = 70 F.
        funDBT = (H - w * 1061) / (0.24 + w * 0.444)
    End Function
    Public Function funSPECV(ByVal dbt As Double, ByVal wbt As Double) As Double
        ' The same formula as funv, with W taken from funW(dbt, wbt). The (1 + 1.6078 W) factor
        ' adds the vapour volume; 1.6078 is the reciprocal of the 0.62198 ratio used in funWSAT.
        funSPECV = 0.3705013888888889 * (dbt + 459.67) * (1 + 1.6078 * funW(dbt, wbt)) / PAT
    End Function
    Public Function funMin(ByVal v1 As Double, ByVal v2 As Double) As Double
        ' Returns the smaller of the two values. On a tie it returns v2.
        If v1 >= v2 Then
            funMin = v2
        Else
            funMin = v1
        End If
    End Function
    ''' <summary>
    ''' Picks a table by finType and OD and indexes it by density - 6. Each table has 15 entries, so
    ''' densities 6 to 20 map to indexes 0 to 14. For example, ("1/2", "Standard", 8) returns B2(2)
    ''' = 13.80775. Other OD or finType strings return 0. A density outside 6..20 raises an index
    ''' error, since there is no handler here.
    ''' </summary>
    Public Function funB(ByVal OD As String, ByVal finType As String, ByVal density As Integer, Optional ByVal refrigtype As Integer = 33) As Double
        '  This Function calculates B of single serpentine circular
        '   tube aluminim plate-fin coils.
        '  How to use
        '   Standard form fin
        'P 74-  B = funB("OD","No2","Standard",FPI)     ex. 0.375 in, No.2, Standard form, 6 FPI
        '   2.5 in wide strip fin
        'P 76-  B = funB("OD","No3","2.5",FPI)          ex. 0.375 in, No.3, 2.5 in wide strip form, 6 FPI
        '-----------------------------------------------------------------------------------------
        '   Fin Type    ƒÅ      T       S1      S2      OD      No.1        No.2        No.3
        '   Standard    1.1     0.25    15/16   0.803   3/8     5.3959      11.5542     17.7642
        '   2.5"(inch)  1.1     0.11    1.364   1.32    3/8                 12.2375
        '   Stacked     1.85    0.25    1.335   1.277   1/2     10.1417     15.0234     25.8181
        '   Staggered   1.75            1.25    1.5     5/8     14.2048     18.6435     25.0482
        Dim OD1 As String
        Dim finType1 As String
        Dim Bp(), B1(), B2(), B3(), B4() As Double
        Bp = New Double() {8.13409, 9.23898, 10.32246, 11.38717, 12.42865, 13.45249, 14.45565, 15.44126, 16.4037, 17.35167, 18.27682, 19.18744, 20.08161, 20.95508, 21.81602}
        B1 = New Double() {10.87858, 12.45628, 14.02839, 15.59796, 17.15755, 18.71465, 20.26386, 21.80918, 23.3409, 24.872047, 26.38829, 27.90236, 29.41042, 30.90445, 32.39764}
        B2 = New Double() {10.71762, 12.26616, 13.80775, 15.34539, 16.87182, 18.39439, 19.90783, 21.41608, 22.90967, 24.40133, 25.87712, 27.34964, 28.81463, 30.26487, 31.713}
        B3 = New Double() {14.61418, 16.92004, 19.2694, 21.66816, 24.10613, 26.59626, 29.13125, 31.71905, 34.34426, 37.03101, 39.75493, 42.54027, 45.38179, 48.26547, 51.21829}
        B4 = New Double() {11.86695, 13.62771, 15.39251, 17.16476, 18.93604, 20.71484, 22.49495, 24.28095, 26.06154, 27.85179, 29.63489, 31.42574, 33.21978, 35.00737, 36.80423}
        funB = 0
        'Standard form
        If finType = "Standard" Then
            OD1 = OD
            Select Case OD1
                Case "3/8"
                    funB = Bp(density - 6)
                Case "1/2"
                    funB = B2(density - 6)
                Case "5/8"
                    funB = B4(density - 6)
                Case Else
                    Exit Select
            End Select
            '2.5 in wide strip form
        ElseIf finType = "Enhanced" Then
            finType1 = OD
            Select Case finType1
                Case "3/8"
                    funB = B1(density - 6)
                Case "1/2"
                    funB = B3(density - 6)
                Case Else
                    Exit Select
            End Select
        End If
        ' Only refrigtype 31 adjusts B; the default 33 leaves it as is. A B of 0 passes through
        ' B_R134 and stays 0.
        If refrigtype = 31 Then ' R-134a
            funB = B_R134(funB)
        End If
        funB = funB
    End Function
    ''' <summary>
    ''' Maps B to E = B/(K + 2B), where K = 76.604..., and doubles it as X = 2E/(1 + E). It cuts X
    ''' by 5% and undoes the doubling with y/(2 - y). It then solves the same E = B/(K + 2B) form
    ''' back for a new B. For example, B = 10 gives E = 0.1035, X = 0.1876, yo = 0.1782, E' =
    ''' 0.0978, and a new B of about 9.32.
    ''' </summary>
    Public Function B_R134(ByVal B As Double) As Double
        Dim stand, X, yo As Double
        stand = B / (77.60441118642261 + 2 * B - 1)
        X = (2 * stand / (1 + stand))
        yo = X * 0.95
        B_R134 = yo / (2 - yo)
        B_R134 = B_R134 * 76.60441118642261 / (1 - 2 * B_R134)
    End Function
    Public Function funH(ByVal DB As Double, ByVal w As Double) As Double
        ' Same enthalpy as funENTHL, but W is supplied directly instead of being computed from wet
        ' bulb.
        funH = 0.24 * DB + (1061 + 0.444 * DB) * w
    End Function
    Public Function funCp(ByVal w As Double) As Double
        ' Humid specific heat: dry air plus 0.444 per unit humidity ratio. This Cp feeds funE00
        ' and funM.
        funCp = 0.24 + 0.444 * w
    End Function
    Public Function funv(ByVal DB As Double, ByVal w As Double) As Double
        funv = 0.3705013888888889 * (DB + 459.67) * (1 + 1.6078 * w) / PAT
    End Function
    ''' <summary>
    ''' Dividing by 0.075 v rescales to standard density. A v of 13.333 makes SCFM equal ACFM. A
    ''' zero v returns 0 instead of dividing.
    ''' </summary>
    Public Function funSCFM(ByVal ACFM As Double, ByVal v As Double) As Double
        If v <> 0 Then
            funSCFM = ACFM / (0.075 * v)
        Else
            funSCFM = 0
        End If
    End Function
    Public Function funACFM(ByVal SCFM As Double, ByVal v As Double) As Double
        ' The inverse of funSCFM, with no zero guard needed because it only multiplies.
        funACFM = SCFM * (0.075 * v)
    End Function
    Public Function funSF(ByVal FH As Double, ByVal FL As Double) As Double
        ' Dividing by 144 turns square inches into square feet when FH and FL are in inches.
        funSF = FH * FL / 144
    End Function
    Public Function funSFPM(ByVal SCFM As Double, ByVal FH As Double, ByVal FL As Double) As Double
        Dim A = 0.0
        If FH <> 0 And FL <> 0 Then
            ' This equals SCFM divided by funSF's area. For example, 2000 SCFM through 24 by 48
            ' gives 8 square feet and 250 feet per minute. A zero dimension leaves 0.
            A = 144 * SCFM / (FH * FL)
        End If
        funSFPM = A
        funSFPM = funSFPM
    End Function
    Public Function funE00(ByVal B As Double, ByVal SFPM As Double, ByVal Cp As Double) As Double
        ' Single-row effectiveness falls as velocity or Cp rises. At SFPM = 0 the power term is 1
        ' and the result is B/(2B) = 0.5 for any nonzero B.
        funE00 = B / ((SFPM * Cp / 0.245 + 1) ^ 0.7 + 2 * B - 1)
    End Function
    Public Function funM(ByVal SCFMh As Double, ByVal Cph As Double, ByVal SCFMc As Double, ByVal Cpc As Double) As Double
        Dim A = 0.0
        If SCFMc <> 0 And Cpc <> 0 Then
            ' Capacity ratio of the hot side to the cold side. A zero cold SCFM or Cp returns 0
            ' instead of dividing.
            A = (SCFMh * Cph) / (SCFMc * Cpc)
        End If
        funM = A
        funM = funM
    End Function
    Public Function funE1(ByVal M As Double, ByVal Eh00 As Double, ByVal Ec00 As Double) As Double
        On Error GoTo L0
        ' For example, M = 1 and both effectivenesses 0.5 give 0.5/1 = 0.5. On any run-time error
        ' a message box is shown and the function returns its default of 0.
        funE1 = 2 * M * Eh00 * Ec00 / (Eh00 * M + Ec00)
        Exit Function
L0:
        MsgBox("3" & Err.Description)
    End Function
    Public Function funEn(ByVal n As Double, ByVal M As Double, ByVal E1 As Double) As Double
        '   Drift/ DeltT calulating funcion : to us,e this function enter below parameters.
        '   When M=1
        '   funEn=n*E1 / (1+(n-1)*E1)
        '   When M<>1
        '   funEn=(((1-(E1)/M)/1-(E1))**n-1)/(((1-(E1)/M)/1-(E1))**n)-(1/M) )
        '   The form of a five-pass coil has three direct flow passes, and the
        'form of a six-pass coil is usually staggered with two direct flow passes
        'and two cross flow passes.   P109
        Dim EE As Double
        funEn = 0.0
        ' The general formula becomes 0/0 when M = 1, because EE = 1. So ratios within 0.001 of 1
        ' use the limit form. For example, n = 4 and E1 = 0.5 give 2/2.5 = 0.8.
        If M > 0.999 And M < 1.001 Then
            funEn = n * E1 / (1 + (n - 1) * E1)
        Else
            If M <> 0 Then
                ' For example, M = 0.5, E1 = 0.3 and n = 2 give EE = 0.5714² = 0.3265, so funEn =
                ' -0.6735/-1.6735 = 0.4025. M = 0 leaves the result 0.
                EE = ((1 - E1 / M) / (1 - E1)) ^ n
                funEn = (EE - 1) / (EE - (1 / M))
            End If
        End If
        funEn = funEn
    End Function
    Public Function funAdelp(ByVal OD As String, ByVal finType As String, ByVal density As Integer) As Double
        'This Function calculates coefficient A using equation
        ' DeltP=B*V^A   P.75
        ' OD; 3/8. 1/2. 5/8
        ' finType:  NO1, No2, No3
        ' Standard, Enhanced
        ' FPI : 6~20
        Dim Ap(), A1(), A2(), A3(), A4() As Double
        Dim densityadj As Integer
        funAdelp = 0.0
        Dim OD1, finType1 As String
        ' In each table elements 0 and 1 are the lowest and highest density covered, and values
        ' start at index 2. Each length is two more than the number of densities covered; for
        ' example, A2 covers 6 to 20 with 15 values in 17 slots.
        Ap = New Double(14) {8.0, 20.0, 1.6953, 1.6983, 1.7014, 1.6943, 1.6873, 1.685, 1.6828, 1.6649, 1.6472, 1.6125, 1.5786, 1.5847, 1.5909}
        A1 = New Double(12) {10.0, 20.0, 1.68, 1.6568, 1.6339, 1.6173, 1.595, 1.5746, 1.5545, 1.5427, 1.531, 1.5127, 1.4947}
        A2 = New Double(16) {6.0, 20.0, 1.7725, 1.7584, 1.7445, 1.7315, 1.7186, 1.6988, 1.6792, 1.6813, 1.6835, 1.6699, 1.6564, 1.6317, 1.6073, 1.5926, 1.578}
        A3 = New Double(13) {9.0, 20.0, 1.7227, 1.689, 1.6643, 1.64, 1.6153, 1.591, 1.5729, 1.554, 1.5384, 1.5229, 1.5043, 1.486}
        A4 = New Double(10) {6.0, 14.0, 1.7576, 1.7488, 1.7408, 1.7214, 1.7045, 1.6928, 1.6827, 1.6728, 1.6743}
        '  Standard Form
        On Error GoTo L0
        If finType = "Standard" Then
            OD1 = OD
            Select Case OD1
                Case "3/8"
                    ' The offset maps the lowest covered density to index 2. For Ap, densityadj is
                    ' 6, so density 8 reads Ap(2) = 1.6953 and density 20 reads Ap(14). A density
                    ' outside the table, such as 6 or 7 here, reads its nearest covered density.
                    densityadj = CInt(Ap(0) - 2)
                    funAdelp = Ap(Math.Min(Math.Max(density, Ap(0)), Ap(1)) - densityadj)
                Case "1/2"
                    densityadj = CInt(A2(0) - 2)
                    funAdelp = A2(Math.Min(Math.Max(density, A2(0)), A2(1)) - densityadj)
                Case "5/8"
                    densityadj = CInt(A4(0) - 2)
                    funAdelp = A4(Math.Min(Math.Max(density, A4(0)), A4(1)) - densityadj)
                Case Else
                    Exit Select
            End Select
            '  2.5 in wide strip form
        ElseIf finType = "Enhanced" Then
            finType1 = OD
            Select Case finType1
                Case "3/8"
                    densityadj = CInt(A1(0) - 2)
                    funAdelp = A1(Math.Min(Math.Max(density, A1(0)), A1(1)) - densityadj)
                Case "1/2"
                    densityadj = CInt(A3(0) - 2)
                    funAdelp = A3(Math.Min(Math.Max(density, A3(0)), A3(1)) - densityadj)
                Case Else
                    Exit Select
            End Select
        End If
        Exit Function
L0:
        funAdelp = 0.0
    End Function
    ''' <summary>
    ''' Uses the same table layout and index offset as funAdelp. The pair feeds funDeltPc and
    ''' funDeltPh, which raise SFPM to the A value and divide by this B value.
    ''' </summary>
    Public Function funBdelp(ByVal OD As String, ByVal finType As String, ByVal density As Integer) As Double
        'This Function calculates coefficient B using equation
        ' DeltP=B*V^A
        ' OD; 3/8. 1/2. 5/8
        ' finType:  NO1, No2, No3
        ' Standard, Enhanced
        ' FPI : 6~20
        Dim Bp(), B1(), B2(), B3(), B4() As Double
        Dim densityadj As Integer
        funBdelp = 0.0
        Dim OD1, finType1 As String
        Bp = New Double(14) {8.0, 20.0, 190958.0, 184500.0, 178260.0, 159584.0, 142865.0, 130713.0, 119595.0, 99170.0, 82233.0, 60801.0, 44954.0, 43344.0, 41792.0}
        B1 = New Double(12) {10.0, 20.0, 121243.0, 94553.0, 73738.0, 54459.0, 46343.0, 37678.0, 30633.0, 26196.0, 22402.0, 18805.0, 15785.0}
        B2 = New Double(16) {6.0, 20.0, 284697.0, 246241.0, 212979.0, 185156.0, 160967.0, 132316.0, 108764.0, 101663.0, 95025.0, 81103.0, 69220.0, 54856.0, 43473.0, 36569.0, 30761.0}
        B3 = New Double(13) {9.0, 20.0, 147211.0, 105636.0, 81526.0, 62919.0, 49058.0, 38250.0, 31397.0, 25772.0, 21747.0, 18353.0, 15315.0, 12870.0}
        B4 = New Double(10) {6.0, 14.0, 187109.0, 169528.0, 154669.0, 128612.0, 109144.0, 94368.0, 82853.0, 74492.0, 67631.0}
        '  Standard Form
        On Error GoTo L0
        If finType = "Standard" Then
            OD1 = OD
            Select Case OD1
                Case "3/8"
                    ' For example, density 9 with Bp gives densityadj 6, so it reads Bp(3) =
                    ' 184500.
                    densityadj = CInt(Bp(0) - 2)
                    funBdelp = Bp(Math.Min(Math.Max(density, Bp(0)), Bp(1)) - densityadj)
                Case "1/2"
                    densityadj = CInt(B2(0) - 2)
                    funBdelp = B2(Math.Min(Math.Max(density, B2(0)), B2(1)) - densityadj)
                Case "5/8"
                    densityadj = CInt(B4(0) - 2)
                    funBdelp = B4(Math.Min(Math.Max(density, B4(0)), B4(1)) - densityadj)
                Case Else
                    Exit Select
            End Select
            '  2.5 in wide strip form
        ElseIf finType = "Enhanced" Then
            finType1 = OD
            Select Case finType1
                Case "3/8"
                    densityadj = CInt(B1(0) - 2)
                    funBdelp = B1(Math.Min(Math.Max(density, B1(0)), B1(1)) - densityadj)
                Case "1/2"
                    densityadj = CInt(B3(0) - 2)
                    funBdelp = B3(Math.Min(Math.Max(density, B3(0)), B3(1)) - densityadj)
                Case Else
                    Exit Select
            End Select
        End If
        Exit Function
L0:
        funBdelp = 0.0
    End Function
    ''' <summary>
    ''' Uses the secant method to find the dry bulb x at which air at relative humidity RH4 has the
    ''' same humidity ratio Wd as the input state. Each step re-solves wet bulb with funWBT_RH,
    ''' which expects RH4 in percent.
    ''' </summary>
    Public Function funTDP2(ByVal dbt As Double, ByVal wbt As Double, ByVal RH4 As Double) As Double
        '  This Function calculates dew point temperature
        '  Secant :Method for finding root temperature
        'RH4 = 0.80   'Section 11-74
        Dim e, Wd, x, n, wN, wTN, x1, wT1, wX, fN, f1 As Double
        Dim iter As Integer
        Wd = funW(dbt, wbt)
        iter = 0
        n = wbt
        wTN = funWBT_RH(n, RH4)
        ' Starting points 1 F apart, at wbt and wbt - 1, seed the first secant line.
        x1 = wbt - 1
        wT1 = funWBT_RH(x1, RH4)
        fN = funW(n, wTN)
        f1 = funW(x1, wT1)
        Do
            iter = iter + 1
            x = x1 - ((f1 - Wd) * (n - x1) / (fN - f1))
            wX = funWBT_RH(x, RH4)
            wN = funW(x, wX)
            e = Abs(Wd - wN)
            ' Shifts the older point out, so each step uses the two most recent estimates. The
            ' loop stops when W is matched within 0.000001 or after 101 passes.
            n = x1
            fN = f1
            x1 = x
            f1 = wN
        Loop While e > 0.000001 And iter <= 100
        funTDP2 = x
    End Function

    ''' <summary>
    ''' Treats the wet side as having an effective Cp, taken as the slope of saturated enthalpy
    ''' between TSAT and TDPp. The effective Cp is adjusted by the change in W times the mean
    ''' temperature above 32 F. It then applies the dry-coil chain: funM, funE00 scaled by Pf,
    ''' funE1, then funEn over NW rows. TDPp equal to TSAT divides by zero.
    ''' </summary>
    Public Function funEW(ByVal TSAT As Double, ByVal TDPp As Double, ByVal Bp As Double, ByVal Br As Double,
                          ByVal NW As Double, ByRef MW As Double, ByVal SCFMp As Double, ByVal SCFMr As Double,
                          ByVal Pf As Double, ByVal Cpri As Double, ByVal SFPMp As Double, ByVal SFPMr As Double) As Double
        '  This Function calculates wet surface socondary heat
        '   2-3-1/3 Temperature Difference
        'TSAT=5/6 in 4-239
        Dim Cp, hFIp, hSATp, We, Wd, E00p, E00r, E1w As Double
        We = funWSAT(TSAT)
        hSATp = funH(TSAT, We)
        Wd = funWSAT(TDPp)
        hFIp = funH(TDPp, Wd)
        Cp = (hFIp - hSATp - (Wd - We) * (TDPp / 2 + TSAT / 2 - 32)) / (TDPp - TSAT)
        ' MW is passed by reference, so the caller gets this wet-side capacity ratio back for use
        ' with funEH.
        MW = funM(SCFMp, Cp, SCFMr, Cpri)
        E00p = funE00(Bp, SFPMp, Cp) * Pf
        E00r = funE00(Br, SFPMr, Cpri) * Pf
        E1w = funE1(MW, E00p, E00r)
        funEW = funEn(NW, MW, E1w)
    End Function
    Public Function funto(ByVal t1 As Double, ByVal t2 As Double, ByVal E As Double) As Double
        ' The outlet temperature moves from t1 toward t2 by the fraction E. For example, 80 and 45
        ' with E = 0.6 give 59.
        funto = t1 - E * (t1 - t2)
    End Function
    Public Function funEC(ByVal ED As Double, ByVal EW As Double, ByVal MD As Double) As Double
        ' For example, ED = EW = 0.5 and MD = 1 give 0.5/0.75 = 0.667. MD equal to ED × EW divides
        ' by zero.
        funEC = ((ED + EW) * MD - ED * EW * (1 + MD)) / (MD - ED * EW)
    End Function
    Public Function funEH(ByVal ED As Double, ByVal EW As Double, ByVal MD As Double, ByVal MW As Double) As Double
        '   	2-3-4/6 Temperature Difference
        Dim A = 0.0
        ' For example, ED = EW = 0.5 and MD = MW = 1 give 0.125/0.75 + 0.5 = 0.667, matching funEC
        ' when both ratios are 1.
        A = ED * (MW - EW) * (1 - EW) / (MW * (MD - ED * EW)) + EW / MW
        funEH = A
        funEH = funEH
    End Function
    Public Function funDeltPc(ByVal Adelp As Double, ByVal Bdelp As Double, ByVal NT As Integer, ByVal v4 As Double, ByVal v6 As Double,
                                          ByVal SFPM4 As Double) As Double
        'P88
        On Error GoTo L0
        ' 0.0375 (v4 + v6) equals 0.075 times the mean of the two specific volumes. Row count
        ' enters as 0.07 + 0.31 NT; for example, NT = 4 gives 1.31. On error the handler leaves
        ' the result 0.
        funDeltPc = (0.07 + 0.31 * NT) * 0.0375 * (v4 + v6) * SFPM4 ^ Adelp / Bdelp
        Exit Function
L0:
    End Function
    Public Function funF(ByVal T2DB As Double, ByVal T3DB As Double, ByVal T4DB As Double, ByVal T5DB As Double, ByVal FPI As Integer, ByVal TDPp As Double) As Double
        '   specific volume of the air to refer to the maximum value occurring inside the coil
        'C
        Dim ep, E1 As Double
        ' Dividing the sum by 12 makes ep one third of the dew point minus the mean of the four
        ' dry bulbs. When the dew point is not above that mean, F is 1.
        ep = TDPp / 3 - (T2DB + T3DB + T4DB + T5DB) / 12
        If ep <= 0 Then
            funF = 1
        Else
            ' The exponent is a cubic in FPI. For example, FPI = 10 gives 0.2768, so ep = 3 gives
            ' F ≈ 1.355.
            E1 = 0.027261 + 0.010139083 * FPI + 0.00116875 * FPI ^ 2 + 0.000031270830 * FPI ^ 3
            funF = Abs(ep) ^ E1
        End If
    End Function
    Public Function funDeltPh(ByVal Adelp As Double, ByVal Bdelp As Double, ByVal ND As Double, ByVal NW As Double, ByVal F As Double, ByVal v1 As Double,
                              ByVal v3 As Double, ByVal SFPM1 As Double) As Double
        'P108
        On Error GoTo L0
        ' The same form as funDeltPc, but the row count is ND + NW × F, so funF's factor weights
        ' the wet rows. On error the result stays 0.
        funDeltPh = (0.07 + 0.31 * (ND + NW * F)) * 0.0375 * (v1 + v3) * SFPM1 ^ Adelp / Bdelp
        Exit Function
L0:
    End Function
End Class
