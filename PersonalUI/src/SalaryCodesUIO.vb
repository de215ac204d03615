' Reads salary-code business objects through the BCObjectUIO base and picks their icons.
' GetBCObject makes a fresh instance that keeps this object's OID, reads it and can return Nothing
' when no record loads. Read caches its dependent-source collection in a field. The GetIconKey
' overloads all narrow down to the OType string.
Imports BCSystem2007
Imports DalriVan


Public Class SalaryCodesUIO
    Inherits BCObjectUIO

    Private colDependedSources As Collection

#Region " BCObjectUIO Functions "

    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCObjectUIO
        Dim BO As New SalaryCodesUIO()

        With BO
            .OID = Me.OID
            ' An empty OIDR falls back to this object's own OID.
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
            BO.Read(boolWithoutDependedSources)
            ' Nothing is returned only when OIDR is longer than 8 characters. A shorter key
            ' returns the instance even with no Fields.
            If BO.OIDR.Length > 8 AndAlso BO.Fields Is Nothing Then
                Return Nothing
            End If
        End With
        Return BO
    End Function

    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As BOResult

        If boolWithoutDependedSources Then
            Return MyBase.Read(False)
        End If

        ' Built once per instance and reused by later Read calls.
        If colDependedSources Is Nothing Then
            colDependedSources = PrepareDependedSources()
        End If
        Dim Res As BOResult = MyBase.Read(colDependedSources)

        If Res.ErrCode = 0 Then

        End If
        Return Res
    End Function

    Private Function PrepareDependedSources() As Collection
        Dim col As New Collection
        Return col
    End Function

    Overloads Overrides Function GetIconKey(ByVal Row As DataRow) As BCIcons
        Return GetIconKey(Row("OType").ToString())
    End Function

    Overloads Overrides Function GetIconKey(ByVal OType As String) As BCIcons
        ' Only OTypes "0", "1" and "2" get the SalaryCodes icon, with an empty EIcon. Any other
        ' value goes to the base with an empty string.
        Select Case OType.ToUpper()
            Case "0", "1", "2"
                Dim BCIC As New BCIcons
                BCIC.EIcon = String.Empty
                BCIC.Icon = "SalaryCodes"
                Return BCIC
            Case Else
                Return MyBase.GetIconKey(String.Empty)
        End Select
    End Function

    Overloads Overrides Function GetIconKey() As BCIcons
        Return GetIconKey(MyBase.Fields)
    End Function

#End Region

End Class
