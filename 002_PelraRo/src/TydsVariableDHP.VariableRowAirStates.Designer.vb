Option Strict Off
Option Explicit On

Partial Public Class TydsVariableDHP
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblVariableDHPRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property WBr() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.WBrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WBr' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.WBrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property RHr() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.RHrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RHr' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.RHrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Elevation() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.ElevationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Elevation' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.ElevationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property optAirStandard() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.optAirStandardColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'optAirStandard' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.optAirStandardColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property CFMl() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.CFMlColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CFMl' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.CFMlColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TDPri() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.TDPriColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TDPri' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.TDPriColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property WO() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.WOColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Wo' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.WOColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Mo() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.MoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Mo' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.MoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Ho() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.HoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Ho' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.HoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TDPo() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.TDPoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TDPo' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.TDPoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property CPo() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.CPoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CPo' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.CPoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Wr() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.WrColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Wr' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.WrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Vr() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.VrColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vr' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.VrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Mr() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.MrColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Mr' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.MrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TDPr() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.TDPrColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TDPr' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.TDPrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Hr() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.HrColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Hr' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.HrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Vri() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.VriColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vri' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.VriColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Cpr() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.CprColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpr' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.CprColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DBl() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.DBlColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DBl' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.DBlColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property WBl() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.WBlColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WBl' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.WBlColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Wl() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.WlColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Wl' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.WlColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Vl() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.VlColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vl' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.VlColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Hl() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.HlColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Hl' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.HlColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Ml() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.MlColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Ml' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.MlColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TDPl() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.TDPlColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TDPl' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.TDPlColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property RHl() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.RHlColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RHl' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.RHlColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Cpl() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.CplColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpl' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.CplColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property WBpi() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.WBpiColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WBpi' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.WBpiColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property RHpi() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.RHpiColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RHpi' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.RHpiColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Wpi() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.WpiColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Wpi' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.WpiColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Hpi() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.HpiColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Hpi' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.HpiColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Vpi() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.VpiColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vpi' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.VpiColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DBpi() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.DBpiColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DBpi' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.DBpiColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DBri() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.DBriColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DBri' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.DBriColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property WBri() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.WBriColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WBri' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.WBriColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property RHri() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.RHriColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RHri' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.RHriColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Wri() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.WriColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Wri' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.WriColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Hri() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.HriColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Hri' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.HriColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Vo() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.VoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vo' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.VoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property CFMo() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.CFMoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CFMo' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.CFMoColumn) = value
            End Set
        End Property
    End Class
    
End Class
