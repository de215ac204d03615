''' <summary>
''' Contract for settings that report whether every required value is set.
''' </summary>
Public Interface ICommonSettings
    Property IsAllRequiredValueSetted() As Boolean

End Interface
