' Filter form that defaults the date to the first day of the current month and limits the payer
' tree picker to group rows.
Imports BCBaseViews
Imports BCViews
Imports BCSystem2007
Imports DalriVan

Public Class FilterView

	Private Sub FilterView_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
		BcDate.Value = Today.ToFirstDateOfMounth
		txtSGroup.BCObjectUIO = BCSystem.MainUI.GetObjectUI(Catalogue.conObj_TaxPersons)
	End Sub

	Private Sub txtSGroup_BCTreeViewNodeAdd(sender As Object, e As BCViews.ViewEventNodeArgs) Handles txtSGroup.BCTreeViewNodeAdd
		' Rows whose OType is not "G" are cancelled, so only groups are added and clickable.
		e.Cancel = Not (e.Row.Item("OType") = "G")
	End Sub

	Private Sub txtSGroup_BCTreeViewNodeClick(sender As Object, e As BCViews.ViewEventNodeArgs) Handles txtSGroup.BCTreeViewNodeClick
		e.Cancel = Not (e.Row.Item("OType") = "G")
	End Sub
End Class
