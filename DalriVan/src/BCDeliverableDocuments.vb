''' <summary>
''' Holds a shared list of deliverable documents, keyed by OID plus Type. Registration drops entries
''' with an empty OID or Name, and on a repeated key it keeps the first entry. BCObjectEventArgs
''' carries a cancel flag, a view, an OIDR and an event GUID.
''' </summary>
Public Class BCDeliverableDocuments
    Public Shared Property DeliverableDocuments As New List(Of BCDeliverableDocument)

    Public Shared Sub RegisterDeliverableDocument(DeliverableDocument As BCDeliverableDocument)
        If DeliverableDocument.OID.Length = 0 Then Exit Sub
        If DeliverableDocument.Name.Length = 0 Then Exit Sub
        ' The same OID under two different Types yields two entries.
        Dim DDoc As BCDeliverableDocument = _
            DeliverableDocuments.Where(Function(d) d.OID = DeliverableDocument.OID AndAlso d.Type = DeliverableDocument.Type).Select(Function(d) d).FirstOrDefault
        If Not DDoc Is Nothing Then Exit Sub
        DeliverableDocuments.Add(DeliverableDocument)
    End Sub
End Class

Public Class BCDeliverableDocument
    Public Property TargetObjects As New List(Of String)
    Public Property OID As String
    ''' <summary>
    ''' Type starts as an empty string, so documents that never set it still compare equal on Type.
    ''' </summary>
    Public Property Type As String = String.Empty
    Public Property Name As String
    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class

Public Class BCObjectEventArgs
    Inherits EventArgs
    Public Property Cancel As Boolean
    Public Property View As Object
    Public Property OIDR As String
    Public Property EventGUID As Guid
End Class
