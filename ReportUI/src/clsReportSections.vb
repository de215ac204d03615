' Keeps an ordered list of report sections. Add builds a clsReportSection from its arguments,
' appends it without a key and returns it so the caller can go on filling its columns and rows.
' Count and Item read the list back.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports Microsoft.VisualBasic
Imports Catalogue

<Serializable()> _
Public Class clsReportSections
    ''' <summary>
    ''' Add stores sections without a key, so they are found by their 1-based position in the order
    ''' they were added.
    ''' </summary>
    Private mSections As New Collection
    ''' <summary>
    ''' The column and row border flags are not set here and keep their False defaults.
    ''' </summary>
    Public Function Add(Optional ByVal SectionType As ReportSectionType = ReportSectionType.SingleRow,
                        Optional ByVal PageBreak As Boolean = False, Optional ByVal LeftMargin As TextAlignment = TextAlignment.Left,
                        Optional ByVal SectionBorderTop As Boolean = False, Optional ByVal SectionBorderLeft As Boolean = False,
                        Optional ByVal SectionBorderRight As Boolean = False, Optional ByVal SectionBorderBottom As Boolean = False,
                        Optional ByVal TableWithoutHeader As Boolean = False) As clsReportSection
        Dim lc As New clsReportSection
        With lc
            .SectionType = SectionType
            .PageBreak = PageBreak
            .LeftMargin = LeftMargin
            .SectionBorderTop = SectionBorderTop
            .SectionBorderLeft = SectionBorderLeft
            .SectionBorderRight = SectionBorderRight
            .SectionBorderBottom = SectionBorderBottom
            .TableWithoutHeader = TableWithoutHeader
        End With
        mSections.Add(lc)
        'return the object created
        Add = lc
        lc = Nothing
    End Function

    Public ReadOnly Property Count() As Long
        Get
            Count = mSections.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As clsReportSection
        Get
            Item = mSections.Item(vntIndexKey)
        End Get
    End Property
End Class
