' Registers this module's layout, catalogues, object classes and icons with the host when
' Inicialize runs. The layout from AddLayout is the parent of every AddCatalogue call, so it must
' be created first. AddBCObject ties an object key to the name of its UI class, for example
' O1200700 to RenterDestinationUIO. AddBCObjectIcon ties a key to a small image and, where one is
' given, a large image.
Imports BCSystem2007
Public Class DLLHeader
    Inherits BCSystem2007.BCHeader

    Public Overrides Sub Inicialize()
        ' The layout key gets only one image here, unlike the object keys below, which pass two.
        AddBCObjectIcon("L12100001", My.Resources.ico_layout)
        Dim tmpLayout As BCLayoutDescription = _
        AddLayout("L12100001", "L12100001", My.Resources.con_Layout_Name, "CRenterLayout")
        With tmpLayout.AddCatalogue("O1200100", "O1200100", My.Resources.con_Catalogue_Client_name)
            .AddObject("O1200100")
        End With
        Me.AddBCObject("RenterUI", "O1200100", My.Resources.con_Catalogue_Client_name, "RenterClientUIO")
        Me.AddBCObjectIcon("O1200100", My.Resources.ico_Client16, My.Resources.ico_Client)
        With tmpLayout.AddCatalogue("O1200200", "O1200200", My.Resources.con_Layout_Name)
            .AddObject("O1200200")
        End With
        Me.AddBCObject("RenterUI", "O1200200", My.Resources.con_Layout_Name, "RenterTaxTypesUIO")
        Me.AddBCObjectIcon("O1200200", My.Resources.ico_tax16, My.Resources.ico_tax)

        Me.AddBCObjectIcon("Calculate", My.Resources.ico_renter16, My.Resources.ico_renter)
        Me.AddBCObjectIcon("Settings", My.Resources.ico_renter16, My.Resources.ico_renter)
        Me.AddBCObjectIcon("ico_History", My.Resources.ico_history16, My.Resources.ico_history32)


        With tmpLayout.AddCatalogue("O1200400", "O1200400", My.Resources.con_AddressArea_Name)
            .AddObject("O1200400")
        End With
        ' This caption and the one for O1200300 are literal strings rather than My.Resources
        ' entries like the other captions.
        Me.AddBCObject("RenterUI", "O1200400", "Adresai", "RenterObjectAddressUIO")
        Me.AddBCObjectIcon("O1200400", My.Resources.ico_Adress16, My.Resources.ico_Adress)
        ' O1200600 and O1200300 get a class and an icon but no catalogue of their own in this
        ' layout.
        Me.AddBCObject("RenterUI", "O1200600", My.Resources.con_AddressArea_Name, "RenterObjectAddressAreaUIO")
        Me.AddBCObjectIcon("O1200600", My.Resources.ico_Adress16, My.Resources.ico_Adress)
        ' Unlike the other catalogues, this one passes a fifth argument, the client object key
        ' O1200100.
        With tmpLayout.AddCatalogue("O0001900", "O0001900", My.Resources.con_Report_Name, "CBCReportLockO1200100", "O1200100")
            .AddObject("O0001900")
        End With
        ' The second argument here is O1200400, not this catalogue's own key.
        With tmpLayout.AddCatalogue("O1200500", "O1200400", My.Resources.con_Street_Name)
            .AddObject("O1200500")
        End With
        Me.AddBCObject("RenterUI", "O1200500", My.Resources.con_Street_Name, "RenterAddressStreetUIO")

        Me.AddBCObject("RenterUI", "O1200300", "Nuolaidos", "RenterDiscountUIO")
        Me.AddBCObjectIcon("O1200300", My.Resources.ico_Discount16, My.Resources.ico_Discount)


        Me.AddBCObjectIcon("ArrowRight16", My.Resources.ico_users_into, My.Resources.ico_users_into)

        ' From here down, every catalogue except O1200700 names only a class in this layout; their
        ' objects get no AddBCObject call in this file.
        With tmpLayout.AddCatalogue("O1000200", "O1000200", My.Resources.con_Obj_DocumentsName, "CDocumentGroupLock")
            .AddObject("O1000200")
        End With
        With tmpLayout.AddCatalogue("O0000100", "O0000100", My.Resources.con_Obj_FirmsName, "CFirms")
            .AddObject("O0000100")
        End With
        With tmpLayout.AddCatalogue("O0001402", "Persons", My.Resources.con_Obj_PersonName, "CPerson")
            .AddObject("O0001402")
        End With
        With tmpLayout.AddCatalogue("O0000200", "Good", My.Resources.con_Obj_GoodsName, "CGoods")
            .AddObject("O0000200")
        End With
        With tmpLayout.AddCatalogue("O1200700", "Reference", My.Resources.con_Obj_DestinationName, "CRenterDestination")
            .AddObject("O1200700")
        End With
        Me.AddBCObject("RenterUI", "O1200700", My.Resources.con_Obj_DestinationName, "RenterDestinationUIO")
        With tmpLayout.AddCatalogue("O0001600", "Reference", My.Resources.con_obj_ReferencesName, "CReference")
            .AddObject("O0001600")
        End With
        ' Clears only the local reference.
        tmpLayout = Nothing

    End Sub
End Class
