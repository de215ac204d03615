''' <summary>
''' List entry whose display text is Value, while Key identifies it for comparisons.
''' </summary>
Public Class BCcheckedListBoxItem

    Public Sub New(ByVal ItemKey As String, ByVal ItemValue As String)
        Key = ItemKey
        Value = ItemValue
    End Sub

    Public Overrides Function ToString() As String
        Return Value
    End Function

    Public Key As String

    Public Value As String
End Class
