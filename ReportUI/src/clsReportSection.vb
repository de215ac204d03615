' Holds the layout settings of one report section: its type, page break, left margin and border
' flags. It also holds the column and row collections that callers fill through Columns and Rows.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports Microsoft.VisualBasic
Imports Catalogue

<Serializable()> _
Public Class clsReportSection
    Public Property SectionType As ReportSectionType = ReportSectionType.SingleRow
    Public Property PageBreak As Boolean = False
    Public Property LeftMargin As Double = 2
    Public Property SectionBorderTop As Boolean = False
    Public Property SectionBorderLeft As Boolean = False
    Public Property SectionBorderRight As Boolean = False
    Public Property SectionBorderBottom As Boolean = False
    Public Property SectionBorderColumns As Boolean = False
    Public Property SectionBorderRows As Boolean = False
    Public Property TableWithoutHeader As Boolean = False
    ''' <summary>
    ''' Created with the section and never replaced, so the read-only Columns and Rows properties
    ''' always hand out the same instances for callers to fill.
    ''' </summary>
    Private mvarColumns As New clsSectionColumns
    Private mvarRows As New clsSectionRows
    Public ReadOnly Property Columns() As clsSectionColumns
        Get
            Columns = mvarColumns
        End Get
    End Property
    Public ReadOnly Property Rows() As clsSectionRows
        Get
            Rows = mvarRows
        End Get
    End Property
End Class
