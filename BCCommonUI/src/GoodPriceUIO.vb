Imports BCSystem2007
Imports DalriVan

Public Class GoodPriceUIO
    Inherits BCSystem2007.BCObjectUIO

    Public Sub New()
        MyBase.New()
    End Sub

#Region "Standarts"

    Public Overrides Function GetBCObject(ByVal OIDR As String) As BCSystem2007.BCObjectUIO
        Return GetBCObject(OIDR, String.Empty, False)
    End Function

    ''' <summary>
    ''' Same loading rule as GoodPacksUIO: a new instance takes this one's OID, and an empty OIDR
    ''' falls back to it. OIDR must not be Nothing; a long OIDR without Fields returns Nothing.
    ''' </summary>
    Public Overrides Function GetBCObject(ByVal OIDR As String, OType As String, boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO

        Dim GoodPriceUIO As New GoodPriceUIO

        With GoodPriceUIO
            .OID = MyBase.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = MyBase.OID
            End If
        End With

        GoodPriceUIO.Read(boolWithoutDependedSources)

        If GoodPriceUIO.OIDR.Length > 8 AndAlso GoodPriceUIO.Fields Is Nothing Then
            Return Nothing
        End If

        Return GoodPriceUIO
    End Function

#End Region

End Class
