''' <summary>
''' This view shows the record held in the BCObjectUIO that the repair product UIO assigns before
''' opening it.
''' </summary>
Public Class RepairProductView
    Inherits BCViews.BCBaseUC

End Class
