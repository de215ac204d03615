' Defines the header contract: a name-validity flag and a change event.
Imports BCSystem2007.IntegratorValueObjects3
Imports RepParameterList = BCSystem2007.IntegratorValueObjects3.ReportParamList2
Public Interface IReportHeader
    Property IsNameValid() As Boolean
    Event Changed(ByVal IsNameEntered As Boolean)
End Interface
