Imports System.Windows.Forms

''' <summary>
''' Base for report filter panels. It reads and writes filter values by ParOrder or Name, and raises
''' ValueChanged.
''' </summary>
Public Class ucBaseFilter

    Private tblFilters As DataTable
    Private tblReportFilterValues As DataTable
#Region "Properties"

    Private _BCObjectUIO As BCReport3UIO
#Region "Binding Property"

    Protected Friend boolChanging As Boolean = True

#End Region


    Public Property ucBCObjectUIO() As BCReport3UIO
        Get
            Return _BCObjectUIO
        End Get
        Set(ByVal value As BCReport3UIO)
            _BCObjectUIO = value
            ' Both tables are read here, so this property must be set before any UpdateParameter
            ' or GetParameter call. Setting it to Nothing throws.
            tblFilters = _BCObjectUIO.ReportFilters
            tblReportFilterValues = value.Ds.Tables("ReportFilterValues3")
        End Set
    End Property

    Private _ParentControl As frmReport3Settings
    Public Property ParentControl() As frmReport3Settings
        Get
            Return _ParentControl
        End Get
        Set(ByVal value As frmReport3Settings)
            _ParentControl = value
        End Set
    End Property
#End Region

#Region "Update Parameter"
    Public Sub UpdateParameter(ByVal ParameterNumber As Integer, ByVal Value As String, ByVal CaptionValue As String)
        Dim FilterRows As DataRow()
        FilterRows = tblFilters.Select(String.Format("ParOrder = {0}", ParameterNumber))
        ' An ambiguous or missing filter is ignored silently, and no value row is written.
        If FilterRows.Length > 1 Then
            '...If we have two filters with the same ParOrder, then we can return nothing because we can't know which filter we need to return
            Exit Sub
        End If
        If FilterRows.Length = 0 Then
            '...If we don't find the filter then also exit of procedure
            Exit Sub
        End If
        '...If we find parameter then update him
        UpdateParameterLocally(FilterRows(0), Value, CaptionValue)
    End Sub

    Public Sub UpdateParameter(ByVal ParameterName As String, ByVal Value As String, ByVal CaptionValue As String)
        Dim FilterRows As DataRow()
        ' Quotes in the name are doubled so an apostrophe cannot break the filter expression;
        ' Nothing is looked up as an empty name.
        FilterRows = tblFilters.Select(String.Format("Name = '{0}'", If(ParameterName, String.Empty).Replace("'", "''")))
        If FilterRows.Length > 1 Then
            '...If we have two filters with the same Name, then we can return nothing because we can't know which filter we need to return
            Exit Sub
        End If
        If FilterRows.Length = 0 Then
            '...If we don't find the filter then also exit of procedure
            Exit Sub
        End If
        '...If we find parameter then update him
        UpdateParameterLocally(FilterRows(0), Value, CaptionValue)


    End Sub

    Private Sub UpdateParameterLocally(ByVal FilterRow As DataRow, ByVal Value As String, ByVal CaptionValue As String)
        Dim ValueRows As DataRow()
        Dim ValueRow As DataRow
        ' CurrentRows skips deleted value rows, so a deleted value is never reused. If several
        ' value rows match, only the first is updated.
        ValueRows = tblReportFilterValues.Select(String.Format("ReportFilterGUID='{0}'", FilterRow("GUID").ToString), String.Empty, DataViewRowState.CurrentRows)
        If ValueRows.Length > 0 Then
            ValueRow = ValueRows(0)
        Else
            ' With no current value row for this filter, a new one is added with its own GUID and
            ' linked to the filter's GUID.
            ValueRow = tblReportFilterValues.Rows.Add()
            ValueRow("GUID") = Guid.NewGuid
            ValueRow("ReportFilterGUID") = FilterRow("GUID")
        End If
        ValueRow("Value") = Value
        ValueRow("CaptionValue") = CaptionValue
    End Sub
#End Region

#Region "Get Parameter"
    Public Function GetParameter(ByVal ParameterNumber As Integer) As ReportParameter
        Dim FilterRows As DataRow()
        ' Callers always get an object back: an empty value and caption means the filter is
        ' missing, duplicated or has no value.
        Dim Parameter As New ReportParameter
        Parameter.CaptionValue = String.Empty
        Parameter.Value = String.Empty
        FilterRows = tblFilters.Select(String.Format("ParOrder = {0}", ParameterNumber))

        If FilterRows.Length > 1 Then
            '...If we have two filters with the same ParOrder, then we can return nothing because we can't know which filter we need to return
            Return Parameter
        End If
        If FilterRows.Length = 0 Then
            '...If we don't find the filter then also exit of procedure
            Return Parameter
        End If
        Return GetParameterLocally(FilterRows(0))
    End Function

    Public Function GetParameter(ByVal ParameterName As String) As ReportParameter
        Dim FilterRows As DataRow()
        Dim Parameter As New ReportParameter
        Parameter.CaptionValue = String.Empty
        Parameter.Value = String.Empty
        FilterRows = tblFilters.Select(String.Format("Name = '{0}'", If(ParameterName, String.Empty).Replace("'", "''")))

        If FilterRows.Length > 1 Then
            '...If we have two filters with the same Name, then we can return nothing because we can't know which filter we need to return
            Return Parameter
        End If
        If FilterRows.Length = 0 Then
            '...If we don't find the filter then also exit of procedure
            Return Parameter
        End If
        Return GetParameterLocally(FilterRows(0))
    End Function

    Private Function GetParameterLocally(ByVal FilterRow As DataRow) As ReportParameter
        Dim Parameter As New ReportParameter
        Parameter.CaptionValue = String.Empty
        Parameter.Value = String.Empty
        Dim ValueRows As DataRow()
        ValueRows = tblReportFilterValues.Select(String.Format("ReportFilterGUID='{0}'", FilterRow("GUID").ToString), String.Empty, DataViewRowState.CurrentRows)
        If ValueRows.Length = 0 Then
            Return Parameter
        End If
        With ValueRows(0)
            ' A DBNull field gives an empty string through ToString, so callers never get Nothing.
            Parameter.CaptionValue = .Item("CaptionValue").ToString
            Parameter.Value = .Item("Value").ToString
        End With
        Return Parameter
    End Function

#End Region


#Region "Event Raising"

    Public Event ValueChanged(ByVal sender As Object, ByVal e As ReportSettingsEventArgs)

    Public Class ReportSettingsEventArgs
        Inherits System.EventArgs

        ''' <summary>
        ''' This holds a boxed Boolean, so listeners must cast it back.
        ''' </summary>
        Private _IsAllRequiredValueSetted As Object
        Public Property IsAllRequiredValueSetted() As Object
            Get
                Return _IsAllRequiredValueSetted
            End Get
            Set(ByVal value As Object)
                _IsAllRequiredValueSetted = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' The flag tells listeners whether every required filter value is filled in.
    ''' </summary>
    Public Sub RaiseEventValueChanged(ByVal boolIsAllRequiredValueSetted As Boolean)
        RaiseEvent ValueChanged(Me, New ReportSettingsEventArgs With {.IsAllRequiredValueSetted = boolIsAllRequiredValueSetted})

    End Sub

#End Region


End Class
