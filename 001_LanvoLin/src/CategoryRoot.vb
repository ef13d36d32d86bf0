' Defines a typed DataSet holding one table, CategoryRoot, whose seven non-nullable columns
' describe a category: ID, Name, ProductCount, Picture, SubCategory, Index and
' HasRootCategoryImages. The outer dataset owns the table, the nested CategoryRootDataTable keeps
' its DataColumn objects in fields, and CategoryRootRow reads and writes cells through those
' cached columns, so InitVars must run whenever the table or its columns are rebuilt: after
' deserialization, cloning, XML reading or table removal. Row events from the base DataTable are
' raised again as typed CategoryRootRowChangeEvent arguments. Binary and XML serialization are
' both handled, and the schema providers add the dataset's XSD to a schema set unless an identical
' copy is already there.
Option Strict Off
Option Explicit On

'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("CategoryRoot"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet"),  _
 Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
Public Class CategoryRoot
    Inherits Global.System.Data.DataSet
    
    ''' <summary>
    ''' Cached reference to the table held in Tables, refreshed by InitVars; it is Nothing when no
    ''' table named CategoryRoot is present, for example after removal or when a deserialized schema
    ''' lacked it.
    ''' </summary>
    Private tableCategoryRoot As CategoryRootDataTable
    
    ''' <summary>
    ''' Defaults to IncludeSchema, so serialized data carries its XSD; InitClass sets it again and
    ''' Clone copies it to the new instance.
    ''' </summary>
    Private _schemaSerializationMode As Global.System.Data.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
    
    ''' <summary>
    ''' Builds the schema between BeginInit and EndInit so the table and columns are added as one
    ''' initialization, then hooks SchemaChanged on both the table and relation collections so that
    ''' removing a table refreshes the cached field.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    ''' <summary>
    ''' Deserialization constructor; it passes false so the base does not construct the schema
    ''' itself, and this constructor then chooses between the binary and XML paths.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context, false)
        ' In the binary case the base has already restored the tables, and each
        ' CategoryRootDataTable bound its own column fields in its deserialization constructor, so
        ' InitVars(false) only reassigns the dataset's table field.
        If (Me.IsBinarySerialized(info, context) = true) Then
            Me.InitVars(false)
            Dim schemaChangedHandler1 As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
            AddHandler Me.Tables.CollectionChanged, schemaChangedHandler1
            AddHandler Me.Relations.CollectionChanged, schemaChangedHandler1
            Return
        End If
        ' For the XML path the schema arrives as a string stored under the key XmlSchema.
        Dim strSchema As String = CType(info.GetValue("XmlSchema", GetType(String)),String)
        ' With IncludeSchema the schema is loaded into a plain DataSet first, so the CategoryRoot
        ' table can be recreated as the typed class and the dataset-level settings copied from it.
        If (Me.DetermineSchemaSerializationMode(info, context) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ds.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
            ' A schema without a CategoryRoot table is tolerated; tableCategoryRoot then stays
            ' Nothing after InitVars.
            If (Not (ds.Tables("CategoryRoot")) Is Nothing) Then
                MyBase.Tables.Add(New CategoryRootDataTable(ds.Tables("CategoryRoot")))
            End If
            Me.DataSetName = ds.DataSetName
            Me.Prefix = ds.Prefix
            Me.Namespace = ds.Namespace
            Me.Locale = ds.Locale
            Me.CaseSensitive = ds.CaseSensitive
            Me.EnforceConstraints = ds.EnforceConstraints
            ' The typed table was created through the copy constructor, which adds no columns;
            ' Merge with MissingSchemaAction.Add brings in its columns plus any other tables and
            ' relations from the plain DataSet.
            Me.Merge(ds, false, Global.System.Data.MissingSchemaAction.Add)
            ' Has to come after Merge, because only then do the typed table's columns exist for
            ' InitVars to bind by name.
            Me.InitVars
        Else
            ' With ExcludeSchema the schema string is read directly into this instance instead.
            Me.ReadXmlSchema(New Global.System.Xml.XmlTextReader(New Global.System.IO.StringReader(strSchema)))
        End If
        ' Row data is loaded only after the schema is in place, so the values have columns to land
        ' in.
        Me.GetSerializationData(info, context)
        ' Handlers are attached last on both paths, so the schema work above does not trigger
        ' SchemaChanged.
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler Me.Relations.CollectionChanged, schemaChangedHandler
    End Sub
    
    ''' <summary>
    ''' Typed access to the single table; it returns the cached field, which reflects the Tables
    ''' collection only as of the last InitVars.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property CategoryRoot() As CategoryRootDataTable
        Get
            Return Me.tableCategoryRoot
        End Get
    End Property
    
    ''' <summary>
    ''' Overridden so the mode lives in a field that InitClass and Clone assign directly.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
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
    
    ''' <summary>
    ''' Shadowed to hide the collection from designer serialization; it returns the base collection
    ''' unchanged.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.ComponentModel.DesignerSerializationVisibilityAttribute(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public Shadows ReadOnly Property Tables() As Global.System.Data.DataTableCollection
        Get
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
    
    ''' <summary>
    ''' Called by the base DataSet when it needs a fresh schema for this derived type; it rebuilds
    ''' the table the same way as the public constructor but does not attach the SchemaChanged
    ''' handlers.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Sub InitializeDerivedDataSet()
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub
    
    ''' <summary>
    ''' The base Clone copies the schema into a new CategoryRoot; InitVars then binds the clone's
    ''' cached table and column fields to the clone's own collections, and the serialization mode is
    ''' carried over explicitly.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As CategoryRoot = CType(MyBase.Clone,CategoryRoot)
        cln.InitVars
        cln.SchemaSerializationMode = Me.SchemaSerializationMode
        Return cln
    End Function
    
    ''' <summary>
    ''' Returning false keeps the Tables collection out of designer serialization, since the
    ''' constructor recreates the table.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    ''' <summary>
    ''' Returning false keeps relations out of designer serialization as well.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    ''' <summary>
    ''' Reads XML written for this type; with an embedded schema the instance is reset and rebuilt
    ''' in the same way as the deserialization constructor, and otherwise the XML is read into the
    ''' existing schema.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            ' Reset clears the existing tables so the typed CategoryRoot table can be added again
            ' without a duplicate-name conflict.
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet()
            ' ReadXml on the plain DataSet loads the inline schema and the rows together, so the
            ' Merge below carries the data across as well as the structure.
            ds.ReadXml(reader)
            If (Not (ds.Tables("CategoryRoot")) Is Nothing) Then
                MyBase.Tables.Add(New CategoryRootDataTable(ds.Tables("CategoryRoot")))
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
            ' ReadXml can add columns to the existing schema, so the cached table and column
            ' fields are rebound afterwards.
            Me.InitVars
        End If
    End Sub
    
    ''' <summary>
    ''' Round-trips the XSD through an in-memory stream: write it, rewind to position 0, then parse
    ''' it into an XmlSchema; without the rewind the reader would start at the end and find nothing.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    ''' <summary>
    ''' Refreshes the dataset's table field and also the table's own column fields.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    ''' <summary>
    ''' Looks the table up by name and casts it, which yields Nothing when it is absent; initTable
    ''' False skips rebinding the column fields, for callers whose table has already bound them.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tableCategoryRoot = CType(MyBase.Tables("CategoryRoot"),CategoryRootDataTable)
        If (initTable = true) Then
            If (Not (Me.tableCategoryRoot) Is Nothing) Then
                Me.tableCategoryRoot.InitVars
            End If
        End If
    End Sub
    
    ''' <summary>
    ''' Sets dataset-level metadata and creates the single typed table; both the public constructor
    ''' and InitializeDerivedDataSet call it between BeginInit and EndInit.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub InitClass()
        Me.DataSetName = "CategoryRoot"
        Me.Prefix = ""
        ' This namespace is the one GetTypedDataSetSchema puts on its xs:any element and
        ' GetTypedTableSchema fixes as the namespace attribute.
        Me.Namespace = "http://tempuri.org/CategoryRoot.xsd"
        ' An empty culture name gives the invariant culture, so comparison and formatting in the
        ' dataset do not depend on the machine's regional settings.
        Me.Locale = New Global.System.Globalization.CultureInfo("")
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tableCategoryRoot = New CategoryRootDataTable()
        MyBase.Tables.Add(Me.tableCategoryRoot)
    End Sub
    
    ''' <summary>
    ''' Keeps the typed table property out of designer serialization; the table is recreated by the
    ''' constructor.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Function ShouldSerializeCategoryRoot() As Boolean
        Return false
    End Function
    
    ''' <summary>
    ''' Only removals are handled: after a table or relation is removed, InitVars looks the table up
    ''' again so the cached field no longer points at a detached table, and additions are ignored.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    ''' <summary>
    ''' Schema provider named by XmlSchemaProviderAttribute; it returns a complex type whose content
    ''' is a single xs:any element in the dataset namespace, and registers the dataset's XSD in xs
    ''' unless an identical one is already present.
    ''' </summary>
    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Public Shared Function GetTypedDataSetSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
        Dim ds As CategoryRoot = New CategoryRoot()
        Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
        Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
        Dim any As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
        any.Namespace = ds.Namespace
        sequence.Items.Add(any)
        type.Particle = sequence
        Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
        ' Duplicate check: each schema already registered under the same target namespace is
        ' written to s2 and compared with this one in s1, first by length and then byte by byte.
        If xs.Contains(dsSchema.TargetNamespace) Then
            Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
            Try 
                Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                dsSchema.Write(s1)
                Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                Do While schemas.MoveNext
                    schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                    ' SetLength(0) empties s2 so each candidate is written from the start and not
                    ' appended after the previous one.
                    s2.SetLength(0)
                    schema.Write(s2)
                    If (s1.Length = s2.Length) Then
                        s1.Position = 0
                        s2.Position = 0
                        
                        ' The empty loop advances both streams while bytes match, because ReadByte
                        ' moves their positions; two 500-byte schemas that differ at the 200th
                        ' byte stop with s1.Position at 200, short of 500, so the next candidate
                        ' is tried.
                        Do While ((s1.Position <> s1.Length)  _
                                    AndAlso (s1.ReadByte = s2.ReadByte))
                            
                            
                        Loop
                        ' Reaching the end of s1 means every byte matched, so xs is left unchanged
                        ' and the type is returned at once.
                        If (s1.Position = s1.Length) Then
                            Return type
                        End If
                    End If
                    
                Loop
            Finally
                ' The Finally block closes both streams whether a match returned early or the loop
                ' ran to the end.
                If (Not (s1) Is Nothing) Then
                    s1.Close
                End If
                If (Not (s2) Is Nothing) Then
                    s2.Close
                End If
            End Try
        End If
        ' Reached when xs holds no schema for this namespace or none of those present is
        ' byte-identical.
        xs.Add(dsSchema)
        Return type
    End Function
    
    ''' <summary>
    ''' Signature shared by the four typed row events that CategoryRootDataTable raises.
    ''' </summary>
    Public Delegate Sub CategoryRootRowChangeEventHandler(ByVal sender As Object, ByVal e As CategoryRootRowChangeEvent)
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema"),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class CategoryRootDataTable
        Inherits Global.System.Data.TypedTableBase(Of CategoryRootRow)
        
        ''' <summary>
        ''' Cached column objects are set by InitClass on creation and by InitVars after
        ''' deserialization or cloning; the row properties read cells through them, so they must
        ''' refer to the columns currently in Columns.
        ''' </summary>
        Private columnID As Global.System.Data.DataColumn
        
        Private columnName As Global.System.Data.DataColumn
        
        Private columnProductCount As Global.System.Data.DataColumn
        
        Private columnPicture As Global.System.Data.DataColumn
        
        Private columnSubCategory As Global.System.Data.DataColumn
        
        Private columnIndex As Global.System.Data.DataColumn
        
        Private columnHasRootCategoryImages As Global.System.Data.DataColumn
        
        ''' <summary>
        ''' The table name must be CategoryRoot because the dataset's InitVars finds the table by
        ''' that name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "CategoryRoot"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        ''' <summary>
        ''' Used while a dataset is deserialized: it copies the name and settings of an untyped
        ''' table but adds no columns, which arrive later through Merge. The source table must
        ''' belong to a DataSet, since its settings are compared with that parent's.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            ' CaseSensitive, Locale and Namespace are copied only when the source table differs
            ' from its DataSet, so otherwise the new table keeps inheriting them from whichever
            ' dataset it joins.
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
        
        ''' <summary>
        ''' Binary deserialization: the base restores columns and rows, and InitVars then binds the
        ''' cached column fields by name.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnName
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property ProductCountColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnProductCount
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property PictureColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnPicture
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property SubCategoryColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnSubCategory
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property IndexColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnIndex
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property HasRootCategoryImagesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnHasRootCategoryImages
            End Get
        End Property
        
        ''' <summary>
        ''' Counts every entry in Rows, including rows marked deleted whose changes have not yet
        ''' been accepted.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        ''' <summary>
        ''' Indexes Rows by position and casts the result to the typed row class.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As CategoryRootRow
            Get
                Return CType(Me.Rows(index),CategoryRootRow)
            End Get
        End Property
        
        ''' <summary>
        ''' Each typed event is raised by the matching On override below, and only when a handler is
        ''' attached.
        ''' </summary>
        Public Event CategoryRootRowChanging As CategoryRootRowChangeEventHandler
        
        Public Event CategoryRootRowChanged As CategoryRootRowChangeEventHandler
        
        Public Event CategoryRootRowDeleting As CategoryRootRowChangeEventHandler
        
        Public Event CategoryRootRowDeleted As CategoryRootRowChangeEventHandler
        
        ''' <summary>
        ''' Adds a row made by NewCategoryRootRow; Rows.Add checks the non-null constraints, so
        ''' every column must already hold a value.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Sub AddCategoryRootRow(ByVal row As CategoryRootRow)
            Me.Rows.Add(row)
        End Sub
        
        ''' <summary>
        ''' Builds and adds a row in one call; ItemArray assigns by position, so the array order
        ''' must match the column order created in InitClass.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Function AddCategoryRootRow(ByVal ID As String, ByVal Name As String, ByVal ProductCount As Integer, ByVal Picture As String, ByVal SubCategory As Object, ByVal Index As Long, ByVal HasRootCategoryImages As Boolean) As CategoryRootRow
            Dim rowCategoryRootRow As CategoryRootRow = CType(Me.NewRow,CategoryRootRow)
            Dim columnValuesArray() As Object = New Object() {ID, Name, ProductCount, Picture, SubCategory, Index, HasRootCategoryImages}
            rowCategoryRootRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowCategoryRootRow)
            Return rowCategoryRootRow
        End Function
        
        ''' <summary>
        ''' InitVars binds the clone's cached column fields to the clone's own columns.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As CategoryRootDataTable = CType(MyBase.Clone,CategoryRootDataTable)
            cln.InitVars
            Return cln
        End Function
        
        ''' <summary>
        ''' Lets base operations such as Clone create the typed table class instead of a plain
        ''' DataTable.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New CategoryRootDataTable()
        End Function
        
        ''' <summary>
        ''' Looks each column up by name; a column that is missing leaves its field Nothing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnName = MyBase.Columns("Name")
            Me.columnProductCount = MyBase.Columns("ProductCount")
            Me.columnPicture = MyBase.Columns("Picture")
            Me.columnSubCategory = MyBase.Columns("SubCategory")
            Me.columnIndex = MyBase.Columns("Index")
            Me.columnHasRootCategoryImages = MyBase.Columns("HasRootCategoryImages")
        End Sub
        
        ''' <summary>
        ''' Adds the seven columns in the order AddCategoryRootRow depends on, then marks every one
        ''' non-nullable so a row with any DBNull cell cannot be added to the table.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnName = New Global.System.Data.DataColumn("Name", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnName)
            Me.columnProductCount = New Global.System.Data.DataColumn("ProductCount", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnProductCount)
            Me.columnPicture = New Global.System.Data.DataColumn("Picture", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnPicture)
            ' Typed as Object, so any value is accepted and the SubCategory row property hands it
            ' back without a cast.
            Me.columnSubCategory = New Global.System.Data.DataColumn("SubCategory", GetType(Object), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnSubCategory)
            Me.columnIndex = New Global.System.Data.DataColumn("Index", GetType(Long), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnIndex)
            Me.columnHasRootCategoryImages = New Global.System.Data.DataColumn("HasRootCategoryImages", GetType(Boolean), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnHasRootCategoryImages)
            Me.columnID.AllowDBNull = false
            Me.columnName.AllowDBNull = false
            Me.columnProductCount.AllowDBNull = false
            Me.columnPicture.AllowDBNull = false
            Me.columnSubCategory.AllowDBNull = false
            Me.columnIndex.AllowDBNull = false
            Me.columnHasRootCategoryImages.AllowDBNull = false
        End Sub
        
        ''' <summary>
        ''' Creates a detached row with this table's schema; its columns start as DBNull, so all
        ''' seven must be set before the row is added.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function NewCategoryRootRow() As CategoryRootRow
            Return CType(Me.NewRow,CategoryRootRow)
        End Function
        
        ''' <summary>
        ''' Makes NewRow return CategoryRootRow, which the casts in NewCategoryRootRow, Item and the
        ''' event overrides rely on.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New CategoryRootRow(builder)
        End Function
        
        ''' <summary>
        ''' Tells the base which row class this table uses.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(CategoryRootRow)
        End Function
        
        ''' <summary>
        ''' The base handler runs first, then the typed Changed event fires with the row cast to
        ''' CategoryRootRow and the same action.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.CategoryRootRowChangedEvent) Is Nothing) Then
                RaiseEvent CategoryRootRowChanged(Me, New CategoryRootRowChangeEvent(CType(e.Row,CategoryRootRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Changing fires before the change is applied, so a handler sees the row as it was before
        ''' the change.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.CategoryRootRowChangingEvent) Is Nothing) Then
                RaiseEvent CategoryRootRowChanging(Me, New CategoryRootRowChangeEvent(CType(e.Row,CategoryRootRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Raised after a row has been marked deleted.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.CategoryRootRowDeletedEvent) Is Nothing) Then
                RaiseEvent CategoryRootRowDeleted(Me, New CategoryRootRowChangeEvent(CType(e.Row,CategoryRootRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Raised before a row is marked deleted.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.CategoryRootRowDeletingEvent) Is Nothing) Then
                RaiseEvent CategoryRootRowDeleting(Me, New CategoryRootRowChangeEvent(CType(e.Row,CategoryRootRow), e.Action))
            End If
        End Sub
        
        ''' <summary>
        ''' Removes the row from Rows at once instead of marking it deleted, so no deleted row is
        ''' left for a later AcceptChanges.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub RemoveCategoryRootRow(ByVal row As CategoryRootRow)
            Me.Rows.Remove(row)
        End Sub
        
        ''' <summary>
        ''' Schema provider for the table on its own: the type allows any number of XSD elements
        ''' followed by one required diffgram element, both processed laxly, with fixed attributes
        ''' giving the dataset namespace and the table type name; the dataset XSD goes into xs under
        ''' the same duplicate check as GetTypedDataSetSchema.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As CategoryRoot = New CategoryRoot()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            ' MinOccurs 0 together with MaxOccurs Decimal.MaxValue makes the schema elements
            ' optional and unbounded.
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            ' The diffgram element must appear once.
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "CategoryRootDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            ' The byte-for-byte comparison here is the same one used in GetTypedDataSetSchema.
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
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class CategoryRootRow
        Inherits Global.System.Data.DataRow
        
        ''' <summary>
        ''' Owning table captured at construction so each property reaches its column object through
        ''' the table's cached fields.
        ''' </summary>
        Private tableCategoryRoot As CategoryRootDataTable
        
        ''' <summary>
        ''' Reached through NewRowFromBuilder; the base constructor has already set Table, so the
        ''' cast gives the typed owner.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tableCategoryRoot = CType(Me.Table,CategoryRootDataTable)
        End Sub
        
        ''' <summary>
        ''' A DBNull cell, as on a new row whose ID was never set, makes the String cast throw
        ''' InvalidCastException.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ID() As String
            Get
                Return CType(Me(Me.tableCategoryRoot.IDColumn),String)
            End Get
            Set
                Me(Me.tableCategoryRoot.IDColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Name() As String
            Get
                Return CType(Me(Me.tableCategoryRoot.NameColumn),String)
            End Get
            Set
                Me(Me.tableCategoryRoot.NameColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' The Integer cast throws on a DBNull cell in the same way.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ProductCount() As Integer
            Get
                Return CType(Me(Me.tableCategoryRoot.ProductCountColumn),Integer)
            End Get
            Set
                Me(Me.tableCategoryRoot.ProductCountColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Picture() As String
            Get
                Return CType(Me(Me.tableCategoryRoot.PictureColumn),String)
            End Get
            Set
                Me(Me.tableCategoryRoot.PictureColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' Returned without a cast, so an unset value comes back as DBNull instead of throwing.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property SubCategory() As Object
            Get
                Return Me(Me.tableCategoryRoot.SubCategoryColumn)
            End Get
            Set
                Me(Me.tableCategoryRoot.SubCategoryColumn) = value
            End Set
        End Property
        
        ''' <summary>
        ''' The cell is cast to Long, matching the column type set in InitClass.
        ''' </summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property Index() As Long
            Get
                Return CType(Me(Me.tableCategoryRoot.IndexColumn),Long)
            End Get
            Set
                Me(Me.tableCategoryRoot.IndexColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property HasRootCategoryImages() As Boolean
            Get
                Return CType(Me(Me.tableCategoryRoot.HasRootCategoryImagesColumn),Boolean)
            End Get
            Set
                Me(Me.tableCategoryRoot.HasRootCategoryImagesColumn) = value
            End Set
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "2.0.0.0")>  _
    Public Class CategoryRootRowChangeEvent
        Inherits Global.System.EventArgs
        
        ''' <summary>
        ''' Row and action are captured once by the constructor and exposed read-only.
        ''' </summary>
        Private eventRow As CategoryRootRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As CategoryRootRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As CategoryRootRow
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
