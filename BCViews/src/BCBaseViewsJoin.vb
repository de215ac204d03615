''' <summary>
''' The modules name these BCBaseViews controls as BCViews.BCButton and BCViews.BCDate.
''' </summary>
Public Class BCButton
    Inherits BCBaseViews.BCButton
End Class

Public Class BCDate
    Inherits BCBaseViews.BCDate
End Class
