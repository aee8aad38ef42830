Option Strict Off
Option Explicit On

Imports System
Imports System.Collections.Generic

''' <summary>
''' Output contract returned by CalculateDHP and bound by name through IDispatch; numeric results
''' are Double or Single, and prices are Decimal.
''' </summary>
<Global.System.Runtime.InteropServices.InterfaceType(Global.System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface iclsDHPResults
    ''' <summary>
    ''' COM clients cannot consume a generic List; the String array in debugCom is the member of
    ''' this pair they can read.
    ''' </summary>
    Property _debug() As List(Of Diag)
    Property debugCom() As String()
    Property DBpi() As Double
    Property WBpi() As Double
    Property DBpo() As Double
    Property WBpo() As Double
    Property RHpo() As Double
    Property DBri() As Double
    Property WBri() As Double
    Property DBro() As Double
    Property WBro() As Double
    Property RHro() As Double
    Property Wp() As Double
    Property WCc() As Double
    Property dTp() As Double
    Property dTr() As Double
    Property TransRp() As Double
    Property TransRr() As Double
    Property Qr() As Double
    Property Qcc() As Double
    Property dPp() As Double
    Property dPr() As Double
    Property dTCc() As Double
    Property ESP() As Double
    Property ESR() As Double
    Property MSPH() As Double
    Property MSPy() As Double
    Property MSRH() As Double
    Property MSRy() As Double
    Property CostFanH() As Double
    Property CostFany() As Double
    Property SNCE() As Double
    Property SNHE() As Double
    Property Wpi() As Double
    Property Hpi() As Double
    Property Vpi() As Double
    Property Wpo() As Double
    Property Hpo() As Double
    Property Vpo() As Double
    Property SCFMm() As Double
    Property Wri() As Double
    Property Hri() As Double
    Property Vri() As Double
    Property Wro() As Double
    Property Hro() As Double
    Property Vro() As Double
    Property SFp() As Double
    Property SFr() As Double
    Property TotalYearlySavings() As Double
    Property ROI() As Double
    ''' <summary>
    ''' Weight is Integer while TotalWeight further down is Decimal, so the two are not
    ''' interchangeable without a conversion.
    ''' </summary>
    Property Weight() As Integer
    Property OrderCode() As String
	''' <summary>
	''' This array and PossStackingSections marshal to COM as SAFEARRAYs, and as reference types
	''' they may be Nothing, so check before indexing.
	''' </summary>
	Property SheetMetalOptions() As Integer()
    Property SheetMetal() As Integer
    Property SheetMetalText() As String
    Property TotalLength() As Single
    Property TotalHeight() As Single
    Property TotalWidth() As Single
    Property CoilWidth() As Single
	''' <summary>
	''' Section face heights, flanges and widths are Single, so they hold about seven significant
	''' digits.
	''' </summary>
	Property LowerSectionFaceHeight() As Single
	Property MiddleSectionFaceHeight() As Single
	Property UpperSectionFaceHeight() As Single
	Property BaseDepth() As Single
	Property InsideBaseFlange() As Single
    Property InsideBaseFlangeZ() As Single
    Property OuterBaseFlange() As Single
    Property ControlPanelWidth() As Single
    Property ControlPanelClearance() As Single
    Property EndFlange() As Single
    Property FlangeSize() As Single
    Property MinMaxAB() As Single
    Property MaxB() As Single
    Property PossStackingSections() As Integer()
    Property MaxinRushAmps() As Single
    Property MaxHoldingAmps() As Single
    Property Valves() As Single
    ''' <summary>
    ''' Prices use Decimal, which keeps base-ten amounts exact instead of accruing the binary
    ''' rounding that Double or Single would.
    ''' </summary>
    Property TotalPrice() As Decimal
    Property TotalListPrice() As Decimal
    Property TotalAdders() As Decimal
    Property CoatingAdder() As Decimal
    Property CoatingCost() As Decimal
    Property ModelPrice() As Decimal
    Property PricePerSqFt() As Decimal
    Property TotalWeight() As Decimal
    ''' <summary>
    ''' SP-prefixed values form their own group after the pricing block; SPStackingSections is a
    ''' single Integer, unlike the PossStackingSections array.
    ''' </summary>
    Property SPStackingSections() As Integer
    Property SPOffset() As Single
    Property SPPipeClearance() As Single
End Interface
