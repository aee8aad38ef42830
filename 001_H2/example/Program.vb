' A caller of the H2 library: sizes a plate heat exchanger with CrossH2, or prices a model with Get_Price.
Imports System
Imports System.Globalization

Module Program
    ''' <summary>
    ''' Invariant culture makes a dot the decimal separator on any machine locale, so "0.005" reads
    ''' the same everywhere. Double.Parse throws on text that is not a number.
    ''' </summary>
    Function Parse(ByVal text As String) As Double
        Return Double.Parse(text, CultureInfo.InvariantCulture)
    End Function

    Function Main(ByVal args As String()) As Integer
        Dim calculator As New H2.HeatExchangerCalculator()
        If args.Length >= 16 AndAlso args(0).ToLower() = "crossh2" Then
            Dim vin(19) As Double, vout(45) As Double
            ' Maps argument positions to VIN slots in usage order: args(3) mExh goes to vin(1),
            ' args(13) bypass to vin(11), and args(14) pTot to vin(13). VIN slots 0 and 12 are
            ' never filled and stay zero.
            Dim slots() As Integer = {1, 2, 3, 4, 5, 6, 7, 8, 9, 10, 11, 13, 14, 15}
            For i = 0 To slots.Length - 1
                vin(slots(i)) = Parse(args(i + 3))
            Next
            ' Size and gap are passed apart from VIN, as args(1) and args(2). CrossH2 writes its
            ' status into vout(0) and its results into the other VOUT slots.
            calculator.CrossH2(vin, Parse(args(1)), Parse(args(2)), vout)
            Console.WriteLine("status VOUT(0)          {0}", vout(0))
            Console.WriteLine("exhaust out °C, kg/kg   {0:F2}  {1:F5}", vout(23), vout(24))
            Console.WriteLine("supply out °C, kg/kg    {0:F2}  {1:F5}", vout(27), vout(28))
            Console.WriteLine("efficiency exh/sup      {0:F3}  {1:F3}", vout(32), vout(33))
            Console.WriteLine("dry efficiency exh/sup  {0:F3}  {1:F3}", vout(41), vout(42))
            Console.WriteLine("pressure out exh/sup Pa {0:F1}  {1:F1}", vout(22), vout(26))
            Console.WriteLine("heat W                  {0:F0}", vout(29))
            Console.WriteLine("condensate kg/h         {0:F5}", vout(31))
            Console.WriteLine("face velocity exh/sup   {0:F2}  {1:F2}", vout(37), vout(38))
            Console.WriteLine("energy class            {0}", vout(45))
            ' The process exit code is 0 only when the VOUT(0) status is zero. Any other status,
            ' including the warning-style codes, gives 1.
            Return If(vout(0) = 0, 0, 1)
        ElseIf args.Length >= 11 AndAlso args(0).ToLower() = "price" Then
            Dim pricein(14) As Double, priceout(29) As Double
            ' Arguments after the model go to pricein in usage order: packaging to 1, surcharge to
            ' 2, totalWidth to 4, and so on up to discount in 14. Slots 3, 7, 8 and 9 stay zero.
            Dim slots() As Integer = {1, 2, 4, 5, 6, 10, 11, 12, 13, 14}
            For i = 0 To slots.Length - 1
                pricein(slots(i)) = Parse(args(i + 2))
            Next
            ' The model name goes in as text, as args(1), and is not part of pricein.
            calculator.Get_Price(pricein, priceout, args(1))
            Console.WriteLine("price                   {0}", priceout(21))
            Console.WriteLine("bypass price            {0}", priceout(22))
            Console.WriteLine("customer price          {0}", priceout(24))
            Console.WriteLine("customer bypass price   {0}", priceout(25))
            Console.WriteLine("width modules           {0}", priceout(28))
            Console.WriteLine("weight kg               {0}", priceout(29))
            Return 0
        End If
        ' This is reached when the verb is unknown or there are too few arguments. Exit code 2
        ' marks a usage error.
        Console.WriteLine("usage: crossh2 Size gap mExh pExh tExh xExh mSup pSup tSup xSup width passes bypass pTot dpFlag fouling")
        Console.WriteLine("       price MODEL packaging surcharge totalWidth plateWidth bypass elements paint leakage closed discount")
        Return 2
    End Function
End Module
