''' <summary>
''' Names selectable time ranges; Today is zero, the default value.
''' </summary>
Public Enum enumPeriod
    Today
    ThisWeek
    ThisMonth
    ThisYear
    LastDay
    LastWeek
    LastMonth
    LastYear
    Days
    Weeks
    Months
    Custom
    All
End Enum
