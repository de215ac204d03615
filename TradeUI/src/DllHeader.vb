' Registers the trade module's layout with the host system: its icon, its catalogues and the UI
' object classes that serve their objects. Everything is added inside one With block on the layout
' returned by AddLayout. Calls that start with a bare dot therefore go to that layout, while Me.
' calls register on this header itself. Icons and UI classes are looked up by string keys, so each
' key must match the ID of a catalogue or object added here. The reports and printable-template
' entries are built as description lists and wrapped in parent descriptions. The e-mailing view
' and the deliverable document are registered only when the authorization check passes.
Imports DalriVan
Public Class DllHeader
    Inherits BCSystem2007.BCHeader

    ''' <summary>
    ''' Runs the whole registration in one pass. Catalogues are added in the order written here.
    ''' </summary>
    Public Overloads Overrides Sub Inicialize()

        ' The icon key is the same string the layout is given on the next line, so the layout and
        ' its icon are tied together by that key.
        Me.AddBCObjectIcon("L10100011", My.Resources.Ico_TradeLayout)

        'apibreziam langa
        With Me.AddLayout("L10100011", "L10100011", My.Resources.con_TradeLayoutName, "CTradingLayout")

            'pildome kataloga
            With .AddCatalogue("O1000200", "O1000200", My.Resources.con_Obj_DocumentsName, "CDocumentGroupLock")
                .AddObject("O1000200")
            End With

            ' UI object classes are registered by assembly name and class name strings. The second
            ' argument is the object key that links each class to the objects it serves.
            Me.AddBCObject("TradeUI", "O1000100", My.Resources.con_Obj_DocumentsName, "DocumentsUIO")
            Me.AddBCObject("TradeUI", "O1000200", My.Resources.con_obj_DocumentGrupesName, "DocumentGroupsUIO")
            

            ' pridedame objekto ikona
            Me.AddBCObjectIcon("O1000200", My.Resources.Ico_TradeLayout)

                Me.AddBCObjectIcon("DocumentGroup", My.Resources.DocumentGroup16, My.Resources.DocumentGroup)
                Me.AddBCObjectIcon("OFFER", My.Resources.Ico_Offer16, My.Resources.ico_offer)
                Me.AddBCObjectIcon("OFFERCOMPLETED", My.Resources.Ico_OfferComplete16, My.Resources.Ico_offerComplete)
                Me.AddBCObjectIcon("ORDER", My.Resources.Ico_Order, My.Resources.Ico_Order)
                Me.AddBCObjectIcon("ORDERCOMPLETED", My.Resources.Ico_OrderComplete16, My.Resources.Ico_OrderComplete)
                Me.AddBCObjectIcon("PRICECHANGE", My.Resources.Ico_PriceChange16, My.Resources.Ico_PriceChange)
                Me.AddBCObjectIcon("PRODUCTION", My.Resources.Ico_Production16, My.Resources.Ico_Production)
                Me.AddBCObjectIcon("PRODUCTION_IN", My.Resources.Ico_Production16, My.Resources.Ico_Production)
                Me.AddBCObjectIcon("PRODUCTION_OUT", My.Resources.Ico_Production16, My.Resources.Ico_Production)
                Me.AddBCObjectIcon("PURCHASE", My.Resources.Ico_Purchase16, My.Resources.Ico_Purchase)
                Me.AddBCObjectIcon("R_PURCHASE", My.Resources.ReturnPurchase16, My.Resources.ReturnPurchase32)
                Me.AddBCObjectIcon("SALE", My.Resources.Ico_Sale16, My.Resources.Ico_Sale)
                Me.AddBCObjectIcon("R_SALE", My.Resources.ReturnSale_16, My.Resources.ReturnSale_32)
                Me.AddBCObjectIcon("TRANSFER", My.Resources.Ico_Transfer16, My.Resources.Ico_Transfer)
                Me.AddBCObjectIcon("TRANSFER_IN", My.Resources.Transfer_In, My.Resources.Transfer_In)
                Me.AddBCObjectIcon("TRANSFER_OUT", My.Resources.Transfer_Out, My.Resources.Transfer_Out)
                Me.AddBCObjectIcon("WRITEOFF", My.Resources.Ico_WriteOff16, My.Resources.Ico_WriteOff)
                Me.AddBCObjectIcon("folder_time", My.Resources.folder_time16)
                Me.AddBCObjectIcon("O1001000", My.Resources.Credit16, My.Resources.Credit32)

            'pildome kataloga Goods
            With .AddCatalogue("O0000200", "Good", My.Resources.con_Obj_GoodsName, "CGoods")
                .AddObject("O0000200")
            End With

            'pildome kataloga Firms
            With .AddCatalogue("O0000100", "O0000100", My.Resources.con_Obj_FirmsName, "CFirms")
                .AddObject("O0000100")
            End With

            'pildome kataloga References
            With .AddCatalogue("O0001600", "Reference", My.Resources.con_obj_ReferencesName, "CReference")
                .AddObject("O0001600")
            End With

            'pildome kataloga Persons 20100512
            With .AddCatalogue("O0001402", "Persons", My.Resources.con_Obj_PersonName, "CPerson")
                .AddObject("O0001402")
            End With

            ' Both report entries share one ID and icon. They differ only in Settings and SCName,
            ' so each entry carries its own settings key and lock name.
            Dim deCatalogues As New BCSystem2007.BCCatalogueDescriptions
            deCatalogues.BCCatalogues.Add(New BCSystem2007.BCCatalogueDescription With {
                .ID = "O0003000",
                .Icon = "CONTRACTTEMPLATES",
                .Name = "Prekyba",
                .Settings = "O1000100",
                .SCName = "CBCReportLockO1000100"})

            deCatalogues.BCCatalogues.Add(New BCSystem2007.BCCatalogueDescription With {
                .ID = "O0003000",
                .Icon = "CONTRACTTEMPLATES",
                .Name = "Užduočių valdymas",
                .Settings = "O3000100",
                .SCName = "CBCReportLockO3000100"})

            ' The parent description gets no ID. Its Settings holds the list above, and
            ' CatalogueType Catalogues makes it a catalogue of catalogues, not a single object
            ' catalogue.
            Dim deCatalogue As New BCSystem2007.BCCatalogueDescription
            With deCatalogue
                .Name = My.Resources.con_Obj_ReportsName
                .Icon = "O0003000" ' Ataskaitos
                .Settings = deCatalogues
                .CatalogueType = BCSystem2007.enumCatalogueType.Catalogues
                .SCName = "CBCReportLockO1000100"
            End With
            ' Adds the parent reports catalogue to the layout through the overload that takes a
            ' prepared description, unlike the four-string overload used elsewhere.
            .AddCatalogue(deCatalogue)

            'pildome kataloga Discounts
            With .AddCatalogue("O1000600", "O1000600", "Nuolaidos", "CCatalogueDiscounts")
                .AddObject("O1000600")
            End With

            'pildome kataloga Document properties
            With .AddCatalogue("O1000500", "O1000500", "Dokumentų savybės", "CDocumentGroupLock")
                .AddObject("O1000500")
            End With

            Me.AddBCObject("TradeUI", "O1000500", "Dokumentų savybės", "DocumentGroupPropertyUIO")

            Me.AddBCObjectIcon("O1000500", My.Resources.ico_DocumentProperty32, My.Resources.ico_DocumentProperty32)


            Me.AddBCObject("TradeUI", "O1000600", "Nuolaidos", "DiscountUIO")
            Me.AddBCObjectIcon("O1000600", My.Resources.Ico_Discount_16, My.Resources.Ico_Discount_32)

            '31017 Įdiegiami šablonai
            Dim deCataloguesPrint As New BCSystem2007.BCCatalogueDescriptions
            ' Printable-template entries. The first one sets no SCName, while the e-mailing and
            ' reports entries carry their own lock names.
            deCataloguesPrint.BCCatalogues.Add(New BCSystem2007.BCCatalogueDescription With {
                .ID = "O0005000",
                .Icon = "CONTRACTTEMPLATES",
                .Name = My.Resources.con_Obj_DocumentsName,
                .Settings = "O1000100Templ"})

            deCataloguesPrint.BCCatalogues.Add(New BCSystem2007.BCCatalogueDescription With {
                .ID = "O0005000",
                .Icon = "CONTRACTTEMPLATES",
                .Name = My.Resources.conEmailing_DocumentCatalogCommonName,
                .Settings = "O0002700Templ",
                .SCName = "CTrade_EmailSending_InvoiceOverTerm"})

            deCataloguesPrint.BCCatalogues.Add(New BCSystem2007.BCCatalogueDescription With {
                .ID = "O0005000",
                .Icon = "CONTRACTTEMPLATES",
                .Name = My.Resources.con_Obj_ReportsName,
                .Settings = "O0003000Templ",
                .SCName = "CBCReportLockO1000100"})


            deCatalogue = New BCSystem2007.BCCatalogueDescription
            With deCatalogue
                .Name = My.Resources.con_Cat_Name_PrintableDocumentsAndTemplates
                .Icon = "CONTRACTTEMPLATES"
                .Settings = deCataloguesPrint
                .CatalogueType = BCSystem2007.enumCatalogueType.Catalogues
                ' SCName is set to an empty string, unlike the reports parent, which names a lock
                ' class.
                .SCName = String.Empty
            End With
            .AddCatalogue(deCatalogue)

            ' Only when this authorization check succeeds are the e-mailing view extender and the
            ' deliverable document registered. Without it, neither exists for this session.
            If BCSystem2007.BCSystem.MainUI.CheckAuthorization("0104", "0000") Then
                'Užsakytas pranešimas apie vėlavimą
                'Įrašome į valdančią duomenų bazę
                BCCommonViews.RegisterViewExtender("O0002700", "O0002700", "O1000200", My.Resources.conEmailing_For_IvoiceOverTerm_DocumentName, "CTrade_EmailSending_InvoiceOverTerm")
                Dim oDeliverableIverdueOver As New BCDeliverableDocument
                With oDeliverableIverdueOver
                    .OID = "O1000200"
                    .Name = My.Resources.conEmailing_For_IvoiceOverTerm_DocumentName
                    .TargetObjects.Add("O0000100")
                End With
                ' Registration goes through the BCDeliverableDocuments type rather than the
                ' layout.
                BCDeliverableDocuments.RegisterDeliverableDocument(oDeliverableIverdueOver)
            End If
        End With

    End Sub

End Class
