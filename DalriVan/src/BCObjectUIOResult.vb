''' <summary>
''' Carries an IBCObjectUIO together with an error message, each exposed through a read-only
''' property over its backing field.
''' </summary>
Public Structure BCObjectUIOResult
  Dim _BCObjectUIO As IBCObjectUIO
  ReadOnly Property BCObjectUIO() As IBCObjectUIO
    Get
      Return _BCObjectUIO
    End Get
  End Property

  Dim _ErrorMessage As String
  ReadOnly Property ErrorMessage() As String
    Get
      Return _ErrorMessage
    End Get
  End Property
End Structure
