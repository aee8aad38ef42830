''' <summary>
''' Carries the figures of one dehumidifying heat-recovery unit selection across a COM boundary: air
''' states for two streams, transfer and pressure values, savings and payback, cabinet dimensions,
''' electrical ratings and prices. It performs no calculation. Every member is an auto-property that
''' holds whatever a caller assigns, so values can be set in any order and read back unchanged. The
''' Guid attribute fixes the COM class identity. ClassInterfaceType.None exposes only iclsDHPResults
''' to COM clients, so a new property is visible there only if it is also declared on that interface
''' and linked with Implements.
''' </summary>
<System.Runtime.InteropServices.Guid("D7AFBD50-2C36-4CFD-A711-9E6DDD3BC249")>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)>
Public Class clsDHPResults
    Implements iclsDHPResults

    ''' <summary>
    ''' Starts as an empty list when the object is built, so callers can add Diag entries without a
    ''' null check. Assigning Nothing through the setter removes that guarantee.
    ''' </summary>
    Public Property _debug As New List(Of Diag) Implements iclsDHPResults._debug

    ''' <summary>
    ''' A plain string array, unlike _debug, and it stays Nothing until something assigns it.
    ''' </summary>
    Public Property debugCom() As String() Implements iclsDHPResults.debugCom
    ''' <summary>
    ''' The pi and po pairs describe the process stream's inlet and outlet. Only the outlet carries
    ''' an RH value, and the ri and ro group below repeats the same layout for the other stream.
    ''' </summary>
    Public Property DBpi() As Double Implements iclsDHPResults.DBpi
    Public Property WBpi() As Double Implements iclsDHPResults.WBpi
    Public Property DBpo() As Double Implements iclsDHPResults.DBpo 'pi: Process in
    Public Property WBpo() As Double Implements iclsDHPResults.WBpo 'po: Process Out
    Public Property RHpo() As Double Implements iclsDHPResults.RHpo 'RH: Relative Humidity
    Public Property DBri() As Double Implements iclsDHPResults.DBri
    Public Property WBri() As Double Implements iclsDHPResults.WBri
    Public Property DBro() As Double Implements iclsDHPResults.DBro
    Public Property WBro() As Double Implements iclsDHPResults.WBro
    Public Property RHro() As Double Implements iclsDHPResults.RHro

    'Inputs
    Public Property Wp() As Double Implements iclsDHPResults.Wp 'p: process
    ''' <summary>
    ''' These are labelled inputs, yet they are as writable as the results. Nothing here keeps them
    ''' from being overwritten after a calculation.
    ''' </summary>
    Public Property WCc() As Double Implements iclsDHPResults.WCc
    Public Property dTp() As Double Implements iclsDHPResults.dTp
    Public Property dTr() As Double Implements iclsDHPResults.dTr
    Public Property TransRp() As Double Implements iclsDHPResults.TransRp
    Public Property TransRr() As Double Implements iclsDHPResults.TransRr

    'other
    Public Property Qr() As Double Implements iclsDHPResults.Qr 'Q: heat(energy) transfer
    Public Property Qcc() As Double Implements iclsDHPResults.Qcc
    Public Property dPp() As Double Implements iclsDHPResults.dPp 'P(p): pressure drop
    Public Property dPr() As Double Implements iclsDHPResults.dPr
    Public Property dTCc() As Double Implements iclsDHPResults.dTCc
    Public Property ESP() As Double Implements iclsDHPResults.ESP
    Public Property ESR() As Double Implements iclsDHPResults.ESR
    ''' <summary>
    ''' H and y values come in pairs, as do CostFanH and CostFany below. The two members of each
    ''' pair are stored separately, and this class never keeps them consistent with each other.
    ''' </summary>
    Public Property MSPH() As Double Implements iclsDHPResults.MSPH
    Public Property MSPy() As Double Implements iclsDHPResults.MSPy
    Public Property MSRH() As Double Implements iclsDHPResults.MSRH
    Public Property MSRy() As Double Implements iclsDHPResults.MSRy
    Public Property CostFanH() As Double Implements iclsDHPResults.CostFanH
    Public Property CostFany() As Double Implements iclsDHPResults.CostFany
    Public Property SNCE() As Double Implements iclsDHPResults.SNCE
    Public Property SNHE() As Double Implements iclsDHPResults.SNHE

    'Results
    Public Property Wpi() As Double Implements iclsDHPResults.Wpi
    ''' <summary>
    ''' Each stream state has a W, H and V value for inlet and outlet. They are stored next to the
    ''' DB and WB readings, and the class does not recompute them when a reading changes.
    ''' </summary>
    Public Property Hpi() As Double Implements iclsDHPResults.Hpi
    Public Property Vpi() As Double Implements iclsDHPResults.Vpi
    Public Property Wpo() As Double Implements iclsDHPResults.Wpo
    Public Property Hpo() As Double Implements iclsDHPResults.Hpo
    Public Property Vpo() As Double Implements iclsDHPResults.Vpo

    Public Property SCFMm() As Double Implements iclsDHPResults.SCFMm

    Public Property Wri() As Double Implements iclsDHPResults.Wri
    Public Property Hri() As Double Implements iclsDHPResults.Hri
    Public Property Vri() As Double Implements iclsDHPResults.Vri
    Public Property Wro() As Double Implements iclsDHPResults.Wro
    Public Property Hro() As Double Implements iclsDHPResults.Hro
    Public Property Vro() As Double Implements iclsDHPResults.Vro

    Public Property SFp() As Double Implements iclsDHPResults.SFp
    Public Property SFr() As Double Implements iclsDHPResults.SFr

    ''' <summary>
    ''' ROI is stored, not derived from TotalYearlySavings or the prices. It reads as 0 until
    ''' something assigns it.
    ''' </summary>
    Public Property TotalYearlySavings() As Double Implements iclsDHPResults.TotalYearlySavings
    Public Property ROI() As Double Implements iclsDHPResults.ROI

    Public Property Weight() As Integer Implements iclsDHPResults.Weight
    Public Property OrderCode() As String Implements iclsDHPResults.OrderCode
    ''' <summary>
    ''' The options array is Nothing until assigned. SheetMetal starts at 0, and SheetMetalText
    ''' starts as an empty string rather than Nothing, so it can be read or concatenated before any
    ''' selection is made.
    ''' </summary>
    Public Property SheetMetalOptions() As Integer() Implements iclsDHPResults.SheetMetalOptions
    Public Property SheetMetal() As Integer = 0 Implements iclsDHPResults.SheetMetal
    Public Property SheetMetalText() As String = "" Implements iclsDHPResults.SheetMetalText
    Public Property TotalLength() As Single Implements iclsDHPResults.TotalLength
    Public Property TotalHeight() As Single Implements iclsDHPResults.TotalHeight
    Public Property TotalWidth() As Single Implements iclsDHPResults.TotalWidth
    Public Property CoilWidth() As Single Implements iclsDHPResults.CoilWidth
    Public Property LowerSectionFaceHeight() As Single Implements iclsDHPResults.LowerSectionFaceHeight
    Public Property MiddleSectionFaceHeight() As Single Implements iclsDHPResults.MiddleSectionFaceHeight
    Public Property UpperSectionFaceHeight() As Single Implements iclsDHPResults.UpperSectionFaceHeight
    ''' <summary>
    ''' These initializers apply once at construction: BaseDepth 0, InsideBaseFlange 2 and
    ''' InsideBaseFlangeZ 0.75. Members without an initializer, such as OuterBaseFlange, start at 0.
    ''' </summary>
    Public Property BaseDepth() As Single = 0 Implements iclsDHPResults.BaseDepth
    Public Property InsideBaseFlange() As Single = 2 Implements iclsDHPResults.InsideBaseFlange
    Public Property InsideBaseFlangeZ() As Single = 0.75 Implements iclsDHPResults.InsideBaseFlangeZ
    Public Property OuterBaseFlange() As Single Implements iclsDHPResults.OuterBaseFlange
    Public Property ControlPanelWidth() As Single Implements iclsDHPResults.ControlPanelWidth
    Public Property ControlPanelClearance() As Single = 1 Implements iclsDHPResults.ControlPanelClearance
    ''' <summary>
    ''' EndFlange defaults to 1.75 while FlangeSize defaults to 0. Neither value is tied to the
    ''' other or to the base flanges.
    ''' </summary>
    Public Property EndFlange() As Single = 1.75 Implements iclsDHPResults.EndFlange
    Public Property FlangeSize() As Single = 0.0 Implements iclsDHPResults.FlangeSize
    Public Property MinMaxAB() As Single Implements iclsDHPResults.MinMaxAB
    Public Property MaxB() As Single Implements iclsDHPResults.MaxB

    ''' <summary>
    ''' Nothing until assigned. SPStackingSections further down is a separate single Integer and is
    ''' not checked against this array.
    ''' </summary>
    Public Property PossStackingSections() As Integer() Implements iclsDHPResults.PossStackingSections

    ''' <summary>
    ''' Current ratings use Single, like the dimensions. Valves is also a Single here, not an
    ''' Integer count.
    ''' </summary>
    Public Property MaxinRushAmps() As Single Implements iclsDHPResults.MaxinRushAmps
    Public Property MaxHoldingAmps() As Single Implements iclsDHPResults.MaxHoldingAmps
    Public Property Valves() As Single Implements iclsDHPResults.Valves
    ''' <summary>
    ''' Money values use Decimal, which avoids the binary rounding that the Single and Double
    ''' members carry. No sum such as ModelPrice plus TotalAdders equalling TotalPrice is enforced
    ''' here.
    ''' </summary>
    Public Property TotalPrice() As Decimal Implements iclsDHPResults.TotalPrice
    Public Property TotalListPrice() As Decimal Implements iclsDHPResults.TotalListPrice
    Public Property TotalAdders() As Decimal Implements iclsDHPResults.TotalAdders
    Public Property CoatingAdder() As Decimal Implements iclsDHPResults.CoatingAdder
    Public Property CoatingCost() As Decimal Implements iclsDHPResults.CoatingCost
    Public Property ModelPrice() As Decimal Implements iclsDHPResults.ModelPrice
    Public Property PricePerSqFt() As Decimal Implements iclsDHPResults.PricePerSqFt
    ''' <summary>
    ''' TotalWeight is a Decimal kept apart from the Integer Weight above, and assigning one never
    ''' updates the other.
    ''' </summary>
    Public Property TotalWeight() As Decimal Implements iclsDHPResults.TotalWeight
    Public Property SPStackingSections() As Integer Implements iclsDHPResults.SPStackingSections
    Public Property SPOffset() As Single Implements iclsDHPResults.SPOffset
    Public Property SPPipeClearance() As Single Implements iclsDHPResults.SPPipeClearance
End Class
