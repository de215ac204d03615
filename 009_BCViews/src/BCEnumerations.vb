''' <summary>
''' Every member has an explicit value, so reordering members does not change their numbers.
''' </summary>
Public Enum enumBCSideItemMenuBehavior
    ShiftDownListView = 0
    MenuList = 1
End Enum
Public Enum enumProfessionalRenderMode
    DefaultMode = 0
    ParentMode = 1
End Enum
Public Enum enumDateDayType
    AnyDay = 0
    FirstMonthDay = 1
    LastMonthDay = 2
End Enum

Public Enum enumConnectedBCDateType
    ConnectedDTPTypeDateFrom = 0
    ConnectedDTPTypeDateTo = 1
End Enum

Public Enum enumLabelTextType
    LabelTextValidFrom = 0
    LabelTextValidTo = 1
    LabelTextBegin = 2
    LabelTextEnd = 3
    LabelTextFrom = 4
    LabelTextTo = 5
    LabelTextNone = 6
    LabelTextCustom = 7
End Enum
