' Decides what the signed-in user, or a named user, may do on an application component, stores
' changes to those rights, and keeps application settings either locally or on the server. Rights
' travel as bytes: the low four bits grant select, insert, update and delete, and the high four
' bits deny them. A deny overrides its grant, and a select deny overrides everything. BCSecurity
' reads these bytes through DO_Security stored procedures via GetDSE, loading the signed-in user's
' rows once into SecurityCache for CheckPermission and the Is* properties until SetPermission
' clears it; other users are queried on every call. BCSettings reads and writes settings in the
' per-user registry or through server procedures with a shared in-memory cache, and builds a
' newest-first history list on top of that. UserSettings exposes the signed-in user's name and
' data row.
Imports BCSystem2007.BCSystem
Imports DalriVan
Public Class BCSecurity
#Region " PERMISSIONS "
    ''' <summary>
    ''' Grant-level values and component-kind values share this enum, so numbers repeat:
    ''' FullPermission and [Object] are both 1, and AccessPemission and Command are both 2.
    ''' </summary>
    Enum BCComponentPermissionType
        FullPermission = 1
        AccessPemission = 2
        NonPermission = 10
        ' The component kinds of a component row's Type column (ComponentUIO, Permission).
        Component = 0
        [Object] = 1
        Command = 2
        Reports = 3
        [Public] = 4
    End Enum
#Region " STRUCTURES "
    ''' <summary>
    ''' Plain allowed or not-allowed flags for the four operations, copied by GetPermissionShort
    ''' from an already resolved BCPermission.
    ''' </summary>
    Structure BCPermissionShort
        Public IsSelect As Boolean
        Public IsUpdate As Boolean
        Public IsInsert As Boolean
        Public IsDelete As Boolean
    End Structure
    ''' <summary>
    ''' Decoded rights as the Get and Check routines return them: each grant already has its
    ''' matching deny applied, and a set SelectDeny comes back with the other three denies set too.
    ''' </summary>
    Structure BCPermission
        Public SelectPermission As Boolean
        Public UpdatePermission As Boolean
        Public InsertPermission As Boolean
        Public DeletePermission As Boolean
        Public SelectDeny As Boolean
        Public UpdateDeny As Boolean
        Public InsertDeny As Boolean
        Public DeleteDeny As Boolean
    End Structure
    ''' <summary>
    ''' Holds the two raw bytes in the same shape as the AccessDeny and GAccessDeny columns returned
    ''' by the server.
    ''' </summary>
    Structure BytePermission
        Public AccessDeny As Byte
        Public GAccessDeny As Byte
    End Structure
    ''' <summary>
    ''' Keeps the two sources apart: GetOriginalPermission decodes the first eight fields from
    ''' AccessDeny and the G-prefixed eight from GAccessDeny, each on its own.
    ''' </summary>
    Structure BCOriginalPermission
        Public SelectPermission As Boolean
        Public UpdatePermission As Boolean
        Public InsertPermission As Boolean
        Public DeletePermission As Boolean
        Public SelectDeny As Boolean
        Public UpdateDeny As Boolean
        Public InsertDeny As Boolean
        Public DeleteDeny As Boolean

        Public GSelectPermission As Boolean
        Public GUpdatePermission As Boolean
        Public GInsertPermission As Boolean
        Public GDeletePermission As Boolean
        Public GSelectDeny As Boolean
        Public GUpdateDeny As Boolean
        Public GInsertDeny As Boolean
        Public GDeleteDeny As Boolean
    End Structure
#End Region
    ''' <summary>
    ''' ALL SECURITY PROCEDURES DEFINED IN THIS PART
    ''' </summary>
#Region " SECURITY ROUTINES "
#Region " COMPONENT CONSTRANTS "
    ''' <summary> Mask for security SELECT on current record </summary>
    Private Const maskSELECT As Byte = 1
    ''' <summary> Mask for security INSERT on current record </summary>
    Private Const maskINSERT As Byte = 2
    ''' <summary> Mask for security UPDATE current record </summary>
    Private Const maskUPDATE As Byte = 4
    ''' <summary> Mask for security DELETE on current record </summary>
    Private Const maskDELETE As Byte = 8
    ''' <summary> Mask for denny permission SELECT on global record </summary>
    Private Const maskDSELECT As Byte = 16
    ''' <summary> Mask for denny permission INSERT on global record </summary>
    Private Const maskDINSERT As Byte = 32
    ''' <summary> Mask for denny permission UPDATE on global record </summary>
    Private Const maskDUPDATE As Byte = 64
    ''' <summary> Mask for denny permission DELETE on global record </summary>
    Private Const maskDDELETE As Byte = 128
    ''' <summary> No need for security checing for module connecter</summary>
    Private Const conModulesID As String = "ADD STD DLL"
