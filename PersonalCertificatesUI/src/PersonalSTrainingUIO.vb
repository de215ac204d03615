' Defines a business object that can load a fresh copy of itself by key and save its data in one
' database transaction. GetBCObject builds a new instance with this object's OID and reads it.
' Save opens transaction 0 through BCMainUI, hands it to the base save, and then commits or rolls
' back according to the error code.
Option Explicit On
Imports BCSystem2007
Imports DalriVan
Imports System.Data.SqlClient
Imports BCViews
Public Class PersonalSTrainingUIO
    Inherits BCObjectUIO

    ''' <summary>
    ''' When OIDR is empty, the copy is keyed by the bare OID. Otherwise it is keyed by the given
    ''' OIDR.
    ''' </summary>
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim BCObject As New PersonalSTrainingUIO
        With BCObject
            .OID = Me.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
            BCObject.Read(boolWithoutDependedSources)
            ' Only keys longer than 8 characters cause a read that filled no Fields to return
            ' Nothing. Shorter keys return the object even when nothing was read.
            If BCObject.OIDR.Length > 8 AndAlso BCObject.Fields Is Nothing Then
                Return Nothing
            End If

        End With
        Return BCObject
    End Function
    Public Overrides Function Save(Optional ByVal ds1 As DataSet = Nothing) As BOResult
        Dim btResult As BOResult = New BOResult
        Dim myBTr As SqlClient.SqlTransaction
        Dim sqlTrResult As BCSystem2007.sqlTransactionResult
        ' If the transaction cannot start, its error code and text are copied into the result and
        ' nothing is saved.
        sqlTrResult = BCMainUI.BeginTransaction(0)

        If sqlTrResult.ErrCode <> 0 Then
            btResult.ErrCode = sqlTrResult.ErrCode
            btResult.ErrDescription = sqlTrResult.ErrDescription
            Return btResult
        End If
        myBTr = sqlTrResult.sqlTransaction
        btResult = MyBase.Save(ds1, myBTr)
        ' The transaction is committed only when the base save reports ErrCode 0. Any other code
        ' rolls back every write made inside it.
        If btResult.ErrCode = 0 Then
            BCMainUI.CommitTransaction(0)
        Else
            BCMainUI.RollbackTransaction(0)
        End If
        Return btResult
    End Function

End Class
