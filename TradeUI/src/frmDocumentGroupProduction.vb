' Lets the user pick source and target locations for a production document group, and requires
' those locations and a finance group to be chosen. On load, InitForm binds both location
' selectors to the business object's fields while boolChanging is set, so their events are
' ignored. After that, each selection reruns ValidateInput, whose result is passed to ShowButtons.
Imports BCSystem2007
Imports System.Data.SqlClient

Public Class frmDocumentGroupProduction

    Private Sub InitForm()
        boolChanging = True
        Me.txtSDocumentType.SelectEnable = False

        With Me.BCObjectUIO

            ' The lookup key is the fixed prefix followed by the current LocationID, e.g.
            ' LocationID 7 gives "O00016057".
            Me.txtSLocationFrom.BCObjectUIO = .BCMainUI.GetObjectUIOtemp("O0001605" & .Fields.Item("LocationID").ToString, False)
            Me.txtSLocationFrom.Fields = .Fields
            Me.txtSLocationFrom.Refresh()
            Me.txtSLocationFrom.ColumnName = "LocationID"

            Me.txtSLocationTo.BCObjectUIO = .BCMainUI.GetObjectUIOtemp("O0001605" & .Fields.Item("TargetLocationID").ToString, False)
            Me.txtSLocationTo.Fields = .Fields
            Me.txtSLocationTo.Refresh()
            Me.txtSLocationTo.ColumnName = "TargetLocationID"

        End With
    End Sub


    Private Sub txtSLocationFrom_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSLocationFrom.AfterSelect
        If Me.boolChanging Then Return
        ValidateInput()
    End Sub

    Private Sub txtSLocationTo_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSLocationTo.AfterSelect
        If Me.boolChanging Then Return
        ValidateInput()
    End Sub

    Private Sub frmDocumentGroupProduction_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.InitForm()
        boolChanging = False
    End Sub
    Protected Overrides Function ValidateInput() As Boolean


        ' While the form is being filled, this returns Nothing, which as a Boolean is False, and
        ' ShowButtons is not called.
        If Me.boolChanging Then Return Nothing

        ValidateInput = MyBase.ValidateInput
        If ValidateInput = False Then Return False

        ' Base validation must pass first; then all three selectors, including the finance group,
        ' need a selected row.
        ValidateInput = _
                  Me.txtSLocationFrom.SelectedRow IsNot Nothing _
            AndAlso Me.txtSLocationTo.SelectedRow IsNot Nothing _
            AndAlso Me.txtSFinaceGroup.SelectedRow IsNot Nothing
        Me.ShowButtons(ValidateInput)
        Return ValidateInput
    End Function
End Class
