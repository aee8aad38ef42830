''' <summary>
''' A plain mutable record whose properties pass straight through to their backing fields. A new
''' instance has all Doubles at 0, EATSameasCC False and DBrange Nothing.
''' </summary>
Public Class binItems
    ''' <summary>
    ''' DBrange is only a text label. Nothing here parses it or checks it against the DB values.
    ''' </summary>
    Private _DBrange As String
    ''' <summary>
    ''' DBo, WBo, DBr, WBr, DBl, WBl, Cfmo and Cfmr are independent Doubles. Nothing relates WBo to
    ''' DBo or any other pair, so a value is stored as given whatever its partner holds.
    ''' </summary>
    Private _DBo As Double
    Private _WBo As Double
    Private _Cfmo As Double
    Private _DBr As Double
    Private _WBr As Double
    Private _Cfmr As Double
    ''' <summary>
    ''' Runtime accepts any Double, including zero or negative values. It is 0 when never set.
    ''' </summary>
    Private _Runtime As Double
    Private _DBl As Double
    Private _WBl As Double
    ''' <summary>
    ''' EATSameasCC is only a flag. DBl and WBl keep whatever was assigned to them regardless of its
    ''' value.
    ''' </summary>
    Private _EATSameasCC As Boolean

    Public Property DBrange() As String
        Get
            Return _DBrange
        End Get
        Set(ByVal value As String)
            _DBrange = value
        End Set
    End Property

    Public Property DBo() As Double
        Get
            Return _DBo
        End Get
        Set(ByVal value As Double)
            _DBo = value
        End Set
    End Property

    Public Property WBo() As Double
        Get
            Return _WBo
        End Get
        Set(ByVal value As Double)
            _WBo = value
        End Set
    End Property

    Public Property Cfmo() As Double
        Get
            Return _Cfmo
        End Get
        Set(ByVal value As Double)
            _Cfmo = value
        End Set
    End Property

    Public Property DBr() As Double
        Get
            Return _DBr
        End Get
        Set(ByVal value As Double)
            _DBr = value
        End Set
    End Property

    Public Property WBr() As Double
        Get
            Return _WBr
        End Get
        Set(ByVal value As Double)
            _WBr = value
        End Set
    End Property

    Public Property Cfmr() As Double
        Get
            Return _Cfmr
        End Get
        Set(ByVal value As Double)
            _Cfmr = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the stored value unchanged, with no unit conversion.
    ''' </summary>
    Public Property Runtime() As Double
        Get
            Return _Runtime
        End Get
        Set(ByVal value As Double)
            _Runtime = value
        End Set
    End Property

    Public Property DBl() As Double
        Get
            Return _DBl
        End Get
        Set(ByVal value As Double)
            _DBl = value
        End Set
    End Property

    Public Property WBl() As Double
        Get
            Return _WBl
        End Get
        Set(ByVal value As Double)
            _WBl = value
        End Set
    End Property

    Public Property EATSameasCC() As Boolean
        Get
            Return _EATSameasCC
        End Get
        Set(ByVal value As Boolean)
            _EATSameasCC = value
        End Set
    End Property
End Class
