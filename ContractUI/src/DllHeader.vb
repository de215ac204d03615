' Registers the contract module with the host: Inicialize adds the contract layout, its
' catalogues, the business objects the module can open, and the icons used for them. Each
' catalogue is created on the layout first and then given the object type it lists through
' AddObject. Printable documents and templates are grouped as one PrintableTemplates catalogue
' whose Settings holds a collection of two sub-catalogues rather than a string.
Option Explicit On
Imports BCSystem2007
Imports BCSystem2007.BCMainUI
Imports DalriVan

Public Class DllHeader
    Inherits BCHeader

    Public Sub New()
    End Sub

    Public Overrides Sub Inicialize()
        Me.AddBCObjectIcon("L30101000", My.Resources.Ico_ContractLayout)
        Dim L As BCLayoutDescription = Me.AddLayout("L30101000", "L30101000", My.Resources.ConContractLayoutName, "CContractsLayout")
        ' The catalogue, its listed object, the registered UI object and the small and large icons
        ' all share the same key.
        Dim cD As BCCatalogueDescription = L.AddCatalogue("O3010100", "O3010100", "Sutartys", "CContracts", Nothing)
        cD.AddObject("O3010100")
        Me.AddBCObject("ContractUI", "O3010100", "Sutartys", "ContractUIO")
        Me.AddBCObjectIcon("O3010100", My.Resources.Ico_ContractLayout, My.Resources.Ico_ContractLayout32)


        cD = L.AddCatalogue("O1000200", "O1000200", My.Resources.ConDocumentGroups, "CDocumentGroupLock", Nothing)
        cD.AddObject("O1000200")

        cD = L.AddCatalogue("O0000100", "O0000100", My.Resources.con_Obj_FirmsName, "CFirms", Nothing)
        cD.AddObject("O0000100")

        cD = L.AddCatalogue("O0000200", "Good", My.Resources.con_Obj_GoodsName, "CGoods", Nothing)
        cD.AddObject("O0000200")

        ' Unlike the other catalogues, the report catalogue passes the contract key as its last
        ' argument, and its lock name carries that key too.
        cD = L.AddCatalogue("O0003000", "O0003000", My.Resources.con_Obj_ReportsName, "CBCReportLockO3010100", "O3010100")
        cD.AddObject("O0003000")

        cD = L.AddCatalogue("O3010201", "ReferenceItem", "Sutarčių tipai", "CContractsReferences", Nothing)
        cD.AddObject("O3010201")
        Me.AddBCObject("ContractUI", "O3010200", "Sutarčių tipai", "ContractReferenceUIO")

        'templates
        Dim PrintableCatalogues As New BCCatalogueDescriptions
        ' Both sub-catalogues share ID and icon and differ only in name, Settings and SCName.
        PrintableCatalogues.BCCatalogues.Add(New BCCatalogueDescription With {
                                             .ID = "O0005000",
                                             .Icon = "CONTRACTTEMPLATES",
                                             .Name = "Sutarčių šablonai",
                                             .Settings = "O3010100Templ",
                                             .SCName = "CContractTemplates"})
        PrintableCatalogues.BCCatalogues.Add(New BCCatalogueDescription With {
                                             .ID = "O0005000",
                                             .Icon = "CONTRACTTEMPLATES",
                                             .Name = My.Resources.con_Obj_ReportsName,
                                             .Settings = "O0003000Templ",
                                             .SCName = "CBCReportLockO3010100"})
        ' The grouping catalogue has an empty SCName and takes the sub-catalogue collection as its
        ' Settings.
        cD = New BCCatalogueDescription With {.Name = My.Resources.con_Cat_Name_PrintableDocumentsAndTemplates, .Icon = "CONTRACTTEMPLATES", .Settings = PrintableCatalogues, .CatalogueType = enumCatalogueType.PrintableTemplates, .SCName = String.Empty}
        L.AddCatalogue(cD)

        ' Icons keyed by file format for attached documents.
        Me.AddBCObjectIcon("PDF", My.Resources.ico_PDF16)
        Me.AddBCObjectIcon("DOCEXCEL", My.Resources.ico_EXCEL16)
        Me.AddBCObjectIcon("DOCWORD", My.Resources.ico_WORD16)
        Me.AddBCObjectIcon("JPG", My.Resources.ico_JPG16)
        Me.AddBCObjectIcon("OTHER", My.Resources.ico_BLANK16)
        Me.AddBCObjectIcon("RAR", My.Resources.ico_RAR16)

    End Sub
End Class
