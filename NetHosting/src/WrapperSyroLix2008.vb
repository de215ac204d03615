' Wraps a desktop business framework (BCSystem2007/BCMainUI) behind a COM-visible class, so a
' non-.NET host can start it, log in, set options and open its dialogs, documents and views
' through string-based calls. Startup runs in order: InicializeBegin builds the image lists and
' framework objects, the host then sets options with SetBCSetting, InicializeEnd loads modules,
' and ConnectToSource authorizes and registers common views. Framework events are relayed as COM
' events: desktop additions, removals, refreshes, new icons and connection notices. Most public
' methods return an empty string on success and an error text otherwise, so the COM caller never
' receives a .NET exception from them.
Option Explicit On

<ComClass(WrapperSyroLix2008.ClassId, WrapperSyroLix2008.InterfaceId, WrapperSyroLix2008.EventsId)> Public Class WrapperSyroLix2008
    ''' <summary>
    ''' The three GUIDs fix the COM identities of the class, its default interface and its event
    ''' interface, which ComClass uses for registration; changing them breaks hosts already bound to
    ''' the old ones.
    ''' </summary>
    Public Const ClassId As String = "3287869b-f545-442f-b2da-dc3a1f041eeb"
    Public Const InterfaceId As String = "aa016b27-56b2-4bc7-a60d-211740b41aec"
    Public Const EventsId As String = "f7368f91-ae6d-49a8-ba19-7196cb79b95d"


#Region " BC Instance "
    ''' <summary>
    ''' Both framework references are assigned only in InicializeBegin, so every other member needs
    ''' that call to have run first. BCMainUI is declared WithEvents so the Handles clauses below
    ''' can relay its events.
    ''' </summary>
    Public BCSystem As BCSystem2007.BCSystem
    Public WithEvents BCMainUI As BCSystem2007.BCMainUI
    Dim ImageList16 As System.Windows.Forms.ImageList
    Dim ImageList32 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Filled only by SetBCSetting and read only by ConnectToSource, which passes it to Authorize
    ''' together with the user name from the settings.
    ''' </summary>
    Private mvarUserPassword As String = ""

#End Region

