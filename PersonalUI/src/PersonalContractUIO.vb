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

    Private _PrintableDocumentTags As BCSystem2007.documentTags

    ''' <summary>The common tags, the contract row's (as its card labels them) and its employee's card tags.</summary>
    Public Overrides ReadOnly Property PrintableDocumentTags(Optional IsOnlyDescription As Boolean = False) As BCSystem2007.documentTags
        Get
            If _PrintableDocumentTags Is Nothing Then
                _PrintableDocumentTags = MyBase.PrintableDocumentTags(IsOnlyDescription)
            End If
            If IsOnlyDescription AndAlso _PrintableDocumentTags.ContainsPlainTags("PersonalContract") Then Return _PrintableDocumentTags

            Dim plainTags As New ObjectModel.Collection(Of BCSystem2007.documentTag)
            plainTags.Add(New BCSystem2007.documentTag With {.Description = "Sutarties Nr.", .FieldName = "Number"})
            plainTags.Add(New BCSystem2007.documentTag With {.Description = "Sutarties data", .FieldName = "ContractDate", .Format = "yyyy-MM-dd"})
            plainTags.Add(New BCSystem2007.documentTag With {.Description = "Galioja nuo", .FieldName = "ValidFromDate", .Format = "yyyy-MM-dd"})
            plainTags.Add(New BCSystem2007.documentTag With {.Description = "Dirba nuo", .FieldName = "WorkFromDate", .Format = "yyyy-MM-dd"})
            plainTags.Add(New BCSystem2007.documentTag With {.Description = "Bandomasis laik.", .FieldName = "TestPeriod"})
            plainTags.Add(New BCSystem2007.documentTag With {.Description = "Mėnesinė alga", .FieldName = "MonthTariff", .Format = "#0.00"})
            plainTags.Add(New BCSystem2007.documentTag With {.Description = "Valandinis įkainis", .FieldName = "HourTariff", .Format = "#0.00"})
            _PrintableDocumentTags.AddPlainTags(New BCSystem2007.documentPlainTags With {.Key = "PersonalContract", .Description = "Darbo sutartis", .plainTags = plainTags, .plainTagsRow = Fields})

            Dim Employee As BCObjectUIO = BCMainUI.GetObjectUIOtemp("O0100100" & Fields("UserID").ToString)
            _PrintableDocumentTags.AddPlainTags(Employee.PrintableDocumentTags(IsOnlyDescription).PlainTagsItem("PersonalCardCommon"))
            Return _PrintableDocumentTags
        End Get
    End Property

End Class
