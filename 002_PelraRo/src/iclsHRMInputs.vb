Option Strict Off
Option Explicit On
Imports System
''' <summary>
''' Input contract for CalculateHRM, bound by name through IDispatch. Unlike the DHP inputs, it
''' splits FH and FL into separate Supply and Exhaust values.
''' </summary>
<Global.System.Runtime.InteropServices.InterfaceType(Global.System.Runtime.InteropServices.ComInterfaceType.InterfaceIsIDispatch)> _
Public Interface iclsHRMInputs
    Property OptionalAirStandard() As Boolean
    Property Elevation() As Integer
    Property Tube() As String
    Property Rows() As Integer
    Property FPI() As Integer
    Property FHSupply() As Double
    Property FHExhaust() As Double
    Property FLSupply() As Double
    Property FLExhaust() As Double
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
    Property ModelStyleID() As Integer
    Property OverallCost() As Double
    Property FinMatrl() As String
    ''' <summary>
    ''' Each Boolean switch here is paired with a Double setting: spray with sprayRH, frostcontrol
    ''' with frostcontroltemp and economizer with economizertemp. The Double exists whether or not
    ''' its switch is set.
    ''' </summary>
    Property spray() As Boolean
    Property sprayRH() As Double
    Property frostcontrol() As Boolean
    Property frostcontroltemp() As Double
    Property economizer() As Boolean
    Property economizertemp() As Double
    Property doubleseperation() As Boolean
    Property SpanPreCoolReheat() As Double
    Property ByPassDamper() As Boolean
    Property StackingSections() As Integer
    Property Coating() As Integer
    Property FoamFilled() As Boolean
    Property ListAdds() As Boolean
    Property Quantity() As Integer
    Property Arrangement() As Integer
    Property Controls() As Boolean
    Property Offset() As Double
    Property HPTMC() As Boolean
    Property OtherMC() As Boolean
    Property Coils() As Integer
    Property ALVIRIOOffset() As Boolean
    Property OtherOffset() As Boolean
    ''' <summary>
    ''' The s and e groups each hold a DB, a WB and a CFM value.
    ''' </summary>
    Property DBsi() As Double
    Property WBsi() As Double
    Property CFMs() As Double
    Property DBei() As Double
    Property WBei() As Double
    Property CFMe() As Double
    Property Runtime() As Integer
    ''' <summary>
    ''' Declared without As, so under Option Strict Off these are Object and reach COM clients as
    ''' Variants.
    ''' </summary>
    ReadOnly Property TubeMaterial()
    ReadOnly Property TubeSurface()
    ReadOnly Property FinShape()
    Property SheetMetal() As Integer
    Property PricingCode() As String
    Property Multiplier() As Single
    ''' <summary>
    ''' Two direction Strings, one for each side, where the DHP inputs have only AirFLowDirection.
    ''' </summary>
    Property AirFlowDirection() As String
    Property ExhaustAirFlowDirection() As String
    ''' <summary>
    ''' Tag is a free-form String; nothing in this contract limits its length or content.
    ''' </summary>
    Property Tag() As String
End Interface
