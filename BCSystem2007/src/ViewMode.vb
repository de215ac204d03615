' Holds the date filter used for views, either a count of days back from today or an explicit
' from/to period. GetViewMode reads the stored setting once, parses it with GetViewModeFromParam
' and caches it in ReturnTypeViewMode. Show opens frmViewModeDlg filled from a typeViewMode and,
' on OK, replaces that cache with the parsed dialog result, so later GetViewMode calls return it
' without reading the setting again.
#Region " Imports "

Option Explicit On 

#End Region

Partial Public Class ViewMode

#Region " Enumerations "


    ''' <summary>
    ''' When boolByPeriod is True the explicit DateFrom/DateTo apply and ViewDays stays 0; otherwise
    ''' both dates are derived from ViewDays and today.
    ''' </summary>
    Public Structure typeViewMode
        Public DateFrom As Date
        Public DateTo As Date
        Public ViewDays As Integer
        Public boolByPeriod As Boolean
        Public ViewMode As enumViewMode
    End Structure

    Public Enum enumViewMode
        ByDate
        ByFirm
        ByUser
        ''' <summary>
        ''' The extra members are aliases, so each one equals one of the three base values.
        ''' </summary>
        Date_ = ByDate : Firm = ByFirm : User = ByUser
        ViewByDate = ByDate : ViewByFirm = ByFirm : ViewByUser = ByUser
        egDATE = ByDate : egFIRM = ByFirm : egUSER = ByUser
    End Enum
#End Region

    Private Const conReg_MainUI As String = "MainUI"
    Private Const conReg_Key_ViewDays As String = "Preview"
    Private Const conDelimiter As String = "_"
    Public Shared ReturnTypeViewMode As typeViewMode
    Private Shared IsIntialized As Boolean = False
    Public Shared Function GetViewMode() As typeViewMode
        If Not IsIntialized Then
            ' When nothing is stored yet, the default "3000" gives the last 3000 days.
            ReturnTypeViewMode = GetViewModeFromParam(BCSystem.BCSettings.GetBCSettings(conReg_MainUI, conReg_Key_ViewDays, "3000", DalriVan.IBCSettings.conSaveSettings.Registry))
            IsIntialized = True
        End If

        Return ReturnTypeViewMode
    End Function

    ''' <summary>
    ''' Param is a day count ("30": the last 30 days up to today) or a period "from_to", as
    ''' frmViewModeDlg.ReturnParam gives it.
    ''' </summary>
    Public Shared Function GetViewModeFromParam(ByVal Param As String) As typeViewMode
        Dim Result As New typeViewMode
        Dim Parts() As String = Split(Param, conDelimiter)
        If Parts.Length > 1 Then
            Result.boolByPeriod = True
            ' CDate parses with the current culture, the same culture the dialog used when it
            ' joined the two dates into text.
            Result.DateFrom = CDate(Parts(0))
            Result.DateTo = CDate(Parts(1))
        Else
            ' Val reads leading digits and returns 0 for text that is not numeric, which leaves a
            ' range of today only. For example, "30" gives DateFrom as today minus 30 days.
            Result.ViewDays = CInt(Val(Param))
            Result.DateTo = Date.Today
            Result.DateFrom = Date.Today.AddDays(-Result.ViewDays)
        End If
        Return Result
    End Function


    Public Shared Function Show() As Boolean
        Return Show(GetViewMode)
    End Function
    Public Shared Function Show(ByVal ViewMode As typeViewMode) As Boolean
        Using frmVMDlg As New frmViewModeDlg
        With frmVMDlg
            .ViewDays = ViewMode.ViewDays
            .DateFrom = ViewMode.DateFrom
            .DateTo = ViewMode.DateTo
            .boolByPeriod = ViewMode.boolByPeriod
            .ShowDialog()
            If .boolOK Then
                ' Only the cache changes here; the dialog's own buttons decide whether the setting
                ' is written.
                ReturnTypeViewMode = GetViewModeFromParam(.ReturnParam)
                Return True
            Else
                Return False
            End If

        End With
        End Using
    End Function

  
End Class
