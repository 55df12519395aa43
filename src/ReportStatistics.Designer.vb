Option Strict Off
Option Explicit On

'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("ReportStatistics"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class ReportStatistics
    Inherits Global.System.Data.DataSet
    
    Private tablevwStats As vwStatsDataTable
    
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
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
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            If (Not (ds.Tables("vwStats")) Is Nothing) Then
                MyBase.Tables.Add(New vwStatsDataTable(ds.Tables("vwStats")))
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
    Public ReadOnly Property vwStats() As vwStatsDataTable
        Get
            Return Me.tablevwStats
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
        Dim cln As ReportStatistics = CType(MyBase.Clone,ReportStatistics)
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
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXml(reader)
            If (Not (ds.Tables("vwStats")) Is Nothing) Then
                MyBase.Tables.Add(New vwStatsDataTable(ds.Tables("vwStats")))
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
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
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
        Me.tablevwStats = CType(MyBase.Tables("vwStats"),vwStatsDataTable)
        If (initTable = true) Then
            If (Not (Me.tablevwStats) Is Nothing) Then
                Me.tablevwStats.InitVars
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Sub InitClass()
        Me.DataSetName = "ReportStatistics"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/ReportStatistics.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tablevwStats = New vwStatsDataTable
        MyBase.Tables.Add(Me.tablevwStats)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Private Function ShouldSerializevwStats() As Boolean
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
        Dim ds As ReportStatistics = New ReportStatistics
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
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
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Delegate Sub vwStatsRowChangeEventHandler(ByVal sender As Object, ByVal e As vwStatsRowChangeEvent)
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class vwStatsDataTable
        Inherits Global.System.Data.TypedTableBase(Of vwStatsRow)
        
        Private columnGameDayID As Global.System.Data.DataColumn
        
        Private columnGameDayDate As Global.System.Data.DataColumn
        
        Private columnQuarter1Total As Global.System.Data.DataColumn
        
        Private columnQuarter1Timeout As Global.System.Data.DataColumn
        
        Private columnQuarter2Total As Global.System.Data.DataColumn
        
        Private columnQuarter2Timeout As Global.System.Data.DataColumn
        
        Private columnQuarter3Total As Global.System.Data.DataColumn
        
        Private columnQuarter3Timeout As Global.System.Data.DataColumn
        
        Private columnQuarter4Total As Global.System.Data.DataColumn
        
        Private columnQuarter4Timeout As Global.System.Data.DataColumn
        
        Private columnHomeClubID As Global.System.Data.DataColumn
        
        Private columnHomeClubName As Global.System.Data.DataColumn
        
        Private columnHomeClubNickNAme As Global.System.Data.DataColumn
        
        Private columnHomeClubLocation As Global.System.Data.DataColumn
        
        Private columnHomeClubLogo As Global.System.Data.DataColumn
        
        Private columnHomeClubGuernsey As Global.System.Data.DataColumn
        
        Private columnOppoClubID As Global.System.Data.DataColumn
        
        Private columnOppoClubName As Global.System.Data.DataColumn
        
        Private columnOppoClubNickName As Global.System.Data.DataColumn
        
        Private columnOppoClubLocation As Global.System.Data.DataColumn
        
        Private columnOppoClubLogo As Global.System.Data.DataColumn
        
        Private columnOppoClubGuernsey As Global.System.Data.DataColumn
        
        Private columnTimeOnGroundQuarter1TimeOnField As Global.System.Data.DataColumn
        
        Private columnTimeOnGroundQuarter1TimeOnBench As Global.System.Data.DataColumn
        
        Private columnTimeOnGroundQuarter1BenchCount As Global.System.Data.DataColumn
        
        Private columnTimeOnGroundQuarter2TimeOnBench As Global.System.Data.DataColumn
        
        Private columnTimeOnGroundQuarter2TimeOnField As Global.System.Data.DataColumn
        
        Private columnTimeOnGroundQuarter2BenchCount As Global.System.Data.DataColumn
        
        Private columnTimeOnGroundQuarter3TimeOnField As Global.System.Data.DataColumn
        
        Private columnTimeOnGroundQuarter3TimeOnBench As Global.System.Data.DataColumn
        
        Private columnTimeOnGroundQuarter3BenchCount As Global.System.Data.DataColumn
        
        Private columnTimeOnGroundQuarter4TimeOnField As Global.System.Data.DataColumn
        
        Private columnTimeOnGroundQuarter4TimeOnBench As Global.System.Data.DataColumn
        
        Private columnTimeOnGroundQuarter4BenchCount As Global.System.Data.DataColumn
        
        Private columnTimeOnGroundCurrentlyOnBench As Global.System.Data.DataColumn
        
        Private columnTimeOnGroundBenchCount As Global.System.Data.DataColumn
        
        Private columnPlayerFullName As Global.System.Data.DataColumn
        
        Private columnPlayerAbbrName As Global.System.Data.DataColumn
        
        Private columnPlayerGuernseyNum As Global.System.Data.DataColumn
        
        Private columnPlayerPosition As Global.System.Data.DataColumn
        
        Private columnPlayerTag As Global.System.Data.DataColumn
        
        Private columnPlayerNote As Global.System.Data.DataColumn
        
        Private columnPlayerSortOrder As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "vwStats"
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
        Public ReadOnly Property GameDayIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGameDayID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property GameDayDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnGameDayDate
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Quarter1TotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnQuarter1Total
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Quarter1TimeoutColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnQuarter1Timeout
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Quarter2TotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnQuarter2Total
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Quarter2TimeoutColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnQuarter2Timeout
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Quarter3TotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnQuarter3Total
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Quarter3TimeoutColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnQuarter3Timeout
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Quarter4TotalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnQuarter4Total
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Quarter4TimeoutColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnQuarter4Timeout
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property HomeClubIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHomeClubID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property HomeClubNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHomeClubName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property HomeClubNickNAmeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHomeClubNickNAme
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property HomeClubLocationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHomeClubLocation
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property HomeClubLogoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHomeClubLogo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property HomeClubGuernseyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHomeClubGuernsey
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property OppoClubIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOppoClubID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property OppoClubNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOppoClubName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property OppoClubNickNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOppoClubNickName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property OppoClubLocationColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOppoClubLocation
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property OppoClubLogoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOppoClubLogo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property OppoClubGuernseyColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnOppoClubGuernsey
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TimeOnGroundQuarter1TimeOnFieldColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTimeOnGroundQuarter1TimeOnField
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TimeOnGroundQuarter1TimeOnBenchColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTimeOnGroundQuarter1TimeOnBench
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TimeOnGroundQuarter1BenchCountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTimeOnGroundQuarter1BenchCount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TimeOnGroundQuarter2TimeOnBenchColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTimeOnGroundQuarter2TimeOnBench
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TimeOnGroundQuarter2TimeOnFieldColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTimeOnGroundQuarter2TimeOnField
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TimeOnGroundQuarter2BenchCountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTimeOnGroundQuarter2BenchCount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TimeOnGroundQuarter3TimeOnFieldColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTimeOnGroundQuarter3TimeOnField
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TimeOnGroundQuarter3TimeOnBenchColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTimeOnGroundQuarter3TimeOnBench
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TimeOnGroundQuarter3BenchCountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTimeOnGroundQuarter3BenchCount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TimeOnGroundQuarter4TimeOnFieldColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTimeOnGroundQuarter4TimeOnField
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TimeOnGroundQuarter4TimeOnBenchColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTimeOnGroundQuarter4TimeOnBench
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TimeOnGroundQuarter4BenchCountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTimeOnGroundQuarter4BenchCount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TimeOnGroundCurrentlyOnBenchColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTimeOnGroundCurrentlyOnBench
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property TimeOnGroundBenchCountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTimeOnGroundBenchCount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property PlayerFullNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPlayerFullName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property PlayerAbbrNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPlayerAbbrName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property PlayerGuernseyNumColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPlayerGuernseyNum
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property PlayerPositionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPlayerPosition
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property PlayerTagColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPlayerTag
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property PlayerNoteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPlayerNote
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property PlayerSortOrderColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPlayerSortOrder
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As vwStatsRow
            Get
                Return CType(Me.Rows(index),vwStatsRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event vwStatsRowChanging As vwStatsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event vwStatsRowChanged As vwStatsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event vwStatsRowDeleting As vwStatsRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event vwStatsRowDeleted As vwStatsRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddvwStatsRow(ByVal row As vwStatsRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddvwStatsRow( _
                    ByVal GameDayID As System.Guid,  _
                    ByVal GameDayDate As Date,  _
                    ByVal Quarter1Total As Integer,  _
                    ByVal Quarter1Timeout As Integer,  _
                    ByVal Quarter2Total As Integer,  _
                    ByVal Quarter2Timeout As Integer,  _
                    ByVal Quarter3Total As Integer,  _
                    ByVal Quarter3Timeout As Integer,  _
                    ByVal Quarter4Total As Integer,  _
                    ByVal Quarter4Timeout As Integer,  _
                    ByVal HomeClubID As System.Guid,  _
                    ByVal HomeClubName As String,  _
                    ByVal HomeClubNickNAme As String,  _
                    ByVal HomeClubLocation As String,  _
                    ByVal HomeClubLogo() As Byte,  _
                    ByVal HomeClubGuernsey() As Byte,  _
                    ByVal OppoClubID As System.Guid,  _
                    ByVal OppoClubName As String,  _
                    ByVal OppoClubNickName As String,  _
                    ByVal OppoClubLocation As String,  _
                    ByVal OppoClubLogo() As Byte,  _
                    ByVal OppoClubGuernsey() As Byte,  _
                    ByVal TimeOnGroundQuarter1TimeOnField As Long,  _
                    ByVal TimeOnGroundQuarter1TimeOnBench As Long,  _
                    ByVal TimeOnGroundQuarter1BenchCount As Integer,  _
                    ByVal TimeOnGroundQuarter2TimeOnBench As Long,  _
                    ByVal TimeOnGroundQuarter2TimeOnField As Long,  _
                    ByVal TimeOnGroundQuarter2BenchCount As Integer,  _
                    ByVal TimeOnGroundQuarter3TimeOnField As Long,  _
                    ByVal TimeOnGroundQuarter3TimeOnBench As Long,  _
                    ByVal TimeOnGroundQuarter3BenchCount As Integer,  _
                    ByVal TimeOnGroundQuarter4TimeOnField As Long,  _
                    ByVal TimeOnGroundQuarter4TimeOnBench As Long,  _
                    ByVal TimeOnGroundQuarter4BenchCount As Integer,  _
                    ByVal TimeOnGroundCurrentlyOnBench As Boolean,  _
                    ByVal TimeOnGroundBenchCount As Integer,  _
                    ByVal PlayerFullName As String,  _
                    ByVal PlayerAbbrName As String,  _
                    ByVal PlayerGuernseyNum As Integer,  _
                    ByVal PlayerPosition As String,  _
                    ByVal PlayerTag As String,  _
                    ByVal PlayerNote As String,  _
                    ByVal PlayerSortOrder As Integer) As vwStatsRow
            Dim rowvwStatsRow As vwStatsRow = CType(Me.NewRow,vwStatsRow)
            Dim columnValuesArray() As Object = New Object() {GameDayID, GameDayDate, Quarter1Total, Quarter1Timeout, Quarter2Total, Quarter2Timeout, Quarter3Total, Quarter3Timeout, Quarter4Total, Quarter4Timeout, HomeClubID, HomeClubName, HomeClubNickNAme, HomeClubLocation, HomeClubLogo, HomeClubGuernsey, OppoClubID, OppoClubName, OppoClubNickName, OppoClubLocation, OppoClubLogo, OppoClubGuernsey, TimeOnGroundQuarter1TimeOnField, TimeOnGroundQuarter1TimeOnBench, TimeOnGroundQuarter1BenchCount, TimeOnGroundQuarter2TimeOnBench, TimeOnGroundQuarter2TimeOnField, TimeOnGroundQuarter2BenchCount, TimeOnGroundQuarter3TimeOnField, TimeOnGroundQuarter3TimeOnBench, TimeOnGroundQuarter3BenchCount, TimeOnGroundQuarter4TimeOnField, TimeOnGroundQuarter4TimeOnBench, TimeOnGroundQuarter4BenchCount, TimeOnGroundCurrentlyOnBench, TimeOnGroundBenchCount, PlayerFullName, PlayerAbbrName, PlayerGuernseyNum, PlayerPosition, PlayerTag, PlayerNote, PlayerSortOrder}
            rowvwStatsRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowvwStatsRow)
            Return rowvwStatsRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As vwStatsDataTable = CType(MyBase.Clone,vwStatsDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New vwStatsDataTable
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnGameDayID = MyBase.Columns("GameDayID")
            Me.columnGameDayDate = MyBase.Columns("GameDayDate")
            Me.columnQuarter1Total = MyBase.Columns("Quarter1Total")
            Me.columnQuarter1Timeout = MyBase.Columns("Quarter1Timeout")
            Me.columnQuarter2Total = MyBase.Columns("Quarter2Total")
            Me.columnQuarter2Timeout = MyBase.Columns("Quarter2Timeout")
            Me.columnQuarter3Total = MyBase.Columns("Quarter3Total")
            Me.columnQuarter3Timeout = MyBase.Columns("Quarter3Timeout")
            Me.columnQuarter4Total = MyBase.Columns("Quarter4Total")
            Me.columnQuarter4Timeout = MyBase.Columns("Quarter4Timeout")
            Me.columnHomeClubID = MyBase.Columns("HomeClubID")
            Me.columnHomeClubName = MyBase.Columns("HomeClubName")
            Me.columnHomeClubNickNAme = MyBase.Columns("HomeClubNickNAme")
            Me.columnHomeClubLocation = MyBase.Columns("HomeClubLocation")
            Me.columnHomeClubLogo = MyBase.Columns("HomeClubLogo")
            Me.columnHomeClubGuernsey = MyBase.Columns("HomeClubGuernsey")
            Me.columnOppoClubID = MyBase.Columns("OppoClubID")
            Me.columnOppoClubName = MyBase.Columns("OppoClubName")
            Me.columnOppoClubNickName = MyBase.Columns("OppoClubNickName")
            Me.columnOppoClubLocation = MyBase.Columns("OppoClubLocation")
            Me.columnOppoClubLogo = MyBase.Columns("OppoClubLogo")
            Me.columnOppoClubGuernsey = MyBase.Columns("OppoClubGuernsey")
            Me.columnTimeOnGroundQuarter1TimeOnField = MyBase.Columns("TimeOnGroundQuarter1TimeOnField")
            Me.columnTimeOnGroundQuarter1TimeOnBench = MyBase.Columns("TimeOnGroundQuarter1TimeOnBench")
            Me.columnTimeOnGroundQuarter1BenchCount = MyBase.Columns("TimeOnGroundQuarter1BenchCount")
            Me.columnTimeOnGroundQuarter2TimeOnBench = MyBase.Columns("TimeOnGroundQuarter2TimeOnBench")
            Me.columnTimeOnGroundQuarter2TimeOnField = MyBase.Columns("TimeOnGroundQuarter2TimeOnField")
            Me.columnTimeOnGroundQuarter2BenchCount = MyBase.Columns("TimeOnGroundQuarter2BenchCount")
            Me.columnTimeOnGroundQuarter3TimeOnField = MyBase.Columns("TimeOnGroundQuarter3TimeOnField")
            Me.columnTimeOnGroundQuarter3TimeOnBench = MyBase.Columns("TimeOnGroundQuarter3TimeOnBench")
            Me.columnTimeOnGroundQuarter3BenchCount = MyBase.Columns("TimeOnGroundQuarter3BenchCount")
            Me.columnTimeOnGroundQuarter4TimeOnField = MyBase.Columns("TimeOnGroundQuarter4TimeOnField")
            Me.columnTimeOnGroundQuarter4TimeOnBench = MyBase.Columns("TimeOnGroundQuarter4TimeOnBench")
            Me.columnTimeOnGroundQuarter4BenchCount = MyBase.Columns("TimeOnGroundQuarter4BenchCount")
            Me.columnTimeOnGroundCurrentlyOnBench = MyBase.Columns("TimeOnGroundCurrentlyOnBench")
            Me.columnTimeOnGroundBenchCount = MyBase.Columns("TimeOnGroundBenchCount")
            Me.columnPlayerFullName = MyBase.Columns("PlayerFullName")
            Me.columnPlayerAbbrName = MyBase.Columns("PlayerAbbrName")
            Me.columnPlayerGuernseyNum = MyBase.Columns("PlayerGuernseyNum")
            Me.columnPlayerPosition = MyBase.Columns("PlayerPosition")
            Me.columnPlayerTag = MyBase.Columns("PlayerTag")
            Me.columnPlayerNote = MyBase.Columns("PlayerNote")
            Me.columnPlayerSortOrder = MyBase.Columns("PlayerSortOrder")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnGameDayID = New Global.System.Data.DataColumn("GameDayID", GetType(System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGameDayID)
            Me.columnGameDayDate = New Global.System.Data.DataColumn("GameDayDate", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnGameDayDate)
            Me.columnQuarter1Total = New Global.System.Data.DataColumn("Quarter1Total", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQuarter1Total)
            Me.columnQuarter1Timeout = New Global.System.Data.DataColumn("Quarter1Timeout", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQuarter1Timeout)
            Me.columnQuarter2Total = New Global.System.Data.DataColumn("Quarter2Total", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQuarter2Total)
            Me.columnQuarter2Timeout = New Global.System.Data.DataColumn("Quarter2Timeout", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQuarter2Timeout)
            Me.columnQuarter3Total = New Global.System.Data.DataColumn("Quarter3Total", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQuarter3Total)
            Me.columnQuarter3Timeout = New Global.System.Data.DataColumn("Quarter3Timeout", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQuarter3Timeout)
            Me.columnQuarter4Total = New Global.System.Data.DataColumn("Quarter4Total", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQuarter4Total)
            Me.columnQuarter4Timeout = New Global.System.Data.DataColumn("Quarter4Timeout", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnQuarter4Timeout)
            Me.columnHomeClubID = New Global.System.Data.DataColumn("HomeClubID", GetType(System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHomeClubID)
            Me.columnHomeClubName = New Global.System.Data.DataColumn("HomeClubName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHomeClubName)
            Me.columnHomeClubNickNAme = New Global.System.Data.DataColumn("HomeClubNickNAme", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHomeClubNickNAme)
            Me.columnHomeClubLocation = New Global.System.Data.DataColumn("HomeClubLocation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHomeClubLocation)
            Me.columnHomeClubLogo = New Global.System.Data.DataColumn("HomeClubLogo", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHomeClubLogo)
            Me.columnHomeClubGuernsey = New Global.System.Data.DataColumn("HomeClubGuernsey", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHomeClubGuernsey)
            Me.columnOppoClubID = New Global.System.Data.DataColumn("OppoClubID", GetType(System.Guid), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOppoClubID)
            Me.columnOppoClubName = New Global.System.Data.DataColumn("OppoClubName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOppoClubName)
            Me.columnOppoClubNickName = New Global.System.Data.DataColumn("OppoClubNickName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOppoClubNickName)
            Me.columnOppoClubLocation = New Global.System.Data.DataColumn("OppoClubLocation", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOppoClubLocation)
            Me.columnOppoClubLogo = New Global.System.Data.DataColumn("OppoClubLogo", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOppoClubLogo)
            Me.columnOppoClubGuernsey = New Global.System.Data.DataColumn("OppoClubGuernsey", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnOppoClubGuernsey)
            Me.columnTimeOnGroundQuarter1TimeOnField = New Global.System.Data.DataColumn("TimeOnGroundQuarter1TimeOnField", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTimeOnGroundQuarter1TimeOnField)
            Me.columnTimeOnGroundQuarter1TimeOnBench = New Global.System.Data.DataColumn("TimeOnGroundQuarter1TimeOnBench", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTimeOnGroundQuarter1TimeOnBench)
            Me.columnTimeOnGroundQuarter1BenchCount = New Global.System.Data.DataColumn("TimeOnGroundQuarter1BenchCount", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTimeOnGroundQuarter1BenchCount)
            Me.columnTimeOnGroundQuarter2TimeOnBench = New Global.System.Data.DataColumn("TimeOnGroundQuarter2TimeOnBench", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTimeOnGroundQuarter2TimeOnBench)
            Me.columnTimeOnGroundQuarter2TimeOnField = New Global.System.Data.DataColumn("TimeOnGroundQuarter2TimeOnField", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTimeOnGroundQuarter2TimeOnField)
            Me.columnTimeOnGroundQuarter2BenchCount = New Global.System.Data.DataColumn("TimeOnGroundQuarter2BenchCount", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTimeOnGroundQuarter2BenchCount)
            Me.columnTimeOnGroundQuarter3TimeOnField = New Global.System.Data.DataColumn("TimeOnGroundQuarter3TimeOnField", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTimeOnGroundQuarter3TimeOnField)
            Me.columnTimeOnGroundQuarter3TimeOnBench = New Global.System.Data.DataColumn("TimeOnGroundQuarter3TimeOnBench", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTimeOnGroundQuarter3TimeOnBench)
            Me.columnTimeOnGroundQuarter3BenchCount = New Global.System.Data.DataColumn("TimeOnGroundQuarter3BenchCount", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTimeOnGroundQuarter3BenchCount)
            Me.columnTimeOnGroundQuarter4TimeOnField = New Global.System.Data.DataColumn("TimeOnGroundQuarter4TimeOnField", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTimeOnGroundQuarter4TimeOnField)
            Me.columnTimeOnGroundQuarter4TimeOnBench = New Global.System.Data.DataColumn("TimeOnGroundQuarter4TimeOnBench", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTimeOnGroundQuarter4TimeOnBench)
            Me.columnTimeOnGroundQuarter4BenchCount = New Global.System.Data.DataColumn("TimeOnGroundQuarter4BenchCount", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTimeOnGroundQuarter4BenchCount)
            Me.columnTimeOnGroundCurrentlyOnBench = New Global.System.Data.DataColumn("TimeOnGroundCurrentlyOnBench", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTimeOnGroundCurrentlyOnBench)
            Me.columnTimeOnGroundBenchCount = New Global.System.Data.DataColumn("TimeOnGroundBenchCount", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTimeOnGroundBenchCount)
            Me.columnPlayerFullName = New Global.System.Data.DataColumn("PlayerFullName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPlayerFullName)
            Me.columnPlayerAbbrName = New Global.System.Data.DataColumn("PlayerAbbrName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPlayerAbbrName)
            Me.columnPlayerGuernseyNum = New Global.System.Data.DataColumn("PlayerGuernseyNum", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPlayerGuernseyNum)
            Me.columnPlayerPosition = New Global.System.Data.DataColumn("PlayerPosition", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPlayerPosition)
            Me.columnPlayerTag = New Global.System.Data.DataColumn("PlayerTag", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPlayerTag)
            Me.columnPlayerNote = New Global.System.Data.DataColumn("PlayerNote", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPlayerNote)
            Me.columnPlayerSortOrder = New Global.System.Data.DataColumn("PlayerSortOrder", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPlayerSortOrder)
            Me.columnGameDayID.AllowDBNull = false
            Me.columnGameDayDate.AllowDBNull = false
            Me.columnHomeClubID.AllowDBNull = false
            Me.columnHomeClubName.AllowDBNull = false
            Me.columnHomeClubName.MaxLength = 50
            Me.columnHomeClubNickNAme.AllowDBNull = false
            Me.columnHomeClubNickNAme.MaxLength = 50
            Me.columnHomeClubLocation.AllowDBNull = false
            Me.columnHomeClubLocation.MaxLength = 50
            Me.columnOppoClubID.AllowDBNull = false
            Me.columnOppoClubName.AllowDBNull = false
            Me.columnOppoClubName.MaxLength = 50
            Me.columnOppoClubNickName.AllowDBNull = false
            Me.columnOppoClubNickName.MaxLength = 50
            Me.columnOppoClubLocation.AllowDBNull = false
            Me.columnOppoClubLocation.MaxLength = 50
            Me.columnTimeOnGroundCurrentlyOnBench.AllowDBNull = false
            Me.columnTimeOnGroundBenchCount.AllowDBNull = false
            Me.columnPlayerFullName.AllowDBNull = false
            Me.columnPlayerFullName.MaxLength = 150
            Me.columnPlayerAbbrName.AllowDBNull = false
            Me.columnPlayerAbbrName.MaxLength = 50
            Me.columnPlayerGuernseyNum.AllowDBNull = false
            Me.columnPlayerPosition.AllowDBNull = false
            Me.columnPlayerPosition.MaxLength = 50
            Me.columnPlayerTag.MaxLength = 20
            Me.columnPlayerNote.AllowDBNull = false
            Me.columnPlayerNote.MaxLength = 500
            Me.columnPlayerSortOrder.ReadOnly = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewvwStatsRow() As vwStatsRow
            Return CType(Me.NewRow,vwStatsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New vwStatsRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(vwStatsRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent vwStatsRowChanged(Me, New vwStatsRowChangeEvent(CType(e.Row,vwStatsRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent vwStatsRowChanging(Me, New vwStatsRowChangeEvent(CType(e.Row,vwStatsRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent vwStatsRowDeleted(Me, New vwStatsRowChangeEvent(CType(e.Row,vwStatsRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent vwStatsRowDeleting(Me, New vwStatsRowChangeEvent(CType(e.Row,vwStatsRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemovevwStatsRow(ByVal row As vwStatsRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence
            Dim ds As ReportStatistics = New ReportStatistics
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "vwStatsDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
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
    Partial Public Class vwStatsRow
        Inherits Global.System.Data.DataRow
        
        Private tablevwStats As vwStatsDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablevwStats = CType(Me.Table,vwStatsDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GameDayID() As System.Guid
            Get
                Return CType(Me(Me.tablevwStats.GameDayIDColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tablevwStats.GameDayIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property GameDayDate() As Date
            Get
                Return CType(Me(Me.tablevwStats.GameDayDateColumn),Date)
            End Get
            Set
                Me(Me.tablevwStats.GameDayDateColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Quarter1Total() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablevwStats.Quarter1TotalColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Quarter1Total' in table 'vwStats' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevwStats.Quarter1TotalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Quarter1Timeout() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablevwStats.Quarter1TimeoutColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Quarter1Timeout' in table 'vwStats' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevwStats.Quarter1TimeoutColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Quarter2Total() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablevwStats.Quarter2TotalColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Quarter2Total' in table 'vwStats' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevwStats.Quarter2TotalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Quarter2Timeout() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablevwStats.Quarter2TimeoutColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Quarter2Timeout' in table 'vwStats' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevwStats.Quarter2TimeoutColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Quarter3Total() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablevwStats.Quarter3TotalColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Quarter3Total' in table 'vwStats' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevwStats.Quarter3TotalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Quarter3Timeout() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablevwStats.Quarter3TimeoutColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Quarter3Timeout' in table 'vwStats' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevwStats.Quarter3TimeoutColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Quarter4Total() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablevwStats.Quarter4TotalColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Quarter4Total' in table 'vwStats' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevwStats.Quarter4TotalColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property Quarter4Timeout() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablevwStats.Quarter4TimeoutColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Quarter4Timeout' in table 'vwStats' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevwStats.Quarter4TimeoutColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property HomeClubID() As System.Guid
            Get
                Return CType(Me(Me.tablevwStats.HomeClubIDColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tablevwStats.HomeClubIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property HomeClubName() As String
            Get
                Return CType(Me(Me.tablevwStats.HomeClubNameColumn),String)
            End Get
            Set
                Me(Me.tablevwStats.HomeClubNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property HomeClubNickNAme() As String
            Get
                Return CType(Me(Me.tablevwStats.HomeClubNickNAmeColumn),String)
            End Get
            Set
                Me(Me.tablevwStats.HomeClubNickNAmeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property HomeClubLocation() As String
            Get
                Return CType(Me(Me.tablevwStats.HomeClubLocationColumn),String)
            End Get
            Set
                Me(Me.tablevwStats.HomeClubLocationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property HomeClubLogo() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tablevwStats.HomeClubLogoColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HomeClubLogo' in table 'vwStats' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevwStats.HomeClubLogoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property HomeClubGuernsey() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tablevwStats.HomeClubGuernseyColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'HomeClubGuernsey' in table 'vwStats' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevwStats.HomeClubGuernseyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OppoClubID() As System.Guid
            Get
                Return CType(Me(Me.tablevwStats.OppoClubIDColumn),Global.System.Guid)
            End Get
            Set
                Me(Me.tablevwStats.OppoClubIDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OppoClubName() As String
            Get
                Return CType(Me(Me.tablevwStats.OppoClubNameColumn),String)
            End Get
            Set
                Me(Me.tablevwStats.OppoClubNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OppoClubNickName() As String
            Get
                Return CType(Me(Me.tablevwStats.OppoClubNickNameColumn),String)
            End Get
            Set
                Me(Me.tablevwStats.OppoClubNickNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OppoClubLocation() As String
            Get
                Return CType(Me(Me.tablevwStats.OppoClubLocationColumn),String)
            End Get
            Set
                Me(Me.tablevwStats.OppoClubLocationColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OppoClubLogo() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tablevwStats.OppoClubLogoColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OppoClubLogo' in table 'vwStats' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevwStats.OppoClubLogoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property OppoClubGuernsey() As Byte()
            Get
                Try 
                    Return CType(Me(Me.tablevwStats.OppoClubGuernseyColumn),Byte())
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'OppoClubGuernsey' in table 'vwStats' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevwStats.OppoClubGuernseyColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TimeOnGroundQuarter1TimeOnField() As Long
            Get
                Try 
                    Return CType(Me(Me.tablevwStats.TimeOnGroundQuarter1TimeOnFieldColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TimeOnGroundQuarter1TimeOnField' in table 'vwStats' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tablevwStats.TimeOnGroundQuarter1TimeOnFieldColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TimeOnGroundQuarter1TimeOnBench() As Long
            Get
                Try 
                    Return CType(Me(Me.tablevwStats.TimeOnGroundQuarter1TimeOnBenchColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TimeOnGroundQuarter1TimeOnBench' in table 'vwStats' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tablevwStats.TimeOnGroundQuarter1TimeOnBenchColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TimeOnGroundQuarter1BenchCount() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablevwStats.TimeOnGroundQuarter1BenchCountColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TimeOnGroundQuarter1BenchCount' in table 'vwStats' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tablevwStats.TimeOnGroundQuarter1BenchCountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TimeOnGroundQuarter2TimeOnBench() As Long
            Get
                Try 
                    Return CType(Me(Me.tablevwStats.TimeOnGroundQuarter2TimeOnBenchColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TimeOnGroundQuarter2TimeOnBench' in table 'vwStats' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tablevwStats.TimeOnGroundQuarter2TimeOnBenchColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TimeOnGroundQuarter2TimeOnField() As Long
            Get
                Try 
                    Return CType(Me(Me.tablevwStats.TimeOnGroundQuarter2TimeOnFieldColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TimeOnGroundQuarter2TimeOnField' in table 'vwStats' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tablevwStats.TimeOnGroundQuarter2TimeOnFieldColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TimeOnGroundQuarter2BenchCount() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablevwStats.TimeOnGroundQuarter2BenchCountColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TimeOnGroundQuarter2BenchCount' in table 'vwStats' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tablevwStats.TimeOnGroundQuarter2BenchCountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TimeOnGroundQuarter3TimeOnField() As Long
            Get
                Try 
                    Return CType(Me(Me.tablevwStats.TimeOnGroundQuarter3TimeOnFieldColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TimeOnGroundQuarter3TimeOnField' in table 'vwStats' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tablevwStats.TimeOnGroundQuarter3TimeOnFieldColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TimeOnGroundQuarter3TimeOnBench() As Long
            Get
                Try 
                    Return CType(Me(Me.tablevwStats.TimeOnGroundQuarter3TimeOnBenchColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TimeOnGroundQuarter3TimeOnBench' in table 'vwStats' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tablevwStats.TimeOnGroundQuarter3TimeOnBenchColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TimeOnGroundQuarter3BenchCount() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablevwStats.TimeOnGroundQuarter3BenchCountColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TimeOnGroundQuarter3BenchCount' in table 'vwStats' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tablevwStats.TimeOnGroundQuarter3BenchCountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TimeOnGroundQuarter4TimeOnField() As Long
            Get
                Try 
                    Return CType(Me(Me.tablevwStats.TimeOnGroundQuarter4TimeOnFieldColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TimeOnGroundQuarter4TimeOnField' in table 'vwStats' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tablevwStats.TimeOnGroundQuarter4TimeOnFieldColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TimeOnGroundQuarter4TimeOnBench() As Long
            Get
                Try 
                    Return CType(Me(Me.tablevwStats.TimeOnGroundQuarter4TimeOnBenchColumn),Long)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TimeOnGroundQuarter4TimeOnBench' in table 'vwStats' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tablevwStats.TimeOnGroundQuarter4TimeOnBenchColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TimeOnGroundQuarter4BenchCount() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablevwStats.TimeOnGroundQuarter4BenchCountColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TimeOnGroundQuarter4BenchCount' in table 'vwStats' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tablevwStats.TimeOnGroundQuarter4BenchCountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TimeOnGroundCurrentlyOnBench() As Boolean
            Get
                Return CType(Me(Me.tablevwStats.TimeOnGroundCurrentlyOnBenchColumn),Boolean)
            End Get
            Set
                Me(Me.tablevwStats.TimeOnGroundCurrentlyOnBenchColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property TimeOnGroundBenchCount() As Integer
            Get
                Return CType(Me(Me.tablevwStats.TimeOnGroundBenchCountColumn),Integer)
            End Get
            Set
                Me(Me.tablevwStats.TimeOnGroundBenchCountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property PlayerFullName() As String
            Get
                Return CType(Me(Me.tablevwStats.PlayerFullNameColumn),String)
            End Get
            Set
                Me(Me.tablevwStats.PlayerFullNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property PlayerAbbrName() As String
            Get
                Return CType(Me(Me.tablevwStats.PlayerAbbrNameColumn),String)
            End Get
            Set
                Me(Me.tablevwStats.PlayerAbbrNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property PlayerGuernseyNum() As Integer
            Get
                Return CType(Me(Me.tablevwStats.PlayerGuernseyNumColumn),Integer)
            End Get
            Set
                Me(Me.tablevwStats.PlayerGuernseyNumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property PlayerPosition() As String
            Get
                Return CType(Me(Me.tablevwStats.PlayerPositionColumn),String)
            End Get
            Set
                Me(Me.tablevwStats.PlayerPositionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property PlayerTag() As String
            Get
                Try 
                    Return CType(Me(Me.tablevwStats.PlayerTagColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PlayerTag' in table 'vwStats' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevwStats.PlayerTagColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property PlayerNote() As String
            Get
                Return CType(Me(Me.tablevwStats.PlayerNoteColumn),String)
            End Get
            Set
                Me(Me.tablevwStats.PlayerNoteColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Property PlayerSortOrder() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablevwStats.PlayerSortOrderColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'PlayerSortOrder' in table 'vwStats' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablevwStats.PlayerSortOrderColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsQuarter1TotalNull() As Boolean
            Return Me.IsNull(Me.tablevwStats.Quarter1TotalColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetQuarter1TotalNull()
            Me(Me.tablevwStats.Quarter1TotalColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsQuarter1TimeoutNull() As Boolean
            Return Me.IsNull(Me.tablevwStats.Quarter1TimeoutColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetQuarter1TimeoutNull()
            Me(Me.tablevwStats.Quarter1TimeoutColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsQuarter2TotalNull() As Boolean
            Return Me.IsNull(Me.tablevwStats.Quarter2TotalColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetQuarter2TotalNull()
            Me(Me.tablevwStats.Quarter2TotalColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsQuarter2TimeoutNull() As Boolean
            Return Me.IsNull(Me.tablevwStats.Quarter2TimeoutColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetQuarter2TimeoutNull()
            Me(Me.tablevwStats.Quarter2TimeoutColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsQuarter3TotalNull() As Boolean
            Return Me.IsNull(Me.tablevwStats.Quarter3TotalColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetQuarter3TotalNull()
            Me(Me.tablevwStats.Quarter3TotalColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsQuarter3TimeoutNull() As Boolean
            Return Me.IsNull(Me.tablevwStats.Quarter3TimeoutColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetQuarter3TimeoutNull()
            Me(Me.tablevwStats.Quarter3TimeoutColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsQuarter4TotalNull() As Boolean
            Return Me.IsNull(Me.tablevwStats.Quarter4TotalColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetQuarter4TotalNull()
            Me(Me.tablevwStats.Quarter4TotalColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsQuarter4TimeoutNull() As Boolean
            Return Me.IsNull(Me.tablevwStats.Quarter4TimeoutColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetQuarter4TimeoutNull()
            Me(Me.tablevwStats.Quarter4TimeoutColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsHomeClubLogoNull() As Boolean
            Return Me.IsNull(Me.tablevwStats.HomeClubLogoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetHomeClubLogoNull()
            Me(Me.tablevwStats.HomeClubLogoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsHomeClubGuernseyNull() As Boolean
            Return Me.IsNull(Me.tablevwStats.HomeClubGuernseyColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetHomeClubGuernseyNull()
            Me(Me.tablevwStats.HomeClubGuernseyColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsOppoClubLogoNull() As Boolean
            Return Me.IsNull(Me.tablevwStats.OppoClubLogoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetOppoClubLogoNull()
            Me(Me.tablevwStats.OppoClubLogoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsOppoClubGuernseyNull() As Boolean
            Return Me.IsNull(Me.tablevwStats.OppoClubGuernseyColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetOppoClubGuernseyNull()
            Me(Me.tablevwStats.OppoClubGuernseyColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsTimeOnGroundQuarter1TimeOnFieldNull() As Boolean
            Return Me.IsNull(Me.tablevwStats.TimeOnGroundQuarter1TimeOnFieldColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetTimeOnGroundQuarter1TimeOnFieldNull()
            Me(Me.tablevwStats.TimeOnGroundQuarter1TimeOnFieldColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsTimeOnGroundQuarter1TimeOnBenchNull() As Boolean
            Return Me.IsNull(Me.tablevwStats.TimeOnGroundQuarter1TimeOnBenchColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetTimeOnGroundQuarter1TimeOnBenchNull()
            Me(Me.tablevwStats.TimeOnGroundQuarter1TimeOnBenchColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsTimeOnGroundQuarter1BenchCountNull() As Boolean
            Return Me.IsNull(Me.tablevwStats.TimeOnGroundQuarter1BenchCountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetTimeOnGroundQuarter1BenchCountNull()
            Me(Me.tablevwStats.TimeOnGroundQuarter1BenchCountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsTimeOnGroundQuarter2TimeOnBenchNull() As Boolean
            Return Me.IsNull(Me.tablevwStats.TimeOnGroundQuarter2TimeOnBenchColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetTimeOnGroundQuarter2TimeOnBenchNull()
            Me(Me.tablevwStats.TimeOnGroundQuarter2TimeOnBenchColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsTimeOnGroundQuarter2TimeOnFieldNull() As Boolean
            Return Me.IsNull(Me.tablevwStats.TimeOnGroundQuarter2TimeOnFieldColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetTimeOnGroundQuarter2TimeOnFieldNull()
            Me(Me.tablevwStats.TimeOnGroundQuarter2TimeOnFieldColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsTimeOnGroundQuarter2BenchCountNull() As Boolean
            Return Me.IsNull(Me.tablevwStats.TimeOnGroundQuarter2BenchCountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetTimeOnGroundQuarter2BenchCountNull()
            Me(Me.tablevwStats.TimeOnGroundQuarter2BenchCountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsTimeOnGroundQuarter3TimeOnFieldNull() As Boolean
            Return Me.IsNull(Me.tablevwStats.TimeOnGroundQuarter3TimeOnFieldColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetTimeOnGroundQuarter3TimeOnFieldNull()
            Me(Me.tablevwStats.TimeOnGroundQuarter3TimeOnFieldColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsTimeOnGroundQuarter3TimeOnBenchNull() As Boolean
            Return Me.IsNull(Me.tablevwStats.TimeOnGroundQuarter3TimeOnBenchColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetTimeOnGroundQuarter3TimeOnBenchNull()
            Me(Me.tablevwStats.TimeOnGroundQuarter3TimeOnBenchColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsTimeOnGroundQuarter3BenchCountNull() As Boolean
            Return Me.IsNull(Me.tablevwStats.TimeOnGroundQuarter3BenchCountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetTimeOnGroundQuarter3BenchCountNull()
            Me(Me.tablevwStats.TimeOnGroundQuarter3BenchCountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsTimeOnGroundQuarter4TimeOnFieldNull() As Boolean
            Return Me.IsNull(Me.tablevwStats.TimeOnGroundQuarter4TimeOnFieldColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetTimeOnGroundQuarter4TimeOnFieldNull()
            Me(Me.tablevwStats.TimeOnGroundQuarter4TimeOnFieldColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsTimeOnGroundQuarter4TimeOnBenchNull() As Boolean
            Return Me.IsNull(Me.tablevwStats.TimeOnGroundQuarter4TimeOnBenchColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetTimeOnGroundQuarter4TimeOnBenchNull()
            Me(Me.tablevwStats.TimeOnGroundQuarter4TimeOnBenchColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsTimeOnGroundQuarter4BenchCountNull() As Boolean
            Return Me.IsNull(Me.tablevwStats.TimeOnGroundQuarter4BenchCountColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetTimeOnGroundQuarter4BenchCountNull()
            Me(Me.tablevwStats.TimeOnGroundQuarter4BenchCountColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsPlayerTagNull() As Boolean
            Return Me.IsNull(Me.tablevwStats.PlayerTagColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetPlayerTagNull()
            Me(Me.tablevwStats.PlayerTagColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function IsPlayerSortOrderNull() As Boolean
            Return Me.IsNull(Me.tablevwStats.PlayerSortOrderColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub SetPlayerSortOrderNull()
            Me(Me.tablevwStats.PlayerSortOrderColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
    Public Class vwStatsRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As vwStatsRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New(ByVal row As vwStatsRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property Row() As vwStatsRow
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
End Class
