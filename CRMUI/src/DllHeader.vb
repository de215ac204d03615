' Registers the CRM module's icons, catalogue layout and UI classes with the host framework,
' through the overridden initialization routine of a BCHeader subclass. The routine adds icons by
' string key, builds one layout, and appends catalogues to it in source order. Two of those
' catalogues are report catalogues assembled from collections of child descriptions. It ends by
' mapping object IDs to UI classes named by string. No state is kept in this class; the
' registrations are linked only by the string IDs they repeat, such as L30010011 and O3000100.
Imports BCSystem2007

Public Class DllHeader
    Inherits BCSystem2007.BCHeader

    ''' <summary>
    ''' The base class declares this as overridable; every registration here goes through inherited
    ''' helpers, and the icon key L30010011 registered first is the same string passed to AddLayout
    ''' below.
    ''' </summary>
    Public Overrides Sub Inicialize()
        'instalace konkrétní knihovny - dimenze
        AddBCObjectIcon("L30010011", My.Resources.CRMContact16)

        Dim oLayout As BCLayoutDescription
        ' AddLayout returns the layout description that every later AddCatalogue call extends;
        ' both its ID and its icon key are L30010011, matching the icon added just above.
        oLayout = AddLayout("L30010011", "L30010011", My.Resources.con_CRM, "CCRMLayout")
        ' AddCatalogue takes an ID, an icon key, a display name and a class name, and returns the
        ' catalogue so AddObject can attach an object ID in the same expression; here the attached
        ' ID equals the catalogue ID.
        oLayout.AddCatalogue("O3000100", _
                             "L30010011", _
                             My.Resources.con_CRM_Tasks, _
                             "CCRMContacts").AddObject("O3000100")
        oLayout.AddCatalogue("O1000200", _
                             "O1000200", _
                             My.Resources.con_Documents, _
                             "CDocumentGroupLock").AddObject("O1000200")
        oLayout.AddCatalogue("O0000200", _
                             "Good", _
                             My.Resources.con_Goods, _
                             "CGoods").AddObject("O0000200")
        ' SPECIAL: Reports

        Dim specialAreaDend As BCCatalogueDescriptions
        ' Built by hand rather than through the string overload, because a report catalogue needs
        ' a child collection in Settings and an explicit CatalogueType.
        Dim specialAreaEnd As BCCatalogueDescription
        specialAreaDend = New BCCatalogueDescriptions
        ' The three children share ID O0003000 and one icon, and differ only in name, Settings and
        ' SCName; each SCName is CBCReportLock followed by its Settings, e.g. Settings O1000100
        ' gives CBCReportLockO1000100.
        specialAreaDend.BCCatalogues.Add(New BCCatalogueDescription() With _
                                  {.ID = "O0003000", _
                                   .Icon = "CONTRACTTEMPLATES", _
                                   .Name = My.Resources.con_Trade, _
                                   .Settings = "O1000100", _
                                   .SCName = "CBCReportLockO1000100"})
        specialAreaDend.BCCatalogues.Add(New BCCatalogueDescription() With _
                                         {.ID = "O0003000", _
                                          .Icon = "CONTRACTTEMPLATES", _
                                          .Name = My.Resources.con_CRM, _
                                          .Settings = "O3000100", _
                                          .SCName = "CBCReportLockO3000100"})
        specialAreaDend.BCCatalogues.Add(New BCCatalogueDescription() With _
                                         {.ID = "O0003000", _
                                          .Icon = "CONTRACTTEMPLATES", _
                                          .Name = My.Resources.con_Repair, _
                                          .Settings = "O3020000", _
                                          .SCName = "CBCReportLockO3020000"})
        specialAreaEnd = New BCCatalogueDescription
        specialAreaEnd.Name = My.Resources.con_Obj_ReportsName
        ' The parent's icon key is the children's ID O0003000, not the CONTRACTTEMPLATES key the
        ' children use.
        specialAreaEnd.Icon = "O0003000"
        ' Settings holds a string on each child but the whole collection on the parent, so this
        ' property accepts both kinds of value.
        specialAreaEnd.Settings = specialAreaDend
        specialAreaEnd.CatalogueType = enumCatalogueType.BCReportCatalogue
        specialAreaEnd.SCName = "CBCReportLockO3000100"

        oLayout.AddCatalogue(specialAreaEnd)

        oLayout.AddCatalogue("O0000100", _
                             "O0000100", _
                             My.Resources.con_Firms, _
                             "CFirms").AddObject("O0000100")


        oLayout.AddCatalogue("O0001402", _
                             "Persons", _
                             My.Resources.con_Persons, _
                             "CPerson").AddObject("O0001402")

        ' This call uses the overload with a fifth argument, O3000200, and attaches object
        ' O0001600, so unlike the other catalogues its attached object ID differs from its
        ' catalogue ID.
        oLayout.AddCatalogue("O3000200", _
                             "Reference", _
                             My.Resources.con_References, _
                             "CCRMReferences", "O3000200").AddObject("O0001600")

        oLayout.AddCatalogue("O3000300", _
                             "Reference", _
                             My.Resources.con_ContactTypes, _
                             "CCRMReferences").AddObject("O3000300")

        'sestavy a Sablony
        Dim specialArea As BCCatalogueDescriptions
        Dim specialAreaCatalog As BCCatalogueDescription
        specialArea = New BCCatalogueDescriptions
        ' The first template child sets no SCName, while the second reuses CBCReportLockO3000100
        ' although its Settings is O0003000Templ, so here SCName does not follow the report
        ' children's pattern.
        specialArea.BCCatalogues.Add(New BCCatalogueDescription() With _
                                     {.ID = "O0005000", _
                                      .Icon = "CONTRACTTEMPLATES", _
                                      .Name = My.Resources.con_CRM, _
                                      .Settings = "O3000100Templ"})
        specialArea.BCCatalogues.Add(New BCCatalogueDescription() With _
                                     {.ID = "O0005000", _
                                      .Icon = "CONTRACTTEMPLATES", _
                                      .Name = My.Resources.con_Obj_ReportsName, _
                                      .Settings = "O0003000Templ", _
                                      .SCName = "CBCReportLockO3000100"})
        specialAreaCatalog = New BCCatalogueDescription
        specialAreaCatalog.Name = My.Resources.con_Cat_Name_PrintableDocumentsAndTemplates
        specialAreaCatalog.Icon = "CONTRACTTEMPLATES"
        specialAreaCatalog.Settings = specialArea
        specialAreaCatalog.CatalogueType = enumCatalogueType.BCReportCatalogue
        specialAreaCatalog.SCName = String.Empty
        oLayout.AddCatalogue(specialAreaCatalog)
        '------------------------------------------------------------------------

        'přiřazení UI front
        AddBCObject("CRMUI", "O3000100", My.Resources.con_Contact, "ContactUIO")

        ' icons
        AddBCObjectIcon("Contact_Overdue_Recorded", My.Resources.Contact_Overdue_Recorded16, My.Resources.Contact_Overdue_Recorded)

        AddBCObjectIcon("Contact_Overdue_Started", My.Resources.Contact_Overdue_Started16, My.Resources.Contact_Overdue_Started)

        AddBCObjectIcon("Contact_Overdue_Completed", My.Resources.Contact_Overdue_Completed16, My.Resources.Contact_Overdue_Completed)
        AddBCObjectIcon("Contact_Overdue_Closed", My.Resources.Contact_Overdue_Closed16, My.Resources.Contact_Overdue_Closed)

        AddBCObjectIcon("Contact_Active_Recorded", My.Resources.Contact_Active_Recorded16, My.Resources.Contact_Active_Recorded)
        AddBCObjectIcon("Contact_Active_Started", My.Resources.Contact_Active_Started16, My.Resources.Contact_Active_Started)
        AddBCObjectIcon("Contact_Active_Closed", My.Resources.Contact_Active_Closed16, My.Resources.Contact_Active_Closed)

        AddBCObjectIcon("Contact_Rejected", My.Resources.Contact_Rejected16, My.Resources.Contact_Rejected)


        ' Both priority icons pass the same 16-suffixed resource in both slots.
        AddBCObjectIcon("PriorityHigh", My.Resources.PriorityHigh16, My.Resources.PriorityHigh16)
        AddBCObjectIcon("PriorityLow", My.Resources.PriorityLow16, My.Resources.PriorityLow16)
        AddBCObjectIcon("Contact", My.Resources.Contact16, My.Resources.Contact)
        AddBCObjectIcon("Find", My.Resources.Find, My.Resources.Find)
        ' přiřazení UI front
        AddBCObject("CRMUI", "O3000200", My.Resources.con_References, "CRMReferenceUIO")
        ' CRMReferenceUIO is registered for two object IDs, O3000200 and O3000204, so a change to
        ' that class affects both.
        AddBCObject("CRMUI", "O3000204", My.Resources.con_CRM_Project, "CRMReferenceUIO")
        AddBCObject("CRMUI", "O3000300", My.Resources.con_ContactTypes, "ContactTaskTypeUIO")
        AddBCObject("CRMUI", "O3000400", My.Resources.con_CRM_Tasks, "ContactTaskUIO")
        AddBCObject("CRMUI", "O3000500", My.Resources.con_CRM_Tasks_TypeStates, "ContactTaskTypeStatusUIO")
    End Sub

End Class
