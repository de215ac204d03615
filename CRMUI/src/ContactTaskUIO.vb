' Wraps a contact task business object for the UI. Read loads the task together with two lookup
' tables, task statuses and supervisors. GetBCObject creates and reads a task for a key and fills
' in defaults from the current user when no stored record exists. The two IsUpdateable checks
' decide edit rights from permission, completion date, open statuses and manager IDs. The icon
' lookups return one fixed icon key.
Option Explicit On

Imports BCBaseViews.Resources.Opers
Imports Resources.Common

Public Class ContactTaskUIO
    Inherits BCSystem2007.BCObjectUIO

    ''' <summary>
    ''' Built once per instance on the first Read that asks for depended sources, then reused by
    ''' later reads.
    ''' </summary>
    Private colDependedSources As Collection

    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
        If boolWithoutDependedSources Then
            Return MyBase.Read(False)
        Else
            If colDependedSources Is Nothing Then
                colDependedSources = PrepareDependedSources()
            End If
            ' The depended sources are loaded into Ds alongside the task, so IsUpdateable can read
            ' the statuses table.
            Dim result As DalriVan.BOResult = MyBase.Read(colDependedSources)
            If result.ErrCode = 0 Then
            End If
            Return result
        End If
    End Function

    Private Function PrepareDependedSources() As Collection
        Dim coll As New Collection
        Dim bcsource As DalriVan.BCSource

        bcsource.Table = "CRMContactTaskStatuses"
        bcsource.StProcedure = "GetContactTaskStatuses OIDR"
        bcsource.NotCreateRelation = True
        bcsource.NotCreateConstraint = True
        coll.Add(bcsource)

        bcsource.Table = "CRMSupervisors"
        bcsource.StProcedure = "GetContactTaskSupervisors OIDR"
        bcsource.NotCreateRelation = True
        bcsource.NotCreateConstraint = True
        coll.Add(bcsource)

        Return coll
    End Function

    ''' <summary>
    ''' Builds a fresh instance that shares this object's OID; an empty OIDR falls back to that OID.
    ''' </summary>
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim taskUIO As New ContactTaskUIO()
        With taskUIO
            .OID = Me.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
            taskUIO.Read(boolWithoutDependedSources)
            ' A key longer than 8 characters that read back no fields yields Nothing rather than
            ' an empty task.
            If taskUIO.OIDR.Length > 8 AndAlso taskUIO.Fields Is Nothing Then Return Nothing
            ' A null ID means no stored record, so the row becomes a new task: the current user is
            ' manager and target manager, priority is 2, and UserRead is the user name wrapped in
            ' underscores, e.g. "_name_".
            If .Row.IsNull("ID") Then
                .Row("OIDR") = String.Empty
                .Row("Description") = String.Empty
                .Row("ManagerName") = BCSystem2007.BCSystem.BCSettings.UserSettings.FullName
                .Row("ManagerID") = BCSystem2007.BCSystem.BCSettings.UserSettings.Row("ID")
                .Row("TargetManagerID") = BCSystem2007.BCSystem.BCSettings.UserSettings.Row("ID")
                .Row("Priority") = 2
                .Row("UserRead") = "_" + BCSystem2007.BCSystem.BCSettings.UserSettings.Name + "_"
            End If
        End With
        Return taskUIO
    End Function

    ''' <summary>
    ''' Returns True for master permission or missing user settings. It returns False once completed
    ''' or when no status row is open. Otherwise the user must be the manager, or the target manager
    ''' when boolStatuses is set.
    ''' </summary>
    Protected Friend Function IsUpdateable(ByVal boolStatuses As Boolean) As Boolean
        If BCSecurity.IsPermission("CCRMMaster", "") OrElse BCSettings.UserSettings.Row Is Nothing Then Return True
        If Not Row.IsNull("CompleteDate") Then Return False
        Dim dtFilt As DataTable = Ds.Tables("CRMContactTaskStatuses")
        ' Rows with a null Date count as open statuses; none open locks the task.
        If dtFilt.Select("Date is null").Length = 0 Then Return False
        Dim userID As Integer = CInt(BCSettings.UserSettings.Row("ID"))
        If Not (Row("ManagerID") = userID) AndAlso Not (Row("TargetManagerID") = userID AndAlso CBool(boolStatuses)) Then Return False
        Return True
    End Function

    Protected Friend Function IsUpdateableStatus(ByVal StatusRow As DataRow) As Boolean
        If BCSecurity.IsPermission("CCRMMaster", "") OrElse BCSettings.UserSettings.Row Is Nothing Then Return True
        If Not Row.IsNull("CompleteDate") Then Return False
        Dim dtFilt As DataTable = Ds.Tables("CRMContactTaskStatuses")
        If dtFilt.Select("Date is null").Length = 0 Then Return False
        Dim userID As Integer = CInt(BCSettings.UserSettings.Row("ID"))
        ' A user who is neither manager nor target manager may still edit when the given status
        ' row names them as its target manager.
        If Row("ManagerID") <> userID AndAlso Row("TargetManagerID") <> userID Then
            If StatusRow.IsNull("TargetManagerID") OrElse StatusRow("TargetManagerID") <> userID Then Return False
        End If
        Return True
    End Function

    Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        Return GetIconKey(Row("OType").ToString)
    End Function

    ''' <summary>
    ''' OType is ignored; every type gets the same icon key with an empty EIcon.
    ''' </summary>
    Public Overrides Function GetIconKey(ByVal OType As String) As DalriVan.BCIcons
        Dim bcicons As New DalriVan.BCIcons
        With bcicons
            .EIcon = String.Empty
            .Icon = "O3000400"
        End With
        Return bcicons

    End Function

    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        Return GetIconKey(Fields)
    End Function

End Class
