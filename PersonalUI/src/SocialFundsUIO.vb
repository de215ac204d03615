' Loads social fund records as business objects and drives the server-side monthly sum calculation
' for one user. Read adds one dependent source, so each load also fills a SocialFundUserSums table
' from a stored procedure, placed under SocialFundUsers, and caches that source list. GetBCObject
' builds a fresh instance with this object's OID and reads it. CalculateSocialFunds uses that to
' load a user's record before choosing a server procedure, passing arguments as one
' comma-separated string with dates as quoted current-culture short dates.
Imports BCSystem2007
Imports DalriVan

Public Class SocialFundsUIO
    Inherits BCObjectUIO

    ''' <summary>
    ''' Built on the first dependent read and reused afterwards, so PrepareDependedSources runs at
    ''' most once per instance.
    ''' </summary>
    Private colDependedSources As Collection

    Public Overrides Function GetBCObjectList(ByVal OIDR As String, ByVal Params As String) As DalriVan.BOResult

    End Function

    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BOResult

    End Function

    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO

        Dim ctrl As New SocialFundsUIO
        With ctrl
            .OID = Me.OID
            ' An empty OIDR falls back to this object's OID.
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
            ctrl.Read(boolWithoutDependedSources)
            ' When OIDR is longer than 8 characters and the read left Fields as Nothing, the
            ' caller gets Nothing instead of an empty object.
            If ctrl.OIDR.Length > 8 AndAlso ctrl.Fields Is Nothing Then Return Nothing
        End With
        Return ctrl
    End Function

    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
        ' Reads without the SocialFundUserSums source.
        If boolWithoutDependedSources Then Return MyBase.Read()
        If colDependedSources Is Nothing Then colDependedSources = Me.PrepareDependedSources()
        Return MyBase.Read(colDependedSources)
    End Function

    Private Function PrepareDependedSources() As Collection
        PrepareDependedSources = New Collection
        Dim oSource As BCSource
        oSource = New BCSource
        oSource.Table = "SocialFundUserSums"
        oSource.StProcedure = "GetSFUserSums OIDR"
        oSource.NotCreateRelation = True
        oSource.NotCreateConstraint = True
        oSource.ParentTable = "SocialFundUsers"
        oSource.PrimaryKey = "GIUD"
        oSource.ForeignKey = "SocialFundUserGuid"
        PrepareDependedSources.Add(oSource)
    End Function

    Public Function GetSocialFundsData(ByVal UserID As Integer, ByVal DateE As Date) As DataTable
        Dim res As DalriVan.BOResult = Me.Properties("GetSocialFundsData", UserID.ToString & ",'" & DateE.ToShortDateString & "'")
        If res.ErrCode = 0 Then
            Return res.Table
        End If
        Return Nothing
    End Function
    Public Sub CalculateSocialFunds(ByVal UserID As Integer, ByVal DateEnd As Date, ByVal UsrFullName As String)
        Dim res As DalriVan.BOResult = BCMainUI.Properties("DO0100100_GetSocialFunds", "'O0100100" & UserID.ToString & "'")
        If res.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(res.ErrDescription)
            Exit Sub
        End If
        Dim dt As DataTable = res.Table
        ' No matching record means no calculation and no message.
        If dt.Rows.Count = 0 Then Exit Sub
        res = Nothing
        Dim bcO As BCObjectUIO = Me.GetBCObject(CStr(dt.Rows(0)("OIDR")))
        If bcO Is Nothing Then Exit Sub
        ' If no sum period starts on or before DateEnd, the calculated sum for that date is
        ' deleted; otherwise the monthly sum is requested only when some period is still open at
        ' DateEnd, with DateTo on or after it or null.
        Dim arr() As DataRow = bcO.Ds.Tables("SocialFundUserSums").Select("DateFrom <='" & DateEnd.ToShortDateString & "'")
        If arr.Length = 0 Then
            res = Me.Properties("DeleteSFCalculatedSum", UserID.ToString & ",'" & DateEnd.ToShortDateString & "'")
            If res.ErrCode <> 0 Then
                BCMainUI.MessageExclamation(res.ErrDescription)
            End If
            res = Nothing
        Else
            arr = bcO.Ds.Tables("SocialFundUserSums").Select("DateTo >='" & DateEnd.ToShortDateString & "' OR DateTo IS NULL ")
            If arr.Length > 0 Then
                ' Single quotes in the name are doubled so it fits inside the quoted argument.
                res = Me.Properties("GetMonthlySocialFundSum", UserID.ToString & ",'" & DateEnd.ToShortDateString & "','" & Replace(UsrFullName, "'", "''") & "'")
                If res.ErrCode <> 0 Then
                    BCMainUI.MessageExclamation(res.ErrDescription)
                End If
                res = Nothing
            End If
        End If
    End Sub


End Class