#Region " Initialize "
    ''' <summary>
    ''' Builds the 16 and 32 pixel image lists under fixed keys, creates the framework and hands the
    ''' same lists to the UI object and to the shared IList16/IList32 properties. Returns an empty
    ''' string on success or the exception message. Image building sits outside the Try, so a
    ''' missing resource throws to the caller instead of coming back as text.
    ''' </summary>
    Public Function InicializeBegin() As String
        Dim ErrDescription As String = String.Empty
        ImageList16 = New System.Windows.Forms.ImageList

        ImageList16.ImageSize = New System.Drawing.Size(16, 16)
        ImageList16.TransparentColor = System.Drawing.Color.Transparent
        ImageList16.Images.Add("blank", My.Resources.blank)
        ImageList16.Images.Add("stdClose", My.Resources.StdClose16)
        ImageList16.Images.Add("stdOpen", My.Resources.stdOpen16)
        ImageList16.Images.Add("More", My.Resources.More)
        ImageList16.Images.Add("stdIcon", My.Resources.StdIcon16)
        ImageList16.Images.Add("Module", My.Resources.Module16)
        ImageList16.Images.Add("Settings", My.Resources.Settings16)

        ImageList32 = New System.Windows.Forms.ImageList
        ImageList32.ImageSize = New System.Drawing.Size(32, 32)
        ImageList32.TransparentColor = System.Drawing.Color.Transparent
        ImageList32.Images.Add("stdClose", My.Resources.stdClose32)
        ImageList32.Images.Add("Module", My.Resources.Module32)
        ImageList32.Images.Add("Settings", My.Resources.Settings32)

        Try
            ' This shared flag is set before the BCSystem instance is created.
            BCSystem2007.BCMainUI.IsLegacyBCInterface = True

            BCSystem = New BCSystem2007.BCSystem
            ' MainUI is read from the shared BCSystem member after the instance is constructed, so
            ' construction must come first.
            BCMainUI = BCSystem2007.BCSystem.MainUI
            BCMainUI.Report = New ReportUI.clsActiveReport
            BCMainUI.ImageList16 = ImageList16
            BCMainUI.ImageList32 = ImageList32

            BCSystem2007.BCMainUI.IList16 = ImageList16
            BCSystem2007.BCMainUI.IList32 = ImageList32

        Catch ex As Exception
            Return ex.Message
        End Try

        Return ErrDescription
    End Function

    ''' <summary>
    ''' Must follow InicializeBegin and the SetBCSetting calls, because BCMainUI is assigned there.
    ''' Modules are loaded first so that RemoveNotPreparedObjects has a filled collection to prune
    ''' before Inicialize runs.
    ''' </summary>
    Public Function InicializeEnd() As String
        Dim ErrDescription As String = String.Empty
        Try
            BCMainUI.IncializeModules()

            RemoveNotPreparedObjects()

            'uzsiloginam karkase
            BCMainUI.Inicialize()

        Catch ex As Exception
            Return ex.Message
        End Try
        Return ErrDescription
    End Function

    ''' <summary>
    ''' Takes two object ids out of the collection loaded by IncializeModules, so the rest of the
    ''' framework no longer finds them there.
    ''' </summary>
    Private Sub RemoveNotPreparedObjects()
        RemoveObjectFromCollection("O1000100")
        RemoveObjectFromCollection("O3020100")

    End Sub

    Private Sub RemoveObjectFromCollection(ByVal OID As String)
        ' The Contains check turns an id that was never loaded into a no-op instead of a failed
        ' removal.
        If BCMainUI.GetBCObjects.Contains(OID) Then
            BCMainUI.GetBCObjects.Remove(OID)
        End If
    End Sub

    'tikrinti duombazes konektus
    Public Function ConnectToSource() As String
        ' Returns an empty string when connected or the error text from Authorize or an exception.
        Dim ErrDescription As String = String.Empty
        Dim AuthResult As BCSystem2007.AuthorizeResult

        'jei darbas jau prisijungęs
        If BCSystem2007.BCMainUI.IsConnectedToSource = True Then
            Return ErrDescription
        End If

        Try
            BCSystem2007.BCMainUI.BCSettings.ApplicationSettings.ApplicationName = "BCNetHostinCOM"
            AuthResult = BCMainUI.Authorize(BCSystem2007.BCMainUI.BCSettings.UserSettings.Name, mvarUserPassword)
            ' ERR_LOGIN_ATTACHED is accepted as a login alongside NO_ERROR; any other code returns
            ' its description and skips view registration.
            If AuthResult.ErrCode <> BCSystem2007.BCMainUI.ErrCodeEnum.NO_ERROR AndAlso AuthResult.ErrCode <> BCSystem2007.BCMainUI.ErrCodeEnum.ERR_LOGIN_ATTACHED Then
                Return AuthResult.ErrDescription
            End If
            PrepareCommonViews()
        Catch ex As Exception
            Return ex.Message
        End Try

        ' Sits outside the Try, so it runs only when authorization and view registration
        ' succeeded; any earlier failure has already returned.
        CheckBCVersionAndDBVersionForCompatibility()

        Return ErrDescription
    End Function

    ''' <summary>
    ''' Registers one common view, then adds extenders and deliverable documents to it. The first
    ''' two pairs are added only when CheckAuthorization passes for their code pair; the last pair
    ''' is always registered. Each deliverable document lists the object types it targets.
    ''' </summary>
    Private Sub PrepareCommonViews()
        DalriVan.BCCommonViews.RegisterView("O0002700", "O0002700")

        If BCSystem2007.BCSystem.MainUI.CheckAuthorization("0500", "0000") = True Then
            DalriVan.BCCommonViews.RegisterViewExtender("O0002700", "O0002700", "O0500100", "Mokėjimo pranešimas (Tiksliniai atsiskaitymai)", "CTaxLayout")

            Dim BCDD As New DalriVan.BCDeliverableDocument
            BCDD.OID = "O0500100"
            BCDD.Name = "Mokėjimo pranešimas (Tiksliniai atsiskaitymai)"

            With BCDD
                .TargetObjects.Add("O0001402") 'firm
            End With
            DalriVan.BCDeliverableDocuments.RegisterDeliverableDocument(BCDD)

        End If

        If BCSystem2007.BCSystem.MainUI.CheckAuthorization("0104", "0000") = True Then
            DalriVan.BCCommonViews.RegisterViewExtender("O0002700", "O0002700", "O1000200", "Priminimų dėl įsiskolinimo siuntimas el. paštu", "CTrade_EmailSending_InvoiceOverTerm")

            Dim BCDD As New DalriVan.BCDeliverableDocument
            BCDD.OID = "O1000200"
            BCDD.Name = "Priminimų dėl įsiskolinimo siuntimas el. paštu"

            With BCDD
                .TargetObjects.Add("O0000100") 'buyer
            End With
            DalriVan.BCDeliverableDocuments.RegisterDeliverableDocument(BCDD)
        End If

        DalriVan.BCCommonViews.RegisterViewExtender("O0002700", "O0002700", "O0202500", "Skolų suderinimo aktų siuntimas el. paštu", "BROperDebtAdjustments_EmailSending")

        Dim BCDDSupplier As New DalriVan.BCDeliverableDocument
        BCDDSupplier.OID = "O0202600"
        BCDDSupplier.Name = "Skolų suderinimo aktų siuntimas el. paštu"

        With BCDDSupplier
            .TargetObjects.Add("O0000100") 'buyer
            .TargetObjects.Add("O0001402") 'firm
        End With

        DalriVan.BCDeliverableDocuments.RegisterDeliverableDocument(BCDDSupplier)


    End Sub

#End Region

