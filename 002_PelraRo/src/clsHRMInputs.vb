Imports System.Runtime.InteropServices

''' <summary>
''' The class interface is suppressed, so COM clients see none of these members on the class itself
''' and reach every property only through iclsHRMInputs; a public member added here but not to that
''' interface stays hidden from COM.
''' </summary>
<ClassInterface(ClassInterfaceType.None)>
<Guid("3D872703-ACE3-475F-BAC0-279EFA6A992B")>
Public Class clsHRMInputs
    Implements iclsHRMInputs

    ''' <summary>
    ''' Each initializer runs when an instance is constructed, so a new object already holds a full
    ''' default selection that clients overwrite only where theirs differs.
    ''' </summary>
    Public Property OptionalAirStandard As Boolean = True Implements iclsHRMInputs.OptionalAirStandard
    Public Property Elevation As Integer = 0 Implements iclsHRMInputs.Elevation
    Public Property Tube As String = "1/2" Implements iclsHRMInputs.Tube
    Public Property Rows As Integer = 6 Implements iclsHRMInputs.Rows
    Public Property FPI As Integer = 12 Implements iclsHRMInputs.FPI
    ''' <summary>
    ''' These four have no initializer and start at 0.0, so the caller must set them before they
    ''' describe a real coil face.
    ''' </summary>
    Public Property FHSupply As Double Implements iclsHRMInputs.FHSupply
    Public Property FHExhaust As Double Implements iclsHRMInputs.FHExhaust
    Public Property FLSupply As Double Implements iclsHRMInputs.FLSupply
    Public Property FLExhaust As Double Implements iclsHRMInputs.FLExhaust
    Public Property Refrigerant As Integer = 33 Implements iclsHRMInputs.Refrigerant
    Public Property EER As Double = 15.0 Implements iclsHRMInputs.EER
    Public Property costele As Double = 0.8 Implements iclsHRMInputs.costele
    Public Property costgas As Double = 0.79 Implements iclsHRMInputs.costgas
    Public Property costhw As Double = 1.1 Implements iclsHRMInputs.costhw
    Public Property costbtuh As Double = 250.0 Implements iclsHRMInputs.costbtuh
    Public Property costActon As Double = 650.0 Implements iclsHRMInputs.costActon
    Public Property ert As String = "Electric" Implements iclsHRMInputs.ert
    ''' <summary>
    ''' The three efficiencies default to fractions of one (0.75, 0.9, 0.7) rather than percentages,
    ''' so a client keeps the same scale only by passing, for example, 0.8 rather than 80.
    ''' </summary>
    Public Property burnereff As Double = 0.75 Implements iclsHRMInputs.burnereff
    Public Property motoreff As Double = 0.9 Implements iclsHRMInputs.motoreff
    Public Property faneff As Double = 0.7 Implements iclsHRMInputs.faneff
    Public Property hpinstallasretrofit As Boolean = True Implements iclsHRMInputs.hpinstallasretrofit
    'ConfigID In Database
    Public Property ModelStyleID As Integer = 68 Implements iclsHRMInputs.ModelStyleID
    Public Property OverallCost As Double = 0.0 Implements iclsHRMInputs.OverallCost
    'Accessories
    Public Property FinMatrl As String = "Aluminum" Implements iclsHRMInputs.FinMatrl
    Public Property spray As Boolean = False Implements iclsHRMInputs.spray
    ''' <summary>
    ''' Like the efficiencies, this default is a fraction of one rather than a percentage.
    ''' </summary>
    Public Property sprayRH As Double = 0.9 Implements iclsHRMInputs.sprayRH
    ''' <summary>
    ''' Each accessory flag is paired with a value on the next line, and that value keeps its
    ''' default even while the flag is False.
    ''' </summary>
    Public Property frostcontrol As Boolean = True Implements iclsHRMInputs.frostcontrol
    Public Property frostcontroltemp As Double = 36 Implements iclsHRMInputs.frostcontroltemp
    ''' <summary>
    ''' With no initializer this starts False, while economizertemp on the next line still starts at
    ''' 55.
    ''' </summary>
    Public Property economizer As Boolean Implements iclsHRMInputs.economizer
    Public Property economizertemp As Double = 55 Implements iclsHRMInputs.economizertemp
    Public Property doubleseperation As Boolean = False Implements iclsHRMInputs.doubleseperation
    Public Property SpanPreCoolReheat As Double = 0.0 Implements iclsHRMInputs.SpanPreCoolReheat
    Public Property ByPassDamper As Boolean = False Implements iclsHRMInputs.ByPassDamper
    Public Property StackingSections As Integer = 1 Implements iclsHRMInputs.StackingSections
    Public Property Coating As Integer = 1 Implements iclsHRMInputs.Coating
    Public Property FoamFilled As Boolean = False Implements iclsHRMInputs.FoamFilled
    Public Property ListAdds As Boolean = False Implements iclsHRMInputs.ListAdds
    Public Property Quantity As Integer = 1 Implements iclsHRMInputs.Quantity
    Public Property Arrangement As Integer = 0 Implements iclsHRMInputs.Arrangement
    Public Property Controls As Boolean = False Implements iclsHRMInputs.Controls
    Public Property Offset As Double = 0.0 Implements iclsHRMInputs.Offset
    Public Property HPTMC As Boolean = True Implements iclsHRMInputs.HPTMC
    Public Property OtherMC As Boolean = False Implements iclsHRMInputs.OtherMC
    Public Property Coils As Integer = 0 Implements iclsHRMInputs.Coils
    Public Property ALVIRIOOffset As Boolean = True Implements iclsHRMInputs.ALVIRIOOffset
    Public Property OtherOffset As Boolean = True Implements iclsHRMInputs.OtherOffset
    ''' <summary>
    ''' The supply and exhaust air conditions and Runtime have no defaults and start at zero, so
    ''' every airflow input must come from the caller.
    ''' </summary>
    Public Property DBsi As Double Implements iclsHRMInputs.DBsi
    Public Property WBsi As Double Implements iclsHRMInputs.WBsi
    Public Property CFMs As Double Implements iclsHRMInputs.CFMs
    Public Property DBei As Double Implements iclsHRMInputs.DBei
    Public Property WBei As Double Implements iclsHRMInputs.WBei
    Public Property CFMe As Double Implements iclsHRMInputs.CFMe
    Public Property Runtime As Integer Implements iclsHRMInputs.Runtime
    ''' <summary>
    ''' These three properties have only a getter that returns a fixed string, so no client can
    ''' change the tube and fin choices they report; because they are typed as Object, a COM client
    ''' receives them as a Variant holding a string.
    ''' </summary>
    Public ReadOnly Property TubeMaterial As Object Implements iclsHRMInputs.TubeMaterial
        Get
            Return "Copper"
        End Get
    End Property
    Public ReadOnly Property TubeSurface As Object Implements iclsHRMInputs.TubeSurface
        Get
            Return "Rifled"
        End Get
    End Property
    Public ReadOnly Property FinShape As Object Implements iclsHRMInputs.FinShape
        Get
            Return "Sine Wave"
        End Get
    End Property

    Public Property SheetMetal As Integer = 50 Implements iclsHRMInputs.SheetMetal

    ''' <summary>
    ''' The string properties start as empty strings rather than Nothing, so a fresh instance gives
    ''' COM clients a string value instead of a null reference.
    ''' </summary>
    Public Property PricingCode As String = "" Implements iclsHRMInputs.PricingCode

    ''' <summary>
    ''' This is declared Single, unlike the Double cost and efficiency fields, so it carries only
    ''' about seven significant digits.
    ''' </summary>
    Public Property Multiplier As Single = 1 Implements iclsHRMInputs.Multiplier

    Public Property AirFlowDirection As String = "" Implements iclsHRMInputs.AirFlowDirection

    Public Property ExhaustAirFlowDirection As String = "" Implements iclsHRMInputs.ExhaustAirFlowDirection

    Public Property Tag As String = "" Implements iclsHRMInputs.Tag
End Class
