' Exposes the catalogue names as a string Collection through a get-only property.
Imports System
Imports System.Collections.ObjectModel

Public Interface IDeskTopCatalogues

  ReadOnly Property Catalogues() As Collection(Of String)

End Interface
