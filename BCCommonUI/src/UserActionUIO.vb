' Wraps the user action center for the desktop: PutViewToDeskTop builds a UserActionCenterView
' around a new preconfigured instance and raises the add-to-desktop event, while GetIconKey
' reports an icon keyed by the same OID.
Imports BCSystem2007
Imports DalriVan
Public Class UserActionUIO
    Inherits BCObjectUIO
    Implements IBCCommonOwnerView
    Public Sub New()
    End Sub

    ''' <summary>
    ''' Ignores all three arguments, so every call yields a new, unconfigured instance.
    ''' </summary>
    Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCObjectUIO
        Return New UserActionUIO
    End Function

    Public Sub PutViewToDeskTop(ByVal ViewName As String, ByVal ExtenderOID As String) Implements IBCCommonOwnerView.PutViewToDeskTop
        ' UIO oid degisince lutfen degistir(lutfen)
        Dim c As New UserActionCenterView() With {.ExtenderOID = ExtenderOID, .BCObjectUIO = New UserActionUIO With {.Preview = My.Resources.con_mnu_UserActionCenter, .OID = "O0002800"}}

        ' Passes the view as the event's Form under the fixed key UserActionCenter.
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = c, .OIDR = "UserActionCenter"})
    End Sub

    Public Overrides Function GetIconKey(ByVal OType As String) As BCIcons
        Return MyBase.GetIconKey(OType)
    End Function
    Public Overrides Function GetIconKey() As BCIcons
        Dim a As New BCIcons

        With a
            ' Same string as the OID given to the view's object in PutViewToDeskTop.
            .Icon = "O0002800"
        End With

        Return a
    End Function
End Class
