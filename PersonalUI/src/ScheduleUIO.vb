' Supplies tree-view, context-menu, desktop-form and printing behaviour for work-schedule objects
' of type "Schedule", on top of the base object class. A full read loads the main record together
' with dependent member and schedule-row tables. GetVariants and GetSchedules turn those tables
' into printable row arrays: one of work-time variants and one per-employee grid of days. GetMenu
' stores the clicked node, row and permission in fields, and the click handlers rely on that
' state. PrintableDocumentTags caches its tag set in a field and adds a header tag group and two
' table tag groups; the time-code and holiday tables are also cached in fields across these calls.
Imports System.Collections.ObjectModel
Imports BCSystem2007.documentTag
Imports DalriVan

Public Class ScheduleUIO
    Inherits BCSystem2007.BCObjectUIO
    Implements DalriVan.IAsyncGetObjectListParameters


    Private mMainNodeParameter As String
#Region " Declarations "

    ''' <summary>
    ''' When True, GetSchedules adds an extra row under each member row whose day cells show that
    ''' day's job time instead of a code.
    ''' </summary>
    Property IsExtendedView As Boolean = False

    ''' <summary>
    ''' Built on the first full Read and reused by later full reads on the same instance.
    ''' </summary>
    Private colDependedSources As Collection

    ''' <summary>
    ''' Compared case-insensitively in GetIconKey and GetMenu, and written into OType of new
    ''' schedules in PrepareBCObjectForDesktop.
    ''' </summary>
    Const conScheduleOType As String = "Schedule"

    ''' <summary>
    ''' Created once by CreateMenuItems; declared WithEvents so the Handles clauses below attach to
    ''' these instances.
    ''' </summary>
    Private WithEvents mnuToDeskTop As ToolStripMenuItem
    Private WithEvents mnuNewSchedule As ToolStripMenuItem
    Private WithEvents mnuDeleteSchedule As ToolStripMenuItem

    ''' <summary>
    ''' Captured by GetMenu so the menu click handlers know which tree node and row they act on.
    ''' </summary>
    Private mvarClickedDataRow As System.Data.DataRow
    Private mvarClickedBCNode As BCViews.BCTreeNode
    Private mvarClickedBCNodeParent As BCViews.BCTreeNode
    ''' <summary>
    ''' Refreshed on every GetMenu call and used only to enable or disable the insert and delete
    ''' items.
    ''' </summary>
    Private mvarSec As BCSystem2007.BCSecurity.BCPermission

