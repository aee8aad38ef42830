Option Strict Off
Option Explicit On

Partial Public Class TydsVariableDHP
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblVariableDHPDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblVariableDHPRow)
        
        Private wm As Global.System.Data.DataColumn
        
        Private wn As Global.System.Data.DataColumn
        
        Private wo As Global.System.Data.DataColumn
        
        Private wp As Global.System.Data.DataColumn
        
        Private wq As Global.System.Data.DataColumn
        
        Private wr As Global.System.Data.DataColumn
        
        Private ws As Global.System.Data.DataColumn
        
        Private wt As Global.System.Data.DataColumn
        
        Private wu As Global.System.Data.DataColumn
        
        Private wv As Global.System.Data.DataColumn
        
        Private BBAAA As Global.System.Data.DataColumn
        
        Private CBAA0 As Global.System.Data.DataColumn
        
        Private ww As Global.System.Data.DataColumn
        
        Private wx As Global.System.Data.DataColumn
        
        Private wy As Global.System.Data.DataColumn
        
        Private wz As Global.System.Data.DataColumn
        
        Private xa As Global.System.Data.DataColumn
        
        Private xb As Global.System.Data.DataColumn
        
        Private xc As Global.System.Data.DataColumn
        
        Private xd As Global.System.Data.DataColumn
        
        Private xe As Global.System.Data.DataColumn
        
        Private xf As Global.System.Data.DataColumn
        
        Private BCAAA As Global.System.Data.DataColumn
        
        Private CCAA0 As Global.System.Data.DataColumn
        
        Private xg As Global.System.Data.DataColumn
        
        Private xh As Global.System.Data.DataColumn
        
        Private xi As Global.System.Data.DataColumn
        
        Private xj As Global.System.Data.DataColumn
        
        Private xk As Global.System.Data.DataColumn
        
        Private xl As Global.System.Data.DataColumn
        
        Private xm As Global.System.Data.DataColumn
        
        Private xn As Global.System.Data.DataColumn
        
        Private xo As Global.System.Data.DataColumn
        
        Private xp As Global.System.Data.DataColumn
        
        Private BDAAA As Global.System.Data.DataColumn
        
        Private CDAA0 As Global.System.Data.DataColumn
        
        Private xq As Global.System.Data.DataColumn
        
        Private xr As Global.System.Data.DataColumn
        
        Private xt As Global.System.Data.DataColumn
        
        Private xu As Global.System.Data.DataColumn
        
        Private xv As Global.System.Data.DataColumn
        
        Private xw As Global.System.Data.DataColumn
        
        Private xx As Global.System.Data.DataColumn
        
        Private xy As Global.System.Data.DataColumn
        
        Private xz As Global.System.Data.DataColumn
        
        Private ya As Global.System.Data.DataColumn
        
        Private BEAAA As Global.System.Data.DataColumn
        
        Private CEAA0 As Global.System.Data.DataColumn
        
        Private yb As Global.System.Data.DataColumn
        
        Private yc As Global.System.Data.DataColumn
        
        Private yd As Global.System.Data.DataColumn
        
        Private ye As Global.System.Data.DataColumn
        
        Private yf As Global.System.Data.DataColumn
        
        Private yg As Global.System.Data.DataColumn
        
        Private yh As Global.System.Data.DataColumn
        
        Private yi As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property WrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.wm
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property VrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.wn
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property MrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.wo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TDPrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.wp
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property HrColumn() As Global.System.Data.DataColumn
            Get
                Return Me.wq
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property VriColumn() As Global.System.Data.DataColumn
            Get
                Return Me.wr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CprColumn() As Global.System.Data.DataColumn
            Get
                Return Me.ws
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DBlColumn() As Global.System.Data.DataColumn
            Get
                Return Me.wt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property WBlColumn() As Global.System.Data.DataColumn
            Get
                Return Me.wu
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property WlColumn() As Global.System.Data.DataColumn
            Get
                Return Me.wv
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property VlColumn() As Global.System.Data.DataColumn
            Get
                Return Me.BBAAA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property HlColumn() As Global.System.Data.DataColumn
            Get
                Return Me.CBAA0
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property MlColumn() As Global.System.Data.DataColumn
            Get
                Return Me.ww
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TDPlColumn() As Global.System.Data.DataColumn
            Get
                Return Me.wx
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property RHlColumn() As Global.System.Data.DataColumn
            Get
                Return Me.wy
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CplColumn() As Global.System.Data.DataColumn
            Get
                Return Me.wz
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property WBpiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.xa
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property RHpiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.xb
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property WpiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.xc
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property HpiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.xd
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property VpiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.xe
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DBpiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.xf
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DBriColumn() As Global.System.Data.DataColumn
            Get
                Return Me.BCAAA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property WBriColumn() As Global.System.Data.DataColumn
            Get
                Return Me.CCAA0
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property RHriColumn() As Global.System.Data.DataColumn
            Get
                Return Me.xg
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property WriColumn() As Global.System.Data.DataColumn
            Get
                Return Me.xh
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property HriColumn() As Global.System.Data.DataColumn
            Get
                Return Me.xi
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property VoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.xj
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CFMoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.xk
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property PrecoolHotSideColumn() As Global.System.Data.DataColumn
            Get
                Return Me.xl
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property StandardColumn() As Global.System.Data.DataColumn
            Get
                Return Me.xm
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property StandardRateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.xn
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property RefrigerantIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.xo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ModelIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.xp
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property eerColumn() As Global.System.Data.DataColumn
            Get
                Return Me.BDAAA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property costeleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.CDAA0
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property costgasColumn() As Global.System.Data.DataColumn
            Get
                Return Me.xq
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property costbtuhColumn() As Global.System.Data.DataColumn
            Get
                Return Me.xr
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property costActonColumn() As Global.System.Data.DataColumn
            Get
                Return Me.xt
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ertColumn() As Global.System.Data.DataColumn
            Get
                Return Me.xu
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property burnereffColumn() As Global.System.Data.DataColumn
            Get
                Return Me.xv
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property motoreffColumn() As Global.System.Data.DataColumn
            Get
                Return Me.xw
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property faneffColumn() As Global.System.Data.DataColumn
            Get
                Return Me.xx
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property hpinstallasretrofitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.xy
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ESPColumn() As Global.System.Data.DataColumn
            Get
                Return Me.xz
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ESRColumn() As Global.System.Data.DataColumn
            Get
                Return Me.ya
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property MSPHColumn() As Global.System.Data.DataColumn
            Get
                Return Me.BEAAA
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property MSPyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.CEAA0
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property MSRHColumn() As Global.System.Data.DataColumn
            Get
                Return Me.yb
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property MSRyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.yc
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property RuntimeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.yd
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CostFanHColumn() As Global.System.Data.DataColumn
            Get
                Return Me.ye
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CostFanyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.yf
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TotalSavingYColumn() As Global.System.Data.DataColumn
            Get
                Return Me.yg
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SNCEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.yh
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property SNHEColumn() As Global.System.Data.DataColumn
            Get
                Return Me.yi
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As tblVariableDHPRow
            Get
                Return CType(Me.Rows(index),tblVariableDHPRow)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddtblVariableDHPRow(ByVal row As tblVariableDHPRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddtblVariableDHPRow( _
                    ByVal CFMs As Double,  _
                    ByVal DBsi As Double,  _
                    ByVal WBsi As Double,  _
                    ByVal RHsi As Double,  _
                    ByVal CFMe As Double,  _
                    ByVal DBei As Double,  _
                    ByVal WBei As Double,  _
                    ByVal RHei As Double,  _
                    ByVal ODs As String,  _
                    ByVal Rowss As String,  _
                    ByVal Rowse As String,  _
                    ByVal Densitys As String,  _
                    ByVal FHs As String,  _
                    ByVal FHe As String,  _
                    ByVal FLs As String,  _
                    ByVal FLe As String,  _
                    ByVal Wsi As Double,  _
                    ByVal Msi As String,  _
                    ByVal TDPsi As String,  _
                    ByVal Cpsi As String,  _
                    ByVal Wei As Double,  _
                    ByVal Mei As String,  _
                    ByVal TDPei As Double,  _
                    ByVal Cpei As Double,  _
                    ByVal SCFMs As String,  _
                    ByVal SCFMe As String,  _
                    ByVal SFs As Double,  _
                    ByVal SFe As Double,  _
                    ByVal SFPMs As Double,  _
                    ByVal SFPMe As Double,  _
                    ByVal TDPp As String,  _
                    ByVal SFPMp As Double,  _
                    ByVal SFPMr As Double,  _
                    ByVal SCFMp As Double,  _
                    ByVal FHp As String,  _
                    ByVal FLp As String,  _
                    ByVal SCFMr As Double,  _
                    ByVal FHr As Double,  _
                    ByVal FLr As Double,  _
                    ByVal Cppi As Double,  _
                    ByVal Cpri As Double,  _
                    ByVal Rowsr As String,  _
                    ByVal Rowsp As Decimal,  _
                    ByVal Densityp As String,  _
                    ByVal Densityr As String,  _
                    ByVal ODr As String,  _
                    ByVal ODp As String,  _
                    ByVal DBpo As Double,  _
                    ByVal FTp As String,  _
                    ByVal FTr As String,  _
                    ByVal Wpo As Double,  _
                    ByVal Qp As Double,  _
                    ByVal Qr As Double,  _
                    ByVal Hro As Double,  _
                    ByVal Hpo As Double,  _
                    ByVal Wp As Double,  _
                    ByVal Wcc As Double,  _
                    ByVal dTp As Double,  _
                    ByVal dTr As Double,  _
                    ByVal DBro As Double,  _
                    ByVal Wro As Double,  _
                    ByVal Vpo As Double,  _
                    ByVal Vro As Double,  _
                    ByVal WBpo As Double,  _
                    ByVal WBro As Double,  _
                    ByVal RHpo As Double,  _
                    ByVal RHro As Double,  _
                    ByVal Qcc As Double,  _
                    ByVal SFp As Double,  _
                    ByVal SFr As Double,  _
                    ByVal dTcc As Double,  _
                    ByVal SCFMm As Double,  _
                    ByVal TransRp As Double,  _
                    ByVal TransRr As Double,  _
                    ByVal Calculation As String,  _
                    ByVal UnitType As String,  _
                    ByVal dPr As Double,  _
                    ByVal dPp As Double,  _
                    ByVal DBso As Double,  _
                    ByVal WBso As Double,  _
                    ByVal RHso As Double,  _
                    ByVal Wso As Double,  _
                    ByVal Vso As Double,  _
                    ByVal Hso As Double,  _
                    ByVal SupplyDeltP As Double,  _
                    ByVal SupplyHeatTransfered As Double,  _
                    ByVal SupplyDeltT As Double,  _
                    ByVal SupplyTransRation As Double,  _
                    ByVal SupplyCondensation As Double,  _
                    ByVal DBeo As Double,  _
                    ByVal WBeo As Double,  _
                    ByVal RHeo As Double,  _
                    ByVal Weo As Double,  _
                    ByVal Veo As Double,  _
                    ByVal Heo As Double,  _
                    ByVal ExhaustDeltP As Double,  _
                    ByVal ExhaustHeatTransfered As Double,  _
                    ByVal ExhaustDeltT As Double,  _
                    ByVal ExhaustTransRation As Double,  _
                    ByVal ExhaustCondensation As Double,  _
                    ByVal InputFC As String,  _
                    ByVal Vsi As Double,  _
                    ByVal Hsi As Double,  _
                    ByVal Vei As Double,  _
                    ByVal Hei As Double,  _
                    ByVal DBo As String,  _
                    ByVal WBo As String,  _
                    ByVal RHo As String,  _
                    ByVal CFMr As Double,  _
                    ByVal DBr As String,  _
                    ByVal WBr As String,  _
                    ByVal RHr As String,  _
                    ByVal Elevation As String,  _
                    ByVal optAirStandard As Boolean,  _
                    ByVal CFMl As String,  _
                    ByVal TDPri As String,  _
                    ByVal WO As Double,  _
                    ByVal Mo As Double,  _
                    ByVal Ho As Double,  _
                    ByVal TDPo As Double,  _
                    ByVal CPo As Double,  _
                    ByVal Wr As Double,  _
                    ByVal Vr As Double,  _
                    ByVal Mr As Double,  _
                    ByVal TDPr As Double,  _
                    ByVal Hr As Double,  _
                    ByVal Vri As Double,  _
                    ByVal Cpr As Double,  _
                    ByVal DBl As Double,  _
                    ByVal WBl As Double,  _
                    ByVal Wl As Double,  _
                    ByVal Vl As Double,  _
                    ByVal Hl As Double,  _
                    ByVal Ml As Double,  _
                    ByVal TDPl As Double,  _
                    ByVal RHl As Double,  _
                    ByVal Cpl As Double,  _
                    ByVal WBpi As Double,  _
                    ByVal RHpi As Double,  _
                    ByVal Wpi As Double,  _
                    ByVal Hpi As Double,  _
                    ByVal Vpi As Double,  _
                    ByVal DBpi As Double,  _
                    ByVal DBri As Double,  _
                    ByVal WBri As Double,  _
                    ByVal RHri As Double,  _
                    ByVal Wri As Double,  _
                    ByVal Hri As Double,  _
                    ByVal Vo As Double,  _
                    ByVal CFMo As Double,  _
                    ByVal PrecoolHotSide As Boolean,  _
                    ByVal Standard As String,  _
                    ByVal StandardRate As String,  _
                    ByVal RefrigerantID As Integer,  _
                    ByVal ModelID As Integer,  _
                    ByVal eer As Double,  _
                    ByVal costele As Double,  _
                    ByVal costgas As Double,  _
                    ByVal costbtuh As Double,  _
                    ByVal costActon As Double,  _
                    ByVal ert As String,  _
                    ByVal burnereff As Double,  _
                    ByVal motoreff As Double,  _
                    ByVal faneff As Double,  _
                    ByVal hpinstallasretrofit As Boolean,  _
                    ByVal ESP As Double,  _
                    ByVal ESR As Double,  _
                    ByVal MSPH As Double,  _
                    ByVal MSPy As Double,  _
                    ByVal MSRH As Double,  _
                    ByVal MSRy As Double,  _
                    ByVal Runtime As Integer,  _
                    ByVal CostFanH As Double,  _
                    ByVal CostFany As Double,  _
                    ByVal TotalSavingY As Double,  _
                    ByVal SNCE As Double,  _
                    ByVal SNHE As Double) As tblVariableDHPRow
            Dim rowtblVariableDHPRow As tblVariableDHPRow = CType(Me.NewRow,tblVariableDHPRow)
            Dim columnValuesArray() As Object = New Object() {CFMs, DBsi, WBsi, RHsi, CFMe, DBei, WBei, RHei, ODs, Rowss, Rowse, Densitys, FHs, FHe, FLs, FLe, Wsi, Msi, TDPsi, Cpsi, Wei, Mei, TDPei, Cpei, SCFMs, SCFMe, SFs, SFe, SFPMs, SFPMe, TDPp, SFPMp, SFPMr, SCFMp, FHp, FLp, SCFMr, FHr, FLr, Cppi, Cpri, Rowsr, Rowsp, Densityp, Densityr, ODr, ODp, DBpo, FTp, FTr, Wpo, Qp, Qr, Hro, Hpo, Wp, Wcc, dTp, dTr, DBro, Wro, Vpo, Vro, WBpo, WBro, RHpo, RHro, Qcc, SFp, SFr, dTcc, SCFMm, TransRp, TransRr, Calculation, UnitType, dPr, dPp, DBso, WBso, RHso, Wso, Vso, Hso, SupplyDeltP, SupplyHeatTransfered, SupplyDeltT, SupplyTransRation, SupplyCondensation, DBeo, WBeo, RHeo, Weo, Veo, Heo, ExhaustDeltP, ExhaustHeatTransfered, ExhaustDeltT, ExhaustTransRation, ExhaustCondensation, InputFC, Vsi, Hsi, Vei, Hei, DBo, WBo, RHo, CFMr, DBr, WBr, RHr, Elevation, optAirStandard, CFMl, TDPri, WO, Mo, Ho, TDPo, CPo, Wr, Vr, Mr, TDPr, Hr, Vri, Cpr, DBl, WBl, Wl, Vl, Hl, Ml, TDPl, RHl, Cpl, WBpi, RHpi, Wpi, Hpi, Vpi, DBpi, DBri, WBri, RHri, Wri, Hri, Vo, CFMo, PrecoolHotSide, Standard, StandardRate, RefrigerantID, ModelID, eer, costele, costgas, costbtuh, costActon, ert, burnereff, motoreff, faneff, hpinstallasretrofit, ESP, ESR, MSPH, MSPy, MSRH, MSRy, Runtime, CostFanH, CostFany, TotalSavingY, SNCE, SNHE}
            rowtblVariableDHPRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowtblVariableDHPRow)
            Return rowtblVariableDHPRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblVariableDHPDataTable = CType(MyBase.Clone,tblVariableDHPDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblVariableDHPDataTable()
        End Function
        
    End Class
    
End Class
