Option Strict Off
Option Explicit On

Partial Public Class TydsVariableDHP
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblDHPTempDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblDHPTempRow)
        
        Private columnRunTime As Global.System.Data.DataColumn
        
        Private columnDBo As Global.System.Data.DataColumn
        
        Private columnWBo As Global.System.Data.DataColumn
        
        Private columnRHo As Global.System.Data.DataColumn
        
        Private columnWo As Global.System.Data.DataColumn
        
        Private columnVo As Global.System.Data.DataColumn
        
        Private columnHo As Global.System.Data.DataColumn
        
        Private columnMo As Global.System.Data.DataColumn
        
        Private columnTDPo As Global.System.Data.DataColumn
        
        Private columnCpo As Global.System.Data.DataColumn
        
        Private columnCFMo As Global.System.Data.DataColumn
        
        Private columnDBr As Global.System.Data.DataColumn
        
        Private columnWbr As Global.System.Data.DataColumn
        
        Private columnRHr As Global.System.Data.DataColumn
        
        Private columnWr As Global.System.Data.DataColumn
        
        Private columnVr As Global.System.Data.DataColumn
        
        Private columnHr As Global.System.Data.DataColumn
        
        Private columnMr As Global.System.Data.DataColumn
        
        Private columnTDPr As Global.System.Data.DataColumn
        
        Private columnCpr As Global.System.Data.DataColumn
        
        Private columnCFMr As Global.System.Data.DataColumn
        
        Private columnDBl As Global.System.Data.DataColumn
        
        Private columnWbl As Global.System.Data.DataColumn
        
        Private columnRHl As Global.System.Data.DataColumn
        
        Private columnWl As Global.System.Data.DataColumn
        
        Private columnVl As Global.System.Data.DataColumn
        
        Private columnHl As Global.System.Data.DataColumn
        
        Private columnMl As Global.System.Data.DataColumn
        
        Private columnTDPl As Global.System.Data.DataColumn
        
        Private columnCpl As Global.System.Data.DataColumn
        
        Private columnCFMl As Global.System.Data.DataColumn
        
        Private columnSCFMr As Global.System.Data.DataColumn
        
        Private columnSCFMm As Global.System.Data.DataColumn
        
        Private columnVri As Global.System.Data.DataColumn
        
        Private columnTA As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnRunTime = MyBase.Columns("RunTime")
            Me.columnDBo = MyBase.Columns("DBo")
            Me.columnWBo = MyBase.Columns("WBo")
            Me.columnRHo = MyBase.Columns("RHo")
            Me.columnWo = MyBase.Columns("Wo")
            Me.columnVo = MyBase.Columns("Vo")
            Me.columnHo = MyBase.Columns("Ho")
            Me.columnMo = MyBase.Columns("Mo")
            Me.columnTDPo = MyBase.Columns("TDPo")
            Me.columnCpo = MyBase.Columns("Cpo")
            Me.columnCFMo = MyBase.Columns("CFMo")
            Me.columnDBr = MyBase.Columns("DBr")
            Me.columnWbr = MyBase.Columns("Wbr")
            Me.columnRHr = MyBase.Columns("RHr")
            Me.columnWr = MyBase.Columns("Wr")
            Me.columnVr = MyBase.Columns("Vr")
            Me.columnHr = MyBase.Columns("Hr")
            Me.columnMr = MyBase.Columns("Mr")
            Me.columnTDPr = MyBase.Columns("TDPr")
            Me.columnCpr = MyBase.Columns("Cpr")
            Me.columnCFMr = MyBase.Columns("CFMr")
            Me.columnDBl = MyBase.Columns("DBl")
            Me.columnWbl = MyBase.Columns("Wbl")
            Me.columnRHl = MyBase.Columns("RHl")
            Me.columnWl = MyBase.Columns("Wl")
            Me.columnVl = MyBase.Columns("Vl")
            Me.columnHl = MyBase.Columns("Hl")
            Me.columnMl = MyBase.Columns("Ml")
            Me.columnTDPl = MyBase.Columns("TDPl")
            Me.columnCpl = MyBase.Columns("Cpl")
            Me.columnCFMl = MyBase.Columns("CFMl")
            Me.columnSCFMr = MyBase.Columns("SCFMr")
            Me.columnSCFMm = MyBase.Columns("SCFMm")
            Me.columnVri = MyBase.Columns("Vri")
            Me.columnTA = MyBase.Columns("TA")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnRunTime = New Global.System.Data.DataColumn("RunTime", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRunTime)
            Me.columnDBo = New Global.System.Data.DataColumn("DBo", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDBo)
            Me.columnWBo = New Global.System.Data.DataColumn("WBo", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWBo)
            Me.columnRHo = New Global.System.Data.DataColumn("RHo", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRHo)
            Me.columnWo = New Global.System.Data.DataColumn("Wo", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWo)
            Me.columnVo = New Global.System.Data.DataColumn("Vo", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVo)
            Me.columnHo = New Global.System.Data.DataColumn("Ho", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHo)
            Me.columnMo = New Global.System.Data.DataColumn("Mo", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMo)
            Me.columnTDPo = New Global.System.Data.DataColumn("TDPo", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTDPo)
            Me.columnCpo = New Global.System.Data.DataColumn("Cpo", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpo)
            Me.columnCFMo = New Global.System.Data.DataColumn("CFMo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCFMo)
            Me.columnDBr = New Global.System.Data.DataColumn("DBr", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDBr)
            Me.columnWbr = New Global.System.Data.DataColumn("Wbr", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWbr)
            Me.columnRHr = New Global.System.Data.DataColumn("RHr", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRHr)
            Me.columnWr = New Global.System.Data.DataColumn("Wr", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWr)
            Me.columnVr = New Global.System.Data.DataColumn("Vr", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVr)
            Me.columnHr = New Global.System.Data.DataColumn("Hr", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHr)
            Me.columnMr = New Global.System.Data.DataColumn("Mr", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMr)
            Me.columnTDPr = New Global.System.Data.DataColumn("TDPr", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTDPr)
            Me.columnCpr = New Global.System.Data.DataColumn("Cpr", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpr)
            Me.columnCFMr = New Global.System.Data.DataColumn("CFMr", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCFMr)
            Me.columnDBl = New Global.System.Data.DataColumn("DBl", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDBl)
            Me.columnWbl = New Global.System.Data.DataColumn("Wbl", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWbl)
            Me.columnRHl = New Global.System.Data.DataColumn("RHl", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnRHl)
            Me.columnWl = New Global.System.Data.DataColumn("Wl", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnWl)
            Me.columnVl = New Global.System.Data.DataColumn("Vl", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVl)
            Me.columnHl = New Global.System.Data.DataColumn("Hl", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHl)
            Me.columnMl = New Global.System.Data.DataColumn("Ml", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnMl)
            Me.columnTDPl = New Global.System.Data.DataColumn("TDPl", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTDPl)
            Me.columnCpl = New Global.System.Data.DataColumn("Cpl", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCpl)
            Me.columnCFMl = New Global.System.Data.DataColumn("CFMl", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnCFMl)
            Me.columnSCFMr = New Global.System.Data.DataColumn("SCFMr", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSCFMr)
            Me.columnSCFMm = New Global.System.Data.DataColumn("SCFMm", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSCFMm)
            Me.columnVri = New Global.System.Data.DataColumn("Vri", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnVri)
            Me.columnTA = New Global.System.Data.DataColumn("TA", GetType(Double), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTA)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewtblDHPTempRow() As tblDHPTempRow
            Return CType(Me.NewRow,tblDHPTempRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblDHPTempRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblDHPTempRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.tblDHPTempRowChangedEvent) Is Nothing) Then
                RaiseEvent tblDHPTempRowChanged(Me, New tblDHPTempRowChangeEvent(CType(e.Row,tblDHPTempRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.tblDHPTempRowChangingEvent) Is Nothing) Then
                RaiseEvent tblDHPTempRowChanging(Me, New tblDHPTempRowChangeEvent(CType(e.Row,tblDHPTempRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.tblDHPTempRowDeletedEvent) Is Nothing) Then
                RaiseEvent tblDHPTempRowDeleted(Me, New tblDHPTempRowChangeEvent(CType(e.Row,tblDHPTempRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.tblDHPTempRowDeletingEvent) Is Nothing) Then
                RaiseEvent tblDHPTempRowDeleting(Me, New tblDHPTempRowChangeEvent(CType(e.Row,tblDHPTempRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemovetblDHPTempRow(ByVal row As tblDHPTempRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As TydsVariableDHP = New TydsVariableDHP()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "tblDHPTempDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class tblDHPTempRow
        Inherits Global.System.Data.DataRow
        
        Private tableTblDHPTemp As tblDHPTempDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableTblDHPTemp = CType(Me.Table,tblDHPTempDataTable)
            Me.zp = Me.tableTblDHPTemp
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property RunTime() As Integer
            Get
                Try 
                    Return CType(Me(Me.tableTblDHPTemp.RunTimeColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RunTime' in table 'tblDHPTemp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblDHPTemp.RunTimeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DBo() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblDHPTemp.DBoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DBo' in table 'tblDHPTemp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblDHPTemp.DBoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property WBo() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblDHPTemp.WBoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WBo' in table 'tblDHPTemp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblDHPTemp.WBoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property RHo() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblDHPTemp.RHoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RHo' in table 'tblDHPTemp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblDHPTemp.RHoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Wo() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblDHPTemp.WoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Wo' in table 'tblDHPTemp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblDHPTemp.WoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Vo() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblDHPTemp.VoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vo' in table 'tblDHPTemp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblDHPTemp.VoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Ho() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblDHPTemp.HoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Ho' in table 'tblDHPTemp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblDHPTemp.HoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Mo() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblDHPTemp.MoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Mo' in table 'tblDHPTemp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblDHPTemp.MoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TDPo() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblDHPTemp.TDPoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TDPo' in table 'tblDHPTemp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblDHPTemp.TDPoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Cpo() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblDHPTemp.CpoColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpo' in table 'tblDHPTemp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblDHPTemp.CpoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property CFMo() As String
            Get
                Try 
                    Return CType(Me(Me.tableTblDHPTemp.CFMoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'CFMo' in table 'tblDHPTemp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblDHPTemp.CFMoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property DBr() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblDHPTemp.DBrColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'DBr' in table 'tblDHPTemp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblDHPTemp.DBrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Wbr() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblDHPTemp.WbrColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Wbr' in table 'tblDHPTemp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblDHPTemp.WbrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property RHr() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblDHPTemp.RHrColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RHr' in table 'tblDHPTemp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblDHPTemp.RHrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Wr() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblDHPTemp.WrColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Wr' in table 'tblDHPTemp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblDHPTemp.WrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Vr() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblDHPTemp.VrColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Vr' in table 'tblDHPTemp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblDHPTemp.VrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Hr() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblDHPTemp.HrColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Hr' in table 'tblDHPTemp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblDHPTemp.HrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Mr() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblDHPTemp.MrColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Mr' in table 'tblDHPTemp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblDHPTemp.MrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TDPr() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblDHPTemp.TDPrColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TDPr' in table 'tblDHPTemp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblDHPTemp.TDPrColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Cpr() As Double
            Get
                Try 
                    Return CType(Me(Me.tableTblDHPTemp.CprColumn),Double)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Cpr' in table 'tblDHPTemp' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableTblDHPTemp.CprColumn) = value
            End Set
        End Property
        
    End Class
    
End Class