#End Region

    Private mvarUser As String

    ''' <summary> Set user permission for this component </summary>
    ''' <param name="ComponentID"> Component specification </param>
    ''' <returns>
    ''' Result of the operation
    ''' </returns>
    Public Function SetPermission(ByVal ComponentID As String, ByRef ComponentPermission As BCPermission, Optional ByVal UserName As String = "") As BOResult
        ' The caller's structure is packed into one byte by ConvertPermissionToByte and sent to
        ' DO_Security_SetPermission. Only ErrCode and ErrDescription of that call come back.
        ' ComponentPermission is ByRef but is only read.
        Dim ret As New BOResult
        Dim BCResult As BOResultExtended
        Dim BOPermission As Byte
        Dim strSQL As String


        ' For a non-empty ComponentID, the user "sa" and the SyroLixShell authorization return an
        ' empty result and write nothing.
        If ComponentID.Length <> 0 Then
            If UserName.ToLower = "sa" Then Return ret
            If BCMainUI.AuthorizationType = AuthorizationTypes.SyroLixShell Then Return ret
        End If
        If UserName.Length = 0 Then UserName = BCSystem.BCSettings.UserSettings.Name
        ' Clearing SecurityCache makes the next CheckPermission reload the signed-in user's rows,
        ' so a change to that user shows at once. Rights of other users are never cached here.
        If UserName.ToUpper = BCSystem.BCSettings.UserSettings.Name.ToUpper Then
            SecurityCache = Nothing
        End If
        BOPermission = ConvertPermissionToByte(ComponentPermission)
        strSQL = String.Format("DO_Security_SetPermission '{0}',{1},'{2}'", Replace(ComponentID, "'", "''"), BOPermission, Replace(UserName, "'", "''"))
        BCResult = GetDSE(strSQL, False, Nothing, "", True, 0)
        With ret
            .ErrCode = BCResult.ErrCode
            .ErrDescription = BCResult.ErrDescription
        End With
        Return ret
    End Function
    ''' <summary>
    ''' Normalises before packing: SelectDeny forces the other three denies, each deny clears its
    ''' grant, and select ends up granted whenever any grant remains. The structure is passed ByVal,
    ''' so none of this reaches the caller. Example: UpdatePermission, InsertPermission and
    ''' InsertDeny set gives insert cleared, select set, and the result 1 + 4 + 32 = 37.
    ''' </summary>
    Private Function ConvertPermissionToByte(ByVal BCPermission As BCPermission) As Byte
        Dim bResult As Byte
        If BCPermission.SelectDeny Then
            BCPermission.SelectPermission = False
            BCPermission.DeleteDeny = True
            BCPermission.InsertDeny = True
            BCPermission.UpdateDeny = True
        End If
        If BCPermission.DeleteDeny Then
            BCPermission.DeletePermission = False
        End If
        If BCPermission.InsertDeny Then
            BCPermission.InsertPermission = False
        End If
        If BCPermission.UpdateDeny Then
            BCPermission.UpdatePermission = False
        End If
        ' Select becomes True when it or any other grant is still set, so a write right always
        ' carries read.
        If Not BCPermission.DeletePermission AndAlso _
            Not BCPermission.SelectPermission AndAlso _
            Not BCPermission.InsertPermission AndAlso _
            Not BCPermission.UpdatePermission Then
            BCPermission.SelectPermission = False
        Else
            BCPermission.SelectPermission = True
        End If
        ' Each mask is a distinct single bit added to a byte that starts at 0, so the sums equal
        ' Or-ing them, and the largest total, 255, still fits in a Byte.
        If BCPermission.SelectPermission Then bResult += maskSELECT
        If BCPermission.UpdatePermission Then bResult += maskUPDATE
        If BCPermission.InsertPermission Then bResult += maskINSERT
        If BCPermission.DeletePermission Then bResult += maskDELETE
        If BCPermission.SelectDeny Then bResult += maskDSELECT
        If BCPermission.UpdateDeny Then bResult += maskDUPDATE
        If BCPermission.InsertDeny Then bResult += maskDINSERT
        If BCPermission.DeleteDeny Then bResult += maskDDELETE
        Return bResult
    End Function
    ''' <summary>
    ''' Packs only the grants that have no matching deny and drops every deny bit; SelectDeny does
    ''' not spread to the other operations here. Example: select and update granted with UpdateDeny
    ''' set gives 1.
    ''' </summary>
    Public Function CovertToTruePermission(ByVal BCPermission As BCPermission) As Byte
        Dim bResult As Byte
        If BCPermission.SelectPermission AndAlso Not BCPermission.SelectDeny Then bResult += maskSELECT
        If BCPermission.UpdatePermission AndAlso Not BCPermission.UpdateDeny Then bResult += maskUPDATE
        If BCPermission.InsertPermission AndAlso Not BCPermission.InsertDeny Then bResult += maskINSERT
        If BCPermission.DeletePermission AndAlso Not BCPermission.DeleteDeny Then bResult += maskDELETE
        Return bResult
    End Function

