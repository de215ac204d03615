''' <summary>
''' Addressee and Account are plain value holders: Addressee pairs a display name with an identifier
''' and shows only the name as text, while Account pairs an account number with its name.
''' </summary>
Public Class Addressee
#Region "Properties"
    Public Property Name As String
    Public Property OID As String
#End Region

#Region "Constructors"
    Public Sub New()
    End Sub

    Public Sub New(ByVal Name As String, ByVal FOID As String)
        Me.Name = Name
        Me.OID = FOID
    End Sub
#End Region

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class

Public Class Account
#Region "Properties"
    Public Property Account As String
    Public Property AccountName As String
#End Region

#Region "Constructors"
    Public Sub New()
    End Sub

    Public Sub New(ByVal AccountNumber As String, ByVal AccountName As String)
        Me.Account = AccountNumber
        Me.AccountName = AccountName
    End Sub
#End Region

    Public Overrides Function ToString() As String
        ' Both parts are joined by a single space, so number 271 with name Cash displays as "271
        ' Cash".
        Return String.Format("{0} {1}", Account, AccountName)
    End Function
End Class
