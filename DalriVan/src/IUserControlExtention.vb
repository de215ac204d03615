''' <summary>
''' User control extension that raises a parameterless ValueChanged event.
''' </summary>
Public Interface IUserControlExtention

  Event ValueChanged()

End Interface
