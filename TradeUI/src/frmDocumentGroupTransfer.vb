' Sets up a stock transfer form with a source and a target location picker, bound to the
' document's LocationID and TargetLocationID fields. Each picker's tree leaves out the location
' currently selected in the other picker. Load runs InitForm while boolChanging is True, so
' selection events raised during binding skip validation; the flag is cleared only afterwards.
' Validation enables the buttons once the base checks pass and both locations and the finance
' group are chosen.
Imports BCSystem2007


Public Class frmDocumentGroupTransfer
    Inherits TradeUI.frmDocumentGroupBase

    ''' <summary>
    ''' Expects boolChanging to stay True until it returns; the Load handler clears it afterwards.
    ''' </summary>
    Private Sub InitForm()
        boolChanging = True
        Me.txtSDocumentType.SelectEnable = False

        With BCObjectUIO
            ' The picker's object is found by appending the current LocationID value to the fixed
            ' prefix.
            Me.txtSLocationFrom.BCObjectUIO = .BCMainUI _
                .GetObjectUIOtemp("O0001605" & .Fields("LocationID").ToString, False)
            Me.txtSLocationFrom.Fields = .Fields
            Me.txtSLocationFrom.Refresh()
            Me.txtSLocationFrom.ColumnName = "LocationID"

            Me.txtSLocationTo.BCObjectUIO = .BCMainUI _
                .GetObjectUIOtemp("O0001605" & .Fields("TargetLocationID").ToString, False)
            Me.txtSLocationTo.Fields = .Fields
            Me.txtSLocationTo.Refresh()
            Me.txtSLocationTo.ColumnName = "TargetLocationID"
        End With


    End Sub

    Private Sub txtSLocationFrom_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSLocationFrom.AfterSelect
        If boolChanging Then Exit Sub
        ValidateInput()
    End Sub

    Private Sub txtSLocationFrom_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSLocationFrom.BCTreeViewNodeAdd
        ' Cancels adding a source node whose OIDR matches the target selection; with target OIDR
        ' "X", node "X" is left out. A null row or an empty target selection lets the node
        ' through.
        e.Cancel = Not (e.Row Is Nothing) AndAlso Not (Me.txtSLocationTo.SelectedRow Is Nothing) AndAlso (Me.txtSLocationTo.SelectedOIDR = e.Row("OIDR").ToString)
    End Sub

    Private Sub txtSLocationTo_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSLocationTo.AfterSelect
        If boolChanging Then Exit Sub
        ValidateInput()
    End Sub

    Private Sub txtSLocationTo_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSLocationTo.BCTreeViewNodeAdd
        ' Mirror of the source rule, checked against the source picker's selection.
        e.Cancel = Not (e.Row Is Nothing) AndAlso Not (Me.txtSLocationFrom.SelectedRow Is Nothing) AndAlso (Me.txtSLocationFrom.SelectedOIDR = e.Row("OIDR").ToString)
    End Sub

    Private Sub frmDocumentGroupTransfer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
        boolChanging = False
    End Sub

    Protected Overrides Function ValidateInput() As Boolean
        ' Exiting early returns False, the Boolean default.
        If boolChanging Then Exit Function

        Dim boolV As Boolean
        boolV = MyBase.ValidateInput()
        ' On a base failure ShowButtons is not called here.
        If Not boolV Then Exit Function


        boolV = Not (Me.txtSLocationFrom.SelectedRow Is Nothing) _
            AndAlso Not (Me.txtSLocationTo.SelectedRow Is Nothing) _
            AndAlso Not (Me.txtSFinaceGroup.SelectedRow Is Nothing)
        ShowButtons(boolV)
        ValidateInput = boolV
    End Function
End Class
