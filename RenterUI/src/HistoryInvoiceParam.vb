' Runs the exported invoice history query through BCObjectUIO.BCMainUI.Properties. Its parameter
' string is built from the parent form's user box and date range and from the
' ucHistoryInvoiceParam that ucControl creates lazily. It returns the first table, or Nothing on a
' non-zero ErrCode. Before ucControl creates the control, both flag values are 2 and the invoice
' client value is 0.
Imports BCSystem2007
Imports DalriVan
Imports BCBaseViews

Public Class HistoryInvoiceParam
    Inherits BaseHistory

    Private WithEvents mvarControl As ucHistoryInvoiceParam

    Public Overrides Function FillHistory() As System.Data.DataTable
        Dim Result As BOResult
        Result = BCObjectUIO.BCMainUI.Properties("DO1200200_GetHistoryCenterExportedInvoice", CreateParamString)
        If Result.ErrCode = 0 Then
            FillHistory = Result.Ds.Tables(0)
        Else
            Return Nothing
        End If
    End Function

    Public Overrides Function ucControl() As System.Windows.Forms.UserControl
        If mvarControl Is Nothing Then
            mvarControl = New ucHistoryInvoiceParam(BCObjectUIO)
        End If
        ucControl = mvarControl
    End Function

    Public Sub New()
        mvarID = enumHistoryType.enumInvoice
    End Sub

    Private Function CreateParamString() As String
        Dim CheckedStateValueChecked As Integer = 2
        Dim CheckedStateValueUnChecked As Integer = 2
        Dim RSUsers As String = String.Empty
        Dim InvClientCefficient As Integer

        With ParentForm
            If .txtSUser.SelectedOIDR.ToString.Length > 8 Then
                RSUsers = .txtSUser.SelectedOIDR
            End If
        End With

        If mvarControl Is Nothing = False Then
            With mvarControl
                If .chkUnchecked.CheckState = CheckState.Unchecked Then
                    CheckedStateValueChecked = 0
                Else
                    ' Checked counts as 1 and Unchecked as 0, so both boxes give 2 and
                    ' chkUnchecked alone gives 1. When chkUnchecked is off the value is 0.
                    CheckedStateValueChecked = CInt(.chkChecked.CheckState) + CInt(.chkUnchecked.CheckState)
                End If

                If .chkFirms.CheckState = CheckState.Unchecked Then
                    CheckedStateValueUnChecked = 0
                Else
                    ' The firms and users boxes use the same sum: both checked gives 2 and firms
                    ' alone gives 1. Firms unchecked gives 0.
                    CheckedStateValueUnChecked = CInt(.chkFirms.CheckState) + CInt(.chkUsers.CheckState)
                End If

                If .txtSInvoiceClient.SelectedOIDR.Length < 9 Then
                    InvClientCefficient = 0
                Else

                    Dim WasSuccesfull As Boolean
                    ' Only the characters after the first eight are parsed, so a tail of 0042
                    ' gives 42. A tail that is not a whole number yields 0.
                    WasSuccesfull = Integer.TryParse(.txtSInvoiceClient.SelectedOIDR.Substring(8), InvClientCefficient)
                    If WasSuccesfull = False Then
                        InvClientCefficient = 0
                    End If

                End If

            End With
        End If
        ' The user and both dates are quoted and the three numbers are not, for example
        ' '','<from>','<to>',2,1,42.
        CreateParamString = String.Format("'{0}','{1}','{2}',{3},{4},{5}", RSUsers, _
                 ParentForm.dtpFrom.DateTimePicker.Value.ToShortDateString, ParentForm.dtpTo.DateTimePicker.Value.ToShortDateString,
                 CheckedStateValueChecked, CheckedStateValueUnChecked, InvClientCefficient)

    End Function

End Class
