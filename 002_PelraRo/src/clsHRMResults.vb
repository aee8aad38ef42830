Imports System.Collections.Generic
Imports System.Linq

''' <summary>
''' Container class designed to hold all of the properties related to the results of the HRM calculations so they can be exported to other users.
''' </summary>
''' <remarks>Used by HRM, SP, and SS</remarks>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.None)>
<System.Runtime.InteropServices.Guid("34156AB4-A998-416A-AAC4-C99904AE309D")>
Public Class clsHRMResults
    Implements iclsHRMResults

    ''' <summary>
    ''' Fields not assigned in this constructor keep the .NET defaults: 0 for the numeric and
    ''' Decimal properties, and Nothing for the strings and arrays such as OrderCode, debugCom,
    ''' SheetMetalOptions and PossStackingSections. Callers must therefore check those for Nothing
    ''' before use. Because the class sets ClassInterfaceType.None, COM clients see none of these
    ''' members on the class itself and reach them only through iclsHRMResults.
    ''' </summary>
    Public Sub New()
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ''NOTE: Property defaults defined here MUST match those in the modules used to define them.
        ''      These may be changed as they are not used in the code used for command line calculations.
        '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

        'Create the _debug object to be used 
        _debug = New List(Of Diag)

        ' SheetMetal starts at 0 and SheetMetalText at an empty string rather than Nothing, so
        ' string operations on a fresh instance do not meet a null reference.
        Me.SheetMetal = 0                          'Used by HRM
        Me.SheetMetalText = ""                     'Used by HRM

        ' The F suffix makes each literal a Single that matches the property type, so no narrowing
        ' conversion from Double is needed.
        Me.EndFlange = 2.0F                        'Used by both HRM and SP
        Me.TopBottFlange = 1.5F                    'Used by both HRM and SP
        Me.DamperFlange = 1.0F                     'HRM
        Me.GapFlange = 1.0F                        'HRM
        Me.NoGapFlange = 2.0F                      'HRM
        Me.SmallFlangeHeight = 1.0F                'HRM
        ' SPSideFlange gets a default of 2.0, but SPBottomFlange and SPTopFlange do not, so those
        ' two read 0 until a selection sets them.
        Me.SPSideFlange = 2.0F                     'SP
        ' The stub lengths default to 12.0, while SPLiquidHeader and SPVaporHeader are left at 0,
        ' so a reader cannot treat a zero header value as derived from these stubs.
        Me.SPLiquidHeaderStub = 12.0F              'SP
        Me.SPVaporHeaderStub = 12.0F               'SP
        ' The four drawing label strings are the only string defaults in the SP group; the tags,
        ' supplier and coating strings stay Nothing.
        Me.SPDrawAirflowSupply = "Supply Section"  'SP
        Me.SPDrawAirflowExhaust = "Exhaust Section" 'SP
        Me.SPDrawCoilLabelEntering = "Supply"     'SP
        Me.SPDrawCoilLabelLeaving = "Exhaust"        'SP

    End Sub
#Region "DEBUG PARAMETERS"
    ''' <summary>
    ''' The constructor fills this with an empty list, so a new instance can take diagnostics at
    ''' once without a null check. The public setter still lets a caller swap the list or clear it
    ''' to Nothing.
    ''' </summary>
    Public Property _debug As List(Of Diag) Implements iclsHRMResults._debug
    ''' <summary>
    ''' debugCom is never filled by this class, so it stays Nothing until a caller assigns an array.
    ''' </summary>
    Public Property debugCom As String() Implements iclsHRMResults.debugCom
#End Region
#Region "HEAT PUMP COMMON INPUTS"
    'WSHP and HRM use this input
    Public Property DBpi As Double Implements iclsHRMResults.DBpi
    ''' <summary>
    ''' These are auto-implemented properties with no setter logic, so any Double is stored as
    ''' given, including negative values, NaN or infinity, with no unit conversion or range check.
    ''' </summary>
    Public Property WBpi As Double Implements iclsHRMResults.WBpi
    Public Property DBpo As Double Implements iclsHRMResults.DBpo
    Public Property WBpo As Double Implements iclsHRMResults.WBpo
    Public Property RHpo As Double Implements iclsHRMResults.RHpo
    ''' <summary>
    ''' Dry bulb temperature of air entering the return inlet of the heat recovery module
    ''' </summary>
    ''' <value>Value is set from the user interface inputs</value>
    ''' <returns>Value is used by the Estimating Sheet.  This value is copied unconverted from input.</returns>
    ''' <remarks>Used by Heat Recovery, Water Source Heat Pump, Split Packaged 
    ''' </remarks>
    ''' <GroupID>HR-Temps</GroupID>
    Public Property DBri As Double Implements iclsHRMResults.DBri
    ''' <summary>
    ''' Like DBri above, these return-side values are plain stored Doubles with no validation or
    ''' conversion in their setters.
    ''' </summary>
    Public Property WBri As Double Implements iclsHRMResults.WBri
    Public Property DBro As Double Implements iclsHRMResults.DBro
    Public Property WBro As Double Implements iclsHRMResults.WBro
    Public Property RHro As Double Implements iclsHRMResults.RHro

    ''' <summary>
    ''' Nothing in this class links these values to the temperatures above. For example, changing
    ''' DBpi does not update dTp, so the producer must set the related values together.
    ''' </summary>
    Public Property Wp As Double Implements iclsHRMResults.Wp
    Public Property dTp As Double Implements iclsHRMResults.dTp
    Public Property dTr As Double Implements iclsHRMResults.dTr
    Public Property TransRp As Double Implements iclsHRMResults.TransRp
    Public Property TransRr As Double Implements iclsHRMResults.TransRr
    Public Property TransRo As Double Implements iclsHRMResults.TransRo
    ''' <summary>
    ''' Qr, the pressure values and the ESP/ESR pair are independent slots, and nothing here derives
    ''' one from another.
    ''' </summary>
    Public Property Qr As Double Implements iclsHRMResults.Qr
    Public Property dPp As Double Implements iclsHRMResults.dPp
    Public Property dPr As Double Implements iclsHRMResults.dPr
    Public Property ESP As Double Implements iclsHRMResults.ESP
    Public Property ESR As Double Implements iclsHRMResults.ESR


#End Region
#Region "HEAT RECOVERY PARAMETERS"

#Region "OUTPUT OF HRMCalc"
    'Outputs of HRMCalc
    Public Property MSPH As Double Implements iclsHRMResults.MSPH
    ''' <summary>
    ''' The class holds these savings figures but never computes them. TotalYearlySavings is not
    ''' summed from the H and y values here, so it keeps whatever the producer stored, and it is 0
    ''' if the producer set nothing.
    ''' </summary>
    Public Property MSPy As Double Implements iclsHRMResults.MSPy
    Public Property MSRH As Double Implements iclsHRMResults.MSRH
    Public Property MSRy As Double Implements iclsHRMResults.MSRy
    Public Property CostFanH As Double Implements iclsHRMResults.CostFanH
    Public Property CostFany As Double Implements iclsHRMResults.CostFany
    Public Property TotalYearlySavings As Double Implements iclsHRMResults.TotalYearlySavings

