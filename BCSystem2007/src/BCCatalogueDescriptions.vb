Imports System.Collections.ObjectModel

''' <summary>
''' Defines general structure type for FrameWork Catalogues
''' </summary>
Public Class BCCatalogueDescriptions


#Region " Properties "

    Private _BCCatalogues As Collection(Of BCCatalogueDescription) = Nothing
    Public ReadOnly Property BCCatalogues() As Collection(Of BCCatalogueDescription)
        Get
            ' Created on first read, so this property never returns Nothing.
            If _BCCatalogues Is Nothing Then
                _BCCatalogues = New System.Collections.ObjectModel.Collection(Of BCCatalogueDescription)
            End If
            Return _BCCatalogues
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Returns the first entry with this GUID, or Nothing if none matches. It reads through
    ''' the BCCatalogues property, so it can be called at any time.
    ''' </summary>
    Public Function GetBCCatalogueDescriptionsByGUID(ByVal GUID As Guid) As BCCatalogueDescription
        Return (From cat In BCCatalogues _
                Where cat.GUID = GUID _
                Select cat).FirstOrDefault
    End Function

End Class
