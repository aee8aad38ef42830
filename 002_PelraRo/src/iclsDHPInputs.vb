Option Strict Off
Option Explicit On
Imports System
''' <summary>
''' Input contract for the DHP calculation, exposed only through IDispatch, so COM clients bind
''' these properties by name at run time.
''' </summary>
<Global.System.Runtime.InteropServices.InterfaceType(Global.System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface iclsDHPInputs
    Property OptionalAirStandard() As Boolean
    Property Elevation() As Integer
    Property Tube() As String
    Property Rows() As Integer
    Property FPI() As Integer
    Property FH() As Double
    Property FL() As Double
    Property Refrigerant() As Integer
    Property EER() As Double
    Property costele() As Double
    Property costgas() As Double
    Property costhw() As Double
    Property costbtuh() As Double
    Property costActon() As Double
    Property ert() As String
    Property burnereff() As Double
    Property motoreff() As Double
    Property faneff() As Double
    Property hpinstallasretrofit() As Boolean
    Property mixedaircalc() As String
    Property ModelStyleID() As Integer
    Property CCOutput() As String
    Property Capacity() As Double
    Property ControlID() As Integer
    Property SpanPreCoolReheat() As Double
    Property OverallCost() As Double
    Property FinMatrl() As String
    Property ProductType() As Integer
    Property StackingSections() As Integer
    Property Coating() As Integer
    Property ControlStages() As Integer
    Property ListAdds() As Boolean
    Property Quantity() As Integer
    Property Offset() As Double
    Property HPTMC() As Boolean
    Property OtherMC() As Boolean
    Property Coils() As Integer
    Property ALVIRIOOffset() As Boolean
    Property OtherOffset() As Boolean
    ''' <summary>
    ''' The o and r groups each carry DB, WB and a Cfm value, while the l group below has DB and WB
    ''' but no Cfm.
    ''' </summary>
    Property DBo() As Double
    Property WBo() As Double
    Property Cfmo() As Double
    Property DBr() As Double
    Property WBr() As Double
    Property Cfmr() As Double
    Property DBl() As Double
    Property WBl() As Double
    Property Runtime() As Integer
    ''' <summary>
    ''' These three have no As clause, so under Option Strict Off they are typed Object. They reach
    ''' COM clients as Variants that callers must convert themselves.
    ''' </summary>
    ReadOnly Property TubeMaterial()
    ReadOnly Property TubeSurface()
    ReadOnly Property FinShape()
    Property SheetMetal() As Integer
    ''' <summary>
    ''' Single rather than Double, so values keep about seven significant digits; the results also
    ''' expose FlangeSize as Single.
    ''' </summary>
    Property FlangeSize() As Single
    Property AirFLowDirection() As String
    Property PricingCode() As String
    Property Multiplier() As Single
End Interface
