''' <summary>
''' A plain mutable container with only the implicit public parameterless constructor and no logic
''' of its own. Every property simply reads or writes its own backing field. A new instance
''' therefore starts with every number at 0, every flag False and every string Nothing until a
''' caller fills it in.
''' </summary>
Public Class binDefaults

    ''' <summary>
    ''' These backing fields are reached only through the matching properties below. None is
    ''' initialized here, so each one holds the language default for its type until it is assigned.
    ''' </summary>
    Private _HeatPipeType As Integer
    Private _Refrigtype As Integer
    Private _OptionalAirStandard As Boolean
    Private _Elevation As Integer
    ''' <summary>
    ''' ODP, ODR, FTP and FTR are Strings that start as Nothing. Calling a string method on one of
    ''' them before it has been set raises a null reference exception.
    ''' </summary>
    Private _ODP As String
    Private _ODR As String
    Private _FTP As String
    Private _FTR As String
    ''' <summary>
    ''' Rowsp, Rowsr, Densityp and Densityr are Integers. VB's integer conversion rounds half to
    ''' even, so a fractional value converted into one of them becomes whole: 2.5 becomes 2 and 3.5
    ''' becomes 4.
    ''' </summary>
    Private _Rowsp As Integer
    Private _Rowsr As Integer
    Private _Densityp As Integer
    Private _Densityr As Integer
    ''' <summary>
    ''' FHP, FHR, FLP and FLR are independent Doubles. Setting one member of a p/r pair never
    ''' changes the other, so keeping the pair consistent is up to the caller.
    ''' </summary>
    Private _FHP As Double
    Private _FHR As Double
    Private _FLP As Double
    Private _FLR As Double
    ''' <summary>
    ''' EER and the five cost fields accept any Double, including zero or negative values, because
    ''' the setters do no checking. Code that divides by any of them has to guard against the
    ''' default 0 itself.
    ''' </summary>
    Private _EER As Double
    Private _Costele As Double
    Private _Costgas As Double
    Private _Costhw As Double
    Private _CostBTUH As Double
    Private _CostACTon As Double
    Private _ERT As String
    ''' <summary>
    ''' BurnerEff, MotorEff and FanEff are plain Doubles with no enforced scale or range. Nothing
    ''' here stops a caller from passing 0.8 in one place and 80 in another.
    ''' </summary>
    Private _BurnerEff As Double
    Private _MotorEff As Double
    Private _FanEff As Double
    Private _HPinstalledasRetroFit As Boolean
    Private _MixedAirCalc As String
    Private _ReheatCalc As String
    ''' <summary>
    ''' PF is a Single, unlike most numeric fields here, so it keeps only about seven significant
    ''' digits. When it is widened to Double for arithmetic, its binary error shows: 0.1 stored here
    ''' reads back as 0.100000001490116.
    ''' </summary>
    Private _PF As Single
    ''' <summary>
    ''' Each toggle is stored apart from its value: Spray from SprayRH, and FrostControl from
    ''' FrostControlTemp. The numeric value is kept, and still readable, even while its flag is
    ''' False.
    ''' </summary>
    Private _Spray As Boolean
    Private _SprayRH As Double
    Private _FrostControl As Boolean
    Private _FrostControlTemp As Double
    Private _EconomizerTemp As Double
    ''' <summary>
    ''' HRMOA, ProductLine, Arrangement, Coils and StackingSections are Integers with no range
    ''' check. Their default of 0 cannot be told apart from an explicit 0.
    ''' </summary>
    Private _HRMOA As Integer
    Private _ProductLine As Integer
    Private _Arrangement As Integer
    Private _Controls As Boolean
    ''' <summary>
    ''' Offset is also a Single, with the same limited precision and the same widening behaviour as
    ''' PF.
    ''' </summary>
    Private _Offset As Single
    Private _Coils As Integer
    Private _HPTMC As Boolean
    Private _OtherMC As Boolean
    Private _StackingSections As Integer

    ''' <summary>
    ''' Every property in this class is a pass-through with no validation, no change notification
    ''' and no side effects. Assigning them in any order therefore produces the same final state.
    ''' </summary>
    Public Property HeatPipeType() As Integer
        Get
            Return _HeatPipeType
        End Get
        Set(ByVal value As Integer)
            _HeatPipeType = value
        End Set
    End Property

    Public Property Refrigtype() As Integer
        Get
            Return _Refrigtype
        End Get
        Set(ByVal value As Integer)
            _Refrigtype = value
        End Set
    End Property

    Public Property OptionalAirStandard() As Boolean
        Get
            Return _OptionalAirStandard
        End Get
        Set(ByVal value As Boolean)
            _OptionalAirStandard = value
        End Set
    End Property

    Public Property Elevation() As Integer
        Get
            Return _Elevation
        End Get
        Set(ByVal value As Integer)
            _Elevation = value
        End Set
    End Property

    ''' <summary>
    ''' ODP returns Nothing until it is assigned. The same holds for ODR, FTP, FTR, ERT,
    ''' MixedAirCalc and ReheatCalc.
    ''' </summary>
    Public Property ODP() As String
        Get
            Return _ODP
        End Get
        Set(ByVal value As String)
            _ODP = value
        End Set
    End Property

    Public Property ODR() As String
        Get
            Return _ODR
        End Get
        Set(ByVal value As String)
            _ODR = value
        End Set
    End Property

    Public Property FTP() As String
        Get
            Return _FTP
        End Get
        Set(ByVal value As String)
            _FTP = value
        End Set
    End Property

    Public Property FTR() As String
        Get
            Return _FTR
        End Get
        Set(ByVal value As String)
            _FTR = value
        End Set
    End Property

    Public Property Rowsp() As Integer
        Get
            Return _Rowsp
        End Get
        Set(ByVal value As Integer)
            _Rowsp = value
        End Set
    End Property

    Public Property Rowsr() As Integer
        Get
            Return _Rowsr
        End Get
        Set(ByVal value As Integer)
            _Rowsr = value
        End Set
    End Property

    Public Property Densityp() As Integer
        Get
            Return _Densityp
        End Get
        Set(ByVal value As Integer)
            _Densityp = value
        End Set
    End Property

    Public Property Densityr() As Integer
        Get
            Return _Densityr
        End Get
        Set(ByVal value As Integer)
            _Densityr = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns exactly the Double last assigned, with no unit conversion or rounding.
    ''' </summary>
    Public Property FHP() As Double
        Get
            Return _FHP
        End Get
        Set(ByVal value As Double)
            _FHP = value
        End Set
    End Property

    Public Property FHR() As Double
        Get
            Return _FHR
        End Get
        Set(ByVal value As Double)
            _FHR = value
        End Set
    End Property

    Public Property FLP() As Double
        Get
            Return _FLP
        End Get
        Set(ByVal value As Double)
            _FLP = value
        End Set
    End Property

    Public Property FLR() As Double
        Get
            Return _FLR
        End Get
        Set(ByVal value As Double)
            _FLR = value
        End Set
    End Property

    Public Property EER() As Double
        Get
            Return _EER
        End Get
        Set(ByVal value As Double)
            _EER = value
        End Set
    End Property

    Public Property Costele() As Double
        Get
            Return _Costele
        End Get
        Set(ByVal value As Double)
            _Costele = value
        End Set
    End Property

    Public Property Costgas() As Double
        Get
            Return _Costgas
        End Get
        Set(ByVal value As Double)
            _Costgas = value
        End Set
    End Property

    Public Property Costhw() As Double
        Get
            Return _Costhw
        End Get
        Set(ByVal value As Double)
            _Costhw = value
        End Set
    End Property

    Public Property CostBTUH() As Double
        Get
            Return _CostBTUH
        End Get
        Set(ByVal value As Double)
            _CostBTUH = value
        End Set
    End Property

    Public Property CostACTon() As Double
        Get
            Return _CostACTon
        End Get
        Set(ByVal value As Double)
            _CostACTon = value
        End Set
    End Property

    ''' <summary>
    ''' ERT is a free-form String. Nothing here limits it to a set of allowed values.
    ''' </summary>
    Public Property ERT() As String
        Get
            Return _ERT
        End Get
        Set(ByVal value As String)
            _ERT = value
        End Set
    End Property

    Public Property BurnerEff() As Double
        Get
            Return _BurnerEff
        End Get
        Set(ByVal value As Double)
            _BurnerEff = value
        End Set
    End Property

    Public Property MotorEff() As Double
        Get
            Return _MotorEff
        End Get
        Set(ByVal value As Double)
            _MotorEff = value
        End Set
    End Property

    Public Property FanEff() As Double
        Get
            Return _FanEff
        End Get
        Set(ByVal value As Double)
            _FanEff = value
        End Set
    End Property

    ''' <summary>
    ''' HPinstalledasRetroFit reads False on any instance where it has never been assigned.
    ''' </summary>
    Public Property HPinstalledasRetroFit() As Boolean
        Get
            Return _HPinstalledasRetroFit
        End Get
        Set(ByVal value As Boolean)
            _HPinstalledasRetroFit = value
        End Set
    End Property

    ''' <summary>
    ''' MixedAirCalc and ReheatCalc are free-form Strings. Differences in spelling or case pass
    ''' through unchanged, so any comparison against them depends on how callers wrote them.
    ''' </summary>
    Public Property MixedAirCalc() As String
        Get
            Return _MixedAirCalc
        End Get
        Set(ByVal value As String)
            _MixedAirCalc = value
        End Set
    End Property

    Public Property ReheatCalc() As String
        Get
            Return _ReheatCalc
        End Get
        Set(ByVal value As String)
            _ReheatCalc = value
        End Set
    End Property

    ''' <summary>
    ''' The setter takes a Single, so a Double passed in is narrowed and loses precision beyond
    ''' about seven digits.
    ''' </summary>
    Public Property PF() As Single
        Get
            Return _PF
        End Get
        Set(ByVal value As Single)
            _PF = value
        End Set
    End Property

    Public Property Spray() As Boolean
        Get
            Return _Spray
        End Get
        Set(ByVal value As Boolean)
            _Spray = value
        End Set
    End Property

    Public Property SprayRH() As Double
        Get
            Return _SprayRH
        End Get
        Set(ByVal value As Double)
            _SprayRH = value
        End Set
    End Property

    Public Property FrostControl() As Boolean
        Get
            Return _FrostControl
        End Get
        Set(ByVal value As Boolean)
            _FrostControl = value
        End Set
    End Property

    Public Property FrostControlTemp() As Double
        Get
            Return _FrostControlTemp
        End Get
        Set(ByVal value As Double)
            _FrostControlTemp = value
        End Set
    End Property

    Public Property EconomizerTemp() As Double
        Get
            Return _EconomizerTemp
        End Get
        Set(ByVal value As Double)
            _EconomizerTemp = value
        End Set
    End Property

    Public Property HRMOA() As Integer
        Get
            Return _HRMOA
        End Get
        Set(ByVal value As Integer)
            _HRMOA = value
        End Set
    End Property

    Public Property ProductLine() As Integer
        Get
            Return _ProductLine
        End Get
        Set(ByVal value As Integer)
            _ProductLine = value
        End Set
    End Property

    Public Property Arrangement() As Integer
        Get
            Return _Arrangement
        End Get
        Set(ByVal value As Integer)
            _Arrangement = value
        End Set
    End Property

    ''' <summary>
    ''' Controls, HPTMC and OtherMC are independent flags. Setting one never clears or sets another.
    ''' </summary>
    Public Property Controls() As Boolean
        Get
            Return _Controls
        End Get
        Set(ByVal value As Boolean)
            _Controls = value
        End Set
    End Property

    Public Property Offset() As Single
        Get
            Return _Offset
        End Get
        Set(ByVal value As Single)
            _Offset = value
        End Set
    End Property

    Public Property Coils() As Integer
        Get
            Return _Coils
        End Get
        Set(ByVal value As Integer)
            _Coils = value
        End Set
    End Property

    Public Property HPTMC() As Boolean
        Get
            Return _HPTMC
        End Get
        Set(ByVal value As Boolean)
            _HPTMC = value
        End Set
    End Property

    Public Property OtherMC() As Boolean
        Get
            Return _OtherMC
        End Get
        Set(ByVal value As Boolean)
            _OtherMC = value
        End Set
    End Property

    ''' <summary>
    ''' StackingSections, like the other Integers, accepts negative values because the setter does
    ''' no checking.
    ''' </summary>
    Public Property StackingSections() As Integer
        Get
            Return _StackingSections
        End Get
        Set(ByVal value As Integer)
            _StackingSections = value
        End Set
    End Property

End Class
