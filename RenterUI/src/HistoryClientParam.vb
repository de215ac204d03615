' Builds the client history table. FillHistory passes a comma-separated parameter string to
' BCObjectUIO.Properties and returns the first table, or Nothing when ErrCode is nonzero. The
' string combines the parent form's user and date range with the choices on the lazily created
' ucHistoryClientParam panel. Until ucControl creates that panel, the client is 0 and both action
' codes stay at 2.
Imports Tools = BaseTools

Public Class HistoryClientParam
    Inherits BaseHistory

    Public Overrides Function FillHistory() As DataTable
        Dim BOResult As DalriVan.BOResult = BCObjectUIO.Properties("GetRenterClientCenterFullHistory", CreateParamString)
        If BOResult.ErrCode = 0 Then
            Return BOResult.Ds.Tables(0)
        Else
            Return Nothing
        End If
    End Function
    Dim WithEvents mvarControl As ucHistoryClientParam
    Public Overrides Function ucControl() As System.Windows.Forms.UserControl
        If mvarControl Is Nothing Then
            mvarControl = New ucHistoryClientParam(BCObjectUIO)
        End If
        Return mvarControl
    End Function

    Public Sub New()
        MyBase.new()
        mvarID = enumHistoryType.enumRenterClient
    End Sub

    Private Function CreateParamString() As String
        Dim ClientId As Integer
        Dim UserId As String = String.Empty

        Dim ActionType As Integer = 2
        Dim EntityActionType As Integer = 2


        With ParentForm
            If .txtSUser.SelectedOIDR.ToString.Length > 8 Then
                UserId = .txtSUser.SelectedOIDR
            End If
        End With

        If Not mvarControl Is Nothing Then
            With mvarControl
                'ActionType
                If .chkIsExist.CheckState = CheckState.Unchecked Then
                    ActionType = 0
                Else
                    ' CheckState converts as Unchecked 0, Checked 1, Indeterminate 2. Both boxes
                    ' checked gives 1 + 1 = 2, and only chkIsExist checked gives 1. 0 is reached
                    ' only with chkIsExist cleared, which the panel pairs with chkIsDeleted
                    ' checked.
                    ActionType = CInt(.chkIsExist.CheckState) + CInt(.chkIsDeleted.CheckState)
                End If

                'EntityActionType
                If .chkActionUpdate.CheckState = CheckState.Unchecked Then
                    EntityActionType = 0
                Else
                    ' Same sum rule as ActionType, applied to the update and delete boxes.
                    EntityActionType = CInt(.chkActionUpdate.CheckState) + CInt(.chkActionDelete.CheckState)
                End If

                If .txtSClient.SelectedOIDR.Length < 9 Then
                    ClientId = 0
                Else
                    ' The first eight characters are skipped and the rest parsed, so an
                    ' eleven-character value ending in 123 yields 123; unparsable text gives 0.
                    If Not Integer.TryParse(.txtSClient.SelectedOIDR.Substring(8), ClientId) Then
                        ClientId = 0
                    End If
                End If
            End With
        End If
        ' Dates use the current culture's short format; dates and the user are quoted, numbers are
        ' not.
        Return String.Format("{0},'{1}','{2}','{3}',{4},{5}", ClientId, UserId, ParentForm.dtpFrom.DateTimePicker.Value.ToShortDateString, ParentForm.dtpTo.DateTimePicker.Value.ToShortDateString, ActionType, EntityActionType)
    End Function

End Class
