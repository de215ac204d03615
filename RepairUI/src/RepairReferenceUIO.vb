' Handles repair reference lists. It turns a tree parameter into an object ID and a quoted
' argument for the base list query. It gates the menu and deletion behind the CRepairReference
' permission. Entries whose OIDR begins with O3020201 open in a RepairStatusView, and all others
' are left to the base class. Loaded objects pass through InicializeFields, which fills in
' defaults on unsaved rows of that type.
Option Explicit On

Imports System.Data
Imports BCCommonUI.ReferenceFunctions
Imports DalriVan

Public Class RepairReferenceUIO
    Inherits BCCommonUI.ReferenceUIO

    ''' <summary>
    ''' The pair built by GetBCObjectListParemeters decides both which object's list is read and the
    ''' quoted argument passed to it.
    ''' </summary>
    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BOResult
        'Parameters
        Dim localBCParameters As BCParameters = GetBCObjectListParemeters(Params, DataRow)
        'Zoznam 
        Return MyBase.GetBCObjectList(localBCParameters.OID, localBCParameters.Params)
    End Function

    Public Overrides Function GetBCObjectListParemeters(Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As BCParameters
        GetBCObjectListParemeters = New BCParameters
        ' A parameter containing # keeps this object's OID and is passed quoted as it stands.
        If Params.Contains("#") Then
            GetBCObjectListParemeters.OID = OID
            GetBCObjectListParemeters.Params = String.Format("'{0}'", Params)
            Return GetBCObjectListParemeters
        End If
        ' A parameter shorter than eight characters is dropped and this OID is used for both
        ' parts. Otherwise its first eight characters name the object, so a twelve-character key
        ' sends its prefix as OID and the whole key quoted.
        If Params.Length < 8 Then
            GetBCObjectListParemeters.OID = OID
            Params = OID
        Else
            GetBCObjectListParemeters.OID = Params.Substring(0, 8)
        End If
        GetBCObjectListParemeters.Params = String.Format("'{0}'", Params)
    End Function

    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As ToolStripItemCollection) As ToolStripItemCollection
        ' Without the CRepairReference permission the menu comes back unchanged.
        If Not BCSystem2007.BCSystem.BCSecurity.IsPermission("CRepairReference") Then Return mnuMain
        Return MyBase.GetMenu(BCTreeViewNode, mnuMain)
    End Function

    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        ' Keys with this prefix are resolved through BCMainUI and shown in a RepairStatusView, and
        ' an unresolved key gives Nothing; any other key goes to the base.
        If OIDR.StartsWith("O3020201") Then
            Dim localBCObjectUIO = BCMainUI.GetObjectUIO(OIDR)
            If localBCObjectUIO Is Nothing Then Return Nothing
            Return GetReferenceForm(localBCObjectUIO)
        End If
        Return MyBase.PrepareBCObjectForDesktop(OIDR)
    End Function

    Public Overrides Function PrepareBCObjectForDesktop(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO) As Object
        If BCObjectUIO Is Nothing Then Return Nothing
        ' Same prefix rule as the key overload, applied to an object that is already loaded.
        If Not BCObjectUIO.OIDR.StartsWith("O3020201") Then Return MyBase.PrepareBCObjectForDesktop(BCObjectUIO)
        Return GetReferenceForm(BCObjectUIO)
    End Function

    Private Function GetReferenceForm(ByVal localBCObjectUIO As BCSystem2007.BCObjectUIO) As BCViews.BCBaseUC
        Dim localRepairStatusView As New RepairStatusView
        localRepairStatusView.BCObjectUIO = localBCObjectUIO
        Return localRepairStatusView
    End Function

    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        'CUSTOMIZED ACCORDING OITEMTYPE
        If Row.Item("OIDR").ToString.Length = 8 Then
            GetIconKey.EIcon = "Reference"
            GetIconKey.Icon = "Reference"
            Return GetIconKey
        Else
            'if has column and values are 1 or true
            If Row.Table.Columns.Contains("GroupFlag") AndAlso (Row.Item("GroupFlag") = 1 OrElse CBool(Row.Item("GroupFlag"))) Then
                Return MyBase.GetIconKey(String.Empty)
            Else
                GetIconKey = New DalriVan.BCIcons
                ' A missing OType or the value T gives the ReferenceItem icon; any other OType
                ' shows as Reference.
                If Row.IsNull("OType") OrElse Row.Item("OType") = "T" Then
                    GetIconKey.EIcon = "ReferenceItem"
                    GetIconKey.Icon = "ReferenceItem"
                    Return GetIconKey
                Else
                    GetIconKey.EIcon = "Reference"
                    GetIconKey.Icon = "Reference"
                    Return GetIconKey
                End If
            End If
        End If
    End Function

    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        Return GetIconKey(Fields)
    End Function

    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim localBCObjectUIO As New RepairReferenceUIO
        With localBCObjectUIO
            'Key
            .OID = Me.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
        End With
        'Read DS
        localBCObjectUIO.Read(boolWithoutDependedSources)
        ' A key longer than eight characters that reads no row returns Nothing; shorter keys
        ' always return an object.
        If localBCObjectUIO.OIDR.Length > 8 AndAlso localBCObjectUIO.Row Is Nothing Then Return Nothing
        ' Defaults are applied to the loaded instance, not to this one.
        InicializeFields(localBCObjectUIO)
        Return localBCObjectUIO
    End Function

    Protected Overrides Sub InicializeFields(Optional ByVal BCObjectUIO As BCSystem2007.BCObjectUIO = Nothing)
        MyBase.InicializeFields(BCObjectUIO)
        ' With no argument the defaults go to this object.
        If BCObjectUIO Is Nothing Then BCObjectUIO = Me
        If BCObjectUIO.Row Is Nothing Then Exit Sub
        ' Rows that already have an ID are left alone, so only unsaved rows get defaults.
        If Not BCObjectUIO.Row.IsNull("ID") Then Exit Sub
        Try
            ' Only objects with this OID get GroupFlag, ParentID and SettingID set to zero. Any
            ' exception, such as one from a missing column, is discarded so the object still
            ' loads.
            If BCObjectUIO.OID = "O3020201" Then
                With BCObjectUIO.Row 'StatusGroupFlag
                    .Item("GroupFlag") = 0
                    .Item("ParentID") = 0
                    .Item("SettingID") = 0
                End With
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Checks the permission here and passes the node to the three-argument overload with True;
    ''' without the permission it returns ErrCode 16.
    ''' </summary>
    Public Overridable Overloads Function DeleteBCObject(ByVal BCTreeNode As Object, Optional ByVal boolQuery As Boolean = True) As BOResult
        If BCSecurity.IsPermission("CRepairReference") Then
            Return DeleteBCObject(BCTreeNode, boolQuery, True)
        Else
            Dim localBOResult As New BOResult
            With localBOResult
                .ErrCode = 16
            End With
            Return localBOResult
        End If
    End Function

    Public Overrides Function DeleteBCObject(ByVal Row As System.Data.DataRow, Optional ByVal boolQuery As Boolean = True) As DalriVan.BOResult
        ' Row deletion uses the same permission gate and ErrCode 16 result as the node overload.
        If BCSecurity.IsPermission("CRepairReference") Then
            Return MyBase.DeleteBCObject(Row, boolQuery)
        Else
            Dim localBOResult As New BOResult
            With localBOResult
                .ErrCode = 16
            End With
            Return localBOResult
        End If
    End Function

End Class
