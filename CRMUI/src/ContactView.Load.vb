' When the control loads, the InitForm routine is handed to the inherited RunWorkerAsync rather
' than being called directly.
Imports BCBaseViews
Imports BCViews
Imports EntityFilters
Imports BCSystem2007.Validation
Imports DalriVan.Filters
Imports DalriVan
Imports ReportUI

Partial Public Class ContactView
    Inherits BCViews.BCBaseUC

#Region "Load"
    Private Sub View_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The handler passes only Nothing and False along with InitForm.
        Me.RunWorkerAsync(AddressOf Me.InitForm, Nothing, False)
    End Sub

#End Region

End Class
