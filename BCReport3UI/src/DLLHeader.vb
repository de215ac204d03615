''' <summary>
''' Registers object O0003000 with the BCSystem2007 host under this DLL's name and UI class, and
''' sets its icons and the extension object's icon.
''' </summary>
Public Class DLLHeader
    Inherits BCSystem2007.BCHeader

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overrides Sub Inicialize()
        AddBCObject(Catalogue.conMyDllName, "O0003000", "BCReport3", Catalogue.conBCReport3UIO)
        AddBCObjectIcon("O0003000", My.Resources.BCReport, My.Resources.bcreport32)
        AddBCObjectIcon(Catalogue.conObj_BCReport_Ext, My.Resources.BCReport_Ext)
    End Sub

End Class