#End Region
#Region "OUPUT FROM MODULE SELECTION"

    ''' <summary>
    ''' These selection outputs default to 0, so a consumer cannot tell an unset value from a
    ''' computed zero by reading the property alone.
    ''' </summary>
    Public Property SNCE As Double Implements iclsHRMResults.SNCE
    Public Property SNHE As Double Implements iclsHRMResults.SNHE
    Public Property Wpi As Double Implements iclsHRMResults.Wpi
    Public Property Hpi As Double Implements iclsHRMResults.Hpi
    Public Property Vpi As Double Implements iclsHRMResults.Vpi
    Public Property Wpo As Double Implements iclsHRMResults.Wpo
    Public Property Hpo As Double Implements iclsHRMResults.Hpo
    Public Property Vpo As Double Implements iclsHRMResults.Vpo
    Public Property Wri As Double Implements iclsHRMResults.Wri
    Public Property Hri As Double Implements iclsHRMResults.Hri
    Public Property Vri As Double Implements iclsHRMResults.Vri
    Public Property Wro As Double Implements iclsHRMResults.Wro
    Public Property Hro As Double Implements iclsHRMResults.Hro
    Public Property Vro As Double Implements iclsHRMResults.Vro
    Public Property SFp As Double Implements iclsHRMResults.SFp
    Public Property SFr As Double Implements iclsHRMResults.SFr
    ''' <summary>
    ''' ROI is a stored Double like the rest, and nothing here computes it from TotalYearlySavings
    ''' or the price fields.
    ''' </summary>
    Public Property ROI As Double Implements iclsHRMResults.ROI

    ''' <summary>
    ''' HRMOA is an Integer, so it holds only whole numbers, unlike the Double selection outputs
    ''' around it.
    ''' </summary>
    Public Property HRMOA As Integer Implements iclsHRMResults.HRMOA

