' Edits a member's NotInvolveInHolidays day count: the caller sets BCObjectUIO and ClickedRow
' before showing the form, Load fills txtDays from ClickedRow, and Save writes the value into the
' matching PersonalOrderMembers row of the order found by OrderOIDR, then closes only if the save
' succeeds.
Imports DalriVan
Imports BCSystem2007
Public Class frmPersonalNotExperienceDays
    Public BCObjectUIO As BCObjectUIO
    Public ClickedRow As DataRow

    Private Sub frmPersonalNotExperienceDays_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' With no clicked row nothing can be edited or saved, so both controls stay disabled.
        txtDays.Enabled = Not ClickedRow Is Nothing
        btnSave.Enabled = Not ClickedRow Is Nothing
        If Not ClickedRow Is Nothing Then

            If Not ClickedRow.IsNull("NotInvolveInHolidays") Then
                txtDays.Text = ClickedRow("NotInvolveInHolidays").ToString
            Else
                txtDays.Text = "0"
            End If
            txtDays.RangeMax = ClickedRow("MemberDays").ToString
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        UpdateObject()
        If BoolOK Then Me.Close()
    End Sub

    Private Sub UpdateObject()
        Dim oOrderOIDR As String = ClickedRow("OrderOIDR").ToString
        ' An order key shorter than nine characters stops here without saving, leaving BoolOK
        ' unchanged.
        If oOrderOIDR.Length < 9 Then Return

        Dim oPersonalOrderUIO As PersonalOrderUIO
        oPersonalOrderUIO = BCObjectUIO.BCMainUI.GetObjectUIO(oOrderOIDR)
        If oPersonalOrderUIO Is Nothing Then Return
        With oPersonalOrderUIO
            Dim oRows() As DataRow
            oRows = .Ds.Tables("PersonalOrderMembers").Select("UserID = " & BCObjectUIO.Fields("ID").ToString, _
                                                           String.Empty, DataViewRowState.CurrentRows)
            ' Only the first matching member row is updated; an empty box stores DBNull.
            If oRows.Length > 0 Then
                If txtDays.Text.Length > 0 Then
                    oRows(0)("NotInvolveInHolidays") = CInt(txtDays.Text)
                Else
                    oRows(0)("NotInvolveInHolidays") = System.DBNull.Value
                End If
            End If
            ' The save still runs when no member row matched.
            Dim oResult As BOResult = .Save(Nothing)
            If oResult.ErrCode <> 0 Then
                BCSystem2007.BCMainUI.MessageError(oResult.ErrDescription)
            Else
                BoolOK = True
            End If
        End With
    End Sub
End Class
