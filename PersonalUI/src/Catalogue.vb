' Shared constants and helper functions for the personnel UI: object IDs, security IDs, icon keys,
' setting keys and display texts used across the module, plus formatting of hours and minutes,
' code normalization, month-level holiday lists and data lookups through BCMainUI.Properties. The
' holiday helpers build comma-wrapped day lists such as ",1,16,", which GetHolidaysInPeriod
' searches day by day; CalculateDateTo builds on that count to stretch a period past holidays.
' CheckFixDates and GetLockingDate read the same DO0100100_GetFixDates result and treat the later
' of DateMain and DatePrimary as the lock date. When a BOResult carries an error code, these
' helpers show a message box and return False, Nothing, zero or a default value.
Imports BCSystem2007
Imports System.Windows.Forms
Imports System.Drawing
Imports BCWPFControls
Imports DalriVan

Module Catalogue
    ''' <summary>
    ''' Name of this library, kept as a constant so other code can refer to it without a literal.
    ''' </summary>
    Public Const conMyDllName As String = "PersonalUI"
    'Security
    Public Const conSec_ID_PersonalLayout As String = "CPersonalLayout"

    'Object ID
    Public Const conObj_Personal As String = "O0100100"
    Public Const conObj_PersonalTimeTables As String = "O0100200"
    Public Const conObj_Schedules As String = "O0110100"
    Public Const conObj_ScheduleRowTypes As String = "O0110200"
    Public Const conObj_PersonalHolidays As String = "O0100300"
    Public Const conObj_ScheduleTemplates As String = "O0100400"
    Public Const conObj_PersonalTimeCodes As String = "O0100800"
    Public Const conObj_PersonalFamily As String = "O0101000"
    Public Const conObj_PersonalEducation As String = "O0101100"
    Public Const conObj_PersonalContracts As String = "O0101200"
    Public Const conObj_PersonalMilitaryDuty As String = "O0101300"
    Public Const conObj_PersonalInvalidity As String = "O0101400"
    Public Const conObj_PersonalOrderTypes As String = "O0100600"
    Public Const conObj_PersonalOrders As String = "O0100700"
    Public Const conObj_PersonalIllness As String = "O0101500"
    Public Const conObj_PersonalInsurance As String = "O0101600"
    Public Const conObj_PersonalNotMainWorkPlace As String = "O0101700"
    Public Const conObj_SocialFundUsers As String = "O0101800"

    'AI objektai
    Public Const conObj_Firms As String = "O0000100"
    Public Const conObj_Goods As String = "O0000200"
    Public Const conObj_Banks As String = "O0000300"
    Public Const conObj_Accounts As String = "O0000500"
    Public Const conObj_GoodMeasures As String = "O0000400"
    Public Const conObj_GoodPrices As String = "O0000600"
    Public Const conObj_GoodMinAmount As String = "O0000700"
    Public Const conObj_GoodBRTemplates As String = "O0000800"
    Public Const conObj_Components As String = "O0000900"
    Public Const conObj_FirmParameters As String = "O0002300"
    Public Const conObj_FirmAdresses As String = "O0002000"
    Public Const conObj_FirmContacts As String = "O0002100"
    Public Const conObj_FirmServers As String = "O0002400"
    Public Const conObj_Currency As String = "O0002200"
    Public Const conObj_FirmActivities As String = "O0002500"
    Public Const conObj_Users As String = "O0001401"
    Public Const conObj_SecUsers As String = "O0001500"
    Public Const conObj_Person As String = "O0001402"
    Public Const conObj_PersonalCertificate As String = "O0601000"
    Public Const conObj_Reference As String = "O0001600"
    Public Const conObj_BRDestinations As String = "O0001601"
    Public Const conObj_DocumentTypes As String = "O0001602"
    Public Const conObj_Departments As String = "O0001604"
    Public Const conObj_Locations As String = "O0001605"
    Public Const conObj_Measures As String = "O0001606"
    Public Const conObj_DocumentAddresseeTypes As String = "O0001607"
    Public Const conObj_DiscountTypes As String = "O0001610"
    Public Const conObj_DocumentBRTemplateTypes As String = "O0001612"
    Public Const conObj_GoodBRTemplateTypes As String = "O0001613"
    Public Const conObj_ParameterTypes As String = "O0001614"
    Public Const conObj_BRDestinations2 As String = "O0001615"
    Public Const conObj_Municipalities As String = "O0001617"
    Public Const conObj_Countries As String = "O0001618"
    Public Const conObj_Regions As String = "O0001619"
    Public Const conObj_PersonalTitles As String = "O0001623"
    Public Const conObj_Nationality As String = "O0001624"
    Public Const conObj_InvalidityTypes As String = "O0001625"
    Public Const conObj_IllnessTypes As String = "O0001626"
    Public Const conObj_Educations As String = "O0001627"
    Public Const conObj_VatTariffs As String = "O0001629"
    Public Const conObj_FamilyStatus As String = "O0001634"
    Public Const conObj_PersonalContractTypes As String = "O0001635"
    Public Const conObj_PersonalContractWorkTime As String = "O0001636"

    Public Const conSEC_ID_BCReportlLock As String = "CBCReportLock"
    Public Const conObj_CRMProjects As String = "O3000204"
    Public Const conObj_TextDocument As String = "O0005000"
    Public Const conObj_UserAddresses As String = "O0002600"
    Public Const conObj_SalaryCodes As String = "O0400400"

    'Security
    Public Const conSEC_ID_Personal As String = "CPersonal"
    Public Const conSEC_ID_PersonalRights As String = "CPersonalRights"
    Public Const conSEC_ID_PersonalWorkRegimes As String = "CPersonalWorkRegimes"
    Public Const conSEC_ID_PersonalSchedules As String = "CPersonalSchedules"
    Public Const conSEC_ID_CPersonalSettings As String = "CPersonalSettings"
    Public Const conSEC_ID_PersonalDepartments As String = "CPersonalDepartments"
    Public Const conSEC_ID_CPersonalSF As String = "CPersonalSocialFunds"
    Public Const conSEC_ID_CPersonalSFSettings As String = "CPersonalSocialFundSettings"
    Public Const conSEC_ID_PersonalOrderTypes As String = "CPersonalOrderTypes"
    Public Const conSEC_ID_PersonalTimeTableCodes As String = "CPersonalTimeTableCodes"
    Public Const conSEC_ID_PersonalTimeNorms As String = "CPersonalWorkTimeNorms"
    Public Const conSEC_ID_PersonalHolidays As String = "CPersonalHolidays"
    Public Const conSEC_ID_PersonalOrders As String = "CPersonalOrders"
    Public Const conSec_ID_FixDateMain As String = "CFixDateMain"
    Public Const conSec_ID_FixDatePrimary As String = "CFixDatePrimary"
    Public Const conSEC_ID_PersonalTimeTables As String = "CPersonalTimeTables"
    Public Const conSEC_ID_PersonalWorkTime As String = "CPersonalWorkTime"

    'Icos
    Public Const conIco_Schedule As String = "Schedule"
    Public Const conIco_ScheduleTemplates As String = "ScheduleTemplates"
    Public Const conSEC_ID_PersonalScheduleTemplates As String = "CPersonalScheduleTemplates"
    Public Const conIco_ScheduleRowType As String = "ScheduleRowType"
    Public Const conIco_PersonalTimeCodes As String = "PersonalTimeCodes"
    Public Const conIco_PersonalWorkTimeNorms As String = "PersonalWorkTimeNorms"
    Public Const conIco_PersonalTimeTable As String = "PersonalTimeTable"
    Public Const conIco_Time As String = "Time"

    '->PERSONAL STAFF
    Public Const conObj_PersonalStaff As String = "O0101900"
    Public Const conObj_PersonalStaffUsers As String = "O0102000"
    Public Const conObj_PersonalStaffPretenders As String = "O0102100"
    Public Const conSEC_ID_PersonalStaff As String = "CPersonalStaff"

    'PersonalStaffSection
    Public Const conSection_PersonalStaff As String = "PersonalStaff"
    Public Const conSectionKey_PersonalStaffDatePreview As String = "PersonalStaffDatePreview"

    'Icos
    Public Const conIco_PersonalStaff As String = "PersonalStaff"
    Public Const conIco_Department As String = "Department"
    Public Const conIco_StaffTitleBoss As String = "StaffTitleBoss"
    Public Const conIco_StaffTitle As String = "StaffTitle"
    Public Const conIco_StaffTitleUser As String = "StaffTitleUser"
    Public Const conIco_StaffTitleBossUser As String = "StaffTitleBossUser"
    Public Const conIco_Pretender As String = "Pretender"
    Public Const conIco_Document As String = "Document"

    'OType
    Public Const conOType_Group As String = "Group"
    Public Const conOType_Department As String = "Department"
    Public Const conOType_PersonalOrder As String = "Order"
    Public Const conOType_OrderType As String = "OrderType"
    Public Const conOType_Date As String = "Date"

    Public Const conOType_TitleBoss As String = "TitleBoss"
    Public Const conOType_Title As String = "Title"
    Public Const conOType_Document As String = "Document"
    Public Const conOType_TitleUser As String = "TitleUser"
    Public Const conOType_TitleBossUser As String = "TitleBossUser"

    Public Const conIco_PersonalUser As String = "PersonalUser"
    Public Const conIco_PersonalUserDeleted As String = "PersonalUserDeleted"
    Public Const conIco_UserGreen As String = "UserGreen"
    Public Const conIco_SalaryCodes As String = "SalaryCodes"
    Public Const conIco_PersonalOrder As String = "PersonalOrder"
    Public Const conIco_PersonalOrderType As String = "PersonalOrderType"
    Public Const conIco_PersonalHolidays As String = "PersonalHolidays"

    'OType
    Public Const conOType_Year As String = "Year"
    Public Const conOType_TimeTable As String = "TimeTable"

    '-Messages
    Public Const conMsg_DeleteQuestion As String = "Ar tikrai norite panaikinti?"
    Public Const conMsg_NotSavedObjectClosing As String = "Uždaryti be išsaugojimo?"
    Public Const conMsg_OK As String = "Padaryta!"

    'ClickResults
    Public Const conClick_OK As Integer = 1

    '---Texts
    Public Const conZero As String = "0"
    Public Const conPoint As String = "."
    Public Const conComma As String = ","
    Public Const conStar As String = "*"
    Public Const conSharp As String = "#"

    Public Const conTrue As String = "Taip"
    Public Const conFalse As String = "Ne"

    Public Const conSemiColon As String = ";"
    Public Const conSpace As String = " "

    'Data Constants
    Public Const conDefaultDateFrom As String = "1900.01.01"
    ''' <summary>
    ''' Open-ended upper bound; CreateUserConnectionToStaff passes it as the date argument of its
    ''' staff-link query.
    ''' </summary>
    Public Const conDefaultDateTo As String = "2999.12.31"

    'Normalized Code
    Public Const conNormalizedCode_CharCount As Integer = 5

    'Settings
    Public Const SettingKey_IsStaffUsed As String = "IsStaffUsed"
    Public Const SettingKey_IsSchedulesUsed As String = "IsSchedulesUsed"

    Public Const SettingKey_WorkTimeBy14Days As String = "WorkTimeBy14Days"
    Public Const SettingKey_WorkTimeCheck_MonthCount As String = "WorkTimeCheck_MonthCount"
    Public Const SettingKey_AutoOrderEmploy As String = "AutoOrderEmploy"
    Public Const SettingKey_PersonalCardTemplate As String = "PersonalCardTemplate"
    Public Const SettingKey_PersonalScheduleTemplate As String = "PersonalScheduleTemplate"
    Public Const SettingKey_PersonalTimeTableTemplate As String = "PersonalTimeTableTemplate"
    Public Const SettingKey_PersonalContractTemplate As String = "PersonalContractTemplate"
    Public Const SettingKey_ViewMode As String = "ViewSetup"
    Public Const SettingKey_DismissedDateTo As String = "DismissedDateTo"
    Public Const SettingKey_DismissedDateFrom As String = "DismissedDateFrom"
    Public Const SettingKey_TimeTableFilling As String = "TimeTableFilling"

    'Code by Definition
    Public Const conFD_Indication As String = "FD"
    Public Const conA_Indication As String = "A"
    Public Const conPV_Indication As String = "PV"
    Public Const conTA_Indication As String = "TA"

    'Catalogue Type
    Public Const conCatType_OTHERS As String = "OTHERS"
    Public Const conCatType_WORK_CONTRACT As String = "WORK_CONTRACT"
    Public Const conCatType_EMPLOY As String = "EMPLOY"
    Public Const conCatType_STIMULATION As String = "STIMULATION"
    Public Const conCatType_PENALTY As String = "PENALTY"
    Public Const conCatType_DISMISS As String = "DISMISS"
    Public Const conCatType_HOLIDAY_YEARLY As String = "HOLIDAY_YEARLY"
    Public Const conCatType_HOLIDAY_CHILDREN_CARE As String = "HOLIDAY_CHILDREN_CARE"
    Public Const conCatType_HOLIDAY_FATHERHOOD As String = "HOLIDAY_FATHERHOOD"
    Public Const conCatType_HOLIDAY_FATHERHOOD_RECALL As String = "HOLIDAY_FATHERHOOD_RECALL"
    Public Const conCatType_HOLIDAY_CHILDREN_CARE_RECALL As String = "HOLIDAY_CHILDREN_CARE_RECALL"
    Public Const conCatType_HOLIDAY_RECALL As String = "HOLIDAY_RECALL"
    Public Const conCatType_HOLIDAY_ADDITIONAL As String = "HOLIDAY_ADDITIONAL"
    Public Const conCatType_BUSINESS_TRIP As String = "BUSINESS_TRIP"

    'Sections
    Public Const conPersonalOrder_Section As String = "PersonalOrderSettings"
    Public Const conPersonalOrder_SettingKey_OrderPreview As String = "OrderPreview"

    ''' <summary>
    ''' The section name reuses the same string as conObj_PersonalTimeTables.
    ''' </summary>
    Public Const conPersonalTimeTable_Section As String = "O0100200"
    Public Const conPersonalTimeTable_SettingKey_PrintingSignatures As String = "TimeTablePrintParameters"

    Public Const conIllnessDocType_Primary As String = "Pirminis"
    Public Const conIllnessDocType_Secondary As String = "Tęsinys"

    ''' <summary>
    ''' Salary type numbers; the explicit values matter if they are stored or compared as integers.
    ''' </summary>
    Public Enum enumSalaryTypes
        conMonthlySalary = 0
        conHourlyRate = 1
        conSalaryOnDevelopment = 2
        conSalaryByMMA = 3
    End Enum

    'RegSF
    Public Const conRegSF_Section As String = "SocialFundSettings"
    Public Const conRegSF_Account As String = "SF_Account"
    Public Const conRegSF_AdditionToSalary As String = "SF_AdditionToSalary"
    Public Const conRegSF_DeductionFromSalary As String = "SF_DeductionFromSalary"
    Public Const conRegSF_MonthsToStart As String = "SF_MonthsToStart"
    Public Const conRegSF_MonthsToSuspend As String = "SF_MonthsToSuspend"

    'Salary Codes
    Public Const conSalaryCodes_SalaryMode As String = "0"
    Public Const conSalaryCodes_TaxMode As String = "1"
    Public Const conSalaryCodes_PaymentMode As String = "2"

    'CheckedTree
    Public Const conImageKey_WarningItem As String = "WarningItem"
    Public Const conImageKey_CheckedItem As String = "CheckedItem"
    Public Const conImageKey_BlankDocument As String = "BlankDocument"
    Public Const conImageKey_CheckedDocument As String = "CheckedDocument"
    Public Const conImageKey_DeletedDocument As String = "DeletedDocument"

    '---PlainTags
    Public Const conPlainTags_PersonalOrders_Common As String = "PersonalOrdersCommon"
    Public Const conPlainTags_PersonalOrders_User1 As String = "PersonalOrdersUser1"
    Public Const conPlainTags_PersonalCard_Common As String = "PersonalCardCommon"
    Public Const conPlainTags_PersonalContract_Common As String = "PersonalContractCommon"
    Public Const conPlainTags_Schedule_Common As String = "PersonalScheduleCommon"
    Public Const conPlainTags_PersonalTimeTable_Common As String = "PersonalTimeTableCommon"

    ''' <summary>
    ''' The four texts returned by GetRelationshipName for modes 0 to 3 in this order.
    ''' </summary>
    Public Const conFamily_Son As String = "Sūnus"
    Public Const conFamily_Daughter As String = "Duktė"
    Public Const conFamily_Husband As String = "Vyras"
    Public Const conFamily_Wife As String = "Žmona"

