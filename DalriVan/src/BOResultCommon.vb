''' <summary>
''' Result record holding an error code, its description and an untyped BCProperty payload.
''' </summary>
Public Structure BOResultCommon
  Dim ErrCode As Integer
  Dim ErrDescription As String
  Dim BCProperty As Object
End Structure