#End Region

    ''' <summary>
    ''' Veiksmas gaunantis darbo grafikų struktūrai rodyti
    ''' </summary>
    ''' <param name="Params"></param>
    ''' <param name="DataRow"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function GetBCObjectList(Params As String, Optional DataRow As System.Data.DataRow = Nothing) As DalriVan.BOResult
        ' The three-value parameter string is built by GetBCObjectListParemeters, which the async
        ' interface also uses.
        Return MyBase.GetBCObjectList(GetBCObjectListParemeters(Params, DataRow).Params)
    End Function

    ''' <summary>
    ''' With no row this yields "'','',''"; with OIDR "A", OType "Schedule" and Settings "S" it
    ''' yields "'A','Schedule','S'". Values are inserted as they stand.
    ''' </summary>
    Public Function GetBCObjectListParemeters(Params As String, Optional DataRow As System.Data.DataRow = Nothing) As DalriVan.BCParameters Implements DalriVan.IAsyncGetObjectListParameters.GetBCObjectListParemeters

        If DataRow Is Nothing Then
            GetBCObjectListParemeters.Params = String.Format("'{0}','{1}','{2}'", String.Empty, String.Empty, String.Empty)
        Else
            GetBCObjectListParemeters.Params = String.Format("'{0}','{1}','{2}'", DataRow("OIDR"), DataRow("OType"), DataRow("Settings"))
        End If

    End Function

    ''' <summary>
    ''' Builds a fresh instance sharing this object's OID and reads it, so the current object's data
    ''' stays untouched.
    ''' </summary>
    Public Overrides Function GetBCObject(OIDR As String, OType As String, boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim vObjectUIO As New ScheduleUIO
        With vObjectUIO
            .OID = MyBase.OID
            ' An empty OIDR falls back to the OID, reading the object by its own identifier.
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = MyBase.OID
            End If

            vObjectUIO.Read(boolWithoutDependedSources)
            ' Only an OIDR longer than eight characters can return Nothing. Shorter ones, such as
            ' the fixed value used by the new-schedule handler, return the instance even when no
            ' fields were read.
            If vObjectUIO.OIDR.Length > 8 AndAlso vObjectUIO.Fields Is Nothing Then Return Nothing
        End With
        Return vObjectUIO
    End Function


    ''' <summary>
    ''' True skips the dependent tables and calls the base Read with False; otherwise members and
    ''' schedule rows are loaded through the cached source collection.
    ''' </summary>
    Public Overrides Function Read(Optional boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
        If boolWithoutDependedSources Then
            Return MyBase.Read(False)
        Else
            If colDependedSources Is Nothing Then colDependedSources = PrepareDependedSources()
            Dim boResult = MyBase.Read(colDependedSources)

            If boResult.ErrCode = 0 Then

            End If

            Return boResult

        End If

    End Function

    ''' <summary>
    ''' Each BCSource entry names a table and a stored procedure call taking OIDR, with relation and
    ''' constraint creation turned off, so the base Read loads it into Ds as a plain table.
    ''' </summary>
    Private Function PrepareDependedSources() As Collection
        Dim colDependedSources As New Collection


        Dim vDBSchedulesMember As New DalriVan.BCSource
        vDBSchedulesMember.Table = "PersonalScheduleMembers"
        vDBSchedulesMember.StProcedure = "GetPersonalScheduleMembers OIDR"
        vDBSchedulesMember.NotCreateRelation = True
        vDBSchedulesMember.NotCreateConstraint = True
        colDependedSources.Add(vDBSchedulesMember)

        vDBSchedulesMember.Table = "PersonalScheduleRows"
        vDBSchedulesMember.StProcedure = "GetPersonalScheduleRows OIDR"
        vDBSchedulesMember.NotCreateRelation = True
        vDBSchedulesMember.NotCreateConstraint = True
        colDependedSources.Add(vDBSchedulesMember)

        Return colDependedSources
    End Function

    ''' <summary>
    ''' Grafiko šablono kūrimas kai darbo režimas yra multible_period_work
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetVariants() As DataRow()
        ' -----------------------------------------------
        ' Sukuriamos reikšmės Title1 ir Title2 
        ' -----------------------------------------------

        ' visų galimų variantų sąrašas pagal grafiko eilučių patartis tipus 01 ir 02
        ' pvz JOB1;JOB2;BREAK1;BREAK2;REST1;REST2
        Dim VariantCodes = Ds.Tables("PersonalScheduleRows").Rows.Cast(Of DataRow).
            Where(Function(SRows) Not SRows.IsNull("PersonalScheduleRowTypeID")).
            Select(Function(SRows) CType(SRows("PersonalScheduleRowTypeID"), String)).
            Distinct.ToArray

        ' With row type IDs "3" and "5" this gives "',3,5,'", one quoted argument. With no
        ' schedule rows it gives "',,'".
        Dim strPersonalTemplate As String = String.Format("',{0},'", Join(VariantCodes, ","))

        Dim vBoResult As DalriVan.BOResult

        ' Asks the object's server side for template rows matching those row type IDs.
        vBoResult = Properties("GetScheduleTemplateTypes", strPersonalTemplate)

        ' On failure the user is told and Nothing is returned, so AddTableTags prints the variant
        ' table without data.
        If vBoResult.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(String.Format("Nepavyko gauti darbo grafiko!{0}{1}", vbCrLf, vBoResult.ErrDescription))
            Return Nothing
        End If

        ' The result table is kept and the BOResult reference dropped, since only the table is
        ' needed below.
        Dim tblTemplate As DataTable = vBoResult.Table

        vBoResult = Nothing

        ' Sudedami tokie pat rodmenys variantų stačiakampyje

        Dim tblVariants = New DataTable
        ' All columns are strings because they hold formatted previews, not numbers.
        With tblVariants.Columns
            .Add("VariantCode", GetType(String))
            .Add("JobPeriod", GetType(String))
            .Add("BreakPeriod", GetType(String))
            .Add("ExternalBreaks", GetType(String))
            .Add("JobTime", GetType(String))
            .Add("JobTime_Night", GetType(String))
            .Add("BreakTime", GetType(String))
            .Add("RestTime", GetType(String))
        End With

        For Each strVariantCode In VariantCodes
            ' Copied into a local so the lambda compares against this iteration's value.
            Dim vVariantCode = strVariantCode
            ' Picks the first template row whose ID equals the schedule's row type ID; the
            ' comparison is late-bound on Object values.
            Dim tblTemplateVariant = tblTemplate.Rows.Cast(Of DataRow).Where(Function(r) r("ID") = vVariantCode).Select(Function(r) r).FirstOrDefault

            ' Rows.Add with no values appends a row with default values and returns it for
            ' filling.
            Dim VariantRow As DataRow = tblVariants.Rows.Add
            VariantRow("VariantCode") = tblTemplateVariant("Code").ToString

            VariantRow("JobPeriod") = Catalogue.GetPeriodPreview(CInt(tblTemplateVariant("WorkBegin_Hours")), CInt(tblTemplateVariant("WorkBegin_Minutes")), CInt(tblTemplateVariant("WorkEnd_Hours")), CInt(tblTemplateVariant("WorkEnd_Minutes")))
            ' JobTime shows day and night hours together; JobTime_Night passes zeros for the day
            ' part, so it shows only the night share.
            VariantRow("JobTime") = Catalogue.GetTimePreview(CInt(tblTemplateVariant("JobTime_DayHours")), CInt(tblTemplateVariant("JobTime_DayMinutes")), CInt(tblTemplateVariant("JobTime_NightHours")), CInt(tblTemplateVariant("JobTime_NightMinutes")))
            VariantRow("JobTime_Night") = Catalogue.GetTimePreview(0, 0, CInt(tblTemplateVariant("JobTime_NightHours")), CInt(tblTemplateVariant("JobTime_NightMinutes")))

            ' Break and rest columns are filled only when the template has a break start;
            ' otherwise they stay DBNull and print empty.
            If Not tblTemplateVariant.IsNull("BreakBegin_Hours") Then

                VariantRow("BreakPeriod") = Catalogue.GetPeriodPreview(CInt(tblTemplateVariant("BreakBegin_Hours")), CInt(tblTemplateVariant("BreakBegin_Minutes")), CInt(tblTemplateVariant("BreakEnd_Hours")), CInt(tblTemplateVariant("BreakEnd_Minutes")))
                VariantRow("ExternalBreaks") = Catalogue.GetExternalBreaks(tblTemplate, CInt(tblTemplateVariant("ID")))
                VariantRow("BreakTime") = Catalogue.GetTimePreview(CInt(tblTemplateVariant("BreakTime_Hours")), CInt(tblTemplateVariant("BreakTime_Minutes")), CInt(tblTemplateVariant("RestTime_Hours")), CInt(tblTemplateVariant("RestTime_Minutes")))
                VariantRow("RestTime") = Catalogue.GetTimePreview(0, 0, CInt(tblTemplateVariant("RestTime_Hours")), CInt(tblTemplateVariant("RestTime_Minutes")))
            End If
        Next

        ' Dalinama charakteristikas grupėms  
        Dim VariantCode2 = Ds.Tables("PersonalScheduleRows").Rows.Cast(Of DataRow).
            Where(Function(SRows) Not SRows.IsNull("PersonalTimeCodeID")).
            Select(Function(SRows) CType(SRows("PersonalTimeCodeID"), String)).
            Distinct.ToArray


        ' Each distinct time-code ID used by the schedule adds one more variant row, carrying the
        ' code and its name.
        For Each strVariantCode2 In VariantCode2
            FillVariantRowByPersonalTimeCodeID(tblVariants, CInt(strVariantCode2))
        Next

        ' The empty filter keeps every row; sorting is on the string column, so "10" sorts before
        ' "9".
        Return tblVariants.Select(String.Empty, "VariantCode")

    End Function

    ''' <summary>
    ''' Loads the time-code table once into _dtTimeCodes. If loading fails or the ID is not found,
    ''' no row is added. Only VariantCode and JobPeriod are set, and the name goes into the
    ''' JobPeriod column.
    ''' </summary>
    Private Sub FillVariantRowByPersonalTimeCodeID(tblVariants As DataTable, PersonalTimeCodeID As Integer)
        If _dtTimeCodes Is Nothing Then _dtTimeCodes = GetTimeCodesTable()
        If _dtTimeCodes Is Nothing Then Exit Sub
        Dim timeCodeRows() As DataRow = _dtTimeCodes.Select(String.Format("ID = {0}", PersonalTimeCodeID.ToString))
        If timeCodeRows.Length = 0 Then Exit Sub
        Dim VariantRow As DataRow = tblVariants.Rows.Add
        VariantRow("VariantCode") = timeCodeRows(0)("Code")
        VariantRow("JobPeriod") = timeCodeRows(0)("Name")
    End Sub

    Public Overrides Function GetIconKey(Row As DataRow) As DalriVan.BCIcons
        ' Delegates to the string overload using the row's OType column.
        Return GetIconKey(Row("OType").ToString)
    End Function


    Public Overrides Function GetIconKey(OType As String) As DalriVan.BCIcons
        Dim vBCIcons As DalriVan.BCIcons

        ' Upper-casing both sides makes "schedule" and "SCHEDULE" match; any other type gets the
        ' base icon for an empty type.
        Select Case OType.ToUpper
            Case conScheduleOType.ToUpper
                vBCIcons = New DalriVan.BCIcons
                vBCIcons.EIcon = String.Empty
                vBCIcons.Icon = conScheduleOType
            Case Else
                Return MyBase.GetIconKey(String.Empty)
        End Select

        Return vBCIcons
    End Function

    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        ' Passes the current Fields row to the row overload, so the icon follows this object's own
        ' OType.
        Return GetIconKey(Fields)
    End Function

