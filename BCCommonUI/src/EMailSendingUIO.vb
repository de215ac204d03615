' Represents the e-mail sending center as a desktop object whose printable document tags can be
' extended by other objects. PutViewToDeskTop opens an EmailCenterView backed by a new instance of
' this class. PrintableDocumentTags caches the base tags, then passes them through each registered
' extender of the O0002700 common view in turn.
Imports DalriVan
Imports BCSystem2007
Public Class EMailSendingUIO
    Inherits BCObjectUIO
    Implements IBCCommonOwnerView
    Private Const conEmailingTags = "EmailingTags"
    ''' <summary>
    ''' Filled on first access to PrintableDocumentTags, then replaced by each non-null extender
    ''' result, so it persists across calls.
    ''' </summary>
    Private mPrintableDocumentTags As documentTags
    ''' <summary>
    ''' Ignores all arguments and returns a new, empty instance.
    ''' </summary>
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCObjectUIO
        Dim obj As New EMailSendingUIO
        Return obj
    End Function


    Public Sub PutViewToDeskTop(ByVal ViewName As String, ByVal ExtenderOID As String) Implements IBCCommonOwnerView.PutViewToDeskTop
        ' The fixed OID O0002700 is the same key used for the icon and for the common-view lookup
        ' below.
        Dim NewView = New EmailCenterView With {.ExtenderOID = ExtenderOID, .BCObjectUIO = New EMailSendingUIO With {.Preview = My.Resources.con_mnu_EMailSendigCenter, .OID = "O0002700"}}
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = NewView, .OIDR = "EmailCenter"})
    End Sub
    Public Overrides Function GetIconKey(ByVal OType As String) As DalriVan.BCIcons
        Return MyBase.GetIconKey(OType)
    End Function
    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        Dim res As New BCIcons
        With res
            .Icon = "O0002700"
        End With
        Return res
    End Function
    Overrides ReadOnly Property PrintableDocumentTags(Optional ByVal IsOnlyDescription As Boolean = False) As BCSystem2007.documentTags
        Get
            ' Base tags are fetched only once, so the IsOnlyDescription value of the first call
            ' decides what is cached.
            If mPrintableDocumentTags Is Nothing Then mPrintableDocumentTags = MyBase.PrintableDocumentTags(IsOnlyDescription)
            ' Any other request runs the extenders again over the already extended cache.
            If IsOnlyDescription AndAlso mPrintableDocumentTags.ContainsPlainTags(conEmailingTags) Then Return mPrintableDocumentTags
            Dim ext As IBCCommonExtenderView
            Dim cv = BCCommonViews.GetBCCommonView("O0002700", "O0002700") ' Здесь ищется только представление по умолчанию. Но если таковых имеется несколько ...
            ' Without a registered common view there are no extenders, so the cached base tags
            ' are returned.
            If cv Is Nothing Then Return mPrintableDocumentTags
            For Each cve As BCCommonViewExtender In cv.RegisteredExtenders
                ext = TryCast(BCMainUI.GetObjectUI(cve.ExtenderOID), IBCCommonExtenderView)
                If Not ext Is Nothing Then
                    Dim objDoc = TryCast(ext, IBCObjectDocument)
                    If Not objDoc Is Nothing Then
                        Try
                            ' Each extender receives the tags produced so far, so with extenders A
                            ' then B the result is B applied to A's output; a Nothing result or an
                            ' exception keeps the previous tags.
                            Dim dt As documentTags = objDoc.GetPrintableDocumentTags(mPrintableDocumentTags, False)
                            If Not (dt Is Nothing) Then
                                mPrintableDocumentTags = dt
                            End If
                        Catch ex As Exception

                        End Try
                    End If
                End If
            Next
            Return mPrintableDocumentTags

        End Get
    End Property
End Class