#Region " CLASS PROPERTIES "

    Public ReadOnly Property BCCaption As String
        Get
            Return "SyroLix"
        End Get
    End Property

    ''' <summary> Check user permission for select on this component </summary>
    ''' <param name="ComponentID"> Component specification </param>
    ''' <returns>
    ''' True if select permission is allowed otherwise false
    ''' </returns>
    Default Public ReadOnly Property IsSelect(ByVal ComponentID As String, Optional ByVal UserName As String = "") As Boolean
        Get
            ' An empty ComponentID counts as allowed. A different user, compared without case, is
            ' queried on the server through GetPermission on every read, while the signed-in user
            ' goes through the cached CheckPermission.
            If ComponentID.Length = 0 Then Return True
            If UserName.Length = 0 Then UserName = BCSystem.BCSettings.UserSettings.Name
            If UserName.ToUpper <> BCSystem.BCSettings.UserSettings.Name.ToUpper Then Return GetPermission(ComponentID, UserName).SelectPermission
            Return CheckPermission(ComponentID).SelectPermission
        End Get
    End Property

    ''' <summary> Check user permission for update on this component </summary>
    ''' <param name="ComponentID"> Component specification </param>
    ''' <returns>
    ''' True if update permission is allowed otherwise false
    ''' </returns>
    Public ReadOnly Property IsUpdate(ByVal ComponentID As String, Optional ByVal UserName As String = "") As Boolean
        Get
            If ComponentID.Length = 0 Then Return True
            If UserName.Length = 0 Then UserName = BCSystem.BCSettings.UserSettings.Name
            If UserName.ToUpper <> BCSystem.BCSettings.UserSettings.Name.ToUpper Then Return GetPermission(ComponentID, UserName).UpdatePermission
            Return CheckPermission(ComponentID).UpdatePermission
        End Get
    End Property
    ''' <summary> Check user permission for delete on this component </summary>
    ''' <param name="ComponentID"> Component specification </param>
    ''' <returns>
    ''' True if delete permission is allowed otherwise false
    ''' </returns>
    Public ReadOnly Property IsDelete(ByVal ComponentID As String, Optional ByVal UserName As String = "") As Boolean
        Get
            If ComponentID.Length = 0 Then Return True
            If UserName.Length = 0 Then UserName = BCSystem.BCSettings.UserSettings.Name
            If UserName.ToUpper <> BCSystem.BCSettings.UserSettings.Name.ToUpper Then Return GetPermission(ComponentID, UserName).DeletePermission
            Return CheckPermission(ComponentID).DeletePermission
        End Get
    End Property

    ''' <summary> Check user permission for insert on this component </summary>
    ''' <param name="ComponentID"> Component specification </param>
    ''' <returns>
    ''' True if insert permission is allowed otherwise false
    ''' </returns>
    Public ReadOnly Property IsInsert(ByVal ComponentID As String, Optional ByVal UserName As String = "") As Boolean
        Get
            If ComponentID.Length = 0 Then Return True
            If UserName.Length = 0 Then UserName = BCSystem.BCSettings.UserSettings.Name
            If UserName.ToUpper <> BCSystem.BCSettings.UserSettings.Name.ToUpper Then Return GetPermission(ComponentID, UserName).InsertPermission
            Return CheckPermission(ComponentID).InsertPermission
        End Get
    End Property

    ''' <summary> Check user permission on this component </summary>
    ''' <param name="ComponentID"> Component specification </param>
    ''' <returns>
    ''' True if update permission is allowed otherwise false
    ''' </returns>
    Public ReadOnly Property IsPermission(ByVal ComponentID As String, Optional ByVal UserName As String = "") As Boolean
        Get
            If ComponentID.Length = 0 Then Return True
            If UserName.Length = 0 Then UserName = BCSystem.BCSettings.UserSettings.Name
            ' This property answers with the update grant, so it gives the same result as
            ' IsUpdate.
            If UserName.ToUpper <> BCSystem.BCSettings.UserSettings.Name.ToUpper Then Return GetPermission(ComponentID, UserName).UpdatePermission
            Return CheckPermission(ComponentID).UpdatePermission
        End Get
    End Property

#End Region


#Region " GET CURRENT PERMISSION "

    ''' <summary> Get current permission on this component </summary>
    ''' <param name="ComponentID"> Component specification </param>
    ''' <returns>
    ''' Permissions of the user on this component
    ''' </returns>
    Public Function GetPermission(ByVal ComponentID As String, Optional ByVal UserName As String = "") As BCPermission
        Dim BCResult As BOResultExtended
        Dim bPermission As Byte
        Dim bGPermission As Byte
        Dim bResult As BCPermission
        ' All four flags come back False for an empty ID, for an ID found inside conModulesID, and
        ' when the query fails. "sa", in any case, gets all four grants without a query.
        If ComponentID.Length = 0 Then Return bResult
        If conModulesID.IndexOf(ComponentID) >= 0 Then Return bResult
        If UserName.Length = 0 Then UserName = BCSystem.BCSettings.UserSettings.Name
        If UserName.ToUpper = "SA" Then
            bResult.DeletePermission = True
            bResult.InsertPermission = True
            bResult.SelectPermission = True
            bResult.UpdatePermission = True
        Else
            BCResult = GetDSE(String.Format("DO_Security_GetPermission '{0}','{1}'", Replace(ComponentID, "'", "''"), Replace(UserName, "'", "''")), False, Nothing, "", True, 0)
            If BCResult.ErrCode <> 0 Then Return bResult
            ' Only the first row of the first result table is read.
            With BCResult.Ds.Tables(0).Rows(0)
                bPermission = CType(.Item("AccessDeny"), Byte)
                bGPermission = CType(.Item("GAccessDeny"), Byte)
            End With
            ' Or-ing the two bytes makes a grant or deny bit in either one count, and denies then
            ' win. Example: AccessDeny 6 and GAccessDeny 64 give 70, so update is denied and
            ' False, insert stays True, and select is True because insert is granted.
            bPermission = bPermission Or bGPermission
            'UPDATE DENY
            bResult.UpdateDeny = bPermission And maskDUPDATE
            'INSERT DENY
            bResult.InsertDeny = bPermission And maskDINSERT
            'DELETE DENY
            bResult.DeleteDeny = bPermission And maskDDELETE
            'SELECT DENY
            bResult.SelectDeny = bPermission And maskDSELECT
            ' A select deny blocks everything: with all four denies set, every grant computed
            ' below comes out False. Each masked byte is nonzero when its bit is set, and And with
            ' Not of the deny flag zeroes it when denied, so the nonzero result converts to True.
            If bResult.SelectDeny Then
                bResult.UpdateDeny = True
                bResult.InsertDeny = True
                bResult.DeleteDeny = True
            End If

            'UPDATE PERMISSION
            bResult.UpdatePermission = (bPermission And maskUPDATE) And Not bResult.UpdateDeny
            'INSERT PERMISSION 
            bResult.InsertPermission = (bPermission And maskINSERT) And Not bResult.InsertDeny
            'DELETE PERMISSION
            bResult.DeletePermission = (bPermission And maskDELETE) And Not bResult.DeleteDeny
            'SELECT PERMISSION 
            bResult.SelectPermission = ((bPermission And maskSELECT) And Not bResult.SelectDeny) Or bResult.UpdatePermission Or bResult.InsertPermission Or bResult.DeletePermission
            Return bResult
        End If
        Return bResult
    End Function
    ''' <summary>
    ''' Unlike GetPermission, this neither merges the two bytes nor has an "sa" shortcut: each byte
    ''' is decoded separately with the same deny-over-grant rules. It returns all False for an empty
    ''' or conModulesID-matched ID and when the query fails.
    ''' </summary>
    Public Function GetOriginalPermission(ByVal ComponentID As String, Optional ByVal UserName As String = "") As BCOriginalPermission
        Dim BCResult As BOResultExtended
        Dim bPermission As Byte
        Dim bGPermission As Byte
        Dim bResult As BCOriginalPermission
        If ComponentID.Length = 0 Then Return bResult
        If conModulesID.IndexOf(ComponentID) >= 0 Then Return bResult
        If UserName.Length = 0 Then UserName = BCSystem.BCSettings.UserSettings.Name
        BCResult = GetDSE(String.Format("DO_Security_GetPermission '{0}','{1}'", _
                                        Replace(ComponentID, "'", "''"), _
                                          Replace(UserName, "'", "''")), False, Nothing, "", True, 0)
        If BCResult.ErrCode <> 0 Then Return bResult
        With BCResult.Ds.Tables(0).Rows(0)
            bPermission = CType(.Item("AccessDeny"), Byte)
            bGPermission = CType(.Item("GAccessDeny"), Byte)
        End With
        'SELECT DENY
        bResult.SelectDeny = bPermission And maskDSELECT
        'UPDATE DENY
        bResult.UpdateDeny = bPermission And maskDUPDATE
        'INSERT DENY
        bResult.InsertDeny = bPermission And maskDINSERT
        'DELETE DENY
        bResult.DeleteDeny = bPermission And maskDDELETE

        'SELECT DENY
        If bResult.SelectDeny Then
            bResult.UpdateDeny = True
            bResult.InsertDeny = True
            bResult.DeleteDeny = True
        End If

        'UPDATE PERMISSION
        bResult.UpdatePermission = (bPermission And maskUPDATE) And Not bResult.UpdateDeny
        'INSERT PERMISSION 
        bResult.InsertPermission = (bPermission And maskINSERT) And Not bResult.InsertDeny
        'DELETE PERMISSION
        bResult.DeletePermission = (bPermission And maskDELETE) And Not bResult.DeleteDeny
        'SELECT PERMISSION 
        bResult.SelectPermission = ((bPermission And maskSELECT) And Not bResult.SelectDeny) Or bResult.UpdatePermission Or bResult.InsertPermission Or bResult.DeletePermission


        'GSELECT DENY
        bResult.GSelectDeny = bGPermission And maskDSELECT
        'GUPDATE DENY
        bResult.GUpdateDeny = bGPermission And maskDUPDATE
        'GINSERT DENY
        bResult.GInsertDeny = bGPermission And maskDINSERT
        'GDELETE DENY
        bResult.GDeleteDeny = bGPermission And maskDDELETE

        'GSELECT DENY
        If bResult.GSelectDeny Then
            bResult.GUpdateDeny = True
            bResult.GInsertDeny = True
            bResult.GDeleteDeny = True
        End If

        'GUPDATE PERMISSION
        bResult.GUpdatePermission = (bGPermission And maskUPDATE) And Not bResult.GUpdateDeny
        'GINSERT PERMISSION 
        bResult.GInsertPermission = (bGPermission And maskINSERT) And Not bResult.GInsertDeny
        'GDELETE PERMISSION
        bResult.GDeletePermission = (bGPermission And maskDELETE) And Not bResult.GDeleteDeny
        'GSELECT PERMISSION 
        bResult.GSelectPermission = ((bGPermission And maskSELECT) And Not bResult.GSelectDeny) Or bResult.GUpdatePermission Or bResult.GInsertPermission Or bResult.GDeletePermission
        Return bResult
    End Function
    ''' <summary>
    ''' Uses the same routing as the Is* properties but fetches once and copies all four grants. An
    ''' empty ComponentID returns all False here, whereas the properties return True for it.
    ''' </summary>
    Public Function GetPermissionShort(ByVal ComponentID As String, Optional ByVal UserName As String = "") As BCPermissionShort
        Dim bResult As BCPermissionShort
        Dim bUserPermission As BCPermission
        If ComponentID.Length = 0 Then Return bResult
        If UserName.Length = 0 Then UserName = BCSystem.BCSettings.UserSettings.Name
        bResult = Nothing
        If UserName.ToUpper <> BCSystem.BCSettings.UserSettings.Name.ToUpper Then
            bUserPermission = GetPermission(ComponentID, UserName)
        Else
            bUserPermission = CheckPermission(ComponentID)
        End If
        bResult.IsSelect = bUserPermission.SelectPermission
        bResult.IsInsert = bUserPermission.InsertPermission
        bResult.IsUpdate = bUserPermission.UpdatePermission
        bResult.IsDelete = bUserPermission.DeletePermission
        Return bResult
    End Function
#End Region
    ''' <summary> Security cache during session </summary>
    Dim SecurityCache As System.Data.DataTable
    ''' <summary>
    ''' Created together with SecurityCache. CheckPermission sets its RowFilter on every call,
    ''' replacing the previous filter.
    ''' </summary>
    Dim SecurityDataView As System.Data.DataView
    ''' <summary>
    ''' Always answers for the signed-in user. "sa" and the SyroLixShell authorization get all four
    ''' grants before ComponentID is even examined, including an empty one. Otherwise the user's
    ''' whole rights table is loaded once and filtered per component; only AccessDeny is read from
    ''' the matching row, and a component with no row gets no rights.
    ''' </summary>
    Public Function CheckPermission(ComponentID As String) As BCSecurity.BCPermission
        Dim BCResult As BOResultExtended
        Dim bPermission As Byte
        Dim bResult As BCPermission
        If BCSystem.BCSettings.UserSettings.Name.ToUpper = "SA" OrElse BCMainUI.AuthorizationType = AuthorizationTypes.SyroLixShell Then
            bResult.SelectPermission = True
            bResult.UpdatePermission = True
            bResult.DeletePermission = True
            bResult.InsertPermission = True
        Else
            'CHECK COMPONENT ID
            If ComponentID.Length = 0 Then Return bResult
            If conModulesID.IndexOf(ComponentID) >= 0 Then Return bResult

            ' The cache is filled only here. A failed load returns no rights and leaves it
            ' Nothing, so the next call tries again.
            If SecurityCache Is Nothing Then
                BCResult = GetDSE(String.Format("exec dbo.DO_Security_GetAllPermissions '{0}'", Replace(BCSystem.BCSettings.UserSettings.Name, "'", "''")), False, Nothing, "", True, 0)
                If BCResult.ErrCode <> 0 Then Return bResult
                Me.SecurityCache = BCResult.Ds.Tables(0)

                Me.SecurityDataView = New DataView(SecurityCache)
            End If

            ' CAdmin receives full rights when the cache is still Nothing after the load step.
            If Me.SecurityCache Is Nothing = True AndAlso ComponentID = "CAdmin" Then
                bResult.SelectPermission = True
                bResult.UpdatePermission = True
                bResult.DeletePermission = True
                bResult.InsertPermission = True
                Return bResult
            End If

            ' With no wildcard characters in ComponentID, Like matches the whole value,
            ' case-insensitively under the DataTable default; the first matching row is used.
            Me.SecurityDataView.RowFilter = String.Concat("ComponentID Like '", ComponentID, "'")

            ' Decoding follows GetPermission, but on the single AccessDeny byte.
            If SecurityDataView.Count <> 0 Then
                bPermission = CType(SecurityDataView(0)("AccessDeny"), Byte)
                'UPDATE DENY
                bResult.UpdateDeny = bPermission And maskDUPDATE
                'INSERT DENY
                bResult.InsertDeny = bPermission And maskDINSERT
                'DELETE DENY
                bResult.DeleteDeny = bPermission And maskDDELETE
                'SELECT DENY
                bResult.SelectDeny = bPermission And maskDSELECT
                If bResult.SelectDeny Then
                    bResult.UpdateDeny = True
                    bResult.InsertDeny = True
                    bResult.DeleteDeny = True
                End If

                'UPDATE PERMISSION
                bResult.UpdatePermission = (bPermission And maskUPDATE) And Not bResult.UpdateDeny
                'INSERT PERMISSION 
                bResult.InsertPermission = (bPermission And maskINSERT) And Not bResult.InsertDeny
                'DELETE PERMISSION
                bResult.DeletePermission = (bPermission And maskDELETE) And Not bResult.DeleteDeny
                'SELECT PERMISSION 
                bResult.SelectPermission = ((bPermission And maskSELECT) And Not bResult.SelectDeny) Or bResult.UpdatePermission Or bResult.InsertPermission Or bResult.DeletePermission
            End If
        End If

        Return bResult
    End Function
    ''' <summary>
    ''' Changes a password with ALTER USER when DO_Security_GetContainment reports containment, and
    ''' with ALTER LOGIN otherwise.
    ''' </summary>
    Public Function SetPassword(ByVal OldPsw As String, ByVal NewPsw As String, ByVal UserName As String) As BOResult
        Dim ret As New BOResult
        Dim blnContainment As Boolean = False

        ' The server checks a given old password; without one (an administrator's reset) it is not asked for.
        If OldPsw.Length = 0 Then
            OldPsw = String.Empty
        Else
            OldPsw = String.Format("OLD_PASSWORD=N'{0}'", Replace(OldPsw, "'", "''"))
        End If
        ' An empty new password becomes the literal '' so the statement reads PASSWORD=N''.
        If NewPsw.Length = 0 Then
            NewPsw = "''"
        Else
            NewPsw = String.Format("'{0}'", Replace(NewPsw, "'", "''"))
        End If

        ' Containment is on only when the first cell of the first row equals 1. A failed query or
        ' an empty table leaves it off, which leads to ALTER LOGIN.
        With GetDSE("DO_Security_GetContainment", False, Nothing, "", True, 0)
            If .ErrCode = 0 Then
                If .Ds.Tables(0).Rows.Count > 0 Then
                    blnContainment = (.Ds.Tables(0).Rows(0)(0) = 1)
                End If
            End If
        End With
        If blnContainment Then
            ' The user name goes in brackets with ] doubled, and the old-password clause, or
            ' nothing, follows the new password. Example: user a]b and new password x give ALTER
            ' USER [a]]b] WITH PASSWORD=N'x' followed by a trailing space.
            With GetDSE(String.Format("ALTER USER [{0}] WITH PASSWORD=N{1} {2}", Replace(UserName, "]", "]]"), NewPsw, OldPsw), False, Nothing, "", False, 0)
                ret.ErrCode = .ErrCode
                ret.ErrDescription = .ErrDescription
            End With
        Else
            With GetDSE(String.Format("ALTER LOGIN [{0}] WITH PASSWORD=N{1} {2}", Replace(UserName, "]", "]]"), NewPsw, OldPsw), False, Nothing, "", False, 0)
                ret.ErrCode = .ErrCode
                ret.ErrDescription = .ErrDescription
            End With
        End If
        Return ret
    End Function
