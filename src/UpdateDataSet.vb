' Defines a typed DataSet holding one table, UpdateInfo, whose rows carry three string columns:
' ProductName, ProductVersion and URL. The outer class builds the table in InitClass and keeps a
' typed reference to it in tableUpdateInfo. InitVars re-reads that reference after
' deserialization, XML reading, cloning or a removal from the table collection. The nested table
' class caches its three DataColumn objects in the same way, and the row class reads and writes
' values through those cached columns, so the column fields must be bound before any row accessor
' runs. Row change and delete notifications from the base DataTable are raised again as typed
' events carrying an UpdateInfoRowChangeEvent, and both schema provider functions add the data
' set's XSD to a schema set unless a byte-identical copy is already there.
Option Strict Off
Option Explicit On

'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("UpdateDataSet"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet"),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
Public Class UpdateDataSet
    Inherits Global.System.Data.DataSet
    
    ''' <summary>
    ''' Typed reference to the UpdateInfo table. InitClass sets it on construction, and InitVars
    ''' refreshes it whenever the table collection is rebuilt, so it is Nothing if a deserialized
    ''' schema holds no UpdateInfo table.
    ''' </summary>
    Private tableUpdateInfo As UpdateInfoDataTable
    
    ''' <summary>
    ''' Backing field for the overridden SchemaSerializationMode. It starts as IncludeSchema, so the
    ''' schema travels with serialized data unless a caller changes the mode.
    ''' </summary>
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub New()
        MyBase.New
        ' BeginInit and EndInit bracket InitClass so the table and its columns are added as one
        ' initialization. The handlers are attached only after the table exists, and SchemaChanged
        ' acts only on removals.
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        ' Passing false keeps the base from constructing the schema itself, because the steps
        ' below either rely on binary restoration or rebuild the schema from the XmlSchema entry.
        MyBase.New(info, context, false)
        ' For binary serialization the base has already restored the tables, so only the cached
        ' table field is re-read. InitVars(False) skips column binding, which the table's own
        ' deserializing constructor performs through its InitVars call.
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' For XML-based serialization the schema arrives as a string stored under the key
        ' XmlSchema.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        ' In IncludeSchema mode the schema is first loaded into a scratch DataSet. UpdateInfo is
        ' then wrapped in the typed table class, the data-set level settings are copied, and Merge
        ' with MissingSchemaAction.Add brings in the columns plus any other tables and relations
        ' the schema defines.
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            ' If the incoming schema has no UpdateInfo table, no typed table is added and
            ' tableUpdateInfo ends up Nothing after InitVars.
            If (Not (ds.Tables("UpdateInfo")) Is Nothing) Then
                ' The copying constructor adds no columns. They arrive through the Merge call
                ' below, which is why column binding has to wait until InitVars runs after it.
                MyBase.Tables.Add(New UpdateInfoDataTable(ds.Tables("UpdateInfo")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            ' InitVars with the default True binds the table's column fields now that Merge has
            ' added the columns.
            Me.InitVars
        Else
            ' In ExcludeSchema mode the schema string is read straight into this instance, whose
            ' typed table already exists from construction.
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        ' Row data can be loaded only after the schema is in place, so this call must follow both
        ' branches above.
        Me.GetSerializationData(info, context)
        ' Handlers are attached last so that the table additions made during deserialization pass
        ' unobserved.
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property UpdateInfo() As UpdateInfoDataTable
        Get
            ' Returns the cached field rather than looking the table up, so the result reflects
            ' the most recent InitVars call.
            Return Me.tableUpdateInfo
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.BrowsableAttribute(true),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Visible)>  _
    Public Overrides Property SchemaSerializationMode() As Global.System.Data.SchemaSerializationMode
        Get
            ' Because the value lives in this class's own field, Clone has to copy it explicitly.
            Return Me._schemaSerializationMode
        End Get
        Set
            Me._schemaSerializationMode = value
        End Set
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
            ' Shadowed only to apply the Hidden designer attribute; the base collection is
            ' returned unchanged.
            Return MyBase.Tables
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Relations() As Global.System.Data.DataRelationCollection
        Get
            Return MyBase.Relations
        End Get
    End Property
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        ' Runs InitClass between BeginInit and EndInit, the same table and column setup as the
        ' public constructor, but attaches no SchemaChanged handlers.
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        ' MyBase.Clone copies the schema into a new instance of this class. The copy's cached
        ' table field must then be re-read through InitVars, and the serialization mode is copied
        ' by hand because it lives in a field.
        Dim cln As UpdateDataSet = CType(MyBase.Clone,UpdateDataSet)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        ' Returning False keeps the designer from writing out the Tables collection; the typed
        ' class recreates its table itself.
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        ' Same as ShouldSerializeTables, applied to the Relations collection.
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        ' Mirrors the deserializing constructor. With an inline schema, Reset first clears the
        ' current tables, then a scratch DataSet reads both schema and data, and its UpdateInfo
        ' table, settings and rows are merged into this instance.
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXml(reader)
            If (Not (ds.Tables("UpdateInfo")) Is Nothing) Then
                MyBase.Tables.Add(New UpdateInfoDataTable(ds.Tables("UpdateInfo")))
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
            ' Without an inline schema the XML is read against the existing typed table, then
            ' InitVars refreshes the cached table and column fields.
            Me.ReadXml(reader)
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        ' Writes the schema into memory and rewinds to the start so XmlSchema.Read parses what was
        ' just written. Without resetting Position, the reader would start at the end of the
        ' stream and find nothing.
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Overloads Sub InitVars()
        ' The parameterless overload also binds the table's column fields, which most callers
        ' need.
        Me.InitVars(true)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        ' The CType cast yields Nothing when no table named UpdateInfo exists. It throws
        ' InvalidCastException if a plain DataTable with that name is present instead of the typed
        ' class.
        Me.tableUpdateInfo = CType(MyBase.Tables("UpdateInfo"),UpdateInfoDataTable)
        ' Callers pass False when the table's deserializing constructor has already bound its
        ' columns.
        If (initTable = true) Then
            If (Not (Me.tableUpdateInfo) Is Nothing) Then
                Me.tableUpdateInfo.InitVars
            End If
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub InitClass()
        ' These values set the root element name, prefix and XML namespace used for serialized
        ' XML, and they also drive the schema returned by GetSchemaSerializable.
        Me.DataSetName = "UpdateDataSet"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/UpdateDataSet.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        ' The table is created with its three columns already in place and is added to the base
        ' collection; this is the only place a fresh instance gets its table.
        Me.tableUpdateInfo = New UpdateInfoDataTable()
        MyBase.Tables.Add(Me.tableUpdateInfo)
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeUpdateInfo() As Boolean
        ' Returning False keeps the UpdateInfo property out of designer serialization, just as
        ' ShouldSerializeTables does for the collection.
        Return false
    End Function
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        ' Only removals matter here. After any table or relation is removed, InitVars re-reads the
        ' table reference, which becomes Nothing if UpdateInfo itself was removed.
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        ' Builds the complex type that XmlSerializer uses for this data set. It is an xs:any bound
        ' to the data set's namespace, so the content is described by the full schema added to xs
        ' below.
        Dim ds As UpdateDataSet = New UpdateDataSet()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        ' The schema comes from a new instance, so it reflects the InitClass settings rather than
        ' any changes made to an existing object.
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' When xs already holds schemas for this target namespace, each one is serialized and
        ' compared byte for byte with this schema. An identical match returns at once, so the same
        ' schema is not added twice.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Try 
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                    ' SetLength(0) empties s2 so it can be reused for each candidate without
                    ' leftover bytes from the previous one.
                    s2.SetLength(0)
                    schema.Write(s2)
                    ' Streams of different lengths cannot match, so the byte walk runs only when
                    ' the lengths are equal.
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        
                        ' The loop body is empty because the condition itself reads one byte from
                        ' each stream. It stops at the first differing pair or when s1 reaches its
                        ' end.
                        Do While ((s1.Position <> s1.Length)  _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                            
                            
                        Loop
                        ' Position at the end of s1 counts as a match. Example: two 900-byte
                        ' streams that differ at zero-based offset 400 stop with Position 401, so
                        ' that candidate is skipped.
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If
                    
                Loop
            Finally
                ' The Finally block closes both memory streams on every path, including the early
                ' Return.
                If (Not (s1) Is Nothing) Then
                    s1.Close
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close
                End If
            End Try
        End If
        ' Reached when the namespace was absent or no identical schema was found, so the schema is
        ' added; the same complex type is returned in either case.
        xs.Add(dsSchema)
        Return type
    End Function
    
    ''' <summary>
    ''' Signature shared by the four typed row events of UpdateInfoDataTable.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Delegate Sub UpdateInfoRowChangeEventHandler(ByVal sender As Object, ByVal e As UpdateInfoRowChangeEvent)
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema"),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class UpdateInfoDataTable
        Inherits Global.System.Data.DataTable
        Implements Global.System.Collections.IEnumerable
        
        ''' <summary>
        ''' Cached column references used by the row accessors. InitClass sets them for a new table,
        ''' and InitVars sets them when the columns came from deserialization, Merge or Clone.
        ''' </summary>
        Private columnProductName As Global.System.Data.DataColumn
        
        Private columnProductVersion As Global.System.Data.DataColumn
        
        Private columnURL As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            ' The table name is set before InitClass, so the table is already named UpdateInfo
            ' when its columns are added.
            Me.TableName = "UpdateInfo"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            ' Used while rebuilding from a schema. It copies the name, prefix and capacity, and
            ' copies case sensitivity, locale and namespace only where they differ from the
            ' source's data set. The source table must belong to a DataSet, because table.DataSet
            ' is dereferenced.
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
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            ' The base restores the columns from the serialized info, and InitVars then binds the
            ' column fields to them by name.
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ProductNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ProductVersionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductVersion
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property URLColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnURL
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                ' Rows.Count includes rows that are marked deleted but not yet accepted.
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As UpdateInfoRow
            Get
                ' An out-of-range index throws from the Rows collection. The cast holds because
                ' NewRowFromBuilder creates every row as an UpdateInfoRow.
                Return CType(Me.Rows(index),UpdateInfoRow)
            End Get
        End Property
        
        ''' <summary>
        ''' Typed counterparts of the base row events. The OnRow overrides below raise them after
        ''' the base notification.
        ''' </summary>
        Public Event UpdateInfoRowChanging As UpdateInfoRowChangeEventHandler
        
        Public Event UpdateInfoRowChanged As UpdateInfoRowChangeEventHandler
        
        Public Event UpdateInfoRowDeleting As UpdateInfoRowChangeEventHandler
        
        Public Event UpdateInfoRowDeleted As UpdateInfoRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddUpdateInfoRow(ByVal row As UpdateInfoRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddUpdateInfoRow(ByVal ProductName As String, ByVal ProductVersion As String, ByVal URL As String) As UpdateInfoRow
            ' NewRow goes through NewRowFromBuilder, so the cast succeeds. ItemArray assigns
            ' values by column position, so the three arguments must stay in the order InitClass
            ' adds the columns.
            Dim rowUpdateInfoRow As UpdateInfoRow = CType(Me.NewRow,UpdateInfoRow)
            Dim columnValuesArray() As Object = New Object() {ProductName, ProductVersion, URL}
            rowUpdateInfoRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowUpdateInfoRow)
            Return rowUpdateInfoRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function GetEnumerator() As Global.System.Collections.IEnumerator Implements Global.System.Collections.IEnumerable.GetEnumerator
            ' Enumerates the Rows collection, so each item comes out as a DataRow that callers
            ' cast to UpdateInfoRow.
            Return Me.Rows.GetEnumerator
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            ' As with the data set's Clone, the copy's cached column fields must be re-bound by
            ' name through InitVars.
            Dim cln As UpdateInfoDataTable = CType(MyBase.Clone,UpdateInfoDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            ' Lets base operations such as Clone create this typed class instead of a plain
            ' DataTable.
            Return New UpdateInfoDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            ' Columns are looked up by name. A missing column leaves its field Nothing, and the
            ' matching row property then fails when it indexes with that field.
            Me.columnProductName = MyBase.Columns("ProductName")
            Me.columnProductVersion = MyBase.Columns("ProductVersion")
            Me.columnURL = MyBase.Columns("URL")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            ' All three columns hold String values, have no expression, and map to XML elements
            ' rather than attributes.
            Me.columnProductName = New Global.System.Data.DataColumn("ProductName", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProductName)
            Me.columnProductVersion = New Global.System.Data.DataColumn("ProductVersion", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProductVersion)
            Me.columnURL = New Global.System.Data.DataColumn("URL", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnURL)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewUpdateInfoRow() As UpdateInfoRow
            Return CType(Me.NewRow,UpdateInfoRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            ' The base NewRow calls this factory, which is how every row in the table becomes an
            ' UpdateInfoRow.
            Return New UpdateInfoRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(UpdateInfoRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' The base event is raised first. The typed event argument is allocated only when the
            ' hidden UpdateInfoRowChangedEvent delegate field shows a subscriber.
            MyBase.OnRowChanged(e)
            If (Not (Me.UpdateInfoRowChangedEvent) Is Nothing) Then
                RaiseEvent UpdateInfoRowChanged(Me, New UpdateInfoRowChangeEvent(CType(e.Row,UpdateInfoRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' Same pattern as OnRowChanged: the base runs first, and the typed
            ' UpdateInfoRowChanging event is raised only when it has subscribers.
            MyBase.OnRowChanging(e)
            If (Not (Me.UpdateInfoRowChangingEvent) Is Nothing) Then
                RaiseEvent UpdateInfoRowChanging(Me, New UpdateInfoRowChangeEvent(CType(e.Row,UpdateInfoRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' Same pattern for deletions that have completed: the base runs first, and the typed
            ' event is raised only when it has subscribers.
            MyBase.OnRowDeleted(e)
            If (Not (Me.UpdateInfoRowDeletedEvent) Is Nothing) Then
                RaiseEvent UpdateInfoRowDeleted(Me, New UpdateInfoRowChangeEvent(CType(e.Row,UpdateInfoRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            ' Same pattern for deletions that are about to happen: the base runs first, and the
            ' typed event is raised only when it has subscribers.
            MyBase.OnRowDeleting(e)
            If (Not (Me.UpdateInfoRowDeletingEvent) Is Nothing) Then
                RaiseEvent UpdateInfoRowDeleting(Me, New UpdateInfoRowChangeEvent(CType(e.Row,UpdateInfoRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveUpdateInfoRow(ByVal row As UpdateInfoRow)
            ' Rows.Remove detaches the row entirely rather than marking it deleted, so no deleted
            ' row is left behind for change tracking.
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            ' Describes the table to XmlSerializer as any number of XML Schema elements followed
            ' by one diffgram element, both validated laxly. It adds fixed namespace and
            ' tableTypeName attributes naming the data set namespace and this table class.
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As UpdateDataSet = New UpdateDataSet()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            ' MinOccurs of 0 with MaxOccurs of Decimal.MaxValue allows the inline schema to be
            ' absent or repeated without limit.
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            ' MinOccurs of 1 with no MaxOccurs set requires exactly one element from the diffgram
            ' namespace.
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "UpdateInfoDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            ' From here on the steps follow GetTypedDataSetSchema: the whole data set's schema is
            ' added to xs unless a byte-identical copy is already present.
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
                        ' Only candidates of equal length go through the byte-by-byte comparison.
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            ' Here too the condition does all the work, reading one byte from each
                            ' stream per pass.
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    ' Both memory streams are closed on every path, including the early Return of
                    ' a matched schema.
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            ' Reached when the namespace was absent or nothing matched byte for byte, so the
            ' schema is added before the type is returned.
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class UpdateInfoRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Typed table reference captured once at construction, so each property accessor can reach
        ''' its cached column without casting Table again.
        ''' </summary>
        Private tableUpdateInfo As UpdateInfoDataTable
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            ' The DataRowBuilder supplies the owning table. The cast succeeds when the row is
            ' created through UpdateInfoDataTable.NewRowFromBuilder.
            Me.tableUpdateInfo = CType(Me.Table,UpdateInfoDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ProductName() As String
            Get
                Try 
                    ' A DBNull value fails the String cast with InvalidCastException. That
                    ' exception is rethrown as StrongTypingException with the original as its
                    ' cause, so callers should check IsProductNameNull first.
                    Return CType(Me(Me.tableUpdateInfo.ProductNameColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProductName' in table 'UpdateInfo' is DBNull.", e)
                End Try
            End Get
            Set
                ' Writes through the cached column, so the table's column fields must already be
                ' bound.
                Me(Me.tableUpdateInfo.ProductNameColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ProductVersion() As String
            Get
                Try 
                    ' Reads the version the same way as ProductName: DBNull turns into
                    ' StrongTypingException, so call IsProductVersionNull first.
                    Return CType(Me(Me.tableUpdateInfo.ProductVersionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ProductVersion' in table 'UpdateInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUpdateInfo.ProductVersionColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property URL() As String
            Get
                Try 
                    ' Reads the URL the same way: a null cell raises StrongTypingException, so
                    ' call IsURLNull first.
                    Return CType(Me(Me.tableUpdateInfo.URLColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'URL' in table 'UpdateInfo' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tableUpdateInfo.URLColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsProductNameNull() As Boolean
            ' True when the cell holds DBNull, which is exactly the case in which the ProductName
            ' getter throws.
            Return Me.IsNull(Me.tableUpdateInfo.ProductNameColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetProductNameNull()
            ' Storing DBNull clears the value so that IsProductNameNull returns True.
            Me(Me.tableUpdateInfo.ProductNameColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsProductVersionNull() As Boolean
            Return Me.IsNull(Me.tableUpdateInfo.ProductVersionColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetProductVersionNull()
            ' Storing DBNull here makes IsProductVersionNull return True and the ProductVersion
            ' getter throw.
            Me(Me.tableUpdateInfo.ProductVersionColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsURLNull() As Boolean
            Return Me.IsNull(Me.tableUpdateInfo.URLColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetURLNull()
            ' Storing DBNull here makes IsURLNull return True and the URL getter throw.
            Me(Me.tableUpdateInfo.URLColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class UpdateInfoRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' The row and action are captured at construction and exposed read-only afterward.
        ''' </summary>
        Private eventRow As UpdateInfoRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As UpdateInfoRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As UpdateInfoRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
End Class
