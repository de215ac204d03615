''' <summary>
''' Holds no members; all its behaviour comes from its declaration.
''' </summary>
Public Class DocumentPriceChangeUIO

End Class
