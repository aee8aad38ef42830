' A caller of the PelraRo calculators: creates the calculator as a COM client would, fills DHP or HRM
' inputs from the command line, and prints the selection and its yearly savings.
Imports System.Globalization

Module Program
    ''' <summary>
    ''' Invariant culture keeps a dot as the decimal separator whatever the machine locale.
    ''' </summary>
    Function Number(ByVal text As String) As Double
        Return Double.Parse(text, CultureInfo.InvariantCulture)
    End Function

    Function Main(ByVal args As String()) As Integer
        ' The check needs the verb plus 16 values, and the verb must be exactly "dhp" or "hrm" in
        ' lower case.
        If args.Length < 17 OrElse (args(0) <> "dhp" AndAlso args(0) <> "hrm") Then
            Console.WriteLine("usage: dhp|hrm DBo WBo CFMo DBr WBr CFMr coilLeavingDB rows FPI FH FL style elevation hours pricingCode multiplier")
            Console.WriteLine("  DHP: o outdoor, r return air, mixed by flow; coilLeavingDB the cooling coil's leaving air (°F)")
            Console.WriteLine("  HRM: o supply, r exhaust air; FH and FL each side's coil; coilLeavingDB unused")
            Return 2
        End If
        ' The object is created by ProgId, so every member call on calc is bound late, at run
        ' time. The COM class has to be registered for this to work.
        Dim calc = CreateObject("PelraRo.binCalc")
        Dim results
        ' The bin calculation fills these ByRef outputs. diag receives a failure message if one
        ' occurs.
        Dim total, snce, snhe, mspy, msry As Double, rer As Single, diag As New PelraRo.Diag
        If args(0) = "dhp" Then
            ' InitializeDHP has to come first. It creates the inputs object and puts the
            ' calculator in DHP mode, and inputs then refers to that same object.
            calc.InitializeDHP()
            Dim inputs = calc.dhpinputs
            inputs.DBo = Number(args(1)) : inputs.WBo = Number(args(2)) : inputs.Cfmo = Number(args(3))
            inputs.DBr = Number(args(4)) : inputs.WBr = Number(args(5)) : inputs.Cfmr = Number(args(6))
            ' Any text other than "Enter Mixed Air" makes the calculator mix the outdoor and
            ' return air by mass flow.
            inputs.mixedaircalc = "Mix Outdoor and Return Air"
            ' CalculateDHP treats Capacity as the coil leaving temperature only when CCOutput is
            ' "Temperature". Otherwise it is the coil load that DHPFixedCalculate bisects toward.
            inputs.Capacity = Number(args(7))
            inputs.Rows = CInt(args(8)) : inputs.FPI = CInt(args(9)) : inputs.FH = Number(args(10)) : inputs.FL = Number(args(11))
            inputs.ModelStyleID = CInt(args(12)) : inputs.Elevation = CInt(args(13)) : inputs.Runtime = CInt(args(14))
            inputs.PricingCode = args(15) : inputs.Multiplier = CSng(Number(args(16)))
            results = calc.CalculateDHP()
            ' CalculateDHP returns only the results object. This second pass over the bins
            ' supplies the totals and the RER for printing.
            calc.DHPBinCalculate(total, snce, snhe, rer, diag)
            Console.WriteLine("coil load Qcc Btu/h        {0:F0}", results.Qcc)
        Else
            calc.InitializeHRM()
            Dim inputs = calc.hrminputs
            inputs.DBsi = Number(args(1)) : inputs.WBsi = Number(args(2)) : inputs.CFMs = Number(args(3))
            inputs.DBei = Number(args(4)) : inputs.WBei = Number(args(5)) : inputs.CFMe = Number(args(6))
            ' For an HRM, args(7) is skipped.
            inputs.Rows = CInt(args(8)) : inputs.FPI = CInt(args(9))
            ' Both sides take the same coil face height and length from the command line.
            inputs.FHSupply = Number(args(10)) : inputs.FHExhaust = Number(args(10))
            inputs.FLSupply = Number(args(11)) : inputs.FLExhaust = Number(args(11))
            inputs.ModelStyleID = CInt(args(12)) : inputs.Elevation = CInt(args(13)) : inputs.Runtime = CInt(args(14))
            inputs.PricingCode = args(15) : inputs.Multiplier = CSng(Number(args(16)))
            results = calc.CalculateHRM()
            ' For each bin, HRHPBinCalculate puts the hotter stream on the precool side.
            calc.HRHPBinCalculate(total, snce, snhe, mspy, msry, rer, diag)
        End If
        ' _debug collects a Diag for each failure raised during the selection, drawing or pricing.
        For Each d In results._debug
            Console.WriteLine("diagnostic                 {0}", d.Errors)
        Next
        Console.WriteLine("precool in/out DB WB °F    {0:F1} {1:F1} -> {2:F1} {3:F1}", results.DBpi, results.WBpi, results.DBpo, results.WBpo)
        Console.WriteLine("reheat in/out DB WB °F     {0:F1} {1:F1} -> {2:F1} {3:F1}", results.DBri, results.WBri, results.DBro, results.WBro)
        Console.WriteLine("reheat load Qr Btu/h       {0:F0}", results.Qr)
        Console.WriteLine("pressure drop p/r in. w.g. {0:F3} {1:F3}", results.dPp, results.dPr)
        Console.WriteLine("total length/height/width  {0} {1} {2}", results.TotalLength, results.TotalHeight, results.TotalWidth)
        Console.WriteLine("weight lb                  {0}", results.Weight)
        Console.WriteLine("order code                 {0}", results.OrderCode)
        Console.WriteLine("price                      {0:F2}", results.TotalPrice)
        Console.WriteLine("yearly savings $           {0:F2}", results.TotalYearlySavings)
        Console.WriteLine("bins: savings, SNCE kWh, SNHE Btu, RER  {0:F2} {1:F0} {2:F0} {3:F1}", total, snce, snhe, rer)
        If diag.Errors <> "" Then Console.WriteLine("bin diagnostic             {0}", diag.Errors)
        ' The exit code is 0 only when neither the selection nor the separate bin run reported an
        ' error.
        Return If(results._debug.Count = 0 AndAlso diag.Errors = "", 0, 1)
    End Function
End Module
