' Empty extension control whose ValueChanged event is declared but never raised here.
Imports DalriVan
Public Class ucNoData
    Implements DalriVan.IUserControlExtention

    Public Event ValueChanged() Implements DalriVan.IUserControlExtention.ValueChanged


End Class
