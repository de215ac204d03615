''' <summary>
''' Declares two events that an implementer raises, each typed by a nested delegate that takes a
''' sender and plain EventArgs.
''' </summary>
Public Interface ILoadAsync
    Event BWorkerStart As BWorkerStartEventHandler
    Event BWorkerComplete As BWorkerCompleteEventHandler

    Delegate Sub BWorkerStartEventHandler(ByVal Sender As Object, ByVal e As EventArgs)
    Delegate Sub BWorkerCompleteEventHandler(ByVal Sender As Object, ByVal e As EventArgs)

End Interface
