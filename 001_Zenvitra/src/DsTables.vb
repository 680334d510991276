' The typed tables beside dtTrafficLog (DsTables.Designer.vb), written by hand in the same pattern:
' NewRow, Rows.Add(values) and Clone give the typed rows and tables; rows read their columns by name.
Partial Public Class dsTables

    ' Rows by name; Age 5000 marks a permanent interface entry.
    Partial Public Class dtArpDataTable
        Inherits Global.System.Data.TypedTableBase(Of dtArpRow)

        ''' <summary>
        ''' Adds four columns whose order gives their index: IP 0, MAC 1, Age 2, Interface 3. No
        ''' column sets a default, so each field of a new row starts as DBNull.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "dtArp"
            Me.Columns.Add("IP", GetType(String))
            Me.Columns.Add("MAC", GetType(String))
            ' Age is typed Integer, so Rows.Add with values converts what is passed for it to a
            ' 32-bit integer, or throws when it cannot.
            Me.Columns.Add("Age", GetType(Integer))
            Me.Columns.Add("Interface", GetType(String))
        End Sub

        ''' <summary>
        ''' An index outside 0 to Rows.Count - 1 throws from Rows. The cast holds because
        ''' NewRowFromBuilder below makes each row this table creates a dtArpRow.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As dtArpRow
            Get
                Return CType(Me.Rows(index), dtArpRow)
            End Get
        End Property

        ''' <summary>
        ''' NewRow builds the row through NewRowFromBuilder, which is why this cast succeeds. The
        ''' row stays detached until AdddtArpRow or Rows.Add puts it in the table.
        ''' </summary>
        Public Function NewdtArpRow() As dtArpRow
            Return CType(Me.NewRow, dtArpRow)
        End Function

        ''' <summary>
        ''' Rows.Add throws when the row already belongs to this or another table, so pass only a
        ''' row from NewdtArpRow that has not been added yet.
        ''' </summary>
        Public Sub AdddtArpRow(ByVal row As dtArpRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' DataTable.Clone gets the new table from CreateInstance and copies the schema but not the
        ''' rows, so the result is an empty dtArpDataTable and the cast holds.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Return CType(MyBase.Clone, dtArpDataTable)
        End Function

        ''' <summary>
        ''' Gives Clone and Copy a new instance of this typed table to copy the schema into.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New dtArpDataTable
        End Function

        ''' <summary>
        ''' DataTable calls this for each row it creates, whether through NewRow, Rows.Add with
        ''' values or a load, so those rows are dtArpRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New dtArpRow(builder)
        End Function

        ''' <summary>
        ''' DataTable uses this type for the row arrays it creates, so arrays returned by Select
        ''' hold dtArpRow objects at run time.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(dtArpRow)
        End Function
    End Class

    Partial Public Class dtArpRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Takes the builder the table passes to NewRowFromBuilder, which binds the row to that
        ''' table's columns. Because this is Friend, code outside the assembly gets rows through
        ''' NewdtArpRow.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub

        ''' <summary>
        ''' A row whose IP was never set holds DBNull, and CType of DBNull to String throws, so set
        ''' a field before reading it back.
        ''' </summary>
        Public Property IP() As String
            Get
                Return CType(Me("IP"), String)
            End Get
            Set(ByVal value As String)
                Me("IP") = value
            End Set
        End Property

        Public Property MAC() As String
            Get
                Return CType(Me("MAC"), String)
            End Get
            Set(ByVal value As String)
                Me("MAC") = value
            End Set
        End Property

        ''' <summary>
        ''' CType to Integer also throws on DBNull, so Age cannot be read on a row added without
        ''' one.
        ''' </summary>
        Public Property Age() As Integer
            Get
                Return CType(Me("Age"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Age") = value
            End Set
        End Property

        ''' <summary>
        ''' Interface is a reserved word in Visual Basic; this property reads and writes the column
        ''' named Interface, at index 3.
        ''' </summary>
        Public Property _Interface() As String
            Get
                Return CType(Me("Interface"), String)
            End Get
            Set(ByVal value As String)
                Me("Interface") = value
            End Set
        End Property
    End Class

    ' Columns in the parameter order of Router.UpdateCDP.
    Partial Public Class dtCDPDataTable
        Inherits Global.System.Data.TypedTableBase(Of dtCDPRow)

        ''' <summary>
        ''' Nine columns, at indexes 0 to 8 in the order added, with DeviceID first and Duplex last.
        ''' Holdtime at index 2 is the only integer; the rest are strings.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "dtCDP"
            Me.Columns.Add("DeviceID", GetType(String))
            Me.Columns.Add("LocalInt", GetType(String))
            Me.Columns.Add("Holdtime", GetType(Integer))
            Me.Columns.Add("Capability", GetType(String))
            Me.Columns.Add("Platform", GetType(String))
            Me.Columns.Add("PortID", GetType(String))
            Me.Columns.Add("IPaddress", GetType(String))
            Me.Columns.Add("Version", GetType(String))
            Me.Columns.Add("Duplex", GetType(String))
        End Sub

        ''' <summary>
        ''' Same cast as in the other tables: the index runs from 0 to Rows.Count - 1, and the row
        ''' is a dtCDPRow because NewRowFromBuilder made it.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As dtCDPRow
            Get
                Return CType(Me.Rows(index), dtCDPRow)
            End Get
        End Property

        ''' <summary>
        ''' The new row is detached, and all nine fields are DBNull until they are set.
        ''' </summary>
        Public Function NewdtCDPRow() As dtCDPRow
            Return CType(Me.NewRow, dtCDPRow)
        End Function

        ''' <summary>
        ''' Accepts only a row that is not yet in any table; a second add of the same row throws.
        ''' </summary>
        Public Sub AdddtCDPRow(ByVal row As dtCDPRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Returns an empty dtCDPDataTable with the same nine columns. Use Copy instead when the
        ''' rows must come along.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Return CType(MyBase.Clone, dtCDPDataTable)
        End Function

        ''' <summary>
        ''' The instance Clone and Copy fill, so their results stay dtCDPDataTable.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New dtCDPDataTable
        End Function

        ''' <summary>
        ''' Makes each created row a dtCDPRow, which the casts in Item and NewdtCDPRow rely on.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New dtCDPRow(builder)
        End Function

        ''' <summary>
        ''' The element type of row arrays this table creates, such as those from Select.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(dtCDPRow)
        End Function
    End Class

    Partial Public Class dtCDPRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' Reached only through the table's NewRowFromBuilder; the builder ties the row to the nine
        ''' columns.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property DeviceID() As String
            Get
                Return CType(Me("DeviceID"), String)
            End Get
            Set(ByVal value As String)
                Me("DeviceID") = value
            End Set
        End Property

        Public Property LocalInt() As String
            Get
                Return CType(Me("LocalInt"), String)
            End Get
            Set(ByVal value As String)
                Me("LocalInt") = value
            End Set
        End Property

        ''' <summary>
        ''' Holdtime is an Integer; reading it on a row where it was never set throws, as the string
        ''' fields do.
        ''' </summary>
        Public Property Holdtime() As Integer
            Get
                Return CType(Me("Holdtime"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Holdtime") = value
            End Set
        End Property

        Public Property Capability() As String
            Get
                Return CType(Me("Capability"), String)
            End Get
            Set(ByVal value As String)
                Me("Capability") = value
            End Set
        End Property

        Public Property Platform() As String
            Get
                Return CType(Me("Platform"), String)
            End Get
            Set(ByVal value As String)
                Me("Platform") = value
            End Set
        End Property

        Public Property PortID() As String
            Get
                Return CType(Me("PortID"), String)
            End Get
            Set(ByVal value As String)
                Me("PortID") = value
            End Set
        End Property

        ''' <summary>
        ''' IPaddress is stored as plain text, so nothing at this level checks that it holds an IPv4
        ''' address.
        ''' </summary>
        Public Property IPaddress() As String
            Get
                Return CType(Me("IPaddress"), String)
            End Get
            Set(ByVal value As String)
                Me("IPaddress") = value
            End Set
        End Property

        ''' <summary>
        ''' This String column is separate from the Integer Version column of dtRIProute; the two
        ''' share only the name.
        ''' </summary>
        Public Property Version() As String
            Get
                Return CType(Me("Version"), String)
            End Get
            Set(ByVal value As String)
                Me("Version") = value
            End Set
        End Property

        Public Property Duplex() As String
            Get
                Return CType(Me("Duplex"), String)
            End Get
            Set(ByVal value As String)
                Me("Duplex") = value
            End Set
        End Property
    End Class

    ' Switch CAM table; Age in seconds.
    Partial Public Class dtMACDataTable
        Inherits Global.System.Data.TypedTableBase(Of dtMACRow)

        ''' <summary>
        ''' Four columns: MACaddress 0, VLAN 1, Ports 2, Age 3. VLAN and Age are integers;
        ''' MACaddress and Ports are text.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "dtMAC"
            Me.Columns.Add("MACaddress", GetType(String))
            Me.Columns.Add("VLAN", GetType(Integer))
            Me.Columns.Add("Ports", GetType(String))
            Me.Columns.Add("Age", GetType(Integer))
        End Sub

        ''' <summary>
        ''' The row at index 0 to Rows.Count - 1, cast to dtMACRow; other indexes throw.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As dtMACRow
            Get
                Return CType(Me.Rows(index), dtMACRow)
            End Get
        End Property

        ''' <summary>
        ''' Detached row with all four fields DBNull until set.
        ''' </summary>
        Public Function NewdtMACRow() As dtMACRow
            Return CType(Me.NewRow, dtMACRow)
        End Function

        ''' <summary>
        ''' Rows.Add rejects a row that is already in a table.
        ''' </summary>
        Public Sub AdddtMACRow(ByVal row As dtMACRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Empty copy of the schema; the CAM rows are not carried over.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Return CType(MyBase.Clone, dtMACDataTable)
        End Function

        ''' <summary>
        ''' New instance for Clone and Copy to fill.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New dtMACDataTable
        End Function

        ''' <summary>
        ''' Each row this table creates is a dtMACRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New dtMACRow(builder)
        End Function

        ''' <summary>
        ''' Used by DataTable when it allocates arrays of this table's rows.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(dtMACRow)
        End Function
    End Class

    Partial Public Class dtMACRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property MACaddress() As String
            Get
                Return CType(Me("MACaddress"), String)
            End Get
            Set(ByVal value As String)
                Me("MACaddress") = value
            End Set
        End Property

        ''' <summary>
        ''' VLAN is an Integer here while dtVLANS keeps ID as Short, so Object.Equals on the raw
        ''' column values of the same number, say 10, returns False; compare through the typed
        ''' properties.
        ''' </summary>
        Public Property VLAN() As Integer
            Get
                Return CType(Me("VLAN"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("VLAN") = value
            End Set
        End Property

        ''' <summary>
        ''' Ports is a single String, so the ports of a row are held as one piece of text rather
        ''' than as separate values.
        ''' </summary>
        Public Property Ports() As String
            Get
                Return CType(Me("Ports"), String)
            End Get
            Set(ByVal value As String)
                Me("Ports") = value
            End Set
        End Property

        ''' <summary>
        ''' Age holds whole seconds; a new row's DBNull throws on read, as in the other tables.
        ''' </summary>
        Public Property Age() As Integer
            Get
                Return CType(Me("Age"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Age") = value
            End Set
        End Property
    End Class

    ' Mask is the prefix length; Updated is read by ShowIProute only.
    Partial Public Class dtRoutingDataTable
        Inherits Global.System.Data.TypedTableBase(Of dtRoutingRow)

        Public Sub New()
            MyBase.New
            Me.TableName = "dtRouting"
            Me.Columns.Add("ID", GetType(Integer))
            Me.Columns.Add("Type", GetType(String))
            Me.Columns.Add("Network", GetType(String))
            Me.Columns.Add("Mask", GetType(Integer))
            Me.Columns.Add("AdmDistance", GetType(Integer))
            Me.Columns.Add("Metric", GetType(Integer))
            Me.Columns.Add("Nexthop", GetType(String))
            Me.Columns.Add("OutgoingIntf", GetType(String))
            ' Updated is a String column at index 8; it is read through the row's indexer, as
            ' row("Updated") or row(8).
            Me.Columns.Add("Updated", GetType(String))
        End Sub

        ''' <summary>
        ''' The row at the given index, cast to dtRoutingRow; it is valid for 0 to Rows.Count - 1.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As dtRoutingRow
            Get
                Return CType(Me.Rows(index), dtRoutingRow)
            End Get
        End Property

        ''' <summary>
        ''' All nine fields of the detached row start as DBNull.
        ''' </summary>
        Public Function NewdtRoutingRow() As dtRoutingRow
            Return CType(Me.NewRow, dtRoutingRow)
        End Function

        ''' <summary>
        ''' Adds a row made by NewdtRoutingRow; a row already in a table throws.
        ''' </summary>
        Public Sub AdddtRoutingRow(ByVal row As dtRoutingRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Empty dtRoutingDataTable with the same columns, Updated included.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Return CType(MyBase.Clone, dtRoutingDataTable)
        End Function

        ''' <summary>
        ''' Instance that Clone and Copy copy the schema into.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New dtRoutingDataTable
        End Function

        ''' <summary>
        ''' Each row this table creates is a dtRoutingRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New dtRoutingRow(builder)
        End Function

        ''' <summary>
        ''' Element type of the row arrays this table allocates.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(dtRoutingRow)
        End Function
    End Class

    Partial Public Class dtRoutingRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property ID() As Integer
            Get
                Return CType(Me("ID"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("ID") = value
            End Set
        End Property

        ''' <summary>
        ''' The brackets let the property be named Type, a reserved word; it maps to the column Type
        ''' at index 1.
        ''' </summary>
        Public Property [Type]() As String
            Get
                Return CType(Me("Type"), String)
            End Get
            Set(ByVal value As String)
                Me("Type") = value
            End Set
        End Property

        Public Property Network() As String
            Get
                Return CType(Me("Network"), String)
            End Get
            Set(ByVal value As String)
                Me("Network") = value
            End Set
        End Property

        ''' <summary>
        ''' Longer prefixes are larger numbers here, so ordering rows by Mask descending puts the
        ''' most specific network first, for example 32 before 24 before 0.
        ''' </summary>
        Public Property Mask() As Integer
            Get
                Return CType(Me("Mask"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Mask") = value
            End Set
        End Property

        Public Property AdmDistance() As Integer
            Get
                Return CType(Me("AdmDistance"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("AdmDistance") = value
            End Set
        End Property

        Public Property Metric() As Integer
            Get
                Return CType(Me("Metric"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Metric") = value
            End Set
        End Property

        ''' <summary>
        ''' Nexthop is text, and nothing in the table ties it to Network or OutgoingIntf; each is
        ''' set on its own.
        ''' </summary>
        Public Property Nexthop() As String
            Get
                Return CType(Me("Nexthop"), String)
            End Get
            Set(ByVal value As String)
                Me("Nexthop") = value
            End Set
        End Property

        Public Property OutgoingIntf() As String
            Get
                Return CType(Me("OutgoingIntf"), String)
            End Get
            Set(ByVal value As String)
                Me("OutgoingIntf") = value
            End Set
        End Property
    End Class

    ' Column order of FramePacket.AddRIProuteEntry.
    Partial Public Class dtRIProuteDataTable
        Inherits Global.System.Data.TypedTableBase(Of dtRIProuteRow)

        ''' <summary>
        ''' Six columns: ID 0, Network 1, Prefix 2, Metric 3, OutgoingIF 4, Version 5. Prefix is
        ''' text here, unlike the Integer Mask of dtRouting.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "dtRIProute"
            Me.Columns.Add("ID", GetType(Integer))
            Me.Columns.Add("Network", GetType(String))
            Me.Columns.Add("Prefix", GetType(String))
            Me.Columns.Add("Metric", GetType(Integer))
            Me.Columns.Add("OutgoingIF", GetType(String))
            Me.Columns.Add("Version", GetType(Integer))
        End Sub

        ''' <summary>
        ''' With no typed NewRow or Add on this table, rows go in through Rows.Add, either with six
        ''' values in column order or with a row from NewRow.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As dtRIProuteRow
            Get
                Return CType(Me.Rows(index), dtRIProuteRow)
            End Get
        End Property

        ''' <summary>
        ''' Empty table with the six columns; the rows stay behind.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Return CType(MyBase.Clone, dtRIProuteDataTable)
        End Function

        ''' <summary>
        ''' New instance for Clone and Copy.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New dtRIProuteDataTable
        End Function

        ''' <summary>
        ''' Rows created here are dtRIProuteRow, so casting Rows(index) in Item holds.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New dtRIProuteRow(builder)
        End Function

        ''' <summary>
        ''' Row arrays of this table are allocated with this type.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(dtRIProuteRow)
        End Function
    End Class

    Partial Public Class dtRIProuteRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub

        ''' <summary>
        ''' Network and Prefix are both strings, so a prefix of 24 is stored as "24", and sorting on
        ''' Prefix compares text, putting "24" before "8".
        ''' </summary>
        Public Property Network() As String
            Get
                Return CType(Me("Network"), String)
            End Get
            Set(ByVal value As String)
                Me("Network") = value
            End Set
        End Property

        Public Property Prefix() As String
            Get
                Return CType(Me("Prefix"), String)
            End Get
            Set(ByVal value As String)
                Me("Prefix") = value
            End Set
        End Property

        ''' <summary>
        ''' Metric is an Integer. ID, OutgoingIF and Version are reached through the indexer, at
        ''' indexes 0, 4 and 5.
        ''' </summary>
        Public Property Metric() As Integer
            Get
                Return CType(Me("Metric"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Metric") = value
            End Set
        End Property
    End Class

    ' vlan.dat; callers read ID, Name, State and RevNR by position (0, 1, 2, 4) too.
    Partial Public Class dtVLANSDataTable
        Inherits Global.System.Data.TypedTableBase(Of dtVLANSRow)

        ''' <summary>
        ''' Five columns with Reserved at index 3, which puts RevNR at 4. ID is Short, so the
        ''' largest VLAN number it can hold is 32767.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "dtVLANS"
            Me.Columns.Add("ID", GetType(Short))
            Me.Columns.Add("Name", GetType(String))
            Me.Columns.Add("State", GetType(String))
            Me.Columns.Add("Reserved", GetType(String))
            Me.Columns.Add("RevNR", GetType(Long))
        End Sub

        ''' <summary>
        ''' Returns the DataColumn object for Name, at index 1, for code that needs the column
        ''' itself rather than a row's value; each call returns the same object.
        ''' </summary>
        Public ReadOnly Property NameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.Columns("Name")
            End Get
        End Property

        ''' <summary>
        ''' The row at the given index, cast to dtVLANSRow; indexes past Rows.Count - 1 throw.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As dtVLANSRow
            Get
                Return CType(Me.Rows(index), dtVLANSRow)
            End Get
        End Property

        ''' <summary>
        ''' Detached row whose five fields, Reserved included, start as DBNull.
        ''' </summary>
        Public Function NewdtVLANSRow() As dtVLANSRow
            Return CType(Me.NewRow, dtVLANSRow)
        End Function

        ''' <summary>
        ''' The row must come from NewdtVLANSRow and must not be in a table yet.
        ''' </summary>
        Public Sub AdddtVLANSRow(ByVal row As dtVLANSRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Empty copy of the five-column schema.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Return CType(MyBase.Clone, dtVLANSDataTable)
        End Function

        ''' <summary>
        ''' Instance that Clone and Copy fill.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New dtVLANSDataTable
        End Function

        ''' <summary>
        ''' Each row created here is a dtVLANSRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New dtVLANSRow(builder)
        End Function

        ''' <summary>
        ''' Used for the row arrays this table allocates.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(dtVLANSRow)
        End Function
    End Class

    Partial Public Class dtVLANSRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub

        ''' <summary>
        ''' A number over 32767 cannot reach this setter, because converting it to Short throws
        ''' OverflowException first.
        ''' </summary>
        Public Property ID() As Short
            Get
                Return CType(Me("ID"), Short)
            End Get
            Set(ByVal value As Short)
                Me("ID") = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return CType(Me("Name"), String)
            End Get
            Set(ByVal value As String)
                Me("Name") = value
            End Set
        End Property

        Public Property State() As String
            Get
                Return CType(Me("State"), String)
            End Get
            Set(ByVal value As String)
                Me("State") = value
            End Set
        End Property

        ''' <summary>
        ''' RevNR is a Long at index 4 and matches the Long revnr column of dtVTPSubset, so values
        ''' move between them without narrowing.
        ''' </summary>
        Public Property RevNR() As Long
            Get
                Return CType(Me("RevNR"), Long)
            End Get
            Set(ByVal value As Long)
                Me("RevNR") = value
            End Set
        End Property
    End Class

    ' Column order of FramePacket.AddSubsetEntry; Switch.ReceiveVTPads selects on vlanID and revnr.
    Partial Public Class dtVTPSubsetDataTable
        Inherits Global.System.Data.TypedTableBase(Of dtVTPSubsetRow)

        ''' <summary>
        ''' Column names are lower case here. Name lookups on Columns and DataRow fall back to a
        ''' case-insensitive match, so "VlanID" still finds vlanID while only one column matches.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "dtVTPSubset"
            ' vlanID is Integer while ID in dtVLANS is Short, so copying an ID from here into
            ' dtVLANS needs a narrowing conversion, which throws above 32767.
            Me.Columns.Add("vlanID", GetType(Integer))
            Me.Columns.Add("name", GetType(String))
            Me.Columns.Add("status", GetType(String))
            Me.Columns.Add("change", GetType(String))
            Me.Columns.Add("revnr", GetType(Long))
        End Sub

        ''' <summary>
        ''' The row at the given index, cast to dtVTPSubsetRow.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As dtVTPSubsetRow
            Get
                Return CType(Me.Rows(index), dtVTPSubsetRow)
            End Get
        End Property

        ''' <summary>
        ''' Empty table with the five subset columns.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Return CType(MyBase.Clone, dtVTPSubsetDataTable)
        End Function

        ''' <summary>
        ''' New instance for Clone and Copy.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New dtVTPSubsetDataTable
        End Function

        ''' <summary>
        ''' Rows created here are dtVTPSubsetRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New dtVTPSubsetRow(builder)
        End Function

        ''' <summary>
        ''' Element type for arrays of this table's rows, including those from Select.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(dtVTPSubsetRow)
        End Function
    End Class

    Partial Public Class dtVTPSubsetRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' The row class adds no properties, so its five fields are read by name, from
        ''' row("vlanID") to row("revnr"), or by index 0 to 4.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    ' State holds a FramePacket.OSPFpacketClass.HelloEnum value.
    Partial Public Class dtOSPFneighborsDataTable
        Inherits Global.System.Data.TypedTableBase(Of dtOSPFneighborsRow)

        ''' <summary>
        ''' Six columns from NeighborID at 0 to Deadtime at 5; Priority, State and Deadtime are
        ''' integers.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "dtOSPFneighbors"
            Me.Columns.Add("NeighborID", GetType(String))
            Me.Columns.Add("Priority", GetType(Integer))
            Me.Columns.Add("IPaddress", GetType(String))
            ' As an Integer column, State stores the enum value as its number and returns it as a
            ' number.
            Me.Columns.Add("State", GetType(Integer))
            Me.Columns.Add("OutgoingIF", GetType(String))
            Me.Columns.Add("Deadtime", GetType(Integer))
        End Sub

        ''' <summary>
        ''' The row at the given index, cast to dtOSPFneighborsRow.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As dtOSPFneighborsRow
            Get
                Return CType(Me.Rows(index), dtOSPFneighborsRow)
            End Get
        End Property

        ''' <summary>
        ''' Detached row with all six fields DBNull.
        ''' </summary>
        Public Function NewdtOSPFneighborsRow() As dtOSPFneighborsRow
            Return CType(Me.NewRow, dtOSPFneighborsRow)
        End Function

        ''' <summary>
        ''' Rejects a row that is already in a table.
        ''' </summary>
        Public Sub AdddtOSPFneighborsRow(ByVal row As dtOSPFneighborsRow)
            Me.Rows.Add(row)
        End Sub

        ''' <summary>
        ''' Empty copy of the neighbor schema.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Return CType(MyBase.Clone, dtOSPFneighborsDataTable)
        End Function

        ''' <summary>
        ''' Instance for Clone and Copy to fill.
        ''' </summary>
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New dtOSPFneighborsDataTable
        End Function

        ''' <summary>
        ''' Each row created here is a dtOSPFneighborsRow.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New dtOSPFneighborsRow(builder)
        End Function

        ''' <summary>
        ''' Used for this table's row arrays.
        ''' </summary>
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(dtOSPFneighborsRow)
        End Function
    End Class

    Partial Public Class dtOSPFneighborsRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub

        ''' <summary>
        ''' NeighborID and IPaddress are both plain strings, so nothing here keeps them in dotted
        ''' form.
        ''' </summary>
        Public Property NeighborID() As String
            Get
                Return CType(Me("NeighborID"), String)
            End Get
            Set(ByVal value As String)
                Me("NeighborID") = value
            End Set
        End Property

        Public Property Priority() As Integer
            Get
                Return CType(Me("Priority"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Priority") = value
            End Set
        End Property

        Public Property IPaddress() As String
            Get
                Return CType(Me("IPaddress"), String)
            End Get
            Set(ByVal value As String)
                Me("IPaddress") = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the stored number; CType it to the enum before comparing it with a named state.
        ''' </summary>
        Public Property State() As Integer
            Get
                Return CType(Me("State"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("State") = value
            End Set
        End Property

        Public Property OutgoingIF() As String
            Get
                Return CType(Me("OutgoingIF"), String)
            End Get
            Set(ByVal value As String)
                Me("OutgoingIF") = value
            End Set
        End Property

        ''' <summary>
        ''' Deadtime is an Integer that the table never changes on its own; any countdown comes from
        ''' code that sets it.
        ''' </summary>
        Public Property Deadtime() As Integer
            Get
                Return CType(Me("Deadtime"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Deadtime") = value
            End Set
        End Property
    End Class

    ' Declared by Router, not used yet.
    Partial Public Class dtOSPFtopologyDataTable
        Inherits Global.System.Data.TypedTableBase(Of dtOSPFtopologyRow)

        ''' <summary>
        ''' The constructor adds no columns, so a row here has no fields, and Rows.Add with any
        ''' values throws because the array is longer than the column list.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "dtOSPFtopology"
        End Sub

        ''' <summary>
        ''' Cast of Rows(index) to dtOSPFtopologyRow, valid for 0 to Rows.Count - 1.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As dtOSPFtopologyRow
            Get
                Return CType(Me.Rows(index), dtOSPFtopologyRow)
            End Get
        End Property

        ''' <summary>
        ''' Clone of a table with no columns gives an empty table named dtOSPFtopology.
        ''' </summary>
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Return CType(MyBase.Clone, dtOSPFtopologyDataTable)
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New dtOSPFtopologyDataTable
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New dtOSPFtopologyRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(dtOSPFtopologyRow)
        End Function
    End Class

    Partial Public Class dtOSPFtopologyRow
        Inherits Global.System.Data.DataRow

        ''' <summary>
        ''' With no columns and no properties, a row here carries only its row state within the
        ''' table.
        ''' </summary>
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    ' Declared by Router, not used yet.
    Partial Public Class dtEIGRPneighborsDataTable
        Inherits Global.System.Data.TypedTableBase(Of dtEIGRPneighborsRow)

        ''' <summary>
        ''' No columns are added here either; Columns.Add on an instance is the only way this table
        ''' gains fields.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "dtEIGRPneighbors"
        End Sub

        ''' <summary>
        ''' Cast to dtEIGRPneighborsRow; the same index range rule applies.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal index As Integer) As dtEIGRPneighborsRow
            Get
                Return CType(Me.Rows(index), dtEIGRPneighborsRow)
            End Get
        End Property

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Return CType(MyBase.Clone, dtEIGRPneighborsDataTable)
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New dtEIGRPneighborsDataTable
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New dtEIGRPneighborsRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(dtEIGRPneighborsRow)
        End Function
    End Class

    Partial Public Class dtEIGRPneighborsRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class

    ' Declared by Router, not used yet.
    Partial Public Class dtEIGRPtopologyDataTable
        Inherits Global.System.Data.TypedTableBase(Of dtEIGRPtopologyRow)

        ''' <summary>
        ''' TableName is the only thing this constructor sets, so a Clone gives an empty,
        ''' column-less table named dtEIGRPtopology.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.TableName = "dtEIGRPtopology"
        End Sub

        Public Default ReadOnly Property Item(ByVal index As Integer) As dtEIGRPtopologyRow
            Get
                Return CType(Me.Rows(index), dtEIGRPtopologyRow)
            End Get
        End Property

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Return CType(MyBase.Clone, dtEIGRPtopologyDataTable)
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New dtEIGRPtopologyDataTable
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            ' Rows created by this table are dtEIGRPtopologyRow, which the cast in Item relies on.
            Return New dtEIGRPtopologyRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(dtEIGRPtopologyRow)
        End Function
    End Class

    Partial Public Class dtEIGRPtopologyRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub
    End Class
End Class