#End Region ' SECURITY
#End Region

End Class

#Region " GLOBAL SETTINGS "
Public Class BCSettings
    Implements IBCSettings

    ''' <summary>
    ''' Shared by every BCSettings instance for the life of the process. Keys are Section and Key
    ''' joined with no separator, and only server-scope values are stored.
    ''' </summary>
    Private Shared colGlobalSettings As New Hashtable

#Region " USER SETTINGS "
    Private _UserSettings As DalriVan.IUserSettings

    Public ReadOnly Property UserSettings() As DalriVan.IUserSettings Implements DalriVan.IBCSettings.UserSettings
        Get
            ' Created on first read and the same object is returned afterwards;
            ' ApplicationSettings below works the same way.
            If _UserSettings Is Nothing Then _UserSettings = New UserSettings
            Return _UserSettings
        End Get
    End Property

#End Region

#Region " APPLICATION SETTINGS "
    Private _ApplicationSettings As DalriVan.IApplicationSettings
    Public ReadOnly Property ApplicationSettings() As DalriVan.IApplicationSettings Implements DalriVan.IBCSettings.ApplicationSettings
        Get
            If _ApplicationSettings Is Nothing Then _ApplicationSettings = New ApplicationSettings
            Return _ApplicationSettings
        End Get
    End Property
