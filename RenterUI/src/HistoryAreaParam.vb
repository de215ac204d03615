' Builds the filter for the centre area history query and runs it through BCObjectUIO.Properties.
' It returns the first result table, or Nothing when ErrCode is non-zero. Filters come from the
' parent form's user box and date pickers and from the ucHistoryAreaParam that ucControl creates
' lazily. Until ucControl has created that control, both flag values stay 2 and the area filter
' stays empty.
Imports DalriVan
Imports BCSystem2007
Imports BCBaseViews
Imports System.Windows.Forms

Public Class HistoryAreaParam
    Inherits BaseHistory

    Private WithEvents mvarControl As ucHistoryAreaParam

    Public Overrides Function FillHistory() As System.Data.DataTable
        Dim Result As BOResult

        Result = BCObjectUIO.Properties("GetCenterAreaFullHistory", CreateParamString)
        If Result.ErrCode = 0 Then
            FillHistory = Result.Ds.Tables(0)
        Else
            Return Nothing
        End If
    End Function

    Public Overrides Function ucControl() As System.Windows.Forms.UserControl
        If mvarControl Is Nothing Then
            mvarControl = New ucHistoryAreaParam(BCObjectUIO)
        End If
        ucControl = mvarControl
    End Function

    Public Sub New()
        mvarID = enumHistoryType.enumRenterArea
    End Sub
    Private Function CreateParamString() As String
        Dim CheckedStateValueChecked As Integer = 2
        Dim CheckedStateValueUnChecked As Integer = 2
        Dim AreaOIDR As String = String.Empty
        Dim RSUsers As String = String.Empty


        With ParentForm
            ' A SelectedOIDR of eight characters or fewer counts as no selection, so the user
            ' filter is sent empty.
            If .txtSUser.SelectedOIDR.ToString.Length > 8 Then
                RSUsers = .txtSUser.SelectedOIDR
            End If
        End With

        If mvarControl Is Nothing = False Then
            With mvarControl
                If .chkIsExist.CheckState = CheckState.Unchecked Then
                    CheckedStateValueChecked = 0
                Else
                    ' CheckState values add up, with Checked as 1 and Unchecked as 0: exist alone
                    ' gives 1 and exist plus deleted gives 2. An unchecked exist box gives 0
                    ' whatever the deleted box holds.
                    CheckedStateValueChecked = CInt(.chkIsExist.CheckState) + CInt(.chkIsDeleted.CheckState)

                End If

                If .chkActionUpdate.CheckState = CheckState.Unchecked Then
                    CheckedStateValueUnChecked = 0
                Else
                    CheckedStateValueUnChecked = CInt(.chkActionUpdate.CheckState) + CInt(.chkActionDelete.CheckState)
                End If
                If .txtSArea.SelectedOIDR.Length < 9 Then
                    AreaOIDR = String.Empty
                Else
                    AreaOIDR = .txtSArea.SelectedOIDR
                End If
            End With
        End If

        ' The text values are wrapped in single quotes and the two flags are not, giving for
        ' example '','<area>','<from>','<to>',1,2. The dates use the current culture's short date
        ' pattern.
        CreateParamString = String.Format("'{0}','{1}','{2}','{3}',{4},{5}", RSUsers, AreaOIDR, _
                  ParentForm.dtpFrom.DateTimePicker.Value.ToShortDateString, ParentForm.dtpTo.DateTimePicker.Value.ToShortDateString,
                  CheckedStateValueChecked, CheckedStateValueUnChecked)
    End Function
End Class
