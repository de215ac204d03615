''' <summary>
''' Holds shared string constants and one ListView helper. The constants name icons, document type
''' codes, settings sections and keys, and the columns that hold cancellation details. frmCancel
''' reads and writes the cancellation column names on the row it edits. GetNewLI adds a blank row to
''' a ListView whose cells can then be found by column name instead of by position.
''' </summary>
Public Module Catalogue
    Public Const conMyDllName As String = "RenterUI"

    Public Const conIco_BROper As String = "BRoper"
    Public Const conIco_BROperMoneyIn As String = "BRoperIn"
    Public Const conIco_BROperMoneyOut As String = "BRoperOut"

    Public Const conIco_TaxCalculate = "Calculate"
    Public Const conIco_TaxSettings = "Settings"

    Public Const conType_Group As String = "GROUP"
    Public Const conType_Purchase As String = "PURCHASE"
    Public Const conType_Sale As String = "SALE"
    Public Const conType_Order As String = "ORDER"
    Public Const conType_Offer As String = "OFFER"
    Public Const conType_Transfer As String = "TRANSFER"
    Public Const conType_WriteOff As String = "WRITEOFF"
    Public Const conType_PriceChange As String = "PRICECHANGE"
    Public Const conType_Production As String = "PRODUCTION"


    Public Const conKeyPreview As String = "Preview"

    Public Const conRenterRegisteredPersonsSettings As String = "RenterRegisteredPersons"
    Public Const conRenterPersonParentIDSettings As String = "RenterPersonParentID"

    Public Const conClientSettings As String = "RenterClient"
    Public Const conClientSettingsAttachmentDirectory As String = "AttachmentDirectory"

    Public Const conTaxSettings As String = "RenterTaxCalculation"
    Public Const conTaxSettingsDocumentGroupKey As String = "DocumentGroup"
    Public Const conTaxSettingsGoodGroupKey As String = "GoodGroup"
    Public Const conTaxSettingsFirmGroupKey As String = "FirmGroup"
    Public Const conTaxSettingsPersonGroupKey As String = "PersonGroup"

    Public Const conTaxSettingsPaymentsGroupKey As String = "PaymentsGroup"
    Public Const conTaxSettingsInvoicePaymentsGroupKey As String = "InvoicePaymentsGroup"
    Public Const conTaxSettingsFinePaymentsGroupKey As String = "FinePaymentsGroup"

    Public Const conTaxSettingsFinesPercentageKey As String = "FinesPercentage"
    Public Const conTaxSettingsUsePaymentTerminKey As String = "UsePaymentTermin"
    Public Const conTaxSettingsFineDocumentsWithFinesKey As String = "FineDocumentsWithFines"
    Public Const conTaxSettingsFineDocumentsWithDebtKey As String = "FineDocumentsWithDebt"
    Public Const conTaxSettingsFinesDocumentGroupKey As String = "FinesDocumentGroup"
    Public Const conTaxSettingsFineGoodKey As String = "FineGood"
    Public Const conTaxSettingsFineGenerateoOneInvoiceKey As String = "FineGenerateoOneInvoice"
    Public Const conTaxSettingsMinYearTaxValue As String = "MinYearTaxValue"
    Public Const conTaxSettingsNonCalculateZeroValue As String = "NonCalculateZeroValue"
    Public Const conTaxSettingsAutoChangingTaxesAndClients As String = "AutoChangingTaxesAndClients"
    Public Const conTaxSettingsFineMaxDays As String = "FineMaxDays"

    Public Const conTaxSetting_InvoiceType As String = "RenterInvoceType"
    Public Const conInvoiceSettingsExportPathKey As String = "InvoiceExportPath"
    Public Const conTaxSetting_CalculatePeriod As String = "CalculatePeriod"

    Public Const conField_RenterClientID As String = "RenterClientID"

    Public Const conPoint As String = "."
    Public Const conComma As String = ","
    Public Const conSharp As String = "#"
    Public Const conTrue As String = "Taip"
    Public Const conFalse As String = "Ne"

    Public Const conIco_Refresh As String = "Refresh16"
    Public Const conIco_WithRegisteredPersons As String = "ArrowRight16"

    Public Const conIco_HistoryCenter As String = "ico_History"

    ''' <summary>
    ''' These are data column names for cancellation details. frmCancel fills or clears the date,
    ''' reason and user columns together and never touches conCanceledUserOIDR.
    ''' </summary>
    Public Const conCanceledDate As String = "CanceledDate"
    Public Const conCanceledReason As String = "CanceledReason"
    Public Const conCanceledUser As String = "CanceledbyUser"
    Public Const conCanceledUserOIDR As String = "CanceledByOIDR"


    ''' <summary>
    ''' Appends an empty item to LVW with one empty cell for each column and returns it. The item is
    ''' already attached to the list, so callers only fill in the text.
    ''' </summary>
    Public Function GetNewLI(ByVal LVW As ListView) As ListViewItem
        ' The item's own text fills column 0, which is why the loop below skips index 0 and adds
        ' cells only for the later columns.
        Dim LI As ListViewItem = LVW.Items.Add("")
        Dim CH As ColumnHeader
        For Each CH In LVW.Columns
            With CH
                If CH.Index > 0 Then
                    ' Each cell takes the name of its column header, so callers can reach it with
                    ' SubItems(name) even if columns move. With four columns, the item ends up
                    ' with its own text plus three named cells, and SubItems.Count equals the
                    ' column count of 4.
                    LI.SubItems.Add("").Name = .Name
                End If
            End With
        Next CH
        GetNewLI = LI
    End Function

End Module
