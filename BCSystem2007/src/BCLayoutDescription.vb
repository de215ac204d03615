''' <summary>
''' A layout (side view page) with its catalogues, as a module's DllHeader registers it.
''' </summary>
Public Class BCLayoutDescription

    Public Property ID As String = ""
    Public Property Icon As String = ""
    Public Property Name As String = ""
    Public Property SCName As String = ""

    ''' <summary>
    ''' BCCatalogueDescription objects, in the order they are added.
    ''' </summary>
    Public ReadOnly Property Catalogues As New Collection

    Public Function AddCatalogue(ByVal ID As String, ByVal Icon As String, ByVal Name As String, Optional ByVal SCName As String = "", Optional ByVal Settings As Object = Nothing) As BCCatalogueDescription
        Return AddCatalogue(New BCCatalogueDescription With {.ID = ID, .Icon = Icon, .Name = Name, .SCName = SCName, .Settings = Settings})
    End Function

    Public Function AddCatalogue(ByVal Catalogue As BCCatalogueDescription) As BCCatalogueDescription
        Catalogues.Add(Catalogue)
        Return Catalogue
    End Function

End Class
