''' <summary>
''' Objects that raise before-save and after-save events and are identified by an EventGUID.
''' </summary>
Public Interface IBCObjectEvents

  Event BeforeSaveObject(ByVal BCObject As IBCObjectEvents, ByVal e As BCObjectEventArgs)
  Event AfterSaveObject(ByVal BCObject As IBCObjectEvents, ByVal e As BCObjectEventArgs)

  Property EventGUID As Guid

End Interface
