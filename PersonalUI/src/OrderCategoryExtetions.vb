' Maps an order-interface type code from Catalogue to a new extension object, each built with the
' same BCObjectUIO. A fresh instance is returned on every call, so no control or row state is
' shared between callers.
Imports DalriVan

Public Class OrderCategoryExtetions


    Public Shared Function GetCategoryExtension(ByVal Code As String, ByVal BCObjectUIO As BCSystem2007.BCObjectUIO) As IOrderCategoryExtention

        ' Cases are tested top to bottom, so if two Catalogue constants held the same value, only
        ' the first branch would be reached.
        Select Case Code
            Case Catalogue.conOrderInterfaceType_EMPLOY
                Return New OrderCategoryExtention_EMPLOY(BCObjectUIO)
            Case Catalogue.conOrderInterfaceType_WORK_CONTRACT
                Return New OrderCategoryExtention_WORK_CONTRACT(BCObjectUIO)
            Case Catalogue.conOrderInterfaceType_HOLIDAY_YEARLY
                Return New OrderCategoryExtention_HOLIDAY_YEARLY(BCObjectUIO)
            Case Catalogue.conOrderInterfaceType_HOLIDAY_RECALL
                Return New OrderCategoryExtention_HOLIDAY_RECALL(BCObjectUIO)
            Case Catalogue.conOrderInterfaceType_Period
                Return New OrderCategoryExtention_Period(BCObjectUIO)
            Case Catalogue.conOrderInterfaceType_PeriodExtended
                Return New OrderCategoryExtention_PeriodExtended(BCObjectUIO)
            Case Catalogue.conOrderInterfaceType_PENALTY
                Return New OrderCategoryExtention_PENALTY(BCObjectUIO)
            Case Catalogue.conOrderInterfaceType_DISMISS
                Return New OrderCategoryExtention_DISMISS(BCObjectUIO)
            Case Catalogue.conOrderInterfaceType_NoData
                Return New OrderCategoryExtention_NoData(BCObjectUIO)
            Case Catalogue.conOrderInterfaceType_CHILDREN_CARE_RECALL
                Return New OrderCategoryExtention_CHILDREN_CARE_RECALL(BCObjectUIO)
            Case Catalogue.conOrderInterfaceType_BUSINESS_TRIP
                Return New OrderCategoryExtention_BusinessTrip(BCObjectUIO)
            Case Else
                ' Unrecognised codes yield Nothing, so callers must check the result before using
                ' it.
                Return Nothing
        End Select

    End Function

End Class
