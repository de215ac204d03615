' Registers a repair-management layout with the BCSystem2007 host. Inicialize adds the layout and
' its icon, attaches eight catalogues that each carry one object code, then registers three UI
' object classes from this library and icons for two of them.
Imports System.Reflection

Module Catalogue
    Public Const conMyDllName As String = "RepairUI"
End Module

Public Class DLLHeader
    Inherits BCSystem2007.BCHeader

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Runs in a fixed order: the layout icon is added first, AddLayout returns the description
    ''' that every catalogue is attached to, and object registrations come last.
    ''' </summary>
    Overloads Overrides Sub Inicialize()
        Dim LayoutDesc As BCSystem2007.BCLayoutDescription
        Dim CatDesc As BCSystem2007.BCCatalogueDescription

        Me.AddBCObjectIcon("L30200001", My.Resources.Repair16)

        LayoutDesc = Me.AddLayout("L30200001", "L30200001", "Remontų valdymas", "CRepairLayout")
        ' Katalogai

        CatDesc = LayoutDesc.AddCatalogue("O3020100", "O3020100", "Remontų registracija", "CRepairOrder", Nothing)
        CatDesc.AddObject("O3020100")
        CatDesc = Nothing

        CatDesc = LayoutDesc.AddCatalogue("O3020000", "O3020000", "Produktų registracija", "CRepairProduct", Nothing)
        CatDesc.AddObject("O3020000")
        CatDesc = Nothing

        CatDesc = LayoutDesc.AddCatalogue("O1000200", "O1000200", My.Resources.Resources.con_Obj_DocumentsName, "CDocumentGroupLock", Nothing)
        CatDesc.AddObject("O1000200")
        CatDesc = Nothing

        CatDesc = LayoutDesc.AddCatalogue("O0000200", "Good", My.Resources.Resources.con_Obj_GoodsName, "CGoods", Nothing)
        CatDesc.AddObject("O0000200")
        CatDesc = Nothing

        ' This is one of two catalogues given a final argument instead of Nothing. It passes the
        ' product object code rather than its own code.
        CatDesc = LayoutDesc.AddCatalogue("O0003000", "O0003000", My.Resources.Resources.con_Obj_ReportsName, "CBCReportLockO3020000", "O3020000")
        CatDesc.AddObject("O0003000")
        CatDesc = Nothing

        CatDesc = LayoutDesc.AddCatalogue("O0000100", "O0000100", My.Resources.Resources.con_Obj_FirmsName, "CFirms", Nothing)
        CatDesc.AddObject("O0000100")
        CatDesc = Nothing

        CatDesc = LayoutDesc.AddCatalogue("O0001402", "Persons", My.Resources.Resources.con_Obj_PersonName, "CPerson", Nothing)
        CatDesc.AddObject("O0001402")
        CatDesc = Nothing

        CatDesc = LayoutDesc.AddCatalogue("O3020200", "Reference", My.Resources.Resources.con_obj_ReferencesName, "CRepairReference", "O3020200")
        CatDesc.AddObject("O3020200")
        CatDesc = Nothing


        ' The library name passed here matches conMyDllName. These codes repeat the repair
        ' catalogue codes registered above.
        Me.AddBCObject("RepairUI", "O3020200", My.Resources.Resources.con_obj_ReferencesName, "RepairReferenceUIO")
        Me.AddBCObject("RepairUI", "O3020000", My.Resources.con_obj_RepairProducts, "RepairProductUIO")
        Me.AddBCObject("RepairUI", "O3020100", My.Resources.con_obj_RepairOrders, "RepairOrderUIO")
        ' Only the product and order objects get 16 and 32 pixel icons here. The reference object
        ' gets none.
        Me.AddBCObjectIcon("O3020000", My.Resources.Product16, My.Resources.Product32)
        Me.AddBCObjectIcon("O3020100", My.Resources.RepairOrder16, My.Resources.RepairOrder32)

        LayoutDesc = Nothing
    End Sub
End Class