#Region " BC Settings "
    ''' <summary>
    ''' Asks the object's UI for the icon key of the given type. Any failure, such as an unknown
    ''' object that makes BCO Nothing, falls back to "stdClose", a key InicializeBegin puts in both
    ''' image lists.
    ''' </summary>
    Public Function GetIconKeyForObject(ByVal OIDR As String, ByVal OType As String) As String
        Try
            Dim BCO As BCSystem2007.BCObjectUIO = BCMainUI.GetObjectUI(OIDR)
            Return BCO.GetIconKey(OType).Icon
        Catch ex As Exception

        End Try

        Return "stdClose"
    End Function


    ''' <summary>
    ''' Matches by substring in the order written and the first hit wins, so a name holding two
    ''' keywords takes the earlier branch; for example "ServerNameDatabase" sets ServerName. Any
    ''' name matching no keyword is stored as a generic application setting.
    ''' </summary>
    Public Sub SetBCSetting(ByVal Name As String, ByVal Value As String)
        If Name.Contains("ServerName") = True Then
            BCSystem2007.BCSystem.BCSettings.ApplicationSettings.ServerName = Value
        ElseIf Name.Contains("ModulesRootPath") = True Then
            BCSystem2007.BCSystem.BCSettings.ApplicationSettings.ModulesRootPath = Value
        ElseIf Name.Contains("Database") = True Then 'duombase
            BCSystem2007.BCSystem.BCSettings.ApplicationSettings.Database = Value
        ElseIf Name.Contains("User") = True Then
            BCSystem2007.BCSystem.BCSettings.UserSettings.Name = Value
        ElseIf Name.Contains("Password") = True Then
            Try
                mvarUserPassword = Value.ToString
            Catch ex As Exception
            End Try
        Else
            BCSystem2007.BCSystem.BCSettings.ApplicationSettings.SettingsAdd(Name, Value)
        End If
    End Sub

    ''' <summary>
    ''' Uses the same substring matching as SetBCSetting, plus two read-only keys. Any name outside
    ''' these branches, including names stored through SettingsAdd, returns an empty string.
    ''' </summary>
    Public Function GetBCSetting(ByVal Name As String) As String
        If Name.Contains("ServerName") = True Then
            Return BCSystem2007.BCSystem.BCSettings.ApplicationSettings.ServerName
        ElseIf Name.Contains("ModulesRootPath") = True Then
            Return BCSystem2007.BCSystem.BCSettings.ApplicationSettings.ModulesRootPath
        ElseIf Name.Contains("Database") = True Then 'duom
            Return BCSystem2007.BCSystem.BCSettings.ApplicationSettings.Database
        ElseIf Name.Contains("ImageCount") = True Then
            ' The count rises after InicializeBegin's seven images as AddImageToContainer adds
            ' icons.
            Return ImageList16.Images.Count.ToString
        ElseIf Name.Contains("IsWindowsXP") = True Then
            Dim OSVersion As System.Version = System.Environment.OSVersion.Version
            ' Returns "True" for any 5.x version and for 6.0; 6.1 and later, or 4.x, give "False".
            If OSVersion.Major = 5 OrElse (OSVersion.Major = 6 AndAlso OSVersion.Minor = 0) Then
                Return "True"
            Else
                Return "False"
            End If
        End If
        Return String.Empty

    End Function
#End Region

#Region " BCSelect "

    ''' <summary>
    ''' The picker is held WithEvents only while ShowBCSelect runs, so the two handlers below
    ''' receive its node events; the three filters hold state shared with those handlers.
    ''' </summary>
    Private WithEvents BCSelect As BCViews.BCSelect
    Private _HideOType As String
    Private _MaskOtype As String
    Private _MaskOID As String

    ''' <summary>
    ''' Opens a modal picker for the object given by OID and returns "OIDR|Preview" of the chosen
    ''' row. Cancel, an unknown OID or a row missing either column returns an empty string. Nothing
    ''' for a filter becomes an empty string, which turns that filter off.
    ''' </summary>
    Public Function ShowBCSelect(ByVal OID As String, ByVal Caption As String, ByVal MaskOtype As String, ByVal MaskOID As String, ByVal HideOType As String, Optional ByVal SelectedOIDR As String = "") As String
        Dim BCO As BCSystem2007.BCObjectUIO
        Dim retStr As String = String.Empty

        BCO = BCMainUI.GetObjectUI(OID)
        If BCO Is Nothing Then Return String.Empty

        ' Filters are reset on every call so values from an earlier picker never leak into this
        ' one.
        _HideOType = String.Empty
        _MaskOtype = String.Empty
        _MaskOID = String.Empty
        If MaskOtype IsNot Nothing Then
            _MaskOtype = MaskOtype
        End If

        If MaskOID IsNot Nothing Then
            _MaskOID = MaskOID
        End If

        If HideOType IsNot Nothing Then
            _HideOType = HideOType
        End If

        BCSelect = New BCViews.BCSelect

        With BCSelect
            .BCObjectUIO = BCO
            .TextBox = Nothing
            .Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.DoNotUpdate
            .Text = Caption
            ' Hierarchy mode starts only when SelectedOIDR is longer than 8 characters; a bare
            ' 8-character id or the default empty string opens the normal list.
            If SelectedOIDR.Length > 8 Then
                .HierarchyShow = True
                .HierarchyStartOIDR = SelectedOIDR
            End If
            .ShowDialog()
            If (.boolOK = True) Then
                Try
                    retStr = .SelectedItem("OIDR").ToString & "|" & .SelectedItem("Preview").ToString
                Catch ex As Exception

                End Try
            End If
        End With
        ' Clearing the WithEvents field removes its event handlers, so the filter handlers stop
        ' firing until the next ShowBCSelect.
        BCSelect = Nothing
        Return retStr

    End Function

    ''' <summary>
    ''' Hides tree nodes whose OType starts with the hide prefix. Rows without an OType column, or
    ''' any read error, leave the node shown.
    ''' </summary>
    Private Sub BCSelect_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles BCSelect.BCTreeViewNodeAdd
        If _HideOType.Length = 0 Then
            Return
        End If

        Try
            If e.Row.Table.Columns.Contains("OType") = True Then
                If e.Row.Item("OType").ToString.StartsWith(_HideOType) = True Then
                    e.Cancel = True
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Blocks clicks on rows outside the mask. The OID prefix check runs first, then the OType
    ''' check; a row is accepted only if it passes every set filter.
    ''' </summary>
    Private Sub BCSelect_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles BCSelect.BCTreeViewNodeClick
        If _MaskOtype.Length = 0 AndAlso _MaskOID.Length = 0 Then
            Return
        End If

        If _MaskOID.Length > 0 Then
            Try
                If e.Row.Table.Columns.Contains("OIDR") = True Then
                    If e.Row.Item("OIDR").ToString.StartsWith(_MaskOID) = False Then
                        e.Cancel = True
                        Return
                    End If
                End If
            Catch ex As Exception

            End Try
        End If

        If _MaskOtype.Length > 0 Then
            Try
                If e.Row.Table.Columns.Contains("OType") = True Then
                    ' An OType passes if the mask equals it or contains it after an underscore.
                    ' With mask "_A_B", type "B" passes and "C" is cancelled; a mask of "A" alone
                    ' accepts only "A".
                    If _MaskOtype.Contains("_" & e.Row.Item("OType").ToString) = False AndAlso _MaskOtype <> e.Row.Item("OType").ToString Then
                        e.Cancel = True
                        Return
                    End If
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reads the Preview column of the object's row; any failure, including an unknown OIDR, gives
    ''' an empty string.
    ''' </summary>
    Public Function GetObjectPreview(ByVal OIDR As String) As String
        Try
            Return BCMainUI.GetObjectUIOtemp(OIDR, True).Row("Preview")
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Passes a host event straight into the framework, keyed by event GUID and object id.
    ''' </summary>
    Public Sub RaiseNetEvent(ByVal EventGUID As String, ByVal OIDR As String, ByVal Params As String)
        BCMainUI.RaiseEventBCObjectUIOEvent(EventGUID, OIDR, Params)
    End Sub
