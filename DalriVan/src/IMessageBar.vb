''' <summary>
''' Message destinations: status bar, message box, progress bar or cmtNotBind, numbered 0 to 3.
''' </summary>
Public Interface IMessageBar

  Enum ControlMessageType As Integer
    CmtStatusBar
    CmtMessageBox
    cmtProgressBar
    cmtNotBind
  End Enum

End Interface
