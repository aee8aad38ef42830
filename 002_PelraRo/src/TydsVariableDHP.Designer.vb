'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("TydsVariableDHP"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class TydsVariableDHP
    Inherits Global.System.Data.DataSet
    
    Private tblVariableDHPTable As tblVariableDHPDataTable
    
    Private tblDHPTempTable As tblDHPTempDataTable
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")> _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("tblVariableDHP")) Is Nothing) Then
                MyBase.Tables.Add(New tblVariableDHPDataTable(ds.Tables("tblVariableDHP")))
            End If
            If (Not (ds.Tables("tblDHPTemp")) Is Nothing) Then
                MyBase.Tables.Add(New tblDHPTempDataTable(ds.Tables("tblDHPTemp")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        Me.GetSerializationData(info, context)
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblVariableDHP() As tblVariableDHPDataTable
        Get
            Return Me.tblVariableDHPTable
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblDHPTemp() As tblDHPTempDataTable
        Get
            Return Me.tblDHPTempTable
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As TydsVariableDHP = CType(MyBase.Clone,TydsVariableDHP)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("tblVariableDHP")) Is Nothing) Then
                MyBase.Tables.Add(New tblVariableDHPDataTable(ds.Tables("tblVariableDHP")))
            End If
            If (Not (ds.Tables("tblDHPTemp")) Is Nothing) Then
                MyBase.Tables.Add(New tblDHPTempDataTable(ds.Tables("tblDHPTemp")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            Me.InitVars
        Else
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tblVariableDHPTable = CType(MyBase.Tables("tblVariableDHP"),tblVariableDHPDataTable)
        If (initTable = true) Then
            If (Not (Me.tblVariableDHPTable) Is Nothing) Then
                Me.tblVariableDHPTable.InitVars
            End If
        End If
        Me.tblDHPTempTable = CType(MyBase.Tables("tblDHPTemp"),tblDHPTempDataTable)
        If (initTable = true) Then
            If (Not (Me.tblDHPTempTable) Is Nothing) Then
                Me.tblDHPTempTable.InitVars
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "TydsVariableDHP"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/TydsVariableDHP.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tblVariableDHPTable = New tblVariableDHPDataTable()
        MyBase.Tables.Add(Me.tblVariableDHPTable)
        Me.tblDHPTempTable = New tblDHPTempDataTable()
        MyBase.Tables.Add(Me.tblDHPTempTable)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblVariableDHP() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializetblDHPTemp() As Boolean
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As TydsVariableDHP = New TydsVariableDHP()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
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
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Class tblVariableDHPRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As tblVariableDHPRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As tblVariableDHPRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As tblVariableDHPRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Class tblDHPTempRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As tblDHPTempRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As tblDHPTempRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As tblDHPTempRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class tblVariableDHPDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblVariableDHPRow)
        
        Private columnCFMs As Global.System.Data.DataColumn
        Private columnDBsi As Global.System.Data.DataColumn
        Private columnWBsi As Global.System.Data.DataColumn
        Private columnRHsi As Global.System.Data.DataColumn
        Private columnCFMe As Global.System.Data.DataColumn
        Private columnDBei As Global.System.Data.DataColumn
        Private columnWBei As Global.System.Data.DataColumn
        Private columnRHei As Global.System.Data.DataColumn
        Private columnODs As Global.System.Data.DataColumn
        Private columnRowss As Global.System.Data.DataColumn
        Private column11 As Global.System.Data.DataColumn
        Private column12 As Global.System.Data.DataColumn
        Private column13 As Global.System.Data.DataColumn
        Private column14 As Global.System.Data.DataColumn
        Private column15 As Global.System.Data.DataColumn
        Private column16 As Global.System.Data.DataColumn
        Private column17 As Global.System.Data.DataColumn
        Private column18 As Global.System.Data.DataColumn
        Private column19 As Global.System.Data.DataColumn
        Private column20 As Global.System.Data.DataColumn
        Private column21 As Global.System.Data.DataColumn
        Private column22 As Global.System.Data.DataColumn
        Private column23 As Global.System.Data.DataColumn
        Private column24 As Global.System.Data.DataColumn
        Private column25 As Global.System.Data.DataColumn
        Private column26 As Global.System.Data.DataColumn
        Private column27 As Global.System.Data.DataColumn
        Private column28 As Global.System.Data.DataColumn
        Private column29 As Global.System.Data.DataColumn
        Private column30 As Global.System.Data.DataColumn
        Private column31 As Global.System.Data.DataColumn
        Private column32 As Global.System.Data.DataColumn
        Private column33 As Global.System.Data.DataColumn
        Private column34 As Global.System.Data.DataColumn
        Private column35 As Global.System.Data.DataColumn
        Private column36 As Global.System.Data.DataColumn
        Private column37 As Global.System.Data.DataColumn
        Private column38 As Global.System.Data.DataColumn
        Private column39 As Global.System.Data.DataColumn
        Private column40 As Global.System.Data.DataColumn
        Private column41 As Global.System.Data.DataColumn
        Private column42 As Global.System.Data.DataColumn
        Private column43 As Global.System.Data.DataColumn
        Private column44 As Global.System.Data.DataColumn
        Private column45 As Global.System.Data.DataColumn
        Private column46 As Global.System.Data.DataColumn
        Private column47 As Global.System.Data.DataColumn
        Private column48 As Global.System.Data.DataColumn
        Private column49 As Global.System.Data.DataColumn
        Private column50 As Global.System.Data.DataColumn
        Private column51 As Global.System.Data.DataColumn
        Private column52 As Global.System.Data.DataColumn
        Private column53 As Global.System.Data.DataColumn
        Private column54 As Global.System.Data.DataColumn
        Private column55 As Global.System.Data.DataColumn
        Private column56 As Global.System.Data.DataColumn
        Private column57 As Global.System.Data.DataColumn
        Private column58 As Global.System.Data.DataColumn
        Private column59 As Global.System.Data.DataColumn
        Private column60 As Global.System.Data.DataColumn
        Private column61 As Global.System.Data.DataColumn
        Private column62 As Global.System.Data.DataColumn
        Private column63 As Global.System.Data.DataColumn
        Private column64 As Global.System.Data.DataColumn
        Private column65 As Global.System.Data.DataColumn
        Private column66 As Global.System.Data.DataColumn
        Private column67 As Global.System.Data.DataColumn
        Private column68 As Global.System.Data.DataColumn
        Private column69 As Global.System.Data.DataColumn
        Private column70 As Global.System.Data.DataColumn
        Private column71 As Global.System.Data.DataColumn
        Private column72 As Global.System.Data.DataColumn
        Private column73 As Global.System.Data.DataColumn
        Private column74 As Global.System.Data.DataColumn
        Private column75 As Global.System.Data.DataColumn
        Private column76 As Global.System.Data.DataColumn
        Private column77 As Global.System.Data.DataColumn
        Private column78 As Global.System.Data.DataColumn
        Private column79 As Global.System.Data.DataColumn
        Private column80 As Global.System.Data.DataColumn
        Private column81 As Global.System.Data.DataColumn
        Private column82 As Global.System.Data.DataColumn
        Private column83 As Global.System.Data.DataColumn
        Private column84 As Global.System.Data.DataColumn
        Private column85 As Global.System.Data.DataColumn
        Private column86 As Global.System.Data.DataColumn
        Private column87 As Global.System.Data.DataColumn
        Private column88 As Global.System.Data.DataColumn
        Private column89 As Global.System.Data.DataColumn
        Private column90 As Global.System.Data.DataColumn
        Private column91 As Global.System.Data.DataColumn
        Private column92 As Global.System.Data.DataColumn
        Private column93 As Global.System.Data.DataColumn
        Private column94 As Global.System.Data.DataColumn
        Private column95 As Global.System.Data.DataColumn
        Private column96 As Global.System.Data.DataColumn
        Private column97 As Global.System.Data.DataColumn
        Private column98 As Global.System.Data.DataColumn
        Private column99 As Global.System.Data.DataColumn
        Private column100 As Global.System.Data.DataColumn
        Private column101 As Global.System.Data.DataColumn
        Private column102 As Global.System.Data.DataColumn
        Private column103 As Global.System.Data.DataColumn
        Private column104 As Global.System.Data.DataColumn
        Private column105 As Global.System.Data.DataColumn
        Private column106 As Global.System.Data.DataColumn
        Private column107 As Global.System.Data.DataColumn
        Private column108 As Global.System.Data.DataColumn
        Private column109 As Global.System.Data.DataColumn
        Private column110 As Global.System.Data.DataColumn
        Private column111 As Global.System.Data.DataColumn
        Private column112 As Global.System.Data.DataColumn
        Private column113 As Global.System.Data.DataColumn
        Private column114 As Global.System.Data.DataColumn
        Private column115 As Global.System.Data.DataColumn
        Private column116 As Global.System.Data.DataColumn
        Private column117 As Global.System.Data.DataColumn
        Private column118 As Global.System.Data.DataColumn
        Private column119 As Global.System.Data.DataColumn
        Private column120 As Global.System.Data.DataColumn
        Private column121 As Global.System.Data.DataColumn
        Private column122 As Global.System.Data.DataColumn
        Private column123 As Global.System.Data.DataColumn
        Private column124 As Global.System.Data.DataColumn
        Private column125 As Global.System.Data.DataColumn
        Private column126 As Global.System.Data.DataColumn
        Private column127 As Global.System.Data.DataColumn
        Private column128 As Global.System.Data.DataColumn
        Private column129 As Global.System.Data.DataColumn
        Private column130 As Global.System.Data.DataColumn
        Private column131 As Global.System.Data.DataColumn
        Private column132 As Global.System.Data.DataColumn
        Private column133 As Global.System.Data.DataColumn
        Private column134 As Global.System.Data.DataColumn
        Private column135 As Global.System.Data.DataColumn
        Private column136 As Global.System.Data.DataColumn
        Private column137 As Global.System.Data.DataColumn
        Private column138 As Global.System.Data.DataColumn
        Private column139 As Global.System.Data.DataColumn
        Private column140 As Global.System.Data.DataColumn
        Private column141 As Global.System.Data.DataColumn
        Private column142 As Global.System.Data.DataColumn
        Private column143 As Global.System.Data.DataColumn
        Private column144 As Global.System.Data.DataColumn
        Private column145 As Global.System.Data.DataColumn
        Private column146 As Global.System.Data.DataColumn
        Private column147 As Global.System.Data.DataColumn
        Private column148 As Global.System.Data.DataColumn
        Private column149 As Global.System.Data.DataColumn
        Private column150 As Global.System.Data.DataColumn
        Private column151 As Global.System.Data.DataColumn
        Private column152 As Global.System.Data.DataColumn
        Private column153 As Global.System.Data.DataColumn
        Private column154 As Global.System.Data.DataColumn
        Private column155 As Global.System.Data.DataColumn
        Private column156 As Global.System.Data.DataColumn
        Private column157 As Global.System.Data.DataColumn
        Private column158 As Global.System.Data.DataColumn
        Private column159 As Global.System.Data.DataColumn
        Private column160 As Global.System.Data.DataColumn
        Private column161 As Global.System.Data.DataColumn
        Private column162 As Global.System.Data.DataColumn
        Private column163 As Global.System.Data.DataColumn
        Private column164 As Global.System.Data.DataColumn
        Private column165 As Global.System.Data.DataColumn
        Private column166 As Global.System.Data.DataColumn
        Private column167 As Global.System.Data.DataColumn
        Private column168 As Global.System.Data.DataColumn
        Private column169 As Global.System.Data.DataColumn
        Private column170 As Global.System.Data.DataColumn
        Private column171 As Global.System.Data.DataColumn
        Private column172 As Global.System.Data.DataColumn
        Private column173 As Global.System.Data.DataColumn
        Private column174 As Global.System.Data.DataColumn
        Private column175 As Global.System.Data.DataColumn
        Private column176 As Global.System.Data.DataColumn
        Private column177 As Global.System.Data.DataColumn
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblVariableDHPRowChanging As tblVariableDHPRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblVariableDHPRowChanged As tblVariableDHPRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblVariableDHPRowDeleting As tblVariableDHPRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event tblVariableDHPRowDeleted As tblVariableDHPRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "tblVariableDHP"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CFMsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCFMs
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DBsiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDBsi
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property WBsiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWBsi
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property RHsiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRHsi
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property CFMeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnCFMe
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property DBeiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDBei
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property WBeiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnWBei
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property RHeiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRHei
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property ODsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnODs
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property RowssColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnRowss
            End Get
        End Property
    End Class
    
End Class