#End Region

#Region " Put BCObject To Desktop "
    ''' <summary>
    ''' These three events carry the framework's desktop and icon notifications to the COM host.
    ''' </summary>
    Public Event AddBCObjectToDesktop(ByVal OIDR As String, ByVal OType As String, ByVal Preview As String)
    Public Event RefreshObjectOnDesktop(ByVal OIDR As String)
    Public Event AddPictureToImageList(ByVal Key As String, ByVal Image16 As stdole.IPictureDisp, ByVal Image32 As stdole.IPictureDisp)

    ''' <summary>
    ''' A one-shot timer: the Tick handler stops it before replaying the delayed desktop request.
    ''' </summary>
    Private WithEvents TimerDelaying As New System.Windows.Forms.Timer
    Private Sub TimerDelaying_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerDelaying.Tick
        TimerDelaying.Stop()
        ' Zeroing Delaying makes the replayed call skip the delay branch and go on to raise the
        ' event.
        Delaying_e.Delaying = 0
        Me.BCMainUI_AddBCObjectToDesktop(Nothing, Delaying_e)
    End Sub

    Dim Delaying_e As BCSystem2007.BCMainUI.BCDeskTopEventArgs
    ''' <summary>
    ''' Turns a framework request into the AddBCObjectToDesktop COM event. A positive Delaying
    ''' postpones it: e.Delaying = 3 sets a 3000 ms timer, and the stored args are replayed on Tick.
    ''' Only one delayed request is held, so a second one before the tick replaces the first. All
    ''' errors are swallowed, so a failed request just raises nothing.
    ''' </summary>
    Private Sub BCMainUI_AddBCObjectToDesktop(ByVal Sender As Object, ByVal e As BCSystem2007.BCMainUI.BCDeskTopEventArgs) Handles BCMainUI.AddBCObjectToDesktop
        Try
            If e.Delaying > 0 Then
                Delaying_e = e
                TimerDelaying.Interval = e.Delaying * 1000
                e.Delaying = 0
                TimerDelaying.Start()
                Exit Sub
            End If
            ' A Form that is a string is forwarded as the OIDR itself, with empty type and
            ' preview, and FormToDesktop is cleared.
            If TypeOf e.Form Is String Then
                FormToDesktop = Nothing
                RaiseEvent AddBCObjectToDesktop(e.Form, String.Empty, String.Empty)
                Exit Sub
            End If
            FormToDesktop = e.Form
            Dim BCO As BCSystem2007.BCObjectUIO = Nothing
            Try
                If e.Form IsNot Nothing Then
                    BCO = TryCast(e.Form.BCObjectUIO, BCSystem2007.BCObjectUIO)
                End If
            Catch ex As Exception
            End Try
            Dim strOIDR As String = String.Empty
            If e.OIDR IsNot Nothing Then strOIDR = e.OIDR
            ' When the args carry no OIDR, the one from the form's object UI is used; if both are
            ' empty nothing is raised.
            If strOIDR.Length = 0 Then
                If BCO IsNot Nothing Then strOIDR = BCO.OIDR
            End If
            If Not (strOIDR IsNot Nothing AndAlso strOIDR.Length > 0) Then
                Exit Sub
            End If
            ' Only the part before the first '#' is kept, so "X#Y" is reported as "X".
            Dim arrOIDR() As String = strOIDR.Split("#"c)
            If arrOIDR.Length > 1 Then
                strOIDR = arrOIDR(0)
            End If

            Try
                ' Forms that support IDesktopForm get busy-indicator handlers, which
                ' BWorkerComplete removes, and they learn the id they are shown under.
                Dim IDF As DalriVan.IDesktopForm = TryCast(FormToDesktop, DalriVan.IDesktopForm)
                If IDF IsNot Nothing Then
                    AddHandler IDF.BWorkerStart, AddressOf BWorkerStart
                    AddHandler IDF.BWorkerComplete, AddressOf BWorkerComplete
                    IDF.FormID_OnDeskTop = strOIDR
                End If
            Catch ex As Exception
            End Try

            Dim OType As String = String.Empty
            Dim strPreview As String = e.Preview
            ' If BCO is Nothing the OType read throws and is caught, so the event goes out with an
            ' empty type and e.Preview as given.
            Try
                OType = BCO.OType
                If strPreview.Length = 0 Then
                    strPreview = BCO.Preview
                End If
            Catch ex As Exception
            End Try

            RaiseEvent AddBCObjectToDesktop(strOIDR, OType, strPreview)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Adds a new icon to both image lists under one key; when no 32 pixel icon is given the 16
    ''' pixel one is used in the 32 list. COM pictures are then made for the host, and a failed
    ''' conversion, such as a missing Image32, sends Nothing for that size.
    ''' </summary>
    Private Sub BCMainUI_AddImageToContainer(ByVal Key As String, ByVal Image16 As System.Drawing.Icon, ByVal Image32 As System.Drawing.Icon) Handles BCMainUI.AddImageToContainer

        If Image32 Is Nothing Then
            ImageList32.Images.Add(Key, Image16)
        Else
            ImageList32.Images.Add(Key, Image32)
        End If
        ImageList16.Images.Add(Key, Image16)

        Dim StdPIC16 As stdole.StdPicture = Nothing
        Dim StdPIC32 As stdole.StdPicture = Nothing

        Try
            StdPIC16 = ImageConverter.ImageToStdPicture(Image16.ToBitmap())
        Catch ex As Exception
        End Try

        Try
            StdPIC32 = ImageConverter.ImageToStdPicture(Image32.ToBitmap())
        Catch ex As Exception
        End Try

        RaiseEvent AddPictureToImageList(Key, StdPIC16, StdPIC32)

    End Sub

    Public Event FormLoaded(ByVal OIDR As String)
    Private Sub BCMainUI_FormLoaded(ByVal Sender As Object, ByVal e As BCSystem2007.BCMainUI.BCDeskTopEventArgs) Handles BCMainUI.FormLoaded
        RaiseEvent FormLoaded(e.OIDR)
    End Sub

    ''' <summary>
    ''' Subscribed to the framework event but takes no action.
    ''' </summary>
    Private Sub BCMainUI_RefreshNode(ByVal Node As Object, ByVal TableFind As DataTable, ByVal FindString As String) Handles BCMainUI.RefreshNode
    End Sub

    Private Sub BCMainUI_RefreshObjectOnDesktop(ByVal OIDR As String) Handles BCMainUI.RefreshObjectOnDesktop
        Try

            RaiseEvent RefreshObjectOnDesktop(OIDR)
        Catch ex As Exception
        End Try
    End Sub

    Public Event RemoveBCObjectFromDesktop(ByVal OIDR As String, ByVal Force As Boolean)
    Private Sub BCMainUI_RemoveBCObjectFromDesktop(ByVal OIDR As String, ByVal Force As Boolean) Handles BCMainUI.RemoveBCObjectFromDesktop
        Try
            RaiseEvent RemoveBCObjectFromDesktop(OIDR, Force)
        Catch ex As Exception
        End Try
    End Sub


    Public Event RefuseSingleConection()
    Private Sub BCMainUI_RefuseSingleConection() Handles BCMainUI.RefuseSingleConection
        RaiseEvent RefuseSingleConection()
    End Sub

    Public Event RequiredSingleConection()
    Private Sub BCMainUI_RequiredSingleConection() Handles BCMainUI.RequiredSingleConection
        RaiseEvent RequiredSingleConection()
    End Sub

    ''' <summary>
    ''' ByRef relay: a value set by the COM host's handler flows back to the framework through the
    ''' same argument.
    ''' </summary>
    Public Event IsCanPutToDesktop(ByVal OIDR As String, ByRef IsCanPutToDesktop As Boolean)
    Private Sub BCMainUI_IsCanPutToDesktop(ByVal OIDR As String, ByRef IsCanPutToDesktop As Boolean) Handles BCMainUI.IsCanPutToDesktop
        RaiseEvent IsCanPutToDesktop(OIDR, IsCanPutToDesktop)
    End Sub

    ''' <summary>
    ''' Holds the last form passed to AddBCObjectToDesktop, or Nothing after a string-only request.
    ''' </summary>
    Public FormToDesktop As Object

    ''' <summary>
    ''' Also ByRef, so the host answers the framework through the flag.
    ''' </summary>
    Public Event IsInicializedNETObject(ByVal OIDR As String, ByRef IsInicializedNETObject As Boolean)
    Private Sub BCMainUI_IsInicializedNETObject(ByVal OIDR As String, ByRef IsInicializedNETObject As Boolean) Handles BCMainUI.IsInicializedNETObject
        RaiseEvent IsInicializedNETObject(OIDR, IsInicializedNETObject)
    End Sub

