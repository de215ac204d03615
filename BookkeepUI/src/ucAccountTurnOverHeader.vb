' Header control for an account turnover report that binds a name box and a period picker to the
' report object's data set. On load it finds the filter flagged as the header period, reads its
' stored value row and fills the picker from it. Later picker edits are written back into that
' row, and name edits go into the object's Name field. Each change raises Changed, which carries
' whether the name is non-empty.
Imports BCReport3UI
Imports DalriVan

Public Class ucAccountTurnOverHeader
    Implements IReportHeader


    Public BCObjectUIO As BCReport3UI.BCReport3UIO

    Const conPeriod As String = "Laikotarpis"
    Const conDate As String = "Data"

    Public tblReportFilterValues As DataTable

    Public Event Changed(setEnabled As Boolean) Implements IReportHeader.Changed

    ''' <summary>
    ''' The filter row flagged as the header period. It must be set before GetPeriodValueRow runs,
    ''' because that function reads its GUID.
    ''' </summary>
    Dim PeriodRow As DataRow
    ''' <summary>
    ''' True while Load fills the picker, so the picker's own change events do not write values back
    ''' halfway through.
    ''' </summary>
    Dim boolChanging As Boolean

    Private Sub bcPeriod_ValueChanged(sender As Object, e As System.EventArgs) Handles bcPeriod.ValueChanged
        UpdateObjectParametersForFilter()
        OnChanged()
    End Sub

    Public Property IsNameValid As Boolean Implements IReportHeader.IsNameValid
        Get
            Return txtName.IsValid
        End Get
        Set
        End Set
    End Property

    Private Sub ucAccountTurnOverHeader_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        boolChanging = True
        txtName.TextBox.Text = BCObjectUIO.Fields("Name").ToString()
        tblReportFilterValues = BCObjectUIO.Ds.Tables("ReportFilterValues3")
        ' When several filters carry the header period flag, only the one with the lowest ParOrder
        ' is used.
        Dim Rows() As DataRow = BCObjectUIO.Ds.Tables("ReportFilters3").
                        Select("Isnull(HeaderPeriod,0)=1", "ParOrder")
        If Rows.Length = 0 Then
            bcPeriod.Visible = False
            Exit Sub
        Else
            PeriodRow = Rows(0)
            Dim FiltersDefaultValue As String
            Dim ValueRow As DataRow = GetPeriodValueRow()
            FiltersDefaultValue = ValueRow("Value").ToString()
            ' A stored value splits into type_from_to (three parts), from_to (two parts, as in the
            ' default row), or one date used for both ends.
            Dim Param() = Split(FiltersDefaultValue, "_")
            If Param.Length > 2 Then
                bcPeriod.DateFrom = Param(1).ToDateTime(Date.MinValue)
                ' End dates later than 9998-12-31 are clamped to that date before they reach the
                ' picker.
                If Param(2).ToDateTime(Date.MinValue) > New Date(9998, 12, 31) Then
                    bcPeriod.DateTo = New Date(9998, 12, 31)
                Else
                    bcPeriod.DateTo = Param(2).ToDateTime(Date.MinValue)
                End If
                bcPeriod.PeriodType = Param(0)
            ElseIf Param.Length = 2 Then
                bcPeriod.DateFrom = Param(0).ToDateTime(Date.MinValue)
                bcPeriod.DateTo = Param(1).ToDateTime(Date.MinValue)
            ElseIf IsDate(Param(0)) Then
                bcPeriod.DateFrom = Param(0).ToDateTime(Date.MinValue)
                bcPeriod.DateTo = Param(0).ToDateTime(Date.MinValue)
            End If
        End If
        boolChanging = False
    End Sub

    Protected Sub OnChanged()
        ' The argument is True only when the name box has text, so listeners can turn saving on or
        ' off.
        RaiseEvent Changed(txtName.TextBox.TextLength > 0)
    End Sub

    Private Sub txtName_Leave(sender As Object, e As System.EventArgs) Handles txtName.Leave
        ' The name reaches the report object only when focus leaves the box, not on every
        ' keystroke.
        BCObjectUIO.Fields("Name") = txtName.TextBox.Text
    End Sub

    Private Sub txtName_ValueChanged(sender As Object, e As System.EventArgs) Handles txtName.ValueChanged
        OnChanged()
    End Sub

    Private Sub UpdateObjectParametersForFilter()
        If boolChanging Then Exit Sub
        Dim ValueRow As DataRow = GetPeriodValueRow()
        If ValueRow Is Nothing Then Exit Sub
        With ValueRow
            ' Written in the same type_from_to form that Load parses, so the value survives a
            ' reload.
            .Item("Value") = String.Format("{0}_{1}_{2}", CInt(bcPeriod.PeriodType), bcPeriod.DateFrom.Value.ToShortDateString, bcPeriod.DateTo.Value.ToShortDateString)
            .Item("CaptionValue") = String.Format("{0}-{1}", bcPeriod.DateFrom.Value.ToShortDateString, bcPeriod.DateTo.Value.ToShortDateString)
        End With
    End Sub

    Private Function GetPeriodValueRow() As DataRow
        Dim ValueRow As DataRow
        If tblReportFilterValues Is Nothing Then Return Nothing
        ' If no value row exists for the period filter yet, one is added whose period runs from
        ' today to today.
        If tblReportFilterValues.Select(String.Format("ReportFilterGUID='{0}'", PeriodRow.Item("GUID").ToString), String.Empty).Length = 0 Then
            ValueRow = tblReportFilterValues.Rows.Add
            With ValueRow
                .Item("GUID") = Guid.NewGuid
                .Item("ReportFilterGUID") = PeriodRow.Item("GUID")
                .Item("Value") = String.Format("{0}_{1}", Today.ToShortDateString, Today.ToShortDateString)
                .Item("CaptionValue") = String.Format("{0}-{1}", Today.ToShortDateString, Today.ToShortDateString)
            End With
        Else
            ValueRow = tblReportFilterValues.Select(String.Format("ReportFilterGUID='{0}'", PeriodRow.Item("GUID").ToString), String.Empty)(0)
        End If
        Return ValueRow
    End Function

End Class
