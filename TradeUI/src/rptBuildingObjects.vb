' Builds a movement report at run time from the columns and items of a ListView that the caller
' assigns to lvw before running it. On ReportStart, FillHeaders places one page-header label per
' column, and FillRows creates matching detail, group-footer and report-footer text boxes side by
' side, recording each summed column name in arrFields. DataInitialize turns those names into
' report fields. FetchData then walks the ListView one item per call using RowCount, copying
' subitem text into detail text boxes and field values. A column tagged BRDestination drives
' grouping through the Object field, and the final item is written into the report footer.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports DataDynamics.ActiveReports.Toc

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class rptBuildingObjects
    Inherits DataDynamics.ActiveReports.ActiveReport3

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub
    Private WithEvents PageHeader1 As DataDynamics.ActiveReports.PageHeader
    Private WithEvents Detail1 As DataDynamics.ActiveReports.Detail
    Private WithEvents PageFooter1 As DataDynamics.ActiveReports.PageFooter
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(rptBuildingObjects))
        Me.PageHeader1 = New DataDynamics.ActiveReports.PageHeader
        Me.Detail1 = New DataDynamics.ActiveReports.Detail
        Me.PageFooter1 = New DataDynamics.ActiveReports.PageFooter
        Me.ReportHeader1 = New DataDynamics.ActiveReports.ReportHeader
        Me.lblTitle = New DataDynamics.ActiveReports.Label
        Me.ReportFooter1 = New DataDynamics.ActiveReports.ReportFooter
        Me.GroupHeader1 = New DataDynamics.ActiveReports.GroupHeader
        Me.GroupFooter1 = New DataDynamics.ActiveReports.GroupFooter
        Me.lineSum = New DataDynamics.ActiveReports.Line
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'PageHeader1
        '
        Me.PageHeader1.Height = 0.2604167!
        Me.PageHeader1.Name = "PageHeader1"
        '
        'Detail1
        '
        Me.Detail1.ColumnSpacing = 0.0!
        Me.Detail1.Height = 0.25!
        Me.Detail1.Name = "Detail1"
        '
        'PageFooter1
        '
        Me.PageFooter1.Height = 0.25!
        Me.PageFooter1.Name = "PageFooter1"
        '
        'ReportHeader1
        '
        Me.ReportHeader1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lblTitle})
        Me.ReportHeader1.Height = 0.40625!
        Me.ReportHeader1.Name = "ReportHeader1"
        '
        'lblTitle
        '
        Me.lblTitle.Border.BottomColor = System.Drawing.Color.Black
        Me.lblTitle.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTitle.Border.LeftColor = System.Drawing.Color.Black
        Me.lblTitle.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTitle.Border.RightColor = System.Drawing.Color.Black
        Me.lblTitle.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTitle.Border.TopColor = System.Drawing.Color.Black
        Me.lblTitle.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lblTitle.Height = 0.1875!
        Me.lblTitle.HyperLink = Nothing
        Me.lblTitle.Left = 2.0625!
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Style = "ddo-char-set: 186; font-weight: bold; font-size: 12pt; "
        Me.lblTitle.Text = "Judėjimo ataskaita"
        Me.lblTitle.Top = 0.0625!
        Me.lblTitle.Width = 1.75!
        '
        'ReportFooter1
        '
        Me.ReportFooter1.Controls.AddRange(New DataDynamics.ActiveReports.ARControl() {Me.lineSum})
        Me.ReportFooter1.Height = 0.25!
        Me.ReportFooter1.Name = "ReportFooter1"
        '
        'GroupHeader1
        '
        Me.GroupHeader1.Height = 0.2395833!
        Me.GroupHeader1.Name = "GroupHeader1"
        '
        'GroupFooter1
        '
        Me.GroupFooter1.Height = 0.2604167!
        Me.GroupFooter1.Name = "GroupFooter1"
        '
        'lineSum
        '
        Me.lineSum.Border.BottomColor = System.Drawing.Color.Black
        Me.lineSum.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lineSum.Border.LeftColor = System.Drawing.Color.Black
        Me.lineSum.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lineSum.Border.RightColor = System.Drawing.Color.Black
        Me.lineSum.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lineSum.Border.TopColor = System.Drawing.Color.Black
        Me.lineSum.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None
        Me.lineSum.Height = 0.0!
        Me.lineSum.Left = 0.0!
        Me.lineSum.LineWeight = 1.0!
        Me.lineSum.Name = "lineSum"
        Me.lineSum.Top = 0.0!
        Me.lineSum.Width = 6.4375!
        Me.lineSum.X1 = 0.0!
        Me.lineSum.X2 = 6.4375!
        Me.lineSum.Y1 = 0.0!
        Me.lineSum.Y2 = 0.0!
        '
        'rptBuildingObjects
        '
        Me.MasterReport = False
        Me.PageSettings.PaperHeight = 11.69!
        Me.PageSettings.PaperWidth = 8.27!
        Me.Sections.Add(Me.ReportHeader1)
        Me.Sections.Add(Me.PageHeader1)
        Me.Sections.Add(Me.GroupHeader1)
        Me.Sections.Add(Me.Detail1)
        Me.Sections.Add(Me.GroupFooter1)
        Me.Sections.Add(Me.PageFooter1)
        Me.Sections.Add(Me.ReportFooter1)
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weig" & _
                    "ht: normal; font-size: 10pt; color: Black; ", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold; ", "Heading1", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style:" & _
                    " italic; ", "Heading2", "Normal"))
        Me.StyleSheet.Add(New DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold; ", "Heading3", "Normal"))
        CType(Me.lblTitle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Friend WithEvents ReportHeader1 As DataDynamics.ActiveReports.ReportHeader
    Friend WithEvents ReportFooter1 As DataDynamics.ActiveReports.ReportFooter
    Friend WithEvents GroupHeader1 As DataDynamics.ActiveReports.GroupHeader
    Friend WithEvents GroupFooter1 As DataDynamics.ActiveReports.GroupFooter
    Friend WithEvents lblTitle As DataDynamics.ActiveReports.Label
    Friend WithEvents lineSum As DataDynamics.ActiveReports.Line

    ''' <summary>
    ''' Must be set before the report runs, because every layout and fetch step reads its Columns
    ''' and Items.
    ''' </summary>
    Public lvw As ListView
    ''' <summary>
    ''' Controls whether the quantity subtotals in the group footer are visible.
    ''' </summary>
    Public boolWithGroups As Boolean
    Private xWidth As Single
    Private y As Short
    ''' <summary>
    ''' A 1-based column counter used while building controls, so each created text box gets a name
    ''' suffix matching its column position.
    ''' </summary>
    Private i As Short = 1
    ''' <summary>
    ''' The 1-based index of the next ListView item to fetch; item RowCount - 1 is read on each
    ''' call.
    ''' </summary>
    Private RowCount As Short = 1
    ''' <summary>
    ''' Holds the current group value taken from the first column, which feeds the Object field.
    ''' </summary>
    Private mObject As String = ""
    ''' <summary>
    ''' Filled by FillGroupField with the columns that get group subtotals, then registered as
    ''' report fields in DataInitialize.
    ''' </summary>
    Private arrFields As New ArrayList
    ''' <summary>
    ''' The widest number of characters seen after the last comma in quantity columns, used to size
    ''' the subtotal format.
    ''' </summary>
    Private iPrecision As Short = 0

    Private Sub rptBuildingObjects_DataInitialize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.DataInitialize

        ' Object is added first because GroupHeader1 binds to it whenever a BRDestination column
        ' exists.
        Fields.Add("Object")
        Dim s As String
        For Each s In arrFields
            Me.Fields.Add(s)
        Next s
    End Sub

    Private Sub rptBuildingObjects_FetchData(ByVal sender As Object, ByVal eArgs As DataDynamics.ActiveReports.ActiveReport3.FetchEventArgs) Handles MyBase.FetchData

        ' Past the last item, fetching ends. On the last item, its values go to the footer text
        ' boxes. Every earlier item becomes a detail row.
        If RowCount > lvw.Items.Count Then
            eArgs.EOF = True
            Exit Sub
        ElseIf RowCount = lvw.Items.Count Then 'paskutine eilute
            Dim itm As Object
            Dim x As Short = 1
            For Each itm In lvw.Items.Item(RowCount - 1).SubItems
                Dim t As TextBox

                ' Errors inside the loop are skipped, for example a control that is not a TextBox,
                ' so the remaining controls are still filled.
                On Error Resume Next
                For Each t In ReportFooter1.Controls
                    If t.Name = "t1" Then t.Text = lvw.Items.Item(RowCount - 1).Text
                    If x > 1 And t.Name = "t" & x.ToString Then t.Text = itm.text
                Next
                x += 1
            Next
            lineSum.Width = xWidth
            lineSum.Visible = True
            Exit Sub

        Else
            lineSum.Visible = False
            Dim itm As Object
            Dim x As Integer
            x = 1
            ' The group value changes only when the first column holds more than one character, so
            ' items with a blank or one-character first column stay in the previous group.
            If mObject.Length = 0 Then mObject = lvw.Items.Item(RowCount - 1).Text
            If lvw.Items.Item(RowCount - 1).Text.Length > 1 AndAlso mObject <> lvw.Items.Item(RowCount - 1).Text Then
                mObject = lvw.Items.Item(RowCount - 1).Text
            End If
            If Me.GroupHeader1.Controls.Count > 0 And lvw.Items.Item(RowCount - 1).Text.Length > 1 Then

                Fields("Object").Value = mObject
            End If
            For Each itm In lvw.Items.Item(RowCount - 1).SubItems
                Dim t As TextBox

                On Error Resume Next
                For Each t In Detail1.Controls
                    If t.Name = Me.Name & "1" Then t.Text = lvw.Items.Item(RowCount - 1).Text
                    If x > 1 And t.Name = Me.Name & x.ToString Then
                        t.Text = CType(itm.text, String)

                        ' The text box Tag carries the column Tag, which is also the field name,
                        ' so this value feeds the group sums.
                        Fields(t.Tag.ToString).Value = t.Text
                    End If

                    If t.Tag.ToString = "Received" Or t.Tag.ToString = "Used" Or t.Tag.ToString = "Rest" Or t.Tag.ToString = "WriteOff" Then
                        ' Example: "12,345" has length 6 and its last comma at position 3, giving
                        ' 3 decimals and a format of "0.000".
                        If InStrRev(t.Text, ",") > 0 Then
                            If t.Text.Length - InStrRev(t.Text, ",") > iPrecision Then iPrecision = t.Text.Length - InStrRev(t.Text, ",")
                        End If
                    End If
                Next
                x += 1
            Next

            Dim t1 As TextBox
            For Each t1 In Me.GroupFooter1.Controls
                If t1.Tag.ToString = "Received" Or t1.Tag.ToString = "Used" Or t1.Tag.ToString = "Rest" Or t1.Tag.ToString = "WriteOff" Then
                    ' Rebuilt on every row, so the subtotal format always reflects the most
                    ' decimals seen so far.
                    t1.OutputFormat = "0." & "000000".Substring(0, iPrecision)
                    t1.Visible = boolWithGroups
                End If
            Next
        End If
        ' Only detail rows advance the counter.
        RowCount = RowCount + 1
        eArgs.EOF = False
    End Sub
    Private Sub rptBuildingObjects_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.ReportStart
        SetLicense("YOUR_USER,YOUR_COMPANY,YOUR_SERIAL,YOUR_LICENSE_KEY")
        ' FillRows must run so that arrFields holds the summed column names DataInitialize reads.
        FillHeaders()
        FillRows()
    End Sub
    Private Sub FillHeaders()
        Dim col As ColumnHeader
        xWidth = 0
        y = 0
        For Each col In lvw.Columns
            Dim _lbl As New Label
            With _lbl
                .Text = col.Text
                .Font = New System.Drawing.Font("", 8, FontStyle.Regular)

                .Top = y
                .Left = xWidth
                .Visible = True
                If col.TextAlign = HorizontalAlignment.Left Then
                    .Alignment = TextAlignment.Left
                Else
                    .Alignment = TextAlignment.Center
                End If

            End With
            Me.PageHeader1.Controls.Add(_lbl)
            ' Each label is placed right after the previous one, with a 0.1 gap.
            xWidth = xWidth + _lbl.Width + 0.1
        Next

    End Sub
    Private Sub FillRows()
        Dim col As ColumnHeader
        xWidth = 0
        y = 0
        Dim iWidthCurr As Single = 0 ' x koordinates
        Dim iWidthToPrint As Single
        ' The print width is only ever widened, when the columns need more room than the current
        ' setting.
        iWidthToPrint = PrintWidth
        For Each col In lvw.Columns
            Dim txt As New TextBox
            Dim txt1 As New TextBox
            Dim t As New TextBox
            With txt
                .Text = ""
                .Name = .Name & Me.Name & i.ToString
                .Top = y
                .Left = xWidth
                .Font = New System.Drawing.Font("", 8, FontStyle.Regular)
                .Visible = True
                .Tag = col.Tag.ToString
                If col.TextAlign = HorizontalAlignment.Left Then
                    .Alignment = TextAlignment.Left
                Else
                    .Alignment = TextAlignment.Center
                End If
            End With

            With txt1

                .Text = ""
                .Name = .Name & "f" & Me.i.ToString
                .Top = y
                .Left = xWidth
                .Font = New System.Drawing.Font("", 8, FontStyle.Regular)
                .Tag = col.Tag.ToString
                .Visible = True
                If col.TextAlign = HorizontalAlignment.Left Then
                    .Alignment = TextAlignment.Left
                Else
                    .Alignment = TextAlignment.Center
                End If
            End With

            With t

                .Text = ""
                .Name = .Name & "t" & Me.i.ToString
                .Top = y
                .Left = xWidth
                .Font = New System.Drawing.Font("", 9, FontStyle.Bold)
                .Tag = col.Tag.ToString
                .Visible = True
                If col.TextAlign = HorizontalAlignment.Left Then
                    .Alignment = TextAlignment.Left
                Else
                    .Alignment = TextAlignment.Center
                End If

            End With

            ' The grouping column appears only in the group header, bound to Object, and takes a
            ' fixed width of 1.
            If col.Tag.ToString = "BRDestination" Then

                txt.DataField = "Object"
                txt.Font = New System.Drawing.Font("", 9, FontStyle.Bold)
                Me.GroupHeader1.DataField = "Object"

                Me.GroupHeader1.Controls.Add(txt)
                ' No detail, footer or total box is created for this column, so its index i is
                ' skipped in those sections.
                xWidth = xWidth + 1
            Else

                Me.Detail1.Controls.Add(txt)
                Me.ReportFooter1.Controls.Add(t)
                Me.GroupFooter1.Controls.Add(txt1)
                FillGroupField(col.Tag.ToString, txt1)

                xWidth = xWidth + txt.Width + 0.1
                iWidthCurr += xWidth
            End If
            i = i + 1
        Next

        iWidthCurr = xWidth
        If iWidthCurr > iWidthToPrint Then PrintWidth = iWidthCurr
        ' Centres the title over the columns. CInt rounds to a whole number, so an xWidth of 6.4
        ' gives 3.2 - 0.9 = 2.3, which places it at 2.
        Me.lblTitle.Location = New System.Drawing.Point(CInt(xWidth / 2 - 0.9), Me.lblTitle.Location.Y) ' kad butu i viduri
        Me.lineSum.Width = xWidth
    End Sub
    Private Sub FillGroupField(ByVal FieldName As String, ByRef txt As TextBox)
        ' These columns get no subtotal, so their group-footer box stays unbound and empty.
        If FieldName = "Good" Or FieldName = "Date" Or FieldName = "BaseMeasure" Or FieldName = "Price" Then Exit Sub
        ' Any column whose name contains Sum is shown with two decimals.
        If InStr(FieldName, "Sum") > 0 Then txt.OutputFormat = "0.00"
        txt.DataField = FieldName
        txt.Font = New System.Drawing.Font("", 9, FontStyle.Bold)
        ' Sums the field for each GroupHeader1 group and restarts the total at every group break.
        txt.SummaryFunc = DataDynamics.ActiveReports.SummaryFunc.Sum
        txt.SummaryGroup = Me.GroupHeader1.Name
        txt.SummaryRunning = DataDynamics.ActiveReports.SummaryRunning.Group
        txt.SummaryType = DataDynamics.ActiveReports.SummaryType.SubTotal
        arrFields.Add(FieldName)
    End Sub

End Class
