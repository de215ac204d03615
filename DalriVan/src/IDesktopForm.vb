''' <summary>
''' Desktop form that raises events when a background load starts and completes, and that carries
''' its desktop form ID.
''' </summary>
Public Interface IDesktopForm

  Event BWorkerStart(ByVal Sender As Object, ByVal e As LoadAsyncEventArgs)
  Event BWorkerComplete(ByVal Sender As Object, ByVal e As LoadAsyncEventArgs)

  Property FormID_OnDeskTop As String

End Interface