#Region "OrderInterface"
    ''' <summary>
    ''' Unlike the constants above, these are public module fields, so any code can reassign them at
    ''' run time.
    ''' </summary>
    Public conOrderInterfaceType_EMPLOY As String = "EMPLOY"
    Public conOrderInterfaceType_CHILDREN_CARE_RECALL As String = "CHILDREN_CARE_RECALL"
    Public conOrderInterfaceType_WORK_CONTRACT As String = "WORK_CONTRACT"
    Public conOrderInterfaceType_WORK_CONTRACT_WITH_STAFF As String = "WORK_CONTRACT_WITH_STAFF"
    Public conOrderInterfaceType_DISMISS As String = "DISMISS"
    Public conOrderInterfaceType_HOLIDAY_YEARLY As String = "HOLIDAY_YEARLY"
    Public conOrderInterfaceType_HOLIDAY_RECALL As String = "HOLIDAY_RECALL"
    Public conOrderInterfaceType_PeriodExtended As String = "PeriodExtended"
    Public conOrderInterfaceType_Period As String = "Period"
    Public conOrderInterfaceType_PENALTY As String = "PENALTY"
    Public conOrderInterfaceType_NoData As String = "NoData"
    Public conOrderInterfaceType_BUSINESS_TRIP As String = "BUSINESS_TRIP"
