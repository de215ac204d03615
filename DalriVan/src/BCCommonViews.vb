''' <summary>
''' Keeps a shared, process-wide registry of views, each identified by view name plus owner OID and
''' carrying its own list of extenders. RegisterView adds a bare view. RegisterViewExtender creates
''' the view if needed, then adds the extender when its OID is new and any security check passes.
''' PutViewToDeskTop works only on a view already registered by one of those calls: it looks up the
''' view, resolves the owner object through RootBCSystem, and forwards the request to that owner.
''' </summary>
Public Class BCCommonViews
    Protected Shared Property Views As New List(Of BCCommonView)

    Public Shared Sub PutViewToDeskTop(ViewName As String, ViewOwnerOID As String, ExtenderOID As String)
        ' The match needs both name and owner, so one view name under two owners gives two
        ' separate entries.
        Dim oView As BCCommonView = Views.Where(Function(v) v.ViewName = ViewName AndAlso v.ViewOwnerOID = ViewOwnerOID).Select(Function(v) v).FirstOrDefault
        If oView Is Nothing Then Exit Sub
        Dim oViewOwner As IBCCommonOwnerView = TryCast(RootBCSystem.GetBCObjectUI(oView.ViewOwnerOID), IBCCommonOwnerView)
        ' This also returns quietly when the owner object does not implement IBCCommonOwnerView,
        ' so callers cannot tell a missing view from an unsuitable owner.
        If oViewOwner Is Nothing Then Exit Sub
        Try
            oViewOwner.PutViewToDeskTop(ViewName, ExtenderOID)
        Catch ex As Exception
            ' The exception is traced and swallowed, so any failure inside the owner never reaches
            ' the caller.
            System.Diagnostics.Trace.TraceError("PutViewToDeskTop failed for view '" & ViewName & "': " & ex.ToString())
        End Try
    End Sub

    Public Shared Sub RegisterView(ViewName As String, ViewOwnerOID As String)
        Dim oView As BCCommonView = Views.Where(Function(v) v.ViewName = ViewName AndAlso v.ViewOwnerOID = ViewOwnerOID).Select(Function(v) v).FirstOrDefault
        ' A repeat registration is ignored, which leaves the existing entry and its extenders in
        ' place.
        If Not oView Is Nothing Then Exit Sub

        Views.Add(New BCCommonView With {.ViewName = ViewName, .ViewOwnerOID = ViewOwnerOID})
    End Sub

    Public Shared Sub RegisterViewExtender(ViewName As String, ViewOwnerOID As String, ExtenderOID As String, Caption As String, Optional SecIDComponent As String = "")
        Dim oView As BCCommonView = Views.Where(Function(v) v.ViewName = ViewName AndAlso v.ViewOwnerOID = ViewOwnerOID).Select(Function(v) v).FirstOrDefault
        ' Registering an extender also registers its view, so callers need not call RegisterView
        ' first.
        If oView Is Nothing Then
            oView = New BCCommonView With {.ViewName = ViewName, .ViewOwnerOID = ViewOwnerOID}
            Views.Add(oView)
        End If
        ' Extenders are told apart only by ExtenderOID within this view, and a repeat keeps the
        ' first Caption.
        Dim VE As BCCommonViewExtender = oView.RegisteredExtenders.Where(Function(v) v.ExtenderOID = ExtenderOID).Select(Function(v) v).FirstOrDefault
        If VE Is Nothing Then
            ' With the default empty SecIDComponent no permission check runs; if the check fails,
            ' only the extender is skipped, and a view created just above stays registered.
            If SecIDComponent.Length > 0 Then
                If Not RootBCSystem.BCSecurity.IsPermission(SecIDComponent) Then Exit Sub

            End If
            oView.RegisteredExtenders.Add(New BCCommonViewExtender With {.ExtenderOID = ExtenderOID, .Caption = Caption})
        End If
    End Sub

    Public Shared Function GetBCCommonView(ViewName As String, ViewOwnerOID As String) As BCCommonView
        ' Returns Nothing when no view matches both name and owner.
        Return Views.Where(Function(v) v.ViewName = ViewName AndAlso v.ViewOwnerOID = ViewOwnerOID).Select(Function(v) v).FirstOrDefault
    End Function
End Class

Public Class BCCommonView
    Public Structure ViewEmailSendingFilters
        Public booAllEmails As Boolean
        Public booOnlySentEmails As Boolean
        Public booOnlyNotSentEmails As Boolean
        Public ShowOnlyWithDeliveryByEmail As Boolean
        Public Period As Object
    End Structure
    Public Structure ViewHystoryFilters
        Public ActionByUserOIDR As String
        Public Action As Integer
        Public Period As Object
    End Structure
    Public Delegate Sub callbackViewDelegateDS(View As Object, ds As DataSet)
    Public Delegate Sub callbackViewDelegateTable(View As Object, ds As DataTable)
    Public Property ViewName As String
    Public Property ViewOwnerOID As String
    ''' <summary>
    ''' Each view gets its own list at construction, and callers can change the list's contents but
    ''' not replace it.
    ''' </summary>
    Public ReadOnly Property RegisteredExtenders As New List(Of BCCommonViewExtender)

End Class

Public Class BCCommonViewExtender
    Public Property ExtenderOID As String
    Public Property Caption As String
    ''' <summary>
    ''' Returns Caption, so an extender shows its caption wherever it is turned into text.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Caption
    End Function
End Class
