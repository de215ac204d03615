''' <summary>
''' Base of every module's DllHeader. BCMainUI creates "&lt;Module&gt;.DllHeader" and calls Inicialize,
''' which registers the module's layouts, objects and icons in BCMainUI's collections.
''' </summary>
Public MustInherit Class BCHeader

    Public MustOverride Sub Inicialize()

    ''' <summary>
    ''' Layouts are kept under their ID, in the order they are added.
    ''' </summary>
    Public Function AddLayout(ByVal ID As String, ByVal Icon As String, ByVal Name As String, ByVal SCName As String) As BCLayoutDescription
        Dim Layout As New BCLayoutDescription With {.ID = ID, .Icon = Icon, .Name = Name, .SCName = SCName}
        BCMainUI.colExistingLayouts.Add(Layout, ID)
        Return Layout
    End Function

    ''' <summary>
    ''' ModuleName is the module's DLL and namespace, ClassName the BCObjectUIO class in it. A later
    ''' call for the same OID replaces the earlier one.
    ''' </summary>
    Public Sub AddBCObject(ByVal ModuleName As String, ByVal OID As String, ByVal Name As String, ByVal ClassName As String)
        BCMainUI.colExistingObjects(OID) = New BCObjectDescription With {.Name = Name, .DLL = ModuleName, .ClassName = ClassName}
    End Sub

    ''' <summary>
    ''' Hands the icon to the host through BCMainUI's AddImageToContainer event; the host puts it
    ''' in its 16 and 32 pixel image lists under Key.
    ''' </summary>
    Public Sub AddBCObjectIcon(ByVal Key As String, ByVal Icon16 As Icon, Optional ByVal Icon32 As Icon = Nothing)
        BCSystem.MainUI.RaiseEventAddImageToContainer(Key, Icon16, Icon32)
    End Sub

End Class
