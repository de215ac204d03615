' When the filter view loads, its TxtSFirmGroup field is bound to the object UI that
' BCSystem.MainUI returns for key O0000100.
Imports System.Windows.Forms
Imports DalriVan
Imports BCSystem2007

Public Class EmailFilter_InvoiceOverTerm_View
    ' Komponente filtrui, pagal požymius iš skolų sąrašo

    Private Sub EmailFilter_InvoiceOverTerm_View_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        TxtSFirmGroup.BCObjectUIO = BCSystem.MainUI.GetObjectUI("O0000100")

    End Sub
End Class