#End Region

#Region " Upgrade DB "
    ''' <summary>
    ''' Passed to DBUpgrade as the current state and refreshed by
    ''' CheckBCVersionAndDBVersionForCompatibility.
    ''' </summary>
    Public DBCurrentInfo As BCSystem2007.BCMainUI.DBUpgradeResult

    ''' <summary>
    ''' Returns "16#" when the upgrade reports an error, "0#" plus the service-pack number when a
    ''' service pack was applied, and "0#" in any other case. Version data is reread only after an
    ''' applied service pack.
    ''' </summary>
    Public Function UpgradeDB() As String
        Dim DBCurrentInfoNew As BCSystem2007.BCMainUI.DBUpgradeResult

        DBCurrentInfoNew = BCMainUI.DBUpgrade(DBCurrentInfo)

        If DBCurrentInfoNew.IsError = True Then
            Return "16#"
        End If

        If DBCurrentInfoNew.IsSP = True AndAlso DBCurrentInfoNew.IsApplied = True Then
            CheckBCVersionAndDBVersionForCompatibility()
            Return String.Format("0#{0}", DBCurrentInfoNew.SPNumber)
        End If
        Return "0#"

    End Function

    ''' <summary>
    ''' Reads the database's upgrade and SP values from the first row of the query result into
    ''' DBCurrentInfo and stores them as application settings. A nonzero error code or a missing row
    ''' leaves the earlier values; the result is always an empty string.
    ''' </summary>
    Public Function CheckBCVersionAndDBVersionForCompatibility() As String
        Dim BOR As DalriVan.BOResult
        BOR = BCMainUI.Properties("BC_GetDataBaseVersion", "None")

        If BOR.ErrCode = 0 Then
            Try
                Dim DR As DataRow
                DR = BOR.Ds.Tables(0).Rows(0)
                DBCurrentInfo.Version = DR("Upgrade")
                DBCurrentInfo.SPNumber = DR("SP")
                DR = Nothing
                With BCSystem2007.BCSystem.BCSettings.ApplicationSettings
                    .SettingsAdd("DBCurrentVersion", DBCurrentInfo.Version)
                    .SettingsAdd("DBCurrentSP", DBCurrentInfo.SPNumber)
                End With
            Catch ex As Exception
            End Try
        End If

        Return String.Empty

    End Function

