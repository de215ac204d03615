''' <summary>
''' Codes compared with BOResult.ErrCode. 0 means no error under every name the parts use.
''' </summary>
Public Enum ErrorCodes
    NoError = 0
    Err_Ok = NoError
    ecNoError = NoError
    Success = NoError
    eBONoError = NoError
    OK = NoError
    NonError = NoError
    ecPermissionOnDelete
    DocumentNoSaveByPaymentExist
    DocumentNoSaveByWrongDocumentDate
    DocumentNoSaveByClosedDate
    ParentLocked
    PendingView
End Enum

''' <summary>
''' ErrorCodes under the name and members some parts use; an undefined id gets a code of its own.
''' </summary>
Public Enum ErrorCode
    ERROR_NOT_ERROR = ErrorCodes.NoError
    ERROR_NO_RIGTS = ErrorCodes.ecPermissionOnDelete
    ERROR_ID_NOT_DEFINED = 16
    Ok = ErrorCodes.NoError
End Enum

''' <summary>
''' A BOResultCommon code: 0 passes, 4 is a warning that still lets the caller go on.
''' </summary>
Public Enum BOResultErrCode
    OK = ErrorCodes.NoError
    Warning = 4
End Enum

Public Enum enumBOErrors
    OK = ErrorCodes.NoError
End Enum
