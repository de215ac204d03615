''' <summary>
''' Employment contract of an employee (O0101200), written from its callers (PersonalUIO,
''' frmPersonalContract and its dialogs): the contract row with its holiday norms, extra holidays,
''' fixed extra holidays and not-work days as depended tables.
''' </summary>
Public Class PersonalContractUIO
    Inherits BCObjectUIO

    Private colDependedSources As Collection

    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCObjectUIO
        Dim BCObjectUIO As New PersonalContractUIO
        With BCObjectUIO
            .OID = OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = OID
            End If
            .Read(boolWithoutDependedSources)
            If .OIDR.Length > 8 AndAlso .Fields Is Nothing Then Return Nothing
        End With
        Return BCObjectUIO
    End Function

    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As BOResult
        If boolWithoutDependedSources Then Return MyBase.Read()
        If colDependedSources Is Nothing Then colDependedSources = PrepareDependedSources()
        Return MyBase.Read(colDependedSources)
    End Function

    Private Function PrepareDependedSources() As Collection
        Dim colDependedSources As New Collection
        For Each Table As String In New String() {"PersonalContractHolidays", "PersonalContractExtraHolidays", "PersonalContractFixedExtraHolidays", "PersonalContractNotWorkDays"}
            colDependedSources.Add(New BCSource With {.Table = Table, .StProcedure = "Get" & Table & " OIDR", .NotCreateRelation = True, .NotCreateConstraint = True})
        Next
        Return colDependedSources
    End Function

End Class