#End Region
#Region "OUTPUT FROM CASINGS CALCULATIONS"

    ''' <summary>
    ''' Weight is an Integer here, while TotalWeight in the costing group is a Decimal. The two are
    ''' separate slots, and nothing keeps them equal.
    ''' </summary>
    Public Property Weight As Integer Implements iclsHRMResults.Weight
    Public Property OrderCode As String Implements iclsHRMResults.OrderCode
    ''' <summary>
    ''' SheetMetalOptions stays Nothing until set, whereas SheetMetal and SheetMetalText get
    ''' constructor defaults. A consumer must not index the array on a fresh instance.
    ''' </summary>
    Public Property SheetMetalOptions As Integer() Implements iclsHRMResults.SheetMetalOptions
    Public Property SheetMetal As Integer Implements iclsHRMResults.SheetMetal
    Public Property SheetMetalText As String Implements iclsHRMResults.SheetMetalText


    ''' <summary>
    ''' The casing dimensions are Singles. Those without a constructor default read 0 until the
    ''' casing calculation fills them, including DamperWidth and the Total values.
    ''' </summary>
    Public Property DamperWidth As Single Implements iclsHRMResults.DamperWidth
    Public Property TotalLength As Single Implements iclsHRMResults.TotalLength
    Public Property TotalHeight As Single Implements iclsHRMResults.TotalHeight
    Public Property TotalWidth As Single Implements iclsHRMResults.TotalWidth
    Public Property EndFlange As Single Implements iclsHRMResults.EndFlange
    Public Property TopBottFlange As Single Implements iclsHRMResults.TopBottFlange
    Public Property DamperFlange As Single Implements iclsHRMResults.DamperFlange
    Public Property GapFlange As Single Implements iclsHRMResults.GapFlange
    Public Property NoGapFlange As Single Implements iclsHRMResults.NoGapFlange
    Public Property LowerSectionFaceHeight As Single Implements iclsHRMResults.LowerSectionFaceHeight
    Public Property MiddleSectionFaceHeight As Single Implements iclsHRMResults.MiddleSectionFaceHeight
    Public Property UpperSectionFaceHeight As Single Implements iclsHRMResults.UpperSectionFaceHeight
    Public Property LeftSectionFaceLength As Single Implements iclsHRMResults.LeftSectionFaceLength
    Public Property MiddleSectionFaceLength As Single Implements iclsHRMResults.MiddleSectionFaceLength
    Public Property RightSectionFaceLength As Single Implements iclsHRMResults.RightSectionFaceLength
    ''' <summary>
    ''' LargeFlangeHeight has no default and reads 0, while SmallFlangeHeight next to it starts at
    ''' 1.0.
    ''' </summary>
    Public Property LargeFlangeHeight As Single Implements iclsHRMResults.LargeFlangeHeight
    Public Property SmallFlangeHeight As Single Implements iclsHRMResults.SmallFlangeHeight
    ''' <summary>
    ''' PossStackingSections is an Integer array that stays Nothing until assigned, so check it
    ''' before taking its length.
    ''' </summary>
    Public Property PossStackingSections As Integer() Implements iclsHRMResults.PossStackingSections
    ''' <summary>
    ''' These two face heights are independent of the Lower, Middle and Upper section face heights
    ''' above, and nothing copies values between them.
    ''' </summary>
    Public Property HRMOUpperFH As Single Implements iclsHRMResults.HRMOUpperFH
    Public Property HRMOLowerFH As Single Implements iclsHRMResults.HRMOLowerFH

