''' <summary>
''' Named reporting periods. Today through All take the values 0 to 12 in order, so Custom is 11 and
''' All is 12. Every later member aliases one of these: PeriodFree, todate and Custom are all 11,
''' and Unspecified equals All. Code that checks the value cannot tell aliases apart.
''' </summary>
Public Enum enumPeriod
    Today
    ThisWeek
    ThisMonth
    ThisYear
    LastDay 'not Used
    LastWeek 'not Used
    LastMonth 'not Used
    LastYear 'not Used
    Days 'not Used
    Weeks 'not Used
    Months 'not Used
    Custom
    All
    PeriodToday = Today
    PeriodWeek = ThisWeek
    PeriodMonth = ThisMonth
    PeriodYear = ThisYear
    PeriodLastDay = LastDay
    PeriodLastWeek = LastWeek
    PeriodLastMonth = LastMonth
    PeriodLastYear = LastYear
    PeriodDays = Days
    PeriodCustom = Custom
    PeriodAllAvailable = All
    ThisDay = Today
    PeriodThisDay = Today
    PeriodThisWeek = ThisWeek
    PeriodThisMonth = ThisMonth
    PeriodThisYear = ThisYear
    LastXXX_Days = Days
    LastXXX_Weeks = Weeks
    PeriodWeeks = Weeks
    LastXXX_Months = Months
    PeriodMonthes = Months
    PeriodFree = Custom
    todate = Custom
    AllPeriod = All
    BCAnytime = All
    Unspecified = All
  End Enum
