' Defines a business object that saves its data in one database transaction, loads a new instance
' of itself by key, and reports a fixed icon. Save opens transaction 0 on BCMainUI, passes it to
' the base save, and commits or rolls back by the result's error code. GetBCObject copies this
' object's OID and reads the chosen key.
Option Explicit On
Imports BCSystem2007
Imports DalriVan
Imports System.Data.SqlClient
Public Class QualificationCertificateUIO
    Inherits BCSystem2007.BCObjectUIO

    Public Overrides Function GetBCObjectList(ByVal OIDR As String, ByVal Params As String) As DalriVan.BOResult

    End Function
    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BOResult

    End Function


    Public Overrides Function Save(Optional ByVal ds1 As System.Data.DataSet = Nothing) As DalriVan.BOResult
        Dim btResult As BOResult = New BOResult
        Dim myBTr As SqlClient.SqlTransaction
        Dim sqlTrResult As BCSystem2007.sqlTransactionResult

        ' If BeginTransaction fails, its error code and description are returned and the base save
        ' is never called.
        sqlTrResult = BCMainUI.BeginTransaction(0)

        If sqlTrResult.ErrCode <> 0 Then
            btResult.ErrCode = sqlTrResult.ErrCode
            btResult.ErrDescription = sqlTrResult.ErrDescription
            Return btResult
        End If
        myBTr = sqlTrResult.sqlTransaction
        btResult = MyBase.Save(ds1, myBTr)
        ' ErrCode 0 commits the transaction, and any other value rolls it back, so a failed save
        ' leaves no partial rows.
        If btResult.ErrCode = 0 Then
            BCMainUI.CommitTransaction(0)
        Else
            BCMainUI.RollbackTransaction(0)
        End If
        Return btResult
    End Function
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim BCObject As New QualificationCertificateUIO
        With BCObject
            .OID = Me.OID
            ' An empty OIDR falls back to the bare OID, so the read targets the object's base key.
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
            BCObject.Read(boolWithoutDependedSources)
            ' If a key longer than 8 characters read no Fields, the caller gets Nothing instead of
            ' an empty object.
            If BCObject.OIDR.Length > 8 AndAlso BCObject.Fields Is Nothing Then
                Return Nothing
            End If

        End With
        Return BCObject
    End Function
    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        ' Delegates to the row overload with this object's own Fields, so both overloads give the
        ' same result.
        Return GetIconKey(Fields)
    End Function
    ''' <summary>
    ''' The row is not inspected: every call returns Icon "ValidCertificate" with an empty EIcon.
    ''' </summary>
    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        Dim ICON As New BCIcons
        ICON.EIcon = String.Empty
        ICON.Icon = "ValidCertificate"
        Return ICON
    End Function
End Class