#End Region
#Region "OUTPUT FROM COSTING CALCULATIONS"

    ''' <summary>
    ''' The price fields use Decimal, which keeps base-10 amounts such as 0.10 exact. Mixing them
    ''' with the Single and Double fields needs explicit conversion.
    ''' </summary>
    Public Property TotalPrice As Decimal Implements iclsHRMResults.TotalPrice
    Public Property TotalListPrice As Decimal Implements iclsHRMResults.TotalListPrice
    ''' <summary>
    ''' TotalAdders is stored, not derived, so it does not change when CoatingAdder changes.
    ''' </summary>
    Public Property TotalAdders As Decimal Implements iclsHRMResults.TotalAdders
    Public Property CoatingAdder As Decimal Implements iclsHRMResults.CoatingAdder
    Public Property CoatingCost As Decimal Implements iclsHRMResults.CoatingCost
    Public Property ModelPrice As Decimal Implements iclsHRMResults.ModelPrice
    Public Property PricePerSqFt As Decimal Implements iclsHRMResults.PricePerSqFt
    Public Property TotalWeight As Decimal Implements iclsHRMResults.TotalWeight

#End Region

#End Region
#Region "SELF POWERED PARAMETERS"
    'Self Powered Airside Calculations
    Public Property SPOffset As Single Implements iclsHRMResults.SPOffset
    ''' <summary>
    ''' SPTempOC1418 is an Integer with no default, so it reads 0 on a fresh instance.
    ''' </summary>
    Public Property SPTempOC1418 As Integer Implements iclsHRMResults.SPTempOC1418
    Public Property SPSideFlange As Single Implements iclsHRMResults.SPSideFlange
    ''' <summary>
    ''' The header values are separate from the stub lengths defaulted in the constructor.
    ''' </summary>
    Public Property SPLiquidHeader As Single Implements iclsHRMResults.SPLiquidHeader
    Public Property SPVaporHeader As Single Implements iclsHRMResults.SPVaporHeader
    Public Property SPBottomFlange As Single Implements iclsHRMResults.SPBottomFlange
    Public Property SPTopFlange As Single Implements iclsHRMResults.SPTopFlange
    Public Property SPLiquidHeaderStub As Single Implements iclsHRMResults.SPLiquidHeaderStub
    Public Property SPVaporHeaderStub As Single Implements iclsHRMResults.SPVaporHeaderStub
    Public Property SPFaceLength As Single Implements iclsHRMResults.SPFaceLength
    'Self powered header costing calculations
    Public Property SPSupplyTag As String Implements iclsHRMResults.SPSupplyTag
    ''' <summary>
    ''' SPSupplyTag and SPExhaustTag stay Nothing until the header costing sets them.
    ''' </summary>
    Public Property SPExhaustTag As String Implements iclsHRMResults.SPExhaustTag
    ''' <summary>
    ''' The SP weights are Integers like Weight, so they hold only whole numbers.
    ''' </summary>
    Public Property SPSupplyWeight As Integer Implements iclsHRMResults.SPSupplyWeight
    Public Property SPExhaustWeight As Integer Implements iclsHRMResults.SPExhaustWeight
    Public Property SPHeadersQty As Integer Implements iclsHRMResults.SPHeadersQty
    'SP Offset Module Calculations
    Public Property SPOffsetSupplier As String Implements iclsHRMResults.SPOffsetSupplier
    ''' <summary>
    ''' The coating strings default to Nothing, not to an empty string.
    ''' </summary>
    Public Property SPSupplyCoating As String Implements iclsHRMResults.SPSupplyCoating
    Public Property SPExhaustCoating As String Implements iclsHRMResults.SPExhaustCoating
    Public Property SPSupplyModuleWeight As Integer Implements iclsHRMResults.SPSupplyModuleWeight
    Public Property SPExhaustModuleWeight As Integer Implements iclsHRMResults.SPExhaustModuleWeight
    'Self Powered Drawing Parameters
    Public Property SPDrawAirflowSupply As String Implements iclsHRMResults.SPDrawAirflowSupply
    ''' <summary>
    ''' Unless a caller replaces them, the drawing labels hold the constructor text.
    ''' </summary>
    Public Property SPDrawAirflowExhaust As String Implements iclsHRMResults.SPDrawAirflowExhaust
    Public Property SPDrawCoilLabelEntering As String Implements iclsHRMResults.SPDrawCoilLabelEntering
    Public Property SPDrawCoilLabelLeaving As String Implements iclsHRMResults.SPDrawCoilLabelLeaving
    ''' <summary>
    ''' The SP casing sizes are Singles with no defaults, so all of them read 0 until set.
    ''' </summary>
    Public Property SPSupplyCasingLength As Single Implements iclsHRMResults.SPSupplyCasingLength
    Public Property SPExhaustCasingLength As Single Implements iclsHRMResults.SPExhaustCasingLength
    Public Property SPCasingHeight As Single Implements iclsHRMResults.SPCasingHeight
    Public Property SPCasingDepth As Single Implements iclsHRMResults.SPCasingDepth
    Public Property SPModuleHeight As Single Implements iclsHRMResults.SPModuleHeight
    ''' <summary>
    ''' SPPipeLength is an Integer and holds whole numbers only, unlike the Single casing lengths
    ''' around it.
    ''' </summary>
    Public Property SPPipeLength As Integer Implements iclsHRMResults.SPPipeLength

#End Region

End Class
