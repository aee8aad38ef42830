Option Strict On
Option Explicit On 

Imports System.Runtime.InteropServices
''' <summary>
''' Diag carries error details as plain string properties. Because ClassInterfaceType.None exposes
''' no class interface, COM clients see only the members declared on iclsDiag, so any new property
''' must also be added there. The fixed Guid is the identity COM registration uses for this class,
''' and changing it breaks clients bound to it.
''' </summary>
<Guid("C8CDD75D-FE98-45D9-B290-4942EB0B1538"), _
ClassInterface(ClassInterfaceType.None)> _
Public Class Diag
    Implements iclsDiag
    ''' <summary>
    ''' No constructor assigns these strings, so each one reads as Nothing until a caller sets it.
    ''' </summary>
    Public Property Errors As String Implements iclsDiag.Errors
    Public Property Page As String Implements iclsDiag.Page
    Public Property Method As String Implements iclsDiag.Method
    Public Property ProjectID As String Implements iclsDiag.ProjectID
    Public Property LineID As String Implements iclsDiag.LineID
    Public Property SQL As String Implements iclsDiag.SQL
End Class

''' <summary>
''' As with Diag, COM clients reach these settings only through iclsDHPInputs. Every property here
''' implements a member of that interface, so the interface and this class must change together.
''' </summary>
<ClassInterface(ClassInterfaceType.None), _
Guid("69F84AB0-4B7D-4252-8EDC-9E72B0388B26")> _
Public Class clsDHPInputs
    Implements iclsDHPInputs

    ''' <summary>
    ''' COM creation needs a public parameterless constructor, and this one seeds every default. FH,
    ''' FL, Capacity and the DB, WB and Cfm properties are not assigned here, so they keep the
    ''' Double default of 0 until the caller fills them.
    ''' </summary>
    Public Sub New()
        Me.OptionalAirStandard = True
        Me.Elevation = 0
        ' Tube is held as text rather than a number, so anything reading it must compare it as a
        ' string.
        Me.Tube = "1/2"
        Me.Rows = 2
        Me.FPI = 12
        Me.Refrigerant = 33
        Me.EER = 15
        ' The cost defaults are Double literals assigned to Double properties, so no conversion
        ' takes place.
        Me.costele = 0.8
        Me.costgas = 0.79
        Me.costhw = 1.1
        Me.costbtuh = 250
        Me.costActon = 650
        Me.ert = "Electric"
        Me.burnereff = 0.75
        Me.motoreff = 0.9
        Me.faneff = 0.7
        Me.hpinstallasretrofit = True
        Me.mixedaircalc = "Enter Mixed Air"
        Me.ModelStyleID = 23
        Me.CCOutput = "Temperature"
        Me.ControlID = 5
        Me.SpanPreCoolReheat = 12
        ' OverallCost starts at 0 and is an ordinary settable property, so nothing here derives it
        ' from the other settings.
        Me.OverallCost = 0
        Me.FinMatrl = "Aluminum"
        Me.ProductType = 70
        Me.StackingSections = 1
        Me.Coating = 1
        Me.ControlStages = 3
        Me.ListAdds = False
        Me.Quantity = 1
        Me.Offset = 0
        Me.HPTMC = True
        Me.OtherMC = False
        Me.Coils = 0
        Me.ALVIRIOOffset = True
        Me.OtherOffset = True
        Me.Runtime = 0
        Me.SheetMetal = 50
        ' The F suffix makes this a Single literal. Under Option Strict On, assigning a Double
        ' literal to this Single property would be a compile-time narrowing error.
        Me.FlangeSize = 0.0F
        Me.AirFLowDirection = "Left"
        ' PricingCode starts as an empty string rather than Nothing, unlike the string properties
        ' the constructor leaves unset.
        Me.PricingCode = ""
        ' The 1.0F is again a Single literal, matching the Single type of Multiplier as Option
        ' Strict requires.
        Me.Multiplier = 1.0F
    End Sub

    ''' <summary>
    ''' These auto-implemented properties do no validation. Any value is stored as given, including
    ''' negatives or zero for counts such as Rows, Quantity or StackingSections.
    ''' </summary>
    Public Property OptionalAirStandard As Boolean Implements iclsDHPInputs.OptionalAirStandard
    Public Property Elevation As Integer Implements iclsDHPInputs.Elevation
    Public Property Tube As String Implements iclsDHPInputs.Tube
    Public Property Rows As Integer Implements iclsDHPInputs.Rows
    Public Property FPI As Integer Implements iclsDHPInputs.FPI
    Public Property FH As Double Implements iclsDHPInputs.FH
    Public Property FL As Double Implements iclsDHPInputs.FL
    Public Property Refrigerant As Integer Implements iclsDHPInputs.Refrigerant
    Public Property EER As Double Implements iclsDHPInputs.EER
    Public Property costele As Double Implements iclsDHPInputs.costele
    Public Property costgas As Double Implements iclsDHPInputs.costgas
    Public Property costhw As Double Implements iclsDHPInputs.costhw
    Public Property costbtuh As Double Implements iclsDHPInputs.costbtuh
    Public Property costActon As Double Implements iclsDHPInputs.costActon
    Public Property ert As String Implements iclsDHPInputs.ert
    Public Property burnereff As Double Implements iclsDHPInputs.burnereff
    Public Property motoreff As Double Implements iclsDHPInputs.motoreff
    Public Property faneff As Double Implements iclsDHPInputs.faneff
    Public Property hpinstallasretrofit As Boolean Implements iclsDHPInputs.hpinstallasretrofit
    Public Property mixedaircalc As String Implements iclsDHPInputs.mixedaircalc
    Public Property ModelStyleID As Integer Implements iclsDHPInputs.ModelStyleID
    Public Property CCOutput As String Implements iclsDHPInputs.CCOutput
    Public Property Capacity As Double Implements iclsDHPInputs.Capacity
    Public Property ControlID As Integer Implements iclsDHPInputs.ControlID
    Public Property SpanPreCoolReheat As Double Implements iclsDHPInputs.SpanPreCoolReheat
    Public Property OverallCost As Double Implements iclsDHPInputs.OverallCost
    Public Property FinMatrl As String Implements iclsDHPInputs.FinMatrl
    Public Property ProductType As Integer Implements iclsDHPInputs.ProductType
    Public Property StackingSections As Integer Implements iclsDHPInputs.StackingSections
    Public Property Coating As Integer Implements iclsDHPInputs.Coating
    Public Property ControlStages As Integer Implements iclsDHPInputs.ControlStages
    Public Property ListAdds As Boolean Implements iclsDHPInputs.ListAdds
    Public Property Quantity As Integer Implements iclsDHPInputs.Quantity
    Public Property Offset As Double Implements iclsDHPInputs.Offset
    Public Property HPTMC As Boolean Implements iclsDHPInputs.HPTMC
    Public Property OtherMC As Boolean Implements iclsDHPInputs.OtherMC
    Public Property Coils As Integer Implements iclsDHPInputs.Coils
    Public Property ALVIRIOOffset As Boolean Implements iclsDHPInputs.ALVIRIOOffset
    Public Property OtherOffset As Boolean Implements iclsDHPInputs.OtherOffset
    ''' <summary>
    ''' None of the properties from DBo through WBl has a default in the constructor, so each reads
    ''' 0 until it is set.
    ''' </summary>
    Public Property DBo As Double Implements iclsDHPInputs.DBo
    Public Property WBo As Double Implements iclsDHPInputs.WBo
    Public Property Cfmo As Double Implements iclsDHPInputs.Cfmo
    Public Property DBr As Double Implements iclsDHPInputs.DBr
    Public Property WBr As Double Implements iclsDHPInputs.WBr
    Public Property Cfmr As Double Implements iclsDHPInputs.Cfmr
    Public Property DBl As Double Implements iclsDHPInputs.DBl
    Public Property WBl As Double Implements iclsDHPInputs.WBl
    Public Property Runtime As Integer Implements iclsDHPInputs.Runtime
    ''' <summary>
    ''' This read-only property returns the same text on every read, by assigning the property's own
    ''' name inside the getter. A String typed as Object reaches COM clients as a variant holding
    ''' that string, and there is no setter, so no caller can change it.
    ''' </summary>
    Public ReadOnly Property TubeMaterial As Object Implements iclsDHPInputs.TubeMaterial
        Get
            TubeMaterial = "Copper"
        End Get
    End Property
    Public ReadOnly Property TubeSurface As Object Implements iclsDHPInputs.TubeSurface
        Get
            TubeSurface = "Rifled"
        End Get
    End Property
    Public ReadOnly Property FinShape As Object Implements iclsDHPInputs.FinShape
        Get
            FinShape = "Sine Wave"
        End Get
    End Property
    Public Property SheetMetal As Integer Implements iclsDHPInputs.SheetMetal
    ''' <summary>
    ''' FlangeSize and Multiplier are Single while the other numeric settings are Double or Integer.
    ''' Values copied between them need explicit conversion under Option Strict On.
    ''' </summary>
    Public Property FlangeSize As Single Implements iclsDHPInputs.FlangeSize
    Public Property AirFLowDirection As String Implements iclsDHPInputs.AirFLowDirection
    Public Property PricingCode As String Implements iclsDHPInputs.PricingCode
    Public Property Multiplier As Single Implements iclsDHPInputs.Multiplier
End Class
