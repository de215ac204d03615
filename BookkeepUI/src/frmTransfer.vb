''' <summary>
''' Empty class body that declares no fields, methods or event handlers.
''' </summary>
Public Class frmTransfer

End Class
