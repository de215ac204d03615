''' <summary>
''' Declares no members; all its behaviour comes from BCViews.BCBaseUC.
''' </summary>
Public Class frmCurrency
    Inherits BCViews.BCBaseUC

End Class
