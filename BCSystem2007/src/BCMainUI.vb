' Acts as the hub of the desktop client. It parses start-up switches, finds module DLLs and loads
' them by reflection, and caches factory and loaded objects by the first eight OIDR characters. It
' raises the events through which the host desktop shows, refreshes and removes object forms.
' Connections and transactions sit in shared fields: connection 0 plus an optional pool of
' numbered slots, which log-in or SetSQLConnection sets up, begin/commit/rollback maintain, and
' which are closed between operations and reopened on demand. Upgrade packages are read from file,
' checked against the current version and run batch by batch, with script markers steering error
' handling. Order matters: the argument constructor registers modules, Inicialize loads their
' headers, and Authorize or SetSQLConnection must supply a connection before BeginTransaction or
' GetMainConnection can work.
Imports System.Security.Permissions
Imports System.Reflection
Imports System.IO
Imports System.ComponentModel


''' <summary>
''' Module, object and layout registries, settings, connections and transactions are Shared, so
''' every instance uses the same ones. The object caches, the authorization cache and the handler
''' list belong to each instance, so two instances share the database but not their caches.
''' </summary>
Public Class BCMainUI
    Implements DalriVan.IBCMainUI

#Region "Interface definition"
    Public Const BCCaption As String = "SyroLix"
    ''' <summary>
    ''' Set by the host. When True, both PutBCObjectToDesktop overloads first ask
    ''' IsInicializedNETObject handlers, and an OID they do not confirm goes to the legacy desktop
    ''' through AddBCObjectToDesktop instead of being built here.
    ''' </summary>
    Public Shared Property IsLegacyBCInterface As Boolean = False
    Private mvarBCFunctions As New BCFunctions

    Public Shared Property IList16 As ImageList
    Public Shared Property IList32 As ImageList

    Private mvarViewMode As ViewMode
    Public Const Prop_SumByWords As String = "SumByWords"
    Private mvarReport As Object
    ''' <summary>
    ''' Per-instance cache of CheckAuthorization answers, keyed by SystemID followed directly by
    ''' SystemPartID; VB Collection keys compare without regard to case.
    ''' </summary>
    Private _ChechAutorization As New Collection

    Public ReadOnly Property BCFunctions() As BCFunctions
        Get
            Return mvarBCFunctions
        End Get
    End Property
    Public ReadOnly Property BCSecurity() As BCSecurity
        Get
            Return mvarBCSecurity
        End Get
    End Property

    ''' <summary>
    ''' Creates the ViewMode on the first request and returns that same instance on every later
    ''' call.
    ''' </summary>
    Public Function ViewMode() As ViewMode
        If mvarViewMode Is Nothing Then
            mvarViewMode = New ViewMode
        End If
        Return mvarViewMode
    End Function

    '//---------------------------------------------------
    '// Properties
    Public Function Properties(ByVal Type As enumProperties, Optional ByVal Params As String = "") As DalriVan.BOResultCommon
        ' Dispatches on the enum. The structure case passes Params to the named procedure through
        ' GetDS, the existence case only checks the shared object registry, and Prop_Other and
        ' Prop_TSQL both hand Params to GetDSE as the statement itself. BCOBjectJurisdiction,
        ' PropertyTabPages and Config carry the value of Prop_IsObjectExist, so they all land in
        ' the existence branch.
        Properties = New DalriVan.BOResultCommon
        Dim BOResult As DalriVan.BOResult
        Dim BOResultExtended As DalriVan.BOResultExtended
        Select Case Type
            Case enumProperties.Prop_ObjectStructureByOID
                BOResult = GetDS("BC_GetObjectStructureByOID", Params, False, Nothing, "", True, 0)
                Properties.BCProperty = BOResult.Ds
                Properties.ErrCode = BOResult.ErrCode
                Properties.ErrDescription = BOResult.ErrDescription
                BOResult = Nothing
            Case enumProperties.Prop_IsObjectExist
                ' A key missing from colExistingObjects gives ErrCode 4; a present key leaves the
                ' result without a BCProperty and with no error code set here.
                If Not colExistingObjects.ContainsKey(Params) Then
                    Properties.ErrCode = 4
                End If
            Case enumProperties.Prop_Other
                BOResultExtended = GetDSE(Params, False, Nothing, "", True, 0)
                Properties.BCProperty = BOResultExtended.Ds
                Properties.ErrCode = BOResultExtended.ErrCode
                Properties.ErrDescription = BOResultExtended.ErrDescription
            Case enumProperties.Prop_TSQL
                BOResultExtended = GetDSE(Params, False, Nothing, "", True, 0)
                Properties.BCProperty = BOResultExtended.Ds
                Properties.ErrCode = BOResultExtended.ErrCode
                Properties.ErrDescription = BOResultExtended.ErrDescription
        End Select
    End Function
    ''' <summary>
    ''' Values run 0 to 3 in declaration order; the three trailing members are aliases equal to 1.
    ''' </summary>
    Public Enum enumProperties
        Prop_ObjectStructureByOID
        Prop_IsObjectExist
        Prop_TSQL
        Prop_Other
        BCOBjectJurisdiction = Prop_IsObjectExist
        PropertyTabPages = Prop_IsObjectExist
        Config = Prop_IsObjectExist
    End Enum

    ''' <summary>
    ''' Matches PropertyName against Prop_SumByWords without regard to case; any other name returns
    ''' an empty result with no error code set. The argument count picks the call: 0 gives ErrCode
    ''' 16, 3 passes amount, currency code and the with-name flag, 4 adds the language, and any
    ''' other count uses only par(0) and par(1) with the flag forced True. Example: ("SumByWords",
    ''' 12.5D, "EUR", False) returns the amount in words without the currency name.
    ''' </summary>
    Public Function Properties(ByVal PropertyName As String, ByVal ParamArray par() As Object) As DalriVan.BOResultCommon Implements DalriVan.IBCMainUI.Properties
        Properties = New DalriVan.BOResultCommon
        Select Case PropertyName.ToUpper
            '--Сумма прописью
            Case Prop_SumByWords.ToUpper
                Select Case par.Length
                    Case Is = 0
                        Properties.ErrCode = 16
                    Case Is = 3
                        Properties.BCProperty = GetSumByWords(CDec(par(0)), CStr(par(1)), CBool(par(2)), "")
                    Case Is = 4
                        Properties.BCProperty = GetSumByWords(CDec(par(0)), CStr(par(1)), CBool(par(2)), CStr(par(3)))
                    Case Else
                        Properties.BCProperty = GetSumByWords(CDec(par(0)), CStr(par(1)), True, "")

                End Select
        End Select
    End Function

    ''' <summary>
    ''' The Properties overloads below differ only in which GetDS arguments they expose. The omitted
    ''' ones default to a transaction flag of True and connection 0, and this first one sends the
    ''' Params text NONE.
    ''' </summary>
    Public Function Properties(ByVal Name As String) As DalriVan.BOResult Implements DalriVan.IBCMainUI.Properties
        Return GetDS(Name, "NONE", False, Nothing, String.Empty, True, 0)
    End Function
    Public Function Properties(ByVal Name As String, ByVal Params As String) As DalriVan.BOResult Implements DalriVan.IBCMainUI.Properties
        Return GetDS(Name, Params, False, Nothing, String.Empty, True, 0)
    End Function
    Public Function Properties(ByVal Name As String, ByVal Params As String, ByVal TableName As String) As DalriVan.BOResult Implements DalriVan.IBCMainUI.Properties
        Return GetDS(Name, Params, False, Nothing, TableName, True, 0)
    End Function
    Public Function Properties(ByVal Name As String, ByVal Params As String, ByVal TableName As String, ByVal boolWithTransaction As Boolean) As DalriVan.BOResult Implements DalriVan.IBCMainUI.Properties
        Return GetDS(Name, Params, False, Nothing, TableName, boolWithTransaction, 0)
    End Function
    Public Function Properties(ByVal Name As String, ByVal Params As String, ByVal TableName As String, ByVal boolWithTransaction As Boolean, ByVal connectionNumber As Integer) As DalriVan.BOResult Implements DalriVan.IBCMainUI.Properties
        Return GetDS(Name, Params, False, Nothing, TableName, boolWithTransaction, connectionNumber)
    End Function
    ''' <summary>
    ''' Hands the property name, parameters, callback target and delegate to
    ''' GetPropertyAsynchWithDelegate, asking for the result shaped as a table.
    ''' </summary>
    Public Function PropertiesA(ByVal PropertyName As String, ByVal Params As String, ByVal callbackObject As Object, ByVal callbackDelegate As BCObjectUIO.callbackDelegate) As DalriVan.BOResultCommon
        Return GetPropertyAsynchWithDelegate(PropertyName, Params, callbackObject, callbackDelegate, mdlBCMainUI.CallBackResult.Table)
    End Function

    Public Property Report As Object
        Get
            Return mvarReport
        End Get
        Set(ByVal value As Object)
            mvarReport = value
        End Set
    End Property
    ''' <summary>
    ''' Carries one desktop request from this class to AddBCObjectToDesktop and FormLoaded handlers.
    ''' A handler can set Cancel, which the first PutBCObjectToDesktop overload returns negated.
    ''' Form normally holds the prepared form, but on the legacy path it holds the OIDR string.
    ''' </summary>
    Public Class BCDeskTopEventArgs
        Inherits EventArgs
        Public Property OIDR As String = String.Empty
        Public Property Preview As String = String.Empty
        Public Property IconKey As String = String.Empty
        Public Property Form As Object
        Public Property Cancel As Boolean
        '// Ziniu kelimo delstymo desktopo laika, £ secs
        Public Property Delaying As Decimal = 0D
    End Class

    ''' <summary>
    ''' When connection 0 already has a transaction, saves inside it and returns without committing,
    ''' leaving commit or rollback to whoever began it. Otherwise it begins its own transaction,
    ''' which also fills the shared slot so nested work during SaveTable joins it. It commits on
    ''' Err_Ok and rolls back on any other code; both of these also close the connection.
    ''' </summary>
    Public Function SaveProperties(ByVal ds As DataSet, Optional ByVal Params As String = "", Optional ByVal TableName As String = "") As DalriVan.BOResult
        Dim BOResult As DalriVan.BOResult
        SaveProperties = New DalriVan.BOResult()
        Dim mySqlTransaction As SqlClient.SqlTransaction

        Dim currentTransaction = sqlTransaction
        If currentTransaction Is Nothing Then
            Dim GetTransactionResult = BeginTransaction(0)
            ' A failed BeginTransaction returns its error without SaveTable being called.
            If GetTransactionResult.ErrCode <> DalriVan.ErrorCodes.Err_Ok Then
                SaveProperties.ErrCode = GetTransactionResult.ErrCode
                SaveProperties.ErrDescription = GetTransactionResult.ErrDescription
                Return SaveProperties
            End If
            mySqlTransaction = GetTransactionResult.sqlTransaction
        Else
            mySqlTransaction = currentTransaction
        End If

        SaveProperties = mdlBCMainUI.SaveTable(ds, TableName, mySqlTransaction)

        If currentTransaction IsNot Nothing Then Return SaveProperties

        If SaveProperties.ErrCode = DalriVan.ErrorCodes.Err_Ok Then
            CommitTransaction(0)
        Else
            RollbackTransaction(0)
        End If

    End Function
    ''' <summary>
    ''' A Nothing table counts as a successful save of nothing. A table that belongs to no DataSet
    ''' is placed in a new one, because SaveTable takes a DataSet and a table name. A table already
    ''' inside a DataSet is saved through that DataSet under its own TableName.
    ''' </summary>
    Public Function SaveProperties(ByVal tbl As DataTable, Optional ByVal Params As String = "") As DalriVan.BOResult Implements DalriVan.IBCMainUI.SaveProperties
        Dim ds As DataSet
        If tbl Is Nothing Then
            SaveProperties = New DalriVan.BOResult
            SaveProperties.ErrCode = DalriVan.ErrorCodes.Err_Ok
            Exit Function
        End If

        If tbl.DataSet Is Nothing Then
            ds = New DataSet
            ds.Tables.Add(tbl)
        Else
            ds = tbl.DataSet
        End If
        SaveProperties = SaveProperties(ds, Params, tbl.TableName)
    End Function

    ''' <summary>
    ''' Answers from the per-instance cache when it can. Otherwise it runs
    ''' BC_A_CheckSystemAuthorization with both ids as quoted SQL literals, doubling single quotes,
    ''' so O'K becomes 'O''K'. The first row's Authorized column must equal 1. Zero rows cache
    ''' False, while a query error returns False without caching, so the next call asks the database
    ''' again.
    ''' </summary>
    Public Function CheckAuthorization(ByVal SystemID As String, ByVal SystemPartID As String) As Boolean
        Dim AuthorizationKey As String = SystemID & SystemPartID
        If _ChechAutorization.Contains(AuthorizationKey) Then
            Return CBool(_ChechAutorization.Item(AuthorizationKey))
        End If
        CheckAuthorization = False
        Dim BOResult As DalriVan.BOResult = Properties("BC_A_CheckSystemAuthorization", String.Format("'{0}','{1}'", SystemID.Replace("'", "''"), SystemPartID.Replace("'", "''")))
        If BOResult.ErrCode <> DalriVan.ErrorCodes.Err_Ok Then Return False
        If BOResult.Table.Rows.Count > 0 Then
            CheckAuthorization = (BOResult.Row("Authorized") = 1)
        End If
        ' Collection.Add takes the item first and the key second.
        _ChechAutorization.Add(CheckAuthorization, AuthorizationKey)
    End Function
#End Region

    '//-------------------------------------------------------------
    '// Core
    Public Sub New()

    End Sub
    ''' <summary>
    ''' If any switch cannot be parsed, modules are not registered, and a later Inicialize then has
    ''' nothing to load.
    ''' </summary>
    Public Sub New(ByVal arg() As String)
        '// Application parameters
        If FillArgumentsToBCSettings(arg).ErrCode <> DalriVan.ErrorCodes.Err_Ok Then Exit Sub
        '// Initialize modules
        IncializeModules()
    End Sub

#Region "Klases kintamieji"
    '// Laikinai desktope esantys objektai
    Private mvarTemporaryBCObjectsUIO As New Collection
    '// Laikinai desktope esantys user'io objektai
    Private mvarTemporaryBCObjectsUI As New Collection

    '// Available objects collection
    Protected Friend Shared colExistingObjects As New Hashtable '//Collection
    '// Available modules collection
    Protected Friend Shared colExistingModules As New Collection
    '// Available layouts collection
    Protected Friend Shared colExistingLayouts As New Collection

#End Region

#Region "Arguments parser"
    ''' <summary>
    ''' Reads each argument by its first letter after removing every slash: S sets the server, M the
    ''' module root, and anything else becomes the whole database name. Arguments containing .exe,
    ''' or of one character or less, are skipped. Examples: /Sdbhost gives server dbhost, /MC:\Apps
    ''' gives C:\Apps, /MC:/Apps gives C:Apps, and a bare Sales is read as server ales, because only
    ''' the first letter decides. An argument of slashes only, such as //, leaves an empty string
    ''' whose Substring throws, so ErrCode 16 is returned and later arguments are not read.
    ''' </summary>
    Public Function FillArgumentsToBCSettings(ByVal arg() As String) As DalriVan.BOResult
        FillArgumentsToBCSettings = New DalriVan.BOResult
        Try
            For i = 0 To arg.Length - 1
                If arg(i).IndexOf(".exe") >= 0 Then Continue For
                If arg(i).Length <= 1 Then Continue For
                Select Case arg(i).Replace("/", "").Substring(0, 1).ToUpper
                    '//Databases server
                    Case "S"
                        BCSettings.ApplicationSettings.ServerName = arg(i).Replace("/", "").Substring(1)
                        '//Path to modules
                    Case "M"
                        BCSettings.ApplicationSettings.ModulesRootPath = arg(i).Replace("/", "").Substring(1)
                        '//DatabaseName
                    Case Else
                        BCSettings.ApplicationSettings.Database = arg(i).Replace("/", "")
                End Select
            Next
        Catch ex As Exception
            FillArgumentsToBCSettings.ErrCode = 16
            FillArgumentsToBCSettings.ErrDescription = ex.Message
        End Try
    End Function

#End Region

#Region "Module inicilization"

    ''' <summary>
    ''' ErrCode steps through 1, 2, 3 and 4 as the stages pass and becomes 0 only after every module
    ''' is registered. After an exception it therefore tells which stage failed, while
    ''' ErrDescription holds the exception text. A second call in the same process throws on the
    ''' first duplicate key in the shared collection and returns with ErrCode 4.
    ''' </summary>
    Public Function IncializeModules() As DalriVan.BOResult
        IncializeModules = New DalriVan.BOResult
        Try
            IncializeModules.ErrCode = 1
            Dim ModulesRoot As String
            ' An explicit M switch takes precedence over the guess from the working directory.
            If BCSettings.ApplicationSettings.ModulesRootPath.Length > 0 Then
                '// Nuoroda i moduliu direktorija
                ModulesRoot = BCSettings.ApplicationSettings.ModulesRootPath
            Else
                '//Moduliai aplikacijoje, kurioje vykdomas failas
                IncializeModules.ErrCode = 2
                Dim CurrentDirectory As String = My.Computer.FileSystem.CurrentDirectory
                IncializeModules.ErrCode = 3
                Dim BCInterface As String = String.Empty
                ' When the working directory lies under one of two known folder names, the module
                ' root is the part before that folder, so C:\Dev\bcinterface\bin gives C:\Dev. If
                ' both names occur, the second check wins. Otherwise the working directory itself
                ' is the root.
                If CurrentDirectory.ToLower.Contains("\bcinterface") Then BCInterface = "\bcinterface"
                If CurrentDirectory.ToLower.Contains("\syrolix6") Then BCInterface = "\syrolix6"
                If BCInterface.Length > 0 Then
                    ModulesRoot = CurrentDirectory.Substring(0, CurrentDirectory.IndexOf(BCInterface, StringComparison.InvariantCultureIgnoreCase))
                Else
                    ModulesRoot = CurrentDirectory.ToString
                End If
                CurrentDirectory = Nothing
            End If
            IncializeModules.ErrCode = 4
            ' Seventeen module keys are registered. Each key is also the expected DLL file name
            ' and the namespace prefix used when types are created from that module.
            IncializeModules_AddNewModuleToCollection("TradeUI", ModulesRoot)
            IncializeModules_AddNewModuleToCollection("PersonalCertificatesUI", ModulesRoot)
            IncializeModules_AddNewModuleToCollection("RenterUI", ModulesRoot)
            IncializeModules_AddNewModuleToCollection("BookkeepUI", ModulesRoot)
            IncializeModules_AddNewModuleToCollection("BCCommonUI", ModulesRoot)
            IncializeModules_AddNewModuleToCollection("ReportUI", ModulesRoot)
            IncializeModules_AddNewModuleToCollection("BCReport3UI", ModulesRoot)
            IncializeModules_AddNewModuleToCollection("PrinotiaUI", ModulesRoot)
            IncializeModules_AddNewModuleToCollection("ContractUI", ModulesRoot)
            IncializeModules_AddNewModuleToCollection("PersonalUI", ModulesRoot)
            IncializeModules_AddNewModuleToCollection("DumpUI", ModulesRoot)
            IncializeModules_AddNewModuleToCollection("SalaryUI", ModulesRoot)
            IncializeModules_AddNewModuleToCollection("CRMUI", ModulesRoot)
            IncializeModules_AddNewModuleToCollection("RepairUI", ModulesRoot)
            IncializeModules_AddNewModuleToCollection("CTaxesUI", ModulesRoot)
            IncializeModules_AddNewModuleToCollection("TransportUI", ModulesRoot)
            IncializeModules_AddNewModuleToCollection("RuatisUI", ModulesRoot)
            IncializeModules.ErrCode = 0
        Catch ex As Exception
            IncializeModules.ErrDescription = String.Format("Inicializacijos klaida!{0}{1}", vbNewLine, ex.ToString)
        End Try

    End Function
    ''' <summary>
    ''' Stores a BCModuleDescription under the module name. The path is resolved once, here, so a
    ''' DLL that appears after this call is not picked up.
    ''' </summary>
    Private Sub IncializeModules_AddNewModuleToCollection(ByVal ModuleName As String, ByVal OriginalPath As String)
        With colExistingModules
            Dim CurrentModule As New BCModuleDescription
            With CurrentModule
                .Key = ModuleName
                .Path = IncializeModules_GetModulePath(ModuleName, OriginalPath)
            End With
            .Add(CurrentModule, ModuleName)
        End With
    End Sub
    ''' <summary>
    ''' Tries five places in order and returns the first file that exists. For root C:\BC and module
    ''' TradeUI these are C:\BC\TradeUI.dll, then C:\BC\TradeUI\BIN\Release\TradeUI.DLL, then the
    ''' x86\Release, Debug and x86\Debug variants. When none exists it returns the root folder
    ''' itself, which later makes Assembly.LoadFrom fail for that module alone.
    ''' </summary>
    Private Function IncializeModules_GetModulePath(ByVal ModuleName As String, ByVal OriginalPath As String) As String
        Dim FinalPath As String
        Dim Path As String = OriginalPath
        '//1)
        FinalPath = IO.Path.Combine(OriginalPath, ModuleName & ".dll")
        If My.Computer.FileSystem.FileExists(FinalPath) Then Return FinalPath
        '//2)
        FinalPath = String.Format("{0}\{1}\BIN\Release\{1}.DLL", OriginalPath, ModuleName)
        If My.Computer.FileSystem.FileExists(FinalPath) Then Return FinalPath
        '//3)
        FinalPath = String.Format("{0}\{1}\BIN\x86\Release\{1}.DLL", OriginalPath, ModuleName)
        If My.Computer.FileSystem.FileExists(FinalPath) Then Return FinalPath
        '//4)
        FinalPath = String.Format("{0}\{1}\BIN\Debug\{1}.DLL", OriginalPath, ModuleName)
        If My.Computer.FileSystem.FileExists(FinalPath) Then Return FinalPath
        '//5)
        FinalPath = String.Format("{0}\{1}\BIN\x86\Debug\{1}.DLL", OriginalPath, ModuleName)

        If My.Computer.FileSystem.FileExists(FinalPath) Then Return FinalPath
        Return Path
    End Function
    ''' <summary>
    ''' Must run after the modules are registered. It turns on visual styles before any form is
    ''' created, then initializes each module header.
    ''' </summary>
    Public Sub Inicialize() Implements DalriVan.IBCMainUI.Inicialize
        System.Windows.Forms.Application.EnableVisualStyles()
        FillBCSystemCollections()
    End Sub
    ' Returns reference to existing layouts collection: BCLayoutDescription objects
    Public Function GetLayouts() Implements DalriVan.IBCMainUI.GetLayouts
        ' Returns the shared collection itself. ReorderLayoutsByUserOrder later swaps in a new
        ' collection, so a reference taken before that keeps the old order.
        Return colExistingLayouts
    End Function
    ' Returns reference to existing objects collection: BCObjectDescription objects
    Public Function GetBCObjects() As Hashtable Implements DalriVan.IBCMainUI.GetBCObjects
        ' Returns the shared registry itself, so callers see, and can change, the same Hashtable
        ' that CreateObjectInstance and GetBCObjectName read.
        Return colExistingObjects
    End Function

    ''' <summary>
    ''' Builds the type name as ModuleName.ClassName and creates it, ignoring case, from the
    ''' module's registered DLL. An unknown module key, a missing file or any creation error returns
    ''' Nothing, and so does a class name that matches no type.
    ''' </summary>
    Public Function CreateObjectFromModule(ByVal ClassName As String, ByVal ModuleName As String) As Object Implements DalriVan.IBCMainUI.CreateObjectFromModule
        Try
            Dim BCModule As Assembly = System.Reflection.Assembly.LoadFrom(colExistingModules.Item(ModuleName).path)
            Return BCModule.CreateInstance(String.Format("{0}.{1}", ModuleName, ClassName), True)
        Catch ex As Exception
            Return Nothing
        End Try
    End Function
    ' Load modules collection from compiled DLLs
    Private Sub FillBCSystemCollections()

        ' For each registered module, loads its DLL, creates the type <Key>.DllHeader and calls
        ' its Inicialize. A module that fails at any step, for example because its path fell back
        ' to a folder, is skipped silently and the loop goes on with the next one.
        Dim currentAssembly As Assembly
        Dim currentModule As BCModuleDescription
        ' Fill from modules
        For Each currentModule In colExistingModules
            Try
                currentAssembly = Assembly.LoadFrom(currentModule.Path)
                Dim BCModuleHeader As BCHeader = CType(currentAssembly.CreateInstance(currentModule.Key & ".DllHeader", True), BCHeader)
                BCModuleHeader.Inicialize()
            Catch ex As Exception

            End Try
        Next
    End Sub

#End Region

#Region "UIO temp"
    ''' <summary>
    ''' Keeps one loaded object per OID (the first eight OIDR characters) in the per-instance cache.
    ''' On a hit the cached object is pointed at the full OIDR and read again, so all callers of one
    ''' OID share an instance that holds the latest OIDR. On a miss it loads the full OIDR, falls
    ''' back to the bare OID when that yields nothing, and caches whichever object came back. An
    ''' OIDR shorter than eight characters gives Nothing. Example: O00022001234 is cached under
    ''' O0002200.
    ''' </summary>
    Public Function GetObjectUIOtemp(ByVal OIDR As String, Optional ByVal boolWithoutDependedSources As Boolean = False) As BCObjectUIO
        If OIDR.Length < 8 Then Return Nothing
        If mvarTemporaryBCObjectsUIO.Contains(OIDR.Substring(0, 8)) Then
            GetObjectUIOtemp = mvarTemporaryBCObjectsUIO.Item(OIDR.Substring(0, 8))
            GetObjectUIOtemp.OIDR = OIDR
            GetObjectUIOtemp.Read(boolWithoutDependedSources)
        Else
            GetObjectUIOtemp = GetObjectUIO(OIDR, String.Empty, boolWithoutDependedSources)
            If GetObjectUIOtemp Is Nothing AndAlso OIDR.Length > 8 Then
                GetObjectUIOtemp = GetObjectUIO(OIDR.Substring(0, 8), boolWithoutDependedSources)
            End If
            If GetObjectUIOtemp Is Nothing Then Return Nothing
            mvarTemporaryBCObjectsUIO.Add(GetObjectUIOtemp, OIDR.Substring(0, 8))
        End If
    End Function
    ''' <summary>
    ''' Joins OID and ID with no separator, so O0002200 and 15 become O000220015.
    ''' </summary>
    Public Function GetObjectUIOtemp(ByVal OID As String, ByVal ID As Integer, Optional ByVal boolWithoutDependedSources As Boolean = False) As BCObjectUIO
        Return GetObjectUIOtemp(String.Format("{0}{1}", OID, ID), boolWithoutDependedSources)
    End Function
    ''' <summary>
    ''' Tries the full OIDR, then the bare OID, and returns Nothing when both give nothing or when
    ''' OIDR is shorter than eight characters.
    ''' </summary>
    Public Function GetObjectUIOtempOrDefault(ByVal OIDR As String, Optional ByVal boolWithoutDependedSources As Boolean = False) As BCObjectUIO
        If OIDR.Length < 8 Then Return Nothing
        GetObjectUIOtempOrDefault = GetObjectUIOtemp(OIDR, boolWithoutDependedSources)
        If GetObjectUIOtempOrDefault Is Nothing Then
            GetObjectUIOtempOrDefault = GetObjectUIOtemp(OIDR.Substring(0, 8), boolWithoutDependedSources)
        End If
    End Function
    Public Function GetObjectUIOtempOrDefault(ByVal OID As String, ByVal ID As Integer, Optional ByVal boolWithoutDependedSources As Boolean = False) As BCObjectUIO
        Return GetObjectUIOtempOrDefault(String.Format("{0}{1}", OID, ID), boolWithoutDependedSources)
    End Function
#End Region

    '//------------------------------------------------------------
    '//------------------------------------------------------------
    '// Konvertuoja BCObject UIO i UI10 formas desktopui
    '//
    '//------------------------------------------------------------
    '//------------------------------------------------------------
    Public Function ShowBCObjectModal(ByVal OIDR As String, Optional ByVal ParentWindow As Object = Nothing) As BCObjectUIO
        ' Takes the OID's factory object, lets it build the form for the full OIDR, and hands that
        ' form to the Object overload.
        Return ShowBCObjectModal(GetObjectUI(OIDR.Substring(0, 8)).PrepareBCObjectForDesktop(OIDR), ParentWindow)
    End Function
    Public Function ShowBCObjectModal(ByVal BCObjectUIO As BCObjectUIO, Optional ByVal ParentWindow As Object = Nothing) As BCObjectUIO
        If BCObjectUIO Is Nothing Then Return Nothing
        ' Lets the object build its own desktop form before the dialog is shown.
        Return ShowBCObjectModal(BCObjectUIO.PrepareBCObjectForDesktop(BCObjectUIO), ParentWindow)
    End Function
    ''' <summary>
    ''' Wraps the form in frmBCObjectModal, sized to 80% of the parent's height and 90% of its width
    ''' and centred on the parent; the parent defaults to the shared BCInterface. Parent members are
    ''' read late-bound, so a Nothing parent, or one without these members, falls back to the screen
    ''' working area. Example: a parent at (100,50) sized 1000x800 gives a 900x640 dialog at
    ''' (150,130). A Nothing form gives Nothing.
    ''' </summary>
    Public Function ShowBCObjectModal(ByVal frmBCObject As Object, Optional ByVal ParentWindow As Object = Nothing) As BCObjectUIO
        If frmBCObject Is Nothing Then Return Nothing
        Dim frmBCObjectModal As New frmBCObjectModal

        If ParentWindow Is Nothing Then
            ParentWindow = BCInterface
        End If

        frmBCObjectModal.BCObjectFrm = frmBCObject
        Try
            frmBCObjectModal.Height = ParentWindow.Height * 0.8
            frmBCObjectModal.Width = ParentWindow.width * 0.9
            '//
            frmBCObjectModal.Left = ParentWindow.Left + ((ParentWindow.Width - frmBCObjectModal.Width) / 2)
            frmBCObjectModal.Top = ParentWindow.Top + ((ParentWindow.Height - frmBCObjectModal.Height) / 2)
        Catch ex As Exception
            frmBCObjectModal.Height = My.Computer.Screen.WorkingArea.Height * 0.8
            frmBCObjectModal.Width = My.Computer.Screen.WorkingArea.Width * 0.9
            '//
            frmBCObjectModal.Left = My.Computer.Screen.WorkingArea.Left + ((My.Computer.Screen.WorkingArea.Width - frmBCObjectModal.Width) / 2)
            frmBCObjectModal.Top = My.Computer.Screen.WorkingArea.Top + ((My.Computer.Screen.WorkingArea.Height - frmBCObjectModal.Height) / 2)
        End Try

        ' Setting the caption and hiding the Close and New buttons is best effort; a form lacking
        ' these members still opens.
        Try
            frmBCObjectModal.Text = frmBCObject.BCObjectUIO.Preview
            frmBCObject.btnClose.Visible = False
            frmBCObject.btnNew.Visible = False
        Catch ex As Exception

        End Try

        ' ShowDialog blocks until the user closes the dialog; the result is read before Dispose
        ' because the dialog cannot be used afterwards.
        frmBCObjectModal.ShowDialog(ParentWindow)

        Dim modalResult As BCObjectUIO = frmBCObjectModal.BCObjectUIO
        frmBCObjectModal.Dispose()
        Return modalResult


    End Function
    ''' <summary>
    ''' Lets the user pick a package file, remembering its folder in the Upgrade/Path setting, then
    ''' reads it, checks it against DBCurrent and runs its script through Method_TSQL2 with a
    ''' visible progress dialog. Cancelling the file dialog returns IsApplied False. ErrCode 4,
    ''' which the script runner sets for a cancelled check-code dialog or a failing $INFO batch, is
    ''' shown as information. Other errors are shown as errors and set IsError. Success shows the
    ''' version and SP number for a service pack, or a general message otherwise.
    ''' </summary>
    Public Function DBUpgrade(ByVal DBCurrent As DBUpgradeResult) As DBUpgradeResult
        DBUpgrade = New DBUpgradeResult

        DBUpgrade.IsApplied = True
        '///////////////////////////////
        Dim DBToUpgrade As String

        Using OpenFileDialog As New OpenFileDialog
            With OpenFileDialog
                .InitialDirectory = BCSystem.BCSettings.GetBCSettings("Upgrade", "Path", My.Computer.FileSystem.CurrentDirectory)
                If .ShowDialog <> System.Windows.Forms.DialogResult.OK Then
                    DBUpgrade.IsApplied = False
                    Exit Function
                Else
                    BCSystem.BCSettings.SaveBCSettings("Upgrade", "Path", IO.Path.GetDirectoryName(.FileName))
                End If
                DBToUpgrade = .FileName
            End With
        End Using

        Try
            ' A file neither reader understood returns that reader's result unchanged, with
            ' IsError set.
            DBUpgrade = OpenFileNew(DBToUpgrade)
            If DBUpgrade.IsError Then Exit Function
            '//////////
            DBUpgrade = CheckUpgrade(DBCurrent, DBUpgrade)
            If DBUpgrade.IsError OrElse Not DBUpgrade.IsApplied Then Exit Function
            '//////////
            Dim BOResult As DalriVan.BOResult
            BOResult = Methods(enumMethods.Method_TSQL2, DBUpgrade.SPSource, False)

            '//Pagal nauja logika UI neraso zinutes apie uzbaigima ar klaida UpdateDB viduje. Tuo tikslu turi but
            'direkrus message box.
            If BOResult.ErrCode = 4 Then
                MessageInformation(BOResult.ErrDescription)
                Exit Function
            End If

            If BOResult.ErrCode <> DalriVan.ErrorCodes.Err_Ok Then
                MessageError(String.Format(My.Resources.con_Message_Update11, vbNewLine, BOResult.ErrDescription))
                DBUpgrade.IsError = True
                Exit Function
            End If
            '//SP ivykdziu sekminga pranesim
            If DBUpgrade.IsSP Then
                MessageInformation(String.Format(My.Resources.con_Message_Update9, DBUpgrade.Version, DBUpgrade.SPNumber))
                Exit Function
            Else
                MessageInformation(My.Resources.con_Message_Update10)
            End If

        Catch ex As Exception
            DBUpgrade.IsError = True
            MessageError(ex.Message)
        End Try
        '///////////////////////////////
    End Function
    ''' <summary>
    ''' Skips every check when the configured database is master, ignoring case. Otherwise a
    ''' database at version 0 accepts only a package with SP number 1. A full package must be newer:
    ''' a higher version, or the same version with a higher SP number. A service pack must match the
    ''' current version, unless that is 0, and carry exactly the next SP number. Example: current
    ''' 5/3 accepts SP 5/4 but rejects 5/5, 5/3 and 6/4. A package with Info text also needs a Yes
    ''' in a prompt that names the server and database. Any exception returns the package with its
    ''' flags as they stood.
    ''' </summary>
    Private Function CheckUpgrade(ByVal DBCurrent As DBUpgradeResult, ByVal DBUpgradeTO As DBUpgradeResult) As DBUpgradeResult
        Try
            If BCSystem.BCSettings.ApplicationSettings.Database.ToUpper <> "MASTER" Then

                '//Original ddb
                If DBCurrent.Version = 0 AndAlso DBUpgradeTO.SPNumber <> 1 Then
                    DBUpgradeTO.IsApplied = False
                    Return DBUpgradeTO
                End If
                If Not DBUpgradeTO.IsSP Then
                    If DBCurrent.Version < DBUpgradeTO.Version OrElse
                        (DBCurrent.Version = DBUpgradeTO.Version AndAlso DBCurrent.SPNumber < DBUpgradeTO.SPNumber) Then
                    Else
                        MessageExclamation(String.Format(My.Resources.con_Message_Update4, DBUpgradeTO.Version, DBUpgradeTO.SPNumber, vbNewLine))
                        DBUpgradeTO.IsApplied = False
                        Return DBUpgradeTO
                    End If
                Else
                    If DBCurrent.Version <> DBUpgradeTO.Version AndAlso Not DBCurrent.Version = 0 Then
                        MessageExclamation(String.Format(My.Resources.con_Message_Update5, DBCurrent.Version, DBCurrent.SPNumber, DBUpgradeTO.Version, DBUpgradeTO.SPNumber))
                        DBUpgradeTO.IsApplied = False
                        Return DBUpgradeTO
                    End If
                    '//
                    If DBCurrent.SPNumber >= DBUpgradeTO.SPNumber Then
                        MessageExclamation(String.Format(My.Resources.con_Message_Update6, DBCurrent.Version, DBCurrent.SPNumber, DBUpgradeTO.Version, DBUpgradeTO.SPNumber))
                        DBUpgradeTO.IsApplied = False
                        Return DBUpgradeTO
                    End If
                    If DBCurrent.SPNumber + 1 <> DBUpgradeTO.SPNumber Then
                        MessageExclamation(String.Format(My.Resources.con_Message_Update7, DBCurrent.Version, DBCurrent.SPNumber, DBCurrent.SPNumber + 1, vbNewLine, DBUpgradeTO.SPNumber))
                        DBUpgradeTO.IsApplied = False
                        Return DBUpgradeTO
                    End If
                End If
                With BCSystem.BCSettings.ApplicationSettings
                    If DBUpgradeTO.Info.Length > 0 Then
                        If MessageBox.Show(String.Format(My.Resources.con_Message_Update8, DBUpgradeTO.Info, vbNewLine, .ServerName, .Database), BCMainUI.BCCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> Windows.Forms.DialogResult.Yes Then
                            DBUpgradeTO.IsApplied = False
                            Return DBUpgradeTO
                        End If
                    End If
                End With
            End If
        Catch ex As Exception
        End Try
        Return DBUpgradeTO
    End Function
    ''' <summary>
    ''' The compressed XML format is tried first; only when it reports IsError is the file handed to
    ''' the ADO recordset reader.
    ''' </summary>
    Private Function OpenFileNew(ByVal FilePath As String) As DBUpgradeResult
        OpenFileNew = OpenFileNewFormat(FilePath)
        If OpenFileNew.IsError = False Then Exit Function
        OpenFileNew = OpenFileWithAdo(FilePath)
    End Function
    ''' <summary>
    ''' XORs each byte with 255 in place and returns the same array, so the caller's array changes,
    ''' and applying it twice restores the input; 0x41 becomes 0xBE.
    ''' </summary>
    Private Shared Function CodeArray(ByVal Source() As Byte) As Byte()
        Dim i As Long
        For i = 0 To Source.Length - 1
            Source(i) = Source(i) Xor 255
        Next
        Return Source
    End Function
    ''' <summary>
    ''' Opens the file as a persisted ADO recordset through late binding and splits its first field
    ''' on #,,#. It needs four to eight parts: script, version, SP number and info, then an optional
    ''' type marker that must start with N (NOSP meaning a full package), and a seventh part read as
    ''' a post-SP flag when non-zero. With more than four parts the script is first passed through
    ''' Code. IsError starts True and is cleared only at the end, so each early exit reports an
    ''' error while IsApplied stays True.
    ''' </summary>
    Private Function OpenFileWithAdo(ByVal FullFileName As String) As DBUpgradeResult
        OpenFileWithAdo = New DBUpgradeResult

        OpenFileWithAdo.IsError = True
        OpenFileWithAdo.IsApplied = True
        OpenFileWithAdo.Info = String.Empty
        Try
            '//LateBinding
            Dim Recordset As Object
            Recordset = CreateObject("ADODB.Recordset")

            With Recordset
                .Open(FullFileName)
                If Err.Number <> 0 Then Exit Function
            End With

            Dim strData As String()
            strData = Split(Recordset.Fields(0).Value, "#,,#")

            Recordset.Close()
            Recordset = Nothing

            '//versijos numeris
            If UBound(strData) < 3 Or UBound(strData) > 7 Then Exit Function

            '//naujas failo formatas
            If UBound(strData) > 3 Then
                ' An empty fifth part makes Substring throw, which ends in the bad-format message.
                If strData(4).Substring(0, 1) <> "N" Then Exit Function
                strData(0) = Code(strData(0))
            End If
            Dim sFileName() As String
            sFileName = Split(FullFileName, "\")

            With OpenFileWithAdo
                '//versijos numeris
                .SPSource = strData(0)
                .Version = strData(1)
                .SPNumber = strData(2)
                .Info = strData(3)
                If UBound(strData) > 3 Then
                    ' Four-part files carry no type marker and always count as service packs.
                    .IsSP = strData(4) <> "NOSP"
                Else
                    .IsSP = True
                End If
                If UBound(strData) > 5 Then .IsPostSP = Val(strData(6)) <> 0
                .IsError = False
            End With


        Catch ex As Exception
            MessageExclamation(String.Format("{0}{1}{2}", My.Resources.con_Message_Update_BadFileFormat, vbNewLine, ex.Message))

            OpenFileWithAdo.IsError = True
            OpenFileWithAdo.IsApplied = False
        End Try

    End Function
    ''' <summary>
    ''' Reads the whole file, gunzips it, loads the XML into a DataSet and takes the first row of
    ''' the first table. Script holds bytes that are XOR-ed with 255 and decoded as UTF-16; Version,
    ''' Number, Information, IsSP and IsPostSP fill the rest. Any failure sets IsError and clears
    ''' IsApplied, so OpenFileNew falls back to the ADO reader. That includes a Nothing from
    ''' DecompressBCDataToByteArray, which makes the MemoryStream constructor throw.
    ''' </summary>
    Private Function OpenFileNewFormat(ByVal FullFileName As String) As DBUpgradeResult
        Dim BCDataSet As New DataSet
        OpenFileNewFormat = New DBUpgradeResult
        OpenFileNewFormat.IsError = False
        OpenFileNewFormat.IsApplied = True
        OpenFileNewFormat.Info = String.Empty
        '//
        Try
            '//
            Dim strData() As String
            '//
            Dim FS As New FileStream(FullFileName, FileMode.Open, FileAccess.Read)
            ' The reader's encoding has no effect on ReadBytes; the file is taken as raw bytes.
            Dim BR As New BinaryReader(FS, System.Text.Encoding.Unicode)
            '//
            Dim BCFileArray() As Byte
            BCFileArray = BR.ReadBytes(FS.Length)
            FS.Close()
            FS.Dispose()
            '//
            Dim SourceMemoryStream As New MemoryStream(DecompressBCDataToByteArray(BCFileArray))

            BCDataSet.ReadXml(SourceMemoryStream)

            '//
            Dim SourceDataTable As DataTable
            Dim SourceDataRow As DataRow
            SourceDataTable = BCDataSet.Tables(0)
            SourceDataRow = SourceDataTable.Rows(0)
            With OpenFileNewFormat
                '//
                .SPSource = System.Text.Encoding.Unicode.GetString(CodeArray(SourceDataRow.Item("Script")))
                '//versijos numeris
                .Version = SourceDataRow.Item("Version")
                .SPNumber = CInt(SourceDataRow.Item("Number"))
                .Info = CStr(SourceDataRow.Item("Information"))
                '//
                .IsSP = CInt(SourceDataRow.Item("IsSP")) <> 0
                .IsPostSP = CInt(SourceDataRow.Item("IsPostSP")) <> 0
            End With
        Catch ex As Exception
            OpenFileNewFormat.IsError = True
            OpenFileNewFormat.IsApplied = False
        End Try
    End Function

    ''' <summary>
    ''' Decompresses a GZip byte array in two passes. GetRealSize reads the stream to its end only
    ''' to count the bytes. A new GZipStream over the same MemoryStream, rewound to 0, then reads
    ''' the data into an array sized from that count. Both GZipStreams are built with leaveOpen
    ''' True, so closing the first does not close the MemoryStream the second needs. Any failure
    ''' returns Nothing.
    ''' </summary>
    Public Shared Function DecompressBCDataToByteArray(ByVal BCDateBytes() As Byte) As Byte()
        Try
            Dim BCDateMemoryStream As New MemoryStream(BCDateBytes)
            Dim gz As New System.IO.Compression.GZipStream(BCDateMemoryStream, System.IO.Compression.CompressionMode.Decompress, True)

            Dim unzipbytecount As Integer
            Dim bcbyte(0) As Byte
            Dim UnzippedLen As Integer


            ReDim bcbyte(3)
            BCDateMemoryStream.Position = BCDateMemoryStream.Length - 5
            BCDateMemoryStream.Read(bcbyte, 0, 4)
            BCDateMemoryStream.Position = 0

            '// Nauja logika, kuri visada suranda realu failo dydi, nepriklausomai uzsipilsisesta info apie dydi ar ne.
            UnzippedLen = GetRealSize(gz)
            gz.Close()
            gz.Dispose()
            ' A GZipStream cannot be rewound, so the second pass needs a fresh one.
            gz = New System.IO.Compression.GZipStream(BCDateMemoryStream, System.IO.Compression.CompressionMode.Decompress, True)
            gz.BaseStream.Position = 0

            ' ReDim takes an upper bound, so the array has UnzippedLen + 1 elements.
            ReDim bcbyte(UnzippedLen)
            unzipbytecount = gz.Read(bcbyte, 0, UnzippedLen)

            gz.Close()
            gz.Dispose()

            BCDateMemoryStream.Close()
            BCDateMemoryStream.Dispose()

            Return bcbyte
        Catch
            Return Nothing
        End Try
    End Function
    ' Funkcijina suranda integer dydi nepriklausomai nuo failo uzrasyto faile.
    Private Shared Function GetRealSize(ByVal gzip As System.IO.Compression.GZipStream) As Integer
        ' Dydis
        Dim size As Integer = 0
        ' Kiek baitu nuskaityta i buferi
        Dim got As Integer = 1
        ' Padarom neprotingai dideli buferi
        Dim buffer(gzip.BaseStream.Length + 100) As Byte

        ' Each Read asks for as many bytes as the compressed stream holds, into a buffer 100 bytes
        ' larger than that, and the loop stops when Read returns 0. Example: 1,000 compressed
        ' bytes that inflate to 5,000 are read in chunks of at most 1,000, and 5,000 is returned.
        ' The stream is left at its end.
        While got > 0
            ' Skaitom
            got = gzip.Read(buffer, 0, gzip.BaseStream.Length)

            ' Didinam dydi
            size += got
        End While

        Return size
    End Function

    ''' <summary>
    ''' Runs a script through the plain runner or the check-code aware one. Any exception becomes
    ''' ErrCode 16 with its message, and a Type outside the enum returns a fresh result untouched.
    ''' </summary>
    Public Function Methods(ByVal Type As enumMethods, Optional ByVal Params As String = "", Optional ByVal boolSilent As Boolean = True) As DalriVan.BOResult
        Methods = New DalriVan.BOResult
        Try
            Select Case Type
                Case Is = enumMethods.Method_TSQL
                    Methods = ExecuteTSQL(Params, boolSilent)
                Case Is = enumMethods.Method_TSQL2
                    Methods = ExecuteTSQL2(Params, boolSilent)
            End Select
        Catch ex As Exception
            Methods.ErrCode = 16
            Methods.ErrDescription = ex.Message
        End Try
    End Function
    Public Enum enumMethods
        Method_TSQL
        Method_TSQL2
    End Enum
    ''' <summary>
    ''' Without a $HEADER$ marker the whole text goes to UpdateDB. Otherwise each piece runs in
    ''' order. A piece containing $CHECKCODE$ is not executed but opens an authorization dialog for
    ''' the four characters after the marker, and cancelling stops everything with ErrCode 4. Every
    ''' other piece runs through UpdateDB, and the first error stops the loop. Example:
    ''' A$HEADER$x$CHECKCODE$0012$HEADER$B runs A, asks for code 0012, then runs B. Fewer than four
    ''' characters after the marker make Substring throw, which Methods turns into ErrCode 16.
    ''' </summary>
    Private Function ExecuteTSQL2(ByVal Params As String, ByVal boolSilent As Boolean) As DalriVan.BOResult
        Dim arr As String()
        arr = Split(Params, "$HEADER$")
        If arr.Length = 1 Then
            Return UpdateDB(Params, boolSilent)
        End If

        ' Starting at Err_Ok means a package made only of check-code pieces reports success.
        ExecuteTSQL2 = New DalriVan.BOResult With {.ErrCode = DalriVan.ErrorCodes.Err_Ok, .ErrDescription = String.Empty}
        '//

        For Each element As String In arr
            If element.Contains("$CHECKCODE$") Then
                Dim arr2 = Split(element, "$CHECKCODE$")
                If arr2.Length > 1 Then
                    Using Dialog As New frmAuthorizationCodeShort
                        Dialog.SPNumber = arr2(1).Substring(0, 4)
                        If Dialog.ShowDialog <> System.Windows.Forms.DialogResult.OK Then
                            Return New DalriVan.BOResult With {.ErrCode = 4, .ErrDescription = My.Resources.Resources.conRegistration_UpdateCanceled}
                        End If
                    End Using
                End If
            Else
                ExecuteTSQL2 = UpdateDB(element, boolSilent)
                If ExecuteTSQL2.ErrCode <> DalriVan.ErrorCodes.Err_Ok Then Exit Function
            End If
        Next
    End Function
    ''' <summary>
    ''' Splits the script into batches on a line holding only GO between CRLFs, matched without
    ''' regard to case, and retries with bare LF line ends when that gives a single batch. Blank
    ''' batches are not executed. Each other batch runs through Execute, and the progress dialog,
    ''' when not silent, advances one step per batch. The loop stops at the first failing batch
    ''' unless marker text in the batch says otherwise.
    ''' </summary>
    Private Function UpdateDB(ByVal Params As String, ByVal boolSilent As Boolean) As DalriVan.BOResult
        Dim arr As String()
        Dim ErrDescription As String

        arr = Split(Params, String.Format("{0}GO{0}", vbNewLine), , CompareMethod.Text)
        Dim arrUB = arr.Length
        If arrUB = 1 Then
            arr = Split(Params, String.Format("{0}GO{0}", vbLf), , CompareMethod.Text)
            arrUB = arr.Length
        End If
        '//
        Dim progressBarDialog As ProgressDialog = Nothing
        If Not boolSilent Then
            progressBarDialog = New ProgressDialog
            ' ProgressBar's default Step is 10, so a maximum of (batches + 1) * 10 leaves the bar
            ' one step short of full after the last batch.
            progressBarDialog.ProgressBar.Maximum = (arrUB + 1) * 10
            progressBarDialog.Show()
        End If

        Dim TestStarted As Boolean = False
        UpdateDB = New DalriVan.BOResult

        Dim i As Integer
        For Each Element As String In arr
            ' A failing batch that contains $TESTSTART switches to test mode; if that batch
            ' succeeds nothing changes, and the guarded block runs normally.
            If Not TestStarted And Not Element.Trim.Length = 0 Then
                UpdateDB = mdlBCMainUI.Execute(Element, False)
                TestStarted = (UpdateDB.ErrCode <> DalriVan.ErrorCodes.Err_Ok AndAlso Element.IndexOf("$TESTSTART", StringComparison.OrdinalIgnoreCase) >= 0)
            End If
            If Not boolSilent Then
                progressBarDialog.ProgressBar.PerformStep()
                Application.DoEvents()
            End If
            '//
            If Not TestStarted AndAlso UpdateDB.ErrCode <> DalriVan.ErrorCodes.Err_Ok AndAlso Not Element.IndexOf("$NOERROR", StringComparison.OrdinalIgnoreCase) >= 0 Then

                ' A failure without $NOERROR ends the run. With $INFO the server message is kept
                ' as it is and ErrCode becomes 4; otherwise the description is prefixed with SQL:
                ' and the first 500 characters of the batch.
                UpdateDB.ErrCode = UpdateDB.ErrCode
                If Element.IndexOf("$INFO", StringComparison.OrdinalIgnoreCase) < 0 Then
                    i = 500
                    If Element.Length < i Then
                        i = Element.Length
                    End If
                    UpdateDB.ErrDescription = String.Format("SQL:{0}{1}{2}", Element.Substring(0, i), vbNewLine, UpdateDB.ErrDescription)
                Else
                    '// Daugiau nevykdom s.p jei noinfo. Exitinam update cikle
                    UpdateDB.ErrCode = 4
                End If
                If Not boolSilent Then progressBarDialog.Close()
                Exit Function
            End If
            ' In test mode errors are cleared and the following batches are not executed, up to
            ' and including the batch containing $TESTEND. Example: batches A ($TESTSTART, fails),
            ' B, C ($TESTEND) and D run as A, then D; if A succeeds, all four run.
            If TestStarted Then
                UpdateDB.ErrDescription = String.Empty
                UpdateDB.ErrCode = 0
                TestStarted = Element.IndexOf("$TESTEND", StringComparison.OrdinalIgnoreCase) < 0
            End If
        Next
        ' With three or more batches, a USE statement returns the connection to the configured
        ' database in case the script switched it; its result replaces the script's result.
        If arrUB > 2 Then UpdateDB = mdlBCMainUI.Execute(String.Format("USE {0}", BCSettings.ApplicationSettings.Database), True)
        If Not boolSilent Then progressBarDialog.Close()
    End Function

    ''' <summary>
    ''' Same batch loop as UpdateDB, but Execute gets True as its second argument, and arrUB is an
    ''' upper bound rather than a count, so the closing USE runs only with four or more batches.
    ''' </summary>
    Private Function ExecuteTSQL(ByVal Params As String, ByVal boolSilent As Boolean) As DalriVan.BOResult
        Dim arr As String()
        Dim TestStarted As Boolean = False
        Dim ErrDescription As String
        Dim progressBarDialog As ProgressDialog = Nothing
        ExecuteTSQL = New DalriVan.BOResult
        arr = Split(Params, String.Format("{0}GO{0}", vbNewLine), , CompareMethod.Text)
        Dim arrUB = arr.GetUpperBound(0)
        If arrUB = 0 Then
            arr = Split(Params, String.Format("{0}GO{0}", vbLf), , CompareMethod.Text)
            arrUB = arr.GetUpperBound(0)
        End If
        If Not boolSilent Then
            progressBarDialog = New ProgressDialog
            progressBarDialog.ProgressBar.Maximum = (arr.GetUpperBound(0) + 1) * 10
            progressBarDialog.Show()
        End If

        Dim i As Integer
        For Each Element As String In arr
            If Not TestStarted And Not Element.Trim.Length = 0 Then
                ExecuteTSQL = mdlBCMainUI.Execute(Element, True)
                TestStarted = (ExecuteTSQL.ErrCode <> DalriVan.ErrorCodes.Err_Ok AndAlso Element.IndexOf("$TESTSTART", StringComparison.OrdinalIgnoreCase) >= 0)
            End If
            If Not boolSilent Then
                progressBarDialog.ProgressBar.PerformStep()
                Application.DoEvents()
            End If
            If Not TestStarted AndAlso ExecuteTSQL.ErrCode <> DalriVan.ErrorCodes.Err_Ok AndAlso Not Element.IndexOf("$NOERROR", StringComparison.OrdinalIgnoreCase) >= 0 Then
                ExecuteTSQL.ErrCode = ExecuteTSQL.ErrCode
                If Element.IndexOf("$INFO", StringComparison.OrdinalIgnoreCase) < 0 Then
                    i = 500
                    If Element.Length < i Then
                        i = Element.Length
                    End If
                    ExecuteTSQL.ErrDescription = String.Format("SQL:{0}{1}{2}", Element.Substring(0, i), vbNewLine, ExecuteTSQL.ErrDescription)
                Else
                    '// Daugiau nevykdom s.p jei noinfo. Exitinam update cikle
                    ExecuteTSQL.ErrCode = 4
                End If
                If Not boolSilent Then progressBarDialog.Close()
                Exit Function
            End If
            If TestStarted Then
                ExecuteTSQL.ErrDescription = String.Empty
                ExecuteTSQL.ErrCode = 0
                TestStarted = Element.IndexOf("$TESTEND", StringComparison.OrdinalIgnoreCase) < 0
            End If
        Next
        If arrUB > 2 Then ExecuteTSQL = mdlBCMainUI.Execute(String.Format("USE {0}", BCSettings.ApplicationSettings.Database), True)
        If Not boolSilent Then progressBarDialog.Close()
    End Function
    ''' <summary>
    ''' Runs a named procedure through GetDS; unlike the enum overload, this one has no exception
    ''' handler of its own.
    ''' </summary>
    Public Function Methods(ByVal Name As String, Optional ByVal Params As String = "", Optional ByVal boolWithTransaction As Boolean = True) As DalriVan.BOResult
        Return GetDS(Name, Params, False, Nothing, "", boolWithTransaction, 0)
    End Function

    ''' <summary>
    ''' Rebuilds the shared layout collection. Layouts named in the user's
    ''' BC_GetLayoutOrderedListByUserID result come first, in that order, then each remaining layout
    ''' in its previous order, all keyed by ID. Ids the registry does not hold are skipped. Without
    ''' a user row the order stays as it was, and a failed query exits before anything is changed.
    ''' </summary>
    Public Sub ReorderLayoutsByUserOrder()
        Dim CurrentLayout As BCLayoutDescription
        Dim OrderedLayouts As New Collection
        Dim UserID As Integer
        Dim LayoutRow As DataRow
        Dim BOResult As DalriVan.BOResult
        If BCSettings.UserSettings.Row IsNot Nothing Then
            UserID = CInt(BCSettings.UserSettings.Row("ID"))
            BOResult = Properties("BC_GetLayoutOrderedListByUserID", UserID.ToString, "BCLayoutOrder")
            If BOResult.ErrCode <> DalriVan.ErrorCodes.Err_Ok Then Exit Sub
            For Each LayoutRow In BOResult.Ds.Tables(0).Rows
                If colExistingLayouts.Contains(CStr(LayoutRow("LayoutID"))) Then
                    CurrentLayout = colExistingLayouts.Item(LayoutRow("LayoutID"))
                    OrderedLayouts.Add(CurrentLayout, CurrentLayout.ID)
                End If
            Next
            BOResult = Nothing
        End If
        For Each CurrentLayout In colExistingLayouts
            If Not OrderedLayouts.Contains(CurrentLayout.ID) Then
                OrderedLayouts.Add(CurrentLayout, CurrentLayout.ID)
            End If
        Next
        colExistingLayouts = OrderedLayouts
    End Sub

#Region "GetBCObjects"
    ''' <summary>
    ''' Keeps one factory object per OID in the per-instance cache, separate from the loaded objects
    ''' of GetObjectUIOtemp. GetBCObject, GetBCObjectUIOWithErrors and PrepareBCObjectForDesktop are
    ''' reached through it. An empty OIDR gives Nothing, and a failed creation is not cached, so the
    ''' next call tries again.
    ''' </summary>
    Public Function GetObjectUI(ByVal OIDR As String) As BCObjectUIO

        If OIDR.Length = 0 Then Return Nothing
        If mvarTemporaryBCObjectsUI.Contains(OIDR.Substring(0, 8)) Then
            GetObjectUI = mvarTemporaryBCObjectsUI.Item(OIDR.Substring(0, 8))
        Else
            GetObjectUI = CreateObjectInstance(OIDR)
            If GetObjectUI Is Nothing Then Return Nothing
            mvarTemporaryBCObjectsUI.Add(GetObjectUI, OIDR.Substring(0, 8))
        End If
    End Function
#End Region

#Region "PutBCObjectToDesktop"
    ''' <summary>
    ''' Puts an object form on the host desktop. Depending on the path it returns Nothing, the form
    ''' when boolReturnForm is set, or a Boolean that is False when the form is missing or a handler
    ''' set Cancel. In legacy mode, an OID that no handler reports as initialized goes to the legacy
    ''' desktop instead, and Nothing is returned.
    ''' </summary>
    Public Function PutBCObjectToDesktop(ByVal OIDR As String, Optional ByVal boolReturnForm As Boolean = False) As Object
        '//-------------------------------------------------------------------------
        '// Funcija is SystemMain desktop pogeidyje

        Dim BCDeskTopEventArgs As BCDeskTopEventArgs
        Dim frmBCObject As Object
        Dim ObjectUIO As BCObjectUIO

        If IsLegacyBCInterface AndAlso OIDR.Length >= 8 Then
            Dim IsInicializedNETObject As Boolean = False
            '//
            RaiseEventIsInicializedNETObject(OIDR.Substring(0, 8), IsInicializedNETObject)
            If Not IsInicializedNETObject Then
                RaiseEventAddBCObjectToDesktopForLegacyInterface(OIDR)
                Return Nothing
            End If
        End If
        ObjectUIO = GetObjectUI(OIDR)

        If ObjectUIO Is Nothing Then Return Nothing
        '//---------------------
        '// Suformuoja BCOBjectUIO ir issaugo ji
        frmBCObject = ObjectUIO.PrepareBCObjectForDesktop(OIDR)

        ' When the requested OIDR contains O0100100 and the prepared form carries a non-empty OIDR
        ' whose first six characters differ from those of O0001401, the desktop is given the
        ' form's OIDR instead. A Nothing form, or one without BCObjectUIO, lands in the empty
        ' Catch.
        Try
            Dim OIDR1 As String = frmBCObject.BCObjectUIO.OIDR
            If OIDR1.Length > 0 AndAlso OIDR1.Substring(0, 6) <> "O0001401".Substring(0, 6) Then
                If OIDR.Contains("O0100100") Then
                    OIDR = OIDR1
                End If
            End If

        Catch ex As Exception

        End Try

        If frmBCObject Is Nothing Then
            If boolReturnForm Then Return Nothing
            Return False
        End If
        '//---------------------
        '// Iniciolizuoja desktopo pagrindinius parametrus ir kreipiasi i main desktopa kad butu itrauktas objektas
        BCDeskTopEventArgs = New BCDeskTopEventArgs
        With BCDeskTopEventArgs
            .OIDR = OIDR
            .Form = frmBCObject
        End With
        RaiseEventAddBCObjectToDesktop(ObjectUIO, BCDeskTopEventArgs)
        If boolReturnForm Then Return frmBCObject
        Return Not BCDeskTopEventArgs.Cancel
    End Function
#End Region

#Region "GetBCObjectHeader"
    Private fieldObjectName As String
    ''' <summary>
    ''' Resolves a display name from the registry first, otherwise from the ObjectsHeaders table,
    ''' which is loaded on the first such call and kept for the instance's lifetime. The column is
    ''' Caption_ plus the culture name, such as Caption_en-US, or OName when that column is missing.
    ''' It is chosen at load time, so a later culture change is not reflected. A failed load leaves
    ''' the table Nothing, so the next call retries. Unknown OIDs, and OIDs shorter than eight
    ''' characters, give an empty string.
    ''' </summary>
    Public Function GetBCObjectName(ByVal OID As String) As String
        If OID.Length < 8 Then Return String.Empty
        If colExistingObjects.ContainsKey(OID) Then
            Return CType(colExistingObjects.Item(OID), BCObjectDescription).Name
        End If
        Dim BOResult As DalriVan.BOResult
        Dim _row As DataRow

        If tblObjectHeaders Is Nothing Then
            BOResult = GetDS("select * from ObjectsHeaders", "NATIVE", False, Nothing, "", True, 0)
            If BOResult.ErrCode <> DalriVan.ErrorCodes.Err_Ok Then Return String.Empty
            tblObjectHeaders = BOResult.Table
            '//
            fieldObjectName = String.Format("Caption_{0}", BCSettings.ApplicationSettings.CultureName)
            If Not tblObjectHeaders.Columns.Contains(fieldObjectName) Then
                fieldObjectName = "OName"
            End If
            '//
            BOResult = Nothing
        End If

        _row = (From row As DataRow In tblObjectHeaders.Rows Where row.Item("OID") = OID).FirstOrDefault
        If _row IsNot Nothing Then
            Return _row.Item(fieldObjectName).ToString
        End If
        Return String.Empty
    End Function
    ' Laikina kintamojo reiksme
    Private tblObjectHeaders As DataTable
#End Region

    ''' <summary>
    ''' Creates a factory object from the registry. It looks up the first eight OIDR characters, and
    ''' if those are missing, the first six plus 00, so O0002215 falls back to O0002200. The
    ''' description's DLL names both the module key and the namespace, and its ClassName names the
    ''' type. The new object's OID is always the first eight OIDR characters, even when the fallback
    ''' key was used. A missing type makes the OID assignment throw; that and any load error give
    ''' Nothing.
    ''' </summary>
    Private Function CreateObjectInstance(ByVal OIDR As String) As BCObjectUIO
        '//
        '// Grazina objekta pagal objekto klases pavadinima ir jo modulio pavadinima
        '//
        If OIDR.Length < 8 Then Return Nothing
        Dim CurrentBCObjectDescription As BCObjectDescription
        Dim CurrentBCObject As BCObjectUIO

        Dim OID As String = OIDR.Substring(0, 8)
        '//Bandome rasti elementa classe
        If Not colExistingObjects.ContainsKey(OID) Then
            OID = String.Format("{0}00", OIDR.Substring(0, 6))
            If Not colExistingObjects.ContainsKey(OID) Then Return Nothing

        End If
        CurrentBCObjectDescription = colExistingObjects.Item(OID)

        Try
            '// Create calss instance
            Dim BCModule As Assembly
            BCModule = System.Reflection.Assembly.LoadFrom(colExistingModules.Item(CurrentBCObjectDescription.DLL).path)
            CurrentBCObject = BCModule.CreateInstance(String.Format("{0}.{1}", CurrentBCObjectDescription.DLL, CurrentBCObjectDescription.ClassName), True)
            '// Assign OID
            CurrentBCObject.OID = OIDR.Substring(0, 8)
            Return CurrentBCObject
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Finds the currency by code through the currency object O0002200 and GetCurrencyByCode. It
    ''' then loads that currency's own object from the row's OIDR and asks it for Prop_SumByWords
    ''' with the amount, the with-name flag and the language. Both objects come from
    ''' GetObjectUIOtemp, so when the row's OIDR starts with the same eight characters, the cached
    ''' instance is pointed at the new OIDR and read again. A missing object, an empty lookup or any
    ''' error gives an empty string.
    ''' </summary>
    Public Function GetSumByWords(ByVal dSum As Decimal,
                                  ByVal sCurrCode As String,
                                  Optional ByVal boolWithCurrName As Boolean = True,
                                  Optional ByVal Language As String = "") As String
        '//Currency object
        Dim BCCurrencyUIO As BCObjectUIO
        Dim BOResult As DalriVan.BOResultCommon
        '// Get currency object
        BCCurrencyUIO = GetObjectUIOtemp("O0002200", False)
        If BCCurrencyUIO Is Nothing Then Return String.Empty
        Dim BOResultCurrency As DalriVan.BOResult = BCCurrencyUIO.Properties("GetCurrencyByCode", sCurrCode)
        BCCurrencyUIO = Nothing
        If BOResultCurrency.ErrCode <> DalriVan.ErrorCodes.Err_Ok OrElse BOResultCurrency.Rows.Count = 0 Then Return String.Empty

        BCCurrencyUIO = GetObjectUIOtemp(CStr(BOResultCurrency.Row.Item("OIDR")), False)
        If BCCurrencyUIO Is Nothing Then Return String.Empty
        BOResult = BCCurrencyUIO.Properties(Prop_SumByWords, dSum, boolWithCurrName, Language)

        If BOResult.ErrCode <> DalriVan.ErrorCodes.Err_Ok Then Return String.Empty
        Return CStr(BOResult.BCProperty)
    End Function

#Region "Events"

#Region "AddImageToConnectionEvent"

    Public Event AddImageToContainer(ByVal Key As String, ByVal Image16 As System.Drawing.Icon, ByVal Image32 As System.Drawing.Icon)
    ''' <summary>
    ''' Handlers receive both icon sizes for Key. A handler's exception is swallowed, and the
    ''' handlers after it are skipped, since a multicast invocation stops at the first exception.
    ''' The RaiseEvent wrappers below follow the same pattern.
    ''' </summary>
    Friend Sub RaiseEventAddImageToContainer(ByVal Key As String, ByVal Image16 As System.Drawing.Icon, ByVal Image32 As System.Drawing.Icon)
        Try
            RaiseEvent AddImageToContainer(Key, Image16, Image32)
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "AddBCObjectToDesktopEvent"
    Public Event AddBCObjectToDesktop(ByVal Sender As Object, ByVal e As BCDeskTopEventArgs)
    ''' <summary>
    ''' Sender is normally the factory object; a handler may set e.Cancel, which
    ''' PutBCObjectToDesktop reads after this returns.
    ''' </summary>
    Public Sub RaiseEventAddBCObjectToDesktop(ByVal Sender As Object, ByVal e As BCDeskTopEventArgs)
        Try
            RaiseEvent AddBCObjectToDesktop(Sender, e)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Sender is Nothing and Form holds the OIDR string. That string may carry #EventName#GUID from
    ''' the delegate overload of PutBCObjectToDesktop, so handlers must not assume Form is a form.
    ''' </summary>
    Public Sub RaiseEventAddBCObjectToDesktopForLegacyInterface(ByVal OIDR As String)
        Try
            Dim Sender As Object = Nothing
            Dim e As New BCDeskTopEventArgs
            e.OIDR = OIDR
            e.Form = OIDR
            RaiseEvent AddBCObjectToDesktop(Sender, e)
        Catch ex As Exception
        End Try
    End Sub
#End Region
#Region "RemoveBCObjectFromDesktopEvent"
    Public Event RemoveBCObjectFromDesktop(ByVal OIDR As String, ByVal Force As Boolean)
    Public Sub RaiseEventRemoveBCObjectFromDesktop(ByVal OIDR As String, Optional ByVal Force As Boolean = False)
        Try
            RaiseEvent RemoveBCObjectFromDesktop(OIDR, Force)
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "RefreshObjectOnDesktopEvent"
    Public Event RefreshObjectOnDesktop(ByVal OIDR As String)
    Public Sub RaiseEventRefreshObjectOnDesktop(ByVal OIDR As String)
        Try
            RaiseEvent RefreshObjectOnDesktop(OIDR)
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "RefreshNodeEvent"
    Public Event RefreshNode(ByVal Node As Object, ByVal TableFind As DataTable, ByVal FindString As String)
    Public Sub RaiseEventRefreshNode(ByVal Node As Object, ByVal TableFind As DataTable, ByVal FindString As String)
        Try
            RaiseEvent RefreshNode(Node, TableFind, FindString)
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "FormLoaded"
    Public Event FormLoaded(ByVal Sender As Object, ByVal e As BCDeskTopEventArgs)
    Public Sub RaiseEventFormLoaded(ByVal Sender As Object, ByVal e As BCDeskTopEventArgs)
        Try
            RaiseEvent FormLoaded(Sender, e)
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "IsCanPutToDesktopEvent"
    Public Event IsCanPutToDesktop(ByVal OIDR As String, ByRef IsCanPutToDesktop As Boolean)
    ''' <summary>
    ''' IsCanPutToDesktop is ByRef, so the value a handler assigns comes back to the caller. With no
    ''' handlers, or when the first handler throws, the caller's value stays as it was.
    ''' </summary>
    Public Sub RaiseEventIsCanPutToDesktop(ByVal OIDR As String, ByRef IsCanPutToDesktop As Boolean)
        Try
            RaiseEvent IsCanPutToDesktop(OIDR, IsCanPutToDesktop)
        Catch ex As Exception

        End Try
    End Sub
#End Region

#Region "IsInicializedNETObjectEvent"
    '//Nustato, ar objektas yra inicializuotas. Kitu atveju (jei ne) UI kuriamas atveria Auditu Browser'i
    Public Event IsInicializedNETObject(ByVal OIDR As String, ByRef IsInicializedNETObject As Boolean)
    ''' <summary>
    ''' Handlers set the ByRef flag to True when the OID's .NET object is available. Both
    ''' PutBCObjectToDesktop overloads start from False, so in legacy mode, with no handler
    ''' attached, every OID is treated as not initialized.
    ''' </summary>
    Public Sub RaiseEventIsInicializedNETObject(ByVal OIDR As String, ByRef IsInicializedNETObject As Boolean)
        Try
            RaiseEvent IsInicializedNETObject(OIDR, IsInicializedNETObject)
        Catch ex As Exception

        End Try
    End Sub
#End Region

#End Region

    ''' <summary>
    ''' Settings are shared by all instances and created once with the class.
    ''' </summary>
    Public Shared ReadOnly Property BCSettings() As BCSettings
        Get
            Return _BCSettings
        End Get
    End Property
    Private Shared _BCSettings As New BCSettings

    ''' <summary>
    ''' Default parent window for ShowBCObjectModal, read late-bound.
    ''' </summary>
    Public Shared Property BCInterface As Object

    '//-------------------------------------------------------------
    '// MessageBox
#Region "MessageBox functions"
    ''' <summary>
    ''' Every message box in this group uses BCCaption as its title.
    ''' </summary>
    Public Shared Function MessageQuestionYesNo(ByVal Message As String) As DialogResult
        Return MessageBox.Show(Message, BCMainUI.BCCaption, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
    End Function
    Public Shared Sub MessageError(ByVal Message As String)
        MessageBox.Show(Message, BCMainUI.BCCaption, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
    Public Shared Sub MessageExclamation(ByVal Message As String)
        MessageBox.Show(Message, BCMainUI.BCCaption, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub
    Public Shared Function MessageExclamationQuery(ByVal Message As String, Optional ByVal MessageBoxButtons As MessageBoxButtons = Windows.Forms.MessageBoxButtons.OKCancel) As Windows.Forms.DialogResult
        Return MessageBox.Show(Message, BCMainUI.BCCaption, MessageBoxButtons, MessageBoxIcon.Exclamation)
    End Function
    Public Shared Sub MessageInformation(ByVal Message As String)
        MessageBox.Show(Message, BCMainUI.BCCaption, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
#End Region

#Region "misc functions"
    ''' <summary>
    ''' Decides whether a key may be typed into txtChecked, treating KeyCode as a character code.
    ''' Back is always allowed, and so are digits (Keys.D0 to Keys.D9 equal the codes of 0 to 9). A
    ''' minus sign (45) is allowed only with WithNegative and no minus already in the text. A comma
    ''' (44) or period (46) is allowed only with WithDecimals and neither separator present. The
    ''' caret position is not checked. Examples with decimals on: text 12 with key 46 gives True,
    ''' text 1.2 with key 44 gives False.
    ''' </summary>
    Public Shared Function CheckKeyPress(ByVal KeyCode As Object, ByRef txtChecked As TextBox, Optional ByVal WithDecimals As Boolean = False, Optional ByVal WithNegative As Boolean = False) As Boolean
        Dim boolNumeric As Boolean = False
        Dim boolNegative As Boolean = False
        Dim boolDecimal As Boolean = False
        CheckKeyPress = False
        If KeyCode = Keys.Back Then CheckKeyPress = True : Exit Function
        boolNumeric = Not (KeyCode < Keys.D0 OrElse KeyCode > Keys.D9)
        If Not (WithDecimals Or WithNegative) Then CheckKeyPress = boolNumeric : Exit Function
        If WithNegative Then boolNegative = Not (KeyCode <> 45 OrElse txtChecked.Text.IndexOf("-") >= 0)
        If WithDecimals Then
            boolDecimal = (KeyCode = 44 OrElse KeyCode = 46) AndAlso (InStr(1, txtChecked.Text, ",") = 0) AndAlso (InStr(1, txtChecked.Text, ".") = 0)
        End If
        If (Not boolNumeric) AndAlso (Not boolNegative) AndAlso (Not boolDecimal) Then CheckKeyPress = False : Exit Function
        Return True
    End Function
    ''' <summary>
    ''' Fills con_AuditInfo with the creator, creation date, updater and update date from the
    ''' object's fields; a Nothing object or a missing field gives an empty string.
    ''' </summary>
    Public Shared Function FillAuditInfo(ByVal BCObjectUIO As BCObjectUIO) As String
        Try
            With BCObjectUIO
                FillAuditInfo = String.Format(My.Resources.con_AuditInfo, _
                                              .Fields("CreatedByUser").ToString, _
                                              .Fields("CreationDate").ToString, _
                                              .Fields("UpdatedByUser").ToString, _
                                              .Fields("UpdateDate"))
            End With
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function
    ''' <summary>
    ''' XORs the ANSI code of each character with 255, so A (65) becomes the character with code
    ''' 190, and applying it twice restores single-byte text. OpenFileWithAdo uses it to recover the
    ''' script from files that carry a type marker.
    ''' </summary>
    Public Shared Function Code(ByVal Source As String) As String
        Dim sChar() As Char
        Dim char_Unicode As Char
        sChar = Source.ToCharArray
        Dim mvarValue As New System.Text.StringBuilder
        For Each char_Unicode In sChar
            mvarValue.Append(Chr(Asc(char_Unicode) Xor 255))
        Next
        Code = mvarValue.ToString
    End Function
    'Obsoleter procedure to work with old base
    Public Shared Function Code2(ByVal Source As String) As String
        ' Reads Source as consecutive three-digit decimal character codes, so 065066 becomes AB. A
        ' source shorter than three characters, a non-numeric group, or a length that is not a
        ' multiple of three gives an empty string; 0650 fails on its second group.
        If Source.Length < 3 Then Return String.Empty

        Dim mvarValue As New System.Text.StringBuilder
        Dim i As Integer
        Try
            For i = 0 To Len(Source) - 1 Step 3
                mvarValue.Append(Chr(Source.Substring(i, 3)))
            Next
        Catch ex As Exception
            Return String.Empty
        End Try
        Return mvarValue.ToString
    End Function
#End Region

#Region "ImageList"
    ''' <summary>
    ''' Per-instance image lists exposed through the interface, separate from the shared IList16 and
    ''' IList32.
    ''' </summary>
    Public Property ImageList32 As System.Windows.Forms.ImageList Implements DalriVan.IBCMainUI.ImageList32
    Private mvarImageList16 As System.Windows.Forms.ImageList
#End Region


    ''' <summary>
    ''' Uses the OID's factory object to load the object for OIDR and OType. A result whose OIDR
    ''' names a record (longer than eight characters) but has no Fields counts as not found. Nothing
    ''' comes back when the factory cannot be created, when loading yields nothing, or on any
    ''' exception.
    ''' </summary>
    Public Function GetObjectUIO(ByVal OIDR As String, ByVal OType As String, Optional ByVal boolWithoutDependedSources As Boolean = False) As Object Implements DalriVan.IBCMainUI.GetObjectUIO

        Dim BCObjectUIO As BCObjectUIO = Nothing
        Try
            Dim BCObjectUI As BCObjectUIO = GetObjectUI(OIDR)
            If BCObjectUI Is Nothing Then Return Nothing

            BCObjectUIO = BCObjectUI.GetBCObject(OIDR, OType, boolWithoutDependedSources)
            If BCObjectUIO IsNot Nothing AndAlso BCObjectUIO.OIDR.Length > 8 AndAlso BCObjectUIO.Fields Is Nothing Then
                BCObjectUIO = Nothing
            End If

            Return BCObjectUIO

        Catch ex As Exception
            BCObjectUIO = Nothing
        End Try
    End Function
    Public Function GetObjectUIO(ByVal OIDR As String, ByVal boolWithoutDependedSources As Boolean) As Object Implements DalriVan.IBCMainUI.GetObjectUIO
        Return GetObjectUIO(OIDR, String.Empty, boolWithoutDependedSources)
    End Function

    ''' <summary>
    ''' A Nothing OIDR gives Nothing; otherwise a failed record lookup falls back to the bare
    ''' eight-character OID.
    ''' </summary>
    Public Function GetObjectUIOorDefault(ByVal OIDR As String, ByVal boolWithoutDependedSources As Boolean) As Object Implements DalriVan.IBCMainUI.GetObjectUIOorDefault
        If OIDR Is Nothing Then Return Nothing
        Dim BCObjectUIO As BCObjectUIO = GetObjectUIO(OIDR, String.Empty, boolWithoutDependedSources)
        If BCObjectUIO Is Nothing AndAlso OIDR.Length > 8 Then
            BCObjectUIO = GetObjectUIO(OIDR.Substring(0, 8), String.Empty, boolWithoutDependedSources)
        End If
        Return BCObjectUIO
    End Function

    Public Function GetObjectUIO(ByVal OIDR As String) As Object Implements DalriVan.IBCMainUI.GetObjectUIO
        Return GetObjectUIO(OIDR, String.Empty, False)
    End Function

    Public Property ImageList16() As System.Windows.Forms.ImageList Implements DalriVan.IBCMainUI.ImageList16
        Get
            Return mvarImageList16
        End Get
        Set(ByVal value As System.Windows.Forms.ImageList)
            mvarImageList16 = value
        End Set
    End Property

    Public ReadOnly Property IsLegacyInterface() As Object Implements DalriVan.IBCMainUI.IsLegacyInterface
        Get
            Return IsLegacyBCInterface
        End Get
    End Property

    ''' <summary>
    ''' Reports failures instead of returning Nothing. A missing factory gives ErrCode 16 with a
    ''' fixed text, and an exception gives 16 with its message; otherwise the factory's own result
    ''' is returned unchanged.
    ''' </summary>
    Public Overridable Function GetObjectUIOWithErrors(ByVal OIDR As String, ByVal OType As String, Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BCObjectUIOResult Implements DalriVan.IBCMainUI.GetObjectUIOWithErrors
        Try
            'UIO objektas sukuriamas tuomet siekiant pirmaji karta uzloadinti informacija
            Dim myBCObjectUI As BCObjectUIO = GetObjectUI(OIDR)

            If myBCObjectUI Is Nothing Then
                Dim myBCObjectUIOResult = New DalriVan.BCObjectUIOResult
                myBCObjectUIOResult.ErrCode = 16
                myBCObjectUIOResult.ErrDescription = "Function BCMainUI.GetObjectUI can not create instance!"
                Return myBCObjectUIOResult
            End If

            Return myBCObjectUI.GetBCObjectUIOWithErrors(OIDR, OType, boolWithoutDependedSources)

        Catch ex As Exception
            Dim myBCObjectUIOResult = New DalriVan.BCObjectUIOResult
            myBCObjectUIOResult.ErrCode = 16
            myBCObjectUIOResult.ErrDescription = ex.Message
            Return myBCObjectUIOResult
        End Try
    End Function

    Public Overridable Function GetObjectUIOWithErrors(ByVal OIDR As String, ByVal boolWithoutDependedSources As Boolean) As DalriVan.BCObjectUIOResult Implements DalriVan.IBCMainUI.GetObjectUIOWithErrors

        Return GetObjectUIOWithErrors(OIDR, String.Empty, boolWithoutDependedSources)
    End Function

    Public Overridable Function GetObjectUIOWithErrors(ByVal OIDR As String) As DalriVan.BCObjectUIOResult Implements DalriVan.IBCMainUI.GetObjectUIOWithErrors
        Return GetObjectUIOWithErrors(OIDR, String.Empty, False)
    End Function

    ' Name the bookkeeping module uses for GetObjectUIOWithErrors.
    Public Function GetBCObjectUIOWithErrors(ByVal OIDR As String) As DalriVan.BCObjectUIOResult
        Return GetObjectUIOWithErrors(OIDR)
    End Function
#Region "Authorization"
    ''' <summary>
    ''' Number of extra pooled connections created after slot 0; with 3, the pools hold four slots,
    ''' numbered 0 to 3.
    ''' </summary>
    Public Shared Property maximumConnectionCount As Integer = 0
    ''' <summary>
    ''' When True, opening the main connection also fills the connection and transaction pools,
    ''' once.
    ''' </summary>
    Public Shared Property IsAvailableMultiConnectionMode As Boolean = False
    ''' <summary>
    ''' Assigned by Authorize from SetUpAuthorizationType.
    ''' </summary>
    Public Shared ReadOnly Property AuthorizationType As AuthorizationTypes = AuthorizationTypes.SyroLixFull
    Private Const LocalDB2012 As String = "(localdb)\v11.0"
    ''' <summary>
    ''' Authorize result codes. ERR_LOGIN_ATTACHED is a value that no failure path of Authorize gives.
    ''' </summary>
    Public Enum ErrCodeEnum
        NO_ERROR = 0
        ERR_LOGIN_ATTACHED = 32
    End Enum
    '// This is method should be invoked from .Net interface to perform the authorization process
    Public Function Authorize(ByVal UserName As String, ByVal UserPassword As String) As AuthorizeResult
        Dim AuthorizeResult As AuthorizeResult = UserAuthorize(UserName, UserPassword, BCSettings.ApplicationSettings.Database, BCSettings.ApplicationSettings.ServerName)
        If AuthorizeResult.ErrCode = 0 Then
            _AuthorizationType = SetUpAuthorizationType()
            If AuthorizationType = AuthorizationTypes.SyroLixNotAuthorized Then
                AuthorizeResult.ErrCode = 16
                AuthorizeResult.ErrDescription = My.Resources.con_Info_SyroLix5NotAuthorized
                CloseConnection(0)
                SqlClient.SqlConnection.ClearAllPools()
                ' As before any log-in: no connection for a data call to reopen, no user's or firm's row.
                MainConnection = Nothing
                ConnectionString = String.Empty
                BCSettings.UserSettings.Row = Nothing
                BCSettings.ApplicationSettings.MyCompanyInfo = Nothing
            ElseIf AuthorizationType = AuthorizationTypes.SyroLixFull Then
                Dim BOResult As DalriVan.BOResult = Methods("BC_A_CheckLoadCount", "NONE", True)
                AuthorizeResult.ErrCode = BOResult.ErrCode
                AuthorizeResult.ErrDescription = BOResult.ErrDescription
                If BOResult.ErrCode <> 0 Then
                    CloseConnection(0)
                    SqlClient.SqlConnection.ClearAllPools()
                End If
                BOResult = Nothing
            End If
        End If
        Return AuthorizeResult
    End Function

    ''' <summary>
    ''' Defaults to the full type; only a successful BC_A_GetAuthorizationType with a row replaces
    ''' it, with the integer in that row's first column.
    ''' </summary>
    Private Function SetUpAuthorizationType() As AuthorizationTypes
        Dim mvarAuthorizationType As AuthorizationTypes = AuthorizationTypes.SyroLixFull
        Dim BOResult As DalriVan.BOResult = Properties("BC_A_GetAuthorizationType", "NONE")
        If BOResult.ErrCode = DalriVan.ErrorCodes.Err_Ok AndAlso BOResult.Rows.Count > 0 Then
            mvarAuthorizationType = CInt(BOResult.Row(0))
        End If
        BOResult = Nothing
        Return mvarAuthorizationType
    End Function
    ''' <summary>
    ''' A LocalDB server name goes to its own routine and skips everything below. Otherwise a probe
    ''' connection checks server, database and credentials, and OpenMainConnection builds and opens
    ''' the real main connection. On success the connection parameters script runs, and the user and
    ''' firm rows are loaded into settings. Errors from the probe use ErrCode 8.
    ''' </summary>
    Private Overloads Function UserAuthorize(ByVal UserName As String, ByVal UserPassword As String, ByVal DataBaseName As String, ByVal ServerName As String) As AuthorizeResult
        ' First check LocalDb support
        If ServerName.ToUpper.Contains(LocalDB2012.ToUpper) Then
            Return UserAuthorizationLocalDB(UserName, UserPassword, DataBaseName, ServerName)
        End If
        ' Check SQL connectivity.

        Dim sqlConnectionStringBuilder As New SqlClient.SqlConnectionStringBuilder
        sqlConnectionStringBuilder.InitialCatalog = DataBaseName
        sqlConnectionStringBuilder.DataSource = ServerName
        sqlConnectionStringBuilder.UserID = UserName
        sqlConnectionStringBuilder.Password = UserPassword
        sqlConnectionStringBuilder.ApplicationName = BCSettings.ApplicationSettings.ApplicationName
        sqlConnectionStringBuilder.AsynchronousProcessing = True
        sqlConnectionStringBuilder.ConnectTimeout = 30
        sqlConnectionStringBuilder.MultipleActiveResultSets = True

        Dim sqlConnection As New SqlClient.SqlConnection(sqlConnectionStringBuilder.ConnectionString)

        ' The builder's password is replaced after the connection has taken the string, so the
        ' connection strings quoted in the error messages below show ???? instead of the password.
        sqlConnectionStringBuilder.Password = "????"

        Dim ConnectionCreditails As ConnectionCreditails

        Dim AuthorizeResult As New AuthorizeResult
        With AuthorizeResult
            .ErrCode = DalriVan.ErrorCodes.Err_Ok
            .ErrDescription = String.Empty
            .Ds = Nothing
            .UserOIDR = String.Empty
            .UserFullName = String.Empty
        End With

        Try
            sqlConnection.Open()
        Catch ex1 As SqlClient.SqlException

            AuthorizeResult.ErrCode = 8
            ' These two error numbers get the server-not-found message, and 18456 the
            ' bad-credentials message; every error also appends the server's own text.
            If ex1.Number = 11001 OrElse ex1.Number = 10060 Then
                AuthorizeResult.ErrDescription = My.Resources.con_info_SQLNotExist & vbNewLine & sqlConnectionStringBuilder.ConnectionString
            ElseIf ex1.Number = 18456 Then
                AuthorizeResult.ErrDescription = My.Resources.con_info_BadUserNameOrPassword
            End If
            AuthorizeResult.ErrDescription = AuthorizeResult.ErrDescription & vbNewLine & ex1.Message
            SqlClient.SqlConnection.ClearAllPools()
            Return AuthorizeResult
        Catch ex As Exception
            AuthorizeResult.ErrCode = 8
            AuthorizeResult.ErrDescription = ex.Message
            SqlClient.SqlConnection.ClearAllPools()
            Return AuthorizeResult
        End Try

        '// Check Concurent user rule

        ConnectionCreditails = OpenMainConnection(sqlConnection, UserName, UserPassword)

        ' A credentials or opening failure keeps its own code and gains the licence-count message.
        If ConnectionCreditails.ErrCode <> 0 Then
            AuthorizeResult.ErrCode = ConnectionCreditails.ErrCode
            AuthorizeResult.ErrDescription = My.Resources.con_info_NotGoodLicencesCount & vbNewLine & sqlConnectionStringBuilder.ConnectionString & vbNewLine & ConnectionCreditails.ErrDescription
            SqlClient.SqlConnection.ClearAllPools()
        End If

        ' The probe connection is disposed here; OpenMainConnection has already closed it.
        sqlConnection.Dispose()
        sqlConnection = Nothing

        If AuthorizeResult.ErrCode = 0 Then
            BCSettings.UserSettings.Name = UserName
            Dim BOResult As DalriVan.BOResult

            BOResult = Execute(My.Resources.con_ConnectonParameters, True)
            BOResult = Nothing
            ' The user lookup runs with the transaction flag False. A non-empty ErrorText column
            ' in its row turns the log-in into ErrCode 4, while the row is still kept in settings.
            BOResult = Properties("DOMain_GetUserInfo", String.Format("'{0}'", UserName.Replace("'", "''")), String.Empty, False)
            If BOResult.Row IsNot Nothing Then

                BCSettings.UserSettings.Row = BOResult.Row

                If BOResult.Table.Columns.Contains("ErrorText") AndAlso BOResult.Row("ErrorText").ToString.Length > 0 Then

                    AuthorizeResult.ErrCode = 4
                    AuthorizeResult.ErrDescription = String.Format("{0}{1},{2}", My.Resources.conBCMain_Message_Error_CannotRejectReservation, vbNewLine, BOResult.Row("ErrorText"))

                End If

            Else
                AuthorizeResult.ErrCode = BOResult.ErrCode
                AuthorizeResult.ErrDescription = BOResult.ErrDescription
            End If
            BOResult = Nothing
            '// Getting Firm parameters
            ' Some registery parameters follows depending on firm
            BOResult = Properties("BC_A_GetAuthorizedFirm")
            ' The firm row becomes MyCompanyInfo; the base currency and its ID are copied only
            ' when those columns exist.
            If BOResult.Row IsNot Nothing Then
                BCSettings.ApplicationSettings.MyCompanyInfo = BOResult.Row
                ' By default get and set base currency to company (if one presents) system base currency
                If BOResult.Row.Table.Columns.Contains("BaseCurrency") Then
                    BCSettings.ApplicationSettings.BaseCurrency = BOResult.Row.Item("BaseCurrency").ToString
                End If
                If BOResult.Row.Table.Columns.Contains("BaseCurrencyID") Then
                    BCSettings.ApplicationSettings.BaseCurrencyID = CInt(BOResult.Row.Item("BaseCurrencyID"))
                End If
            Else
                AuthorizeResult.ErrCode = BOResult.ErrCode
                AuthorizeResult.ErrDescription = BOResult.ErrDescription
            End If
            BOResult = Nothing
        End If

        sqlConnection = Nothing

        Return AuthorizeResult

    End Function

    ''' <summary>
    ''' Attaches the file UserApplicationDataPath + DataBaseName + .mdf with no separator added, so
    ''' a path of C:\Data\ and database Firm give C:\Data\Firm.mdf. The connection opens straight
    ''' into MainConnection, and ConnectionString is not set, so IsConnectedToSource stays False and
    ''' GetMainConnection has no string to rebuild the connection from. User and firm rows are not
    ''' loaded on this path. A failure gives ErrCode 10.
    ''' </summary>
    Private Function UserAuthorizationLocalDB(ByVal UserName As String, ByVal UserPassword As String, ByVal DataBaseName As String, ByVal ServerName As String) As AuthorizeResult
        Const ConnectionStringTemplate As String = "Data Source=(localdb)\v11.0;Integrated Security=SSPI;User Id={0};Password={1};AttachDbFileName={2}{3}.mdf"
        Dim connectionString = String.Format(ConnectionStringTemplate, UserName, UserPassword, BCSettings.ApplicationSettings.UserApplicationDataPath, DataBaseName)

        Dim AuthorizeResult As New AuthorizeResult
        With AuthorizeResult
            .ErrCode = DalriVan.ErrorCodes.Err_Ok
            .ErrDescription = String.Empty
            .Ds = Nothing
            .UserOIDR = String.Empty
            .UserFullName = String.Empty
        End With

        Try
            MainConnection = New SqlClient.SqlConnection(connectionString)
            MainConnection.Open()
        Catch ex As Exception
            MainConnection = Nothing
            AuthorizeResult.ErrCode = 10
            AuthorizeResult.ErrDescription = ex.Message
        End Try

        Return AuthorizeResult
    End Function

    ''' <summary>
    ''' Gets the credentials for the real session, then builds ConnectionString from the probe's
    ''' string plus User ID and Password. With the default Persist Security Info, an opened
    ''' SqlConnection no longer reports its password, and a keyword given later in a connection
    ''' string overrides an earlier one. For user SA, each occurrence of BCCaption in the string is
    ''' replaced with another name. The probe's pool is cleared and the probe closed before
    ''' MainConnection opens. An open failure sets ErrCode 10 and leaves MainConnection Nothing.
    ''' </summary>
    Private Function OpenMainConnection(ByVal FirstConnection As SqlClient.SqlConnection, ByVal UserName As String, ByVal Password As String) As ConnectionCreditails
        OpenMainConnection = GetMainConnectionCreditails(FirstConnection, UserName, Password)
        If OpenMainConnection.ErrCode <> 0 Then Return OpenMainConnection
        ConnectionString = String.Format("{0};User ID={1};Password={2}", FirstConnection.ConnectionString, OpenMainConnection.UserName, OpenMainConnection.Password)
        '// Replace default user name in connecting string to manager application of user licneces
        If UserName.ToUpper = "SA" Then
            ConnectionString = ConnectionString.Replace(BCMainUI.BCCaption, "BCAdmin")
        End If
        '//
        SqlClient.SqlConnection.ClearPool(FirstConnection)

        FirstConnection.Close()
        FirstConnection = Nothing

        MainConnection = New SqlClient.SqlConnection(ConnectionString)

        Try
            MainConnection.Open()
            ' This one should be set only when application windows forms mde works in multi mode.
            'Fills in the connection pool (required for treaty details popup for instance
            If IsAvailableMultiConnectionMode AndAlso MainConnectionPool.Count = 0 Then
                MainConnectionPool.Add(MainConnection)
                sqlTransactionPool.Add(Nothing)
                For ind = 1 To maximumConnectionCount
                    MainConnectionPool.Add(New SqlClient.SqlConnection(ConnectionString))
                    sqlTransactionPool.Add(Nothing)
                Next
            End If
        Catch ex As Exception
            MainConnection = Nothing
            OpenMainConnection.ErrCode = 10
            OpenMainConnection.ErrDescription = ex.Message
        End Try

        Try
            ' Notification_Start only returns False, and any exception from it is ignored.
            Notification_Start(OpenMainConnection)
        Catch ex As Exception

        End Try

    End Function
    ''' <summary>
    ''' Starts from the log-in user and password, then runs master.dbo.[CN] 1 on the probe. No rows
    ''' gives ErrCode 1; otherwise Code2 yields the password from the first column and the user from
    ''' the second, or SA when that is empty. If the call fails, it is retried without the argument,
    ''' the first column is taken as the plain password, and the log-in user is kept. If that fails
    ''' too, the log-in credentials stay, ErrCode stays 0 and the primary-connection flag is set.
    ''' The chosen password is kept in mvarPassword.
    ''' </summary>
    Private Function GetMainConnectionCreditails(ByVal FirstConnection As SqlClient.SqlConnection, ByVal DefaultUserName As String, ByVal DefaultPassword As String) As ConnectionCreditails

        GetMainConnectionCreditails = New ConnectionCreditails
        GetMainConnectionCreditails.ErrCode = 0
        GetMainConnectionCreditails.UserName = DefaultUserName
        GetMainConnectionCreditails.Password = DefaultPassword

        Dim SqlDataAdapter As New SqlClient.SqlDataAdapter
        With SqlDataAdapter
            .SelectCommand = New SqlClient.SqlCommand
            With .SelectCommand
                .CommandType = CommandType.Text
                .CommandText = "exec master.dbo.[CN] 1"
                .Connection = FirstConnection
            End With
        End With
        mvarPassword = String.Empty
        '//
        Dim ds As New DataSet
        Dim ConnectionUser As String = "SA"
        Try
            SqlDataAdapter.Fill(ds, "m")
            With ds.Tables(0).Rows
                If .Count = 0 Then
                    GetMainConnectionCreditails.ErrCode = 1
                Else
                    GetMainConnectionCreditails.Password = Code2(.Item(0).Item(0))
                    ConnectionUser = Code2(.Item(0).Item(1))
                    If ConnectionUser.Length = 0 Then
                        ConnectionUser = "SA"
                    End If
                    GetMainConnectionCreditails.UserName = ConnectionUser
                End If
            End With
        Catch
            Try
                SqlDataAdapter.SelectCommand.CommandText = "exec master.dbo.[CN]"
                SqlDataAdapter.Fill(ds, "m")
                With ds.Tables(0).Rows
                    If .Count = 0 Then
                        GetMainConnectionCreditails.ErrCode = 1
                    Else
                        GetMainConnectionCreditails.Password = .Item(0).Item(0).ToString
                    End If
                End With
            Catch
                GetMainConnectionCreditails.boolPrimaryConnеction = True
            End Try
        End Try
        SqlDataAdapter.SelectCommand.Connection = Nothing
        SqlDataAdapter = Nothing
        ds = Nothing

        mvarPassword = GetMainConnectionCreditails.Password
    End Function
    ''' <summary>
    ''' True once OpenMainConnection or SetSQLConnection has stored a connection string; the LocalDB
    ''' log-in does not store one.
    ''' </summary>
    Public Shared ReadOnly Property IsConnectedToSource() As Boolean
        Get
            Return (ConnectionString IsNot Nothing AndAlso ConnectionString.Length > 0)
        End Get
    End Property
    ''' <summary>
    ''' True when a firm row was loaded at log-in; the message is shown only when asked for.
    ''' </summary>
    Public Shared Function IsCompanyRegistered(Optional ByVal ShowMessage As Boolean = False) As Boolean
        IsCompanyRegistered = BCSettings.ApplicationSettings.MyCompanyInfo IsNot Nothing
        If Not IsCompanyRegistered Then
            If ShowMessage Then MessageError(My.Resources.con_Info_FirmNotRegistered)
        End If
    End Function

#End Region

#Region "MainConnection"
    ''' <summary>
    ''' Connection 0 and its transaction live in these shared fields, and numbers 1 and up index the
    ''' pools. A slot's transaction stays set while its work is in progress, and CloseConnection
    ''' will not close a connection whose slot still holds one.
    ''' </summary>
    Private Shared MainConnection As SqlClient.SqlConnection
    Private Shared MainConnectionPool As New System.Collections.ObjectModel.Collection(Of SqlClient.SqlConnection)
    Private Shared sqlTransaction As SqlClient.SqlTransaction
    Private Shared sqlTransactionPool As New System.Collections.ObjectModel.Collection(Of SqlClient.SqlTransaction)
    ''' <summary>
    ''' Kept after log-in so GetMainConnection can create the connection again after it has been set
    ''' to Nothing.
    ''' </summary>
    Private Shared ConnectionString As String = ""

    ' Standard main connection property that uses default main connection.
    ' When legacy or advanced transactions are used, the connection number defines the connection index 
    ' in the connection and transaction pool.
    ' For Methods/Properties/Execute methods intiated from VB.Net interface, this argument is omited (because it is used always by main connection)
    ' When used in advanced transactions and BCRecordSet (VB.Net thread) retrieving information, the appropriate connection index from pool is accessed.
    Public Shared Function GetMainConnection(Optional connectionNumber As Integer = 0) As sqlConnectionResult
        ' Determination of connection to be used
        Dim currentConnection = MainConnection
        ' Numbers above 0 index the pool. A number the pool does not have throws
        ' ArgumentOutOfRangeException out of this method, since only SqlException is caught below.
        If connectionNumber > 0 Then
            currentConnection = MainConnectionPool(connectionNumber)
        End If

        GetMainConnection = New sqlConnectionResult() With {.SqlConnection = currentConnection}

        Try
            ' Without a connection and without a string there is nothing to open, so ErrCode 16 is
            ' returned.
            If currentConnection Is Nothing AndAlso _
                (ConnectionString Is Nothing OrElse ConnectionString.Length = 0) Then
                GetMainConnection.ErrDescription = My.Resources.con_Info_SqlDisconected
                GetMainConnection.ErrCode = 16
                GetMainConnection.SqlConnection = Nothing
                Return GetMainConnection
            End If

            ' A missing connection is created from ConnectionString and stored in its slot, so
            ' later calls reuse it.
            If currentConnection Is Nothing Then
                currentConnection = New SqlClient.SqlConnection(ConnectionString)
                If connectionNumber = 0 Then
                    ' Default connection is filled, otherwise it is filled already.
                    MainConnection = currentConnection
                Else
                    MainConnectionPool(connectionNumber) = currentConnection
                End If
            End If

            ' e.g. connection is broken, but transaction still there
            If currentConnection.State <> ConnectionState.Open Then

                ' A closed connection with a live transaction means the connection broke
                ' mid-transaction. The transaction is rolled back and cleared, and an error is
                ' returned instead of reopening.
                If GetTransaction(connectionNumber) IsNot Nothing Then
                    GetMainConnection.ErrDescription = My.Resources.con_Info_SqlDisconected
                    GetMainConnection.ErrCode = 16
                    GetMainConnection.SqlConnection = Nothing
                    RollbackTransaction(connectionNumber)
                    Return GetMainConnection
                End If

                ' A connection that is already connecting is returned as it is.
                If currentConnection.State <> ConnectionState.Connecting Then
                    currentConnection.Open()
                End If

            End If

        Catch ex As SqlClient.SqlException
            GetMainConnection.ErrDescription = ex.Message
            GetMainConnection.ErrCode = 16
            GetMainConnection.SqlConnection = Nothing
        End Try
    End Function

    ' This is alternative way to set up main connection except authorisation.
    Public Shared Sub SetSQLConnection(ByVal Connection As SqlClient.SqlConnection, Optional ByVal _ConnectionString As String = "")
        ' Sets the main connection from outside the log-in path. Pools are filled as in
        ' OpenMainConnection but from _ConnectionString, and ConnectionString is replaced only
        ' when a non-empty string is given.
        MainConnection = Connection
        ' Connection Pool is filled in already.
        If IsAvailableMultiConnectionMode AndAlso MainConnectionPool.Count = 0 Then
            MainConnectionPool.Add(MainConnection)
            sqlTransactionPool.Add(Nothing)
            For ind = 1 To maximumConnectionCount
                MainConnectionPool.Add(New SqlClient.SqlConnection(_ConnectionString))
                sqlTransactionPool.Add(Nothing)
            Next
        End If
        If _ConnectionString.Length > 0 Then
            ConnectionString = _ConnectionString
        End If
    End Sub

    ''' <summary>
    ''' Returns Nothing when GetMainConnection fails. With checkPrimaryDB, the connection is
    ''' switched back to the configured database when a USE or another call left it elsewhere; the
    ''' name comparison is case-sensitive.
    ''' </summary>
    Public Shared Function GetConnection(Optional ByVal checkPrimaryDB As Boolean = True, Optional connectionNumber As Integer = 0) As SqlClient.SqlConnection
        GetConnection = GetMainConnection(connectionNumber).SqlConnection
        ' Just a sanity check against database that used in the connection string...
        If checkPrimaryDB AndAlso GetConnection IsNot Nothing Then
            If GetConnection.Database <> BCSettings.ApplicationSettings.Database Then
                GetConnection.ChangeDatabase(BCSettings.ApplicationSettings.Database)
            End If
        End If
    End Function
    ''' <summary>
    ''' Closes the slot's connection only when it is open and no transaction is pending, so calls
    ''' made inside a transaction keep the connection alive.
    ''' </summary>
    Public Shared Sub CloseConnection(Optional connectionNumber As Integer = 0)
        Dim currentTransaction As SqlClient.SqlTransaction
        Dim currentConnection As SqlClient.SqlConnection
        If connectionNumber = 0 Then
            currentTransaction = sqlTransaction
            currentConnection = MainConnection
        Else
            currentTransaction = sqlTransactionPool(connectionNumber)
            currentConnection = MainConnectionPool(connectionNumber)
        End If

        If currentTransaction Is Nothing AndAlso currentConnection IsNot Nothing AndAlso currentConnection.State = ConnectionState.Open Then
            currentConnection.Close()
        End If

    End Sub

    Private mvarPassword As String

    Private Shared _MainSqlConnectionA As SqlClient.SqlConnection


    ''' <summary>
    ''' Opens a separate connection for asynchronous work, marked by replacing
    ''' Name=&lt;ApplicationName&gt; in the connection string with Name=BCASinch, and switches it to
    ''' the configured database. Each call opens a new connection and stores it in the shared field
    ''' that CloseSqlConnectionA closes.
    ''' </summary>
    Friend Function GetConnectionA() As SqlClient.SqlConnection
        _MainSqlConnectionA = New SqlClient.SqlConnection(ConnectionString.Replace(String.Format("Name={0}", BCSettings.ApplicationSettings.ApplicationName), "Name=BCASinch"))
        _MainSqlConnectionA.Open()
        If _MainSqlConnectionA.Database <> BCSettings.ApplicationSettings.Database Then _MainSqlConnectionA.ChangeDatabase(BCSettings.ApplicationSettings.Database)
        Return _MainSqlConnectionA

    End Function
    ''' <summary>
    ''' Closes the asynchronous connection and clears its pool, ignoring errors; Nothing means there
    ''' is no such connection to close.
    ''' </summary>
    Public Shared Sub CloseSqlConnectionA()
        '//
        '// Jungia pagrindini sql ryki
        '//
        If _MainSqlConnectionA Is Nothing Then Exit Sub
        Try
            _MainSqlConnectionA.Close()
            SqlClient.SqlConnection.ClearPool(_MainSqlConnectionA)
        Catch ex As Exception
        End Try
        _MainSqlConnectionA = Nothing
    End Sub
    Public Event RequiredSingleConection()
    ''' <summary>
    ''' The asynchronous connection is closed before handlers are told that a single connection is
    ''' required.
    ''' </summary>
    Public Sub RequestSingleConnectonToDB()
        CloseSqlConnectionA()
        RaiseEvent RequiredSingleConection()
    End Sub
    Public Event RefuseSingleConection()
    Public Sub RefuseSingleConnectonToDB()
        RaiseEvent RefuseSingleConection()
    End Sub

    Public Shared Function GetTransaction(Optional connectionNumber As Integer = 0) As SqlClient.SqlTransaction
        If connectionNumber = 0 Then
            Return sqlTransaction
        Else
            Return sqlTransactionPool(connectionNumber)
        End If
    End Function

    ' Begins a transaction on the main connection of connectionNumber Sql client
    Public Shared Function BeginSqlTransaction(Optional connectionNumber As Integer = 0) As SqlClient.SqlTransaction
        ' Returns only the transaction, so when BeginTransaction fails this is Nothing and the
        ' error text is not passed on.
        Return BeginTransaction(connectionNumber).sqlTransaction
    End Function

    ' In case of application windows form, 
    ' for the moment there is no multi transaction case. If application runs as BCLoader the Transaction Pool supports
    ' multiple parralel transaction
    Public Shared Function BeginTransaction(Optional connectionNumber As Integer = 0) As sqlTransactionResult
        ' Returns the slot's current transaction if there is one, so a second caller joins the
        ' first instead of nesting; only the code that started it should commit or roll back.
        ' Otherwise it begins a transaction on the slot's connection and stores it. If that
        ' throws, CheckMainConnection decides: its error is returned with both messages, or else
        ' the begin is retried once, checking the database only for pooled numbers. An exception
        ' from the retry leaves the method.
        BeginTransaction = New sqlTransactionResult
        If connectionNumber = 0 Then
            BeginTransaction.sqlTransaction = sqlTransaction
        Else
            BeginTransaction.sqlTransaction = sqlTransactionPool(connectionNumber)
        End If
        If BeginTransaction.sqlTransaction IsNot Nothing Then Exit Function
        '//
        Try
            BeginTransaction.sqlTransaction = GetConnection(True, connectionNumber).BeginTransaction
            If connectionNumber = 0 Then
                sqlTransaction = BeginTransaction.sqlTransaction
            Else
                sqlTransactionPool(connectionNumber) = BeginTransaction.sqlTransaction
            End If
        Catch ex As Exception
            '// Patikrinam main connections
            Dim BOResult As DalriVan.BOResult = CheckMainConnection(MainConnection, connectionNumber)
            If BOResult.ErrCode <> DalriVan.ErrorCodes.Err_Ok Then
                BeginTransaction.ErrCode = BOResult.ErrCode
                BeginTransaction.ErrDescription = String.Format("{0}{1}{2}{2}{1}{1}{3}", My.Resources.conBCMain_Message_Error_CreatingTransaction, vbNewLine, ex.Message, BOResult.ErrDescription)
                BeginTransaction.sqlTransaction = Nothing
                Exit Function
            End If
            BOResult = Nothing
            BeginTransaction.sqlTransaction = GetConnection(connectionNumber <> 0, connectionNumber).BeginTransaction
            If connectionNumber = 0 Then
                sqlTransaction = BeginTransaction.sqlTransaction
            Else
                sqlTransactionPool(connectionNumber) = BeginTransaction.sqlTransaction
            End If

        End Try
    End Function
    ''' <summary>
    ''' Clears the slot before rolling back, so the slot is empty even when Rollback throws.
    ''' Rollback errors are ignored, and the connection, now free of a transaction, is closed.
    ''' </summary>
    Public Shared Sub RollbackTransaction(Optional connectionNumber As Integer = 0)

        Dim transactionToRollback As SqlClient.SqlTransaction
        If connectionNumber = 0 Then
            transactionToRollback = sqlTransaction
            sqlTransaction = Nothing
        Else
            transactionToRollback = sqlTransactionPool(connectionNumber)
            sqlTransactionPool(connectionNumber) = Nothing
        End If

        If transactionToRollback IsNot Nothing Then
            Try
                transactionToRollback.Rollback()
            Catch ex As Exception
            End Try
        End If

        transactionToRollback = Nothing

        CloseConnection(connectionNumber)

    End Sub

    ''' <summary>
    ''' Clears the slot first, then commits; an empty slot only closes the connection. A Commit that
    ''' throws lets the exception out after the slot is already empty, and the connection is then
    ''' not closed here.
    ''' </summary>
    Public Shared Sub CommitTransaction(Optional connectionNumber As Integer = 0)
        Dim myTransaction As SqlClient.SqlTransaction
        If connectionNumber = 0 Then
            myTransaction = sqlTransaction
            sqlTransaction = Nothing
        Else
            myTransaction = sqlTransactionPool(connectionNumber)
            sqlTransactionPool(connectionNumber) = Nothing
        End If

        ' A Save inside the caller's transaction already committed it (as Rollback, nothing left to do).
        If myTransaction IsNot Nothing Then myTransaction.Commit()
        myTransaction = Nothing

        CloseConnection(connectionNumber)

    End Sub


#End Region


#Region "Handlers"

    ''' <summary>
    ''' One registration: the object (Nothing for the legacy desktop), its GUID, the event name and
    ''' the delegate to call.
    ''' </summary>
    Private Class BCHandlerInfo
        Property BCObject As DalriVan.IBCObjectEvents
        Property EventGUID As Guid
        Property EventName As String
        Property EventDelegate As DalriVan.IBCMainUI.EventDelegate
    End Class

    ''' <summary>
    ''' Per-instance list, searched by GUID, and also by event name for the two save events.
    ''' </summary>
    Private _BCHandlersCollection As New ObjectModel.Collection(Of BCHandlerInfo)

    ''' <summary>
    ''' Only BeforeSaveObject and AfterSaveObject are accepted; any other name returns Guid.Empty
    ''' and stores nothing. For a real object, this class's dispatcher is attached to the event and
    ''' the object's EventGUID is set to the new GUID. An object carries a single EventGUID, so a
    ''' later registration replaces the GUID the dispatchers match on. A Nothing object stores only
    ''' the record, for RaiseEventBCObjectUIOEvent. Exceptions also give Guid.Empty.
    ''' </summary>
    Public Function BCHandlerAdd(ByVal BCObject As DalriVan.IBCObjectEvents, ByVal EventDelegate As DalriVan.IBCMainUI.EventDelegate, ByVal EventName As String) As Guid Implements DalriVan.IBCMainUI.BCHandlerAdd

        Dim newBCHandlerInfo As New BCHandlerInfo With {.EventGUID = Guid.NewGuid, .BCObject = BCObject, .EventDelegate = EventDelegate, .EventName = EventName}

        Try
            If EventName = "BeforeSaveObject" Then
                If BCObject IsNot Nothing Then AddHandler BCObject.BeforeSaveObject, AddressOf BeforeSaveObject
            ElseIf EventName = "AfterSaveObject" Then
                If BCObject IsNot Nothing Then AddHandler BCObject.AfterSaveObject, AddressOf AfterSaveObject
            Else
                Return Nothing
            End If

            If BCObject IsNot Nothing Then newBCHandlerInfo.BCObject.EventGUID = newBCHandlerInfo.EventGUID
            _BCHandlersCollection.Add(newBCHandlerInfo)

        Catch ex As Exception
            Return Nothing
        End Try

        Return newBCHandlerInfo.EventGUID

    End Function

    ''' <summary>
    ''' Removes the record only. The event subscription remains, and the dispatchers then find no
    ''' record and do nothing.
    ''' </summary>
    Public Function BCHandlerRemove(ByVal Guid As Guid) As Boolean Implements DalriVan.IBCMainUI.BCHandlerRemove
        Dim handlerInfo = (From row In _BCHandlersCollection
                            Where row.EventGUID = Guid).FirstOrDefault

        If handlerInfo IsNot Nothing Then
            _BCHandlersCollection.Remove(handlerInfo)
        End If
    End Function
    ''' <summary>
    ''' Finds the record through the object's current EventGUID.
    ''' </summary>
    Public Function BCHandlerRemove(ByVal BCObject As DalriVan.IBCObjectEvents) As Boolean Implements DalriVan.IBCMainUI.BCHandlerRemove
        Dim handlerInfo = (From row In _BCHandlersCollection
                            Where row.EventGUID = BCObject.EventGUID).FirstOrDefault

        If handlerInfo IsNot Nothing Then
            _BCHandlersCollection.Remove(handlerInfo)
        End If
    End Function

    ''' <summary>
    ''' Calls the registered delegate only when a record matches both the object's GUID and this
    ''' event name, stamping that GUID on the arguments first.
    ''' </summary>
    Private Sub BeforeSaveObject(ByVal BCObject As DalriVan.IBCObjectEvents, ByVal e As DalriVan.BCObjectEventArgs)
        Dim handlerInfo = (From row In _BCHandlersCollection
                            Where row.EventGUID = BCObject.EventGUID AndAlso
                                row.EventName = "BeforeSaveObject").FirstOrDefault

        If handlerInfo Is Nothing Then Exit Sub

        e.EventGUID = BCObject.EventGUID
        handlerInfo.EventDelegate.Invoke(BCObject, e)
    End Sub

    ''' <summary>
    ''' Same lookup as BeforeSaveObject, for the after-save event.
    ''' </summary>
    Private Sub AfterSaveObject(ByVal BCObject As DalriVan.IBCObjectEvents, ByVal e As DalriVan.BCObjectEventArgs)
        Dim handlerInfo = (From row In _BCHandlersCollection
                            Where row.EventGUID = BCObject.EventGUID AndAlso
                                row.EventName = "AfterSaveObject").FirstOrDefault
        If handlerInfo Is Nothing Then Exit Sub

        e.EventGUID = BCObject.EventGUID
        handlerInfo.EventDelegate.Invoke(BCObject, e)
    End Sub

    ''' <summary>
    ''' Called by the legacy side with the GUID string it received inside the desktop OIDR. The
    ''' match compares against Guid.ToString, which gives lowercase hyphenated digits,
    ''' case-sensitively. The delegate gets Nothing as the object and arguments holding only the
    ''' GUID and the OIDR; its exceptions are shown as an information message.
    ''' </summary>
    Public Sub RaiseEventBCObjectUIOEvent(ByVal EventGUID As String, ByVal OIDR As String, ByVal Parameters As String) Implements DalriVan.IBCMainUI.RaiseEventBCObjectUIOEvent
        Dim handlerInfo = (From row In _BCHandlersCollection
                            Where row.EventGUID.ToString = EventGUID).FirstOrDefault

        If handlerInfo Is Nothing Then Exit Sub

        Dim myBCObjectEventArgs As New DalriVan.BCObjectEventArgs

        '// Jei kazkas negerai sukuriamas tusciuu argument's su aplinkybe.
        With myBCObjectEventArgs
            .EventGUID = handlerInfo.EventGUID
            .OIDR = OIDR
        End With
        Try
            handlerInfo.EventDelegate.Invoke(Nothing, myBCObjectEventArgs)
        Catch ex As Exception
            MessageInformation(String.Format("RaiseEventBCObjectUIOEvent{0}{1}", vbNewLine, ex.Message))
        End Try
    End Sub

    ''' <summary>
    ''' Like the other overload, but wires EventDelegate straight to the object's save event and
    ''' returns the form. In legacy mode, an object not yet initialized is registered without an
    ''' object and sent as OIDR#EventName#GUID, for example O0002200#AfterSaveObject#&lt;guid&gt;,
    ''' so the legacy side can report back through RaiseEventBCObjectUIOEvent. A Nothing delegate,
    ''' factory or object gives Nothing.
    ''' </summary>
    Public Function PutBCObjectToDesktop(ByVal OIDR As String, ByVal EventDelegate As DalriVan.IBCMainUI.EventDelegate, ByVal EventName As String) As Object Implements DalriVan.IBCMainUI.PutBCObjectToDesktop
        '//-------------------------------------------------------------------------
        '// Funkcija is SystemMain desktop pogeidyje

        If EventDelegate Is Nothing Then Return Nothing

        Dim frmBCObject As Object = Nothing
        Dim BCDeskTopEventArgs As BCDeskTopEventArgs
        Dim ObjectUIO As BCObjectUIO = Nothing

        If IsLegacyBCInterface AndAlso OIDR.Length >= 8 Then
            '// Tikriname ar yra objektas NET. Jeigu taip, tada jis atrastu modulio ir listo desktopui
            Dim _IsInicializedNETObject As Boolean = False
            '//
            RaiseEventIsInicializedNETObject(OIDR.Substring(0, 8), _IsInicializedNETObject)
            If Not _IsInicializedNETObject Then
                '//
                Dim EventGUID As Guid = BCHandlerAdd(Nothing, EventDelegate, EventName)
                RaiseEventAddBCObjectToDesktopForLegacyInterface(String.Format("{0}#{1}#{2}", OIDR, EventName, EventGUID.ToString))
                Return Nothing
            End If
        End If

        '//
        Try
            ' A missing factory, or a form without BCObjectUIO, throws here and ends in Nothing.
            frmBCObject = GetObjectUI(OIDR).PrepareBCObjectForDesktop(OIDR)
            ObjectUIO = CType(frmBCObject.BCObjectUIO, BCObjectUIO)
        Catch ex As Exception
            Return Nothing
        End Try


        If ObjectUIO Is Nothing Then Return Nothing

        Dim ObjectEvents As DalriVan.IBCObjectEvents = ObjectUIO
        If ObjectEvents IsNot Nothing Then
            ' These handlers bypass the handler list, so BCHandlerRemove cannot detach them. An
            ' unsupported event name attaches nothing, but the object still goes to the desktop.
            Select Case EventName
                Case "BeforeSaveObject"
                    AddHandler ObjectUIO.BeforeSaveObject, AddressOf EventDelegate.Invoke
                Case "AfterSaveObject"
                    AddHandler ObjectUIO.AfterSaveObject, AddressOf EventDelegate.Invoke
            End Select
        End If

        '//-----------------------------------------------------------------------------------
        '// Iniciolizuoja desktopo pagrindinius parametrus ir kreipiasi i main desktopa kad butu itrauktas objektas
        With ObjectUIO
            '//
            BCDeskTopEventArgs = New BCDeskTopEventArgs
            '//
            BCDeskTopEventArgs.OIDR = .OIDR
            '//
            BCDeskTopEventArgs.Form = frmBCObject
        End With
        RaiseEventAddBCObjectToDesktop(ObjectUIO, BCDeskTopEventArgs)

        Return frmBCObject

    End Function

    ''' <summary>
    ''' Clears the delegate field behind AfterSaveObject by reflection, dropping every subscriber of
    ''' that event on the object at once, including those wired in PutBCObjectToDesktop.
    ''' </summary>
    Private Sub RemoveEvent(ByVal ObjUIO As BCObjectUIO)
        Dim fld As FieldInfo = GetType(BCObjectUIO).GetField("AfterSaveObjectEvent", BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        fld.SetValue(ObjUIO, Nothing)
    End Sub
#End Region

#Region "Notification"
    ''' <summary>
    ''' Dependency for the current notification query; WithEvents lets its OnChange handler
    ''' re-register.
    ''' </summary>
    Private WithEvents Notification_SqlDependency As SqlClient.SqlDependency
    Private Notification_SqlCommand As SqlClient.SqlCommand

    Friend Function Notification_Start(ByVal ConnectionCreditails As ConnectionCreditails) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Selects the notifications meant for all users or for the current user's ID, and attaches a
    ''' SqlDependency before running the command, because the subscription is made when the command
    ''' executes. It needs a logged-in user row and a working connection; errors are ignored.
    ''' </summary>
    Friend Sub RegisterNotification()
        Try
            Notification_SqlCommand = New SqlClient.SqlCommand(String.Format("select ID,Text from dbo.BC_Notification where userId is null or UserID={0}", BCSettings.UserSettings.Row("ID")), GetConnection(True, 0))
            '//
            Notification_SqlCommand.Notification = Nothing
            Notification_SqlDependency = New SqlClient.SqlDependency(Notification_SqlCommand)
            '//
            Dim NotificationDataTable As New DataTable
            NotificationDataTable.Load(Notification_SqlCommand.ExecuteReader)
        Catch ex As SqlClient.SqlException
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' True when the demand for unrestricted SqlClientPermission succeeds; a refusal gives False.
    ''' </summary>
    Protected Friend Function Notification_CreatePermission() As Boolean
        Dim SqlClientPermission As SqlClient.SqlClientPermission
        SqlClientPermission = New SqlClient.SqlClientPermission(PermissionState.Unrestricted)
        '//
        Try
            SqlClientPermission.Demand()
            Notification_CreatePermission = True
        Catch ex As Exception
            Notification_CreatePermission = False
        End Try
    End Function
    ''' <summary>
    ''' A SqlDependency fires only once, so each change registers a fresh query and dependency.
    ''' </summary>
    Private Sub Notification_SqlDependency_OnChange(ByVal sender As Object, ByVal e As SqlClient.SqlNotificationEventArgs) Handles Notification_SqlDependency.OnChange
        RegisterNotification()
    End Sub
#End Region

    ''' <summary>
    ''' Credentials chosen for the main connection by GetMainConnectionCreditails; ErrCode 0 means
    ''' they can be used.
    ''' </summary>
    Friend Structure ConnectionCreditails
        Public boolPrimaryConnеction As Boolean
        Public Password As String
        Public UserName As String
        Public ErrCode As Integer
        Public ErrDescription As String
    End Structure

    ''' <summary>
    ''' Package data read by OpenFileNew and judged by CheckUpgrade. IsError means the file could
    ''' not be read, and IsApplied False means the upgrade was declined or not run.
    ''' </summary>
    Public Structure DBUpgradeResult
        Public Version As Integer
        Public SPNumber As Integer
        Public IsSP As Boolean
        Public IsPostSP As Boolean
        Public Info As String
        Public SPSource As String
        Public SPIndex As Integer
        Public IsError As Boolean
        Public IsApplied As Boolean
    End Structure

End Class
