' Base class for business objects stored in SQL Server: it loads an object's header, reads its
' record and any dependent tables into one DataSet, saves and deletes them, runs further stored
' procedures, and builds tags for printable documents. Setting OID or OIDR calls GetHeader, which
' fills OName and TableName. Read then fills mvarDS and caches the select commands, and Save
' writes mvarDS back through SaveTable inside a transaction, either its own or the caller's. Most
' database calls go through procedures named "D" + the 8-character OID + "_" + an action, run by
' mdlBCMainUI. Bank-account rows and the last built tag set are Shared, so every instance sees the
' same copies.
Imports System.Collections.ObjectModel
Imports System.Data.SqlClient
Imports BCSystem2007.CommandBuilder
Imports DalriVan
Public MustInherit Class BCObjectUIO
    Implements IBCObjectUIO, IBCObjectEvents

#Region "Declarations"

    ''' <summary>
    ''' Column of the DO_GetHeader row that gives the display name; GetHeader uses it unless the
    ''' result also has a caption column for the current culture.
    ''' </summary>
    Private Const conFieldOName As String = "OName"
    ''' <summary>
    ''' Name pattern for the list procedure: with OID "O1234567" it becomes
    ''' "DO1234567_GetBCObjectList". GetBCObjectList and FindObject both use it.
    ''' </summary>
    Private Const conGetObjectList As String = "D{0}_GetBCObjectList"

    Private mvarDScema As SortedList
    ''' <summary>
    ''' Select command returned by the last Read. SaveTable gives it to the data adapter as the main
    ''' table's SelectCommand, and GetTableSchema() uses it when no command is passed.
    ''' </summary>
    Private mvarSelectCmd As SqlCommand
    ''' <summary>
    ''' Insert command for the main table. It is passed ByRef to SaveTable, which builds it on the
    ''' first save and keeps it here so later saves reuse it.
    ''' </summary>
    Private mvarInsertCmd As SqlCommand
    Private mvarUpdateCmd As SqlCommand
    Private mvarDeleteCmd As SqlCommand
    ''' <summary>
    ''' Select commands of the dependent tables, keyed by table name. Read(BCDependedSources) and
    ''' RefreshTable fill it, and Save looks each table's command up by that name.
    ''' </summary>
    Private colSelectCommand As Microsoft.VisualBasic.Collection
    ''' <summary>
    ''' Insert commands of the dependent tables, keyed by table name. Each Read of dependent sources
    ''' sets it to Nothing, so the next Save builds the commands again and stores them.
    ''' </summary>
    Private colInsertCommand As Microsoft.VisualBasic.Collection
    ''' <summary>
    ''' Either a Collection(Of BCSource) or a Microsoft.VisualBasic.Collection of BCSource;
    ''' RefreshTable handles both and Save uses it late-bound. Nothing means Save writes only the
    ''' main table and RefreshTable returns Nothing.
    ''' </summary>
    Private _BCDependedSources As Object
    Private mvarTableName As String = ""
    Private mvarOType As String = ""
    ''' <summary>
    ''' 8-character type prefix of the object. SaveTable builds OIDR as this prefix followed by the
    ''' record ID, and the procedure names built here embed it.
    ''' </summary>
    Private _OID As String = ""
    ''' <summary>
    ''' Full record identifier: the OID prefix followed by the record ID, for example "O123456715"
    ''' for ID 15 of type "O1234567".
    ''' </summary>
    Private _OIDR As String = ""
    ''' <summary>
    ''' When True, the OID and OIDR setters store their value without calling GetHeader.
    ''' </summary>
    Private mvarWithoutTable As Boolean = False
    Private mvarPreview As String = ""
    Private mvarOName As String = ""
    Private mvarDS As System.Data.DataSet
    ''' <summary>
    ''' Set to True by GetBCObject before it calls GetBCObjectUIOWithErrors. The base
    ''' GetBCObjectUIOWithErrors sets it back to False, so a True value afterwards means an override
    ''' supplied the object.
    ''' </summary>
    Private IsRelizedGetBCObjectUIOWithErrors As Boolean
    ''' <summary>
    ''' Starts as a success (ErrCode 0). The OID and OIDR setters replace it with the header
    ''' lookup's result, and each Read replaces it with the read result.
    ''' </summary>
    Private _BCObjectErrorResult As DalriVan.BOResult = New DalriVan.BOResult With {.ErrCode = 0}
    Private _Key As System.Guid

    ''' <summary>
    ''' Shared by all instances and rebuilt each time PrintableDocumentTags is read, so it holds the
    ''' set built most recently by any instance.
    ''' </summary>
    Private Shared _PrintableDocumentTags As documentTags
    ''' <summary>
    ''' Default bank row: the first row of _rowsAccount after sorting. getBankAccounts sets it once,
    ''' and CreatePlaneTags and TagConverter_DefaultBank read it.
    ''' </summary>
    Private Shared _rowDefaultBank As System.Data.DataRow
    ''' <summary>
    ''' Shared cache of the own firm's bank-account rows. Once loaded it is never reset by this
    ''' class, so every instance reuses the first successful load.
    ''' </summary>
    Private Shared _rowsAccount As System.Data.DataRow()

    ''' <summary>
    ''' Raised by QueryCallback_WitEvent when an asynchronous query from GetPropertyAsynch_WithEvent
    ''' finishes. It is raised from the asynchronous completion callback, so handlers may run off
    ''' the UI thread.
    ''' </summary>
    Public Event PropertyA_Completed(ByVal BOResultCommon As DalriVan.BOResultCommon)
    Public Event AfterSaveObject As IBCObjectEvents.AfterSaveObjectEventHandler Implements IBCObjectEvents.AfterSaveObject
    Public Event BeforeSaveObject As IBCObjectEvents.BeforeSaveObjectEventHandler Implements IBCObjectEvents.BeforeSaveObject

    ''' <summary>
    ''' One entry per result column in the SortedList built by GetTableSchema, taken from the
    ''' reader's schema table.
    ''' </summary>
    Public Structure ColumnDetail
        Public ColumnName As String
        Public ColumnSize As Integer
        Public NumericPrecision As Integer
        Public NumericScale As Integer
        Public DBType As String
        Public AllowDBNull As Boolean
    End Structure

    Public Structure TradeDocumentPrintableItem
        Public OID As String
        Public Type As String
        Public Text As String
        Public Params As String
    End Structure

    Public Delegate Sub callbackDelegate(ByVal tbl As System.Data.DataTable)
    Public Delegate Sub callbackDelegateDS(ByVal ds As System.Data.DataSet)

    ''' <summary>
    ''' Tells Save(BCObjectUIO, ObjectOrder) whether the other object is saved before (0) or after
    ''' (1) this one inside the shared transaction.
    ''' </summary>
    Public Enum enumObjectOrder As Integer
        SaveAsFirstObject = 0
        SeveAsLastObject = 1
    End Enum

    Public Delegate Function tagGenerator() As documentTags
    Public Delegate Function tagValueConverter(ByVal FieldName As String, ByVal Params As Object, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As Object

#End Region

#Region "Properties"

    Public Property TableName() As String
        Get
            Return mvarTableName
        End Get
        Set(ByVal value As String)
            mvarTableName = value
        End Set
    End Property

    Public Property OType() As String
        Get
            Return mvarOType
        End Get
        Set(ByVal value As String)
            mvarOType = value
        End Set
    End Property

    ''' <summary>
    ''' A new value triggers GetHeader only when it differs from the current one and WithoutTable is
    ''' False. GetHeader also writes _OID, and the last line stores the value either way.
    ''' </summary>
    Public Property OID() As String
        Get
            Return _OID
        End Get
        Set(ByVal value As String)
            If _OID <> value And Not mvarWithoutTable Then
                BCObjectErrorResult = GetHeader(value)
            End If
            _OID = value
        End Set
    End Property

    ''' <summary>
    ''' Only the first 8 characters matter for the header. Example: with _OID empty and value
    ''' "O123456742", GetHeader("O1234567") runs and _OID becomes "O1234567". With _OID already
    ''' "O1111111", that OID is restored after the lookup even though the header came from
    ''' "O1234567".
    ''' </summary>
    Public Property OIDR() As String Implements IBCObjectUIO.OIDR
        Get
            Return _OIDR
        End Get
        Set(ByVal Value As String)
            _OIDR = Value
            ' A value shorter than 8 characters is only stored; it causes no header lookup.
            If _OIDR.Length >= 8 Then
                ' The header is also reloaded when no table name is known yet, even if the prefix
                ' already matches _OID.
                If _OID <> _OIDR.Substring(0, 8) OrElse mvarTableName.Length = 0 Then
                    If Not mvarWithoutTable Then
                        ' GetHeader overwrites _OID, so the old value is kept here and written
                        ' back right after the call.
                        Dim strOID As String = _OID
                        BCObjectErrorResult = GetHeader(_OIDR.Substring(0, 8))
                        _OID = strOID
                        If _OID.Length = 0 Then
                            _OID = _OIDR.Substring(0, 8)
                        End If
                    End If
                End If
            End If
        End Set
    End Property

    Public ReadOnly Property BCSettings() As DalriVan.IBCSettings Implements IBCObjectUIO.BCSettings
        Get
            Return BCSystem.BCSettings
        End Get
    End Property

    Public ReadOnly Property Table() As System.Data.DataTable Implements IBCObjectUIO.Table
        Get
            ' Returns Nothing before the first Read or when the read returned no tables.
            If mvarDS IsNot Nothing AndAlso mvarDS.Tables.Count > 0 Then
                Return mvarDS.Tables(0)
            End If
            Return Nothing
        End Get
    End Property

    Public Property WithoutTable() As Boolean
        Get
            Return mvarWithoutTable
        End Get
        Set(ByVal value As Boolean)
            mvarWithoutTable = value
        End Set
    End Property

    ''' <summary>
    ''' BCObject preview (name)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Preview() As String Implements IBCObjectUIO.Preview
        Get
            Return mvarPreview
        End Get
        Set(ByVal value As String)
            mvarPreview = value
        End Set
    End Property

    ''' <summary>
    ''' BCObject name (description)
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property OName() As String Implements IBCObjectUIO.OName
        Get
            Return mvarOName
        End Get
        Set(ByVal value As String)
            mvarOName = value
        End Set
    End Property


    ''' <summary>
    ''' BCObject Data
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Ds() As System.Data.DataSet Implements IBCObjectUIO.Ds
        Get
            Return mvarDS
        End Get
        Set(ByVal value As System.Data.DataSet)
            mvarDS = value
        End Set
    End Property


    ''' <summary>
    ''' Get BCObject Row
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Fields() As System.Data.DataRow Implements IBCObjectUIO.Fields
        Get
            Return Row
        End Get
    End Property

    ''' <summary>
    ''' Get BCObject Row
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Row() As System.Data.DataRow Implements IBCObjectUIO.Row
        Get
            ' First row of the first table, or Nothing when nothing has been read or the main
            ' table is empty; Fields returns the same row.
            If Not mvarDS Is Nothing AndAlso 0 < mvarDS.Tables.Count AndAlso mvarDS.Tables(0).Rows.Count > 0 Then
                Return mvarDS.Tables(0).Rows(0)
            End If
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Info from mdlBCMainUI
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property BCMainUI() As BCSystem2007.BCMainUI
        Get
            Return mdlBCMainUI.mvarMainUI
        End Get
    End Property

    ''' <summary>
    ''' Info from mdlBCMainUI
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property BCSecurity() As BCSystem2007.BCSecurity
        Get
            Return mdlBCMainUI.mvarBCSecurity
        End Get
    End Property

    ''' <summary>
    ''' Application caption
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property BCCaption() As String Implements IBCObjectUIO.BCCaption
        Get
            Return "SyroLix"
        End Get
    End Property

    Public Property BCObjectErrorResult() As DalriVan.BOResult Implements IBCObjectUIO.BCObjectErrorResult
        Get
            Return _BCObjectErrorResult
        End Get
        Set(ByVal value As DalriVan.BOResult)
            _BCObjectErrorResult = value
        End Set
    End Property

    Public Property EventGUID() As System.Guid Implements IBCObjectEvents.EventGUID
        Get
            Return _Key
        End Get
        Set(ByVal value As System.Guid)
            _Key = value
        End Set
    End Property

    ''' <summary>
    ''' Builds a fresh tag set on every read. Plain tags come first; building them also loads the
    ''' shared bank rows and sets the default bank row. Table tags are added afterwards straight
    ''' into the shared field, so that field must already hold the new set. With IsOnlyDescription
    ''' the bank table tag carries no rows.
    ''' </summary>
    Public Overridable ReadOnly Property PrintableDocumentTags(Optional ByVal IsOnlyDescription As Boolean = False) As documentTags
        Get
            _PrintableDocumentTags = New documentTags
            _PrintableDocumentTags.plainTags = New Collection(Of documentPlainTags)
            CreatePlaneTags(_PrintableDocumentTags)
            _PrintableDocumentTags.tablesTags = New Collection(Of documentTableTags)
            _PrintableDocumentTags.AdditionalContextMenu = New Collection(Of DocumentContextMenu)
            addTableTags(IsOnlyDescription)
            Return _PrintableDocumentTags
        End Get
    End Property

#End Region

#Region "Public Methods"

    Public Overridable Function Validate() As DalriVan.BOResultCommon Implements IBCObjectUIO.Validate
        ' Default validation always succeeds; subclasses override it to add checks.
        Return New DalriVan.BOResultCommon With {.ErrCode = 0, .ErrDescription = String.Empty}
    End Function

    Public Overridable Function Properties(ByVal PropertyName As String, ByVal Params As String) As DalriVan.BOResult
        ' A name matching "DO???????_*" ("DO", seven characters, an underscore) is already a full
        ' procedure name and is used as is. Any other name is prefixed: "GetLines" with OID
        ' "O1234567" becomes "DO1234567_GetLines".
        Dim strName As String
        If PropertyName Like "DO???????_*" Then
            strName = PropertyName
        Else
            strName = String.Format("D{0}_{1}", _OID, PropertyName)
        End If
        Return mdlBCMainUI.GetDS(strName, Params, False, Nothing, "", True, 0)
    End Function

    Public Overridable Function Properties(ByVal PropertyName As String, ByVal Params As String, ByVal TableName As String) As DalriVan.BOResult
        Return mdlBCMainUI.GetDS(String.Format("D{0}_{1}", _OID, PropertyName), Params, False, Nothing, TableName, True, 0)
    End Function

    Public Overridable Function Properties(ByVal PropertyName As String, ByVal Params As String, ByVal boolWithTransaction As Boolean) As DalriVan.BOResult
        Return mdlBCMainUI.GetDS(String.Format("D{0}_{1}", _OID, PropertyName), Params, False, Nothing, "", boolWithTransaction, 0)
    End Function

    Public Overridable Function Properties(ByVal PropertyName As String) As DalriVan.BOResult
        ' Passes the literal parameter string "NONE" to GetDS, with a transaction.
        Return mdlBCMainUI.GetDS(String.Format("D{0}_{1}", _OID, PropertyName), "NONE", False, Nothing, "", True, 0)
    End Function

    Public Overridable Function Properties(ByVal PropertyName As String, ByVal ParamArray par() As Object) As DalriVan.BOResultCommon
        Dim result As DalriVan.BOResultCommon
        Return result
    End Function

    Public Overridable Function PropertiesA(ByVal PropertyName As String, ByVal Params As String, ByVal callbackObject As Object, ByVal callbackDelegate As callbackDelegate) As DalriVan.BOResultCommon
        ' Params equal to "NATIVE" in any letter case makes PropertyName the full procedure name,
        ' with no OID prefix. The result comes back through the callback delegate as a DataTable.
        Dim strName As String = String.Format("D{0}_{1}", _OID, PropertyName)
        If Params.ToUpper() = "NATIVE" Then
            strName = PropertyName
        End If
        Return mdlBCMainUI.GetPropertyAsynchWithDelegate(strName, Params, callbackObject, callbackDelegate, mdlBCMainUI.CallBackResult.Table)
    End Function

    Public Overridable Function PropertiesA(ByVal PropertyName As String, ByVal Params As String, ByVal callbackObject As Object, ByVal callbackDelegate As callbackDelegateDS) As DalriVan.BOResultCommon
        ' Same as the overload above, but the callback receives the whole DataSet.
        Dim strName As String = String.Format("D{0}_{1}", _OID, PropertyName)
        If Params.ToUpper() = "NATIVE" Then
            strName = PropertyName
        End If
        Return mdlBCMainUI.GetPropertyAsynchWithDelegate(strName, Params, callbackObject, callbackDelegate, mdlBCMainUI.CallBackResult.DataSet)
    End Function

    Public Overridable Function PropertiesA(ByVal OID As String, ByVal PropertyName As String, ByVal Params As String, ByVal callbackObject As Object, ByVal callbackDelegate As callbackDelegate) As DalriVan.BOResultCommon
        ' An OID that is Nothing or shorter than 8 characters falls back to this object's own OID,
        ' so the call targets another type's procedure only when a full prefix is given.
        If OID Is Nothing OrElse OID.Length < 8 Then
            OID = _OID
        End If
        Dim strName As String = String.Format("D{0}_{1}", OID, PropertyName)
        If Params.ToUpper() = "NATIVE" Then
            strName = PropertyName
        End If
        Return mdlBCMainUI.GetPropertyAsynchWithDelegate(strName, Params, callbackObject, callbackDelegate, mdlBCMainUI.CallBackResult.Table)
    End Function

    Public Overridable Function PropertiesA_WithEvent(ByVal PropertyName As String, ByVal Params As String) As DalriVan.BOResultCommon
        ' Names beginning with "DO" or containing "exec dbo." are taken as complete procedure
        ' names or statements and passed through without the OID prefix.
        If PropertyName.StartsWith("DO") OrElse PropertyName.Contains("exec dbo.") Then
            Return GetPropertyAsynch_WithEvent(PropertyName, Params)
        End If
        Return GetPropertyAsynch_WithEvent(String.Format("D{0}_{1}", _OID, PropertyName), Params)
    End Function

    ''' <summary>
    ''' Starts the query and returns at once; the result's BCProperty holds the running SqlCommand.
    ''' The rows arrive later through PropertyA_Completed. The main connection is checked first, but
    ''' the command runs on the connection from GetConnectionA, which the callback closes.
    ''' CommandTimeout is in seconds.
    ''' </summary>
    Friend Function GetPropertyAsynch_WithEvent(ByVal Name As String, ByVal Params As String) As DalriVan.BOResultCommon
        Dim result As DalriVan.BOResultCommon
        Dim cmd As New SqlCommand

        With mdlBCMainUI.CheckMainConnection(BCSystem2007.BCMainUI.GetConnection(True, 0), 0)
            If .ErrCode <> 0 Then
                result.ErrCode = .ErrCode
                result.ErrDescription = .ErrDescription
                Return result
            End If
        End With

        Try
            With cmd
                .CommandText = mdlBCMainUI.CreateCommantdText(Name, Params)
                .CommandType = CommandType.Text
                .Connection = mdlBCMainUI.mvarMainUI.GetConnectionA()
                .CommandTimeout = 9000
            End With
            ' The state object carries the command so that the callback, which reads AsyncState
            ' late-bound, can finish the read and close the connection.
            Dim state As New mdlBCMainUI.BCAsyncState
            state.cmd = cmd
            cmd.BeginExecuteReader(New AsyncCallback(AddressOf QueryCallback_WitEvent), state)
            result.BCProperty = cmd
        Catch ex As Exception
            ' A failure while starting the query returns ErrCode 16 and closes the connection
            ' here, because no callback will run.
            result.ErrCode = 16
            result.ErrDescription = ex.Message
            If cmd.Connection IsNot Nothing Then
                cmd.Connection.Close()
                cmd.Connection = Nothing
            End If
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Loads every result set the command returned. DataTable.Load moves the reader on to the next
    ''' result set and closes it after the last one, so an open reader after the first load means
    ''' there are more. Example: a procedure with three SELECTs gives BCProperty a DataSet of three
    ''' tables; a single SELECT gives a plain DataTable. Columns are made writable because Load can
    ''' mark some columns read-only.
    ''' </summary>
    Private Sub QueryCallback_WitEvent(ByVal result As IAsyncResult)
        Dim res As DalriVan.BOResultCommon
        Dim cmd As SqlCommand = result.AsyncState.cmd
        res.ErrCode = 0
        res.ErrDescription = String.Empty
        Dim callBack As mdlBCMainUI.CallBackResult
        Dim dsResult As DataSet
        Dim tbl As DataTable
        Dim reader As SqlDataReader

        Try
            callBack = CType(result.AsyncState.CallBackResult, mdlBCMainUI.CallBackResult)
            reader = cmd.EndExecuteReader(result)
            tbl = New DataTable
            tbl.Load(reader)
            For Each col As DataColumn In tbl.Columns
                col.ReadOnly = False
            Next
            res.BCProperty = tbl
            If Not reader.IsClosed Then
                dsResult = New DataSet
                dsResult.Tables.Add(tbl)
                While Not reader.IsClosed
                    tbl = New DataTable
                    tbl.Load(reader)
                    For Each col As DataColumn In tbl.Columns
                        col.ReadOnly = False
                    Next
                    dsResult.Tables.Add(tbl)
                End While
                res.BCProperty = dsResult
            End If
        Catch ex As SqlException
            res.ErrCode = 16
            res.ErrDescription = ex.Message
        Catch ex As Exception
            res.ErrCode = 16
            res.ErrDescription = ex.Message
        End Try

        ' The connection is closed and the event raised in every case. On failure the event
        ' carries ErrCode 16 and the exception message.
        cmd.Connection.Close()
        cmd.Connection = Nothing
        RaiseEvent PropertyA_Completed(res)
    End Sub

    ''' <summary>
    ''' Hook for subclasses to add items to a tree node's context menu; the base returns the menu
    ''' unchanged.
    ''' </summary>
    Public Overridable Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As ToolStripItemCollection) As ToolStripItemCollection
        Return mnuMain
    End Function

    Public Overridable Sub ShortcutKeyUp(ByVal BCTreeView As Object, ByVal e As KeyEventArgs)
    End Sub

    ''' <summary>
    ''' Runs DO_GetHeader for the OID on the main connection. From the first row it takes OName,
    ''' preferring a "Caption_" + culture-name column (for example "Caption_en-US") when one exists,
    ''' and TableName from "TName". A failure gives ErrCode 16 and the connection is closed
    ''' afterwards. The header row also comes back in result.Ds.
    ''' </summary>
    Public Function GetHeader(ByVal OID As String) As DalriVan.BOResult
        Dim da As SqlDataAdapter
        Dim result As New DalriVan.BOResult
        ' _OID is overwritten before anything else, which is why the OIDR setter saves and
        ' restores it.
        _OID = OID
        If _OID.Length < 0 Then
            Return result
        End If

        Dim cmd As New SqlCommand
        da = New SqlDataAdapter
        cmd.CommandText = "exec dbo.[DO_GetHeader] @OID"
        cmd.Parameters.AddWithValue("@OID", _OID)
        cmd.CommandType = CommandType.Text

        Dim tbl As DataTable
        Dim strCaption As String
        Dim drHeader As DataRow

        Dim conResult As sqlConnectionResult = BCSystem2007.BCMainUI.GetMainConnection(0)
        If conResult.ErrCode <> 0 Then
            result.ErrCode = conResult.ErrCode
            result.ErrDescription = conResult.ErrDescription
            Return result
        End If
        cmd.Connection = conResult.SqlConnection
        ' A command on a connection with a pending local transaction must carry that transaction,
        ' so whatever GetTransaction(0) returns is attached here.
        cmd.Transaction = BCSystem2007.BCMainUI.GetTransaction(0)
        da.SelectCommand = cmd
        result.Ds = New DataSet

        Try
            da.Fill(result.Ds)
            tbl = result.Ds.Tables(0)
            If tbl.Rows.Count > 0 Then
                drHeader = tbl.Rows(0)
                mvarOName = drHeader(conFieldOName).ToString
                strCaption = String.Format("Caption_{0}", BCSystem.BCSettings.ApplicationSettings.CultureName)
                If tbl.Columns.Contains(strCaption) Then
                    mvarOName = drHeader(strCaption).ToString
                End If
                mvarTableName = drHeader("TName").ToString
                If mvarTableName.Length = 0 Then
                    ' An empty TName, or no header row at all, leaves the name of the filled
                    ' DataTable as the table name.
                    mvarTableName = tbl.TableName
                End If
            Else
                mvarTableName = tbl.TableName
            End If
        Catch ex As Exception
            result.ErrCode = 16
            result.ErrDescription = ex.Message
        End Try

        BCSystem2007.BCMainUI.CloseConnection(0)
        cmd.Connection = Nothing
        Return result
    End Function

    ''' <summary>
    ''' If an override of GetBCObjectUIOWithErrors keeps the flag True, the object it built is
    ''' returned. Otherwise the three-argument overload is called with an empty OType and dependent
    ''' sources included.
    ''' </summary>
    Public Overridable Function GetBCObject(ByVal OIDR As String) As BCObjectUIO
        IsRelizedGetBCObjectUIOWithErrors = True
        Dim result As DalriVan.BCObjectUIOResult = GetBCObjectUIOWithErrors(OIDR, String.Empty, False)
        If IsRelizedGetBCObjectUIOWithErrors Then
            Return CType(result.BCObjectUIO, BCObjectUIO)
        End If
        Return GetBCObject(OIDR, String.Empty, False)
    End Function

    Public Overridable Function GetBCObject(ByVal OIDR As String, ByVal OType As String) As BCObjectUIO
        IsRelizedGetBCObjectUIOWithErrors = True
        Dim result As DalriVan.BCObjectUIOResult = GetBCObjectUIOWithErrors(OIDR, OType, False)
        If IsRelizedGetBCObjectUIOWithErrors Then
            Return CType(result.BCObjectUIO, BCObjectUIO)
        End If
        Return GetBCObject(OIDR, OType, False)
    End Function

    Public Overridable Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCObjectUIO
        IsRelizedGetBCObjectUIOWithErrors = True
        Dim result As DalriVan.BCObjectUIOResult = GetBCObjectUIOWithErrors(OIDR, OType, boolWithoutDependedSources)
        If IsRelizedGetBCObjectUIOWithErrors Then
            Return CType(result.BCObjectUIO, BCObjectUIO)
        End If
        Return GetBCObject(OIDR, OType, boolWithoutDependedSources)
    End Function

    Public Overridable Function GetBCObject(ByVal OIDR As String, ByVal boolWithoutDependedSources As Boolean) As BCObjectUIO
        IsRelizedGetBCObjectUIOWithErrors = True
        Dim result As DalriVan.BCObjectUIOResult = GetBCObjectUIOWithErrors(OIDR, String.Empty, boolWithoutDependedSources)
        If IsRelizedGetBCObjectUIOWithErrors Then
            Return CType(result.BCObjectUIO, BCObjectUIO)
        End If
        Return GetBCObject(OIDR, String.Empty, boolWithoutDependedSources)
    End Function

    Public Overridable Function GetBCObjectUIOWithErrors(ByVal OIDR As String, ByVal boolWithoutDependedSources As Boolean) As DalriVan.BCObjectUIOResult Implements IBCObjectUIO.GetBCObjectUIOWithErrors
        Return GetBCObjectUIOWithErrors(OIDR, String.Empty, boolWithoutDependedSources)
    End Function

    ''' <summary>
    ''' The base builds no object: it returns an empty result and clears the flag, so GetBCObject
    ''' knows no override handled the request.
    ''' </summary>
    Public Overridable Function GetBCObjectUIOWithErrors(ByVal OIDR As String, ByVal OType As String, Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BCObjectUIOResult Implements IBCObjectUIO.GetBCObjectUIOWithErrors
        IsRelizedGetBCObjectUIOWithErrors = False
        Return New DalriVan.BCObjectUIOResult
    End Function

    Public Shared Sub SetCursorWait()
        ' DoEvents runs before and after the cursor change so that pending window messages are
        ' processed and the new cursor is drawn at once.
        Application.DoEvents()
        Cursor.Current = Cursors.WaitCursor
        Application.DoEvents()
    End Sub

    Public Shared Sub SetCursorDefault()
        Application.DoEvents()
        Cursor.Current = Cursors.Default
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Needs a loaded record. With no DataSet, no table or no row it returns ErrCode 16 with no
    ''' description. Otherwise it deletes through the DataRow overload and then removes the object
    ''' from the desktop by _OIDR.
    ''' </summary>
    Public Overridable Function DeleteBCObject(Optional ByVal boolQuery As Boolean = True) As DalriVan.BOResult
        Dim result As DalriVan.BOResult
        If mvarDS Is Nothing OrElse mvarDS.Tables.Count = 0 OrElse mvarDS.Tables(0).Rows.Count = 0 Then
            result = New DalriVan.BOResult
            result.ErrCode = 16
            Return result
        End If
        Dim drObject As DataRow = mvarDS.Tables(0).Rows(0)
        result = DeleteBCObject(drObject, boolQuery)
        If result.ErrCode = 0 Then
            mdlBCMainUI.mvarMainUI.RaiseEventRemoveBCObjectFromDesktop(_OIDR, True)
        End If
        Return result
    End Function

    Public Overridable Function DeleteBCObject(ByVal BCTreeNode As Object, Optional ByVal boolQuery As Boolean = True) As DalriVan.BOResult
        Return DeleteBCObject(BCTreeNode, boolQuery, True)
    End Function

    ''' <summary>
    ''' The node is used late-bound: its Row is deleted and on success the node itself is removed.
    ''' ErrCode 4 (the user said No) and 16 are turned into 0, so callers see no error and no
    ''' message. Any other error is shown in a message box before it is returned.
    ''' </summary>
    Public Overridable Function DeleteBCObject(ByVal BCTreeNode As Object, ByVal boolQuery As Boolean, ByVal boolWithTransaction As Boolean) As DalriVan.BOResult
        Dim result As DalriVan.BOResult
        If BCTreeNode Is Nothing Then
            Return result
        End If
        Dim nodeRow As DataRow = BCTreeNode.Row
        result = DeleteBCObject(nodeRow, boolQuery, boolWithTransaction)
        If result.ErrCode = 0 Then
            BCTreeNode.Remove()
            mdlBCMainUI.mvarMainUI.RaiseEventRemoveBCObjectFromDesktop(CStr(nodeRow("OIDR")), True)
        End If
        If result.ErrCode = 16 OrElse result.ErrCode = 4 Then
            result.ErrCode = 0
        ElseIf result.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(result.ErrDescription)
        End If
        Return result
    End Function

    Public Overridable Function DeleteBCObject(ByVal Row As System.Data.DataRow, Optional ByVal boolQuery As Boolean = True) As DalriVan.BOResult
        Return DeleteBCObject(Row, boolQuery, True)
    End Function

    ''' <summary>
    ''' With boolQuery the user must confirm. The prompt shows the row's Preview, or an empty text
    ''' when the row has no such column, and No returns ErrCode 4. The OIDR property wins over the
    ''' row's OIDR column, and the desktop event uses the property value.
    ''' </summary>
    Public Overridable Function DeleteBCObject(ByVal Row As System.Data.DataRow, ByVal boolQuery As Boolean, ByVal boolWithTransaction As Boolean) As DalriVan.BOResult
        Dim result As DalriVan.BOResult
        Dim strOIDR As String
        If boolQuery Then
            Dim strPreview As String
            Try
                strPreview = CStr(Row("Preview"))
            Catch ex As Exception
                strPreview = String.Empty
            End Try
            If MessageBox.Show(String.Format(My.Resources.con_Q_Delete, vbCrLf, strPreview), "SyroLix", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) = DialogResult.No Then
                result = New DalriVan.BOResult
                result.ErrCode = 4
                Return result
            End If
        End If
        strOIDR = OIDR
        If strOIDR.Length = 0 Then
            strOIDR = Row("OIDR").ToString
        End If
        result = DeleteBCObject(strOIDR, boolWithTransaction)
        If result.ErrCode = 0 Then
            mdlBCMainUI.mvarMainUI.RaiseEventRemoveBCObjectFromDesktop(OIDR, True)
        End If
        Return result
    End Function

    Public Overridable Function DeleteBCObject(ByVal OIDR As String) As DalriVan.BOResult
        Return DeleteBCObject(OIDR, True)
    End Function

    Public Overridable Function DeleteBCObject(ByVal OIDR As String, ByVal boolWithTransaction As Boolean) As DalriVan.BOResult
        ' Runs "D{OID}_DeleteBCObject" with the OIDR as its only parameter text, in a transaction
        ' unless boolWithTransaction is False.
        Dim result As DalriVan.BOResult = mdlBCMainUI.GetDS(String.Format("D{0}_DeleteBCObject", _OID), OIDR, False, Nothing, "", boolWithTransaction, 0)
        If result.ErrCode = 0 Then
            mdlBCMainUI.mvarMainUI.RaiseEventRemoveBCObjectFromDesktop(OIDR, True)
        End If
        Return result
    End Function

    ''' <summary>
    ''' An empty UserOIDR means the current user's name and OIDR are sent instead of the given user.
    ''' Each value is quoted after doubling its single quotes, so a user named O'Neil is sent as
    ''' 'O''Neil'.
    ''' </summary>
    Public Overridable Function DeleteBCObject(ByVal OIDR As String, ByVal UserName As String, ByVal UserOIDR As String, Optional ByVal boolWithTransaction As Boolean = True) As DalriVan.BOResult
        If UserOIDR.Length = 0 Then
            UserName = BCSystem.BCSettings.UserSettings.Name
            UserOIDR = CStr(BCSystem.BCSettings.UserSettings.Row("OIDR"))
        End If
        Dim result As DalriVan.BOResult = mdlBCMainUI.GetDS(String.Format("D{0}_DeleteBCObject", _OID), String.Format("'{0}','{1}','{2}'", QuoteSql(OIDR), QuoteSql(UserName), QuoteSql(UserOIDR)), False, Nothing, "", boolWithTransaction, 0)
        If result.ErrCode = 0 Then
            mdlBCMainUI.mvarMainUI.RaiseEventRemoveBCObjectFromDesktop(OIDR, True)
        End If
        Return result
    End Function

    Public Overridable Function GetBCObjectList(ByVal OIDR As String, ByVal Params As String) As DalriVan.BOResult
        ' Takes the procedure prefix from the first 8 characters of the OIDR passed in, not from
        ' this object. The OIDR must therefore have at least 8 characters, or Substring throws.
        ' The call runs without a transaction.
        Return mdlBCMainUI.GetDS(String.Format(conGetObjectList, OIDR.Substring(0, 8)), Params, False, Nothing, "", False, 0)
    End Function

    Public Overridable Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BOResult
        ' Uses this object's own OID; the DataRow argument plays no part in the call.
        Return mdlBCMainUI.GetDS(String.Format(conGetObjectList, _OID), Params, False, Nothing, "", False, 0)
    End Function

    ''' <summary>
    ''' Get BCObject special icon
    ''' </summary>
    ''' <param name="Row">Table Object header description</param>
    ''' <returns>BCIcon</returns>
    ''' <remarks></remarks>
    Public Overridable Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons Implements IBCObjectUIO.GetIconKey
        ' All three GetIconKey overloads return the standard pair; subclasses override them for
        ' special icons.
        Return getStandardIcons()
    End Function

    ''' <summary>
    ''' Get BCObject special icon
    ''' </summary>
    ''' <param name="OType"></param>
    ''' <returns>BCIcon</returns>
    ''' <remarks></remarks>
    Public Overridable Function GetIconKey(ByVal OType As String) As DalriVan.BCIcons Implements IBCObjectUIO.GetIconKey
        Return getStandardIcons()
    End Function


    ''' <summary>
    ''' Get BCObject standard icon
    ''' </summary>
    ''' <returns>BCIcon</returns>
    ''' <remarks></remarks>
    Public Overridable Function GetIconKey() As DalriVan.BCIcons Implements IBCObjectUIO.GetIconKey
        Return getStandardIcons()
    End Function

    ''' <summary>
    ''' return standard Icons
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function getStandardIcons() As DalriVan.BCIcons
        ' EIcon "stdOpen" and Icon "stdClose" are the keys used when nothing more specific is
        ' supplied.
        Return New BCIcons With {.EIcon = "stdOpen", .Icon = "stdClose"}
    End Function

    Public Overridable Function PrepareBCObjectForDesktop(ByVal BCObjectUIO As BCObjectUIO) As Object
        ' Forwards the object's OIDR; in the base every overload returns Nothing, and subclasses
        ' supply the desktop object.
        Return PrepareBCObjectForDesktop(BCObjectUIO.OIDR)
    End Function

    Public Overridable Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Return Nothing
    End Function

    Public Overridable Function PrepareBCObjectForDesktop(ByVal OIDR As String, ByVal OType As String) As Object
        Return Nothing
    End Function

    Public Overridable Function PrepareBCObjectForDesktop(ByVal OIDR As String, ByVal OType As String, ByVal Params As String) As Object
        Return Nothing
    End Function

    ''' <summary>
    ''' Find object(s)
    ''' </summary>
    ''' <param name="strFind"></param>
    ''' <returns>BOResult</returns>
    ''' <remarks></remarks>
    Public Overridable Function FindObject(ByVal strFind As String) As DalriVan.BOResult Implements IBCObjectUIO.FindObject
        'GetBCObjectList
        Return mdlBCMainUI.GetDS(String.Format(conGetObjectList, _OID), String.Format("'{0}',N'{1}'", _OID, QuoteSql(strFind)), False, Nothing, "", True, 0)
    End Function

    ''' <summary>
    ''' Nothing becomes an empty string, and every single quote is doubled so the value stays inside
    ''' its quoted SQL literal.
    ''' </summary>
    Private Shared Function QuoteSql(ByVal value As String) As String
        If value Is Nothing Then
            Return String.Empty
        End If
        Return value.Replace("'", "''")
    End Function

    Public Overridable Function Methods(ByVal BOResultCommon As String, ByVal Params As Object) As DalriVan.BOResult
        ' Converts Params to text and runs the named method procedure in a transaction.
        Return Methods(BOResultCommon, Params.ToString(), True)
    End Function

    Public Overridable Function Methods(ByVal MethodName As String, ByVal ParamArray Params() As Object) As DalriVan.BOResultCommon
        ' Always returns ErrCode 16 "not implemented"; subclasses override it to support
        ' ParamArray calls.
        Return New DalriVan.BOResultCommon With {.ErrCode = 16, .ErrDescription = String.Format("Method '{0}' not implemented!", MethodName)}
    End Function

    Public Overridable Function Methods(ByVal MethodName As String, ByVal Params As String, ByVal boolWithTransaction As Boolean) As DalriVan.BOResult
        ' Procedure name "D{OID}_{MethodName}", for example "DO1234567_Approve" for method
        ' "Approve".
        Return mdlBCMainUI.GetDS(String.Format("D{0}_{1}", _OID, MethodName), Params, False, Nothing, "", boolWithTransaction, 0)
    End Function

    Public Overridable Function Methods(ByVal MethodName As String) As DalriVan.BOResult
        Dim result As New DalriVan.BOResult
        result.ErrCode = 16
        result.ErrDescription = String.Format("Method '{0}' not implemented!", MethodName)
        Return result
    End Function

    Public Overridable Function Read(ByVal DS As System.Data.DataSet) As DalriVan.BOResult
        ' boolShortOIDR is True for an OIDR of 8 characters or fewer and is handed to
        ' GetDSExtended.
        Dim boolShortOIDR As Boolean
        Dim resultExt As DalriVan.BOResultExtended
        Dim result As New DalriVan.BOResult
        boolShortOIDR = Len(_OIDR) <= 8
        Dim strParams As String
        Dim strOID As String = _OID
        strParams = _OIDR
        ' An OIDR that starts with "O" followed by digits supplies the procedure prefix itself,
        ' overriding _OID. Example: "O123456715" runs "DO1234567_GetBCObject" with parameter
        ' "O123456715". Exactly "O1234567" runs the same procedure with empty parameters.
        If _OIDR.Length >= 8 AndAlso _OIDR.Substring(0, 1) = "O" AndAlso IsNumeric(_OIDR.Substring(1)) Then
            strOID = _OIDR.Substring(0, 8)
            If _OIDR.Length = 8 Then
                strParams = String.Empty
            End If
        End If
        resultExt = mdlBCMainUI.GetDSExtended(String.Format("D{0}_GetBCObject", strOID), strParams, boolShortOIDR, DS, mvarTableName, True, 0)
        With result
            .ErrCode = resultExt.ErrCode
            .ErrDescription = resultExt.ErrDescription
        End With
        If resultExt.ErrCode = 0 Then
            result.ErrCode = 0
            mvarDS = resultExt.Ds
            result.Ds = mvarDS
            ' The select command is kept so that SaveTable can later update this table through the
            ' same adapter setup.
            mvarSelectCmd = resultExt.SelectComand
            With mvarDS.Tables(0)
                ' With no row, or a row whose ID is null, Preview becomes empty. A real row takes
                ' Preview from its "Preview" column, falling back to OName, and OType from its
                ' "OType" column when present.
                If .Rows.Count > 0 AndAlso Not .Rows(0).IsNull("ID") Then
                    If .Columns.Contains("Preview") AndAlso .Rows.Count > 0 Then
                        mvarPreview = .Rows(0)("Preview").ToString & .Columns(0).DefaultValue
                    Else
                        mvarPreview = mvarOName
                    End If
                    If .Columns.Contains("OType") AndAlso .Rows.Count > 0 Then
                        mvarOType = .Rows(0)("OType").ToString
                    End If
                Else
                    mvarPreview = String.Empty
                End If
            End With
        End If
        ' The read result is also kept in BCObjectErrorResult, whether it succeeded or not.
        BCObjectErrorResult = result
        Return result
    End Function

    ''' <summary>
    ''' Reads the object's own record. Classes with depended sources override this and read them
    ''' through Read(BCDependedSources) unless boolWithoutDependedSources is set.
    ''' </summary>
    Public Overridable Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
        ' Clearing the dependent sources makes the next Save write only the main table.
        _BCDependedSources = Nothing
        Return Read(CType(Nothing, System.Data.DataSet))
    End Function

    ''' <summary>
    ''' Reads the object's record, then each depended source (a Collection of DalriVan.BCSource) into
    ''' its own table of Ds, as RefreshTable does for one; Save then saves these tables too.
    ''' </summary>
    Public Overridable Function Read(ByVal BCDependedSources As Object) As DalriVan.BOResult
        ' The main record is read first; dependent sources are loaded only when that succeeds.
        Dim result As DalriVan.BOResult = Read(CType(Nothing, System.Data.DataSet))
        Dim resultExt As DalriVan.BOResultExtended
        If result.ErrCode <> 0 Then Return result
        _BCDependedSources = BCDependedSources
        ' A new select-command collection is started for each read, and the insert commands are
        ' dropped so the next Save rebuilds them for the new tables.
        colSelectCommand = New Microsoft.VisualBasic.Collection
        colInsertCommand = Nothing
        For Each source As DalriVan.BCSource In BCDependedSources
            ' Builds "exec dbo.[D{OID}_" + StProcedure, with every "OIDR" in StProcedure replaced
            ' by "] 'oidr'". The text must therefore contain "OIDR" exactly where the procedure
            ' name ends. Example: "GetLinesOIDR" with OID "O1234567" and OIDR "O123456715" gives
            ' exec dbo.[DO1234567_GetLines] 'O123456715'.
            resultExt = mdlBCMainUI.GetDSE(String.Format("exec dbo.[D{0}_{1}", _OID, source.StProcedure.Replace("OIDR", String.Format("] '{0}'", QuoteSql(_OIDR)))), False, mvarDS, source.Table, True, 0)
            If resultExt.ErrCode <> 0 Then
                result.ErrCode = resultExt.ErrCode
                result.ErrDescription = resultExt.ErrDescription
                ' The first failing source stops the loop. Tables already loaded stay in Ds, and
                ' _BCDependedSources is already set, so Save would still try every source.
                Exit For
            End If
            colSelectCommand.Add(resultExt.SelectComand, source.Table)
            Try
                ' The relation is named after the child table and links the parent's PrimaryKey to
                ' the child's ForeignKey. Constraints are added unless NotCreateConstraint is set.
                ' An existing relation of that name is left as it is, so a second read does not
                ' add it twice.
                If Not source.NotCreateRelation AndAlso Not mvarDS.Relations.Contains(source.Table) Then
                    With mvarDS
                        .Relations.Add(source.Table, .Tables(source.ParentTable).Columns(source.PrimaryKey), .Tables(source.Table).Columns(source.ForeignKey), Not source.NotCreateConstraint)
                    End With
                End If
                ' The foreign-key constraint is also named after the child table; the name check
                ' keeps a repeated read from adding a duplicate.
                If source.AutoincremetCreateConstraint AndAlso Not mvarDS.Tables(source.Table).Constraints.Contains(source.Table) Then
                    ' New rows of the parent and of this table get negative keys, so that children can point at a
                    ' new parent; the constraint cascades the parent's real key to them when the parent is saved.
                    For Each keyTable As DataTable In {mvarDS.Tables(source.ParentTable), mvarDS.Tables(source.Table)}
                        If keyTable.Columns.Contains(source.PrimaryKey) Then
                            With keyTable.Columns(source.PrimaryKey)
                                .AutoIncrementSeed = -1
                                .AutoIncrementStep = -1
                                .AutoIncrement = True
                                ' The object's own new row, read before its sources, takes one too.
                                For Each keyRow As DataRow In keyTable.Select(.ColumnName & " IS NULL")
                                    keyRow(.ColumnName) = .AutoIncrementSeed
                                Next
                            End With
                        End If
                    Next
                    mvarDS.Tables(source.Table).Constraints.Add(New ForeignKeyConstraint(source.Table, mvarDS.Tables(source.ParentTable).Columns(source.PrimaryKey), mvarDS.Tables(source.Table).Columns(source.ForeignKey)))
                End If
            Catch ex As Exception
                result.ErrCode = 16
                result.ErrDescription = ex.Message & vbCrLf & source.Table
                Exit For
            End Try
        Next
        BCObjectErrorResult = result
        Return result
    End Function

    ''' <summary>
    ''' Reloads one dependent table without touching the others. It returns Nothing when no
    ''' dependent sources are set or none matches the name, and uses the first matching source. It
    ''' opens a transaction only when none is open, and commits or rolls back only a transaction it
    ''' opened itself.
    ''' </summary>
    Public Function RefreshTable(ByVal TableName As String) As DalriVan.BOResult
        If _BCDependedSources Is Nothing Then
            Return Nothing
        End If
        Dim sources() As DalriVan.BCSource
        Dim boolNewCollection As Boolean, boolHasTransaction As Boolean
        Dim result As DalriVan.BOResult
        Dim resultExt As DalriVan.BOResultExtended
        Dim colSources As Collection(Of DalriVan.BCSource) = TryCast(_BCDependedSources, Collection(Of DalriVan.BCSource))
        Dim source As DalriVan.BCSource
        Dim strPrefix As String
        Dim colDepended As Microsoft.VisualBasic.Collection

        If colSources IsNot Nothing Then
            ' Handles both forms the dependent-source list can take: a generic collection, or a VB
            ' Collection read late-bound.
            sources = (From ls In colSources Where ls.Table = TableName Select ls).ToArray()
        Else
            colDepended = CType(_BCDependedSources, Microsoft.VisualBasic.Collection)
            sources = (From ls As DalriVan.BCSource In colDepended Where ls.Table = TableName Select ls).ToArray()
        End If
        If sources.Length = 0 Then
            Return Nothing
        End If
        source = sources(0)
        result = New DalriVan.BOResult
        boolHasTransaction = Not BCSystem2007.BCMainUI.GetTransaction(0) Is Nothing
        If Not boolHasTransaction Then
            BCSystem2007.BCMainUI.BeginSqlTransaction(0)
        End If
        strPrefix = String.Format("D{0}_", _OID)
        ' When no select-command collection exists yet, one is created here and filled with this
        ' table's command, so a later Save can find it.
        boolNewCollection = colSelectCommand Is Nothing
        If boolNewCollection Then
            colSelectCommand = New Microsoft.VisualBasic.Collection
        End If
        ' A table that is not in Ds returns an empty success result without loading anything.
        If Not mvarDS.Tables.Contains(TableName) Then
            If Not boolHasTransaction Then
                BCSystem2007.BCMainUI.CommitTransaction(0)
            End If
            Return result
        End If
        ' The old rows are cleared so that the procedure's rows replace them instead of being
        ' appended.
        mvarDS.Tables(TableName).Rows.Clear()
        resultExt = mdlBCMainUI.GetDSE(String.Format("exec dbo.[{0}{1}", strPrefix, source.StProcedure.Replace("OIDR", String.Format("] '{0}'", QuoteSql(_OIDR)))), False, mvarDS, source.Table, True, 0)
        If resultExt.ErrCode <> 0 Then
            result.ErrCode = resultExt.ErrCode
            result.ErrDescription = resultExt.ErrDescription
            If Not boolHasTransaction Then
                BCSystem2007.BCMainUI.RollbackTransaction(0)
            End If
            Return result
        End If
        result.Ds = resultExt.Ds
        If boolNewCollection Then
            colSelectCommand.Add(resultExt.SelectComand, source.Table)
        End If
        Try
            If Not source.NotCreateRelation AndAlso Not mvarDS.Relations.Contains(source.Table) Then
                With mvarDS
                    .Relations.Add(source.Table, .Tables(source.ParentTable).Columns(source.PrimaryKey), .Tables(source.Table).Columns(source.ForeignKey), Not source.NotCreateConstraint)
                End With
            End If
        Catch ex As Exception
            result.ErrCode = 16
            result.ErrDescription = ex.Message & vbCrLf & source.Table
        End Try
        If Not boolHasTransaction Then
            BCSystem2007.BCMainUI.CommitTransaction(0)
        End If
        Return result
    End Function

    ''' <summary>
    ''' Saves the object, its depended sources and the tables of ds1 in a transaction of its own.
    ''' </summary>
    Public Overridable Function Save(Optional ByVal ds1 As System.Data.DataSet = Nothing) As DalriVan.BOResult
        ' Passing no external transaction makes Save open, commit or roll back its own, and raise
        ' the before and after save events.
        Return Save(ds1, Nothing)
    End Function

    ''' <summary>
    ''' Saves this object and BCObjectUIO in one transaction; ObjectOrder tells whether BCObjectUIO
    ''' is saved before or after this object.
    ''' </summary>
    Public Overridable Function Save(ByVal BCObjectUIO As BCObjectUIO, ByVal ObjectOrder As enumObjectOrder) As DalriVan.BOResult
        ' Both objects are saved in one transaction. Because each Save receives that transaction,
        ' neither commits on its own and neither raises its save events. The first failure skips
        ' the remaining save and rolls everything back.
        Dim trResult As sqlTransactionResult = BCSystem2007.BCMainUI.BeginTransaction(0)
        Dim result As New DalriVan.BOResult With {.ErrCode = trResult.ErrCode, .ErrDescription = trResult.ErrDescription}
        If result.ErrCode <> 0 Then Return result
        If ObjectOrder = enumObjectOrder.SaveAsFirstObject Then result = BCObjectUIO.Save(Nothing, trResult.sqlTransaction)
        If result.ErrCode = 0 Then result = Save(Nothing, trResult.sqlTransaction)
        If result.ErrCode = 0 AndAlso ObjectOrder = enumObjectOrder.SeveAsLastObject Then result = BCObjectUIO.Save(Nothing, trResult.sqlTransaction)
        If result.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.RollbackTransaction(0)
        Else
            BCSystem2007.BCMainUI.CommitTransaction(0)
        End If
        Return result
    End Function

    ''' <summary>
    ''' Saves the main table first, then each dependent source that is not read-only, in list order,
    ''' then every table of ds1. The order matters: parents are saved before children, so that real
    ''' keys replace the negative temporary keys in time for the child rows. Any failure stops the
    ''' chain. The transaction is committed or rolled back here only when this method opened it, and
    ''' AfterSaveObject is raised only after that commit.
    ''' </summary>
    Public Overridable Function Save(ByVal ds1 As System.Data.DataSet, ByVal ExternalTransaction As SqlTransaction) As DalriVan.BOResult
        Dim boolNewInsertCollection As Boolean
        Dim result As New DalriVan.BOResult
        Dim cmdInsert As SqlCommand
        Dim transaction As SqlTransaction
        Dim source As DalriVan.BCSource

        If ExternalTransaction Is Nothing Then
            ' BeforeSaveObject is raised only when Save owns the transaction, before the
            ' transaction begins.
            RaiseEvent_BeforeSaveObject(Nothing)
            Dim trResult As sqlTransactionResult = BCSystem2007.BCMainUI.BeginTransaction(0)
            If trResult.ErrCode <> 0 Then
                result.ErrCode = trResult.ErrCode
                result.ErrDescription = trResult.ErrDescription
                Return result
            End If
            transaction = trResult.sqlTransaction
        Else
            transaction = ExternalTransaction
        End If

        If _BCDependedSources Is Nothing OrElse _BCDependedSources.Count = 0 Then
            ' mvarInsertCmd is passed ByRef, so SaveTable stores the insert command it builds for
            ' use by later saves.
            result = SaveTable(mvarTableName, mvarSelectCmd, mvarInsertCmd, transaction)
            If ExternalTransaction Is Nothing Then
                If result.ErrCode <> 0 Then
                    BCSystem2007.BCMainUI.RollbackTransaction(0)
                Else
                    BCSystem2007.BCMainUI.CommitTransaction(0)
                    If ExternalTransaction Is Nothing Then
                        RaiseEvent_AfterSaveObject(Nothing)
                    End If
                End If
            End If
            Return result
        End If

        result = SaveTable(mvarTableName, mvarSelectCmd, mvarInsertCmd, transaction)
        If result.ErrCode <> 0 Then
            If ExternalTransaction Is Nothing Then
                BCSystem2007.BCMainUI.RollbackTransaction(0)
            End If
            Return result
        End If

        ' The first Save after a Read finds no insert collection: every table gets Nothing,
        ' SaveTable builds each command, and the loop stores it. Later saves reuse the stored
        ' commands.
        If colInsertCommand Is Nothing Then
            colInsertCommand = New Microsoft.VisualBasic.Collection
            boolNewInsertCollection = True
        Else
            boolNewInsertCollection = False
        End If

        For Each source In _BCDependedSources
            If Not source.boolReadOnly Then
                If Not boolNewInsertCollection AndAlso colInsertCommand.Contains(source.Table) Then
                    cmdInsert = CType(colInsertCommand(source.Table), SqlCommand)
                Else
                    cmdInsert = Nothing
                End If
                ' Each dependent table is saved through the select command stored for it when it
                ' was read; that table must have been read first.
                result = SaveTable(source.Table, CType(colSelectCommand(source.Table), SqlCommand), cmdInsert, transaction)
                If result.ErrCode <> 0 Then
                    Exit For
                End If
                If boolNewInsertCollection Then
                    colInsertCommand.Add(cmdInsert, source.Table)
                End If
            End If
        Next

        If result.ErrCode = 0 AndAlso ds1 IsNot Nothing Then
            For Each tbl As DataTable In ds1.Tables
                ' Tables of ds1 are saved by mdlBCMainUI.SaveTable inside the same transaction,
                ' after all of this object's own tables.
                result = mdlBCMainUI.SaveTable(ds1, tbl.TableName, transaction)
                If result.ErrCode <> 0 Then
                    Exit For
                End If
            Next
        End If

        If ExternalTransaction Is Nothing Then
            If result.ErrCode <> 0 Then
                BCSystem2007.BCMainUI.RollbackTransaction(0)
            Else
                BCSystem2007.BCMainUI.CommitTransaction(0)
                RaiseEvent_AfterSaveObject(Nothing)
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Writes one table of mvarDS through a data adapter. It stamps user info into the table first.
    ''' The command builder makes the update and delete commands, and the insert command is built
    ''' only when none is passed. All commands are attached to the main connection and the
    ''' transaction for the update, then detached again so the stored commands keep no connection.
    ''' </summary>
    Protected Friend Function SaveTable(ByVal TableName As String, ByRef SelectCommand As SqlCommand, ByRef InsertCommand As SqlCommand, Optional ByVal SQLtransaction As SqlTransaction = Nothing) As DalriVan.BOResult
        Dim da As New SqlDataAdapter
        Dim result As New DalriVan.BOResult
        Dim cmdBuilder As LCommandBuilder
        Dim connection As SqlConnection

        Try
            mdlBCMainUI.SaveUserInfoToTable(mvarDS.Tables(TableName))
            Dim conResult As sqlConnectionResult = BCSystem2007.BCMainUI.GetMainConnection(0)
            If conResult.ErrCode <> 0 Then
                result.ErrCode = conResult.ErrCode
                result.ErrDescription = conResult.ErrDescription
                Return result
            End If
            connection = conResult.SqlConnection
            cmdBuilder = New LCommandBuilder(connection, SQLtransaction, TableName) With {.ModifiedTable = mvarDS.Tables(TableName)}
            If InsertCommand Is Nothing Then
                InsertCommand = cmdBuilder.InsertCommand
            End If
            With da
                .SelectCommand = SelectCommand
                .InsertCommand = InsertCommand
                .UpdateCommand = cmdBuilder.UpdateCommand
                .DeleteCommand = cmdBuilder.DeleteCommand
            End With
            SelectCommand.Connection = connection
            SelectCommand.Transaction = SQLtransaction
            InsertCommand.Connection = connection
            InsertCommand.Transaction = SQLtransaction
            If da.UpdateCommand IsNot Nothing Then
                da.UpdateCommand.Connection = connection
                da.UpdateCommand.Transaction = SQLtransaction
            End If
            da.DeleteCommand.Connection = connection
            da.DeleteCommand.Transaction = SQLtransaction
            ' Added rows get a new rowguid just before the update, so inserted rows never go out
            ' with an empty GUID.
            prepareRowguid(mvarDS.Tables(TableName))
            da.Update(mvarDS, TableName)
            With mvarDS.Tables(TableName)
                ' After a new main record is saved, OIDR is built from OID and the row's ID as it
                ' stands after the update. Example: OID "O1234567" and ID 15 give "O123456715",
                ' written to both the field and the row.
                If .TableName = mvarDS.Tables(0).TableName AndAlso .Rows.Count > 0 AndAlso .Columns.Contains("OIDR") AndAlso .Columns.Contains("ID") AndAlso .Rows(0)("OIDR").ToString.Length = 0 Then
                    _OIDR = _OID & .Rows(0)("ID").ToString
                    .Rows(0)("OIDR") = _OIDR
                End If
            End With
        Catch ex As SqlException
            With result
                .ErrCode = ex.ErrorCode
                ' SQL errors take their description from GetErrorLT, looked up by the server's
                ' error number.
                .ErrDescription = mdlBCMainUI.GetErrorLT(ex.Number, ex.Message)
            End With
        Catch ex As Exception
            With result
                .ErrCode = 16
                .ErrDescription = ex.Message
            End With
        End Try

        ' Detaching runs whether or not the save worked, and its errors are ignored so they never
        ' replace the save result.
        Try
            SelectCommand.Connection = Nothing
            SelectCommand.Transaction = Nothing
            InsertCommand.Connection = Nothing
            InsertCommand.Transaction = Nothing
            If da.UpdateCommand IsNot Nothing Then
                da.UpdateCommand.Connection = Nothing
                da.UpdateCommand.Transaction = Nothing
            End If
            da.DeleteCommand.Connection = Nothing
            da.DeleteCommand.Transaction = Nothing
        Catch ex As Exception
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Only rows in the Added state get a new GUID; existing rows keep theirs, and a table without
    ''' a "rowguid" column is left untouched.
    ''' </summary>
    Private Sub prepareRowguid(ByRef Table As System.Data.DataTable)
        If Not Table.Columns.Contains("rowguid") Then
            Return
        End If
        For Each drAdded As DataRow In Table.Select("", "", DataViewRowState.Added)
            drAdded("rowguid") = System.Guid.NewGuid()
        Next
    End Sub

    Protected Friend Function SaveTable(ByVal DS As System.Data.DataSet, ByVal TableName As String, Optional ByVal SQLtransaction As SqlTransaction = Nothing) As DalriVan.BOResult
        ' Saves a table of an outside DataSet through the module helper; the command caches of
        ' this object are not used.
        Return mdlBCMainUI.SaveTable(DS, TableName, SQLtransaction)
    End Function

    ''' <summary>
    '''? Get one sortedList for current table schema. This is used für different SQL operatoions.[developer coment*]
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetTableSchema() As SortedList
        ' Describes the columns of the main table using the select command from the last Read.
        Return GetTableSchema(mvarSelectCmd)
    End Function

    ''' <summary>
    '''? Get one sortedList for current table schema. This is used für different SQL operatoions.[developer coment*]
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetTableSchema(ByVal sqlCMD As SqlCommand) As SortedList
        If Not mvarDScema Is Nothing Then
            Return mvarDScema
        End If

        ' KeyInfo together with SchemaOnly returns column metadata and key information without
        ' reading any rows. Any error returns Nothing, and the connection is closed on both paths.
        sqlCMD.Connection = BCSystem2007.BCMainUI.GetConnection(True, 0)
        Dim dtSchema As DataTable
        Try ' Data tables schema
            Dim mvarDataReader As SqlDataReader = sqlCMD.ExecuteReader(CommandBehavior.KeyInfo Or CommandBehavior.SchemaOnly)
            dtSchema = mvarDataReader.GetSchemaTable
            mvarDataReader.Close()

            Call BCSystem2007.BCMainUI.CloseConnection(0)
            sqlCMD.Connection = Nothing

        Catch ex As Exception

            Call BCSystem2007.BCMainUI.CloseConnection(0)
            sqlCMD.Connection = Nothing
            Return Nothing
        End Try

        Dim sl As New SortedList()
        Dim ColumnDetail As BCObjectUIO.ColumnDetail
        For Each schemaRow As DataRow In dtSchema.Rows

            ColumnDetail.ColumnName = schemaRow("ColumnName")
            ColumnDetail.ColumnSize = schemaRow("ColumnSize")
            ColumnDetail.NumericPrecision = schemaRow("NumericPrecision")
            ColumnDetail.NumericScale = schemaRow("NumericScale")
            ColumnDetail.DBType = schemaRow("ProviderSpecificDataType").ToString
            ColumnDetail.AllowDBNull = schemaRow("AllowDBNull")

            ' The list is keyed by column name. A repeated name keeps its first entry, and an
            ' error while adding ends the loop, returning the columns gathered so far.
            Try
                If Not sl.Contains(schemaRow("ColumnName")) Then
                    sl.Add(schemaRow("ColumnName"), ColumnDetail)
                End If
            Catch ex As Exception
                Exit For
            End Try
        Next
        Return sl
    End Function

    ''' <summary>
    ''' Without an argument the event is raised for this object. The sender is the object passed and
    ''' the args carry its OIDR. Any exception, including one thrown by a handler or by the cast
    ''' when the object is not a BCObjectUIO, is swallowed, so it never changes the save result.
    ''' </summary>
    Public Sub RaiseEvent_AfterSaveObject(Optional ByVal BCObject As IBCObjectEvents = Nothing)
        If BCObject Is Nothing Then
            BCObject = Me
        End If
        Dim objUIO As BCObjectUIO
        Try
            objUIO = CType(BCObject, BCObjectUIO)
            RaiseEvent AfterSaveObject(BCObject, New DalriVan.BCObjectEventArgs With {.OIDR = objUIO.OIDR})
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Works like RaiseEvent_AfterSaveObject; exceptions are swallowed, so a failing handler cannot
    ''' stop the save.
    ''' </summary>
    Public Sub RaiseEvent_BeforeSaveObject(Optional ByVal BCObject As IBCObjectEvents = Nothing)
        If BCObject Is Nothing Then
            BCObject = Me
        End If
        Dim objUIO As BCObjectUIO
        Try
            objUIO = CType(BCObject, BCObjectUIO)
            RaiseEvent BeforeSaveObject(BCObject, New DalriVan.BCObjectEventArgs With {.OIDR = objUIO.OIDR})
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Document tags"

    ''' <summary>
    ''' Adds four plain-tag groups keyed "Company", "BankAccount", "User" and "Common". A tag is
    ''' filled from its FieldName in the group's row, from its Converter, or from a fixed Value. The
    ''' "Common" group has no row, so its tags rely on converters or values.
    ''' </summary>
    Private Sub CreatePlaneTags(ByVal PrintableDocumentTags As documentTags)
        Dim plainTag As documentPlainTags
        Dim tags As New Collection(Of documentTag)

        tags.Add(New documentTag With {.Description = My.Resources.conTag_Company_Name, .FieldName = "Name"})
        tags.Add(New documentTag With {.Description = My.Resources.conTAG_Company_Code, .FieldName = "Code"})
        tags.Add(New documentTag With {.Description = My.Resources.conTAG_Company_Type, .FieldName = "FirmType"})
        tags.Add(New documentTag With {.Description = My.Resources.conTAG_Company_TypeCode, .FieldName = "FirmTypeCode"})
        tags.Add(New documentTag With {.Description = My.Resources.conTAG_Company_Registration, .FieldName = "FirmRegistration"})
        tags.Add(New documentTag With {.Description = My.Resources.conTAG_Company_VATCode, .FieldName = "VATCode"})
        ' The address tag has no field name; its converter joins several columns of the company
        ' row.
        tags.Add(New documentTag With {.Description = My.Resources.conTAG_Company_ADDR, .Converter = AddressOf tagValueConverter_Address})
        tags.Add(New documentTag With {.Description = My.Resources.conTAG_Company_Street, .FieldName = "Street"})
        tags.Add(New documentTag With {.Description = My.Resources.conTAG_Company_City, .FieldName = "NameRegion"})
        tags.Add(New documentTag With {.Description = My.Resources.conTAG_Company_Country, .FieldName = "NameCountry"})
        tags.Add(New documentTag With {.Description = My.Resources.conTAG_Company_Tel, .FieldName = "Tel"})
        tags.Add(New documentTag With {.Description = My.Resources.conTAG_Company_FAX, .FieldName = "Fax"})
        tags.Add(New documentTag With {.Description = My.Resources.conTAG_Company_Email, .FieldName = "email"})
        tags.Add(New documentTag With {.Description = My.Resources.conTAG_Company_Director, .FieldName = "DirectorName"})
        tags.Add(New documentTag With {.Description = My.Resources.conTAG_Company_DirectorTitle, .FieldName = "DirectorTitle"})
        tags.Add(New documentTag With {.Description = My.Resources.conTAG_Company_Finacier, .FieldName = "Financier"})
        tags.Add(New documentTag With {.Description = My.Resources.conTAG_Company_FinacierTitle, .FieldName = "FinancierTitle"})
        tags.Add(New documentTag With {.Description = My.Resources.conTAG_Company_Cashier, .FieldName = "Cashier"})
        tags.Add(New documentTag With {.Description = My.Resources.conTAG_Company_CashierTitle, .FieldName = "CashierTitle"})
        plainTag = New documentPlainTags With {.Key = "Company", .Description = My.Resources.conTAG_Company_OurCompany, .plainTags = tags, .plainTagsRow = BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo}
        PrintableDocumentTags.AddPlainTags(plainTag)

        ' Bank accounts must be loaded before the BankAccount group is created, because the group
        ' captures _rowDefaultBank as its row at that moment.
        getBankAccounts()
        tags = New Collection(Of documentTag)
        tags.Add(New documentTag With {.Description = My.Resources.conTAG_BankDefaultName, .FieldName = "Name", .Converter = AddressOf TagConverter_DefaultBank})
        tags.Add(New documentTag With {.Description = My.Resources.conTAG_BankDefaultCode, .FieldName = "Code", .Converter = AddressOf TagConverter_DefaultBank})
        tags.Add(New documentTag With {.Description = My.Resources.conTAG_BankDefaultAccount, .FieldName = "AccountNumber", .Converter = AddressOf TagConverter_DefaultBank})
        plainTag = New documentPlainTags With {.Key = "BankAccount", .Description = My.Resources.conTAG_BankDefaultAccountGroupName, .plainTags = tags, .plainTagsRow = _rowDefaultBank}
        PrintableDocumentTags.AddPlainTags(plainTag)

        tags = New Collection(Of documentTag)
        tags.Add(New documentTag With {.Description = My.Resources.conTAG_User_Name, .FieldName = "Name"})
        tags.Add(New documentTag With {.Description = My.Resources.conTAG_User_LastName, .FieldName = "LastName"})
        tags.Add(New documentTag With {.Description = My.Resources.conTAG_User_Title, .FieldName = "UsrTitle"})
        plainTag = New documentPlainTags With {.Key = "User", .Description = My.Resources.conTAG_User, .plainTags = tags, .plainTagsRow = BCSystem.BCSettings.UserSettings.Row}
        PrintableDocumentTags.AddPlainTags(plainTag)

        tags = New Collection(Of documentTag)
        tags.Add(New documentTag With {.Description = My.Resources.conTAG_CurrentDate, .Converter = AddressOf tagValueConverter_Date})
        tags.Add(New documentTag With {.Description = My.Resources.conTAG_CurrentDateTime, .Converter = AddressOf tagValueConverter_DateTime})
        tags.Add(New documentTag With {.Description = My.Resources.conTAG_CurrentYear, .Converter = AddressOf tagValueConverter_DateYear})
        tags.Add(New documentTag With {.Description = My.Resources.conTAG_CurrentYearMonth, .Converter = AddressOf tagValueConverter_DateMonth})
        ' The base currency is copied into the tag when the set is built, not looked up when the
        ' document is printed.
        tags.Add(New documentTag With {.Description = My.Resources.conTAG_BaseCurrency, .Value = BCSystem.BCSettings.ApplicationSettings.BaseCurrency})
        ' Marked internal: it is a separator tag with no field, converter or value.
        tags.Add(New documentTag With {.Description = My.Resources.conTag_Value_Separate_Line, .IsInternal = True})
        plainTag = New documentPlainTags With {.Key = "Common", .Description = My.Resources.conTAG_Common, .plainTags = tags, .plainTagsRow = Nothing}
        PrintableDocumentTags.AddPlainTags(plainTag)
    End Sub

    ''' <summary>
    ''' Adds one table tag whose key is the resource text in braces: String.Format "{{{0}}}" turns
    ''' the text T into "{T}". Each bank-account row fills the Name, Code and AccountNumber cells.
    ''' The rows are loaded only when real values are wanted, not for descriptions only.
    ''' </summary>
    Private Sub addTableTags(ByVal IsOnlyDescription As Boolean)
        Dim accountRows() As DataRow
        Dim tags As New Collection(Of documentTag)
        tags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Bank_Name, .FieldName = "Name"})
        tags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_Bank_Account, .FieldName = "Code"})
        tags.Add(New documentTag With {.CellDescription = My.Resources.conTAG_BankCode, .FieldName = "AccountNumber"})
        accountRows = Nothing
        If Not IsOnlyDescription Then
            accountRows = getBankAccounts()
        End If
        _PrintableDocumentTags.AddTableTags(New documentTableTags With {.Key = String.Format("{{{0}}}", My.Resources.conTAG_BankAccounts), .tableRowTags = tags, .tableRows = accountRows, .ds = Nothing})
    End Sub

    ''' <summary>
    ''' Loads the firm's accounts once per process through another object's GetMyFirmAccounts
    ''' property. They are sorted with MainAccountFlag descending and then by Preview, so the first
    ''' row is the main account and becomes the default bank. On error it returns Nothing and leaves
    ''' the cache empty, so the next call retries. An empty result is cached as an empty array, and
    ''' the default bank stays Nothing.
    ''' </summary>
    Private Function getBankAccounts() As DataRow()
        If _rowsAccount Is Nothing Then
            Dim result As DalriVan.BOResult = Me.BCMainUI.GetObjectUI("O0201400").Properties("GetMyFirmAccounts", "1")
            If result.ErrCode <> 0 Then
                Return Nothing
            End If
            _rowsAccount = result.Table.Select(String.Empty, "MainAccountFlag desc,Preview")
            If _rowsAccount.Length > 0 Then
                _rowDefaultBank = _rowsAccount(0)
            End If
        End If
        Return _rowsAccount
    End Function

    ''' <summary>
    ''' Ignores the row passed in and always reads FieldName from the shared default bank row. It
    ''' returns an empty string when no account exists, and loads the accounts first if that has not
    ''' happened yet.
    ''' </summary>
    Public Function TagConverter_DefaultBank(ByVal FieldName As String, ByVal Params As Object, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As String
        If _rowsAccount Is Nothing Then
            getBankAccounts()
        End If
        If _rowDefaultBank Is Nothing Then
            Return String.Empty
        End If
        Return _rowDefaultBank(FieldName).ToString
    End Function

    ''' <summary>
    ''' Joins Street, NameRegion, PostCode and NameCountry with ", ". A row without one of these
    ''' columns, or no row at all, gives an empty string instead of an error.
    ''' </summary>
    Public Function tagValueConverter_Address(ByVal FieldName As String, ByVal Params As String, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As String
        Try
            Return String.Format("{0}, {1}, {2}, {3}", Row("Street"), Row("NameRegion"), Row("PostCode"), Row("NameCountry"))
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' The date converters ignore their arguments and format the current date or time with the
    ''' current culture.
    ''' </summary>
    Public Function tagValueConverter_Date(ByVal FieldName As String, ByVal Params As String, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As String
        Return Today.ToShortDateString
    End Function

    Public Function tagValueConverter_DateTime(ByVal FieldName As String, ByVal Params As String, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As String
        Return Now.ToString
    End Function

    Public Function tagValueConverter_DateYear(ByVal FieldName As String, ByVal Params As String, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As String
        Return Today.Year.ToString
    End Function

    Public Function tagValueConverter_DateMonth(ByVal FieldName As String, ByVal Params As String, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As String
        ' Two-digit year, a dot, then two-digit month, such as "24.03".
        Return String.Format("{0:yy.MM}", Today)
    End Function

    ''' <summary>
    ''' Printing hooks: the base reports nothing printable and returns empty lists; subclasses that
    ''' print trade documents override them.
    ''' </summary>
    Public Overridable Function TradeDocumentIsPrintable() As Boolean
        Return False
    End Function

    Public Overridable Function TradeDocumentGetPrintableFullList() As Microsoft.VisualBasic.Collection
        Return New Microsoft.VisualBasic.Collection
    End Function

    Public Overridable Function TradeDocumentGetPrintableList(ByVal OIDR As String) As Microsoft.VisualBasic.Collection
        Return New Microsoft.VisualBasic.Collection
    End Function

    Public Overridable Sub TradeDocumentPrint(ByVal OIDR As String, ByVal Type As String, ByVal Params As String)
    End Sub

#End Region

End Class
