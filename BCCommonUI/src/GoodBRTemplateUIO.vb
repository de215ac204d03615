' Loads one record as a fresh instance: GetBCObject copies this object's OID into a new
' GoodBRTemplateUIO, sets its OIDR, calls Read on it and returns it, or returns Nothing when a
' long OIDR finds no Fields.
Imports BCSystem2007
Imports DalriVan

Public Class GoodBRTemplateUIO
    Inherits BCSystem2007.BCObjectUIO

    Public Sub New()
        MyBase.New()
    End Sub

#Region "Standarts"

    Public Overrides Function GetBCObject(ByVal OIDR As String) As BCSystem2007.BCObjectUIO
        Return GetBCObject(OIDR, String.Empty, False)
    End Function

    Public Overrides Function GetBCObject(ByVal OIDR As String, OType As String, boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO

        Dim GoodBRTemplateUIO As New GoodBRTemplateUIO

        With GoodBRTemplateUIO
            .OID = MyBase.OID
            ' OIDR must not be Nothing because its Length is read. An empty OIDR falls back to the
            ' OID itself.
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = MyBase.OID
            End If
        End With

        GoodBRTemplateUIO.Read(boolWithoutDependedSources)

        ' Only an OIDR longer than 8 characters can give Nothing. An 8-character value such as
        ' "O0000800" still returns the object when Read filled no Fields.
        If GoodBRTemplateUIO.OIDR.Length > 8 AndAlso GoodBRTemplateUIO.Fields Is Nothing Then
            Return Nothing
        End If

        Return GoodBRTemplateUIO
    End Function

#End Region

End Class