#Region "Menu"

    Private Sub CreateMenuItems()
        ' The guard creates the items only once, so later GetMenu calls reuse the same WithEvents
        ' instances and their handlers stay attached.
        If mnuToDeskTop IsNot Nothing Then Exit Sub

        mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuNewSchedule = New ToolStripMenuItem("Naujas grafikas")
        mnuDeleteSchedule = New ToolStripMenuItem(My.Resources.con_mnuDelete)

    End Sub

    ''' <summary>
    ''' Inserts items at the top of the supplied collection in order. On a schedule row the order is
    ''' to-desktop, new, separator, delete at positions 0 to 3; on any other node only "new" goes in
    ''' at position 0.
    ''' </summary>
    Public Overrides Function GetMenu(BCTreeViewNode As Object, mnuMain As ToolStripItemCollection) As ToolStripItemCollection

        CreateMenuItems()
        mvarClickedBCNode = CType(BCTreeViewNode, BCViews.BCTreeNode)
        ' Late-bound access to Row on the Object parameter; a node without a row leaves
        ' mvarClickedDataRow Nothing and takes the Else branch.
        mvarClickedDataRow = BCTreeViewNode.Row
        mvarClickedBCNodeParent = mvarClickedBCNode.Parent

        ' Permission is read on every menu opening, so Enabled reflects the current rights.
        mvarSec = BCSecurity.CheckPermission("CPersonalSchedules")

        Dim intMenuIndex As Integer = 0
        If mvarClickedDataRow IsNot Nothing AndAlso mvarClickedDataRow("OType").ToString.ToUpper = conScheduleOType.ToUpper Then


            mnuMain.Insert(intMenuIndex, mnuToDeskTop) : intMenuIndex += 1

            mnuMain.Insert(intMenuIndex, mnuNewSchedule) : intMenuIndex += 1
            mnuNewSchedule.Enabled = mvarSec.InsertPermission

            mnuMain.Insert(intMenuIndex, New ToolStripSeparator) : intMenuIndex += 1
            mnuMain.Insert(intMenuIndex, mnuDeleteSchedule) : intMenuIndex += 1
            mnuDeleteSchedule.Enabled = mvarSec.DeletePermission

        Else
            mnuMain.Insert(intMenuIndex, mnuNewSchedule) : intMenuIndex += 1
            mnuNewSchedule.Enabled = mvarSec.InsertPermission

        End If


        Return mnuMain
    End Function

    Private Sub mnuNewSchedule_Click(sender As Object, e As System.EventArgs) Handles mnuNewSchedule.Click
        ' A fixed eight-character OIDR keeps GetBCObject from returning Nothing when no record
        ' exists. PrepareBCObjectForDesktop then applies its new-schedule defaults when the row
        ' has no ID.
        Dim vBCObject = GetBCObject("O0110100")
        If vBCObject Is Nothing Then Exit Sub

        Dim vfrmPersonalSchedule As frmPersonalSchedule = PrepareBCObjectForDesktop(vBCObject)

        ' The desktop receives the prepared form through the main UI event rather than showing it
        ' here.
        Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = vfrmPersonalSchedule})
    End Sub

    Private Sub mnuToDeskTop_Click(sender As Object, e As System.EventArgs) Handles mnuToDeskTop.Click
        ' Re-reads the object by the OIDR of the row stored by GetMenu before building the form.
        Dim vfrmPersonalSchedule As frmPersonalSchedule = PrepareBCObjectForDesktop(mvarClickedDataRow("OIDR"))
        Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = vfrmPersonalSchedule})
    End Sub

    Private Sub mnuDeleteSchedule_Click(sender As Object, e As System.EventArgs) Handles mnuDeleteSchedule.Click
        ' Deletes the node stored by GetMenu.
        DeleteBCObject(mvarClickedBCNode, True)
    End Sub

#End Region

    Public Overrides Function PrepareBCObjectForDesktop(OIDR As String) As Object
        ' Reads a fresh object by OIDR and hands it to the object overload; a Nothing result
        ' passes through as Nothing.
        Return PrepareBCObjectForDesktop(GetBCObject(OIDR))
    End Function

    ''' <summary>
    ''' Wraps the object in a schedule form. A row with an ID gets a "Darbo grafikas " prefix on its
    ''' preview. A row without one is treated as new: DateD becomes the last date of the current
    ''' month, with a fixed preview and OType set to the schedule type.
    ''' </summary>
    Public Overrides Function PrepareBCObjectForDesktop(BCObjectUIO As BCSystem2007.BCObjectUIO) As Object
        If BCObjectUIO Is Nothing Then Return Nothing

        Dim vfrmPersonalSchedule As New frmPersonalSchedule()
        vfrmPersonalSchedule.BCObjectUIO = BCObjectUIO

        If Not BCObjectUIO.Row.IsNull("ID") Then
            vfrmPersonalSchedule.BCObjectUIO.Preview = "Darbo grafikas " & BCObjectUIO.Preview
        Else
            vfrmPersonalSchedule.BCObjectUIO.Fields("DateD") = Today.ToLastDateOfMounth
            vfrmPersonalSchedule.BCObjectUIO.Preview = "Naujas darbo grafikas"
            vfrmPersonalSchedule.BCObjectUIO.Fields("OType") = ScheduleUIO.conScheduleOType
        End If

        Return vfrmPersonalSchedule
    End Function

    Public Overrides ReadOnly Property PrintableDocumentTags(Optional IsOnlyDescription As Boolean = False) As BCSystem2007.documentTags
        Get
            ' Base tags are fetched only once, with the IsOnlyDescription value of the first call,
            ' and then cached for the instance.
            If _PrintableDocumentTags Is Nothing Then
                _PrintableDocumentTags = MyBase.PrintableDocumentTags(IsOnlyDescription)
            End If

            ' A description-only request returns early once the header group exists; every other
            ' request re-adds the header and table groups, computing data rows when not
            ' description-only.
            If IsOnlyDescription AndAlso _PrintableDocumentTags.ContainsPlainTags("PersonalScheduleCommon") Then
                Return _PrintableDocumentTags
            End If

            AddPlaneTags()
            AddTableTags(IsOnlyDescription)
            Return _PrintableDocumentTags
        End Get
    End Property

    ''' <summary>
    ''' Callers get either a non-empty table or Nothing; both the error case and the empty case show
    ''' a message first.
    ''' </summary>
    Public Shared Function GetScheduleTemplate(WorkRegimeID As Integer) As DataTable

        Dim vBoResult As DalriVan.BOResult = BCSystem2007.BCSystem.MainUI.GetObjectUI("O0110100").Properties("GetUserScheduleTemplate", WorkRegimeID.ToString)
        If vBoResult.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageExclamation(String.Format("Nepavyko gauti grafiko šablono.{0},{1}", vbCrLf, vBoResult.ErrDescription))
            Return Nothing
        End If

        Dim tblTemplate As DataTable = vBoResult.Table
        vBoResult = Nothing

        If tblTemplate.Rows.Count = 0 Then
            BCSystem2007.BCMainUI.MessageExclamation("Grafiko šablonas nesukurtas!")
            Return Nothing
        End If

        Return tblTemplate
    End Function

    Private _PrintableDocumentTags As BCSystem2007.documentTags

    ''' <summary>
    ''' Six header tags: four read DateD with formats "yyyy", a long month-name pattern, "MM" and
    ''' "yyyy.MM.dd", one renders DateD through ConverterScheduleDate, and one prints
    ''' DepartmentName.
    ''' </summary>
    Private Sub AddPlaneTags()

        Dim scheduleTags As New Collection(Of BCSystem2007.documentTag)

        With scheduleTags
            .Add(New BCSystem2007.documentTag With {.Description = "Grafiko metai", .FieldName = "DateD", .Format = "yyyy"})
            .Add(New BCSystem2007.documentTag With {.Description = "Grafiko mėnuo", .FieldName = "DateD", .Format = "MMMMMMMMMMMM"})
            .Add(New BCSystem2007.documentTag With {.Description = "Grafiko mėnuo skaičiais", .FieldName = "DateD", .Format = "MM"})
            .Add(New BCSystem2007.documentTag With {.Description = "Grafiko data", .FieldName = "DateD", .Converter = AddressOf ConverterScheduleDate})
            .Add(New BCSystem2007.documentTag With {.Description = "Grafiko data skaičiais", .FieldName = "DateD", .Format = "yyyy.MM.dd"})
            .Add(New BCSystem2007.documentTag With {.Description = "Padalinys", .FieldName = "DepartmentName"})

        End With
        ' The "PersonalScheduleCommon" key is the one PrintableDocumentTags checks for the
        ' description-only early return; values come from the current Row.
        _PrintableDocumentTags.AddPlainTags(New BCSystem2007.documentPlainTags With {.Key = "PersonalScheduleCommon", .Description = "Darbo grafiko informacija", .plainTags = scheduleTags, .plainTagsRow = Row})


    End Sub


    ''' <summary>
    ''' Time-code table cached for GetTimeCode and FillVariantRowByPersonalTimeCodeID.
    ''' </summary>
    Private _dtTimeCodes As DataTable
    ''' <summary>
    ''' Holiday table cached by year; GetDayColor reads it to mark holidays.
    ''' </summary>
    Private _dtHolidays As DataTable
    ''' <summary>
    ''' Registers the variant table and the schedule grid. In description-only mode the column tags
    ''' are built but the data arrays stay Nothing.
    ''' </summary>
    Private Sub AddTableTags(Optional IsOnlyDescription As Boolean = False)
        ' Variantų lentelė
        Dim VariantList = New Collection(Of BCSystem2007.documentTag)()
        VariantList.Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_PersonalSchedule_Variant_Code, .FieldName = "VariantCode"})
        VariantList.Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_PersonalSchedule_Variant_WorkPeriod, .FieldName = "JobPeriod"})
        VariantList.Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_PersonalSchedule_Variant_Break, .FieldName = "BreakPeriod"})
        VariantList.Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_PersonalSchedule_Variant_BreakAdditional, .FieldName = "ExternalBreaks"})
        VariantList.Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_PersonalSchedule_Variant_WorkHours, .FieldName = "JobTime"})
        VariantList.Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_PersonalSchedule_Variant_WorkHoursAtNight, .FieldName = "JobTime_Night"})
        VariantList.Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_PersonalSchedule_Variant_FreeHours, .FieldName = "BreakTime"})
        VariantList.Add(New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_PersonalSchedule_Variant_FreeHoursAddedToWork, .FieldName = "RestTime"})

        Dim dtVariants As DataRow()

        dtVariants = Nothing
        If IsOnlyDescription = False Then dtVariants = GetVariants()

        ' The variant rows come from GetVariants, which may return Nothing after a failed template
        ' query.
        _PrintableDocumentTags.AddTableTags("{Darbo laiko variantai}", VariantList, dtVariants, Me.Ds)



        Dim colScheduleMembers = New Collection(Of BCSystem2007.documentTag)

        With colScheduleMembers
            .Add(New BCSystem2007.documentTag With {.CellDescription = "Eil. Nr.", .FieldName = "UserNumber"})
            .Add(New BCSystem2007.documentTag With {.CellDescription = "Darbuotojo vardas ir pavardė", .FieldName = "UserFullName"})
            .Add(New BCSystem2007.documentTag With {.CellDescription = "Pareigos", .FieldName = "JobTitle"})

            If IsOnlyDescription = False Then
                ' Holidays for the schedule's year must be loaded before the loop below, because
                ' GetDayColor is evaluated for each day column as its tag is created.
                GetHolidaysTable(CDate(Row("DateD")).Year)
            End If
            ' Always 31 day columns; for days past the month's end GetDayColor returns the default
            ' color.
            For intDay = 1 To 31
                .Add(New BCSystem2007.documentTag With {.CellDescription = intDay.ToString,
                                                        .FieldName = "D" & intDay.ToString, .BackgroundColor = GetDayColor(intDay)})


            Next
            .Add(New BCSystem2007.documentTag With {.CellDescription = "Darbo val.", .FieldName = "UserJobTime"})
        End With

        Dim dtScheduleMembers As DataRow()

        dtScheduleMembers = Nothing
        ' Rows come from GetSchedules; Nothing when the schedule has no members.
        If IsOnlyDescription = False Then dtScheduleMembers = GetSchedules()

        _PrintableDocumentTags.AddTableTags("{Darbo grafikas}", colScheduleMembers, dtScheduleMembers, Me.Ds)

    End Sub

    Private Function GetDayColor(Day As Integer) As Color
        ' Exit Function here returns the default Color when there is no data or no schedule date.
        If Ds Is Nothing OrElse
                Row Is Nothing OrElse
                Row.IsNull("DateD") Then Exit Function

        Dim dtCurrent As Date = Row("DateD")


        Try
            ' An impossible date, such as day 30 in February, throws here and is swallowed by the
            ' Catch, leaving the default color.
            Dim dtDate As New Date(dtCurrent.Year, dtCurrent.Month, Day)
            ' A holiday returns LightPink before the weekend check, so a holiday on a weekend is
            ' pink, not yellow. The date literal uses the current culture's short date format.
            If _dtHolidays IsNot Nothing AndAlso
                _dtHolidays.Select(String.Format("HolidayIndication = 1 AND DateD = '{0}'", dtDate.ToShortDateString)).Length > 0 Then
                ' Kai yra statyta šventė
                Return Color.LightPink
            End If

            ' DayOfWeek numbers Sunday as 0 and Saturday as 6.
            Select Case CInt(dtDate.DayOfWeek)
                Case 6, 0 ' šeštadienis arba sekmadienis
                    Return Color.Yellow
            End Select
        Catch ex As Exception
            ' Klaida gali būti kai parenkamas 31 diena vasario mėnesiui ir ja negražinama reikšmė
            ' Kai klaida todėl nieko nedaroma ir grąžinamas default spalva
        End Try

    End Function

    Public Function GetSchedules() As DataRow()
        ' Loads or reuses the time-code table so GetTimeCode can resolve codes in the loop below.
        _dtTimeCodes = GetTimeCodesTable()

        Dim tblResult As New DataTable
        With tblResult.Columns
            .Add("UserNumber", GetType(String))
            .Add("UserFullName", GetType(String))
            .Add("JobTitle", GetType(String))
            For intDay = 1 To 31
                .Add("D" & intDay.ToString, GetType(String))
            Next
            .Add("UserJobTime", GetType(String))
            .Add("JobTimeByPeriod", GetType(String))
            .Add("JobTimeNorm", GetType(String))
            .Add("Difference", GetType(String))
            .Add("DifferenceInMinutes", Type.GetType("System.Int32"))
            .Add("PersonalScheduleMemberGUID", Type.GetType("System.Guid"))
            .Add("UserID", Type.GetType("System.Int32"))
            .Add("TitleID", Type.GetType("System.Int32"))
            .Add("PersonalWorkRegimeID", Type.GetType("System.Int32"))
            .Add("PersonalContractID", Type.GetType("System.Int32"))
            .Add("DateFrom", GetType(DateTime))
            .Add("DateTo", GetType(DateTime))

        End With


        ' Gaunamas bendras suskaičiavimas audito tikslais
        Dim tblTotalAccounting As DataTable = GetTotalAccounting()

        ' Gaunamas suformuotas grafikas

        Dim tblScheduleMember As DataTable = Ds.Tables("PersonalScheduleMembers")

        ' No members means no grid; AddTableTags then receives Nothing.
        If tblScheduleMember.Rows.Count = 0 Then Return Nothing

        Dim tblScheduleRows As DataTable = Ds.Tables("PersonalScheduleRows")
        ' Sorting by full name before Distinct keeps first-seen order, so employee numbering
        ' follows alphabetical order of names.
        Dim UserIDs = tblScheduleMember.Rows.Cast(Of DataRow).OrderBy(Function(r) r("UserFullName")).Select(Function(r) CInt(r("UserID"))).Distinct.ToArray


        Dim intDepartmentUserCount As Integer = 0
        For Each UserID In UserIDs
            Dim vUserID = UserID
            ' All member rows of one user; a user with several member rows (different GUIDs)
            ' produces several grid rows.
            Dim SCheduleMemberRows As DataRow() = tblScheduleMember.Rows.Cast(Of DataRow).OrderBy(Function(r) r("UserID")).Where(Function(r) r("UserID") = vUserID).Select(Function(r) r).ToArray

            intDepartmentUserCount += 1

            ' Pagrindinės grafiko informacijos užpildymas
            Dim dtrCurrent As DataRow = tblResult.Rows.Add
            ' Sequential 1, 2, 3 per distinct user, not per grid row.
            dtrCurrent("UserNumber") = intDepartmentUserCount.ToString
            dtrCurrent("UserFullName") = SCheduleMemberRows(0)("UserFullName").ToString


            ' Period totals are written only into the user's first grid row.
            FillTotalAccountingData(dtrCurrent, tblTotalAccounting, UserID)

            For Each ScheduleMemberRow As DataRow In SCheduleMemberRows

                ' The first member row fills the numbered row; each later one with a different
                ' GUID gets a new row without number or name.
                If ScheduleMemberRow("GUID") <> SCheduleMemberRows(0)("GUID") Then
                    dtrCurrent = tblResult.Rows.Add
                End If


                dtrCurrent("JobTitle") = ScheduleMemberRow("TitleName").ToString


                ' Suskaičiuojamas bendras darbo dienų laikas
                Dim JobTimeInMinutes = (From Srow As DataRow In tblScheduleRows.Rows
                                        Where Srow("PersonalScheduleMemberGUID").ToString = ScheduleMemberRow("GUID").ToString
                                        Select CDec(Srow("JobTimeInMinutes"))).Sum

                ' Sums JobTimeInMinutes of this member's schedule rows, e.g. 480 + 480 + 240 =
                ' 1200 minutes, then formats it; no rows gives 0.
                dtrCurrent("UserJobTime") = Catalogue.ConvertMinutesToTimePreview(CInt(JobTimeInMinutes), True)
                dtrCurrent("PersonalScheduleMemberGUID") = ScheduleMemberRow("GUID")

                dtrCurrent("PersonalScheduleMemberGUID") = ScheduleMemberRow("GUID")
                dtrCurrent("UserID") = ScheduleMemberRow("UserID")
                dtrCurrent("TitleID") = ScheduleMemberRow("TitleID")
                dtrCurrent("PersonalWorkRegimeID") = ScheduleMemberRow("PersonalWorkRegimeID")
                dtrCurrent("PersonalContractID") = ScheduleMemberRow("PersonalContractID")
                dtrCurrent("DateFrom") = ScheduleMemberRow("DateFrom")
                dtrCurrent("DateTo") = ScheduleMemberRow("DateTo")


                ' Nauri grafiko elementai pagal paskutinę grafiko versiją
                Dim drScheduleRows = (From Srow As DataRow In tblScheduleRows.Rows Where Srow("PersonalScheduleMemberGUID").ToString = ScheduleMemberRow("GUID").ToString Select Srow).ToArray

                For Each drSchedule As DataRow In drScheduleRows


                    If drSchedule.IsNull("PersonalTimeCodeID") Then
                        ' The day column comes from the row's date, e.g. the 7th fills "D7".
                        ' Without a time code the row type code is shown, otherwise the code
                        ' looked up from the time-code table. A later row on the same day
                        ' overwrites an earlier one.
                        dtrCurrent("D" & CDate(drSchedule("DateD")).Day.ToString) = drSchedule("RowTypeCode").ToString
                    Else
                        dtrCurrent("D" & CDate(drSchedule("DateD")).Day.ToString) = GetTimeCode(CInt(drSchedule("PersonalTimeCodeID")))
                    End If

                Next

                If Me.IsExtendedView Then

                    ' The extended row copies the member keys but leaves number, name and title
                    ' empty, so it reads as a sub-row of the line above.
                    dtrCurrent = tblResult.Rows.Add
                    dtrCurrent("PersonalScheduleMemberGUID") = ScheduleMemberRow("GUID")
                    dtrCurrent("UserID") = ScheduleMemberRow("UserID")
                    dtrCurrent("TitleID") = ScheduleMemberRow("TitleID")
                    dtrCurrent("PersonalWorkRegimeID") = ScheduleMemberRow("PersonalWorkRegimeID")
                    dtrCurrent("PersonalContractID") = ScheduleMemberRow("PersonalContractID")
                    dtrCurrent("DateFrom") = ScheduleMemberRow("DateFrom")
                    dtrCurrent("DateTo") = ScheduleMemberRow("DateTo")

                    For Each drSchedule As DataRow In drScheduleRows

                        dtrCurrent("D" & CDate(drSchedule("DateD")).Day.ToString) = Catalogue.ConvertMinutesToTimePreview(CInt(drSchedule("JobTimeInMinutes")), True)

                    Next

                End If

            Next

        Next

        ' Select with no arguments returns all rows in insertion order.
        Return tblResult.Select


    End Function

    Private Function GetTotalAccounting() As DataTable

        ' Reads the month-count setting with default "0"; 0 or an unparsable value turns totals
        ' off and returns Nothing, which leaves the total columns blank.
        Dim strTImeCheckAccountingMonthCount As String = BCSystem2007.BCSystem.BCSettings.GetBCSettings("O0100100", "WorkTimeCheck_MonthCount", "0", DalriVan.IBCSettings.conSaveSettings.Save)

        Dim intCheckMonthCount As Integer = 0
        Integer.TryParse(strTImeCheckAccountingMonthCount, intCheckMonthCount)

        If intCheckMonthCount = 0 Then Return Nothing
        ' Jei neskirta laiko skaičiuoti bendrą apskaitą

        Dim intAccountingDepartmentID As Integer = 0

        If Not Fields.IsNull("DepartmentID") Then

            ' Without a department, 0 is sent as the department parameter.
            intAccountingDepartmentID = CInt(Fields("DepartmentID"))
        End If

        Dim dateBeginTotalAccounting As Date
        Dim dateEndTotalAccounting As Date


        ' Skaičiuojama pradžios data pradedant nuo metų pradžios ir pereinant į kitus metus
        Dim intAccountingBeginingMonth As Integer = GetTotalAccountingBeginningMonth(intCheckMonthCount)

        ' With a count of 3 and a schedule in May, the beginning month is 4, so this is the last
        ' date of April; it is passed before the schedule's own DateD.
        dateEndTotalAccounting = (New Date(CDate(Fields("DateD")).Year, intAccountingBeginingMonth, 1)).ToLastDateOfMounth

        dateBeginTotalAccounting = Fields("DateD")

        ' Parameters are department, that month-end date and the schedule date, each date in the
        ' current culture's short format.
        Dim vBoResult = Properties("GetTotalAccountingData", String.Format("{0},'{1}','{2}'", intAccountingDepartmentID.ToString, dateEndTotalAccounting.ToShortDateString, dateBeginTotalAccounting.ToShortDateString))
        If vBoResult.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(vBoResult.ErrDescription)
            Return Nothing
        End If

        ' An empty result is returned as Nothing, the same as an error, so callers check only for
        ' Nothing.
        If vBoResult.Table.Rows.Count = 0 Then Return Nothing
        Return vBoResult.Table


    End Function

    Private Sub FillTotalAccountingData(ScheduleRow As DataRow, dtTotalAccounting As DataTable, UserID As Integer)
        ' Columns are reset first, so a user without totals still gets blanks and a 0 difference.
        ScheduleRow("JobTimeByPeriod") = String.Empty
        ScheduleRow("JobTimeNorm") = String.Empty
        ScheduleRow("Difference") = String.Empty
        ScheduleRow("DifferenceInMinutes") = 0

        If dtTotalAccounting Is Nothing Then Exit Sub

        Dim drResult() As DataRow = dtTotalAccounting.Select("UserID = " & UserID.ToString)

        If drResult.Length = 0 Then Exit Sub

        ScheduleRow("JobTimeByPeriod") = Catalogue.ConvertMinutesToTimePreview(CInt(drResult(0)("UserJobTimeByPeriodInMinutes")), True)
        ScheduleRow("JobTimeNorm") = drResult(0)("NormHoursByPeriod").ToString
        ' Difference is worked minutes minus norm hours times 60; e.g. 10000 minutes against a
        ' 160-hour norm gives 10000 - 9600 = 400 minutes.
        ScheduleRow("DifferenceInMinutes") = drResult(0)("UserJobTimeByPeriodInMinutes") - (drResult(0)("NormHoursByPeriod") * 60)
        ScheduleRow("Difference") = Catalogue.ConvertMinutesToTimePreview(CInt(ScheduleRow("DifferenceInMinutes")), True)
    End Sub

    ''' <summary>
    ''' Steps from month 1 in blocks of the count until passing DateD's month, then steps back one
    ''' block. Count 3 in May gives 1, 4, 7, so 4 is returned; count 12 gives 1. A positive count is
    ''' required, and GetTotalAccounting returns before calling with 0.
    ''' </summary>
    Public Function GetTotalAccountingBeginningMonth(intMonthCount As Integer) As Integer
        Dim intMonth As Integer = 1

        Do
            intMonth += intMonthCount
            If intMonth > Fields("DateD").Month Then Exit Do
        Loop

        Return intMonth - intMonthCount
    End Function

    Public Function GetTimeCodesTable() As DataTable
        ' Returns the cached table when present; a fresh result is not stored here but by the
        ' callers.
        If _dtTimeCodes IsNot Nothing Then Return _dtTimeCodes

        Dim vBOResult As DalriVan.BOResult = BCSystem2007.BCSystem.MainUI.Properties("DO0100800_GetCodes", "None")
        If vBOResult.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(vBOResult.ErrDescription)
            Return Nothing
        End If

        Return vBOResult.Table

    End Function

    Public Function GetHolidaysTable(YearPreview As Integer) As DataTable
        ' The cache is reused only when the year of its first holiday row matches. Only tables
        ' with at least one holiday row are ever cached, so this index always finds a row.
        If _dtHolidays IsNot Nothing Then
            Dim dateholiday As Date = _dtHolidays.Select("HolidayIndication = 1")(0)("DateD")
            If dateholiday.Year = YearPreview Then Return _dtHolidays
        End If

        Dim vBOResult As DalriVan.BOResult = BCSystem2007.BCSystem.MainUI.Properties("DO0100300_GetYearHolidaysList", YearPreview.ToString)
        If vBOResult.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(vBOResult.ErrDescription)
            Return Nothing
        End If

        ' A year with no holiday rows is reported and not cached, so GetDayColor then has no
        ' holiday data for it.
        If vBOResult.Table.Select("HolidayIndication = 1").Length = 0 Then
            BCSystem2007.BCMainUI.MessageError(String.Format("Neužpildytas {0} m. švenčių dienų žiniaraštis.", YearPreview.ToString))
            Return Nothing
        End If

        _dtHolidays = vBOResult.Table
        Return vBOResult.Table
    End Function

    Private Function GetTimeCode(PersonalTimeCodeID As Integer) As String
        ' Expects _dtTimeCodes to be loaded, as GetSchedules does first, and the ID to be present
        ' in it.
        Return _dtTimeCodes.Select(String.Format("ID = {0}", PersonalTimeCodeID.ToString))(0)("Code")

    End Function
    ''' <summary>
    ''' Matches the converter signature the header date tag expects and prints the year, then " m.
    ''' ", then the month name of DateD.
    ''' </summary>
    Private Function ConverterScheduleDate(FOID As String, Params As String, Row As DataRow, ds As DataSet) As String

        Return String.Format("{0:yyyy} m. {1:MMMMMMMMMM}", Row("DateD"), Row("DateD"))
    End Function

End Class