#End Region

#Region " Show BCObject Modal "
    ''' <summary>
    ''' Returns the OIDR of the object the modal returns, or an empty string when it returns
    ''' Nothing.
    ''' </summary>
    Public Function ShowBCObjectModal(ByVal OIDR As String) As String
        Dim BCO As BCSystem2007.BCObjectUIO

        BCO = BCMainUI.ShowBCObjectModal(OIDR, Nothing)
        If BCO IsNot Nothing Then Return BCO.OIDR
        Return String.Empty
    End Function
#End Region

#Region " Personal Contact "

    ''' <summary>
    ''' The first 8 characters of PersonalOIDR choose the object UI, so a shorter string throws from
    ''' Substring to the caller. Calls on the two Object variables are late-bound, and each failed
    ''' step returns the same "Klaida!" text.
    ''' </summary>
    Public Function PersonalUIO_ShowContract(ByVal PersonalOIDR As String, ByVal PersonalContractOIDR As String, ByVal boolFirstContract As Boolean, Optional ByVal CheckPermission As Boolean = True) As String
        Dim BCPersonalUI As Object
        Dim BCPersonal As Object

        BCPersonalUI = BCMainUI.GetObjectUI(PersonalOIDR.Substring(0, 8))
        If BCPersonalUI Is Nothing Then Return "Klaida!"

        BCPersonal = BCPersonalUI.GetBCObject(PersonalOIDR, CheckPermission, True)
        If BCPersonal Is Nothing Then Return "Klaida!"

        If Not BCPersonal.ShowContract(PersonalContractOIDR, boolFirstContract) Then Return "Klaida!"

        Return String.Empty

    End Function

#End Region

#Region " Document "
    ''' <summary>
    ''' Dispatches by name ignoring case, since both sides are uppercased. Val parses the leading
    ''' number, so "12abc" gives 12 and text gives 0. For the second method Parameters is
    ''' "number#text"; without a '#' arrParams(1) throws. Unknown names return an empty string.
    ''' </summary>
    Public Function DocumentUIO_Methods(ByVal MethodName As String, ByVal Parameters As String) As String
        Dim arrParams() As String

        Select Case MethodName.ToUpper
            Case ("ShowGoodPersonalView").ToUpper
                Return TradeUI.DocumentSaleView.ShowGoodPersonalView(CInt(Val(Parameters))).ToString
            Case ("ShowGoodBuyerContactPersons").ToUpper
                arrParams = Parameters.Split("#"c)
                Return TradeUI.DocumentSaleView.ShowGoodBuyerContactPersons(CInt(Val(arrParams(0))), arrParams(1)).ToString
        End Select

        Return String.Empty
    End Function
#End Region

