''' <summary>
''' Subclasses BCHeader; its Inicialize override registers one report object, then two icons keyed
''' by that object's code.
''' </summary>
Public Class DllHeader : Inherits BCSystem2007.BCHeader
    Public Sub New()
    End Sub

    Public Overrides Sub Inicialize()

        AddBCObject("ReportUI", "O0001900", "BCReport", "BCReportUIO")
        AddBCObjectIcon("O0001900", My.Resources.BCReport)
        ' The second icon's key is the object code with "Ext" appended.
        AddBCObjectIcon("O0001900Ext", My.Resources.BCReport_Ext)

    End Sub

End Class
