' Declares the enumerations for day selection, label text choice and date-control pairing. Many
' members are aliases that share an earlier member's underlying value, so a comparison cannot tell
' an alias from its target.
Option Strict On
Option Explicit On


Public Enum enumDateDayType
    AnyDay
    FirstMonthDay
    LastMonthDay
    FirstDayOfMounth = FirstMonthDay
End Enum
Public Enum enumLabelTextType
    LabelTextValidFrom
    LabelTextValidTo
    LabelTextBegin
    LabelTextEnd
    LabelTextFrom
    LabelTextTo
    LabelTextNone
    LabelTextCustom
    [From] = LabelTextFrom
    Until = LabelTextTo
    ValidUntil = LabelTextValidTo
    CustomText = LabelTextCustom
    ''' <summary>
    ''' NoLabel and every alias after it equal LabelTextCustom, not LabelTextNone.
    ''' </summary>
    NoLabel = LabelTextCustom
    None = LabelTextCustom
    Normal = LabelTextCustom
    NormalText = LabelTextCustom
    SetByControlCaption = LabelTextCustom
End Enum
Public Enum enumConnectedBCDateType
    ConnectedDTPTypeDateFrom
    ConnectedDTPTypeDateTo
    ConnectedTO = ConnectedDTPTypeDateTo
    [From] = ConnectedDTPTypeDateTo
    BoundControls = ConnectedDTPTypeDateFrom
    ConnectedFrom = ConnectedDTPTypeDateFrom
    None = ConnectedDTPTypeDateFrom
    NotConnected = ConnectedDTPTypeDateFrom
End Enum
