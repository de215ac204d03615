''' <summary>
''' Enumerates current and previous month, year and week periods.
''' </summary>
Public Enum PeriodType
    MonthCurrent
    MonthPrevious
    YearCurrent
    YearPrevious
    WeekCurrent
    WeekPrevious
End Enum
