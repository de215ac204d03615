' Runs stored procedures and SQL text against SQL Server using the connections and transactions
' that BCMainUI holds, and reports failures through DalriVan result objects (ErrCode,
' ErrDescription) instead of throwing. Synchronous reads pass from GetDS through GetDSExtended and
' CreateCommantdText into GetDSE, which checks the connection, fills a DataSet inside a joined or
' newly begun transaction, and commits or rolls back only what it began. Asynchronous reads start
' BeginExecuteReader, and a callback hands a DataTable or a DataSet to the caller's delegate,
' marshalled onto the UI thread through Control.Invoke when a control is available. SaveTable
' stamps audit columns and rowguid values before the adapter pushes the changes. ErrCode 16 marks
' failures that are not SqlExceptions.
Option Explicit On
Imports System.Data.SqlClient
Imports BCBaseViews.BCObjectUIO
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports Microsoft.VisualBasic.ErrObject
Module mdlBCMainUI
#Region "***** Main UI *****"
    '-------------------------------------------------------------
    '	Initialize Main UI, user Settings and module parameters
    '-------------------------------------------------------------
    Public mvarMainUI As BCMainUI

    Public mvarBCSecurity As BCSecurity


#End Region

#Region "***** Data Related Functions *****"

    ''' <summary>
    ''' Flattens GetDSExtended's result into a BOResult. The DataSet and error fields are always
    ''' copied. Table and Rows are set only when ErrCode is 0 and at least one table came back, and
    ''' Row only when that first table has a row. Example: a procedure that returns an empty result
    ''' set gives Table and Rows but leaves Row unset.
    ''' </summary>
    Public Function GetDS(ByVal SP_Name As String, _
                          Optional ByVal OIDR As String = "", _
                          Optional ByVal bCreateNewRecord As Boolean = False, _
                          Optional ByVal DS As DataSet = Nothing, _
                          Optional ByVal TableName As String = "", _
                          Optional ByVal boolWithTransaction As Boolean = True, _
                          Optional ByVal connectionNumber As Int32 = 0) As DalriVan.BOResult

        Dim mResult = New DalriVan.BOResult

        Dim mResultExtended As DalriVan.BOResultExtended = GetDSExtended(SP_Name, OIDR, bCreateNewRecord, DS, TableName, boolWithTransaction, connectionNumber)

        mResult.Ds = mResultExtended.Ds
        mResult.ErrCode = mResultExtended.ErrCode
        mResult.ErrDescription = mResultExtended.ErrDescription
        ' ErrCode is tested first, so Ds.Tables is never read when GetDSE left early on a
        ' connection failure without assigning Ds.
        If mResultExtended.ErrCode = 0 AndAlso mResultExtended.Ds.Tables.Count > 0 Then
            mResult.Table = mResultExtended.Ds.Tables(0)
            mResult.Rows = mResultExtended.Ds.Tables(0).Rows
            If mResultExtended.Ds.Tables(0).Rows.Count > 0 Then
                mResult.Row = mResultExtended.Ds.Tables(0).Rows(0)
            End If
        End If

        Return mResult
    End Function
    ''' <summary>
    ''' OIDR is required here, while GetDS defaults it to "". CreateCommantdText turns an empty
    ''' string into one N'' argument, so by default the procedure receives an empty string rather
    ''' than no parameters.
    ''' </summary>
    Public Function GetDSExtended(ByVal SP_Name As String, _
                                ByVal OIDR As String, _
                                Optional ByVal bCreateNewRecord As Boolean = False, _
                                Optional ByVal DS As DataSet = Nothing, _
                                Optional ByVal TableName As String = "", _
                                Optional ByVal boolWithTransaction As Boolean = True, _
                                Optional ByVal connectionNumber As Int32 = 0) As DalriVan.BOResultExtended

        GetDSExtended = GetDSE(CreateCommantdText(SP_Name, OIDR), _
                                bCreateNewRecord, _
                                DS, _
                                TableName, _
                                boolWithTransaction, _
                           connectionNumber)
    End Function

    ''' <summary>
    ''' Create Command text. 
    ''' </summary>
    ''' <param name="SP_Name">Name of Stored procedure to be executed</param>
    ''' <param name="Parameters">Parameters to be passed on procedure in following format:
    '''       [NONE] - procedure not pass any parameter ([blank] passes one empty string N'')
    '''       [Simple parameter, for example 'abc' or 123 or Null] - parameters are not name-valued (usually in case of only one parameter)
    '''       [List of parameters, for example @pID=123, @pName='abc'] - all parameters are name-valued pairs
    ''' </param>
    ''' <returns>Formated Command text</returns>
    ''' <remarks></remarks>
    Friend Function CreateCommantdText(ByVal SP_Name As String, ByVal Parameters As String) As String
        Dim decParseResult As Decimal
        Dim strParameters As String
        ' A value that parses as a number is passed unquoted: "123" gives exec dbo.[SP] 123. A
        ' Nothing or empty Parameters skips this branch and reaches the tests below.
        If Not (Parameters Is Nothing) AndAlso Parameters.Length > 0 AndAlso Decimal.TryParse(Parameters, decParseResult) Then
            strParameters = String.Format("{0}", Parameters)
        ElseIf Parameters.ToUpper = "NONE" Then
            strParameters = String.Empty
        ElseIf Parameters.ToUpper = "NATIVE" Then
            ' NATIVE returns SP_Name exactly as given, without exec, dbo or brackets, so the
            ' caller supplies the complete SQL text.
            Return SP_Name
        Else
            ' Text without @, an apostrophe, a comma or the word NULL is treated as one string
            ' value and wrapped as a Unicode literal: abc gives N'abc'. Text with any of these is
            ' taken as already formatted SQL, such as @pID=1, @pName='x'. A plain value that
            ' contains a comma or an apostrophe is therefore inserted raw, and the caller must
            ' quote it.
            If Not (Parameters.Contains("@") OrElse
                    Parameters.Contains("'") OrElse
                    Parameters.Contains(",") OrElse
                    Parameters.ToUpper = "NULL") Then
                strParameters = String.Format("N'{0}'", Parameters)
            Else
                strParameters = String.Format("{0}", Parameters)
            End If
        End If

        ' The procedure name is always bracketed under the dbo schema, so a name that includes a
        ' schema prefix is not split.
        Return String.Format("exec dbo.[{0}] {1}", SP_Name, strParameters)
    End Function


    '-------------------------------------------------------------
    '	Get Dataset, Change Store procedure Parameters only
    '-------------------------------------------------------------
    Friend Function GetDSE(ByVal SP_NameWithParameters As String, _
                    Optional ByVal bCreateNewRecord As Boolean = False, _
                    Optional ByRef DS As DataSet = Nothing, _
                    Optional ByVal TableName As String = "", _
                    Optional ByVal boolWithTransaction As Boolean = True, _
                    Optional ByVal connectionNumber As Int32 = 0) As DalriVan.BOResultExtended

        Dim mResult As DalriVan.BOResult
        ' When the connection cannot be checked or reopened, only the error fields are returned
        ' and Ds stays unassigned.
        mResult = CheckMainConnection(BCMainUI.GetConnection(True, connectionNumber), connectionNumber)
        If mResult.ErrCode <> 0 Then
            GetDSE.ErrCode = mResult.ErrCode
            GetDSE.ErrDescription = mResult.ErrDescription
            Exit Function
        End If
        mResult = Nothing
        Dim tran As SqlTransaction = Nothing
        Dim SQLDataAdapter As SqlDataAdapter

        Dim SQLCommand As New SqlCommand()

        SQLCommand.CommandText = SP_NameWithParameters
        SQLCommand.CommandType = CommandType.Text
        SQLCommand.Connection = BCMainUI.GetConnection(True, connectionNumber)

        ' When a transaction is requested and one is already open on this connection number, the
        ' command joins it. Otherwise the call begins its own. Only the second case sets tran, and
        ' tran alone decides whether this call commits or rolls back later. A caller's outer
        ' transaction is left for that caller to finish.
        If boolWithTransaction Then
            If BCMainUI.GetTransaction(connectionNumber) Is Nothing Then
                tran = BCMainUI.BeginSqlTransaction(connectionNumber)
                SQLCommand.Transaction = tran
            Else
                SQLCommand.Transaction = BCMainUI.GetTransaction(connectionNumber)
            End If
        End If
        ' CommandTimeout is in seconds, so 9000 allows two and a half hours.
        SQLCommand.CommandTimeout = 9000 ' Improve timeout functionality on server side

        SQLDataAdapter = New SqlDataAdapter
        SQLDataAdapter.SelectCommand = SQLCommand


        ' With a caller-supplied DataSet, the results are filled into that same object, which is
        ' also returned through the ByRef DS and in Ds.
        If DS Is Nothing Then
            GetDSE.Ds = New DataSet()
        Else
            GetDSE.Ds = DS
        End If

        ' The command that ran is returned as SelectComand along with the data.
        GetDSE.SelectComand = SQLCommand

        Try
            ' With a TableName, Fill names the first result table after it. Without one, ADO.NET's
            ' default names Table, Table1 and so on apply.
            If TableName.Length > 0 Then
                SQLDataAdapter.Fill(GetDSE.Ds, TableName)
            Else
                SQLDataAdapter.Fill(GetDSE.Ds)
            End If


            ' When the first table comes back empty, one blank row is added so the caller gets a
            ' new record to work on. A GUID column, if present, receives a fresh Guid. A table
            ' that already has rows is left unchanged.
            If bCreateNewRecord Then
                If GetDSE.Ds.Tables.Item(0).Rows.Count = 0 Then
                    With GetDSE.Ds.Tables.Item(0)
                        If .Columns.Contains("GUID") Then
                            With .Rows.Add()
                                .Item("GUID") = System.Guid.NewGuid()
                            End With
                        Else
                            .Rows.Add()
                        End If
                    End With
                End If


            End If
            ' Only a transaction begun by this call is committed here.
            If Not tran Is Nothing Then
                BCMainUI.CommitTransaction(connectionNumber)

            End If
        Catch Se As SqlException
            ' The description is translated through GetErrorLT before the rollback. GetErrorLT
            ' binds its command to GetTransaction(0), which at this point still returns the
            ' transaction.
            GetDSE.ErrDescription = GetErrorLT(Se.Number, Se.Message)
            GetDSE.ErrCode = Se.Number
            If Not tran Is Nothing Then
                BCMainUI.RollbackTransaction(connectionNumber)
            End If
        Catch Se As Exception
            GetDSE.ErrDescription = Se.Message
            GetDSE.ErrCode = 16
            If Not tran Is Nothing Then
                BCMainUI.RollbackTransaction(connectionNumber)
            End If
        End Try
        ' Closing happens after success and failure alike, and the command is then detached from
        ' the connection.
        BCMainUI.CloseConnection(connectionNumber)
        SQLCommand.Connection = Nothing
    End Function

