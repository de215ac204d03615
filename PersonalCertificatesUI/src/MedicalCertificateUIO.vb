' Loads a medical certificate record together with one dependent child source of detrimental
' factors. GetBCObject builds a fresh instance from this object's OID and the given OIDR, then
' reads it. Read builds the dependent-source collection once per instance and caches it, unless
' the caller asks to skip dependents. Every certificate gets the same icon.
Imports DalriVan
Imports BCSystem2007

Public Class MedicalCertificateUIO
    Inherits BCObjectUIO

    Private colDependedSources As Collection


    Public Sub New()
        MyBase.New()
    End Sub

    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCObjectUIO
        Dim bcResult As New MedicalCertificateUIO()
        With bcResult
            .OID = Me.OID
            ' An empty OIDR falls back to this object's own OID.
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
            bcResult.Read(boolWithoutDependedSources)
            ' The record counts as missing only when OIDR is longer than eight characters and has
            ' no fields; a shorter key returns the instance even with no fields.
            If (bcResult.OIDR.Length > 8 AndAlso bcResult.Fields Is Nothing) Then
                GetBCObject = Nothing
                Exit Function
            End If
        End With
        GetBCObject = bcResult
    End Function

    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As BOResult
        If (boolWithoutDependedSources) Then
            Return MyBase.Read(False)
        End If

        ' Each instance made by GetBCObject starts with no cache, so it builds its own collection.
        If (colDependedSources Is Nothing) Then
            colDependedSources = PrepareDependedSources()
        End If
        Dim bcResult As BOResult = MyBase.Read(colDependedSources)
        If (bcResult.ErrCode = 0) Then
        End If
        Return bcResult
    End Function

    Private Function PrepareDependedSources() As Collection

        Dim obj As New Collection()
        Dim colBCSource As New BCSource
        colBCSource.Table = "PersonalSMedicalCertificateDetrimantalFactors"
        colBCSource.StProcedure = "GetMedicalCertificateDetrimentalFactors OIDR"
        ' Child rows link to the parent when MedicalSertificatesGUID equals the parent's GUID.
        colBCSource.ParentTable = "PersonalSMedicalCertificates"
        colBCSource.PrimaryKey = "GUID"
        colBCSource.ForeignKey = "MedicalSertificatesGUID"
        'Команду берем из ср. процедуры всех иерархических объектов GetMedicalCertificateDetrimentalFactors
        obj.Add(colBCSource)

        PrepareDependedSources = obj
    End Function

    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        ' Row is ignored, so every row gets ValidCertificate with an empty EIcon.
        Return New BCIcons() With {.EIcon = String.Empty, .Icon = "ValidCertificate"}
    End Function

    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        Return GetIconKey(Me.Fields)
    End Function


End Class