#End Region

    ''' <summary>
    ''' Also a mutable public field rather than a constant.
    ''' </summary>
    Public conPreviewByGroups As String = "1"

    ''' <summary>
    ''' Returns the period length as h:mm: 8:30 to 17:15 is 525 minutes, shown as "8:45". It does
    ''' not wrap past midnight, so an end before the begin gives a negative hour count. An end of
    ''' 0:00 is read as 24:00, so 23:00 to 0:00 shows "1:00".
    ''' </summary>
    Public Function GetPeriodTime(ByVal PeriodBeginHour As Integer, ByVal PeriodBeginMinutes As Integer, ByVal PeriodEndHour As Integer, ByVal PeriodEndMinutes As Integer) As String
        Dim Hours, Minutes As Integer
        If PeriodEndHour = 0 AndAlso PeriodEndMinutes = 0 Then PeriodEndHour = 24        'pabaigos laikas 0:00 laikomas 24 valandos
        Minutes = PeriodEndHour * 60 + PeriodEndMinutes - (PeriodBeginHour * 60 + PeriodBeginMinutes)
        Hours = Int(Minutes \ 60)
        Minutes = Minutes - Hours * 60
        Return String.Format("{0}:{1:00}", Hours, Minutes)
    End Function

    ''' <summary>
    ''' Pads only the minutes, so 8, 5, 17, 0 gives "8:05 - 17:00"; hours are printed as given and
    ''' no range check is made.
    ''' </summary>
    Public Function GetPeriodPreview(ByVal PeriodBeginHour As Integer, ByVal PeriodBeginMinutes As Integer, ByVal PeriodEndHour As Integer, ByVal PeriodEndMinutes As Integer) As String
        Return String.Format("{0}:{1:00} - {2}:{3:00}", PeriodBeginHour, PeriodBeginMinutes, PeriodEndHour, PeriodEndMinutes)
    End Function

    '---GetTimePreview
    '---Purpose: calculate time
    Public Function GetTimePreview(ByVal iDHours As Integer, ByVal iDMinutes As Integer, ByVal iNHours As Integer, ByVal iNMinutes As Integer) As String
        Dim Hours, Minutes As Integer

        Hours = iDHours + iNHours
        Minutes = iDMinutes + iNMinutes
        ' Integer division moves every full 60 minutes into the hours before the remainder is kept
        ' on the next line.
        Hours = Int(Hours + Minutes \ 60)
        Minutes = Minutes Mod 60

        If Hours = 0 And Minutes = 0 Then
            Return String.Empty
        Else
            Return String.Format("{0}:{1:00}", Hours, Minutes)
        End If

    End Function

    ''' <summary>
    ''' Drops the minutes part when it is zero: 8, 0 gives "8", and 8, 5 gives "8:05".
    ''' </summary>
    Public Function GetShortTimePreview(ByVal DHours As Integer, ByVal DMinutes As Integer) As String
        If DMinutes = 0 Then
            Return DHours.ToString
        Else
            Return String.Format("{0}:{1:00}", DHours, DMinutes)
        End If
    End Function

    '---GetExternalBreaks
    '---Purpose: +get external breaks
    Public Function GetExternalBreaks(ByVal dtTable As DataTable, ByVal ID As Integer) As String
        Dim FirstExtBreak As Boolean = True
        Dim Result As String = String.Empty
        ' The filter is built from an integer, so no quoting is needed; which row counts as first
        ' depends on the order Select returns them in.
        For Each drRow As DataRow In dtTable.Select("ID = " + ID.ToString)
            If Not FirstExtBreak Then
                ' The separator is added only once something is already in the result, so the list
                ' never starts with ", ".
                If Result.Length > 0 Then Result += ", "
                Result += GetPeriodPreview(CType(drRow.Item("BreakBegin_Hours"), Integer), CType(drRow.Item("BreakBegin_Minutes"), Integer), CType(drRow.Item("BreakEnd_Hours"), Integer), CType(drRow.Item("BreakEnd_Minutes"), Integer))
                ' A nonzero WorkTimeIndication marks the break with a trailing star.
                If drRow("WorkTimeIndication") <> 0 Then Result += "*"
            End If
            ' Cleared after the first row, so only that one row is excluded.
            FirstExtBreak = False
        Next
        Return Result
    End Function

#Region "Schedule"
    'GetWeekDayNumber
    Public Function GetWeekDayNumber(ByVal DateD As Date) As Integer
        Select Case Weekday(DateD, vbSunday)
            Case vbMonday : Return 1
            Case vbTuesday : Return 2
            Case vbWednesday : Return 3
            Case vbThursday : Return 4
            Case vbFriday : Return 5
            Case vbSaturday : Return 6
            Case vbSunday : Return 7
        End Select
    End Function

    ''' <summary>
    ''' Splits a signed minute count into hours and minutes, both truncated toward zero. For
    ''' example, 150 gives "2:30", and 120 gives "2" in short mode or "2:00" otherwise. Zero gives
    ''' an empty string in short mode but "0:00" when ShortMode is False.
    ''' </summary>
    Public Function ConvertMinutesToTimePreview(ByVal TimeInMinutes As Integer, Optional ByVal ShortMode As Boolean = True) As String
        Dim iHours As Integer = Int(TimeInMinutes \ 60)
        Dim iMinutes As Integer = TimeInMinutes - iHours * 60
        If ShortMode Then
            If iHours = 0 AndAlso iMinutes = 0 Then
                Return String.Empty
            ElseIf iMinutes = 0 Then
                Return iHours.ToString()
            End If
        End If
        ' For negatives the remainder also comes out negative, so it is flipped: -90 gives hours
        ' -1 and minutes -30, shown as "-1:30". When the hours are 0, as for -30, the sign would
        ' be lost, so "-0:30" is written explicitly.
        If TimeInMinutes < 0 Then
            iMinutes = iMinutes * (-1)
            If iHours = 0 Then
                Return String.Format("-{0}:{1:00}", iHours, iMinutes)
            End If
        End If
        Return String.Format("{0}:{1:00}", iHours, iMinutes)
    End Function