#End Region

#Region "***** Data Related Functions *****"

    ''' <summary>
    ''' Selects whether the async callback receives only the first result set as a DataTable, or
    ''' every result set in a DataSet.
    ''' </summary>
    Public Enum CallBackResult
        DataSet = 0
        Table = 1
    End Enum
    ''' <summary>
    ''' Carries the command and the caller's target through BeginExecuteReader's state object, so
    ''' the completion callback can end the read and route the result.
    ''' </summary>
    Friend Structure BCAsyncState
        Dim cmd As SqlCommand
        Dim CallbackObject As Object
        Dim CallbackDelegate As Object
        Dim CallBackResult As CallBackResult
    End Structure
    ''' <summary>
    ''' Returns as soon as the read starts, with the SqlCommand in BCProperty. The data arrives
    ''' later on a completion thread via QueryCallback. The connection check runs on connection 0,
    ''' while the command itself runs on GetConnectionA.
    ''' </summary>
    Friend Function GetPropertyAsynchWithDelegate(ByVal Name As String,
                                          ByVal Params As String,
                                          ByVal CallbackObject As Object,
                                          ByVal CallbackDelegate As Object,
                                          Optional ByVal CallBackResult As CallBackResult = mdlBCMainUI.CallBackResult.Table) As DalriVan.BOResultCommon
        GetPropertyAsynchWithDelegate = New DalriVan.BOResultCommon()

        Dim SQLCommand As New SqlCommand
        Dim mResult = CheckMainConnection(BCMainUI.GetConnection(True, 0), 0)
        If mResult.ErrCode <> 0 Then
            GetPropertyAsynchWithDelegate.ErrCode = mResult.ErrCode
            GetPropertyAsynchWithDelegate.ErrDescription = mResult.ErrDescription
            Exit Function
        End If
        mResult = Nothing
        Try

            With SQLCommand
                .CommandText = CreateCommantdText(Name, Params)
                .CommandType = CommandType.Text
                .Connection = mvarMainUI.GetConnectionA()
                .CommandTimeout = 9000 ' Improve timeout functionality on server side

            End With
            ' The structure is boxed into AsyncState, and the callbacks read its fields
            ' late-bound.
            Dim AsyncState = New BCAsyncState With {.cmd = SQLCommand,
                                                    .CallbackDelegate = CallbackDelegate,
                                                     .CallbackObject = CallbackObject,
                                                    .CallBackResult = CallBackResult}

            SQLCommand.BeginExecuteReader(AddressOf QueryCallback, AsyncState)
            GetPropertyAsynchWithDelegate.BCProperty = SQLCommand
        Catch ex As SqlException
            GetPropertyAsynchWithDelegate.ErrDescription = GetErrorLT(ex.Number, ex.Message)
            GetPropertyAsynchWithDelegate.ErrCode = ex.Number

        Catch exE As Exception
            GetPropertyAsynchWithDelegate.ErrDescription = exE.Message
            GetPropertyAsynchWithDelegate.ErrCode = 16
        End Try

    End Function
    ''' <summary>
    ''' Delegate shapes for the callback targets: one takes a single table, the other a whole
    ''' DataSet.
    ''' </summary>
    Public Delegate Sub InvokeProcedureTable(ByVal Par As DataTable)
    Public Delegate Sub InvokeProcedureDS(ByVal Par As DataSet)


    ''' <summary>
    ''' Runs on the asynchronous completion thread. AsyncState is read late-bound, and DataSet mode
    ''' is handed off completely to QueryCallBack_DataSet.
    ''' </summary>
    Private Sub QueryCallback(ByVal result As IAsyncResult)

        Dim CallBackResult As CallBackResult = result.AsyncState.CallBackResult
        If CallBackResult = mdlBCMainUI.CallBackResult.DataSet Then
            QueryCallBack_DataSet(result)
            Exit Sub
        End If


        Dim CallbackDelegate = result.AsyncState.CallbackDelegate
        Dim CallbackObject = result.AsyncState.CallbackObject
        Dim Ds As New DataTable
        Try

            Dim cmd As SqlCommand = result.AsyncState.cmd
            ' EndExecuteReader rethrows any server error from the query here, where the Catch
            ' blocks below handle it.
            Dim reader As SqlDataReader = cmd.EndExecuteReader(result)
            ' Load reads only the first result set, and any later result sets are not delivered in
            ' this mode.
            Ds.Load(reader)
            ' The connection is closed and detached right after the load, before any UI work. The
            ' Finally block closes it only if this line was never reached.
            cmd.Connection.Close()
            cmd.Connection = Nothing
            Try
                ' Every column is made writable and nullable so the receiver can edit or blank any
                ' column, whatever the source schema marked. Failures here are ignored.
                For Each mc As DataColumn In Ds.Columns
                    mc.ReadOnly = False
                    mc.AllowDBNull = True
                Next
            Catch ex As Exception
            End Try
            ' A UserControl target marshals the call through itself. Any other target is asked
            ' late-bound for its first child control, and any exception there, such as a missing
            ' Controls member or an empty collection, leaves mControl Nothing. In that case the
            ' delegate runs directly on the completion thread.
            If IsUserControl(CallbackObject) Then
                UpdateUIAsyncTable(CallbackDelegate, Ds, CallbackObject)
                Exit Sub
            End If
            Dim mControl As Object = Nothing
            Try
                mControl = CallbackObject.Controls(0)
            Catch exP As Exception

            End Try
            If mControl IsNot Nothing Then
                UpdateUIAsyncTable(CallbackDelegate, Ds, mControl)
            Else
                CallbackDelegate.Invoke(Ds)
            End If

        Catch Se As SqlException
            ' SQL errors are shown to the user as a message. Other exceptions are swallowed, so
            ' the callback is then never called.
            BCMainUI.MessageExclamation(Se.Message)
        Catch ex As Exception

        Finally
            Dim conCmd As SqlCommand = result.AsyncState.cmd
            If conCmd.Connection IsNot Nothing Then conCmd.Connection.Close()
        End Try


    End Sub
    ''' <summary>
    ''' Let UpdateUIAsyncTable and UpdateUIAsyncDS re-enter themselves on the control's thread.
    ''' </summary>
    Public Delegate Sub dUpdateThreadTable(ByVal Procedure As BCObjectUIO.callbackDelegate, ByVal Par As DataTable, ByVal AnyControl As Windows.Forms.Control)
    Public Delegate Sub dUpdateThreadDS(ByVal Procedure As BCObjectUIO.callbackDelegateDS, ByVal Par As DataSet, ByVal AnyControl As Windows.Forms.Control)

    ''' <summary>
    ''' Off the UI thread, this method re-invokes itself through AnyControl.Invoke. On that second
    ''' pass InvokeRequired is False, and Procedure runs on the UI thread. Invoke blocks the calling
    ''' thread until the handler returns.
    ''' </summary>
    Public Sub UpdateUIAsyncTable(ByVal Procedure As BCObjectUIO.callbackDelegate, ByVal Par As DataTable, ByVal AnyControl As Windows.Forms.Control)
        ' Sititution when date not show on Location list at Shipments
        ' Possible logout
        ' This will still not solve issue whne certain screen closed
        ' database servise Sub QueryCallback will still invoke-execute BO.NewsReplace. controll.Invoke - but control is closed and don't processing calls.
        If AnyControl.InvokeRequired Then
            Dim d As New dUpdateThreadTable(AddressOf UpdateUIAsyncTable)
            AnyControl.Invoke(d, New Object() {Procedure, Par, AnyControl})
        Else
            AnyControl.Invoke(Procedure, New Object() {Par})
        End If

    End Sub
    ''' <summary>
    ''' Works like UpdateUIAsyncTable, but passes the whole DataSet to a DataSet-typed delegate.
    ''' </summary>
    Public Sub UpdateUIAsyncDS(ByVal Procedure As BCObjectUIO.callbackDelegateDS, ByVal Par As DataSet, ByVal AnyControl As Windows.Forms.Control)
        ' Sititution when date not show on Location list at Shipments
        ' Possible logout
        ' This will still not solve issue whne certain screen closed
        ' database servise Sub QueryCallback will still invoke-execute BO.NewsReplace. controll.Invoke - but control is closed and don't processing calls.
        If AnyControl.InvokeRequired Then
            Dim d As New dUpdateThreadDS(AddressOf UpdateUIAsyncDS)
            AnyControl.Invoke(d, New Object() {Procedure, Par, AnyControl})
        Else
            AnyControl.Invoke(Procedure, New Object() {Par})
        End If

    End Sub

    Private Function IsUserControl(ByVal Obj As Object)
        Return TypeOf Obj Is System.Windows.Forms.UserControl
    End Function
    ''' <summary>
    ''' Mirrors QueryCallback but collects every result set. DataTable.Load advances the reader to
    ''' the next result set and closes the reader after the last one, which ends the loop. Example:
    ''' a procedure with three SELECTs yields three tables. An empty first result still adds one
    ''' table.
    ''' </summary>
    Private Sub QueryCallBack_DataSet(ByVal result As IAsyncResult)
        Dim CallbackDelegate = result.AsyncState.CallbackDelegate
        Dim CallbackObject = result.AsyncState.CallbackObject
        Dim Ds As New DataSet
        Try

            Dim cmd As SqlCommand = result.AsyncState.cmd
            Dim CallBackResult As CallBackResult = result.AsyncState.CallBackResult
            Dim reader As SqlDataReader = cmd.EndExecuteReader(result)
            Dim tbl As New DataTable()
            tbl.Load(reader)
            Ds.Tables.Add(tbl)
            While Not reader.IsClosed
                tbl = New DataTable()
                tbl.Load(reader)
                Ds.Tables.Add(tbl)
            End While
            cmd.Connection.Close()
            cmd.Connection = Nothing
            Try
                ' All tables get the same writable, nullable columns as the single-table path, and
                ' errors here are ignored.
                For Each mT As DataTable In Ds.Tables

                    For Each mc As DataColumn In mT.Columns
                        mc.ReadOnly = False
                        mc.AllowDBNull = True
                    Next
                Next
            Catch ex As Exception
            End Try
            If IsUserControl(CallbackObject) Then
                UpdateUIAsyncDS(CallbackDelegate, Ds, CallbackObject)
                Exit Sub
            End If

            Dim mControl As Object = Nothing
            Try
                mControl = CallbackObject.Controls(0)
            Catch exP As Exception

            End Try
            If mControl IsNot Nothing Then
                UpdateUIAsyncDS(CallbackDelegate, Ds, mControl)
            Else
                CallbackDelegate.Invoke(Ds)
            End If


        Catch Se As SqlException
            BCMainUI.MessageExclamation(Se.Message)
        Catch ex As Exception

        Finally
            Dim conCmd As SqlCommand = result.AsyncState.cmd
            If conCmd.Connection IsNot Nothing Then conCmd.Connection.Close()
        End Try


    End Sub
