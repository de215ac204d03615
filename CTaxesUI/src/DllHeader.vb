' Registers the module's layout, payer catalogue, payer object and icons with the host through the
' inherited BCHeader helpers. Payment-notice registration runs only when the current user passes
' an authorization check.
Imports BCSystem2007
Imports DalriVan


Public Class DllHeader
    Inherits BCHeader

    Public Overrides Sub Inicialize()
        MyBase.AddBCObjectIcon("L05010011", My.Resources.CTaxesGroup16)

        Dim deliverableDocument As DalriVan.BCDeliverableDocument

        ' The layout and catalogue use the layout security identifier, and the catalogue lists
        ' only the payer object.
        With MyBase.AddLayout("L05010011", "L05010011", "Tiksliniai atsiskaitymai", conSEC_ID_TaxLayout)
            With .AddCatalogue(conObj_TaxPersons, conObj_TaxPersons, "Mokėtojai", String.Empty, Nothing)
                .AddObject(conObj_TaxPersons)
            End With

            MyBase.AddBCObject(conMyDllName, conObj_TaxPersons, "Mokėtojai", "PayerUIO")

            ' Users failing the 0500/0000 check still get the layout and payer object but no
            ' payment-notice view or document.
            If BCSystem2007.BCSystem.MainUI.CheckAuthorization("0500", "0000") = True Then
                'papildomai įreaguojam ant mokėtojų reikalavimo o spausdinimo pranešimai
                DalriVan.BCCommonViews.RegisterViewExtender("O0002700", "O0002700", conObj_TaxPersons, "Mokėjimo pranešimas (Tiksliniai atsiskaitymai)", conSEC_ID_TaxLayout)
                deliverableDocument = New DalriVan.BCDeliverableDocument With {.OID = conObj_TaxPersons, .Name = "Mokėjimo pranešimas (Tiksliniai atsiskaitymai)"}
                ' The target is added before registration so the registered document already
                ' carries it.
                deliverableDocument.TargetObjects.Add("O0001402")
                DalriVan.BCDeliverableDocuments.RegisterDeliverableDocument(deliverableDocument)

            End If

            MyBase.AddBCObjectIcon(conObj_TaxPersons, My.Resources.Payer16, My.Resources.Payer32)
            ' The group icon key is the payer OID plus "Group", e.g. "O0500100Group", pairing the
            ' group image with the payer 32px image.
            MyBase.AddBCObjectIcon(conObj_TaxPersons & "Group", My.Resources.CTaxesGroup16, My.Resources.Payer32)
        End With

    End Sub

End Class
