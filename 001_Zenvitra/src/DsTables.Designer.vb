'''<summary>
'''Represents a strongly typed in-memory cache of data.
'''</summary>
<Global.System.Serializable(),  _
 Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
 Global.System.ComponentModel.ToolboxItem(true),  _
 Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedDataSetSchema"),  _
 Global.System.Xml.Serialization.XmlRootAttribute("dsTables"),  _
 Global.System.ComponentModel.Design.HelpKeywordAttribute("vs.data.DataSet")>  _
Partial Public Class dsTables
    Inherits Global.System.Data.DataSet
    
    Private tabledtTrafficLog As dtTrafficLogDataTable
    
    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Dim schemaChangedHandler As Global.System.ComponentModel.CollectionChangeEventHandler = AddressOf Me.SchemaChanged
        AddHandler MyBase.Tables.CollectionChanged, schemaChangedHandler
        AddHandler MyBase.Relations.CollectionChanged, schemaChangedHandler
        Me.EndInit
    End Sub
    
    Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
        MyBase.New(info, context)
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
            If (Not (ds.Tables("dtTrafficLog")) Is Nothing) Then
                MyBase.Tables.Add(New dtTrafficLogDataTable(ds.Tables("dtTrafficLog")))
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
     Global.System.ComponentModel.Browsable(false),  _
     Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Hidden)>  _
    Public ReadOnly Property dtTrafficLog() As dtTrafficLogDataTable
        Get
            Return Me.tabledtTrafficLog
        End Get
    End Property
    
    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As dsTables = CType(MyBase.Clone,dsTables)
        cln.InitVars
        Return cln
    End Function
    
    Protected Overrides Function ShouldSerializeTables() As Boolean
        Return false
    End Function
    
    Protected Overrides Function ShouldSerializeRelations() As Boolean
        Return false
    End Function
    
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As Global.System.Xml.XmlReader)
        If (Me.DetermineSchemaSerializationMode(reader) = Global.System.Data.SchemaSerializationMode.IncludeSchema) Then
            Me.Reset
            Dim ds As Global.System.Data.DataSet = New Global.System.Data.DataSet
            ds.ReadXml(reader)
            If (Not (ds.Tables("dtTrafficLog")) Is Nothing) Then
                MyBase.Tables.Add(New dtTrafficLogDataTable(ds.Tables("dtTrafficLog")))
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
    
    Protected Overrides Function GetSchemaSerializable() As Global.System.Xml.Schema.XmlSchema
        Dim stream As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream
        Me.WriteXmlSchema(New Global.System.Xml.XmlTextWriter(stream, Nothing))
        stream.Position = 0
        Return Global.System.Xml.Schema.XmlSchema.Read(New Global.System.Xml.XmlTextReader(stream), Nothing)
    End Function
    
    Friend Overloads Sub InitVars()
        Me.InitVars(true)
    End Sub
    
    Friend Overloads Sub InitVars(ByVal initTable As Boolean)
        Me.tabledtTrafficLog = CType(MyBase.Tables("dtTrafficLog"),dtTrafficLogDataTable)
        If (initTable = true) Then
            If (Not (Me.tabledtTrafficLog) Is Nothing) Then
                Me.tabledtTrafficLog.InitVars
            End If
        End If
    End Sub
    
    Private Sub InitClass()
        Me.DataSetName = "dsTables"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/DsTables.xsd"
        Me.EnforceConstraints = true
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tabledtTrafficLog = New dtTrafficLogDataTable
        MyBase.Tables.Add(Me.tabledtTrafficLog)
    End Sub
    
    Private Function ShouldSerializedtTrafficLog() As Boolean
        Return false
    End Function
    
    Private Sub SchemaChanged(ByVal sender As Object, ByVal e As Global.System.ComponentModel.CollectionChangeEventArgs)
        If (e.Action = Global.System.ComponentModel.CollectionChangeAction.Remove) Then
            Me.InitVars
        End If
    End Sub
    
    Public Delegate Sub dtTrafficLogRowChangeEventHandler(ByVal sender As Object, ByVal e As dtTrafficLogRowChangeEvent)
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    Partial Public Class dtTrafficLogDataTable
        Inherits Global.System.Data.TypedTableBase(Of dtTrafficLogRow)
        
        Private columnID As Global.System.Data.DataColumn
        
        Private columnDevice As Global.System.Data.DataColumn
        
        Private columnDirection As Global.System.Data.DataColumn
        
        Private columnType As Global.System.Data.DataColumn
        
        Private columnFromTo As Global.System.Data.DataColumn
        
        Private columnTime As Global.System.Data.DataColumn
        
        Public Sub New()
            MyBase.New
            Me.TableName = "dtTrafficLog"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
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
        
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        Public ReadOnly Property IDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnID
            End Get
        End Property
        
        Public ReadOnly Property DeviceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDevice
            End Get
        End Property
        
        Public ReadOnly Property DirectionColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnDirection
            End Get
        End Property
        
        Public ReadOnly Property TypeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnType
            End Get
        End Property
        
        Public ReadOnly Property FromToColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnFromTo
            End Get
        End Property
        
        Public ReadOnly Property TimeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnTime
            End Get
        End Property
        
        Public Default ReadOnly Property Item(ByVal index As Integer) As dtTrafficLogRow
            Get
                Return CType(Me.Rows(index),dtTrafficLogRow)
            End Get
        End Property
        
        Public Event dtTrafficLogRowChanging As dtTrafficLogRowChangeEventHandler
        
        Public Event dtTrafficLogRowChanged As dtTrafficLogRowChangeEventHandler
        
        Public Event dtTrafficLogRowDeleting As dtTrafficLogRowChangeEventHandler
        
        Public Event dtTrafficLogRowDeleted As dtTrafficLogRowChangeEventHandler
        
        Public Overloads Sub RemovedtTrafficLogRow(ByVal row As dtTrafficLogRow)
            Me.Rows.Remove(row)
        End Sub
        
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As dtTrafficLogDataTable = CType(MyBase.Clone,dtTrafficLogDataTable)
            cln.InitVars
            Return cln
        End Function
        
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New dtTrafficLogDataTable
        End Function
        
        Friend Sub InitVars()
            Me.columnID = MyBase.Columns("ID")
            Me.columnDevice = MyBase.Columns("Device")
            Me.columnDirection = MyBase.Columns("Direction")
            Me.columnType = MyBase.Columns("Type")
            Me.columnFromTo = MyBase.Columns("FromTo")
            Me.columnTime = MyBase.Columns("Time")
        End Sub
        
        Private Sub InitClass()
            Me.columnID = New Global.System.Data.DataColumn("ID", GetType(Short), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnID)
            Me.columnDevice = New Global.System.Data.DataColumn("Device", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDevice)
            Me.columnDirection = New Global.System.Data.DataColumn("Direction", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnDirection)
            Me.columnType = New Global.System.Data.DataColumn("Type", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnType)
            Me.columnFromTo = New Global.System.Data.DataColumn("FromTo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnFromTo)
            Me.columnTime = New Global.System.Data.DataColumn("Time", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnTime)
        End Sub
        
        Public Function NewdtTrafficLogRow() As dtTrafficLogRow
            Return CType(Me.NewRow,dtTrafficLogRow)
        End Function
        
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New dtTrafficLogRow(builder)
        End Function
        
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(dtTrafficLogRow)
        End Function
        
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent dtTrafficLogRowChanged(Me, New dtTrafficLogRowChangeEvent(CType(e.Row,dtTrafficLogRow), e.Action))
        End Sub
        
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent dtTrafficLogRowChanging(Me, New dtTrafficLogRowChangeEvent(CType(e.Row,dtTrafficLogRow), e.Action))
        End Sub
        
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent dtTrafficLogRowDeleted(Me, New dtTrafficLogRowChangeEvent(CType(e.Row,dtTrafficLogRow), e.Action))
        End Sub
        
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent dtTrafficLogRowDeleting(Me, New dtTrafficLogRowChangeEvent(CType(e.Row,dtTrafficLogRow), e.Action))
        End Sub
        
    End Class
    
    '''<summary>
    '''Represents strongly named DataRow class.
    '''</summary>
    Partial Public Class dtTrafficLogRow
        Inherits Global.System.Data.DataRow
        
        Private tabledtTrafficLog As dtTrafficLogDataTable
        
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabledtTrafficLog = CType(Me.Table,dtTrafficLogDataTable)
        End Sub
        
        Public Property ID() As Short
            Get
                Return CType(Me(Me.tabledtTrafficLog.IDColumn),Short)
            End Get
            Set
                Me(Me.tabledtTrafficLog.IDColumn) = value
            End Set
        End Property
        
        Public Property Device() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtTrafficLog.DeviceColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Die Daten in der Spalte 'Device' sind nicht vorhanden.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtTrafficLog.DeviceColumn) = value
            End Set
        End Property
        
        Public Property Direction() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtTrafficLog.DirectionColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Die Daten in der Spalte 'Direction' sind nicht vorhanden.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtTrafficLog.DirectionColumn) = value
            End Set
        End Property
        
        Public Property [Type]() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtTrafficLog.TypeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Die Daten in der Spalte 'Type' sind nicht vorhanden.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtTrafficLog.TypeColumn) = value
            End Set
        End Property
        
        Public Property FromTo() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtTrafficLog.FromToColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Die Daten in der Spalte 'FromTo' sind nicht vorhanden.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtTrafficLog.FromToColumn) = value
            End Set
        End Property
        
        Public Property Time() As String
            Get
                Try 
                    Return CType(Me(Me.tabledtTrafficLog.TimeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("Die Daten in der Spalte 'Time' sind nicht vorhanden.", e)
                End Try
            End Get
            Set
                Me(Me.tabledtTrafficLog.TimeColumn) = value
            End Set
        End Property
        
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class dtTrafficLogRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As dtTrafficLogRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        Public Sub New(ByVal row As dtTrafficLogRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        Public ReadOnly Property Row() As dtTrafficLogRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
        
    End Class
End Class
