' Supplies the component tree used on the security form. It narrows which child lists are loaded
' and passes the name held in SecName into the base query. It also picks a display icon and a
' permission state icon for each row. GetBCObject builds a bare instance that holds a one-row
' table instead of loading data.
Imports BCSystem2007
Imports DalriVan

Public Class ComponentUIO
    Inherits BCObjectUIO

    Public SecName As String
    Private mvarClickedDataRow As DataRow

    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BOResult
        ' An empty key falls back to OID. A key longer than the 8-character prefix expands only
        ' Group rows, and a missing row or column also gives an empty result. Example:
        ' "O000090012" queries base key "O0000900" with arguments "'O000090012','name'", where
        ' apostrophes in SecName are doubled.
        If Params.Length = 0 Then
            Params = OID
        ElseIf Params.Length > 8 Then
            Try
                If Not (DataRow("OType") = "Group") Then Return New BOResult
            Catch ex As Exception
                Return New BOResult
            End Try
        End If
        GetBCObjectList = MyBase.GetBCObjectList(Params.Substring(0, 8), String.Format("'{0}','{1}'", Params, Replace(SecName, "'", "''")))
    End Function

    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As BCIcons
        Dim rc As BCIcons
        ' Rows without an icon use "component". A value of "stdClose", or a key absent from
        ' ImageList16, falls back to the base default.
        If Row("Icon") Is DBNull.Value Then
            rc = New BCIcons
            rc.EIcon = "component"
            rc.Icon = rc.EIcon
        Else
            If Not (Row("ICON") = "stdClose") Then
                If BCMainUI.ImageList16.Images.ContainsKey(Row("Icon")) Then
                    rc = New BCIcons
                    rc.EIcon = Row("Icon")
                    rc.Icon = rc.EIcon
                Else
                    rc = MyBase.GetIconKey("")
                End If
            Else
                rc = MyBase.GetIconKey("")
            End If
        End If
        ' The state icon defaults to "none", and components get an empty key. Commands get
        ' "FullCheck" when Access is positive. Reports get "FullCheck" only when AccessDeny is 15,
        ' and "checks" for any other positive value such as 4.
        rc.SIcon = "none"
        If Row("Type") = BCSystem2007.BCSecurity.BCComponentPermissionType.Component Then
            rc.SIcon = ""
        ElseIf Row("Type") = BCSystem2007.BCSecurity.BCComponentPermissionType.Command Then
            If Row("Access") > 0 Then
                rc.SIcon = "FullCheck"
            End If
        ElseIf Row("Type") = BCSystem2007.BCSecurity.BCComponentPermissionType.Reports Then
            If Row("AccessDeny") = 15 Then
                rc.SIcon = "FullCheck"
            Else
                If Row("AccessDeny") > 0 Then
                    rc.SIcon = "checks"
                End If
            End If
        End If
        Return rc
    End Function
    Public Overrides Function GetIconKey() As BCIcons
        Return GetIconKey(Fields)
    End Function

    Sub New()
        GetHeader("O0000900")
    End Sub

    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCObjectUIO
        Dim Temp As New ComponentUIO
        Temp.OIDR = OIDR
        ' A key longer than the prefix needs loaded Fields or gives Nothing; otherwise the new
        ' instance gets a DataSet with one empty row.
        If Temp.OIDR.Length > 8 AndAlso Temp.Fields Is Nothing Then Return Nothing
        Dim Ds As Object = New DataSet
        Dim dt As Object = New DataTable
        dt.Rows.Add()
        Ds.Tables.Add(dt)
        Temp.Ds = Ds
        Return Temp
    End Function
End Class