#End Region

    ' +/ PUBLIC FUNCTION GetNormalizedCode()
    ' +/ Purpose: normalizuoja kodą
    Public Function GetNormalizedCode(ByVal Code As String) As String
        Dim CodeParts() As String
        Dim iIndex As Integer

        If Code.Length = 0 Then Return String.Empty
        ' Only one trailing star is removed; without this, Split would yield an empty last part
        ' that would be padded to "00000".
        If Right(Code, 1) = conStar Then Code = Left(Code, Code.Length - 1)
        CodeParts = Split(Code, conStar)
        For iIndex = 0 To UBound(CodeParts)
            ' Prefixing five zeros and then taking the right five characters pads short parts and
            ' cuts long ones in one step.
            CodeParts(iIndex) = Right(StrDup(conNormalizedCode_CharCount, conZero) + CodeParts(iIndex), conNormalizedCode_CharCount)
        Next
        Return Join(CodeParts, conStar)
    End Function

    ' +/ PUBLIC  FUNCTION GetMargin()
    ' +/ Purpose: grąžina margin'ą
    Public Function GetMargin(ByVal Row As DataRow, ByVal PrefixLenth As Integer) As String
        Dim CodeParts() As String = Split(Row.Item("NormalizedOwnCode"), "*")
        Return Space((CodeParts.Length - PrefixLenth) * 5)
    End Function

    ''' <summary>
    ''' Returns an empty string for any mode other than 0 to 3.
    ''' </summary>
    Public Function GetRelationshipName(ByVal RelationshipMode As Integer) As String
        Select Case RelationshipMode
            Case 0 : Return conFamily_Son
            Case 1 : Return conFamily_Daughter
            Case 2 : Return conFamily_Husband
            Case 3 : Return conFamily_Wife
            Case Else
                Return String.Empty
        End Select
    End Function

    'Grąžina objekto Name, gali būti keičiamas.
    Public Function GetObjectPreview(ByVal BCObjectUIO As BCObjectUIO, ByVal OIDR As String, Optional ByVal FieldName As String = "Name") As String
        If OIDR.Length < 9 Then Return String.Empty
        Dim ObjectUIO As BCSystem2007.BCObjectUIO
        ObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIO(OIDR)
        If ObjectUIO Is Nothing Then Return String.Empty
        If ObjectUIO.Ds.Tables(0).Rows.Count = 0 Then Return String.Empty
        Return ObjectUIO.Fields(FieldName).ToString
    End Function

    'Metodas, skirtas grąžinti vieno vartotojo įsakymus.
    Public Function GetUserOrders(ByVal BCObjectUIO As BCObjectUIO, Optional ByVal UserID As Integer = 0) As DataTable
        ' When no UserID is passed, the ID of the object's current record is used; if that field
        ' is null, the query runs with 0.
        If UserID = 0 AndAlso Not BCObjectUIO.Fields.IsNull("ID") Then
            UserID = BCObjectUIO.Fields.Item("ID")
        End If
        Dim BOResult As DalriVan.BOResult
        BOResult = BCObjectUIO.BCMainUI.Properties("DO0100100_GetUserOrders", UserID.ToString())
        ' On a server error, the message is shown and Nothing is returned, so callers must check
        ' for Nothing before using the table.
        If BOResult.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(BOResult.ErrDescription)
            Return Nothing
        End If
        Return BOResult.Table
    End Function

    '---GetAllHolidayList
    '---Purpose: Grąžinamas atostogų sąrašas (su perkėlimais)
    Public Function GetAllHolidayList(ByVal dtYearHolidays As DataTable, ByVal DatePreview As Date) As String
        Dim Result As String = ","
        If dtYearHolidays Is Nothing Then Return Result
        For Each drRow As DataRow In dtYearHolidays.Select("HolidayIndication > 0 OR ExternalHolidayIndication > 0")
            If drRow("DateD") >= DatePreview.ToFirstDateOfMounth AndAlso drRow("DateD") <= DatePreview.ToLastDateOfMounth Then
                Result += CDate(drRow("DateD")).Day.ToString + ","
            End If
        Next
        Return Result
    End Function

    '---GetHolidayList
    '---Purpose: Grąžinamas atostogų sąrašas (be perkėlimo)
    Public Function GetHolidayList(ByVal dtYearHolidays As DataTable, ByVal DatePreview As Date) As String
        Dim Result As String = ","
        If dtYearHolidays Is Nothing Then Return Result
        For Each drRow As DataRow In dtYearHolidays.Select("HolidayIndication > 0")
            If drRow("DateD") >= DatePreview.ToFirstDateOfMounth AndAlso drRow("DateD") <= DatePreview.ToLastDateOfMounth Then
                Result += CDate(drRow("DateD")).Day.ToString + ","
            End If
        Next
        Return Result
    End Function

    '---GetWorkDaysMovedToList
    '---Purpose: Grąžinami perkeliami poilsio dienų atostogos
    Public Function GetWorkDaysMovedToList(ByVal dtYearHolidays As DataTable, ByVal DatePreview As Date) As String
        Dim Result As String = ","
        If dtYearHolidays Is Nothing Then Return Result
        For Each drRow As DataRow In dtYearHolidays.Select("Not DateMoveTo Is NULL")
            If drRow("DateD") >= BCFunctions.DateFirstDay(DatePreview) AndAlso drRow("DateD") <= BCFunctions.DateLastDay(DatePreview) Then
                Result += DateAndTime.Day(CDate(drRow("DateD"))).ToString + ","
            End If
        Next
        Return Result
    End Function

    '---GetRestDaysMovedToList
    '---Purpose: grąžinamos perkeliamos atostogos
    Public Function GetRestDaysMovedToList(ByVal dtYearHolidays As DataTable, ByVal DatePreview As Date) As String
        Dim Result As String = ","
        If dtYearHolidays Is Nothing Then Return Result
        For Each drRow As DataRow In dtYearHolidays.Select("Not DateMoveTo Is NULL")
            If drRow("DateMoveTo") >= BCFunctions.DateFirstDay(DatePreview) AndAlso drRow("DateMoveTo") <= BCFunctions.DateLastDay(DatePreview) Then
                Result += DateAndTime.Day(CDate(drRow("DateD"))).ToString + ","
            End If
        Next
        Return Result
    End Function

    ''' <summary>
    ''' Checks every current member of the order against its department's lock date and returns
    ''' False at the first member dated on or before it. The department comes from the member's
    ''' SalaryPersonalNorms row when one exists; otherwise it is read from the user's work data on
    ''' the member's DateFrom. Members with no department greater than zero are not checked. True
    ''' means every member passed.
    ''' </summary>
    Public Function CheckFixDates(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO) As Boolean
        Dim Results() As DataRow
        Dim DateFrom, DateMain, DatePrimary As Date
        Dim Department As Integer = 0
        ' CurrentRows leaves out deleted members, so rows removed from the order are not checked.
        For Each PersonalRow As DataRow In BCObjectUIO.Ds.Tables("PersonalOrderMembers").Select("", "", DataViewRowState.CurrentRows)
            ' Norm rows are linked to members by GUID, quoted as a string literal in the filter.
            Results = BCObjectUIO.Ds.Tables("SalaryPersonalNorms").Select("PersonalOrderGUID = '" + PersonalRow.Item("GUID").ToString + "'", "", DataViewRowState.CurrentRows)
            If Results.Length > 0 Then
                Department = Results(0)("DepartmentID")
            Else
                ' The arguments are passed as one comma-separated string, with the date as a
                ' quoted short date string in the current culture format.
                Dim BOResult As BOResult = BCObjectUIO.BCMainUI.Properties("DO0100100_GetUserWorkData", PersonalRow.Item("UserID").ToString + "," + PersonalRow.Item("PersonalContractID").ToString + ",'" + CDate(PersonalRow.Item("DateFrom")).ToShortDateString + "'")
                If BOResult.ErrCode <> 0 Then
                    BCMainUI.MessageExclamation(BOResult.ErrDescription)
                    Return False
                ElseIf BOResult.Table.Rows.Count > 0 AndAlso Not BOResult.Row.IsNull("DepartmentID") Then
                    Department = BOResult.Row("DepartmentID")
                End If
            End If
            If Department > 0 Then
                Dim BOResult As BOResult = BCObjectUIO.BCMainUI.Properties("DO0100100_GetFixDates", Department.ToString)
                If BOResult.ErrCode <> 0 Then
                    BCMainUI.MessageExclamation(BOResult.ErrDescription)
                    Return False
                ElseIf BOResult.Table.Rows.Count > 0 Then
                    If BOResult.Row.IsNull("DateMain") Then
                        ' A null fix date falls back to conDefaultDateFrom, so it cannot be the
                        ' later of the two dates unless both are null.
                        DateMain = conDefaultDateFrom
                    Else
                        DateMain = BOResult.Row("DateMain")
                    End If
                    If BOResult.Row.IsNull("DatePrimary") Then
                        DatePrimary = conDefaultDateFrom
                    Else
                        DatePrimary = BOResult.Row("DatePrimary")
                    End If
                    ' The later of the two dates is the lock. For example, if DateMain is the end
                    ' of one month and DatePrimary the end of the next, the later one applies.
                    If DateMain >= DatePrimary Then
                        DateFrom = DateMain
                    Else
                        DateFrom = DatePrimary
                    End If
                    ' The comparison is inclusive, so a member starting exactly on the lock date
                    ' is refused, and one starting the next day passes.
                    If PersonalRow.Item("DateFrom") <= DateFrom Then
                        BCMainUI.MessageExclamation("Pakeitimai užblokuoti iki " + DateFrom.ToShortDateString + vbCrLf + "Veiksmas nutrauktas!")
                        Return False
                    End If
                End If
            End If
        Next
        Return True
    End Function

    '+/PUBLIC/FUNCTION: GetHolidaysInPeriod
    '+/PURPOSE/: Atlieka papildymą atostogų dienomis, atostogų laikotarpis apsiribojamas datomis
    Public Function GetHolidaysInPeriod(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO, ByVal DateFrom As Date, ByVal DateTo As Date) As Integer

        Dim DtYeatHolidays As DataTable = Nothing
        Dim sHolidayList As String
        Dim CurrentMonth As Integer = 1
        Dim CurrentYear As Integer = 1
        Dim iHolidays As Integer = 0
        Dim DateToDayCount As Integer
        Dim iMonthCount As Integer
        Dim iDayBegin As Integer
        Dim iDayEnd As Integer
        Dim iHolidaysDayIndex As Integer
        Dim IsNotBooked As Boolean

        ' DateDiff counts calendar month boundaries crossed, not elapsed months, so the last of
        ' the 31st to the 1st of the next month gives 1 and two iterations.
        iMonthCount = DateDiff("m", DateFrom, DateTo)

        CurrentYear = DateFrom.Year
        CurrentMonth = DateFrom.Month
        IsNotBooked = True
        iHolidays = 0

        For iMonthIndex As Integer = 0 To iMonthCount
            ' The year's holiday table is fetched on the first month and again after each
            ' December, so a period crossing a year end reads both years' tables.
            If IsNotBooked Then
                sHolidayList = String.Empty
                Dim CurYBR As BOResult = BCObjectUIO.BCMainUI.Properties("DO0100300_GetYearHolidays", CurrentYear.ToString)
                ' If the fetch fails, the message is shown and DtYeatHolidays keeps what it held
                ' before; on the first month that is Nothing, so that month counts nothing.
                If CurYBR.ErrCode <> 0 Then
                    BCMainUI.MessageExclamation(CurYBR.ErrDescription)
                Else
                    DtYeatHolidays = CurYBR.Table
                End If
                ' An empty table only produces a warning; the months of that year then add nothing
                ' until the next year is loaded.
                If DtYeatHolidays IsNot Nothing AndAlso DtYeatHolidays.Rows.Count = 0 Then
                    BCMainUI.MessageExclamation("Neužduotas " + CurrentYear.ToString + "m. švenčių dienų sąrašas.")
                End If
            End If

            If DtYeatHolidays IsNot Nothing AndAlso DtYeatHolidays.Rows.Count > 0 Then
                ' The month searched is DateFrom's first month shifted by the loop index, so the
                ' list always matches the month being walked, not CurrentMonth.
                sHolidayList = GetHolidayList(DtYeatHolidays, DateAdd(DateInterval.Month, iMonthIndex, DateFrom.ToFirstDateOfMounth))
                If iMonthIndex = iMonthCount Then
                    iDayEnd = DateTo.Day
                Else
                    ' Inner months are scanned up to 31; day numbers that the month lacks never
                    ' appear in the list, so they add nothing.
                    iDayEnd = 31
                End If
                ' In a single-month period, index 0 is also the last index, so the scan runs from
                ' DateFrom.Day to DateTo.Day.
                If iMonthIndex = 0 Then
                    iDayBegin = DateFrom.Day
                Else
                    iDayBegin = 1
                End If

                For iHolidaysDayIndex = iDayBegin To iDayEnd
                    ' The commas around the day number stop 1 from matching inside ",11," or
                    ' ",21,".
                    If InStr(1, sHolidayList, "," + iHolidaysDayIndex.ToString + ",") > 0 Then iHolidays += 1
                Next
            End If

            ' CurrentMonth is tracked only to spot the switch from December to January that
            ' triggers the next year's reload.
            If CurrentMonth = 12 Then
                CurrentMonth = 1
                CurrentYear += 1
                IsNotBooked = True
            Else
                CurrentMonth += 1
                IsNotBooked = False
            End If
        Next

        Return iHolidays
    End Function

    '+/PUBLIC/FUNCTION: CalculateDateTo
    Public Function CalculateDateTo(ByVal PersonalOrderUIO As PersonalOrderUIO, ByVal Days As Integer, ByVal DateFrom As Date)
        Dim HolidaysCount As Integer
        Dim DateTo As Date

        DateTo = DateAdd(DateInterval.Day, Days - 1, DateFrom)
        ' Zero or negative Days returns DateFrom itself; the tentative DateTo computed above is
        ' then discarded.
        If Days <= 0 Then Return DateFrom
        HolidaysCount = GetHolidaysInPeriod(PersonalOrderUIO, DateFrom, DateTo)
        If HolidaysCount = 0 Then Return DateTo

        ' Counts holidays only in the added stretch, from the day after the first end up to
        ' DateFrom plus Days plus the first count, minus one.
        HolidaysCount = HolidaysCount + GetHolidaysInPeriod(PersonalOrderUIO, DateAdd(DateInterval.Day, 1, DateTo), DateAdd(DateInterval.Day, Days + HolidaysCount - 1, DateFrom))

        Return DateAdd(DateInterval.Day, Days + HolidaysCount - 1, DateFrom)

    End Function

    ''' <summary>
    ''' Returns the month name as text for 1 to 12, and an empty string for any other number.
    ''' </summary>
    Public Function GetMonthName(ByVal MonthNumber As Integer) As String
        Select Case MonthNumber
            Case 1 : Return "Sausis"
            Case 2 : Return "Vasaris"
            Case 3 : Return "Kovas"
            Case 4 : Return "Balandis"
            Case 5 : Return "Gegužė"
            Case 6 : Return "Birželis"
            Case 7 : Return "Liepa"
            Case 8 : Return "Rugpjūtis"
            Case 9 : Return "Rugsėjis"
            Case 10 : Return "Spalis"
            Case 11 : Return "Lapkritis"
            Case 12 : Return "Gruodis"
            Case Else
                Return String.Empty
        End Select
    End Function

    ''' <summary>
    ''' Links the user to the staff position PersonalStaffOriginalID from DateFrom on. The user's
    ''' open link for the contract is looked up first. No change is made, and True is returned, if
    ''' that link starts after DateFrom or already points to the same position. A link starting
    ''' today is re-pointed in place. Any other link is closed the day before DateFrom, and then a
    ''' new link is saved. Returns False after showing a message on any query or save error.
    ''' </summary>
    Public Function CreateUserConnectionToStaff(ByVal UserID As Integer, ByVal PersonalStaffOriginalID As Integer, ByVal DateFrom As Date, ByVal PersonalContractID As Integer) As Boolean

        ' This object is used both to run the lookup and, at the end, to hold the fields of the
        ' new link that is saved.
        Dim PersonalStaffUserUIO As PersonalStaffUserUIO = BCSystem.MainUI.GetObjectUIO(conObj_PersonalStaffUsers)
        Dim BOResult As BOResult = PersonalStaffUserUIO.BCMainUI.Properties("DO0101900_GetStaffUserData", String.Format("{0},'{1}',{2}", UserID.ToString, conDefaultDateTo, PersonalContractID))
        If BOResult.ErrCode <> 0 Then BCMainUI.MessageExclamation(BOResult.ErrDescription) : Return False
        Dim dtPersonalStaffUser As DataTable = BOResult.Table

        If dtPersonalStaffUser.Rows.Count > 0 Then
            ' Only the first returned row is considered as the user's current link.
            If CDate(dtPersonalStaffUser.Rows(0)("DateFrom")).ToShortDate > DateFrom.ToShortDate OrElse dtPersonalStaffUser.Rows(0)("PersonalStaffOriginalID") = PersonalStaffOriginalID Then Return True
            Dim PersonalStaffUserUIO1 As PersonalStaffUserUIO = BCSystem.MainUI.GetObjectUIO(CStr(dtPersonalStaffUser.Rows(0)("OIDR")))
            ' For a link that started today, closing it on the day before DateFrom could put its
            ' DateTo before its own DateFrom when DateFrom is also today; instead the position is
            ' replaced and DateTo cleared.
            If PersonalStaffUserUIO1.Fields("DateFrom").ToShortDateString = Today.ToShortDateString Then
                PersonalStaffUserUIO1.Fields("PersonalStaffOriginalID") = PersonalStaffOriginalID
                PersonalStaffUserUIO1.Fields("DateTo") = DBNull.Value
            Else
                PersonalStaffUserUIO1.Fields("DateTo") = DateAdd(DateInterval.Day, -1, DateFrom.ToShortDate).ToShortDate
            End If
            Dim BOResult1 As BOResult = PersonalStaffUserUIO1.Save()
            If BOResult1.ErrCode <> 0 Then BCMainUI.MessageError(BOResult1.ErrDescription) : Return False
            ' After an in-place re-point, no second record is created.
            If PersonalStaffUserUIO1.Fields("DateFrom").ToShortDateString = Today.ToShortDateString Then Return True
        End If

        With PersonalStaffUserUIO.Fields
            .Item("UserID") = UserID
            .Item("PersonalStaffOriginalID") = PersonalStaffOriginalID
            .Item("DateFrom") = DateFrom.ToShortDate
            .Item("PersonalContractID") = PersonalContractID
        End With

        Dim BOResult2 As BOResult = PersonalStaffUserUIO.Save()
        If BOResult2.ErrCode <> 0 Then BCMainUI.MessageError(BOResult2.ErrDescription) : Return False
        Return True

    End Function

    ''' <summary>
    ''' Finds the first time code whose CodeByDefinition equals conFD_Indication and writes its ID,
    ''' and its SalaryCodeID when not null, into the given norm row. If no such code exists or the
    ''' query fails, the row is left unchanged.
    ''' </summary>
    Public Sub FillSalaryTimeCode_FD(ByVal PersonalOrderUIO As PersonalOrderUIO, ByVal SalaryPersonalNormRow As DataRow)
        Dim drNewRows As DataRow()
        Dim BOResult As BOResult = PersonalOrderUIO.BCMainUI.Properties("DO0100800_GetCodes", "None")
        If BOResult.ErrCode <> 0 Then BCMainUI.MessageExclamation(BOResult.ErrDescription) : Exit Sub
        drNewRows = BOResult.Table.Select("CodeByDefinition = " + String.Format("'{0}'", conFD_Indication))
        If drNewRows.Length = 0 Then Exit Sub

        Dim drNewDataRow As DataRow = drNewRows(0)
        SalaryPersonalNormRow("SalaryTimeCodeID") = drNewDataRow("ID")
        If Not drNewDataRow.IsNull("SalaryCodeID") Then SalaryPersonalNormRow("SalaryCodeID") = drNewDataRow("SalaryCodeID")
    End Sub

    ''' <summary>
    ''' Reads the department's fix dates and returns DatePrimary for type 0, DateMain for type 1, or
    ''' the later of the two for any other type, the same rule CheckFixDates applies. Null dates, an
    ''' empty result or a query error give conDefaultDateFrom.
    ''' </summary>
    Public Function GetLockingDate(ByVal BCObjectUIO As BCObjectUIO, ByVal DepartmentID As Integer, ByVal DateType As Integer) As Date
        Dim DateMain As Date = CDate(conDefaultDateFrom)
        Dim DatePrimary As Date = CDate(conDefaultDateFrom)
        Dim BOResult As BOResult = BCObjectUIO.BCMainUI.Properties("DO0100100_GetFixDates", DepartmentID.ToString())
        If BOResult.ErrCode <> 0 Then
            BCMainUI.MessageError(BOResult.ErrDescription)
            Return DateMain
        ElseIf BOResult.Table.Rows.Count = 0 Then
            Return DateMain
        Else
            If Not BOResult.Row.IsNull("DateMain") Then
                DateMain = BOResult.Row("DateMain")
            End If
            If Not BOResult.Row.IsNull("DatePrimary") Then
                DatePrimary = BOResult.Row("DatePrimary")
            End If
        End If
        Select Case DateType
            Case 0
                Return DatePrimary
            Case 1
                Return DateMain
            Case Else
                If DateMain >= DatePrimary Then Return DateMain
                Return DatePrimary
        End Select
    End Function

    Public Function GetSumInWords(ByVal SumValue As Decimal, ByVal CurrencyCode As String) As String
        ' The True and empty-string arguments are passed to GetSumByWords unchanged; only the sum
        ' and currency code vary.
        Return BCSystem.MainUI.GetSumByWords(SumValue, CurrencyCode, True, "")
    End Function

    ''' <summary>
    ''' Returns the ConstantValue valid on DatePreview, or 0 when the query fails or returns no row.
    ''' The "0" strings are converted to Decimal on return.
    ''' </summary>
    Public Function GetMMA(ByVal DatePreview As Date) As Decimal
        Dim BOResult As BOResult = BCSystem.MainUI.Properties("DO0400100_GetMMA", String.Format("'{0}'", DatePreview.ToShortDateString))
        If BOResult.ErrCode <> 0 Then
            BCMainUI.MessageError(BOResult.ErrDescription)
            Return "0"
        ElseIf BOResult.Table.Rows.Count = 0 Then
            Return "0"
        Else
            Return BOResult.Row("ConstantValue")
        End If
    End Function

End Module
