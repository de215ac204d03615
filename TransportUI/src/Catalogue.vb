' Holds the assembly name constant that DllHeader passes when registering objects.
Imports System.Resources

Module Catalogue
    Public Const conMyDllName As String = "TransportUI"
End Module