#End Region


    Public Function GetBCSettings(ByVal Section As String, ByVal Key As String, Optional ByVal strDefault As String = "", Optional ByVal Scope As IBCSettings.conSaveSettings = IBCSettings.conSaveSettings.cbcSaveLocally) As String Implements IBCSettings.GetBCSettings
        ' Local scope reads the per-user registry settings under the SyroLix application name.
        ' Server scope answers from colGlobalSettings first, otherwise calls
        ' DO0001800_GetGlobalSettings through the main UI and caches the Value column of the first
        ' row.
        If Scope = IBCSettings.conSaveSettings.cbcSaveLocally Then
            Return GetSetting("SyroLix", Section, Key, strDefault)
        Else
            If colGlobalSettings.Contains(String.Concat(Section, Key)) Then Return colGlobalSettings.Item(String.Concat(Section, Key)).ToString
            With mdlBCMainUI.mvarMainUI.Properties("DO0001800_GetGlobalSettings", String.Format("'{0}','{1}'", Replace(Section, "'", "''"), Replace(Key, "'", "''")))
                If .ErrCode = 0 Then
                    If Not .Rows Is Nothing AndAlso .Rows.Count > 0 Then
                        Dim res = .Row("Value").ToString
                        colGlobalSettings.Add(String.Concat(Section, Key), res)
                        Return res
                    Else
                        ' With no row the caller's default is cached, so later reads of this key
                        ' return that first default without a server call. A failed call caches
                        ' nothing and is retried next time.
                        colGlobalSettings.Add(String.Concat(Section, Key), strDefault)
                        Return strDefault
                    End If
                Else
                    Return strDefault
                End If
            End With
        End If
    End Function

    Public Sub SaveBCSettings(ByVal Section As String, ByVal Key As String, ByVal Settings As String, Optional ByVal Scope As IBCSettings.conSaveSettings = IBCSettings.conSaveSettings.cbcSaveLocally) Implements IBCSettings.SaveBCSettings
        If Scope = IBCSettings.conSaveSettings.cbcSaveLocally Then
            SaveSetting("SyroLix", Section, Key, Settings)
        Else
            ' After the server write the cache takes the new text, so the next server-scope
            ' GetBCSettings returns it without a query.
            mdlBCMainUI.mvarMainUI.Methods("DO0001800_SaveGlobalSettings", String.Format("'{0}','{1}','{2}'", Replace(Section, "'", "''"), Replace(Key, "'", "''"), Replace(Settings, "'", "''")), True)
            If colGlobalSettings.Contains(String.Concat(Section, Key)) Then
                colGlobalSettings.Item(String.Concat(Section, Key)) = Settings
            Else
                colGlobalSettings.Add(String.Concat(Section, Key), Settings)
            End If
        End If
    End Sub

    Public Sub DeleteBCSettings(ByVal Section As String, ByVal Key As String, Optional ByVal Scope As IBCSettings.conSaveSettings = IBCSettings.conSaveSettings.cbcSaveLocally) Implements IBCSettings.DeleteBCSettings
        If Scope = IBCSettings.conSaveSettings.cbcSaveLocally Then
            DeleteSetting("SyroLix", Section, Key)
        Else
            mdlBCMainUI.mvarMainUI.Methods("DO0001800_DeleteGlobalSettings", String.Format("'{0}','{1}'", Replace(Section, "'", "''"), Replace(Key, "'", "''")), True)
            ' Dropping the cache entry makes the next server-scope read ask the server again.
            If colGlobalSettings.Contains(String.Concat(Section, Key)) Then colGlobalSettings.Remove(String.Concat(Section, Key))
        End If
    End Sub