#End Region
#Region "***** General Functions *****"
    ''' <summary>
    ''' Looks up localized text for a server error number with BC_GetError on connection 0 and
    ''' inside its current transaction. The first row's ErrDescriptionLT is returned, or the
    ''' original message when the lookup yields no row or fails.
    ''' </summary>
    Public Function GetErrorLT(mErrCode As Long, mErrDescription As String) As String

        Dim SQLCommand As New SqlCommand()
        Dim SQLDataAdapter As New SqlDataAdapter
        Dim mDs As New DataSet

        With SQLCommand
            ' The message is made safe for a T-SQL literal. Double quotes become single quotes,
            ' every single quote is then doubled, and CRLFs are dropped. Example: say "hi" becomes
            ' say ''hi''.
            .CommandText = String.Format("exec dbo.[BC_GetError] {0},'{1}'", mErrCode, mErrDescription.Replace("""", "'").Replace("'", "''").Replace(vbCrLf, ""))
            .CommandType = CommandType.Text
            .Connection = BCMainUI.GetConnection(True, 0)
            .Transaction = BCMainUI.GetTransaction(0)
            .CommandTimeout = 9000 ' Improve timeout functionality on server side

        End With
        SQLDataAdapter.SelectCommand = SQLCommand
        Try

            ' Lookup errors are ignored, including a result with no table, which throws on
            ' Tables(0). All of them fall through to the original message.
            SQLDataAdapter.Fill(mDs)
            If mDs.Tables(0).Rows.Count > 0 Then
                GetErrorLT = mDs.Tables(0).Rows(0).Item("ErrDescriptionLT").ToString
                Exit Function
            End If
        Catch Se As SqlException

        Catch Se As Exception

        End Try
        BCMainUI.CloseConnection(0)
        SQLCommand.Connection = Nothing
        GetErrorLT = mErrDescription
    End Function

    '-------------------------------------------------------------
    ' Checks the ability to recover connection to server
    '-------------------------------------------------------------
    Friend Function CheckMainConnection(ByVal con As SqlConnection, Optional ByVal connectionNumber As Int32 = 0) As DalriVan.BOResult
        CheckMainConnection = New DalriVan.BOResult
        Try
            If con Is Nothing Then
                ' No log-in (or a refused one): GetConnection gives no connection.
                CheckMainConnection.ErrDescription = My.Resources.con_Info_SqlDisconected
                CheckMainConnection.ErrCode = 16
            ElseIf con.State <> ConnectionState.Open Then
                If Not BCMainUI.GetTransaction(0) Is Nothing Then
                    CheckMainConnection.ErrDescription = My.Resources.con_Info_SqlDisconected
                    CheckMainConnection.ErrCode = 16
                    BCMainUI.RollbackTransaction(0)
                    Exit Function
                Else
                    ' A connection that is still connecting is left alone. Any other non-open
                    ' state is opened here.
                    If con.State <> ConnectionState.Connecting Then con.Open()
                End If
            End If
        Catch Se As SqlException
            ' The error joins the disconnected text and the server's message on separate lines,
            ' with code 16.
            CheckMainConnection.ErrDescription = String.Format("{0}{1}{2}", My.Resources.con_Info_SqlDisconected, vbCrLf, Se.Message)
            CheckMainConnection.ErrCode = 16
        End Try
    End Function

    '-------------------------------------------------------------
    ' Execute stored procedure with return value
    '-------------------------------------------------------------
    Friend Function Execute(ByVal CommanText As String,
                            Optional ByVal checkPrimaryDB As Boolean = True) As DalriVan.BOResult
        ' Runs a text command with no result set on connection 0, in its current transaction.
        ' checkPrimaryDB is passed through to GetConnection. No connection check happens here, so
        ' a closed connection makes ExecuteNonQuery throw, which is reported as code 16.
        Execute = New DalriVan.BOResult

        Dim SQLCommand As New SqlCommand()

        With SQLCommand
            .CommandText = CommanText
            .CommandType = CommandType.Text
            .Connection = BCMainUI.GetConnection(checkPrimaryDB, 0)
            .Transaction = BCMainUI.GetTransaction(0)
            .CommandTimeout = 9000 ' Improve timeout functionality on server side

        End With

        Try
            SQLCommand.ExecuteNonQuery()

        Catch Se As SqlException
            ' SQL errors are returned untranslated, unlike GetDSE, which routes them through
            ' GetErrorLT.
            Execute.ErrDescription = Se.Message
            Execute.ErrCode = Se.Number
        Catch Se As Exception
            Execute.ErrDescription = Se.Message
            Execute.ErrCode = 16
        End Try


        ' Only the command is detached, and the connection is left in the state it was in.
        SQLCommand.Connection = Nothing


    End Function

    ''' <summary>
    ''' Stamps audit columns and rowguids on the table's pending rows, then builds commands with
    ''' LCommandBuilder and applies the changes through a DataAdapter. The stamping happens before
    ''' the connection check, so the rows stay stamped even when the save is aborted.
    ''' </summary>
    Public Function SaveTable(ByVal DS As DataSet,
                              ByVal TableName As String,
                              Optional ByVal SQLtransaction As SqlTransaction = Nothing) As DalriVan.BOResult

        Dim SQLDataAdapter As New SqlDataAdapter()

        SaveUserInfoToTable(DS.Tables(TableName))

        prepareRowguid(DS.Tables(TableName))

        Dim SQLCommandBuilder As New BCSystem2007.CommandBuilder.LCommandBuilder(BCMainUI.GetConnection(True, 0), SQLtransaction, TableName)

        SQLCommandBuilder.ModifiedTable = DS.Tables(TableName)

        SaveTable = New DalriVan.BOResult

        With SQLDataAdapter
            .SelectCommand = SQLCommandBuilder.SelectCommand()
            .InsertCommand = SQLCommandBuilder.InsertCommand
            .UpdateCommand = SQLCommandBuilder.UpdateCommand
            .DeleteCommand = SQLCommandBuilder.DeleteCommand
        End With

        ' The save stops with GetMainConnection's error before any command runs.
        Dim mResult = BCMainUI.GetMainConnection(0)
        If mResult.ErrCode <> 0 Then
            SaveTable.ErrCode = mResult.ErrCode
            SaveTable.ErrDescription = mResult.ErrDescription
            Exit Function
        End If

        SQLDataAdapter.SelectCommand.Connection = mResult.SqlConnection
        SQLDataAdapter.SelectCommand.Connection = BCMainUI.GetConnection(True, 0)
        SQLDataAdapter.SelectCommand.Transaction = SQLtransaction

        SQLDataAdapter.InsertCommand.Connection = BCMainUI.GetConnection(True, 0)
        SQLDataAdapter.InsertCommand.Transaction = SQLtransaction


        ' The builder may return no UpdateCommand, so it is guarded each time. The insert and
        ' delete commands are used without a guard.
        If Not SQLDataAdapter.UpdateCommand Is Nothing Then
            SQLDataAdapter.UpdateCommand.Connection = BCMainUI.GetConnection(True, 0)
            SQLDataAdapter.UpdateCommand.Transaction = SQLtransaction

        End If
        SQLDataAdapter.DeleteCommand.Connection = BCMainUI.GetConnection(True, 0)
        SQLDataAdapter.DeleteCommand.Transaction = SQLtransaction

        Try
            ' Update applies the added, modified and deleted rows of TableName through the
            ' matching commands. The first failing row stops it and surfaces as an error here.
            SQLDataAdapter.Update(DS, TableName)
        Catch Se As SqlException
            With SaveTable
                .ErrCode = Se.Number
                .ErrDescription = Se.Message
            End With
        Catch Se As Exception

            With SaveTable
                .ErrCode = 16
                .ErrDescription = Se.Message
            End With
        End Try

        ' Connections and the transaction are detached from every command once the save ends,
        ' whether it succeeded or failed.
        With SQLDataAdapter
            .SelectCommand.Connection = Nothing
            .SelectCommand.Transaction = Nothing
            .InsertCommand.Connection = Nothing
            .InsertCommand.Transaction = Nothing
            If Not SQLDataAdapter.UpdateCommand Is Nothing Then
                .UpdateCommand.Connection = Nothing
                .UpdateCommand.Transaction = Nothing
            End If

            .DeleteCommand.Connection = Nothing
            .DeleteCommand.Transaction = Nothing
        End With


    End Function
    ''' <summary>
    ''' Every Added row gets a new Guid in rowguid, replacing any value it already had. Tables
    ''' without that column are skipped.
    ''' </summary>
    Private Sub prepareRowguid(ByRef Table As DataTable)
        If Not Table.Columns.Contains("rowguid") Then Exit Sub
        For Each mRow As DataRow In Table.Select("", "", DataViewRowState.Added)
            mRow("rowguid") = Guid.NewGuid
        Next


    End Sub
    ''' <summary>
    ''' Fills whichever audit columns the table has, from the current user's settings and the local
    ''' clock. Added rows receive both the creator and the updater fields, while modified rows
    ''' receive only the updater fields. Unchanged and deleted rows are not touched.
    ''' </summary>
    Public Sub SaveUserInfoToTable(ByRef Table As DataTable)
        Dim ArrAdded As DataRow()
        Dim ArrModified As DataRow()
        Dim Columns As DataColumnCollection

        ArrAdded = Table.Select(String.Empty, String.Empty, DataViewRowState.Added)
        ' ModifiedCurrent returns the current version of each edited row, so these assignments
        ' land on the values that will be saved.
        ArrModified = Table.Select(String.Empty, String.Empty, DataViewRowState.ModifiedCurrent)
        If ArrAdded.Length = 0 AndAlso ArrModified.Length = 0 Then
            Exit Sub
        End If
        Columns = Table.Columns
        ' Any exception ends all stamping silently, leaving the remaining rows unstamped. Each
        ' DateTime.Now call is separate, so CreationDate and UpdateDate on one row can differ
        ' slightly.
        Try
            For Each mRow As DataRow In ArrAdded
                If Columns.Contains("CreatedByUser") Then
                    mRow("CreatedByUser") = BCMainUI.BCSettings.UserSettings.FullName
                End If
                If Columns.Contains("CreatedByUserOIDR") Then
                    mRow("CreatedByUserOIDR") = BCMainUI.BCSettings.UserSettings.Row("OIDR")
                End If

                If Columns.Contains("CreationDate") Then
                    mRow("CreationDate") = DateTime.Now()
                End If
                If Columns.Contains("CreateDate") Then
                    mRow("CreateDate") = DateTime.Now()
                End If

                If Columns.Contains("UpdatedByUserOIDR") Then
                    mRow("UpdatedByUserOIDR") = BCMainUI.BCSettings.UserSettings.Row("OIDR")
                End If

                If Columns.Contains("UpdatedByUser") Then
                    mRow("UpdatedByUser") = BCMainUI.BCSettings.UserSettings.FullName
                End If
                If Columns.Contains("UpdateDate") Then
                    mRow("UpdateDate") = DateTime.Now()
                End If


            Next

            For Each mRow As DataRow In ArrModified
                If Columns.Contains("UpdatedByUserOIDR") Then
                    mRow("UpdatedByUserOIDR") = BCMainUI.BCSettings.UserSettings.Row("OIDR")
                End If

                If Columns.Contains("UpdatedByUser") Then
                    mRow("UpdatedByUser") = BCMainUI.BCSettings.UserSettings.FullName
                End If
                If Columns.Contains("UpdateDate") Then
                    mRow("UpdateDate") = DateTime.Now()
                End If

            Next

        Catch ex As Exception

        End Try
    End Sub
#End Region
End Module
