Option Strict On
Option Explicit On


Namespace My.Resources
    
    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ContractUI.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Rasti....
        '''</summary>
        Friend ReadOnly Property con_mnu_Find() As String
            Get
                Return ResourceManager.GetString("con_mnu_Find", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Naujas nuolaidų tipas....
        '''</summary>
        Friend ReadOnly Property con_mnu_NewDiscount() As String
            Get
                Return ResourceManager.GetString("con_mnu_NewDiscount", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Peržiūrėti....
        '''</summary>
        Friend ReadOnly Property con_mnu_Preview() As String
            Get
                Return ResourceManager.GetString("con_mnu_Preview", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Ištrinti....
        '''</summary>
        Friend ReadOnly Property con_mnuDelete() As String
            Get
                Return ResourceManager.GetString("con_mnuDelete", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Nauja grupė....
        '''</summary>
        Friend ReadOnly Property con_MnuNewGroup() As String
            Get
                Return ResourceManager.GetString("con_MnuNewGroup", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Naujas parametras....
        '''</summary>
        Friend ReadOnly Property con_mnuNewProperty() As String
            Get
                Return ResourceManager.GetString("con_mnuNewProperty", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Dokumentų grupės.
        '''</summary>
        Friend ReadOnly Property con_obj_DocumentGrupesName() As String
            Get
                Return ResourceManager.GetString("con_obj_DocumentGrupesName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Sutarčių maketai.
        '''</summary>
        Friend ReadOnly Property con_Obj_DocumentsName() As String
            Get
                Return ResourceManager.GetString("con_Obj_DocumentsName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Paslaugos klientas.
        '''</summary>
        Friend ReadOnly Property con_Obj_FirmsName() As String
            Get
                Return ResourceManager.GetString("con_Obj_FirmsName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Paslaugos.
        '''</summary>
        Friend ReadOnly Property con_Obj_GoodsName() As String
            Get
                Return ResourceManager.GetString("con_Obj_GoodsName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Asmenys.
        '''</summary>
        Friend ReadOnly Property con_Obj_PersonName() As String
            Get
                Return ResourceManager.GetString("con_Obj_PersonName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Sutarčių duomenys.
        '''</summary>
        Friend ReadOnly Property con_obj_ReferencesName() As String
            Get
                Return ResourceManager.GetString("con_obj_ReferencesName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Sutartys.
        '''</summary>
        Friend ReadOnly Property ConContract() As String
            Get
                Return ResourceManager.GetString("ConContract", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Sutarties maketas (IBC).
        '''</summary>
        Friend ReadOnly Property ConContractLayoutName() As String
            Get
                Return ResourceManager.GetString("ConContractLayoutName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Sutarčių duomenys.
        '''</summary>
        Friend ReadOnly Property ConContractReference() As String
            Get
                Return ResourceManager.GetString("ConContractReference", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Sutarčių modelių, skirtų tik patiems grupuoti, paketas.
        '''</summary>
        Friend ReadOnly Property ConDocumentGroups() As String
            Get
                Return ResourceManager.GetString("ConDocumentGroups", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Sutarties maketas.
        '''</summary>
        Friend ReadOnly Property conIco_ContractLayout() As String
            Get
                Return ResourceManager.GetString("conIco_ContractLayout", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Nutraukimo pastabos.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ContractCancelComments() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ContractCancelComments", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Nutraukimo data.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ContractCancelDate() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ContractCancelDate", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Nutraukimo data tekstu.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ContractCancelDateInWords() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ContractCancelDateInWords", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Sudarymo data.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ContractDate() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ContractDate", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Sudarymo data tekstu.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ContractDateInWords() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ContractDateInWords", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Sutarties vienkartinė bauda.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ContractFine() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ContractFine", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Sutarties vadovas.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ContractManager() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ContractManager", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Sutarties vadovo pareigos.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ContractManagerTitle() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ContractManagerTitle", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Sutarties numeris.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ContractNumber() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ContractNumber", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Sutarties vykdymo pastabos.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ContractProjectComments() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ContractProjectComments", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Sutarties vykdymo pradžios data.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ContractProjectDate() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ContractProjectDate", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Sutarties vykdymo pradžios data tekstu.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ContractProjectDateInWords() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ContractProjectDateInWords", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Pabaigos pastabos.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ContractSignComments() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ContractSignComments", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Pabaigos data.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ContractSignDate() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ContractSignDate", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Pabaigos data tekstu.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ContractSignDateInWords() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ContractSignDateInWords", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Sutarties objektas.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ContractSubject() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ContractSubject", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Sutarties suma.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ContractSum() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ContractSum", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Bendra sutarties suma.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ContractTotalSum() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ContractTotalSum", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Bendra sutarties suma tekstu.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ContractTotalSumInWords() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ContractTotalSumInWords", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Galiojimo pradžia.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ContractValidFrom() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ContractValidFrom", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Galiojimo pradžia tekstu.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ContractValidFromInWords() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ContractValidFromInWords", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Galiojimo pabaiga.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ContractValidTo() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ContractValidTo", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to PVM.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ContractVAT() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ContractVAT", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Kliento pavadinimas.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_Customer() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_Customer", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Kliento adresas.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_CustomerAddress() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_CustomerAddress", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Kliento banko sąskaita.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_CustomerBankAccount() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_CustomerBankAccount", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Kliento banko kodas.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_CustomerBankCode() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_CustomerBankCode", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Kliento banko pavadinimas.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_CustomerBankName() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_CustomerBankName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Kliento kodas.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_CustomerCode() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_CustomerCode", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Kliento el. paštas.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_CustomerEMail() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_CustomerEMail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Kliento pašto kodas.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_CustomerIndex() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_CustomerIndex", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Kliento sutarties sudarymu įgaliotas asmuo.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_CustomerManager() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_CustomerManager", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Kliento telefonas.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_CustomerPhone() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_CustomerPhone", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Kliento PVM kodas.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_CustomerVATCode() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_CustomerVATCode", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Vykdytojo pavadinimas.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_Executor() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_Executor", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Vykdytojo adresas.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ExecutorAddress() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ExecutorAddress", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Vykdytojo banko sąskaita.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ExecutorBankAccount() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ExecutorBankAccount", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Vykdytojo banko kodas.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ExecutorBankCode() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ExecutorBankCode", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Vykdytojo banko pavadinimas.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ExecutorBankName() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ExecutorBankName", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Vykdytojo kodas.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ExecutorCode() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ExecutorCode", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Vykdytojo el. paštas.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ExecutorEMail() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ExecutorEMail", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Vykdytojo sutarties sudarymu įgaliotas asmuo.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ExecutorManager() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ExecutorManager", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Vykdytojo telefonas.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ExecutorPhone() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ExecutorPhone", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Vykdytojo PVM kodas.
        '''</summary>
        Friend ReadOnly Property conTAG_Contract_ExecutorVATCode() As String
            Get
                Return ResourceManager.GetString("conTAG_Contract_ExecutorVATCode", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property ico_BLANK16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_BLANK16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Ico_ContractLayout() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Ico_ContractLayout", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property Ico_ContractLayout32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("Ico_ContractLayout32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property ico_EXCEL16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_EXCEL16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property ico_JPG16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_JPG16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property ico_PDF16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_PDF16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property ico_RAR16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_RAR16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property ico_RAR32() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_RAR32", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property ico_WORD16() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("ico_WORD16", resourceCulture)
                Return CType(obj, System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Spausdinami dokumentai ir šablonai.
        '''</summary>
        Friend ReadOnly Property con_Cat_Name_PrintableDocumentsAndTemplates() As String
            Get
                Return ResourceManager.GetString("con_Cat_Name_PrintableDocumentsAndTemplates", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Į darbalaukį.
        '''</summary>
        Friend ReadOnly Property con_mnuToDeskTop() As String
            Get
                Return ResourceManager.GetString("con_mnuToDeskTop", resourceCulture)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized string similar to Ataskaitos.
        '''</summary>
        Friend ReadOnly Property con_Obj_ReportsName() As String
            Get
                Return ResourceManager.GetString("con_Obj_ReportsName", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
