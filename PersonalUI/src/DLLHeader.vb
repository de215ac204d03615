' DLLHeader fills the framework header for this module by overriding the inherited Inicialize and
' calling only inherited registration methods. It registers a header icon, then a layout built
' from catalogues, each linked to an object id. It then adds a documents catalogue that wraps a
' separately built list of template descriptions. Finally it maps object ids to UIO class names
' through AddBCObject and registers icons under string keys, several of which are the same keys
' given as the second argument of the catalogues.
Option Explicit On

Imports BCSystem2007
Imports System.Collections.ObjectModel

''' <summary>
''' Lauko klasė
''' </summary>
Public Class DLLHeader
    Inherits BCHeader

#Region "Inicialize"

    ''' <summary>
    ''' Each registration is a side effect on the inherited header, and nothing here reads state
    ''' back. Catalogues must be added through the returned Layout before it is set to Nothing.
    ''' </summary>
    Public Overrides Sub Inicialize()

        'Header
        Me.AddBCObjectIcon("L00100400", My.Resources.Users)

        'Layout 
        Dim desc As BCSystem2007.BCCatalogueDescription
        ' Filled later with the template entries, then stored whole as the Settings of the
        ' documents catalogue.
        Dim descriptions As BCSystem2007.BCCatalogueDescriptions
        Dim Layout As BCLayoutDescription
        ' AddLayout returns the layout description that every AddCatalogue call below attaches to.
        Layout = Me.AddLayout("L01010011", "L00100400", "Personalas", "CPersonalLayout")

        ' Each of the first eleven catalogues has the same shape: an id, an icon key, a display
        ' name taken from a literal or a resource, and a class name string. AddObject then links
        ' the object id that is mapped to a UIO class further down by AddBCObject.
        With Layout.AddCatalogue("O0100100", "PersonalUser", "Personalo sąrašas", "CPersonalRights")
            .AddObject("O0100100")
        End With

        With Layout.AddCatalogue("O0100200", "PersonalTimeTable", My.Resources.con_Obj_Name_PersonalTimeTable, "CPersonalWorkTime")
            .AddObject("O0100200")
        End With

        With Layout.AddCatalogue("O0100700", "PersonalOrder", My.Resources.con_Obj_Name_PersonalOrders, "CPersonalOrders")
            .AddObject("O0100700")
        End With

        With Layout.AddCatalogue("O0110100", "Schedule", My.Resources.con_Obj_Name_PersonalSchedule, "CPersonalSchedules")
            .AddObject("O0110100")
        End With

        With Layout.AddCatalogue("O0100900", "PersonalWorkTimeNorms", "Darbo laiko normos", "CPersonalWorkTimeNorms")
            .AddObject("O0100900")
        End With

        With Layout.AddCatalogue("O0100800", "PersonalTimeCodes", My.Resources.con_Obj_Name_PersonalTimeCodes, "CPersonalTimeTableCodes")
            .AddObject("O0100800")
        End With

        With Layout.AddCatalogue("O0101900", "PersonalStaff", "Etatų sąrašas", "CPersonalStaff")
            .AddObject("O0101900")
        End With

        With Layout.AddCatalogue("O0100600", "PersonalOrderType", "Įsakymų tipai", "CPersonalOrderTypes")
            .AddObject("O0100600")
        End With

        With Layout.AddCatalogue("O0100300", "PersonalHolidays", "Švenčių dienos", "CPersonalOrderTypes")
            .AddObject("O0100300")
        End With

        With Layout.AddCatalogue("O0100400", "ScheduleTemplates", "Darbo grafikų šablonai", "CPersonalWorkRegimes")
            .AddObject("O0100400")
        End With

        With Layout.AddCatalogue("O0110200", "ScheduleRowType", "Dienos režimo variantai", "CPersonalWorkRegimes")
            .AddObject("O0110200")
        End With

        ' Unlike the catalogues above, this one also gets a string Settings value.
        With Layout.AddCatalogue("O0001600", "Reference", My.Resources.con_obj_ReferencesName, "CReference")
            .AddObject("O0001600")
            ' Settings is one "#"-separated string of object ids built by concatenation. The order
            ' and any repeats are kept exactly as written.
            .Settings = "O0001623" & "#" & "O0001638" & "#" & "O0001604" & "#" & "O0001636" & "#" _
                      & "O0001624" & "#" & "O0001625" & "#" & "O0001626" & "#" & "O0001627" & "#" _
                      & "O0001634" & "#" & "O0001635" & "#" & "O0001636" & "#" & "O0001604" & "#" & "O0001617" & "#" & "O0001637"
        End With

        ' This is the only AddCatalogue call with a fifth argument and an empty class name string.
        ' Its object id is not mapped by any AddBCObject call in this method.
        With Layout.AddCatalogue("O0003000", "O0003000", My.Resources.con_Obj_ReportsName, String.Empty, "O0100100")
            .AddObject("O0003000")
        End With

        ' A fresh description list holds the template entries.
        descriptions = New BCSystem2007.BCCatalogueDescriptions
        With descriptions
            ' BCCatalogues is cast to Collection(Of BCCatalogueDescription) so Add can be called.
            ' DirectCast throws InvalidCastException if the runtime object is not that type or a
            ' subclass. All six entries share the id O0005000 and one icon key. They differ in
            ' Name and in a Settings string that starts with an object id and ends in "%" or
            ' "Templ".
            DirectCast(.BCCatalogues, Collection(Of BCSystem2007.BCCatalogueDescription)).Add(New BCSystem2007.BCCatalogueDescription With {.ID = "O0005000", .Icon = "CONTRACTTEMPLATES", .Name = My.Resources.con_Obj_Name_PersonalOrders, .Settings = "O0100700%"})
            DirectCast(.BCCatalogues, Collection(Of BCSystem2007.BCCatalogueDescription)).Add(New BCSystem2007.BCCatalogueDescription With {.ID = "O0005000", .Icon = "CONTRACTTEMPLATES", .Name = "Asmens duomenys", .Settings = "O0100100%"})
            DirectCast(.BCCatalogues, Collection(Of BCSystem2007.BCCatalogueDescription)).Add(New BCSystem2007.BCCatalogueDescription With {.ID = "O0005000", .Icon = "CONTRACTTEMPLATES", .Name = My.Resources.con_Obj_Name_PersonalContract, .Settings = "O0101200%"})
            DirectCast(.BCCatalogues, Collection(Of BCSystem2007.BCCatalogueDescription)).Add(New BCSystem2007.BCCatalogueDescription With {.ID = "O0005000", .Icon = "CONTRACTTEMPLATES", .Name = My.Resources.con_Obj_Name_PersonalTimeTable, .Settings = "O0100200Templ"})
            DirectCast(.BCCatalogues, Collection(Of BCSystem2007.BCCatalogueDescription)).Add(New BCSystem2007.BCCatalogueDescription With {.ID = "O0005000", .Icon = "CONTRACTTEMPLATES", .Name = My.Resources.con_Obj_Name_PersonalSchedule, .Settings = "O0110100Templ"})
            DirectCast(.BCCatalogues, Collection(Of BCSystem2007.BCCatalogueDescription)).Add(New BCSystem2007.BCCatalogueDescription With {.ID = "O0005000", .Icon = "CONTRACTTEMPLATES", .Name = My.Resources.con_Obj_ReportsName, .Settings = "O0003000Templ"})

            ' Here Settings gets the whole descriptions object, whereas the Reference catalogue
            ' got a string. CatalogueType is set to Documents.
            desc = New BCSystem2007.BCCatalogueDescription With {.Name = My.Resources.con_Cat_Name_PrintableDocumentsAndTemplates _
                                                                                  , .Icon = "CONTRACTTEMPLATES" _
                                                                                  , .Settings = descriptions, .CatalogueType = BCSystem2007.enumCatalogueType.Documents _
                                                                                  , .SCName = "CPersonal_Catalogue_TextDocumentTemplates"}
            ' This overload takes the ready-made description instead of separate id, icon, name
            ' and class arguments.
            Layout.AddCatalogue(desc)
        End With
        ' Only the local reference is cleared. Any later use of Layout in this method would throw
        ' NullReferenceException.
        Layout = Nothing

        'Darbuotojai
        Me.AddBCObject("PersonalUI", "O0100100", "Personalas", "PersonalUIO")

        'Darbo laiko apskaita
        Me.AddBCObject("PersonalUI", "O0100200", "Darbo laiko apskaita", "PersonalTimeTableUIO")

        'Etatų sąrašas
        Me.AddBCObject("PersonalUI", "O0101900", "Etatų sąrašas", "PersonalStaffUIO")

        'Pretendentai
        Me.AddBCObject("PersonalUI", "O0102100", "Pretendentai", "PersonalStaffPretenderUIO")

        'Etatuose nurodyti darbuotojai
        Me.AddBCObject("PersonalUI", "O0102000", "Etatų sąraše nurodyti darbuotojai", "PersonalStaffUserUIO")


        ' These ids are mapped to UIO classes but get no catalogue in the layout above. Of them,
        ' only O0101200 appears, inside a template Settings string.
        Me.AddBCObject("PersonalUI", "O0101000", "Šeimos nariai", "PersonalFamilyUIO")
        Me.AddBCObject("PersonalUI", "O0101100", "Išsilavinimas", "PersonalEducationUIO")
        Me.AddBCObject("PersonalUI", "O0101300", "Karinė įskaita", "PersonalMilitaryUIO")
        Me.AddBCObject("PersonalUI", "O0101400", "Nedarbingumo grupė", "PersonalInvalidityUIO")
        Me.AddBCObject("PersonalUI", "O0101200", My.Resources.con_Obj_Name_PersonalContract, "PersonalContractUIO")
        Me.AddBCObject("PersonalUI", "O0100700", My.Resources.con_Obj_Name_PersonalOrders, "PersonalOrderUIO")
        Me.AddBCObject("PersonalUI", "O0100600", "Įsakymų tipai", "PersonalOrderTypeUIO")
        Me.AddBCObject("PersonalUI", "O0101700", "Nepagrindinė darbovietė", "PersonalNotMainWorkPlaceUIO")
        Me.AddBCObject("PersonalUI", "O0101600", "Investicinis draudimas", "PersonalInsuranceUIO")
        Me.AddBCObject("PersonalUI", "O0101500", "Nedarbingumo pažymėjimai", "PersonalIllnessUIO")
        Me.AddBCObject("PersonalUI", "O0101800", "Socialinės lėšos", "SocialFundsUIO")
        Me.AddBCObject("PersonalUI", "O0100300", "Švenčių dienos", "PersonalHolidaysUIO")
        Me.AddBCObject("PersonalUI", "O0100800", "Darbo laiko straipsniai", "PersonalTimeCodeUIO")
        Me.AddBCObject("PersonalUI", "O0100900", "Darbo laiko normos", "PersonalWorkTimeNormsUIO")
        Me.AddBCObject("PersonalUI", "O0110200", "Dienos režimo variantai", "ScheduleRowTypeUIO")
        Me.AddBCObject("PersonalUI", "O0110100", My.Resources.con_Obj_Name_PersonalSchedule, "ScheduleUIO")

        ' This overload takes two images, which the resource names mark as 16 and 32 pixel. The
        ' key "Schedule" is the icon key given to the O0110100 catalogue.
        Me.AddBCObjectIcon("Schedule", My.Resources.Schedule16, My.Resources.Schedule32)
        Me.AddBCObject("PersonalUI", "O0100400", "Darbo grafikų šablonai", "ScheduleTemplateUIO")
        Me.AddBCObject("PersonalUI", "O0100800", "Darbo laiko apskaitos straipsniai", "PersonalTimeCodeUIO")

        'Icons
        Me.AddBCObjectIcon("ScheduleTemplates", My.Resources.ScheduleTemplates16, My.Resources.ScheduleTemplates32)
        Me.AddBCObjectIcon("ScheduleRowType", My.Resources.ScheduleRowType16, My.Resources.ScheduleRowType32)
        Me.AddBCObjectIcon("PersonalTimeCodes", My.Resources.PersonalTimeCode16, My.Resources.PersonalTimeCode32)
        Me.AddBCObjectIcon("Department", My.Resources.DEPARTNENT, My.Resources.DEPARTMENT32)
        Me.AddBCObjectIcon("StaffTitleBoss", My.Resources.StaffTitleBoss16, My.Resources.StaffTitleBoss32)
        Me.AddBCObjectIcon("StaffTitle", My.Resources.StaffTitle16, My.Resources.StaffTitle32)
        Me.AddBCObjectIcon("PersonalStaff", My.Resources.PersonalStaff16, My.Resources.PersonalStaff32)
        Me.AddBCObjectIcon("Document", My.Resources.document16, My.Resources.document32)
        Me.AddBCObjectIcon("StaffTitleUser", My.Resources.StaffTitleUser16, My.Resources.StaffTitleUser32)
        Me.AddBCObjectIcon("StaffTitleBossUser", My.Resources.StaffTitleBossUser16, My.Resources.StaffTitleBossUser32)
        Me.AddBCObjectIcon("Pretender", My.Resources.Pretender16, My.Resources.Pretender32)
        Me.AddBCObjectIcon("PersonalUser", My.Resources.PersonalUser16, My.Resources.PersonalUser32)
        Me.AddBCObjectIcon("PersonalUserDeleted", My.Resources.PersonalUserDelete16, My.Resources.PersonalUserDelete32)
        Me.AddBCObjectIcon("UserGreen", My.Resources.UserGreen16, My.Resources.UserGreen32)
        Me.AddBCObjectIcon("SalaryCodes", My.Resources.SalaryCodes0_16, My.Resources.SalaryCodes0_32)
        Me.AddBCObjectIcon("PersonalOrder", My.Resources.PersonalOrder16, My.Resources.PersonalOrder32)
        Me.AddBCObjectIcon("PersonalOrderType", My.Resources.OrderType16, My.Resources.OrderType32)
        Me.AddBCObjectIcon("PersonalHolidays", My.Resources.Holidays16, My.Resources.Holidays32)
        Me.AddBCObjectIcon("PersonalWorkTimeNorms", My.Resources.WorkTimeNorms16, My.Resources.WorkTimeNorms32)
        Me.AddBCObjectIcon("PersonalTimeTable", My.Resources.TimeTable16, My.Resources.TimeTable32)



        ' From the next line on, the single-image overload used for the header icon is used again,
        ' so each of those keys gets one image instead of a 16/32 pair.
        Me.AddBCObjectIcon("Time", My.Resources.Time16, My.Resources.Time32)
        Me.AddBCObjectIcon("WarningItem", My.Resources.WarningItem)
        Me.AddBCObjectIcon("CheckedItem", My.Resources.CheckedItem)
        Me.AddBCObjectIcon("BlankDocument", My.Resources.BlankDocument)
        Me.AddBCObjectIcon("CheckedDocument", My.Resources.CheckedDocument)
        Me.AddBCObjectIcon("DeletedDocument", My.Resources.DeletedDocument)

    End Sub

#End Region

End Class