#Region " BC History "
    ''' <summary>
    ''' A history is one setting in the History section holding at most MaxHistoryCount entries
    ''' joined with "|", newest first.
    ''' </summary>
    Const conHistory As String = "History"
    Const MaxHistoryCount = 30

    Function GetBCHistory(ByVal Key As String, Optional ByVal Scope As IBCSettings.conSaveSettings = IBCSettings.conSaveSettings.cbcSaveLocally) As AutoCompleteStringCollection Implements IBCSettings.GetBCHistory
        Dim History As String = (GetBCSettings(conHistory, Key, , Scope)).Trim
        Dim ret As New AutoCompleteStringCollection
        Dim Hist() As String
        ' An empty stored value splits into one empty string, so the collection then holds a
        ' single empty entry.
        Hist = History.Split("|")
        ret.AddRange(Hist)
        Return ret
    End Function

    Sub SaveBCHistory(ByVal Key As String, ByVal HistoryItem As String, Optional ByVal Scope As IBCSettings.conSaveSettings = IBCSettings.conSaveSettings.cbcSaveLocally) Implements IBCSettings.SaveBCHistory
        ' Blank items are ignored.
        If HistoryItem.Trim.Length = 0 Then Return
        Dim hs() As String
        Dim ss As String = GetBCSettings(conHistory, Key, , Scope).Trim
        ' Items are compared trimmed: one already present in any spacing is not added again, and
        ' its position does not change.
        hs = ss.Split("|")
        'Ignore double string
        If Not hs Is Nothing AndAlso hs.Where(Function(s) s.Trim = HistoryItem.Trim).Select(Function(s) s).Count > 0 Then Exit Sub
        'History contains maximum MaxHistoryCount
        If MaxHistoryCount > hs.Length Then
            ' Below the limit the array grows by one slot. At the limit it keeps its size, and the
            ' shift below drops the oldest item.
            ReDim Preserve hs(hs.Length)
        End If
        ' Moves every item one place back, freeing slot 0. Example: stored "a|b" becomes
        ' {a,b,Nothing}, then {a,a,b}, then the new item goes in at 0, giving "new|a|b".
        For i As Integer = hs.Length - 1 To 1 Step -1
            hs(i) = hs(i - 1)
        Next
        ' A "|" left inside the item would split it into two entries when read back, because the
        ' list is split on that character.
        hs(0) = HistoryItem.RemoveString("|", CompareMethod.Binary)

        ss = Join(hs, "|")
        SaveBCSettings(conHistory, Key, ss, Scope)
    End Sub
#End Region

End Class

''' <summary>
''' Holds who is signed in: Name is what the security checks compare against, and Row supplies the
''' display values.
''' </summary>
Public Class UserSettings
    Implements IUserSettings

#Region "User parameters"
    ''' <summary> Current user </summary>
    Public Property Name As String Implements DalriVan.IUserSettings.Name

    ''' <summary> Current user's data row </summary>
    Public Property Row As System.Data.DataRow Implements DalriVan.IUserSettings.Row

    Public ReadOnly Property FullName As String Implements IUserSettings.FullName
        Get
            ' Without a row, both FullName and Title return "???" instead of reading columns.
            If Row Is Nothing Then
                Return "???"
            Else
                With Row
                    ' Joins the Name and LastName columns with one space; a null column gives
                    ' empty text through ToString.
                    Return String.Concat(.Item("Name").ToString, " ", .Item("LastName").ToString)
                End With
            End If
        End Get
    End Property

    Public ReadOnly Property Title As String Implements IUserSettings.Title
        Get
            If Row Is Nothing Then
                Return "???"
            Else
                Return Row.Item("UsrTitle").ToString
            End If
        End Get
    End Property

#End Region

End Class

#End Region
