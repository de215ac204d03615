' Shared constants, enumerations and helpers for the report UI: separators, date bounds, names of
' report tables and column settings, and the text arrays for alignment and yes/no choices.
' FormatSum turns a number into text with a minimum count of decimals. GetFileUniqueName picks a
' .docx path in the user's application data folder. GetPeriod turns either a saved period string
' or explicit arguments into a typePeriod with dates, preview text, a SQL filter value and a new
' save string. That save string uses the same underscore-joined shapes GetPeriod parses, so it can
' be passed back in later.
Imports Microsoft.Office.Interop
Imports System.IO
Imports DalriVan

Public Module Catalogue

    Public Const conMyDllName As String = "BCReport3UI"

    Public Const conBCReport3UIO As String = "BCReport3UIO"
    Public Const conObj_BCReport_Ext As String = "O0001900Ext"
    Public Const conIco_BCReport As String = "BCReport"

#Region "Konstantos"
    Public Const conPoint As String = "."
    Public Const conComma As String = ","
    Public Const conAsterisk As String = "*"
    Public Const conSemicolon As String = ";"
    Public Const conSharp As String = "#"
    Public Const conQuestionMark As String = "?"
    ''' <summary>
    ''' Joins and splits the parts of period save strings and filter values, so a date text placed
    ''' between delimiters must not itself contain an underscore.
    ''' </summary>
    Public Const conDelimiter As String = "_"
    Public Const conSpace As String = " "

    ''' <summary>
    ''' These two are the default DateFrom and DateTo of GetPeriod.
    ''' </summary>
    Public Const conBeginDate As Date = #1/1/1900#
    Public Const conEndDate As Date = #12/31/2999#

#End Region

#Region "Duomenu Bazes konstantos"
    Public Const conTable_ReportColumns As String = "ReportColumns3"
    Public Const conTable_ReportFilters As String = "ReportFilters3"
    Public Const conTable_ReportFilterValues As String = "ReportFilterValues3"

    Public Const conReportCaption As String = "Caption"
    Public Const conReportValue As String = "Value"
    Public Const conReportWidth As String = "Width"
    Public Const conReportAlignment As String = "Alignment"
    Public Const conReportPosition As String = "Position"
    Public Const conReportGroupBy As String = "GroupBy"
    Public Const conReportTotal As String = "Total"
    Public Const conReportWidthInView As String = "WidthInView"
    Public Const conReportZeroNotPreview As String = "ZeroNotPreview"
    Public Const conReportDecimal As String = "Decimals"
    Public Const conReportDecimalAll As String = "DecimalsAll" 'kiek bus po kablelio wordu faile
    Public Const conReportVisible As String = "Visible" 'Rodoma view atskairo projekte
    Public Const conReportOrderBy As String = "OrderBy"

    Public Const conTAG_TABLE As String = "{table1}"

#End Region

#Region "Public Enumerations"
    ''' <summary>
    ''' ReportHeader and PageHeader reuse the values 0 and 1, so they compare equal to SingleRow and
    ''' Table.
    ''' </summary>
    Public Enum ReportSectionType
        SingleRow = 0
        Table = 1
        ' Names the report preview uses: header rows, and the column table.
        ReportHeader = SingleRow
        PageHeader = Table
    End Enum

    Public Enum ReportOrientation
        Portrait = 1
        Landscape = 2
    End Enum

    Public Enum ReportPageNumbering
        NoPageNumbers = 0
        TopRight = 1
        TopCenter = 2
        BottomRight = 3
        BottomCenter = 4
    End Enum

    Public Enum ReportCreationDate
        NoDate = 0
        CurrentDate = 1
        CurrentDate_Time = 2
    End Enum
#End Region

    ''' <summary>
    ''' Read from resources when the module is first used; the order is left, right, center.
    ''' </summary>
    Public ColumnAlignment() As String = _
    {My.Resources.con_ColumnSettings_Align_Left, _
        My.Resources.con_ColumnSettings_Align_Right, _
        My.Resources.con_ColumnSettings_Align_Center}

    ''' <summary>
    ''' Index 0 is No and index 1 is Yes, matching a 0/1 flag.
    ''' </summary>
    Public YesNo() As String = _
    {My.Resources.con_ColumnSettings_No, _
    My.Resources.con_ColumnSettings_Yes}

    ''' <summary>
    ''' Formatuoja skaiciu pagal tai kiek turi buti po kablelio
    ''' </summary>
    ''' <param name="mValue"></param>
    ''' <param name="Decimals"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function FormatSum(ByVal mValue As Object, _
    Optional ByVal Decimals As Integer = 2) As String

        ' Decimals is the minimum count of decimals shown, padded with zeros; the # places allow
        ' up to 8 in total, rounded. For example, with Decimals 2, 3.5 gives "3.50" and
        ' 3.123456789 gives "3.12345679". CDec and CDbl throw when mValue is not numeric.
        Select Case Decimals
            ' No minimum is set: the value is rounded to 8 places as a Double and CStr drops
            ' trailing zeros, so 3.5 gives "3.5" and 3 gives "3".
            Case 0 ' Formatuojam kaip ir buvo tai yra 8 skaiciai po kablelio
                FormatSum = CStr(Math.Round(CDbl(mValue), 8))
            Case 1
                FormatSum = Format(CDec(mValue), "#0.0#######")
            Case 2
                FormatSum = Format(CDec(mValue), "#0.00######")
            Case 3
                FormatSum = Format(CDec(mValue), "#0.000#####")
            Case 4
                FormatSum = Format(CDec(mValue), "#0.0000####")
            Case 5
                FormatSum = Format(CDec(mValue), "#0.00000###")
            Case 6
                FormatSum = Format(CDec(mValue), "#0.000000##")
            Case 7
                FormatSum = Format(CDec(mValue), "#0.0000000#")
            ' Negative values and values above 7 both give exactly 8 decimals.
            Case Else
                FormatSum = Format(CDec(mValue), "#0.00000000")
        End Select
    End Function

    Private Const conWORD_EXTENSION As String = ".docx"

    Public Function GetFileUniqueName() As String
        Dim mPreName As String
        Dim i As Integer
        Dim mFileName As String

        ' Starts from tmp.docx. If the file exists and can be deleted, that name is reused; if the
        ' delete fails, a counter digit is appended and the loop tries again. The digits pile up,
        ' because the name built so far is kept: tmp.docx, tmp0.docx, tmp01.docx, tmp012.docx. The
        ' returned path names a file that did not exist when the loop ended.
        mPreName = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData & "\"
        mFileName = "tmp" & conWORD_EXTENSION
        While (File.Exists(mPreName & mFileName))
            Try
                File.Delete(mPreName & mFileName)
                Exit While
            Catch ex As Exception
            End Try

            Dim mTmp As String
            mTmp = Replace(mFileName, conWORD_EXTENSION, "", , , CompareMethod.Text)
            mTmp = mTmp & CStr(i)
            i = i + 1

            mFileName = mTmp & conWORD_EXTENSION
        End While

        GetFileUniqueName = mPreName & mFileName
    End Function


    ''' <summary>
    ''' Preview is display text, SaveString is the text GetPeriod can parse again, and FilterValue
    ''' is the from and to dates as SQL date strings joined by an underscore.
    ''' </summary>
    Public Structure typePeriod
        Public DateFrom As Date
        Public DateTo As Date
        Public Preview As String
        Public SaveString As String
        Public PeriodOption As DalriVan.enumPeriod
        Public PeriodCount As Integer 'Istorijoje naudojamas.
        Public FilterValue As String
    End Structure

    '1. pridejau logika su Period PeriodOption

    Public Function GetPeriod(Optional ByVal SaveString As String = "", _
    Optional ByVal PeriodOption As DalriVan.enumPeriod = DalriVan.enumPeriod.ThisDay, _
    Optional ByVal PeriodCount As Integer = 0, _
    Optional ByVal DateFrom As Date = conBeginDate, _
    Optional ByVal DateTo As Date = conEndDate) As typePeriod

        Dim mValue As Object
        Dim mPeriodText As String = String.Empty
        Dim mPeriodOption As DalriVan.enumPeriod
        Dim mPeriodCount As Integer
        Dim mFrom As Date
        Dim mTo As Date

        ' The saved string comes in three shapes, set by how many parts it has. One part is an
        ' option number. Two parts are either "from_to" dates, read as Custom, or "option_count".
        ' Three parts are "option_from_to". A string with more parts leaves the option at zero and
        ' the dates unset. CInt throws on a part that is not a number.
        If SaveString.Length <> 0 Then 'JEI TURIMA SAYSTRING
            mValue = Split(SaveString, conDelimiter)

            If UBound(mValue) = 0 Then
                mPeriodOption = CType(CInt(mValue(0)), DalriVan.enumPeriod)

            ElseIf UBound(mValue) = 1 Then
                ' A first part that parses as a date marks a custom range; otherwise the two parts
                ' are taken as option and count.
                If IsDate(mValue(0)) Then 'TAI CUSTOM , ARBA TAI TARPINES GALIM
                    If IsDate(mValue(0)) Then mFrom = CDate(mValue(0))
                    If IsDate(mValue(1)) Then mTo = CDate(mValue(1))

                    mPeriodOption = DalriVan.enumPeriod.Custom
                Else
                    mPeriodOption = CInt(mValue(0))
                    mPeriodCount = CInt(mValue(1))
                End If
            ElseIf UBound(mValue) = 2 Then
                ' The dates read here are used only when the option is Custom, since only that
                ' case below reads mFrom and mTo.
                mPeriodOption = CInt(mValue(0))
                mFrom = DalriVan.Extensions.ToDateTime(mValue(1).ToString, DateFrom)
                mTo = DalriVan.Extensions.ToDateTime(mValue(2).ToString, DateTo)
            End If

        Else
            mPeriodOption = PeriodOption
            mPeriodCount = PeriodCount
            mFrom = DateFrom
            mTo = DateTo
        End If

        ' DatePart with Monday first returns 1 for Monday through 7 for Sunday. On a Wednesday
        ' (3), for example, the week runs from AddDays(-2), the Monday, to AddDays(4), the Sunday.
        Dim mTemplateWeekFrom As Date = Today.AddDays(-DatePart("w", Today, FirstDayOfWeek.Monday) + 1) 'Pirmoadienis
        Dim mTemplateWeekTo As Date = Today.AddDays(-DatePart("w", Today, FirstDayOfWeek.Monday) + 7) 'Sekmadienis
        ' Goes back to day 1 of the month; on the 17th it moves 16 days back.
        Dim mTemplateMonth As Date = Today.AddDays(-DatePart("d", Today, , FirstWeekOfYear.Jan1) + 1)
        Dim mTemplateYear As Date = DateSerial(Today.Year, 1, 1)

        Dim mDateFrom As Date
        Dim mDateTo As Date

        ' An option that no case matches leaves both dates at the Date default and the period text
        ' empty.
        Select Case mPeriodOption
            Case DalriVan.enumPeriod.LastXXX_Days
                ' The range runs back from today and includes today, so a count of 7 on the 10th
                ' gives the 3rd to the 10th, eight calendar dates.
                mDateFrom = Today.AddDays(-mPeriodCount)
                mDateTo = Today
                mPeriodText = My.Resources.con_Period_Days & mPeriodCount
            Case DalriVan.enumPeriod.LastXXX_Weeks
                mDateFrom = Today.AddDays(-mPeriodCount * 7)
                mDateTo = Today
                mPeriodText = My.Resources.con_Period_Weeks & mPeriodCount
            Case DalriVan.enumPeriod.LastXXX_Months
                mDateFrom = Today.AddMonths(-mPeriodCount)
                mDateTo = Today
                mPeriodText = My.Resources.con_Period_Months & mPeriodCount
            Case DalriVan.enumPeriod.ThisDay
                mDateFrom = Today
                mDateTo = Today
                mPeriodText = My.Resources.con_Period_ThisDay
            Case DalriVan.enumPeriod.ThisWeek
                mDateFrom = mTemplateWeekFrom
                mDateTo = mTemplateWeekTo
                mPeriodText = My.Resources.con_Period_ThisWeek
            Case DalriVan.enumPeriod.ThisMonth
                mDateFrom = mTemplateMonth
                ' Month end is found as the first of the next month minus one day, which handles
                ' 28 to 31 day months and leap years.
                mDateTo = mTemplateMonth.AddMonths(1).AddDays(-1)
                mPeriodText = My.Resources.con_Period_ThisMonth
            Case DalriVan.enumPeriod.ThisYear
                mDateFrom = mTemplateYear
                mDateTo = mTemplateYear.AddYears(1).AddDays(-1)
                mPeriodText = My.Resources.con_Period_ThisYear
            Case DalriVan.enumPeriod.LastDay
                mDateFrom = Today.AddDays(-1)
                mDateTo = mDateFrom
                mPeriodText = My.Resources.con_Period_LastDay
            Case DalriVan.enumPeriod.LastWeek
                ' Last week is this week's Monday to Sunday moved back 7 days.
                mDateFrom = mTemplateWeekFrom.AddDays(-7)
                mDateTo = mTemplateWeekTo.AddDays(-7)
                mPeriodText = My.Resources.con_Period_LastWeek
            Case DalriVan.enumPeriod.LastMonth
                mDateFrom = mTemplateMonth.AddMonths(-1)
                mDateTo = mDateFrom.AddMonths(1).AddDays(-1)
                mPeriodText = My.Resources.con_Period_LastMonth
            Case DalriVan.enumPeriod.LastYear
                mDateFrom = mTemplateYear.AddYears(-1)
                mDateTo = mTemplateYear.AddDays(-1)
                mPeriodText = My.Resources.con_Period_LastYear
            Case DalriVan.enumPeriod.Custom
                mDateFrom = mFrom
                mDateTo = mTo
                mPeriodText = My.Resources.con_Period_Custom
        End Select

        ' Keeps DateTo from falling before DateFrom; a custom range of 10 May to 1 May becomes 10
        ' May to 10 May.
        If mDateTo < mDateFrom Then mDateTo = mDateFrom ' rikiavima keicia

        'Falback
        Dim mCultureInfo As String = "lt-LT"

        Dim mFilterValue As New typePeriod
        mFilterValue.DateFrom = mDateFrom
        mFilterValue.DateTo = mDateTo
        ' The {0:d} format uses the current culture's short date pattern, while FilterValue below
        ' always uses the fixed culture.
        mFilterValue.Preview = String.Format("{0:d} - {1:d}", mDateFrom, mDateTo)
        mFilterValue.FilterValue = String.Format("{0}{1}{2}", mDateFrom.ToUniversalSQLDateString(mCultureInfo), conDelimiter, mDateTo.ToUniversalSQLDateString(mCultureInfo))

        If mPeriodText.Length <> 0 Then
            mFilterValue.Preview = String.Format("{0} ({1})", mFilterValue.Preview, mPeriodText)
        End If

        ' The save string mirrors the parse shapes above. Relative periods store only option and
        ' count, so they are worked out again against the current date each time they are loaded.
        ' Custom stores its fixed dates in the three-part form, which the three-part branch reads
        ' back.
        Select Case mPeriodOption
            Case DalriVan.enumPeriod.LastXXX_Days, DalriVan.enumPeriod.LastXXX_Weeks, DalriVan.enumPeriod.LastXXX_Months
                mFilterValue.SaveString = CStr(mPeriodOption) & conDelimiter & CStr(mPeriodCount)
            Case DalriVan.enumPeriod.ThisDay, DalriVan.enumPeriod.ThisWeek, DalriVan.enumPeriod.ThisMonth, DalriVan.enumPeriod.ThisYear, DalriVan.enumPeriod.LastDay, DalriVan.enumPeriod.LastWeek, DalriVan.enumPeriod.LastMonth, DalriVan.enumPeriod.LastYear
                mFilterValue.SaveString = CStr(mPeriodOption)
            Case DalriVan.enumPeriod.Custom
                mFilterValue.SaveString = String.Format("{0}{1}{2}{1}{3}", CInt(mPeriodOption), conDelimiter, mDateFrom.ToUniversalSQLDateString(mCultureInfo), mDateTo.ToUniversalSQLDateString(mCultureInfo))
        End Select

        mFilterValue.PeriodOption = mPeriodOption
        mFilterValue.PeriodCount = mPeriodCount

        Return mFilterValue
    End Function

End Module
