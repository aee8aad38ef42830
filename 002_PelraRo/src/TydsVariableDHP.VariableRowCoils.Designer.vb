Partial Public Class TydsVariableDHP
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblVariableDHPRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TDPp() As String
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.TDPpColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TDPp' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.TDPpColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SFPMp() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.SFPMpColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SFPMp' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.SFPMpColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SFPMr() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.SFPMrColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SFPMr' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.SFPMrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SCFMp() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.SCFMpColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SCFMp' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.SCFMpColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property FHp() As String
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.FHpColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FHp' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.FHpColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property FLp() As String
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.FLpColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FLp' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.FLpColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SCFMr() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.SCFMrColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SCFMr' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.SCFMrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property FHr() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.FHrColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FHr' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.FHrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property FLr() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.FLrColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FLr' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.FLrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Cppi() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.CppiColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cppi' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.CppiColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Cpri() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.CpriColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpri' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.CpriColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Rowsr() As String
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.RowsrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Rowsr' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.RowsrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Rowsp() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.RowspColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Rowsp' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.RowspColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Densityp() As String
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.DensitypColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Densityp' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.DensitypColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Densityr() As String
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.DensityrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Densityr' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.DensityrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ODr() As String
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.ODrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ODr' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.ODrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property ODp() As String
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.ODpColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ODp' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.ODpColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DBpo() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.DBpoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DBpo' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.DBpoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property FTp() As String
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.FTpColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FTp' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.FTpColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property FTr() As String
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.FTrColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'FTr' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.FTrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Wpo() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.WpoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Wpo' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.WpoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Qp() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.QpColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Qp' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.QpColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Qr() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.QrColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Qr' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.QrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Hro() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.HroColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Hro' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.HroColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Hpo() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.HpoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Hpo' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.HpoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Wp() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.WpColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Wp' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.WpColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Wcc() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.WccColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Wcc' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.WccColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dTp() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.dTpColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dTp' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.dTpColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property dTr() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.dTrColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'dTr' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.dTrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DBro() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.DBroColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DBro' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.DBroColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Wro() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.WroColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Wro' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.WroColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Vpo() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.VpoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vpo' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.VpoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Vro() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.VroColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vro' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.VroColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property WBpo() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.WBpoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WBpo' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.WBpoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property WBro() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.WBroColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WBro' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.WBroColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property RHpo() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.RHpoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RHpo' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.RHpoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property RHro() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.RHroColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RHro' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.RHroColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Qcc() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.QccColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Qcc' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.QccColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SFp() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.SFpColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SFp' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.SFpColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property SFr() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblVariableDHP.SFrColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'SFr' in table 'tblVariableDHP' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblVariableDHP.SFrColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
