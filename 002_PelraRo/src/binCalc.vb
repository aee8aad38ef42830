Imports System.Runtime.InteropServices

''' <summary>
''' The calculators behind ibinCalc. It joins the engines into whole jobs: HeatRecovery gives the
''' air states, Efficiency (DHP) or HeatRecovery (HRM) the heat-pipe performance on a working
''' tblVariableDHP row, HRHPbinEconomic_Cal the yearly savings, ModHRCDrawing the dimensions,
''' weight and order code, and Pricing the price. Where no weather bins are supplied, the inputs'
''' design point with its Runtime hours is the one bin.
''' </summary>
<ClassInterface(ClassInterfaceType.None)>
<Guid("2DF2BDDA-AD2D-4E6F-B4A5-0C2CA7958D4B")>
<ProgId("PelraRo.binCalc")>
Public Class binCalc
    Implements ibinCalc

    ''' <summary>
    ''' Enhancement factor of moist air near atmospheric pressure, the FS that AirDataFunction
    ''' applies to the vapour pressure.
    ''' </summary>
    Private Const EnhancementFactor As Single = 1.004F

    ''' <summary>
    ''' The coil, flow and cost settings of the current inputs, filled by GetHPParameter.
    ''' </summary>
    Private ReadOnly _defaults As New binDefaults
    ''' <summary>
    ''' True when the precool (p) side carries the supply air: always for a DHP, and for an HRM
    ''' when the supply is the hot stream. Efficiency reads it as PrecoolHotSide.
    ''' </summary>
    Private _precoolHotSide As Boolean = True
    ''' <summary>
    ''' True when the HRM inputs were set last, so the shared members work on them.
    ''' </summary>
    Private _hrm As Boolean
    Private _dhpinputs As clsDHPInputs
    Private _hrminputs As clsHRMInputs

    Public Property dhpinputs() As clsDHPInputs Implements ibinCalc.dhpinputs
        Get
            Return _dhpinputs
        End Get
        Set(ByVal value As clsDHPInputs)
            _dhpinputs = value
            _hrm = False
        End Set
    End Property

    Public Property hrminputs() As clsHRMInputs Implements ibinCalc.hrminputs
        Get
            Return _hrminputs
        End Get
        Set(ByVal value As clsHRMInputs)
            _hrminputs = value
            _hrm = True
        End Set
    End Property

    Public Sub InitializeDHP() Implements ibinCalc.InitializeDHP
        dhpinputs = New clsDHPInputs
    End Sub

    Public Sub InitializeHRM() Implements ibinCalc.InitializeHRM
        hrminputs = New clsHRMInputs
    End Sub

    Private ReadOnly Property Inputs() As Object
        Get
            If _hrm Then Return _hrminputs
            Return _dhpinputs
        End Get
    End Property

    ''' <summary>
    ''' Site pressure in psia by the standard atmosphere: 14.696 at sea level, about 12.23 at 5,000
    ''' feet. The same relation serves every Standard.
    ''' </summary>
    Public Function BinCalculatePAT(ByVal EV As Integer, ByVal Standard As String) As Double Implements ibinCalc.BinCalculatePAT
        Return 14.696 * (1 - 0.0000068754 * EV) ^ 5.2559
    End Function

    Private Function Recovery() As HeatRecovery
        Return New HeatRecovery(BinCalculatePAT(Inputs.Elevation, "Standard"), EnhancementFactor, Inputs.OptionalAirStandard)
    End Function

    Public Sub GetHPParameter(ByVal PreCoolSideAsHotSide As Boolean) Implements ibinCalc.GetHPParameter
        Dim source As Object = Inputs
        With _defaults
            .OptionalAirStandard = source.OptionalAirStandard
            .Elevation = source.Elevation
            ' Standard form fins are the ones the coil tables list for every tube diameter.
            .ODP = source.Tube
            .ODR = source.Tube
            .FTP = "Standard"
            .FTR = "Standard"
            .Rowsp = source.Rows
            .Rowsr = source.Rows
            .Densityp = source.FPI
            .Densityr = source.FPI
            .Refrigtype = source.Refrigerant
            .EER = source.EER
            .Costele = source.costele
            .Costgas = source.costgas
            .Costhw = source.costhw
            .CostBTUH = source.costbtuh
            .CostACTon = source.costActon
            .ERT = source.ert
            .BurnerEff = source.burnereff
            .MotorEff = source.motoreff
            .FanEff = source.faneff
            .HPinstalledasRetroFit = source.hpinstallasretrofit
            .Offset = source.Offset
            .StackingSections = source.StackingSections
            .Coils = source.Coils
            .HPTMC = source.HPTMC
            .OtherMC = source.OtherMC
            .PF = 1
            If _hrm Then
                .HeatPipeType = 2
                ' The precool side takes the hot stream's coil.
                .FHP = If(PreCoolSideAsHotSide, _hrminputs.FHSupply, _hrminputs.FHExhaust)
                .FLP = If(PreCoolSideAsHotSide, _hrminputs.FLSupply, _hrminputs.FLExhaust)
                .FHR = If(PreCoolSideAsHotSide, _hrminputs.FHExhaust, _hrminputs.FHSupply)
                .FLR = If(PreCoolSideAsHotSide, _hrminputs.FLExhaust, _hrminputs.FLSupply)
                .ProductLine = 0
                .Arrangement = _hrminputs.Arrangement
                .Controls = _hrminputs.Controls
                .Spray = _hrminputs.spray
                .SprayRH = _hrminputs.sprayRH
                .FrostControl = _hrminputs.frostcontrol
                .FrostControlTemp = _hrminputs.frostcontroltemp
                .EconomizerTemp = _hrminputs.economizertemp
                .HRMOA = If(_hrminputs.ModelStyleID = 26 AndAlso _hrminputs.DBsi < _hrminputs.DBei, 1, 0)
            Else
                .HeatPipeType = 1
                .FHP = _dhpinputs.FH
                .FHR = _dhpinputs.FH
                .FLP = _dhpinputs.FL
                .FLR = _dhpinputs.FL
                .ProductLine = _dhpinputs.ProductType
                .Arrangement = 0
                .HRMOA = 0
                .MixedAirCalc = _dhpinputs.mixedaircalc
            End If
        End With
        _precoolHotSide = PreCoolSideAsHotSide
    End Sub

    ''' <summary>
    ''' One row in the tblDHPTemp layout: the outdoor (o) and return (r) air of the inputs and, for
    ''' a DHP, the mixed air (l) entering the precool side, over the inputs' Runtime hours. For an
    ''' HRM the outdoor air is the supply and the return air the exhaust.
    ''' </summary>
    Public Function getHRHPAirData() As DataTable Implements ibinCalc.getHRHPAirData
        Dim table = New TydsVariableDHP().tblDHPTemp
        Dim row = table.NewtblDHPTempRow()
        Dim recover = Recovery()
        row.RunTime = Inputs.Runtime
        If _hrm Then
            SetAirState(recover, row, "o", _hrminputs.DBsi, _hrminputs.WBsi, _hrminputs.CFMs)
            SetAirState(recover, row, "r", _hrminputs.DBei, _hrminputs.WBei, _hrminputs.CFMe)
        Else
            SetAirState(recover, row, "o", _dhpinputs.DBo, _dhpinputs.WBo, _dhpinputs.Cfmo)
            SetAirState(recover, row, "r", _dhpinputs.DBr, _dhpinputs.WBr, _dhpinputs.Cfmr)
            SetAirState(recover, row, "l", _dhpinputs.DBl, _dhpinputs.WBl, _dhpinputs.Cfmo + _dhpinputs.Cfmr)
            row("SCFMm") = row("Ml") / 0.075
        End If
        row("SCFMr") = row("Mr") / 0.075
        table.Rows.Add(row)
        Return table
    End Function

    ''' <summary>
    ''' Writes one air state, computed by HeatRecovery.AirDAtaCalculate, into the columns named by
    ''' each quantity and the suffix.
    ''' </summary>
    Private Shared Sub SetAirState(ByVal recover As HeatRecovery, ByVal row As DataRow, ByVal suffix As String, ByVal DB As Double, ByVal WB As Double, ByVal CFM As Double)
        Dim rh, w, v, h, m, tdp, cp As Double
        recover.AirDAtaCalculate(DB, WB, rh, w, v, h, m, tdp, cp, CFM)
        row("DB" & suffix) = DB
        row("WB" & suffix) = WB
        row("RH" & suffix) = rh
        row("W" & suffix) = w
        row("V" & suffix) = v
        row("H" & suffix) = h
        row("M" & suffix) = m
        row("TDP" & suffix) = tdp
        row("Cp" & suffix) = cp
        row("CFM" & suffix) = CFM
    End Sub

    ''' <summary>
    ''' Mixes the outdoor and return air of the row by their mass flows into its l columns:
    ''' humidity ratio and enthalpy are flow-weighted, and the state follows from them.
    ''' </summary>
    Public Sub BypassMixAirCalculate(ByRef row As DataRow, ByVal CFMo As Double, ByVal CFMr As Double, ByRef clsDiag As Diag) Implements ibinCalc.BypassMixAirCalculate
        Try
            Dim massO = CFMo / row("Vo"), massR = CFMr / row("Vr")
            Dim w = (massO * row("Wo") + massR * row("Wr")) / (massO + massR)
            Dim h = (massO * row("Ho") + massR * row("Hr")) / (massO + massR)
            Dim fun As New AirDataFunction(BinCalculatePAT(Inputs.Elevation, "Standard"), EnhancementFactor)
            Dim db = fun.funDBT(h, w)
            SetAirState(Recovery(), row, "l", db, fun.funWBT_W(db, w), CFMo + CFMr)
            row("SCFMm") = row("Ml") / 0.075
        Catch ex As Exception
            clsDiag = Failure(ex, "BypassMixAirCalculate")
        End Try
    End Sub

    ''' <summary>
    ''' tblVariableDHP with the columns the engines read that the typed table lacks.
    ''' </summary>
    Private Shared Function NewWorkingTable() As TydsVariableDHP.tblVariableDHPDataTable
        Dim table = New TydsVariableDHP().tblVariableDHP
        For Each name In {"PAT", "FS", "HeatPipeType", "RefrigType", "ProductLine", "ModelStyleID", "SpanPreCoolReheat",
                          "Offset", "StackingSections", "HRMOA", "Arrangement", "TransRo"}
            table.Columns.Add(name, GetType(Double))
        Next
        table.Columns.Add("HPTMC", GetType(Boolean))
        Return table
    End Function

    ''' <summary>
    ''' A working row holding the coil, side mapping and cost settings of the current inputs and
    ''' the hours and flows of the bin.
    ''' </summary>
    Private Function NewWorkingRow(ByVal table As DataTable, ByVal bin As DataRow) As DataRow
        Dim row = table.NewRow()
        row("PAT") = BinCalculatePAT(_defaults.Elevation, "Standard")
        row("FS") = EnhancementFactor
        row("PrecoolHotSide") = _precoolHotSide
        row("ModelStyleID") = Inputs.ModelStyleID
        row("ModelID") = Inputs.ModelStyleID
        row("SpanPreCoolReheat") = Inputs.SpanPreCoolReheat
        row("TransRo") = 0
        With _defaults
            row("HeatPipeType") = .HeatPipeType
            row("RefrigType") = .Refrigtype
            row("RefrigerantID") = .Refrigtype
            row("ProductLine") = .ProductLine
            row("Offset") = .Offset
            row("StackingSections") = .StackingSections
            row("HRMOA") = .HRMOA
            row("Arrangement") = .Arrangement
            row("HPTMC") = .HPTMC
            row("FHp") = .FHP
            row("FLp") = .FLP
            row("FHr") = .FHR
            row("FLr") = .FLR
            row("ODp") = .ODP
            row("ODr") = .ODR
            row("FTp") = .FTP
            row("FTr") = .FTR
            row("Densityp") = .Densityp
            row("Densityr") = .Densityr
            row("Rowsp") = .Rowsp
            row("Rowsr") = .Rowsr
            row("Elevation") = .Elevation
            row("optAirStandard") = .OptionalAirStandard
            row("eer") = .EER
            row("costele") = .Costele
            row("costgas") = .Costgas
            row("costbtuh") = .CostBTUH
            row("costActon") = .CostACTon
            row("ert") = .ERT
            row("burnereff") = .BurnerEff
            row("motoreff") = .MotorEff
            row("faneff") = .FanEff
            row("hpinstallasretrofit") = .HPinstalledasRetroFit
        End With
        row("Runtime") = bin("RunTime")
        row("CFMo") = bin("CFMo")
        row("CFMr") = bin("CFMr")
        row("DBo") = bin("DBo")
        row("WBo") = bin("WBo")
        row("DBr") = bin("DBr")
        row("WBr") = bin("WBr")
        Return row
    End Function

    ''' <summary>
    ''' Copies one air state of the bin into the inlet columns of a side (p or r).
    ''' </summary>
    Private Shared Sub SetInlet(ByVal bin As DataRow, ByVal from As String, ByVal row As DataRow, ByVal side As String)
        For Each quantity In {"DB", "WB", "RH", "W", "H", "V", "Cp"}
            row(quantity & side & "i") = bin(quantity & from)
        Next
        row("SCFM" & side) = bin("M" & from) / 0.075
    End Sub

    ''' <summary>
    ''' Runs Efficiency.Design on a DHP row: the mixed air enters the precool side, and the air
    ''' leaving the cooling coil at leavingDB, saturated, enters the reheat side.
    ''' </summary>
    Private Function DesignDHP(ByVal table As DataTable, ByVal bin As DataRow, ByVal leavingDB As Double) As DataRow
        Dim row = NewWorkingRow(table, bin)
        SetInlet(bin, "l", row, "p")
        Dim rh, w, v, h, m, tdp, cp As Double
        Recovery().AirDAtaCalculate(leavingDB, leavingDB, rh, w, v, h, m, tdp, cp, 0)
        row("DBri") = leavingDB
        row("WBri") = leavingDB
        row("RHri") = rh
        row("Wri") = w
        row("Hri") = h
        row("Vri") = v
        row("Cpri") = cp
        row("SCFMm") = row("SCFMp")
        row("SCFMr") = row("SCFMp")
        row("CFMs") = bin("CFMl")
        row("CFMe") = bin("CFMl")
        row("DBsi") = row("DBpi")
        row("WBsi") = row("WBpi")
        row("DBei") = leavingDB
        row("WBei") = leavingDB
        table.Rows.Add(row)
        Call New Efficiency().Design(row, _defaults.PF, 100)
        Return row
    End Function

    ''' <summary>
    ''' The DHP air of each bin: the mixed air is entered or, where mixedaircalc says otherwise,
    ''' mixed from the outdoor and return air.
    ''' </summary>
    Private Function DHPBins(ByRef clsDiag As Diag) As DataTable
        GetHPParameter(True)
        Dim air = getHRHPAirData()
        If _dhpinputs.mixedaircalc <> "Enter Mixed Air" Then
            For Each bin As DataRow In air.Rows
                BypassMixAirCalculate(bin, bin("CFMo"), bin("CFMr"), clsDiag)
            Next
        End If
        Return air
    End Function

    ''' <summary>
    ''' The DHP with its cooling coil leaving at dhpinputs.Capacity degrees, over each bin.
    ''' </summary>
    Public Function DHPBinCalculate(ByRef TotalSavingY As Double, ByRef SNCE As Double, ByRef SNHE As Double, ByRef RER As Single, ByRef clsDiag As Diag, Optional ByVal Bin As Boolean = False) As DataTable Implements ibinCalc.DHPBinCalculate
        Dim table = NewWorkingTable()
        Dim MSPy, MSRy As Double
        TotalSavingY = 0 : SNCE = 0 : SNHE = 0
        Try
            For Each air As DataRow In DHPBins(clsDiag).Rows
                Dim row = DesignDHP(table, air, _dhpinputs.Capacity)
                HRHPbinEconomic_Cal(row, TotalSavingY, SNCE, SNHE, MSPy, MSRy, Bin, clsDiag)
                RER = RecoveryEfficiencyRatio(row)
            Next
        Catch ex As Exception
            clsDiag = Failure(ex, "DHPBinCalculate")
        End Try
        Return table
    End Function

    ''' <summary>
    ''' The DHP whose cooling coil carries FixedBTU: the coil leaving temperature is halved in on
    ''' between 35 °F and the mixed air's dew point until the coil load Qcc meets FixedBTU.
    ''' </summary>
    Public Function DHPFixedCalculate(ByVal FixedBTU As Double, ByRef TotalSavingY As Double, ByRef SNCE As Double, ByRef SNHE As Double, ByRef clsDiag As Diag) As DataTable Implements ibinCalc.DHPFixedCalculate
        Dim table = NewWorkingTable()
        Dim MSPy, MSRy As Double
        TotalSavingY = 0 : SNCE = 0 : SNHE = 0
        Try
            For Each air As DataRow In DHPBins(clsDiag).Rows
                Dim low As Double = 35, high As Double = air("TDPl"), row As DataRow = Nothing
                For iteration = 1 To 40
                    If row IsNot Nothing Then table.Rows.Remove(row)
                    row = DesignDHP(table, air, (low + high) / 2)
                    If row("Qcc") > FixedBTU Then low = row("DBri") Else high = row("DBri")
                Next
                HRHPbinEconomic_Cal(row, TotalSavingY, SNCE, SNHE, MSPy, MSRy, True, clsDiag)
            Next
        Catch ex As Exception
            clsDiag = Failure(ex, "DHPFixedCalculate")
        End Try
        Return table
    End Function

    ''' <summary>
    ''' The HRM over each bin, the hot stream on the precool side.
    ''' </summary>
    Public Function HRHPBinCalculate(ByRef TotalSavingY As Double, ByRef SNCE As Double, ByRef SNHE As Double, ByRef MSPyOneRunTime As Double, ByRef MSRyOneRunTime As Double, ByRef ReR As Single, ByRef clsDiag As Diag, Optional ByVal Bin As Boolean = False) As DataTable Implements ibinCalc.HRHPBinCalculate
        Dim table = NewWorkingTable()
        TotalSavingY = 0 : SNCE = 0 : SNHE = 0 : MSPyOneRunTime = 0 : MSRyOneRunTime = 0
        Try
            For Each air As DataRow In getHRHPAirData().Rows
                GetHPParameter(air("DBo") >= air("DBr"))
                Dim row = NewWorkingRow(table, air)
                SetInlet(air, If(_precoolHotSide, "o", "r"), row, "p")
                SetInlet(air, If(_precoolHotSide, "r", "o"), row, "r")
                row("TDPp") = air(If(_precoolHotSide, "TDPo", "TDPr"))
                row("SCFMm") = row("SCFMp")
                row("CFMs") = air("CFMo")
                row("CFMe") = air("CFMr")
                row("DBsi") = air("DBo")
                row("WBsi") = air("WBo")
                row("DBei") = air("DBr")
                row("WBei") = air("Wbr")
                Dim fun As New AirDataFunction(row("PAT"), row("FS"))
                row("SFPMp") = fun.funSFPM(row("SCFMp"), row("FHp"), row("FLp"))
                row("SFPMr") = fun.funSFPM(row("SCFMr"), row("FHr"), row("FLr"))
                table.Rows.Add(row)
                With _defaults
                    Recovery().HRMCalculate(row, .ODP, .ODR, .FTP, .FTR, .Densityp, .Densityr, .Rowsp, .Rowsr, .PF, .Spray, .SprayRH)
                End With
                HRHPbinEconomic_Cal(row, TotalSavingY, SNCE, SNHE, MSPyOneRunTime, MSRyOneRunTime, Bin, clsDiag)
                ReR = RecoveryEfficiencyRatio(row)
            Next
        Catch ex As Exception
            clsDiag = Failure(ex, "HRHPBinCalculate")
        End Try
        Return table
    End Function

    ''' <summary>
    ''' Fan power in kW that the coil's pressure drops (inches of water) cost both air streams.
    ''' </summary>
    Private Shared Function FanKW(ByVal row As DataRow) As Double
        Return (row("SCFMp") * row("dPp") + row("SCFMr") * row("dPr")) / 6356 * 0.7457 / (row("faneff") * row("motoreff"))
    End Function

    ''' <summary>
    ''' Recovery efficiency ratio: the heat recovered on the precool side, Btu/h, per watt of fan
    ''' power.
    ''' </summary>
    Private Shared Function RecoveryEfficiencyRatio(ByVal row As DataRow) As Single
        Dim watts = FanKW(row) * 1000
        If watts = 0 Then Return 0
        Return Math.Abs(row("Qp")) / watts
    End Function

    ''' <summary>
    ''' Yearly economics of one bin. A load on the supply air counts: the precool load Qp saves
    ''' cooling, bought through the EER at the electric cost, and the reheat load Qr saves heating,
    ''' bought through the burner at the cost of the fuel ert names. The fan pays for the pressure
    ''' drops. Energies are the loads times the hours; SNCE is the net cooling electricity saved in
    ''' kWh, SNHE the heating energy saved in Btu; the totals add up over the bins.
    ''' </summary>
    Public Sub HRHPbinEconomic_Cal(ByRef row As DataRow, ByRef TotalSavingY As Double, ByRef SNCE As Double, ByRef SNHE As Double, ByRef MSPy As Double, ByRef MSRy As Double, ByVal Bin As Boolean, ByRef clsDiag As Diag) Implements ibinCalc.HRHPbinEconomic_Cal
        Try
            Dim hours As Double = row("Runtime")
            Dim supplyOnP = row("HeatPipeType") = 1 OrElse row("PrecoolHotSide")
            Dim supplyOnR = row("HeatPipeType") = 1 OrElse Not row("PrecoolHotSide")
            Dim precool As Double = If(supplyOnP, row("Qp"), 0)
            Dim reheat As Double = If(supplyOnR, row("Qr"), 0)
            Dim costPerBtu As Double = If(row("ert") = "Electric", row("costele") / 3412.14, row("costgas") / 100000)
            Dim fanPower = FanKW(row)
            row("ESP") = precool * hours
            row("ESR") = reheat * hours
            row("MSPH") = precool / (row("eer") * 1000) * row("costele")
            row("MSPy") = row("MSPH") * hours
            row("MSRH") = reheat / row("burnereff") * costPerBtu
            row("MSRy") = row("MSRH") * hours
            row("CostFanH") = fanPower * row("costele")
            row("CostFany") = row("CostFanH") * hours
            row("TotalSavingY") = row("MSPy") + row("MSRy") - row("CostFany")
            row("SNCE") = (precool / (row("eer") * 1000) - fanPower) * hours
            row("SNHE") = row("ESR") / row("burnereff")
            TotalSavingY += row("TotalSavingY")
            SNCE += row("SNCE")
            SNHE += row("SNHE")
            MSPy += row("MSPy")
            MSRy += row("MSRy")
        Catch ex As Exception
            clsDiag = Failure(ex, "HRHPbinEconomic_Cal")
        End Try
    End Sub

    Public Function CalculateDHP() As clsDHPResults Implements ibinCalc.CalculateDHP
        Dim diag As New Diag
        Dim total, snce, snhe As Double, rer As Single
        Dim table = If(_dhpinputs.CCOutput = "Temperature",
                       DHPBinCalculate(total, snce, snhe, rer, diag),
                       DHPFixedCalculate(_dhpinputs.Capacity, total, snce, snhe, diag))
        Return Selection(New clsDHPResults, table, total, diag, New ModHRCDrawing(_dhpinputs),
                         Function(results) New Pricing(_dhpinputs, CType(results, clsDHPResults)).CalculateDHPPricing(), "CalculateDHP")
    End Function

    Public Function CalculateHRM() As clsHRMResults Implements ibinCalc.CalculateHRM
        Dim diag As New Diag
        Dim total, snce, snhe, mspy, msry As Double, rer As Single
        Dim table = HRHPBinCalculate(total, snce, snhe, mspy, msry, rer, diag)
        Return Selection(New clsHRMResults, table, total, diag, New ModHRCDrawing(_hrminputs),
                         Function(results) New Pricing(_hrminputs, CType(results, clsHRMResults)).CalculateHRMPricing(), "CalculateHRM")
    End Function

    ''' <summary>
    ''' The rest of a selection after its thermal calculation and economics: the working row copied
    ''' into the results, then the drawing's dimensions, weight and order code, then the price.
    ''' Errors go into the results' diagnostics.
    ''' </summary>
    Private Shared Function Selection(ByVal results As Object, ByVal table As DataTable, ByVal total As Double, ByVal diag As Diag,
                                      ByVal drawing As ModHRCDrawing, ByVal price As Func(Of Object, Object), ByVal method As String) As Object
        If diag.Errors <> "" Then
            results._debug.Add(diag)
            Return results
        End If
        Try
            CopyResults(table(0), results)
            results.TotalYearlySavings = total
            drawing.ProcessDrawing(results, results._debug)
            Return price(results)
        Catch ex As Exception
            results._debug.Add(Failure(ex, method))
            Return results
        End Try
    End Function

    ''' <summary>
    ''' Copies each column of the working row into the results property of the same name.
    ''' </summary>
    Private Shared Sub CopyResults(ByVal row As DataRow, ByVal results As Object)
        For Each prop In results.GetType().GetProperties()
            If prop.CanWrite AndAlso row.Table.Columns.Contains(prop.Name) AndAlso Not row.IsNull(prop.Name) Then
                prop.SetValue(results, Convert.ChangeType(row(prop.Name), prop.PropertyType), Nothing)
            End If
        Next
    End Sub

    Private Shared Function Failure(ByVal ex As Exception, ByVal method As String) As Diag
        Return New Diag With {.Errors = ex.Message, .Page = "binCalc", .Method = method}
    End Function

End Class
