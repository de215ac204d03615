' Provides the shared CRM reference behaviour. It turns a tree request string into an object ID
' and a quoted SQL parameter list for the list query, picks icons from row columns, and builds and
' initialises single objects. Menus and deletion are gated on the CCRMReferences permission.
' GetBCObjectList depends on GetBCObjectListParemeters, and GetBCObject reads the new object
' before InicializeFields fills its defaults.
Imports System
Imports System.Data
Imports System.Data.SqlClient

Public Class CRMReferenceUIO
    Inherits BCCommonUI.ReferenceUIO

    Public Sub New()
        MyBase.New()
    End Sub

#Region "Standert BCObject Procedures"

    ''' <summary>
    ''' Doubles every single quote so the value can sit inside a quoted SQL literal, e.g. it's
    ''' becomes it''s; Convert.ToString turns Nothing and DBNull into an empty string.
    ''' </summary>
    Protected Shared Function SqlQuote(ByVal Value As Object) As String
        Return Convert.ToString(Value).Replace("'", "''")
    End Function

    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BOResult
        Dim paStruct As DalriVan.BCParameters
        paStruct = GetBCObjectListParemeters(Params, DataRow)
        Return MyBase.GetBCObjectList(paStruct.OID, paStruct.Params)
    End Function

    ''' <summary>
    ''' Handles three cases. A string containing # keeps this object's OID and is quoted whole. A
    ''' string shorter than eight characters is replaced by this object's OID, so an empty request
    ''' yields '&lt;OID&gt;'. Otherwise the first eight characters become the OID: the prefix
    ''' O3000207 with a row gives '&lt;row OIDR&gt;','','&lt;user name&gt;','&lt;row Settings&gt;',
    ''' and any other prefix quotes the full string.
    ''' </summary>
    Public Overrides Function GetBCObjectListParemeters(ByVal Params As String, Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BCParameters
        Dim paStruct As New DalriVan.BCParameters
        If Params.Contains("#") Then
            paStruct.OID = OID
            paStruct.Params = String.Format("'{0}'", SqlQuote(Params))
            Return paStruct
        Else
            If Params.Length < 8 Then
                paStruct.OID = OID
                Params = OID
            Else
                paStruct.OID = Params.Substring(0, 8)
                If paStruct.OID = "O3000207" AndAlso Not DataRow Is Nothing Then
                    paStruct.Params = String.Format("'{0}','','{1}','{2}'", SqlQuote(DataRow("OIDR")), SqlQuote(BCSystem2007.BCMainUI.BCSettings.UserSettings.Name), SqlQuote(DataRow("Settings")))
                    Return paStruct
                End If
            End If
        End If
        paStruct.Params = String.Format("'{0}'", SqlQuote(Params))
        Return paStruct
    End Function

    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        ' Without the CCRMReferences permission the menu comes back unchanged, so no reference
        ' items are added.
        If Not Me.BCSecurity.IsPermission("CCRMReferences") Then Return mnuMain
        Return MyBase.GetMenu(BCTreeViewNode, mnuMain)
    End Function

    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        Dim BCIcons As New DalriVan.BCIcons
        ' An OIDR of exactly eight characters always gets the Reference icon, before any group or
        ' type check.
        If Row("OIDR").ToString.Length = 8 Then
            BCIcons.EIcon = "Reference"
            BCIcons.Icon = "Reference"
            Return BCIcons
        End If
        ' Group rows (GroupFlag set, when that column exists) take the base class's default icon.
        ' Other rows get Reference unless OType is null or T, which gives ReferenceItem.
        If Row.Table.Columns.Contains("GroupFlag") AndAlso (Row("GroupFlag") = 1 OrElse Row("GroupFlag")) Then
            Return MyBase.GetIconKey(String.Empty)
        Else
            If Not Row.IsNull("OType") AndAlso Row("OType") <> "T" Then
                BCIcons.EIcon = "Reference"
                BCIcons.Icon = "Reference"
            Else
                BCIcons.EIcon = "ReferenceItem"
                BCIcons.Icon = "ReferenceItem"
            End If
            Return BCIcons
        End If
    End Function
    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        Return GetIconKey(Me.Fields)
    End Function

    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim tmpBCObjectUIO As New CRMReferenceUIO
        With tmpBCObjectUIO
            .OID = Me.OID
            ' An empty OIDR makes the object read with its own OID as OIDR.
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
        End With

        Call tmpBCObjectUIO.Read(boolWithoutDependedSources)

        ' A specific record (OIDR longer than eight characters) that read no row yields Nothing
        ' rather than an empty object.
        If tmpBCObjectUIO.OIDR.Length > 8 AndAlso tmpBCObjectUIO.Row Is Nothing Then
            Return Nothing
        End If
        Call InicializeFields(tmpBCObjectUIO)

        Return tmpBCObjectUIO
    End Function

    Protected Overrides Sub InicializeFields(Optional ByVal BCObjectUIO As BCSystem2007.BCObjectUIO = Nothing)
        MyBase.InicializeFields(BCObjectUIO)
        If BCObjectUIO Is Nothing Then BCObjectUIO = Me
        ' Only unsaved rows (ID null) of object O3000204 get AutoFillFirmData set to True; any
        ' exception while setting it is ignored.
        If Not BCObjectUIO.Row Is Nothing AndAlso BCObjectUIO.Row.IsNull("ID") Then
            Try
                If BCObjectUIO.OID = "O3000204" Then
                    BCObjectUIO.Row("AutoFillFirmData") = True
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Checks the permission, then passes the node to the three-argument overload with True as the
    ''' last argument; without permission it returns error code 16 and deletes nothing.
    ''' </summary>
    Public Overridable Overloads Function DeleteBCObject(ByVal BCTreeNode As Object, Optional ByVal boolQuery As Boolean = True) As DalriVan.BOResult
        If Not Me.BCSecurity.IsPermission("CCRMReferences") Then
            Dim boResult As New DalriVan.BOResult
            boResult.ErrCode = 16 'Neturite teisių šiai operacijai atlikti
            Return boResult
        End If
        Return DeleteBCObject(BCTreeNode, boolQuery, True)
    End Function

    Public Overrides Function DeleteBCObject(ByVal Row As System.Data.DataRow, Optional ByVal boolQuery As Boolean = True) As DalriVan.BOResult
        If Not Me.BCSecurity.IsPermission("CCRMReferences") Then
            Dim boResult As New DalriVan.BOResult
            boResult.ErrCode = 16 'Neturite teisių šiai operacijai atlikti
            Return boResult
        End If
        Return MyBase.DeleteBCObject(Row, boolQuery)
    End Function
#End Region


End Class
