Option Strict On
Option Explicit On


Public Enum enumDateDayType
    AnyDay
    FirstMonthDay
    LastMonthDay
End Enum
''' <summary>
''' The first six members match the conBCDate_LabelText resources. None and Custom have no
''' resource.
''' </summary>
Public Enum enumLabelTextType
    LabelTextValidFrom
    LabelTextValidTo
    LabelTextBegin
    LabelTextEnd
    LabelTextFrom
    LabelTextTo
    LabelTextNone
    LabelTextCustom
End Enum
Public Enum enumConnectedBCDateType
    ConnectedDTPTypeDateFrom
    ConnectedDTPTypeDateTo
End Enum
