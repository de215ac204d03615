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
    ecPermissionOnDelete
    DocumentNoSaveByPaymentExist
    DocumentNoSaveByWrongDocumentDate
    DocumentNoSaveByClosedDate
    ParentLocked
    PendingView
End Enum
