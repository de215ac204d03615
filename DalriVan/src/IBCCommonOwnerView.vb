''' <summary>
''' Places a named view, with its extender OID, on the desktop.
''' </summary>
Public Interface IBCCommonOwnerView

  Sub PutViewToDeskTop(ByVal ViewName As String, ByVal ExtenderOID As String)

End Interface
