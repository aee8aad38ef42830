Option Strict Off
Option Explicit On
Imports System.Collections.Generic

''' <summary>
''' Output contract returned by CalculateHRM and bound by name through IDispatch. It adds damper,
''' section-length and SP-prefixed values to the fields it shares with the DHP results.
''' </summary>
<Global.System.Runtime.InteropServices.InterfaceType(Global.System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface iclsHRMResults

    ''' <summary>
    ''' COM clients cannot consume the generic List; the String array in debugCom is the member of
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
    Property dTp() As Double
    Property dTr() As Double
    Property TransRp() As Double
    Property TransRr() As Double
    ''' <summary>
    ''' TransRo has no counterpart in the DHP results, so code that shares logic between the two
    ''' result types must handle it separately.
    ''' </summary>
    Property TransRo() As Double
    Property Qr() As Double
    Property dPp() As Double
    Property dPr() As Double
    Property ESP() As Double
    Property ESR() As Double
    Property MSPH() As Double
    Property MSPy() As Double
    Property MSRH() As Double
    Property MSRy() As Double
    Property CostFanH() As Double
    Property CostFany() As Double
    Property TotalYearlySavings() As Double
    Property SNCE() As Double
    Property SNHE() As Double
    Property Wpi() As Double
    Property Hpi() As Double
    Property Vpi() As Double
    Property Wpo() As Double
    Property Hpo() As Double
    Property Vpo() As Double
    Property Wri() As Double
    Property Hri() As Double
    Property Vri() As Double
    Property Wro() As Double
    Property Hro() As Double
    Property Vro() As Double
    Property SFp() As Double
    Property SFr() As Double
    Property ROI() As Double
    ''' <summary>
    ''' HRMOA, HRMOUpperFH and HRMOLowerFH appear only in this contract; HRMOA is Integer and the
    ''' two heights are Single.
    ''' </summary>
    Property HRMOA() As Integer
    Property Weight() As Integer
    Property OrderCode() As String
    ''' <summary>
    ''' Both arrays, SheetMetalOptions and PossStackingSections, marshal to COM as SAFEARRAYs and
    ''' may be Nothing, so check before indexing.
    ''' </summary>
    Property SheetMetalOptions() As Integer()
    Property SheetMetal() As Integer
    Property SheetMetalText() As String
    ''' <summary>
    ''' Damper, flange and section sizes are Single, keeping about seven significant digits. The
    ''' Left, Middle and Right face lengths pair with the Lower, Middle and Upper face heights.
    ''' </summary>
    Property DamperWidth() As Single
    Property TotalLength() As Single
    Property TotalHeight() As Single
    Property TotalWidth() As Single
    Property EndFlange() As Single
    Property TopBottFlange() As Single
    Property DamperFlange() As Single
    Property GapFlange() As Single
    Property NoGapFlange() As Single
    Property LowerSectionFaceHeight() As Single
    Property MiddleSectionFaceHeight() As Single
    Property UpperSectionFaceHeight() As Single
    Property LeftSectionFaceLength() As Single
    Property MiddleSectionFaceLength() As Single
    Property RightSectionFaceLength() As Single
    Property LargeFlangeHeight() As Single
    Property SmallFlangeHeight() As Single
    Property PossStackingSections() As Integer()
    Property HRMOUpperFH() As Single
    Property HRMOLowerFH() As Single
    ''' <summary>
    ''' Pricing totals are Decimal so that base-ten amounts stay exact. Weight above is Integer, so
    ''' combining it with TotalWeight needs a conversion.
    ''' </summary>
    Property TotalPrice() As Decimal
    Property TotalListPrice() As Decimal
    Property TotalAdders() As Decimal
    Property CoatingAdder() As Decimal
    Property CoatingCost() As Decimal
    Property ModelPrice() As Decimal
    Property PricePerSqFt() As Decimal
    Property TotalWeight() As Decimal
    Property SPOffset() As Single

    ''' <summary>
    ''' In the SP group, sizes are Single, weights and counts are Integer, and tags, coatings and
    ''' labels are Strings. Supply and exhaust values come in matched pairs of the same type.
    ''' </summary>
    Property SPTempOC1418() As Integer
    Property SPSideFlange() As Single
    Property SPLiquidHeader() As Single
    Property SPVaporHeader() As Single
    Property SPBottomFlange() As Single
    Property SPTopFlange() As Single
    Property SPLiquidHeaderStub() As Single
    Property SPVaporHeaderStub() As Single
    Property SPFaceLength() As Single
    Property SPSupplyTag() As String
    Property SPExhaustTag() As String
    Property SPSupplyWeight() As Integer
    Property SPExhaustWeight() As Integer
    Property SPHeadersQty() As Integer
    Property SPOffsetSupplier() As String
    Property SPSupplyCoating() As String
    Property SPExhaustCoating() As String
    Property SPSupplyModuleWeight() As Integer
    Property SPExhaustModuleWeight() As Integer
    Property SPDrawAirflowSupply() As String
    Property SPDrawAirflowExhaust() As String
    Property SPDrawCoilLabelEntering() As String
    Property SPDrawCoilLabelLeaving() As String
    Property SPSupplyCasingLength() As Single
    Property SPExhaustCasingLength() As Single
    Property SPCasingHeight() As Single
    Property SPCasingDepth() As Single
    Property SPModuleHeight() As Single
    ''' <summary>
    ''' SPPipeLength is an Integer while every other SP length is Single, so it can only carry whole
    ''' units.
    ''' </summary>
    Property SPPipeLength() As Integer

End Interface
