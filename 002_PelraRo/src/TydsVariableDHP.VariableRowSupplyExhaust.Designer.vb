Partial Public Class TydsVariableDHP
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblVariableDHPRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dTcc() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.dTccColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dTcc' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.dTccColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SCFMm() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.SCFMmColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SCFMm' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.SCFMmColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TransRp() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.TransRpColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TransRp' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.TransRpColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TransRr() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.TransRrColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TransRr' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.TransRrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Calculation() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.CalculationColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Calculation' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.CalculationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property UnitType() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.UnitTypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'UnitType' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.UnitTypeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dPr() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.dPrColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dPr' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.dPrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dPp() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.dPpColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dPp' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.dPpColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DBso() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.DBsoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DBso' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.DBsoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property WBso() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.WBsoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WBso' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.WBsoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property RHso() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.RHsoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RHso' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.RHsoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Wso() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.WsoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Wso' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.WsoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Vso() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.VsoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vso' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.VsoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Hso() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.HsoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Hso' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.HsoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SupplyDeltP() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.SupplyDeltPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SupplyDeltP' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.SupplyDeltPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SupplyHeatTransfered() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.SupplyHeatTransferedColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SupplyHeatTransfered' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.SupplyHeatTransferedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SupplyDeltT() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.SupplyDeltTColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SupplyDeltT' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.SupplyDeltTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SupplyTransRation() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.SupplyTransRationColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SupplyTransRation' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.SupplyTransRationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SupplyCondensation() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.SupplyCondensationColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SupplyCondensation' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.SupplyCondensationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DBeo() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.DBeoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DBeo' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.DBeoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property WBeo() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.WBeoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WBeo' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.WBeoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property RHeo() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.RHeoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RHeo' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.RHeoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Weo() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.WeoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Weo' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.WeoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Veo() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.VeoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Veo' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.VeoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Heo() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.HeoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Heo' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.HeoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ExhaustDeltP() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.ExhaustDeltPColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExhaustDeltP' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.ExhaustDeltPColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ExhaustHeatTransfered() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.ExhaustHeatTransferedColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExhaustHeatTransfered' in table 'tblVariableDHP' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.ExhaustHeatTransferedColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ExhaustDeltT() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.ExhaustDeltTColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExhaustDeltT' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.ExhaustDeltTColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ExhaustTransRation() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.ExhaustTransRationColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExhaustTransRation' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.ExhaustTransRationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ExhaustCondensation() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.ExhaustCondensationColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ExhaustCondensation' in table 'tblVariableDHP' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.ExhaustCondensationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property InputFC() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.InputFCColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'InputFC' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.InputFCColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Vsi() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.VsiColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vsi' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.VsiColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Hsi() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.HsiColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Hsi' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.HsiColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Vei() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.VeiColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vei' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.VeiColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Hei() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.HeiColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Hei' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.HeiColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DBo() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.DBoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DBo' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.DBoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property WBo() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.WBoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WBo' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.WBoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property RHo() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.RHoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RHo' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.RHoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property CFMr() As Double
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.CFMrColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CFMr' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.CFMrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DBr() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblVariableDHP.DBrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DBr' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblVariableDHP.DBrColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
