''' <summary>
''' Registers this assembly's user-interface pieces with the BCHeader base: string-keyed icons, two
''' layouts with their catalogues, and a UI object class for each object code. All of it happens in
''' the single Inicialize override as a flat run of base calls with no branching. Inside each With
''' block, a leading dot targets the layout or catalogue just created, while MyBase calls go
''' straight to the header. Object codes are the keys that tie the pieces together: a catalogue's
''' code reappears in AddBCObject, and its second argument reappears as an icon key.
''' </summary>
Public Class DLLHeader
    Inherits BCSystem2007.BCHeader

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Every call runs in a fixed order on each invocation. Each layout's icon is registered just
    ''' before AddLayout under the same key, and each catalogue is created before the AddBCObject
    ''' that names its code.
    ''' </summary>
    Public Overrides Sub Inicialize()
        '===============================================================================
        'Common Layout
        '===============================================================================
        MyBase.AddBCObjectIcon("L00001011", My.Resources.Good)

        ' The layout code and the icon key registered above are both L00001011. With keeps the
        ' returned layout so the dotted AddCatalogue calls attach to it.
        With MyBase.AddLayout("L00001011", "L00001011", My.Resources.con_Layout_Common, "COMLayout")
            ''Firms Catalogue***********************************************************************
            With .AddCatalogue("O0000100", "O0000100", My.Resources.con_Obj_FirmsName, "CFirms", Nothing)
                ' Each catalogue in this method holds exactly one object, and its code equals the
                ' catalogue's own code.
                .AddObject("O0000100")
            End With

            ' This call sits inside the layout's With block, but it goes through MyBase, so it
            ' targets the header, not the layout. The first argument is BCCommonUI in every
            ' AddBCObject call here, and the last names the UIO class for this code.
            MyBase.AddBCObject("BCCommonUI", "O0000100", My.Resources.con_Obj_FirmsName, "FirmUIO")
            MyBase.AddBCObjectIcon("O0000100", My.Resources.Firm)
            ' The two-image form passes a 16-size and a larger resource, while the one-image calls
            ' above pass a single resource.
            MyBase.AddBCObjectIcon("FirmNA", My.Resources.FirmNA16, My.Resources.FirmNA)

            ''Banks Catalogue***********************************************************************
            With .AddCatalogue("O0000300", "O0000300", My.Resources.con_Obj_BanksName, "CBanks", Nothing)
                .AddObject("O0000300")
            End With

            MyBase.AddBCObject("BCCommonUI", "O0000300", My.Resources.con_Obj_BanksName, "BankUIO")
            MyBase.AddBCObjectIcon("O0000300", My.Resources.Banks)
            ' Variant icon keys are built either by appending a suffix to the code (O0000300NA,
            ' O0002200NA, O0002200Web) or from a word (FirmNA, GoodNA). Lookups must use the exact
            ' same string.
            MyBase.AddBCObjectIcon("O0000300NA", My.Resources.BankNA)
            'Accounts*******************************************************************************
            MyBase.AddBCObject("BCCommonUI", "O0000500", My.Resources.con_Obj_Account, "AccountUIO")
            ' Accounts get an object and an icon under O0000500 but no catalogue, unlike firms and
            ' banks.
            MyBase.AddBCObjectIcon("O0000500", My.Resources.Account16)


            'Goods********************************************************************************************************
            'Goods Catalogue
            With .AddCatalogue("O0000200", "Good", My.Resources.con_Obj_GoodsName, "CGoods", Nothing)
                .AddObject("O0000200")
            End With
            MyBase.AddBCObject("BCCommonUI", "O0000200", My.Resources.con_Obj_GoodsName, "GoodUIO")
            ' The goods catalogue above used Good rather than its code as the second argument, and
            ' the icon key here matches that word.
            MyBase.AddBCObjectIcon("Good", My.Resources.Good)
            MyBase.AddBCObjectIcon("GoodNA", My.Resources.GoodNA16, My.Resources.GoodNA32)
            MyBase.AddBCObjectIcon("GoodWithRest", My.Resources.GoodWithRest)
            MyBase.AddBCObjectIcon("Service", My.Resources.Service)
            MyBase.AddBCObjectIcon("ServiceNA", My.Resources.ServiceNA16, My.Resources.ServiceNA32)

            ' These child objects get no catalogue or icon here. O0002000 and O0002600 share one
            ' caption resource but map to different UIO classes.
            MyBase.AddBCObject("BCCommonUI", "O0002000", My.Resources.con_TEXT_Address, "FirmAddressUIO")
            MyBase.AddBCObject("BCCommonUI", "O0002100", My.Resources.con_TEXT_Contacts, "FirmContactsUIO")
            MyBase.AddBCObject("BCCommonUI", "O0002400", My.Resources.con_TEXT_FirmServers, "FirmServersUIO")
            MyBase.AddBCObject("BCCommonUI", "O0002500", My.Resources.con_TEXT_FirmActivity, "FirmActivitiesUIO")
            MyBase.AddBCObject("BCCommonUI", "O0000400", My.Resources.con_TXT_MEASURE, "GoodMeasureUIO")
            MyBase.AddBCObject("BCCommonUI", "O0000600", My.Resources.con_TXT_Price, "GoodPriceUIO")
            MyBase.AddBCObject("BCCommonUI", "O0000700", My.Resources.con_TXT_MinAmount, "GoodMinAmountUIO")
            MyBase.AddBCObject("BCCommonUI", "O0000800", My.Resources.con_TXT_GoodTemplates, "GoodBRTemplateUIO")
            MyBase.AddBCObject("BCCommonUI", "O0002600", My.Resources.con_TEXT_Address, "UserAddressesUIO")

            MyBase.AddBCObject("BCCommonUI", "O0001000", My.Resources.con_TXT_GoodPacks, "GoodPacksUIO")

            MyBase.AddBCObject("BCCommonUI", "O0002700", My.Resources.con_mnu_EMailSendigCenter, "EMailSendingUIO")
            MyBase.AddBCObjectIcon("O0002700", My.Resources.DocumentSend16, My.Resources.DocumentSend32)
            ' Only O0002700 and O0002800 are also registered with BCCommonViews, each passing its
            ' code as both arguments.
            DalriVan.BCCommonViews.RegisterView("O0002700", "O0002700")

            MyBase.AddBCObject("BCCommonUI", "O0002800", My.Resources.con_mnu_UserActionCenter, "UserActionUIO")
            MyBase.AddBCObjectIcon("O0002800", My.Resources.ico_history16, My.Resources.ico_history32)
            DalriVan.BCCommonViews.RegisterView("O0002800", "O0002800")
            'References********************************************************************************************************
            'References Catalogue
            With .AddCatalogue("O0001600", "Reference", My.Resources.con_obj_ReferencesName, "CReference", Nothing)
                .AddObject("O0001600")
            End With
            MyBase.AddBCObject("BCCommonUI", "O0001600", My.Resources.con_obj_ReferencesName, "ReferenceUIO")
            MyBase.AddBCObjectIcon("Reference", My.Resources.Blok_Reference16)
            MyBase.AddBCObjectIcon("ReferenceItem", My.Resources.Reference16, My.Resources.Reference)

            '-------------------------- Currencies -------------------------------------------------
            With .AddCatalogue("O0002200", "O0002200", My.Resources.con_Obj_CurrencyName, "CCurrency", Nothing)
                .AddObject("O0002200")
            End With

            MyBase.AddBCObject("BCCommonUI", "O0002200", My.Resources.con_Obj_CurrencyName, "CurrencyUIO")
            ' Currency is the only catalogue with three variant icons (NA, Web, Base) besides its
            ' main one.
            MyBase.AddBCObjectIcon("O0002200", My.Resources.Currency16, My.Resources.Currency)
            MyBase.AddBCObjectIcon("O0002200NA", My.Resources.CurrencyNA16, My.Resources.CurrencyNA)
            MyBase.AddBCObjectIcon("O0002200Web", My.Resources.CurrencyWeb, My.Resources.CurrencyWeb)

            '-------------------------- Base Currency ---------------------------------------------
            MyBase.AddBCObjectIcon("O0002200Base", My.Resources.CurrencyBase16, My.Resources.CurrencyBase)

        End With

        ' This is outside both layout With blocks, so the export object O0005000 and the format
        ' icons that follow belong to no layout block.
        MyBase.AddBCObject("BCCommonUI", "O0005000", My.Resources.con_Obj_Documents, "ExportUIO")
        MyBase.AddBCObjectIcon("TEMPLWORD", My.Resources.WORD16, My.Resources.WORD32)
        MyBase.AddBCObjectIcon("EXCEL", My.Resources.EXCEL16, My.Resources.EXCEL32)
        MyBase.AddBCObjectIcon("RTF", My.Resources.rtf16, My.Resources.rtf32)
        MyBase.AddBCObjectIcon("OOWRITER", My.Resources.OOoWRITER16, My.Resources.OOoWRITER32)
        ' This passes the same resource for both image sizes.
        MyBase.AddBCObjectIcon("CONTRACTTEMPLATES", My.Resources.document_Template, My.Resources.document_Template)

        '===============================================================================
        'Standard Layout 
        '===============================================================================
        MyBase.AddBCObjectIcon("L00010011", My.Resources.StandardLayout)


        ' The standard layout follows the same pattern as the common one: its icon key and code
        ' are both L00010011.
        With MyBase.AddLayout("L00010011", "L00010011", My.Resources.con_Layout_Standard, "STDLayout")
            ''Users Catalogue***********************************************************************
            With .AddCatalogue("O0001401", "Users", My.Resources.con_Obj_PersonalName, "CPersonal", Nothing)
                .AddObject("O0001401")
            End With

            ' O0001400, O0001401 and O0001402 all map to UserUIO with the same first argument and
            ' differ only in code and caption. Only O0001401 and O0001402 have catalogues.
            MyBase.AddBCObject("BCCommonUI", "O0001400", My.Resources.con_Obj_PersonalName, "UserUIO")
            MyBase.AddBCObject("BCCommonUI", "O0001401", My.Resources.con_Obj_PersonalName, "UserUIO")
            MyBase.AddBCObjectIcon("User", My.Resources.user)
            MyBase.AddBCObjectIcon("Users", My.Resources.Users)
            MyBase.AddBCObjectIcon("Userr", My.Resources.userr)

            ''Persons Catalogue***********************************************************************
            With .AddCatalogue("O0001402", "Persons", My.Resources.con_Obj_PersonName, "CPerson", Nothing)
                .AddObject("O0001402")
            End With

            MyBase.AddBCObject("BCCommonUI", "O0001402", My.Resources.con_Obj_PersonName, "UserUIO")
            MyBase.AddBCObjectIcon("Person", My.Resources.Person)
            MyBase.AddBCObjectIcon("Persons", My.Resources.Persons)

            ''Security Users Catalogue*****************************************************************
            With .AddCatalogue("O0001500", "secUser", My.Resources.con_obj_SecUsersName, "CSecurity", Nothing)
                .AddObject("O0001500")
            End With

            MyBase.AddBCObject("BCCommonUI", "O0001500", My.Resources.con_obj_SecUsersName, "SecUserUIO")
            MyBase.AddBCObjectIcon("secUser", My.Resources.secUser)

            ' Security components under O0000900 get an object and an icon but no catalogue.
            MyBase.AddBCObject("BCCommonUI", "O0000900", My.Resources.con_Obj_SecurityComponets, "ComponentUIO")
            MyBase.AddBCObjectIcon("component", My.Resources.Component)


            ''Administrator Catalogue************************************************************************************
            With .AddCatalogue("O0001800", "Administration", My.Resources.con_Obj_Administration, "CAdmin", Nothing)
                .AddObject("O0001800")
            End With

            MyBase.AddBCObject("BCCommonUI", "O0001800", My.Resources.con_Obj_Administration, "AdministrationUIO")
            MyBase.AddBCObjectIcon("Administration", My.Resources.Administration16, My.Resources.Administration32)

            ' The SQL runner under O0001300 is registered inside the standard layout's block with
            ' no catalogue.
            MyBase.AddBCObject("BCCommonUI", "O0001300", My.Resources.con_obj_SQLRunner_Text, "SQLRunnerUIO")
            MyBase.AddBCObjectIcon("Administration", My.Resources.Administration16, My.Resources.Administration32)

            ' These icons have no object or catalogue here and are known only by their keys.
            ' backupNotValid reuses backup32 as its larger image.
            MyBase.AddBCObjectIcon("Backup", My.Resources.backup16, My.Resources.backup32)
            MyBase.AddBCObjectIcon("backupNotValid", My.Resources.backupNotValid16, My.Resources.backup32)
            MyBase.AddBCObjectIcon("App_Settings", My.Resources.App_Settings16, My.Resources.App_Settings32)
            ' stdOpenNA passes a single image, unlike stdCloseNA on the next line.
            MyBase.AddBCObjectIcon("stdOpenNA", My.Resources.stdOpenNA16)
            MyBase.AddBCObjectIcon("stdCloseNA", My.Resources.stdCloseNA16, My.Resources.stdCloseNA32)

        End With
    End Sub
End Class
