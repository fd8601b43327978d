Imports System.Xml

''' <summary>
''' The typed DataSet of emails.xml: connections (the root, SMTP settings), connection, email, to,
''' frequency, graph and series, each nested in its parent through a hidden key column. Reading a
''' column that holds DBNull throws a StrongTypingException, as generated typed datasets do.
''' </summary>
Public Class NewDataSet
    Inherits DataSet

    ''' <summary>
    ''' InitClass creates each of these seven fields once and never replaces it, so the typed
    ''' properties and the Tables collection always hold the same instances.
    ''' </summary>
    Private tableconnections As connectionsDataTable
    Private tableconnection As connectionDataTable
    Private tableemail As emailDataTable
    Private tableto As _toDataTable
    Private tablefrequency As frequencyDataTable
    Private tablegraph As graphDataTable
    Private tableseries As seriesDataTable

    ''' <summary>
    ''' InitClass has to run before any load, because ReadXml with IgnoreSchema only fills tables
    ''' and relations that already exist.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.InitClass()
    End Sub

    ''' <summary>
    ''' The root table. The attributes of the file's root element land in its columns, and every
    ''' connection row points back to it through connections_Id.
    ''' </summary>
    Public ReadOnly Property connections() As connectionsDataTable
        Get
            Return Me.tableconnections
        End Get
    End Property

    Public ReadOnly Property connection() As connectionDataTable
        Get
            Return Me.tableconnection
        End Get
    End Property

    Public ReadOnly Property email() As emailDataTable
        Get
            Return Me.tableemail
        End Get
    End Property

    ''' <summary>
    ''' The leading underscore is there because To is a Visual Basic keyword; the table itself is
    ''' still named "to", which matches the element.
    ''' </summary>
    Public ReadOnly Property _to() As _toDataTable
        Get
            Return Me.tableto
        End Get
    End Property

    Public ReadOnly Property frequency() As frequencyDataTable
        Get
            Return Me.tablefrequency
        End Get
    End Property

    ''' <summary>
    ''' ChartUtil.GenerateGraphs reaches these rows through emailRow.GetgraphRows and reads their
    ''' columns by name, not through the typed properties.
    ''' </summary>
    Public ReadOnly Property graph() As graphDataTable
        Get
            Return Me.tablegraph
        End Get
    End Property

    Public ReadOnly Property series() As seriesDataTable
        Get
            Return Me.tableseries
        End Get
    End Property

    ''' <summary>
    ''' XmlSerializer hands over the reader on the file's root element, connections. It is read
    ''' as data into the tables above (the root element becomes the one connectionsRow), and
    ''' anything the schema does not know is skipped.
    ''' </summary>
    Protected Overrides Sub ReadXmlSerializable(ByVal reader As XmlReader)
        ' IgnoreSchema also ignores any inline schema, so the text is converted to the column
        ' types built in InitClass, such as Long for tableBorder and Byte for the frequency text.
        Me.ReadXml(reader, XmlReadMode.IgnoreSchema)
    End Sub

    Private Sub InitClass()
        ' With an empty Namespace the tables' elements stay unqualified, so they match the file's
        ' plain element names on reading.
        Me.DataSetName = "NewDataSet"
        Me.Prefix = ""
        Me.Namespace = ""
        Me.tableconnections = New connectionsDataTable
        ' Every table is added before any relation is made, because Relations.Add needs both the
        ' parent table and the child table inside this DataSet.
        Me.Tables.Add(Me.tableconnections)
        Me.tableconnection = New connectionDataTable
        Me.Tables.Add(Me.tableconnection)
        Me.tableemail = New emailDataTable
        Me.Tables.Add(Me.tableemail)
        Me.tableto = New _toDataTable
        Me.Tables.Add(Me.tableto)
        Me.tablefrequency = New frequencyDataTable
        Me.Tables.Add(Me.tablefrequency)
        Me.tablegraph = New graphDataTable
        Me.Tables.Add(Me.tablegraph)
        Me.tableseries = New seriesDataTable
        ' After the last Add, Tables holds connections, connection, email, to, frequency, graph
        ' and series in that order, so Tables(0) is the root table.
        Me.Tables.Add(Me.tableseries)
        ' Each relation also makes the unique key on the parent and the foreign key on the child,
        ' which cascades deletes to the child rows. Nested writes the child rows inside their
        ' parent's element.
        AddNestedRelation("connections_connection", Me.tableconnections.connections_IdColumn, Me.tableconnection.connections_IdColumn)
        ' Each email element sits inside a connection element, and reading copies the enclosing
        ' connection's connection_Id into the email row's connection_Id.
        AddNestedRelation("connection_email", Me.tableconnection.connection_IdColumn, Me.tableemail.connection_IdColumn)
        AddNestedRelation("email_to", Me.tableemail.email_IdColumn, Me.tableto.email_IdColumn)
        ' to, frequency and graph rows all hang from the same email_Id value. A row whose email_Id
        ' matches no email row breaks the foreign key and is refused when it is added.
        AddNestedRelation("email_frequency", Me.tableemail.email_IdColumn, Me.tablefrequency.email_IdColumn)
        AddNestedRelation("email_graph", Me.tableemail.email_IdColumn, Me.tablegraph.email_IdColumn)
        ' Series sit two levels below email, so a series row reaches its email only through its
        ' graph row's emailRow.
        AddNestedRelation("graph_series", Me.tablegraph.graph_IdColumn, Me.tableseries.graph_IdColumn)
    End Sub

    Private Sub AddNestedRelation(ByVal name As String, ByVal parentColumn As DataColumn, ByVal childColumn As DataColumn)
        ' The parent column must hold unique values for the unique constraint. The key columns
        ' made by AddKeyColumn meet this because each new row takes the next auto-increment
        ' number.
        Dim relation As New DataRelation(name, parentColumn, childColumn)
        ' On reading, the nesting is also what fills the child's hidden key from the element that
        ' encloses it.
        relation.Nested = True
        ' Relation names must stay exactly as given here, because the typed rows look them up by
        ' these strings in ParentRelations and ChildRelations.
        Me.Relations.Add(relation)
    End Sub

    ' Helpers shared by the tables below.

    Private Shared Function AddColumn(ByVal table As DataTable, ByVal name As String, ByVal type As System.Type, ByVal mapping As MappingType) As DataColumn
        ' A Nothing expression makes a plain stored column. The mapping decides how the column
        ' appears in the XML: Attribute on the element, Element as a child element, SimpleContent
        ' as the element's own text, Hidden not at all.
        Dim column As New DataColumn(name, type, Nothing, mapping)
        table.Columns.Add(column)
        Return column
    End Function

    ''' <summary>
    ''' The hidden key of a parent table: numbered as rows are made, never written to the file.
    ''' </summary>
    Private Shared Function AddKeyColumn(ByVal table As DataTable, ByVal name As String) As DataColumn
        ' The key is an Integer, and the child foreign-key columns are declared Integer too,
        ' because a relation needs parent and child columns of matching types.
        Dim column As DataColumn = AddColumn(table, name, GetType(Integer), MappingType.Hidden)
        ' With the default seed 0 and step 1, the first row gets 0 and the next gets 1. For two
        ' email elements that means email_Id 0 and 1, and every graph of the second email gets
        ' email_Id 1.
        column.AutoIncrement = True
        ' The key never holds DBNull. AutoIncrement fills it as soon as the row is made, so
        ' callers never set it.
        column.AllowDBNull = False
        Return column
    End Function

    ''' <summary>
    ''' A column's value; a null value throws, so callers read optional values inside a Try.
    ''' </summary>
    Private Shared Function ReadColumn(ByVal row As DataRow, ByVal column As DataColumn) As Object
        ' IsNull is true for a missing attribute or element as well as for one cleared to DBNull.
        ' For example, an email element with no conditionSql child throws here when conditionSql
        ' is read.
        If row.IsNull(column) Then
            ' The message names both the column and the table, such as column 'footer' in table
            ' 'email', which points straight at the absent setting.
            Throw New StrongTypingException("The value for column '" & column.ColumnName & "' in table '" & row.Table.TableName & "' is DBNull.", Nothing)
        End If
        ' Each property casts this Object to its column's type, so a String column comes back as
        ' String and tableBorder as Long without further parsing.
        Return row(column)
    End Function

#Region " connections "

    ''' <summary>
    ''' Holds one row per root element. Its five attributes carry the sender address and the SMTP
    ''' settings.
    ''' </summary>
    Public Class connectionsDataTable
        Inherits DataTable

        ''' <summary>
        ''' All of these values are stored as text, the port included. Email.m_smtpPort is an
        ''' Integer, so whoever copies the port across has to convert it.
        ''' </summary>
        Friend emailsFromColumn, smtpServerColumn, smtpPortColumn, smtpUsernameColumn, smtpPasswordColumn As DataColumn
        Friend connections_IdColumn As DataColumn

        Friend Sub New()
            MyBase.New("connections")
            Me.emailsFromColumn = AddColumn(Me, "emailsFrom", GetType(String), MappingType.Attribute)
            Me.smtpServerColumn = AddColumn(Me, "smtpServer", GetType(String), MappingType.Attribute)
            Me.smtpPortColumn = AddColumn(Me, "smtpPort", GetType(String), MappingType.Attribute)
            Me.smtpUsernameColumn = AddColumn(Me, "smtpUsername", GetType(String), MappingType.Attribute)
            Me.smtpPasswordColumn = AddColumn(Me, "smtpPassword", GetType(String), MappingType.Attribute)
            ' Referenced by connection.connections_Id through the connections_connection relation.
            Me.connections_IdColumn = AddKeyColumn(Me, "connections_Id")
        End Sub

        ''' <summary>
        ''' After a load, index 0 is the root row; an index beyond Rows.Count - 1 throws.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal index As Integer) As connectionsRow
            Get
                Return CType(Me.Rows(index), connectionsRow)
            End Get
        End Property

        ''' <summary>
        ''' DataTable calls this for every new row, from NewRow and from ReadXml alike, so every row
        ''' here is a connectionsRow and the cast in Item succeeds.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New connectionsRow(builder)
        End Function

        ''' <summary>
        ''' Names the same row class as NewRowFromBuilder, so arrays of this table's rows are built
        ''' with the typed element type.
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(connectionsRow)
        End Function
    End Class

    Public Class connectionsRow
        Inherits DataRow

        Private tableconnections As connectionsDataTable

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' The typed table is cached once so that each property reaches its column object
            ' directly instead of looking it up by name.
            Me.tableconnections = CType(Me.Table, connectionsDataTable)
        End Sub

        Public Property emailsFrom() As String
            Get
                ' Throws StrongTypingException when the root element has no emailsFrom attribute.
                Return CType(ReadColumn(Me, Me.tableconnections.emailsFromColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableconnections.emailsFromColumn) = value
            End Set
        End Property

        Public Property smtpServer() As String
            Get
                Return CType(ReadColumn(Me, Me.tableconnections.smtpServerColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableconnections.smtpServerColumn) = value
            End Set
        End Property

        Public Property smtpPort() As String
            Get
                ' Returns the port as the text it was written with, such as "587". An attribute
                ' that is present but empty gives "" rather than an exception.
                Return CType(ReadColumn(Me, Me.tableconnections.smtpPortColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableconnections.smtpPortColumn) = value
            End Set
        End Property

        Public Property smtpUsername() As String
            Get
                Return CType(ReadColumn(Me, Me.tableconnections.smtpUsernameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableconnections.smtpUsernameColumn) = value
            End Set
        End Property

        Public Property smtpPassword() As String
            Get
                Return CType(ReadColumn(Me, Me.tableconnections.smtpPasswordColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableconnections.smtpPasswordColumn) = value
            End Set
        End Property

        Public Function GetconnectionRows() As connectionRow()
            ' The child table of this relation is connection, whose GetRowType names
            ' connectionRow, so the array GetChildRows builds can be cast to connectionRow().
            Return CType(Me.GetChildRows(Me.Table.ChildRelations("connections_connection")), connectionRow())
        End Function
    End Class

#End Region

#Region " connection "

    Public Class connectionDataTable
        Inherits DataTable

        ''' <summary>
        ''' ID, type and connectString are plain text attributes, and the connection string is kept
        ''' exactly as written.
        ''' </summary>
        Friend IDColumn, typeColumn, connectStringColumn As DataColumn
        Friend connection_IdColumn, connections_IdColumn As DataColumn

        Friend Sub New()
            MyBase.New("connection")
            Me.IDColumn = AddColumn(Me, "ID", GetType(String), MappingType.Attribute)
            Me.typeColumn = AddColumn(Me, "type", GetType(String), MappingType.Attribute)
            Me.connectStringColumn = AddColumn(Me, "connectString", GetType(String), MappingType.Attribute)
            ' connection_Id is this table's own key, and its value is copied into
            ' email.connection_Id for each nested email.
            Me.connection_IdColumn = AddKeyColumn(Me, "connection_Id")
            ' A plain Integer with no AutoIncrement. Its value comes from the parent row, either
            ' through the nesting on reading or by setting connectionsRow.
            Me.connections_IdColumn = AddColumn(Me, "connections_Id", GetType(Integer), MappingType.Hidden)
        End Sub

        Public Function NewconnectionRow() As connectionRow
            ' The new row already has its connection_Id but stays detached, outside Rows, until
            ' AddconnectionRow; its typed properties can be set before then.
            Return CType(Me.NewRow(), connectionRow)
        End Function

        Public Sub AddconnectionRow(ByVal row As connectionRow)
            ' Adding checks the constraints, so a connections_Id that matches no connections row
            ' makes Rows.Add throw.
            Me.Rows.Add(row)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New connectionRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(connectionRow)
        End Function
    End Class

    Public Class connectionRow
        Inherits DataRow

        Private tableconnection As connectionDataTable

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.tableconnection = CType(Me.Table, connectionDataTable)
        End Sub

        Public Property ID() As String
            Get
                ' A connection element without an ID attribute throws here, so a caller that
                ' treats the ID as optional must catch StrongTypingException.
                Return CType(ReadColumn(Me, Me.tableconnection.IDColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableconnection.IDColumn) = value
            End Set
        End Property

        Public Property type() As String
            Get
                Return CType(ReadColumn(Me, Me.tableconnection.typeColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableconnection.typeColumn) = value
            End Set
        End Property

        Public Property connectString() As String
            Get
                Return CType(ReadColumn(Me, Me.tableconnection.connectStringColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableconnection.connectStringColumn) = value
            End Set
        End Property

        Public Property connectionsRow() As connectionsRow
            Get
                ' Returns Nothing instead of throwing when connections_Id is null or matches no
                ' root row.
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("connections_connection")), connectionsRow)
            End Get
            Set(ByVal value As connectionsRow)
                ' SetParentRow copies the parent's connections_Id into this row, and passing
                ' Nothing clears it.
                Me.SetParentRow(value, Me.Table.ParentRelations("connections_connection"))
            End Set
        End Property

        Public Function GetemailRows() As emailRow()
            ' Returns the emails whose connection_Id equals this row's key, as an empty array
            ' rather than Nothing when there are none.
            Return CType(Me.GetChildRows(Me.Table.ChildRelations("connection_email")), emailRow())
        End Function
    End Class

#End Region

#Region " email "

    Public Class emailDataTable
        Inherits DataTable

        ''' <summary>
        ''' These are written as attributes of the email element, all as text; the values are stored
        ''' exactly as the file gives them.
        ''' </summary>
        Friend IDColumn, enabledColumn, HTMLColumn, XLSColumn, XMLColumn, CSVColumn, totalColumn, averageColumn As DataColumn
        Friend sqlColumn, conditionSqlColumn, subjectColumn, titleColumn, headingColumn, footerColumn, transformColumn As DataColumn
        Friend tableWidthColumn, tableBorderColumn, tableCellSpacingColumn, tableCellPaddingColumn, tableAlignColumn As DataColumn
        Friend tableBGColorColumn, tableOtherColumn, tableTitlesColumn As DataColumn
        Friend pubFilenameColumn, pubImagesPathColumn, pubPathColumn, pubServerColumn, pubPortColumn, pubUsernameColumn, pubPasswordColumn As DataColumn
        Friend email_IdColumn, connection_IdColumn As DataColumn

        Friend Sub New()
            MyBase.New("email")
            Me.IDColumn = AddColumn(Me, "ID", GetType(String), MappingType.Attribute)
            Me.enabledColumn = AddColumn(Me, "enabled", GetType(String), MappingType.Attribute)
            Me.HTMLColumn = AddColumn(Me, "HTML", GetType(String), MappingType.Attribute)
            Me.XLSColumn = AddColumn(Me, "XLS", GetType(String), MappingType.Attribute)
            Me.XMLColumn = AddColumn(Me, "XML", GetType(String), MappingType.Attribute)
            Me.CSVColumn = AddColumn(Me, "CSV", GetType(String), MappingType.Attribute)
            Me.totalColumn = AddColumn(Me, "total", GetType(String), MappingType.Attribute)
            Me.averageColumn = AddColumn(Me, "average", GetType(String), MappingType.Attribute)
            ' The elements are written in this order, the order emails.xsd expects.
            Me.sqlColumn = AddColumn(Me, "sql", GetType(String), MappingType.Element)
            ' conditionSql, like every column of this table, is DBNull when its element is absent,
            ' so its property throws until a value is set.
            Me.conditionSqlColumn = AddColumn(Me, "conditionSql", GetType(String), MappingType.Element)
            Me.subjectColumn = AddColumn(Me, "subject", GetType(String), MappingType.Element)
            Me.titleColumn = AddColumn(Me, "title", GetType(String), MappingType.Element)
            Me.headingColumn = AddColumn(Me, "heading", GetType(String), MappingType.Element)
            Me.footerColumn = AddColumn(Me, "footer", GetType(String), MappingType.Element)
            Me.transformColumn = AddColumn(Me, "transform", GetType(String), MappingType.Element)
            Me.tableWidthColumn = AddColumn(Me, "tableWidth", GetType(String), MappingType.Element)
            ' Unlike the other element columns, tableBorder is a Long, so its text is converted to
            ' a number on reading; IstableBorderNull lets callers test it first.
            Me.tableBorderColumn = AddColumn(Me, "tableBorder", GetType(Long), MappingType.Element)
            Me.tableCellSpacingColumn = AddColumn(Me, "tableCellSpacing", GetType(String), MappingType.Element)
            Me.tableCellPaddingColumn = AddColumn(Me, "tableCellPadding", GetType(String), MappingType.Element)
            Me.tableAlignColumn = AddColumn(Me, "tableAlign", GetType(String), MappingType.Element)
            Me.tableBGColorColumn = AddColumn(Me, "tableBGColor", GetType(String), MappingType.Element)
            Me.tableOtherColumn = AddColumn(Me, "tableOther", GetType(String), MappingType.Element)
            Me.tableTitlesColumn = AddColumn(Me, "tableTitles", GetType(String), MappingType.Element)
            ' The pub columns are all text elements, the port included, and are read back exactly
            ' as written.
            Me.pubFilenameColumn = AddColumn(Me, "pubFilename", GetType(String), MappingType.Element)
            Me.pubImagesPathColumn = AddColumn(Me, "pubImagesPath", GetType(String), MappingType.Element)
            Me.pubPathColumn = AddColumn(Me, "pubPath", GetType(String), MappingType.Element)
            Me.pubServerColumn = AddColumn(Me, "pubServer", GetType(String), MappingType.Element)
            Me.pubPortColumn = AddColumn(Me, "pubPort", GetType(String), MappingType.Element)
            Me.pubUsernameColumn = AddColumn(Me, "pubUsername", GetType(String), MappingType.Element)
            Me.pubPasswordColumn = AddColumn(Me, "pubPassword", GetType(String), MappingType.Element)
            ' Shared key of three child tables: to, frequency and graph each store it in their own
            ' email_Id.
            Me.email_IdColumn = AddKeyColumn(Me, "email_Id")
            ' Foreign key holding the connection_Id of the enclosing connection element.
            Me.connection_IdColumn = AddColumn(Me, "connection_Id", GetType(Integer), MappingType.Hidden)
        End Sub

        Public Function NewemailRow() As emailRow
            Return CType(Me.NewRow(), emailRow)
        End Function

        Public Sub AddemailRow(ByVal row As emailRow)
            ' Rows.Add checks the foreign key to connection, just as AddconnectionRow does for its
            ' own parent.
            Me.Rows.Add(row)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New emailRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(emailRow)
        End Function
    End Class

    Public Class emailRow
        Inherits DataRow

        Private tableemail As emailDataTable

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' The typed table is cached once, which gives the many properties below direct access
            ' to their columns.
            Me.tableemail = CType(Me.Table, emailDataTable)
        End Sub

        Public Property ID() As String
            Get
                ' Throws when the email element has no ID attribute.
                Return CType(ReadColumn(Me, Me.tableemail.IDColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableemail.IDColumn) = value
            End Set
        End Property

        Public Property enabled() As String
            Get
                Return CType(ReadColumn(Me, Me.tableemail.enabledColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableemail.enabledColumn) = value
            End Set
        End Property

        Public Property HTML() As String
            Get
                Return CType(ReadColumn(Me, Me.tableemail.HTMLColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableemail.HTMLColumn) = value
            End Set
        End Property

        Public Property XLS() As String
            Get
                Return CType(ReadColumn(Me, Me.tableemail.XLSColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableemail.XLSColumn) = value
            End Set
        End Property

        Public Property XML() As String
            Get
                Return CType(ReadColumn(Me, Me.tableemail.XMLColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableemail.XMLColumn) = value
            End Set
        End Property

        Public Property CSV() As String
            Get
                Return CType(ReadColumn(Me, Me.tableemail.CSVColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableemail.CSVColumn) = value
            End Set
        End Property

        Public Property total() As String
            Get
                Return CType(ReadColumn(Me, Me.tableemail.totalColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableemail.totalColumn) = value
            End Set
        End Property

        Public Property average() As String
            Get
                Return CType(ReadColumn(Me, Me.tableemail.averageColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableemail.averageColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' An email element with no sql child makes this throw rather than return "".
        ''' </summary>
        Public Property sql() As String
            Get
                Return CType(ReadColumn(Me, Me.tableemail.sqlColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableemail.sqlColumn) = value
            End Set
        End Property

        Public Property conditionSql() As String
            Get
                Return CType(ReadColumn(Me, Me.tableemail.conditionSqlColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableemail.conditionSqlColumn) = value
            End Set
        End Property

        Public Property subject() As String
            Get
                Return CType(ReadColumn(Me, Me.tableemail.subjectColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableemail.subjectColumn) = value
            End Set
        End Property

        Public Property title() As String
            Get
                Return CType(ReadColumn(Me, Me.tableemail.titleColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableemail.titleColumn) = value
            End Set
        End Property

        Public Property heading() As String
            Get
                Return CType(ReadColumn(Me, Me.tableemail.headingColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableemail.headingColumn) = value
            End Set
        End Property

        Public Property footer() As String
            Get
                Return CType(ReadColumn(Me, Me.tableemail.footerColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableemail.footerColumn) = value
            End Set
        End Property

        Public Property transform() As String
            Get
                Return CType(ReadColumn(Me, Me.tableemail.transformColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableemail.transformColumn) = value
            End Set
        End Property

        Public Property tableWidth() As String
            Get
                Return CType(ReadColumn(Me, Me.tableemail.tableWidthColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableemail.tableWidthColumn) = value
            End Set
        End Property

        Public Property tableBorder() As Long
            Get
                ' Unboxes the stored Long. The value was converted from the element text on
                ' reading, so "1" comes back as 1.
                Return CType(ReadColumn(Me, Me.tableemail.tableBorderColumn), Long)
            End Get
            Set(ByVal value As Long)
                ' Stores a Long, which is written back as decimal text inside the tableBorder
                ' element.
                Me(Me.tableemail.tableBorderColumn) = value
            End Set
        End Property

        Public Property tableCellSpacing() As String
            Get
                Return CType(ReadColumn(Me, Me.tableemail.tableCellSpacingColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableemail.tableCellSpacingColumn) = value
            End Set
        End Property

        Public Property tableCellPadding() As String
            Get
                Return CType(ReadColumn(Me, Me.tableemail.tableCellPaddingColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableemail.tableCellPaddingColumn) = value
            End Set
        End Property

        Public Property tableAlign() As String
            Get
                Return CType(ReadColumn(Me, Me.tableemail.tableAlignColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableemail.tableAlignColumn) = value
            End Set
        End Property

        Public Property tableBGColor() As String
            Get
                Return CType(ReadColumn(Me, Me.tableemail.tableBGColorColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableemail.tableBGColorColumn) = value
            End Set
        End Property

        Public Property tableOther() As String
            Get
                Return CType(ReadColumn(Me, Me.tableemail.tableOtherColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableemail.tableOtherColumn) = value
            End Set
        End Property

        Public Property tableTitles() As String
            Get
                Return CType(ReadColumn(Me, Me.tableemail.tableTitlesColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableemail.tableTitlesColumn) = value
            End Set
        End Property

        Public Property pubFilename() As String
            Get
                Return CType(ReadColumn(Me, Me.tableemail.pubFilenameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableemail.pubFilenameColumn) = value
            End Set
        End Property

        Public Property pubImagesPath() As String
            Get
                Return CType(ReadColumn(Me, Me.tableemail.pubImagesPathColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableemail.pubImagesPathColumn) = value
            End Set
        End Property

        Public Property pubPath() As String
            Get
                Return CType(ReadColumn(Me, Me.tableemail.pubPathColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableemail.pubPathColumn) = value
            End Set
        End Property

        Public Property pubServer() As String
            Get
                Return CType(ReadColumn(Me, Me.tableemail.pubServerColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableemail.pubServerColumn) = value
            End Set
        End Property

        Public Property pubPort() As String
            Get
                Return CType(ReadColumn(Me, Me.tableemail.pubPortColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableemail.pubPortColumn) = value
            End Set
        End Property

        Public Property pubUsername() As String
            Get
                Return CType(ReadColumn(Me, Me.tableemail.pubUsernameColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableemail.pubUsernameColumn) = value
            End Set
        End Property

        Public Property pubPassword() As String
            Get
                Return CType(ReadColumn(Me, Me.tableemail.pubPasswordColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableemail.pubPasswordColumn) = value
            End Set
        End Property

        Public Function IstableBorderNull() As Boolean
            ' Test this before reading tableBorder, because its getter throws on DBNull.
            Return Me.IsNull(Me.tableemail.tableBorderColumn)
        End Function

        Public Sub SettableBorderNull()
            ' After this call the column is DBNull, so reading tableBorder throws until a new
            ' value is assigned.
            Me(Me.tableemail.tableBorderColumn) = DBNull.Value
        End Sub

        Public Sub SettableAlignNull()
            ' Once cleared, reading tableAlign throws until a value is set again.
            Me(Me.tableemail.tableAlignColumn) = DBNull.Value
        End Sub

        Public Property connectionRow() As connectionRow
            Get
                ' Looks the relation up by name on every call, and returns Nothing when the email
                ' has no connection row.
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("connection_email")), connectionRow)
            End Get
            Set(ByVal value As connectionRow)
                Me.SetParentRow(value, Me.Table.ParentRelations("connection_email"))
            End Set
        End Property

        Public Function GettoRows() As _toRow()
            ' Finds the recipient rows through email_to, in the same way GetgraphRows finds the
            ' graphs.
            Return CType(Me.GetChildRows(Me.Table.ChildRelations("email_to")), _toRow())
        End Function

        Public Function GetfrequencyRows() As frequencyRow()
            Return CType(Me.GetChildRows(Me.Table.ChildRelations("email_frequency")), frequencyRow())
        End Function

        Public Function GetgraphRows() As graphRow()
            ' ChartUtil.GenerateGraphs walks this array and draws each graph whose enabled value
            ' is not "no" in any case.
            Return CType(Me.GetChildRows(Me.Table.ChildRelations("email_graph")), graphRow())
        End Function
    End Class

#End Region

#Region " to "

    Public Class _toDataTable
        Inherits DataTable

        ''' <summary>
        ''' type and split are attributes of the to element, while to_textColumn carries its text
        ''' content.
        ''' </summary>
        Friend typeColumn, splitColumn, to_textColumn As DataColumn
        Friend email_IdColumn As DataColumn

        Friend Sub New()
            MyBase.New("to")
            Me.typeColumn = AddColumn(Me, "type", GetType(String), MappingType.Attribute)
            Me.splitColumn = AddColumn(Me, "split", GetType(String), MappingType.Attribute)
            ' The element's own text.
            Me.to_textColumn = AddColumn(Me, "to_text", GetType(String), MappingType.SimpleContent)
            ' Foreign key filled with the email_Id of the enclosing email element.
            Me.email_IdColumn = AddColumn(Me, "email_Id", GetType(Integer), MappingType.Hidden)
        End Sub

        Public Function New_toRow() As _toRow
            ' Gives a detached row; set emailRow on it before Add_toRow so the foreign key has a
            ' parent to match.
            Return CType(Me.NewRow(), _toRow)
        End Function

        Public Sub Add_toRow(ByVal row As _toRow)
            Me.Rows.Add(row)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New _toRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(_toRow)
        End Function
    End Class

    Public Class _toRow
        Inherits DataRow

        Private tableto As _toDataTable

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            ' The cached table gives the three properties direct access to their columns.
            Me.tableto = CType(Me.Table, _toDataTable)
        End Sub

        Public Property type() As String
            Get
                Return CType(ReadColumn(Me, Me.tableto.typeColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableto.typeColumn) = value
            End Set
        End Property

        Public Property split() As String
            Get
                Return CType(ReadColumn(Me, Me.tableto.splitColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableto.splitColumn) = value
            End Set
        End Property

        Public Property to_text() As String
            Get
                ' Returns the to element's text content, and throws when the element is empty of
                ' text and so DBNull.
                Return CType(ReadColumn(Me, Me.tableto.to_textColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableto.to_textColumn) = value
            End Set
        End Property

        Public Property emailRow() As emailRow
            Get
                ' Returns Nothing for a to row whose email_Id matches no email row.
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("email_to")), emailRow)
            End Get
            Set(ByVal value As emailRow)
                Me.SetParentRow(value, Me.Table.ParentRelations("email_to"))
            End Set
        End Property
    End Class

#End Region

#Region " frequency "

    Public Class frequencyDataTable
        Inherits DataTable

        Friend typeColumn, frequency_textColumn As DataColumn
        Friend email_IdColumn As DataColumn

        Friend Sub New()
            MyBase.New("frequency")
            ' The type attribute is text; only the element's own text is numeric.
            Me.typeColumn = AddColumn(Me, "type", GetType(String), MappingType.Attribute)
            ' The element's own text: the number of intervals (0 to 255).
            Me.frequency_textColumn = AddColumn(Me, "frequency_text", GetType(Byte), MappingType.SimpleContent)
            ' Foreign key filled from the enclosing email element when the file is read.
            Me.email_IdColumn = AddColumn(Me, "email_Id", GetType(Integer), MappingType.Hidden)
        End Sub

        Public Function NewfrequencyRow() As frequencyRow
            Return CType(Me.NewRow(), frequencyRow)
        End Function

        Public Sub AddfrequencyRow(ByVal row As frequencyRow)
            Me.Rows.Add(row)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New frequencyRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(frequencyRow)
        End Function
    End Class

    Public Class frequencyRow
        Inherits DataRow

        Private tablefrequency As frequencyDataTable

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.tablefrequency = CType(Me.Table, frequencyDataTable)
        End Sub

        Public Property type() As String
            Get
                Return CType(ReadColumn(Me, Me.tablefrequency.typeColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tablefrequency.typeColumn) = value
            End Set
        End Property

        ''' <summary>
        ''' Because the column is a Byte, assigning through this property only accepts values from 0
        ''' to 255.
        ''' </summary>
        Public Property frequency_text() As Byte
            Get
                ' Unboxes the stored Byte, so element text "15" reads back as 15.
                Return CType(ReadColumn(Me, Me.tablefrequency.frequency_textColumn), Byte)
            End Get
            Set(ByVal value As Byte)
                Me(Me.tablefrequency.frequency_textColumn) = value
            End Set
        End Property

        Public Property emailRow() As emailRow
            Get
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("email_frequency")), emailRow)
            End Get
            Set(ByVal value As emailRow)
                ' Setting copies the email's email_Id into this row, which moves the schedule
                ' under that email.
                Me.SetParentRow(value, Me.Table.ParentRelations("email_frequency"))
            End Set
        End Property
    End Class

#End Region

#Region " graph "

    Public Class graphDataTable
        Inherits DataTable

        ''' <summary>
        ''' xAxisColumnColumn is the column behind the xAxisColumn attribute, which names the result
        ''' column that gives the X values in ChartUtil.
        ''' </summary>
        Friend IDColumn, enabledColumn, tableNumberColumn, locationColumn, heightColumn, widthColumn, xAxisColumnColumn As DataColumn
        Friend appearanceXMLColumn As DataColumn
        Friend graph_IdColumn, email_IdColumn As DataColumn

        Friend Sub New()
            MyBase.New("graph")
            Me.IDColumn = AddColumn(Me, "ID", GetType(String), MappingType.Attribute)
            Me.enabledColumn = AddColumn(Me, "enabled", GetType(String), MappingType.Attribute)
            ' tableNumber is a Long and counts from 1. ChartUtil reads it as text and uses
            ' Tables(tableNumber - 1), so 2 draws from the second result table.
            Me.tableNumberColumn = AddColumn(Me, "tableNumber", GetType(Long), MappingType.Attribute)
            Me.locationColumn = AddColumn(Me, "location", GetType(String), MappingType.Attribute)
            ' height and width stay text. ChartUtil applies them only when Val gives a number
            ' above 0, so "" or "auto" leaves the chart's own size.
            Me.heightColumn = AddColumn(Me, "height", GetType(String), MappingType.Attribute)
            Me.widthColumn = AddColumn(Me, "width", GetType(String), MappingType.Attribute)
            Me.xAxisColumnColumn = AddColumn(Me, "xAxisColumn", GetType(String), MappingType.Attribute)
            ' The only element column of graph. It holds the text GetChartAppearance makes,
            ' escaped inside the element, and RestoreChartAppearance parses it again.
            Me.appearanceXMLColumn = AddColumn(Me, "appearanceXML", GetType(String), MappingType.Element)
            ' Referenced by series.graph_Id, which ties each series to the graph element it is
            ' nested in.
            Me.graph_IdColumn = AddKeyColumn(Me, "graph_Id")
            ' Foreign key to the email that encloses the graph element.
            Me.email_IdColumn = AddColumn(Me, "email_Id", GetType(Integer), MappingType.Hidden)
        End Sub

        Public Function NewgraphRow() As graphRow
            Return CType(Me.NewRow(), graphRow)
        End Function

        Public Sub AddgraphRow(ByVal row As graphRow)
            Me.Rows.Add(row)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New graphRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(graphRow)
        End Function
    End Class

    Public Class graphRow
        Inherits DataRow

        Private tablegraph As graphDataTable

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.tablegraph = CType(Me.Table, graphDataTable)
        End Sub

        Public Property ID() As String
            Get
                ' ChartUtil does not use these getters. Its Value helper reads the same columns by
                ' name and turns DBNull or any exception into "".
                Return CType(ReadColumn(Me, Me.tablegraph.IDColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tablegraph.IDColumn) = value
            End Set
        End Property

        Public Property enabled() As String
            Get
                Return CType(ReadColumn(Me, Me.tablegraph.enabledColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tablegraph.enabledColumn) = value
            End Set
        End Property

        Public Property tableNumber() As Long
            Get
                ' Unboxes the Long, and a graph without tableNumber throws here. By the ChartUtil
                ' route the same graph yields "", fails in CInt inside AddChart, and is only
                ' logged.
                Return CType(ReadColumn(Me, Me.tablegraph.tableNumberColumn), Long)
            End Get
            Set(ByVal value As Long)
                Me(Me.tablegraph.tableNumberColumn) = value
            End Set
        End Property

        Public Property location() As String
            Get
                Return CType(ReadColumn(Me, Me.tablegraph.locationColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tablegraph.locationColumn) = value
            End Set
        End Property

        Public Property height() As String
            Get
                Return CType(ReadColumn(Me, Me.tablegraph.heightColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tablegraph.heightColumn) = value
            End Set
        End Property

        Public Property width() As String
            Get
                Return CType(ReadColumn(Me, Me.tablegraph.widthColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tablegraph.widthColumn) = value
            End Set
        End Property

        Public Property xAxisColumn() As String
            Get
                Return CType(ReadColumn(Me, Me.tablegraph.xAxisColumnColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tablegraph.xAxisColumnColumn) = value
            End Set
        End Property

        Public Property appearanceXML() As String
            Get
                ' Throws for a graph with no appearanceXML element, whereas ChartUtil gets "" and
                ' skips RestoreChartAppearance.
                Return CType(ReadColumn(Me, Me.tablegraph.appearanceXMLColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tablegraph.appearanceXMLColumn) = value
            End Set
        End Property

        Public Property emailRow() As emailRow
            Get
                ' Returns Nothing when email_Id matches no email row.
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("email_graph")), emailRow)
            End Get
            Set(ByVal value As emailRow)
                Me.SetParentRow(value, Me.Table.ParentRelations("email_graph"))
            End Set
        End Property

        Public Function GetseriesRows() As seriesRow()
            ' ChartUtil turns each returned row into {dataColumn, chartType, yAxisType} and makes
            ' one chart series per row.
            Return CType(Me.GetChildRows(Me.Table.ChildRelations("graph_series")), seriesRow())
        End Function
    End Class

#End Region

#Region " series "

    Public Class seriesDataTable
        Inherits DataTable

        ''' <summary>
        ''' All three settings are text attributes that ChartUtil reads by name.
        ''' </summary>
        Friend dataColumnColumn, chartTypeColumn, yAxisTypeColumn As DataColumn
        Friend graph_IdColumn As DataColumn

        Friend Sub New()
            MyBase.New("series")
            Me.dataColumnColumn = AddColumn(Me, "dataColumn", GetType(String), MappingType.Attribute)
            Me.chartTypeColumn = AddColumn(Me, "chartType", GetType(String), MappingType.Attribute)
            Me.yAxisTypeColumn = AddColumn(Me, "yAxisType", GetType(String), MappingType.Attribute)
            ' Hidden foreign key filled with the graph_Id of the enclosing graph element.
            Me.graph_IdColumn = AddColumn(Me, "graph_Id", GetType(Integer), MappingType.Hidden)
        End Sub

        Public Function NewseriesRow() As seriesRow
            Return CType(Me.NewRow(), seriesRow)
        End Function

        Public Sub AddseriesRow(ByVal row As seriesRow)
            Me.Rows.Add(row)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New seriesRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(seriesRow)
        End Function
    End Class

    Public Class seriesRow
        Inherits DataRow

        Private tableseries As seriesDataTable

        Friend Sub New(ByVal rb As DataRowBuilder)
            MyBase.New(rb)
            Me.tableseries = CType(Me.Table, seriesDataTable)
        End Sub

        Public Property dataColumn() As String
            Get
                ' Names the result column whose values become the series' Y values; ChartUtil also
                ' uses it as the series name.
                Return CType(ReadColumn(Me, Me.tableseries.dataColumnColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableseries.dataColumnColumn) = value
            End Set
        End Property

        Public Property chartType() As String
            Get
                ' An empty chartType means ChartUtil leaves the chart type unset for that series.
                Return CType(ReadColumn(Me, Me.tableseries.chartTypeColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableseries.chartTypeColumn) = value
            End Set
        End Property

        Public Property yAxisType() As String
            Get
                ' ChartUtil checks this value ignoring case: only "secondary" puts the series on
                ' the secondary axis, and any other value leaves the axis untouched.
                Return CType(ReadColumn(Me, Me.tableseries.yAxisTypeColumn), String)
            End Get
            Set(ByVal value As String)
                Me(Me.tableseries.yAxisTypeColumn) = value
            End Set
        End Property

        Public Property graphRow() As graphRow
            Get
                ' Returns Nothing when graph_Id matches no graph row; from the graph row, its
                ' emailRow reaches the email.
                Return CType(Me.GetParentRow(Me.Table.ParentRelations("graph_series")), graphRow)
            End Get
            Set(ByVal value As graphRow)
                ' Setting copies the graph's graph_Id into this row, so the foreign key holds when
                ' the row is added.
                Me.SetParentRow(value, Me.Table.ParentRelations("graph_series"))
            End Set
        End Property
    End Class

#End Region

End Class
