' Loads a firm contact record through the shared BCObjectUIO machinery and supplies this type's
' fixed icon. GetBCObject and GetBCObjectUIOWithErrors build a new instance, copy identifiers onto
' it and call Read, which pulls in dependent child tables unless the caller asks for a plain read.
' The dependent-source collection is built lazily once per instance and reused on later reads.
Imports System.Data
Imports DalriVan
Imports BCSystem2007

Public Class firmContactsUIO
    Inherits BCObjectUIO

    Private colDependedSources As Collection

    Private Shared _MyIcon As BCIcons

    ''' <summary>
    ''' Runs once for the type, so every instance shares the same icon values.
    ''' </summary>
    Shared Sub New()
        _MyIcon.EIcon = String.Empty
        _MyIcon.Icon = "Person"
    End Sub

    Public Overrides Function GetBCObject( _
                    ByVal OIDR As String, _
                    ByVal OType As String, _
                    ByVal boolWithoutDependedSources As Boolean) As BCObjectUIO
        Dim retVal As BCObjectUIO
        ' Only the loaded object is kept; the error code and description from the result are
        ' dropped here.
        Dim boResult As BCObjectUIOResult = GetBCObjectUIOWithErrors(OIDR, OType, boolWithoutDependedSources)
        retVal = boResult.BCObjectUIO

        ' Nothing is returned only when OIDR is longer than 8 characters and no row loaded; a
        ' shorter OIDR with no row still comes back as an object.
        If retVal.OIDR.Length > 8 AndAlso IsNothing(retVal.Row) Then
            Return Nothing
        Else
            Return retVal
        End If

    End Function

    Public Overrides Function GetBCObjectUIOWithErrors( _
                    ByVal OIDR As String, _
                    ByVal OType As String, _
                    Optional ByVal boolWithoutDependedSources As Boolean = False _
                    ) As DalriVan.BCObjectUIOResult
        Dim retVal As New firmContactsUIO

        ' The new instance takes the OID of the instance this method is called on, and an empty
        ' OIDR argument falls back to that OID.
        retVal.OID = OID
        If OIDR.Length > 0 Then
            retVal.OIDR = OIDR
        Else
            retVal.OIDR = OID
        End If

        Dim res As BOResult = retVal.Read(boolWithoutDependedSources)
        Dim boResult As New BCObjectUIOResult

        boResult.ErrCode = res.ErrCode
        boResult.ErrDescription = res.ErrDescription

        boResult.BCObjectUIO = retVal

        Return boResult

    End Function


    Public Overrides Function Properties( _
                ByVal PropertyName As String, _
                ByVal ParamArray par() As Object) As BOResultCommon


        Select Case PropertyName
            Case "GetNewContact"
                Dim res As New BOResultCommon
                With res
                    ' par(0) must exist and convert with CInt, otherwise this throws instead of
                    ' returning an error code.
                    .BCProperty = FirmView.ShowContact(Nothing, CInt(par(0)))
                    .ErrCode = 0
                End With
                Return res
            Case Else
                Return MyBase.Properties(PropertyName, par)
        End Select

    End Function

    Public Overloads Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
        If boolWithoutDependedSources Then
            Return MyBase.Read(False)
        Else
            ' Built on first use and cached in the field, so later reads on the same instance
            ' reuse it.
            If colDependedSources Is Nothing Then
                colDependedSources = PrepareDependedSources()
            End If
            Dim res As BOResult = MyBase.Read(colDependedSources)
            If res.ErrCode = 0 Then
            End If
            Return res
        End If
    End Function

    Private Function PrepareDependedSources() As Collection
        Dim retVal As New Collection
        Dim src As New DalriVan.BCSource
        With src
            .Table = "FirmContactPhones"
            .StProcedure = "GetContactPhones OIDR"
            .ParentTable = "FirmContacts"
            .PrimaryKey = "ID"
            .ForeignKey = "FirmContactID"
            .NotCreateRelation = True
            .AutoincremetCreateConstraint = True
        End With
        retVal.Add(src)
        With src
            .Table = "FirmContactEmails"
            .StProcedure = "GetContactEmails OIDR"
            .ParentTable = "FirmContacts"
            .PrimaryKey = "ID"
            .ForeignKey = "FirmContactID"
            .NotCreateRelation = True
            .AutoincremetCreateConstraint = True
        End With
        retVal.Add(src)
        Return retVal

    End Function

    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        Return GetIconKey(Row)
    End Function

    ''' <summary>
    ''' The row is ignored; every contact gets the same shared icon.
    ''' </summary>
    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        Return _MyIcon
    End Function

End Class