#Region " DeskTop BC Standard Views "
    ''' <summary>
    ''' Forwards to the shared common-views registry filled by PrepareCommonViews.
    ''' </summary>
    Public Sub PutViewToDeskTop(ByVal ViewName As String, ByVal ViewOwnerOID As String, ByVal ExtenderOID As String)
        DalriVan.BCCommonViews.PutViewToDeskTop(ViewName, ViewOwnerOID, ExtenderOID)
    End Sub
#End Region

#Region "BC Currency "
    ''' <summary>
    ''' strDate is parsed by CDate under the current culture; a parse failure or a missing currency
    ''' UI ends up in the Catch and is reported with "Errcode:??".
    ''' </summary>
    Public Function CurrencyUIO_ShowCurrencyRateDialog(ByVal CurrencyCode As String, ByVal strDate As String) As String
        Dim ErrDescription As String

        Dim CurrencyUIO As BCSystem2007.BCObjectUIO = BCMainUI.GetObjectUIO("O0002200")

        Try
            Dim BOR As DalriVan.BOResultCommon
            BOR = CurrencyUIO.Methods("ShowCurrencyRateDialog", CurrencyCode, CDate(strDate))
            If BOR.ErrCode <> 0 Then
                Return String.Format("Errcode:{0}, description:{1}", BOR.ErrCode, BOR.ErrDescription)
            End If
            ErrDescription = String.Empty
        Catch ex As Exception
            ErrDescription = String.Format("Errcode:??, description:{0}", ex.Message)
        End Try

        Return ErrDescription

    End Function
#End Region

#Region " Print Document from DB"
    ''' <summary>
    ''' Shows an already exported document when one exists. Otherwise it finds the template on the
    ''' operation's group, built as the prefix plus BROperGroupID, and prompts for one when the
    ''' stored id is shorter than 9 characters. If none is chosen it returns an empty string without
    ''' printing.
    ''' </summary>
    Public Function BookkeepUIO_PrintBROper(ByVal OIDR As String) As String
        Dim BCOExport As DalriVan.IExportUIO
        Dim BCODocument As DalriVan.IBCObjectUIO
        Dim DR As DataRow
        Dim strTemplateOIDR As String
        Dim BCOGroup As DalriVan.IBCObjectUIO

        BCOExport = BCMainUI.GetObjectUIOtemp("O0005000", False)
        If BCOExport Is Nothing Then
            Return String.Format("Klaida!{0}Negalima nuskaityti objektą TextDocument", vbCrLf)
        End If

        If BCOExport.ShowExistingDocument(OIDR) = True Then
            Return String.Empty
        End If

        BCODocument = BCMainUI.GetObjectUIOtemp(OIDR, False)
        If BCODocument Is Nothing Then
            Return String.Format("Klaida!{0}Negalima nuskaityti objektą {1}", vbCrLf, OIDR)
        End If

        ' Only the first row of the object's table is read; an empty table throws to the caller.
        DR = BCODocument.Table.Rows(0)

        BCOGroup = BCMainUI.GetObjectUIOtemp("O0201400" & DR("BROperGroupID").ToString, False)
        If BCOGroup Is Nothing Then
            Return String.Format("Klaida!{0}Negalima nuskaityti objektą BROperGroup", vbCrLf)
        End If
        DR = BCOGroup.Table.Rows(0)
        strTemplateOIDR = DR("DocumentExportTemplateOIDR").ToString
        If strTemplateOIDR.Length < 9 Then
            strTemplateOIDR = BCOExport.TemplateSelect("O0201500", String.Empty, DR("DocumentExportTemplatesGroupOIDR").ToString, False)
        End If

        If strTemplateOIDR.Length < 9 Then
            Return String.Empty
        End If

        Call BCOExport.CreateDocumentFromTemplate(strTemplateOIDR, DR("DocumentExportGroupOIDR").ToString, BCODocument, "O0201500", False, "", True)
        Return String.Empty

    End Function

    ''' <summary>
    ''' Only ShowDebtsConvertingCover is supported; the name is matched ignoring case, and any other
    ''' name returns an "Unsupported method" text.
    ''' </summary>
    Public Function BookkeepUIO_BROper_Methods(ByVal MethodName As String, ByVal OIDR As String) As String
        Select Case MethodName.ToUpper
            Case ("ShowDebtsConvertingCover").ToUpper
                Dim BOR As DalriVan.BOResult = BCMainUI.GetObjectUI("O0201500").Methods("ShowDebtsConvertingCover", OIDR)
                If BOR.ErrCode <> 0 Then
                    Return BOR.ErrDescription
                End If
                BOR = Nothing
                Return String.Empty
            Case Else
                Return String.Format("Unsupported method: '{0}'", MethodName)
        End Select

    End Function

    ''' <summary>
    ''' Same flow as BookkeepUIO_PrintBROper without the existing-document check. The group id comes
    ''' from DocumentGroupID, and IsSelectDocument = True forces the template prompt with the stored
    ''' template preselected.
    ''' </summary>
    Public Function DocumentUIO_Print(ByVal OIDR As String, Optional ByVal IsSelectDocument As Boolean = False) As String
        Dim BCOExport As DalriVan.IExportUIO
        Dim BCODocument As DalriVan.IBCObjectUIO
        Dim DR As DataRow
        Dim strTemplateOIDR As String
        Dim BCOGroup As DalriVan.IBCObjectUIO

        BCOExport = BCMainUI.GetObjectUIOtemp("O0005000", False)
        If BCOExport Is Nothing Then
            Return String.Format("Klaida!{0}Negalima nuskaityti objektą TextDocument", vbCrLf)
        End If

        BCODocument = BCMainUI.GetObjectUIO(OIDR)
        If BCODocument Is Nothing Then
            Return String.Format("Klaida!{0}Negalima nuskaityti objektą {1}", vbCrLf, OIDR)
        End If

        DR = BCODocument.Table.Rows(0)

        BCOGroup = BCMainUI.GetObjectUIOtemp("O1000200" & DR("DocumentGroupID").ToString, False)
        If BCOGroup Is Nothing Then
            Return String.Format("Klaida!{0}Negalima nuskaityti objektą DocumentGroups", vbCrLf)
        End If
        DR = BCOGroup.Table.Rows(0)
        strTemplateOIDR = DR("DocumentExportTemplateOIDR").ToString
        If strTemplateOIDR.Length < 9 OrElse IsSelectDocument = True Then
            strTemplateOIDR = BCOExport.TemplateSelect("O1000100", strTemplateOIDR, DR("DocumentExportTemplatesGroupOIDR").ToString, False)
        End If

        If strTemplateOIDR.Length < 9 Then
            Return String.Empty
        End If

        Call BCOExport.CreateDocumentFromTemplate(strTemplateOIDR, String.Empty, BCODocument, "O1000100", True, String.Empty, False)
        Return String.Empty

    End Function
