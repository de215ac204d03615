' User control that edits a report's name and an optional header period filter. On load it copies
' the Name field into the text box, takes the first ReportFilters3 row flagged HeaderPeriod (by
' ParOrder), finds or creates its row in ReportFilterValues3, and parses the underscore-separated
' value into BcPeriod; with no such filter BcPeriod is hidden. The name is written back on leave,
' and period edits are written back as a value and caption. Both raise Changed with whether a name
' is entered. BCObjectUIO must be set before Load, because its setter caches the filter values
' table.
Option Strict On
Option Explicit On
Imports DalriVan
Imports DalriVan.Constants
Imports DalriVan.Extensions
Imports RepParameterList = BCSystem2007.IntegratorValueObjects3.ReportParamList2

Public Class ucStandardHeader
    Implements IReportHeader

    Private tblReportFilterValues As DataTable

    Dim _BCObjectUIO As BCReport3UIO

    Public Property BCObjectUIO() As BCReport3UIO
        Get

            Return _BCObjectUIO
        End Get
        Set(ByVal value As BCReport3UIO)
            _BCObjectUIO = value
            ' Caches the table that GetPeriodValueRow searches and appends to.
            tblReportFilterValues = BCObjectUIO.Ds.Tables("ReportFilterValues3")
        End Set
    End Property

    Dim _HeaderParameters As DataTable

    Public Property HeaderParameters() As DataTable
        Get
            Return _HeaderParameters
        End Get
        Set(ByVal value As DataTable)
            _HeaderParameters = value
        End Set
    End Property
    Event Changed(ByVal IsNameEntered As Boolean) Implements IReportHeader.Changed

    Private PeriodRow As DataRow
    Private boolChanging As Boolean

    Private Sub ucBROperHeader_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Suppresses write-back and Changed while the controls are filled; both exit paths reset
        ' it.
        boolChanging = True
        txtName.TextBox.Text = BCObjectUIO.Fields("Name").ToString
        Dim drs() As DataRow
        ' Isnull treats a missing flag as 0; only the first match by ParOrder is used.
        drs = BCObjectUIO.Ds.Tables("ReportFilters3").Select("Isnull(HeaderPeriod,0)=1", "ParOrder")
        If drs.Length = 0 Then
            BcPeriod.Visible = False
            boolChanging = False
            Return
        End If
        PeriodRow = drs(0)
        ' Adds a default row when none exists, so a new report starts with type 0 and today as
        ' both bounds.
        Dim dr As DataRow = GetPeriodValueRow()
        Dim s As String
        s = dr("Value").ToString
        ' Three parts give type, from and to; two give from and to only; one date sets both
        ' bounds.
        Dim Vals() As String = Split(s, "_")
        lblFilterCaption.Text = String.Format("({0})", drs(0)("Caption").ToString)
        If Vals.Length > 2 Then
            BcPeriod.DateFrom = Vals(1).ToDateTime(DateTime.MinValue)
            ' Larger dates, such as DateTime.MinValue's opposite extreme, are clamped to
            ' 12/31/9998 before assignment.
            If (Vals(2).ToDateTime(DateTime.MinValue)) > #12/31/9998# Then
                BcPeriod.DateTo = #12/31/9998#
            Else
            BcPeriod.DateTo = Vals(2).ToDateTime(DateTime.MinValue)
            End If
            ' The first part is the enumPeriod number written by UpdateObjectParametersForFilter.
            BcPeriod.PeriodType = CType(CInt(Vals(0)), enumPeriod)
        ElseIf Vals.Length = 2 Then
            BcPeriod.DateFrom = Vals(0).ToDateTime(DateTime.MinValue)
            BcPeriod.DateTo = Vals(1).ToDateTime(DateTime.MinValue)
        Else

            ' A single part that is not a date leaves BcPeriod at its defaults.
            If IsDate(Vals(0)) Then
                BcPeriod.DateFrom = Vals(0).ToDateTime(DateTime.MinValue)
                BcPeriod.DateTo = Vals(0).ToDateTime(DateTime.MinValue)
            End If
        End If

        boolChanging = False
    End Sub

    Private Sub txtName_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.Leave
        ' The name reaches the object only when focus leaves, not on each keystroke.
        BCObjectUIO.Fields("Name") = txtName.TextBox.Text
    End Sub
    Protected Sub OnChanged()
        If boolChanging Then Return

        ' The argument is True when any text is entered, whatever txtName.IsValid says.
        RaiseEvent Changed(txtName.TextBox.TextLength > 0)
    End Sub

    Private Sub txtName_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.ValueChanged
        If boolChanging Then Return
        OnChanged()
    End Sub
    Public Overridable Property IsNameValid() As Boolean Implements IReportHeader.IsNameValid
        Get
            ' Validity comes from txtName; the setter is ignored.
            Return txtName.IsValid
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property

    Private Sub UpdateObjectParametersForFilter()
        If boolChanging Then Return
        Dim row As DataRow = GetPeriodValueRow()
        If row Is Nothing Then Return
        ' Written in the three-part form that the load handler parses, with the period type as an
        ' integer.
        row("Value") = String.Format("{0}_{1}_{2}", CInt(BcPeriod.PeriodType), BcPeriod.DateFrom.Value.ToShortDateString, BcPeriod.DateTo.Value.ToShortDateString)
        row("CaptionValue") = String.Format("{0}-{1}", BcPeriod.DateFrom.Value.ToShortDateString, BcPeriod.DateTo.Value.ToShortDateString)
    End Sub

    Private Function GetPeriodValueRow() As DataRow
        If tblReportFilterValues Is Nothing Then Return Nothing
        ' Matches on the period filter's GUID; with no match a row is added with type 0 and today
        ' for both bounds.
        If tblReportFilterValues.Select(String.Format("ReportFilterGUID='{0}'", PeriodRow("GUID").ToString), String.Empty).Length = 0 Then
            Dim newRow As DataRow = tblReportFilterValues.Rows.Add
            With newRow
                .Item("GUID") = System.Guid.NewGuid
                .Item("ReportFilterGUID") = PeriodRow("GUID")
                .Item("Value") = String.Format("{0}_{1}_{2}", 0, DateAndTime.Today.ToShortDateString, DateAndTime.Today.ToShortDateString)
                .Item("CaptionValue") = String.Format("{0}-{1}", DateAndTime.Today.ToShortDateString, DateAndTime.Today.ToShortDateString)
            End With
            Return newRow
        Else
            ' Only the first matching row is returned, so any duplicates are ignored.
            Return tblReportFilterValues.Select(String.Format("ReportFilterGUID='{0}'", PeriodRow("GUID").ToString), String.Empty)(0)
        End If
    End Function

    ''' <summary>
    ''' Only changes made after loading are persisted and reported.
    ''' </summary>
    Private Sub BcPeriod_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles BcPeriod.ValueChanged
        If boolChanging Then Return
        UpdateObjectParametersForFilter()
        OnChanged()
    End Sub
End Class
