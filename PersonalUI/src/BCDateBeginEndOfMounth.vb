''' <summary>
''' Month bounds used by the schedules (frmPersonalSchedule), written from its callers: Item(0) is
''' the first day of the date's month, Item(1) the last.
''' </summary>
Public Module BCDateBeginEndOfMounthModule

    Public Enum enumDateBE
        Beginning
    End Enum

    Public Function BCDateBeginEndOfMounth(ByVal value As Date, Optional ByVal DateBE As enumDateBE = enumDateBE.Beginning) As List(Of Date)
        Dim FirstDay As New Date(value.Year, value.Month, 1)
        Return New List(Of Date) From {FirstDay, FirstDay.AddMonths(1).AddDays(-1)}
    End Function

End Module