#End Region

#Region " Text Document Templates"
    ''' <summary>
    ''' Nothing arguments become empty strings before use. A result shorter than 9 characters, which
    ''' covers cancelling the dialog, is returned as an empty string.
    ''' </summary>
    Public Function ExportUIO_SelectTemplate(ByVal OIDR As String, Optional ByVal SelectedTemplateOIDR As String = "", Optional ByVal TemplateGroupOIDR As String = "", Optional IsTemplateGroup As Boolean = False) As String
        Dim BCOExport As DalriVan.IExportUIO
        Dim strReturn As String

        BCOExport = BCMainUI.GetObjectUIOtemp("O0005000", False)
        If SelectedTemplateOIDR Is Nothing Then
            SelectedTemplateOIDR = String.Empty
        End If
        If TemplateGroupOIDR Is Nothing Then
            TemplateGroupOIDR = String.Empty
        End If

        If BCOExport Is Nothing Then
            Return String.Format("Klaida!{0}Negalima nuskaityti objektą TextDocument", vbCrLf)
        End If

        strReturn = BCOExport.TemplateSelect("O1000100", SelectedTemplateOIDR, TemplateGroupOIDR, IsTemplateGroup)

        If strReturn.Length < 9 Then
            Return String.Empty
        End If

        Return strReturn

    End Function
#End Region

#Region " PutBCObjectToDesktop "
    ''' <summary>
    ''' The literal "PutRegistrationOnDestop" is not an OIDR: it raises the desktop event with a
    ''' form from that object's view property. Any other value goes to the framework's own
    ''' PutBCObjectToDesktop. Exceptions are swallowed in both cases.
    ''' </summary>
    Public Sub PutBCObjectToDesktop(ByVal OIDR As String)
        Dim arrDelaying() As String
        Dim BCO As BCSystem2007.BCObjectUIO
        Try
            If OIDR = "PutRegistrationOnDestop" Then
                arrDelaying = Nothing
                BCO = BCMainUI.GetObjectUI("O0001800")
                BCMainUI.RaiseEventAddBCObjectToDesktop(Nothing, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = BCO.Properties("GetFirmAithorizationView", arrDelaying).BCProperty})
            Else
                BCMainUI.PutBCObjectToDesktop(OIDR, False)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub BWorkerStart(ByVal Sender As Object, ByVal e As DalriVan.LoadAsyncEventArgs)
        StartBusyIndicator(e.ForceBusyIndicator)
    End Sub

    ''' <summary>
    ''' Unhooks both worker handlers from the form that sent the event, pairing with the AddHandler
    ''' calls in BCMainUI_AddBCObjectToDesktop, so a form reused later is not subscribed twice.
    ''' </summary>
    Private Sub BWorkerComplete(ByVal Sender As Object, ByVal e As DalriVan.LoadAsyncEventArgs)
        StopBusyIndicator(e.ForceBusyIndicator)
        Try
            Dim IDF As DalriVan.IDesktopForm = TryCast(Sender, DalriVan.IDesktopForm)
            RemoveHandler IDF.BWorkerStart, AddressOf BWorkerStart
            RemoveHandler IDF.BWorkerComplete, AddressOf BWorkerComplete
        Catch ex As Exception

        End Try
    End Sub

    Public Sub StartBusyIndicator(ByVal Force As Boolean)
    End Sub

    Public Sub StopBusyIndicator(ByVal Force As Boolean)
    End Sub

    Private _BusyIndicatoThread As System.Threading.Thread
    Dim Indicator As BCViews.frmBusyIndicator

    Private Sub ShowBCSplashScreen()
        Indicator = New BCViews.frmBusyIndicator
        Indicator.ShowDialog()
    End Sub


#End Region

End Class
