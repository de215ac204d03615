''' <summary>
''' Carries the outcome of a business-object call: an error code and description plus any data
''' returned, as a DataSet, table, row collection or single row. BCObjectUIOResult carries the same
''' code and text with an arbitrary object instead. Each class has a constructor that copies the
''' error fields from the other, so a result can move between the two forms.
''' </summary>
Public Class BOResult
    Public Property ErrCode As Integer
    Public Property ErrDescription As String
    Public Property Ds As DataSet
    Public Property Table As DataTable
    Public Property Rows As DataRowCollection
    Public Property Row As DataRow
    ''' <summary>The no-error code under the names some parts use.</summary>
    Public Const RES_SUCCEEDED As Integer = ErrorCodes.NoError
    Public Const conErr_NoError As Integer = ErrorCodes.NoError
    Public Enum errCodes
        NoErrors = ErrorCodes.NoError
        OtherError = -1
    End Enum
    Public Enum enumBOErrorCode
        OK = ErrorCodes.NoError
    End Enum
    Public Enum enumErrorCode
        errOK = ErrorCodes.NoError
        ''' <summary>
        ''' errSF here and BadPermission below share the permission-on-delete code.
        ''' </summary>
        errSF = ErrorCodes.ecPermissionOnDelete
    End Enum
    Public Enum BOFindError
        OK = ErrorCodes.NoError
        BadPermission = ErrorCodes.ecPermissionOnDelete
    End Enum

    ''' <summary>
    ''' Only the error fields are copied; the data members stay Nothing.
    ''' </summary>
    Sub New(ByVal BCObjectUIOResult As BCObjectUIOResult)
        ErrCode = BCObjectUIOResult.ErrCode
        ErrDescription = BCObjectUIOResult.ErrDescription
    End Sub
    Sub New()

    End Sub
End Class

Public Class BCObjectUIOResult
    Public Property ErrCode As Integer = 0
    Public Property ErrDescription As String = ""
    Public Property BCObjectUIO As Object = Nothing

    Public Sub New(ByVal BCObjectUIO As Object)
        Me.BCObjectUIO = BCObjectUIO
    End Sub

    ''' <summary>
    ''' BCObjectUIO is left Nothing; only the error code and text are carried over.
    ''' </summary>
    Sub New(ByVal BOResult As BOResult)
        ErrCode = BOResult.ErrCode
        ErrDescription = BOResult.ErrDescription
    End Sub

    Sub New()

    End Sub

End Class
