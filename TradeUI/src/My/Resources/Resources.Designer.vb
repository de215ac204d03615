Imports System

Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("TradeUI.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        
        Friend ReadOnly Property con_mnu_DocumentSale_GoodBuyerContactPersons() As String
            Get
                Return ResourceManager.GetString("con_mnu_DocumentSale_GoodBuyerContactPersons", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnu_DocumentSale_GoodPersonal() As String
            Get
                Return ResourceManager.GetString("con_mnu_DocumentSale_GoodPersonal", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnu_Find() As String
            Get
                Return ResourceManager.GetString("con_mnu_Find", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnu_NewDiscount() As String
            Get
                Return ResourceManager.GetString("con_mnu_NewDiscount", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnu_NewDocument() As String
            Get
                Return ResourceManager.GetString("con_mnu_NewDocument", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnu_Preview() As String
            Get
                Return ResourceManager.GetString("con_mnu_Preview", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnu_SubGroupNew() As String
            Get
                Return ResourceManager.GetString("con_mnu_SubGroupNew", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnuDelete() As String
            Get
                Return ResourceManager.GetString("con_mnuDelete", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnuNewProperty() As String
            Get
                Return ResourceManager.GetString("con_mnuNewProperty", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_mnuToDeskTop() As String
            Get
                Return ResourceManager.GetString("con_mnuToDeskTop", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_NewRecord() As String
            Get
                Return ResourceManager.GetString("con_NewRecord", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_obj_DocumentGrupesName() As String
            Get
                Return ResourceManager.GetString("con_obj_DocumentGrupesName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Obj_DocumentsName() As String
            Get
                Return ResourceManager.GetString("con_Obj_DocumentsName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Obj_FirmsName() As String
            Get
                Return ResourceManager.GetString("con_Obj_FirmsName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Obj_GoodsName() As String
            Get
                Return ResourceManager.GetString("con_Obj_GoodsName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Obj_PersonName() As String
            Get
                Return ResourceManager.GetString("con_Obj_PersonName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_obj_ReferencesName() As String
            Get
                Return ResourceManager.GetString("con_obj_ReferencesName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_TradeLayoutName() As String
            Get
                Return ResourceManager.GetString("con_TradeLayoutName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conEmailing_For_IvoiceOverTerm() As String
            Get
                Return ResourceManager.GetString("conEmailing_For_IvoiceOverTerm", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conEmailing_For_IvoiceOverTerm_DocumentName() As String
            Get
                Return ResourceManager.GetString("conEmailing_For_IvoiceOverTerm_DocumentName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conMsg_DocumentNotSave_PaymentExist() As String
            Get
                Return ResourceManager.GetString("conMsg_DocumentNotSave_PaymentExist", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conMsg_Purchase_Document_Date_Bad() As String
            Get
                Return ResourceManager.GetString("conMsg_Purchase_Document_Date_Bad", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conMsg_Sale_NotEnoughGoodRest() As String
            Get
                Return ResourceManager.GetString("conMsg_Sale_NotEnoughGoodRest", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document() As String
            Get
                Return ResourceManager.GetString("conTAG_Document", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Amount() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Amount", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Amount_Text() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Amount_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Client_Address() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Client_Address", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Client_Code() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Client_Code", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Client_Email() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Client_Email", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Client_Fax() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Client_Fax", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Client_Name() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Client_Name", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Client_PostCode() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Client_PostCode", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Client_Telephone() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Client_Telephone", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Client_VATCode() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Client_VATCode", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Currency() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Currency", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_CurrencyAndRate() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_CurrencyAndRate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_CurrencyRate() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_CurrencyRate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_CurrencyX() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_CurrencyX", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Date() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Date", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Footer() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Footer", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Header() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Header", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Info() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Info", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Manager() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Manager", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Manager_Title() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Manager_Title", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Number() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Number", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_NumberAndSeries() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_NumberAndSeries", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Pay_Date() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Pay_Date", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Series() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Series", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Sum() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Sum", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Sum_Text() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Sum_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_SumWithVAT() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_SumWithVAT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_SumWithVAT_Text() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_SumWithVAT_Text", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_SumWithVAT_Text_EN() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_SumWithVAT_Text_EN", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_SumWithVAT_Text_In_Base_Currency() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_SumWithVAT_Text_In_Base_Currency", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_SumWithVAT_Text_RU() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_SumWithVAT_Text_RU", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_SumWithVATEUR() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_SumWithVATEUR", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_SumWithVATInBaseCurrency() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_SumWithVATInBaseCurrency", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_SumWithVATX() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_SumWithVATX", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_AdddionalInformation() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_AdddionalInformation", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_AdddionalInformation_Name() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_AdddionalInformation_Name", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_AdddionalInformation_Value() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_AdddionalInformation_Value", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_AdddionalInformationFooter() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_AdddionalInformationFooter", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_AdddionalInformationHeader() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_AdddionalInformationHeader", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Goods() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Goods", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Goods_Field_Amount() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Goods_Field_Amount", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Goods_Field_Certificate() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Goods_Field_Certificate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Goods_Field_CertValidTo() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Goods_Field_CertValidTo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Goods_Field_Code() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Goods_Field_Code", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Goods_Field_Code2() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Goods_Field_Code2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Goods_Field_Comment() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Goods_Field_Comment", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Goods_Field_Description() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Goods_Field_Description", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Goods_Field_Discount() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Goods_Field_Discount", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Goods_Field_Location() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Goods_Field_Location", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Goods_Field_Measure() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Goods_Field_Measure", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Goods_Field_Name() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Goods_Field_Name", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Goods_Field_Name2() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Goods_Field_Name2", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Goods_Field_Name3() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Goods_Field_Name3", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Goods_Field_Nr() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Goods_Field_Nr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Goods_Field_Price() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Goods_Field_Price", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Goods_Field_PriceWithDiscount() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Goods_Field_PriceWithDiscount", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Goods_Field_PriceWithVAT() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Goods_Field_PriceWithVAT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Goods_Field_Producer() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Goods_Field_Producer", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Goods_Field_PurchaseDoc() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Goods_Field_PurchaseDoc", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Goods_Field_Serials() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Goods_Field_Serials", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Goods_Field_SerialsSeparateLines() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Goods_Field_SerialsSeparateLines", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Goods_Field_SerialsSN() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Goods_Field_SerialsSN", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Goods_Field_Sum() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Goods_Field_Sum", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Goods_Field_SumaWithVAT() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Goods_Field_SumaWithVAT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Goods_Field_SumBaseCurr() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Goods_Field_SumBaseCurr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Goods_Field_Supplier() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Goods_Field_Supplier", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Goods_Field_VAT() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Goods_Field_VAT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Goods_Field_Warranty() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Goods_Field_Warranty", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Goods_Field_WarrantyTo() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Goods_Field_WarrantyTo", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_GoodsSortByIDWithoutDublicate() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_GoodsSortByIDWithoutDublicate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_GoodsSorted() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_GoodsSorted", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_GoodsWithoutDublicate() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_GoodsWithoutDublicate", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Sums() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Sums", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Sums_Caption_SubTotal() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Sums_Caption_SubTotal", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Sums_Caption_Sum() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Sums_Caption_Sum", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Sums_Caption_Total() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Sums_Caption_Total", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_Sums_Caption_VAT() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_Sums_Caption_VAT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_VAT_Factor() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_VAT_Factor", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_VAT_Sum() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_VAT_Sum", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_VAT_VATSum() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_VAT_VATSum", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_VAT_VATSumBaseCurr() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_VAT_VATSumBaseCurr", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_Table_VATSums() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_Table_VATSums", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_VAT_Factor() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_VAT_Factor", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property conTAG_Document_VAT_Sum() As String
            Get
                Return ResourceManager.GetString("conTAG_Document_VAT_Sum", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property Credit16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Credit16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Credit32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Credit32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property DocumentGroup() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DocumentGroup", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property DocumentGroup16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("DocumentGroup16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property folder_time16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("folder_time16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Ico_Discount_16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Ico_Discount_16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Ico_Discount_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Ico_Discount_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property ico_DocumentProperty16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_DocumentProperty16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property ico_DocumentProperty32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_DocumentProperty32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property ico_offer() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_offer", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Ico_Offer16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Ico_Offer16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Ico_offerComplete() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Ico_offerComplete", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Ico_OfferComplete16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Ico_OfferComplete16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Ico_Order() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Ico_Order", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Ico_Order16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Ico_Order16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Ico_OrderComplete() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Ico_OrderComplete", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Ico_OrderComplete16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Ico_OrderComplete16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Ico_PriceChange() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Ico_PriceChange", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Ico_PriceChange16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Ico_PriceChange16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Ico_Production() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Ico_Production", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Ico_Production16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Ico_Production16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Ico_Purchase() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Ico_Purchase", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Ico_Purchase16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Ico_Purchase16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Ico_Sale() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Ico_Sale", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Ico_Sale16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Ico_Sale16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Ico_TradeLayout() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Ico_TradeLayout", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Ico_Transfer() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Ico_Transfer", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Ico_Transfer16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Ico_Transfer16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Ico_WriteOff() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Ico_WriteOff", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Ico_WriteOff16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Ico_WriteOff16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property labelCaption_DebtByDocument() As String
            Get
                Return ResourceManager.GetString("labelCaption_DebtByDocument", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property labelCaption_Price() As String
            Get
                Return ResourceManager.GetString("labelCaption_Price", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property labelCaption_Sum() As String
            Get
                Return ResourceManager.GetString("labelCaption_Sum", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property labelCaption_SumWithoutDiscount() As String
            Get
                Return ResourceManager.GetString("labelCaption_SumWithoutDiscount", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property labelCaption_Total() As String
            Get
                Return ResourceManager.GetString("labelCaption_Total", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property labelCaption_VAT() As String
            Get
                Return ResourceManager.GetString("labelCaption_VAT", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property ReturnPurchase16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ReturnPurchase16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property ReturnPurchase32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ReturnPurchase32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property ReturnSale_16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ReturnSale_16", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property ReturnSale_32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ReturnSale_32", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Transfer_In() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Transfer_In", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property Transfer_Out() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Transfer_Out", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
        
        Friend ReadOnly Property conEmailing_DocumentCatalogCommonName() As String
            Get
                Return ResourceManager.GetString("conEmailing_DocumentCatalogCommonName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Obj_ReportsName() As String
            Get
                Return ResourceManager.GetString("con_Obj_ReportsName", resourceCulture)
            End Get
        End Property
        
        Friend ReadOnly Property con_Cat_Name_PrintableDocumentsAndTemplates() As String
            Get
                Return ResourceManager.GetString("con_Cat_Name_PrintableDocumentsAndTemplates", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
