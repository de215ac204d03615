' Sets up the bookkeeping UI module for the host framework by overriding the header's Inicialize.
' It passes a layout, its catalogues, object types and icon images to helper methods, all keyed by
' string object IDs. Catalogues are added to the layout through the With blocks, while object
' types and icons go through unqualified helpers on this header. As a result, the same ID strings
' tie a catalogue, its object class and its icons together. A folder catalogue groups four
' printable-template descriptions, and the method ends by handing a view extender and an e-mail
' deliverable document to shared DalriVan registries.
Imports BCSystem2007

Public Class DllHeader
       Inherits BCSystem2007.BCHeader

       ''' <summary>
       ''' Takes no arguments and does no work; all setup happens in Inicialize.
       ''' </summary>
       Public Sub New()

       End Sub

       ''' <summary>
       ''' Runs only straight-line calls with no branching, so every ID below is passed on each
       ''' call, starting with the icon for the same key the layout uses.
       ''' </summary>
       Public Overrides Sub Inicialize()
           'BC Object Icons Colllect
           AddBCObjectIcon("L02020011", My.Resources.Resources.ico_Layout)

           '                  Layout 'Бухгалтерия',            '
           With AddLayout("L02020011", "L02020011", My.Resources.Resources.con_LayoutName, "CBookLayout")

               '                      Add Catalog 'BRoper'           '
               With .AddCatalogue("O0201400", "BRoper", My.Resources.Resources.con_Obj_BROpersName, "CBROperRights")
                   .AddObject("O0201400")
               End With

               ' These AddBCObject and AddBCObjectIcon calls have no leading dot, so they go to
               ' this header and not to the layout or catalogue of the enclosing With blocks.
               AddBCObject("BookkeepUI", "O0201400", My.Resources.Resources.Catalog_Caption_Bookkeeping, "OperGroupUIO")
               ' O0201500 is paired with BROperUIO here, and the first printable-template entry
               ' has Settings that begin with the same ID.
               AddBCObject("BookkeepUI", "O0201500", My.Resources.Resources.con_Obj_BROpersName, "BROperUIO")
               AddBCObject("BookkeepUI", "O0201400", My.Resources.Resources.Catalog_Caption_Bookkeeping, "OperGroupUIO")

               AddBCObjectIcon("O0201400", My.Resources.Resources.ico_OperGroup16, My.Resources.Resources.ico_OperGroup)

               AddBCObjectIcon("BRoper", My.Resources.Resources.ico_BROper16, My.Resources.Resources.ico_BROper)
               AddBCObjectIcon("C0201500", My.Resources.Resources.ico_BROper16, My.Resources.Resources.ico_BROper)
               AddBCObjectIcon("BRoperIn", My.Resources.Resources.ico_MoneyIN16, My.Resources.Resources.ico_MoneyIN)
               AddBCObjectIcon("BRoperOut", My.Resources.Resources.ico_MoneyOUT16, My.Resources.Resources.ico_MoneyOUT)
               AddBCObjectIcon("O0200500", My.Resources.Resources.ico_table16, My.Resources.Resources.ico_table32)

               '                      Add Catalog 'Adjust BROpers'               '
               With .AddCatalogue("O0202500", "O0202600", My.Resources.Resources.BROper_DebtAdjustment_caption_Catalogue, "CBROperDebtAdjustmentsCommon")
                   .AddObject("O0202500")
               End With

               AddBCObject("BookkeepUI", "O0202600", My.Resources.Resources.BROper_DebtAdjustment_obj_Name, "BROperDebtAdjustmentUIO")
               AddBCObject("BookkeepUI", "O0202500", My.Resources.Resources.BROper_DebtAdjustmentGroup_obj_Name, "BROperDebtAdjustmentGroupUIO")

               ' Both image arguments get the same 32-pixel resource.
               AddBCObjectIcon("O0202600", My.Resources.BROperDebtAdjustment32, My.Resources.BROperDebtAdjustment32)

               '                      Add Catalog 'Фирмы'                        '
               With .AddCatalogue("O0000100", "O0000100", My.Resources.Resources.con_Obj_FirmsName, "CFirms")
                   .AddObject("O0000100")
               End With

               '                      Add Catalog 'Физ.лица'                        '
               With .AddCatalogue("O0001402", "Persons", My.Resources.con_Obj_PersonName, "CPerson")
                   .AddObject("O0001402")
               End With

               '                      Add Catalog 'Шаблоны операций'             '
               With .AddCatalogue("O0201600", "O0201600", My.Resources.Catalog_Caption_BookkeepingTemplate, "CTemplatesLock")
                   .AddObject("O0201600")
               End With

               '                      Add Catalog 'План счетов'             '
               With .AddCatalogue("O0200400", "SubAccount", My.Resources.Catalog_Caption_BookkeepingAccountPlan, "CAccountPlanRights")
                   .AddObject("O0200400")
               End With

               '                      Add Catalog 'Банки'                        '
               With .AddCatalogue("O0000300", "O0000300", My.Resources.Resources.con_Obj_BanksName, "CBanks")
                   .AddObject("O0000300")
               End With

               ' Both this catalogue and the next use ID O0003000. This one passes an empty lock
               ' name and a new CommonJournalUIO instance, while the next passes a lock name and
               ' the extra ID O0200500.
               With .AddCatalogue("O0003000", "O0003000", My.Resources.Catalog_Caption_Journals, String.Empty, New CommonJournalUIO)
                   .AddObject("O0003000")
               End With

               With .AddCatalogue("O0003000", "O0003000", My.Resources.Catalog_Caption_AdditionalReports, "CBCReportLockO0200500", "O0200500")
                   ' String.Format builds the key "O0003000<%>O0200500<%>", which is the catalogue
                   ' ID and the extra ID, each followed by <%>.
                   .AddObject(String.Format("{0}<%>{1}<%>", "O0003000", "O0200500"))
               End With


               'Шаблоны печатных форм
               Dim PrintableTempls As New BCSystem2007.BCCatalogueDescriptions

               'Шаблоны операций
               PrintableTempls.BCCatalogues.Add(New BCCatalogueDescription With {.ID = "O0005000", _
                                                                                 .Icon = "CONTRACTTEMPLATES", _
                                                                                 .Name = My.Resources.con_Obj_BROpersName, _
                                                                                 .Settings = "O0201500%"})

               ' All four entries share ID O0005000 and icon CONTRACTTEMPLATES and differ only in
               ' Name and Settings; here Settings joins the debt adjustment object ID with Templ.
               PrintableTempls.BCCatalogues.Add(New BCCatalogueDescription With {.ID = "O0005000", _
                                                                                 .Icon = "CONTRACTTEMPLATES", _
                                                                                 .Name = My.Resources.BROper_DebtAdjustment_obj_Name, _
                                                                                 .Settings = "O0202600Templ"})

               'Общие шаблоны писем (Emailing)
               PrintableTempls.BCCatalogues.Add(New BCCatalogueDescription With {.ID = "O0005000", _
                                                                                 .Icon = "CONTRACTTEMPLATES", _
                                                                                 .Name = My.Resources.Resources.conEmailing_DocumentCatalogCommonName, _
                                                                                 .Settings = "O0002700Templ"})

               'Общие шаблоны отчетов
               PrintableTempls.BCCatalogues.Add(New BCCatalogueDescription With {.ID = "O0005000", _
                                                                                 .Icon = "CONTRACTTEMPLATES", _
                                                                                 .Name = My.Resources.con_Obj_ReportsName, _
                                                                                 .Settings = "O0003000Templ"})

               'Catalogue Current Data
               Dim colPrintableTemplates = New BCSystem2007.BCCatalogueDescription
               ' Catalogue Name
               colPrintableTemplates.Name = My.Resources.Resources.con_Cat_Name_PrintableTemplates
               ' Catalogue Icon
               colPrintableTemplates.Icon = "CONTRACTTEMPLATES"
               ' Catalogue Settings
               colPrintableTemplates.Settings = PrintableTempls
               ' Catalogue Type
               colPrintableTemplates.CatalogueType = BCSystem2007.enumCatalogueType.Folder
               ' Uses the overload that takes a prepared description: a Folder whose Settings
               ' holds the four template descriptions, so they travel inside this one catalogue
               ' entry.
               .AddCatalogue(colPrintableTemplates)
           End With

           ' Sits after the With block ends, but as an unqualified call it reaches the same helper
           ' as the calls inside it; O0200400 is the account plan catalogue added above.
           AddBCObject("BookkeepUI", "O0200400", My.Resources.Catalog_Caption_BookkeepingAccountPlan, "BRAccountPlanUIO")

           'BC Object Icons Colllect
           AddBCObjectIcon("Class", My.Resources.ico_Class_16, My.Resources.ico_Class_32)
           ' SubAccount matches the second argument given to the account plan catalogue.
           AddBCObjectIcon("SubAccount", My.Resources.ico_SubAccount_16, My.Resources.ico_SubAccount)
           AddBCObjectIcon("NewSubAccount", My.Resources.ico_NewSubAccount_16, My.Resources.ico_NewSubAccount_32)

           AddBCObjectIcon("NewFolderAccountPlan", My.Resources.folderNewAccount_16, My.Resources.folderNewAccount_32)

           ' Pairs the O0201600 templates catalogue with BRTemplateUIO here and with its icons on
           ' the next line.
           AddBCObject("BookkeepUI", "O0201600", My.Resources.Catalog_Caption_BookkeepingTemplate, "BRTemplateUIO")
           AddBCObjectIcon("O0201600", My.Resources.ico_BRTemplate16, My.Resources.ico_BRTemplate)

           ' These three calls use the overload with a single image and are keyed by plain names
           ' rather than object IDs.
           AddBCObjectIcon("ico_stopBR", My.Resources.ico_stopBR)
           AddBCObjectIcon("ico_checkBR", My.Resources.ico_checkBR)
           AddBCObjectIcon("ico_warning", My.Resources.ico_warning)

           'ViewExtender...
           DalriVan.BCCommonViews.RegisterViewExtender( _
                                    "O0002700", _
                                    "O0002700", _
                                    "O0202500", _
                                    My.Resources.BROper_DebtAdjustment_mnu_Emailing, _
                                    "BROperDebtAdjustments_EmailSending")

           ' Built after the view extender, and given the same menu caption resource as its Name.
           Dim sndBROperDebtAdjustments_Email As New DalriVan.BCDeliverableDocument
           ' OID is the debt adjustment object ID, while the view extender above was given the
           ' group ID O0202500.
           sndBROperDebtAdjustments_Email.OID = "O0202600"
           sndBROperDebtAdjustments_Email.Name = My.Resources.BROper_DebtAdjustment_mnu_Emailing
           With sndBROperDebtAdjustments_Email
               ' O0000100 and O0001402 are the IDs of the firms and persons catalogues added to
               ' the layout above.
               .TargetObjects.Add("O0000100")
               .TargetObjects.Add("O0001402")
           End With

           ' Handed to the registry only after OID, Name and both targets are set.
           DalriVan.BCDeliverableDocuments.RegisterDeliverableDocument(sndBROperDebtAdjustments_Email)

       End Sub

   End Class
