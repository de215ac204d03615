' Builds parameterised SELECT, INSERT, UPDATE and DELETE SqlCommands for one SQL Server table from
' its schema. Construction runs a metadata-only query on the given connection, or on the
' transaction's connection. That query fills a keyed DataTable and a sorted list of per-column
' provider types, sizes, precisions and scales. Each command property builds its command on first
' access and caches it. Parameters are named after their columns with "-" replaced by "_". UPDATE
' and DELETE match rows on original values: the primary key, or every non-large-object column when
' there is no key. Built commands carry no connection; PrepareCommand attaches one before
' execution.
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.Security.Permissions
Imports System.Text

Namespace CommandBuilder
    ''' <summary>
    ''' Read-only snapshot of one schema row, stored under its column name in _columnDetails and
    ''' used to type parameters.
    ''' </summary>
    Friend Class ColumnDetail

        Private _columnName As String
        Private _type As SqlDbType
        Private _columnSize As Integer
        Private _precision, _scale As Byte
        Private _IsReadOnly As Boolean

        Public ReadOnly Property ColumnName() As String
            Get
                Return _columnName
            End Get
        End Property
        Public ReadOnly Property DataType() As SqlDbType
            Get
                Return _type
            End Get
        End Property
        Public ReadOnly Property ColumnSize() As Integer
            Get
                Return _columnSize
            End Get
        End Property
        Public ReadOnly Property Scale() As Byte
            Get
                Return _scale
            End Get
        End Property
        Public ReadOnly Property Precision() As Byte
            Get
                Return _precision
            End Get
        End Property

        Private Sub New()
        End Sub

        Public Sub New(ByVal columnName As String, ByVal type As SqlDbType, ByVal columnSize As Integer, _
                ByVal precision As Short, ByVal scale As Short, ByVal IsReadOnly As Boolean)
            _columnName = columnName
            _type = type
            _columnSize = columnSize
            ' Precision and scale arrive as Short and are narrowed to Byte; CreateParam treats 255
            ' as "no value".
            _precision = CType(precision, Byte)
            _scale = CType(scale, Byte)
            _IsReadOnly = IsReadOnly
        End Sub

    End Class

    Public Class LCommandBuilder

        ''' <summary>
        ''' Column name to ColumnDetail, filled once by GetColumnDetails; CreateParam and
        ''' IsLargeObject look up entries here.
        ''' </summary>
        Private _columnDetails As SortedList
        Private _dataTable As DataTable
        Private _insertCommand, _updateCommand As SqlCommand
        Private _deleteCommand As SqlCommand

        ''' <summary>
        ''' When True, the identity column is written explicitly and the INSERT is wrapped in
        ''' IDENTITY_INSERT ON/OFF.
        ''' </summary>
        Private _identityInsert As Boolean
        ''' <summary>
        ''' Optional; when set, its modified rows decide whether an UPDATE is built and which
        ''' columns it sets.
        ''' </summary>
        Private _ModifiedTable As DataTable
        Public Overloads Sub Dispose()
            Dispose(True)
            GC.SuppressFinalize(True)
        End Sub

        Property ModifiedTable() As DataTable
            Get
                Return _ModifiedTable
            End Get
            Set(ByVal Value As DataTable)
                _ModifiedTable = Value
            End Set
        End Property

        ''' <summary>
        ''' ByRef so the caller's field is cleared as well, which lets the lazy command properties
        ''' build a fresh command on the next access.
        ''' </summary>
        Private Overloads Shared Sub DisposeCommand(ByRef command As SqlCommand)
            If (Not (command) Is Nothing) Then
                command.Dispose()
                command = Nothing
            End If
        End Sub

        Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
            ' Only the explicit Dispose path releases anything; a call with False does nothing.
            If Not disposing Then Exit Sub
            If Not (_dataTable) Is Nothing Then
                _dataTable.Dispose()
                _dataTable = Nothing
            End If
            DisposeCommand(_insertCommand)
            DisposeCommand(_updateCommand)
            DisposeCommand(_deleteCommand)
        End Sub

        ''' <summary>
        ''' An explicit connection wins over the transaction's; with neither, ArgumentNullException
        ''' is thrown. A connection that was closed is opened here and closed again in Finally,
        ''' while one the caller already opened stays open.
        ''' </summary>
        Private Sub GetTableSchemaInformation(ByVal connection As SqlConnection, ByVal transaction As SqlTransaction, ByVal tableName As String)
            Dim mustClose As Boolean = False
            If (Not (connection) Is Nothing) Then
            ElseIf (Not (transaction) Is Nothing) Then
                connection = transaction.Connection
            Else
                Throw New ArgumentNullException("connection")
            End If

            Try
                If (connection.State <> ConnectionState.Open) Then
                    connection.Open()
                    mustClose = True
                End If

                Using [select] As SqlCommand = CreateCommand()
                    [select].Transaction = transaction
                    [select].Connection = connection
                    ' FMTONLY ON returns column metadata without running the query, and "1=2" also
                    ' guarantees no rows, so only the schema comes back.
                    [select].CommandText = String.Format(CultureInfo.InvariantCulture, "SET FMTONLY ON; SELECT * FROM {0} where 1=2; SET FMTONLY OFF;", SqlName(tableName))
                    ' Fill runs before the schema reader; both reuse the same command and
                    ' connection.
                    GetTableInformation([select], tableName)
                    GetColumnDetails([select])
                End Using

            Finally
                If (mustClose) Then
                    connection.Close()
                End If
            End Try
        End Sub

        Private Sub GetTableInformation(ByVal [select] As SqlCommand, ByVal tableName As String)
            Using adapter As SqlDataAdapter = New SqlDataAdapter([select])
                ' AddWithKey brings primary key, AutoIncrement and ReadOnly settings into the
                ' DataTable; the INSERT, UPDATE and WHERE builders rely on these.
                adapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
                Using data As DataSet = New DataSet
                    data.Locale = CultureInfo.CurrentCulture
                    adapter.Fill(data)
                    ' The first result table is kept and renamed to tableName exactly as passed;
                    ' SqlName later quotes it for every generated statement.
                    _dataTable = data.Tables.Item(0)
                    _dataTable.TableName = tableName
                End Using
            End Using
        End Sub

        Private Sub GetColumnDetails(ByVal [select] As IDbCommand)
            ' SchemaOnly with KeyInfo returns a schema table of one row per column, without
            ' reading data.
            Using reader As IDataReader = [select].ExecuteReader((CommandBehavior.SchemaOnly Or CommandBehavior.KeyInfo))
                Using schema As DataTable = reader.GetSchemaTable
                    _columnDetails = New SortedList(schema.Rows.Count)
                    Dim row As DataRow
                    For Each row In schema.Rows
                        Dim columnPropertry As ColumnDetail = New ColumnDetail(DirectCast(row("ColumnName"), String), _
                                                            DirectCast(row("ProviderType"), SqlDbType), _
                                                            CType(row("ColumnSize"), Integer), _
                                                            DirectCast(row("NumericPrecision"), Short), _
                                                            DirectCast(row("NumericScale"), Short), _
                                                            CType(row("IsReadOnly"), Boolean))
                        ' SortedList.Add throws if two columns report the same name.
                        _columnDetails.Add(columnPropertry.ColumnName, columnPropertry)
                    Next
                End Using
            End Using
        End Sub

        ''' <summary>
        ''' A name already starting with "[" is returned unchanged; any other name is bracketed with
        ''' each "]" doubled, e.g. "a]b" becomes "[a]]b]" and "dbo.T" becomes the single identifier
        ''' "[dbo.T]".
        ''' </summary>
        Private Shared Function SqlName(ByVal name As String) As String
            If name.StartsWith("[") Then
                Return name
            End If
            Return String.Format(CultureInfo.InvariantCulture, "[{0}]", New Object() {name.Replace("]", "]]")})
        End Function

        Private ReadOnly Property ColumnsString() As String
            Get
                ' The capacity is only an estimate of 16 characters per column; the builder grows
                ' as needed.
                Dim columnList As StringBuilder = New StringBuilder(_dataTable.Columns.Count * 16)
                Dim column As DataColumn
                For Each column In _dataTable.Columns
                    If columnList.Length > 0 Then columnList.Append(",")
                    columnList.Append(SqlName(column.ColumnName))
                Next
                Return columnList.ToString
            End Get
        End Property

        Private ReadOnly Property SelectQuery() As String
            Get
                Dim queryString As StringBuilder = New StringBuilder(128)
                ' Lists every column of the filled table in table order, e.g. "SELECT [Id],[Name]
                ' FROM [T]".
                queryString.AppendFormat("SELECT {0} FROM {1}", ColumnsString, SqlName(_dataTable.TableName))
                Return queryString.ToString
            End Get
        End Property

        ''' <summary>
        ''' Each command starts as plain text with no connection or transaction; PrepareCommand
        ''' supplies those.
        ''' </summary>
        Private Overloads Shared Function CreateCommand() As SqlCommand
            Dim result As SqlCommand = New SqlCommand
            result.CommandType = CommandType.Text
            result.CommandText = String.Empty
            Return result
        End Function

        Private Function CreateParam(ByVal columnName As String) As SqlParameter
            Dim param As SqlParameter = New SqlParameter With {.ParameterName = "@" + columnName.Replace("-", "_"), .SourceColumn = columnName}
            ' Get the reset of the information
            If _columnDetails.ContainsKey(columnName) Then
                With (CType(_columnDetails(columnName), ColumnDetail))
                    param.SqlDbType = .DataType
                    param.Size = .ColumnSize
                    If .Scale <> 255 Then param.Scale = .Scale
                    If .Precision <> 255 Then param.Precision = .Precision
                End With
            End If
            Return param
        End Function

        Private Function CreateOldParam(ByVal columnName As String) As SqlParameter
            Dim param As SqlParameter = CreateParam(columnName)
            param.ParameterName = "@old" + columnName.Replace("-", "_")
            param.SourceVersion = DataRowVersion.Original
            Return param
        End Function
        ''' <summary>
        ''' Builds the INSERT column and value lists. Writable columns are always included, other
        ''' read-only columns are always left out, and the identity column is included only when
        ''' _identityInsert is True. Without identity insert, the identity column is remembered
        ''' instead, and the statement ends with SELECT SCOPE_IDENTITY() under that column's name so
        ''' an adapter can write the new key back.
        ''' </summary>
        Private Sub CreateInsertCommand(ByVal dataTable As DataTable)
            Dim columnList As StringBuilder
            Dim valueList As StringBuilder
            Dim identityColumnName As String


            Dim column As DataColumn
            Try
                columnList = New StringBuilder
                valueList = New StringBuilder

                identityColumnName = String.Empty
                ' Differentiate between a regular table and one with an identity column
                _insertCommand = CreateCommand
                For Each column In dataTable.Columns
                    ' Example: with columns Id (identity), Name and Stamp (read-only) and no
                    ' identity insert, the text becomes "INSERT INTO [T] ([Name]) VALUES (@Name);
                    ' SELECT SCOPE_IDENTITY() AS [Id]".
                    If Not column.AutoIncrement OrElse _identityInsert Then
                        If Not column.ReadOnly OrElse (column.AutoIncrement AndAlso _identityInsert) Then
                            If (columnList.Length > 0) Then
                                columnList.Append(",")
                                valueList.Append(",")
                            End If
                            ' Add the bare names
                            columnList.Append(SqlName(column.ColumnName))
                            valueList.Append("@")
                            valueList.Append(column.ColumnName.Replace("-", "_"))

                            _insertCommand.Parameters.Add(CreateParam(column.ColumnName))
                        End If
                    Else
                        ' With several auto-increment columns, the last one seen is the one
                        ' returned.
                        identityColumnName = column.ColumnName
                    End If
                Next
                Dim insert As StringBuilder = New StringBuilder
                If _identityInsert Then
                    insert.AppendFormat("SET IDENTITY_INSERT {0} ON;", SqlName(dataTable.TableName))
                End If
                insert.Append("INSERT INTO ")
                insert.Append(SqlName(dataTable.TableName))
                insert.Append(" (")
                insert.Append(columnList.ToString)
                insert.Append(") VALUES (")
                insert.Append(valueList.ToString)
                insert.Append("); ")

                If (identityColumnName.Length > 0) Then
                    insert.AppendFormat("SELECT SCOPE_IDENTITY() AS {0}", SqlName(identityColumnName))
                End If
                If _identityInsert Then
                    insert.AppendFormat("SET IDENTITY_INSERT {0} OFF;", SqlName(dataTable.TableName))
                End If

                _insertCommand.CommandText = insert.ToString
            Catch
                ' The half-built command is disposed and cleared before rethrowing, so the next
                ' InsertCommand access starts over.
                DisposeCommand(_insertCommand)
                Throw
            End Try
        End Sub

        Private Sub AddColumn(ByRef command As SqlCommand, ByRef whereClause As StringBuilder, ByVal column As DataColumn)
            If whereClause.Length > 0 Then
                whereClause.Append(" AND ")
            End If
            whereClause.AppendFormat("({0}=@old{1} OR ({0} IS NULL AND @old{1} IS NULL))", SqlName(column.ColumnName), column.ColumnName.Replace("-", "_"))
            command.Parameters.Add(CreateParam(column.ColumnName))
            command.Parameters.Add(CreateOldParam(column.ColumnName))
        End Sub

        Private Function GetWhereClause(ByRef command As SqlCommand, ByVal dataTable As DataTable) As String
            Dim whereClause As StringBuilder = New StringBuilder()
            ' Without a primary key, every column except image, text and ntext takes part in the match.
            If (dataTable.PrimaryKey.Length > 0) Then
                Dim col As DataColumn
                For Each col In dataTable.PrimaryKey
                    AddColumn(command, whereClause, col)
                Next
            Else
                Dim column As DataColumn
                For Each column In dataTable.Columns
                    If Not IsLargeObject(column.ColumnName) Then
                        AddColumn(command, whereClause, column)
                    End If
                Next
            End If
            Return whereClause.ToString
        End Function

        ''' <summary>
        ''' Columns without schema details count as not large, so they still take part in the match.
        ''' </summary>
        Private Function IsLargeObject(ByVal columnName As String) As Boolean
            If Not _columnDetails.ContainsKey(columnName) Then Return False
            Dim dataType As SqlDbType = CType(_columnDetails(columnName), ColumnDetail).DataType
            Return dataType = SqlDbType.Image OrElse dataType = SqlDbType.Text OrElse dataType = SqlDbType.NText
        End Function

        ''' <summary>
        ''' When ModifiedTable is set and has no modified rows, the method returns without building
        ''' anything, so UpdateCommand gives Nothing and tries again on the next access. The built
        ''' command is cached, so ModifiedTable must be set before the first access.
        ''' </summary>
        Private Sub CreateUpdateCommand(ByVal dataTable As DataTable)
            Try
                If (_ModifiedTable IsNot Nothing AndAlso _ModifiedTable.Select(String.Empty, String.Empty, DataViewRowState.ModifiedCurrent).Length = 0) Then
                    Return
                End If

                Dim columnList As StringBuilder = New StringBuilder
                _updateCommand = CreateCommand

                Dim rows As DataRow()
                If (_ModifiedTable IsNot Nothing) Then
                    rows = _ModifiedTable.Select(String.Empty, String.Empty, DataViewRowState.ModifiedCurrent)
                End If
                ' The WHERE clause is built first; its current-value parameters already exist, and
                ' the Contains checks below keep them from being added twice.
                Dim whereClause As String = GetWhereClause(_updateCommand, dataTable)

                ' With no ModifiedTable, or more than one modified row, every column except
                ' auto-increment, read-only, GUID and rowguid is set.
                If _ModifiedTable Is Nothing OrElse rows.Length > 1 Then
                    Dim column As DataColumn
                    For Each column In dataTable.Columns
                        If Not column.AutoIncrement AndAlso Not column.ReadOnly _
                           AndAlso (Not column.ColumnName = "GUID") AndAlso Not column.ColumnName = "rowguid" Then
                            ' Add the parameter
                            If (Not _updateCommand.Parameters.Contains("@" & column.ColumnName.Replace("-", "_"))) Then
                                _updateCommand.Parameters.Add(CreateParam(column.ColumnName))
                            End If
                            ' Create the column list
                            If (columnList.Length > 0) Then
                                columnList.Append(",")
                            End If
                            columnList.Append(SqlName(column.ColumnName))
                            ' Add the value edit
                            columnList.Append("=@")
                            columnList.Append(column.ColumnName.Replace("-", "_"))
                        End If
                    Next
                Else
                    ' With exactly one modified row, only columns whose value changed are set,
                    ' apart from the first eligible column, which is always included so SET is
                    ' never empty.
                    Dim isFirst As Boolean = True

                    Dim column As DataColumn
                    For Each column In dataTable.Columns
                        If Not column.AutoIncrement AndAlso Not column.ReadOnly _
                           AndAlso (Not column.ColumnName = "GUID") AndAlso Not column.ColumnName = "rowguid" _
                           AndAlso rows(0).Table.Columns.Contains(column.ColumnName) Then

                            ' Byte arrays are never skipped, because ToString gives the same type
                            ' name for any content. Example: Code and Name eligible and only Name
                            ' changed gives "SET [Code]=@Code,[Name]=@Name".
                            If Not isFirst AndAlso column.DataType.Name <> "Byte[]" AndAlso rows(0)(column.ColumnName).ToString =
                                rows(0)(column.ColumnName, DataRowVersion.Original).ToString Then Continue For
                            isFirst = False
                            ' Add the parameter
                            If (Not _updateCommand.Parameters.Contains("@" & column.ColumnName.Replace("-", "_"))) Then
                                _updateCommand.Parameters.Add(CreateParam(column.ColumnName))
                            End If
                            ' Create the column list
                            If (columnList.Length > 0) Then
                                columnList.Append(",")
                            End If
                            columnList.AppendFormat("{0}=@{1}", SqlName(column.ColumnName), column.ColumnName.Replace("-", "_"))
                        End If
                    Next
                End If

                Dim update As StringBuilder = New StringBuilder
                update.AppendFormat("UPDATE {0} SET {1} WHERE {2}", SqlName(dataTable.TableName), columnList.ToString, whereClause)
                _updateCommand.CommandText = update.ToString
            Catch
                DisposeCommand(_updateCommand)
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' On failure the command is disposed and the property returns Nothing instead of throwing.
        ''' </summary>
        Private Sub CreateDeleteCommand(ByVal dataTable As DataTable)
            Try
                _deleteCommand = CreateCommand
                _deleteCommand.CommandText = String.Format("DELETE FROM {0} where {1}", SqlName(dataTable.TableName), GetWhereClause(_deleteCommand, dataTable))
            Catch
                DisposeCommand(_deleteCommand)
            End Try
        End Sub

        ''' <summary>
        ''' The schema is loaded at once; identityInsert only affects the INSERT built later.
        ''' </summary>
        Public Sub New(ByVal connection As SqlConnection, ByVal transaction As SqlTransaction, ByVal tableName As String, ByVal identityInsert As Boolean)
            If (tableName Is Nothing) Then
                Throw New ArgumentNullException("tableName")
            ElseIf (tableName.Length = 0) Then
                Throw New ArgumentException("May not be empty.", "tableName")
            End If

            GetTableSchemaInformation(connection, transaction, tableName)
            _identityInsert = identityInsert
        End Sub
        Public Sub New(ByVal connectionString As String, ByVal tableName As String, ByVal identityInsert As Boolean)
            ' A new connection is made from the string and is used only for the schema query,
            ' which opens and closes it; the built commands do not keep it.
            Me.New(New SqlConnection(connectionString), Nothing, tableName, identityInsert)
        End Sub
        Public Sub New(ByVal connectionString As String, ByVal tableName As String)
            Me.New(connectionString, tableName, False)
        End Sub
        Public Sub New(ByVal connection As SqlConnection, ByVal tableName As String)
            Me.New(connection, tableName, False)
        End Sub
        Public Sub New(ByVal connection As SqlConnection, ByVal tableName As String, ByVal identityInsert As Boolean)
            Me.New(connection, Nothing, tableName, identityInsert)

        End Sub
        Public Sub New(ByVal transaction As SqlTransaction, ByVal tableName As String)
            ' The schema query runs on the transaction's own connection and inside that
            ' transaction.
            Me.New(Nothing, transaction, tableName, False)
        End Sub

        Public Sub New(ByVal connection As SqlConnection, ByVal transaction As SqlTransaction, ByVal tableName As String)
            Me.New(connection, transaction, tableName, False)
        End Sub

        Private Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Built once and cached; every access returns the same command object until Dispose clears
        ''' it.
        ''' </summary>
        Public ReadOnly Property InsertCommand() As SqlCommand
            Get
                If (_insertCommand Is Nothing) Then
                    CreateInsertCommand(_dataTable)
                End If
                Return _insertCommand
            End Get
        End Property

        ''' <summary>
        ''' May return Nothing when ModifiedTable holds no modified rows.
        ''' </summary>
        Public ReadOnly Property UpdateCommand() As SqlCommand
            Get
                If (_updateCommand Is Nothing) Then CreateUpdateCommand(_dataTable)
                Return _updateCommand
            End Get
        End Property

        Public ReadOnly Property DeleteCommand() As SqlCommand
            Get
                If (_deleteCommand Is Nothing) Then
                    CreateDeleteCommand(_dataTable)
                End If
                Return _deleteCommand
            End Get
        End Property

        ''' <summary>
        ''' Not cached: every call returns a new command. filter and order are appended as raw SQL,
        ''' e.g. "Id&gt;5" and "Name" give "SELECT [Id],[Name] FROM [T] WHERE Id&gt;5 ORDER BY
        ''' Name".
        ''' </summary>
        Public Function SelectCommand(ByVal filter As String, ByVal order As String) As SqlCommand
            Dim [select] As SqlCommand = CreateCommand
            Dim queryString As StringBuilder = New StringBuilder(SelectQuery)
            If ((Not (filter) Is Nothing) _
                        AndAlso (filter.Length > 0)) Then
                queryString.Append(" WHERE ")
                queryString.Append(filter)
            End If
            If ((Not (order) Is Nothing) _
                        AndAlso (order.Length > 0)) Then
                queryString.Append(" ORDER BY ")
                queryString.Append(order)
            End If
            [select].CommandText = queryString.ToString
            Return [select]
        End Function
        Public Function SelectCommand() As SqlCommand
            Return SelectCommand(Nothing, Nothing)
        End Function

        ''' <summary>
        ''' A transaction wins and also supplies its connection. Otherwise the given connection is
        ''' used, and with neither, the command's existing connection is kept. A command that still
        ''' has no connection causes ArgumentNullException. The same command is returned so the call
        ''' can be chained.
        ''' </summary>
        Public Shared Function PrepareCommand(ByVal command As SqlCommand, ByVal connection As SqlConnection, ByVal transaction As SqlTransaction) As SqlCommand
            If (command Is Nothing) Then
                Throw New ArgumentNullException("command")
            End If

            If Not transaction Is Nothing Then
                command.Transaction = transaction
                command.Connection = transaction.Connection
            ElseIf Not connection Is Nothing Then
                command.Connection = connection
            End If
            ' Check that the connection is there
            If command.Connection Is Nothing Then
                Throw New ArgumentNullException("connection")
            End If
            Return command

        End Function

        Public Shared Function PrepareCommand(ByVal command As SqlCommand, ByVal connection As SqlConnection) As SqlCommand
            Return PrepareCommand(command, connection, Nothing)
        End Function

        Public Shared Function PrepareCommand(ByVal command As SqlCommand, ByVal transaction As SqlTransaction) As SqlCommand
            Return PrepareCommand(command, Nothing, transaction)
        End Function

    End Class

End Namespace
