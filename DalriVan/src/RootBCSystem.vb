''' <summary>
''' Acts as a static gateway to the system object stored in BCSystem, which is typed as Object, so
''' each member call on it is resolved at run time. BCSettings and BCMainUI return Nothing while
''' BCSystem is unset, and IsLegacyInterface returns True in that case. The security and
''' object-lookup members have no such guard, so BCSystem must be set before they are used.
''' </summary>
Public Class RootBCSystem
    Public Shared Property BCSystem As Object
    Public Shared ReadOnly Property BCSettings As IBCSettings
        Get
            If BCSystem Is Nothing Then Return Nothing
            Return BCSystem.BCSettings
        End Get
    End Property

    Public Shared ReadOnly Property BCMainUI As IBCMainUI
        Get
            If BCSystem Is Nothing Then Return Nothing
            Return BCSystem.MainUI
        End Get
    End Property

    Public Shared ReadOnly Property IsLegacyInterface As Boolean
        Get
            If BCSystem Is Nothing Then Return True
            Return BCSystem.MainUI.IsLegacyInterface
        End Get
    End Property

    Public Shared ReadOnly Property BCSecurity As Object
        Get
            Return BCSystem.MainUI.BCSecurity
        End Get
    End Property
    Public Shared Function GetBCObjectUIO(OIDR As String, Optional OType As String = "", Optional boolWithoutDependedSources As Boolean = False) As IBCObjectUIO
        Return BCSystem.MainUI.GetObjectUIO(OIDR, OType, boolWithoutDependedSources)
    End Function
    Public Shared Function GetBCObjectUI(OID As String) As IBCObjectUIO
        Return BCSystem.MainUI.GetObjectUI(OID)
    End Function
End Class
