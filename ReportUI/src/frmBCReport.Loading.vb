' Builds the report editor at load time: it adds a separator and four export buttons to the
' ActiveReports viewer toolbar, then fills the form from the bound object's fields and from
' template tables fetched by report type. InitForm sets the order: it reads the object fields,
' fetches the column and filter templates, then calls the fill routines, keeping bLoading True
' until loading ends. FillSettings ends in FillColumns, which rebuilds lvwColumns as a row-number
' item, grouping columns, non-grouping columns, unchecked extra template columns and a bold totals
' row. FillTotalWidth and RefreshButtons depend on that layout and find the totals row by its bold
' font. An export button writes the viewer's document to a file picked in a save dialog.
Imports BCSystem2007
Imports BCViews
Imports DalriVan
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports System.Data.OleDb

Partial Public Class frmBCReport
    Inherits BCBaseUC

    Protected WithEvents btnCancelFilling As System.Windows.Forms.Button

    Private WithEvents GSelect As BCViews.BCGroupSelect

    Private Sub Form_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        ''Sio puvynio peržiūros formoje sukuriu naują mygtuką:
        Dim ButtonSeparator As New DataDynamics.ActiveReports.Toolbar.Separator
        With ButtonSeparator
            .Enabled = True
            .Id = 777
            .Visible = True
        End With

        ' The separator goes at intButtonPlace, and each export button is inserted one slot
        ' further on, so the buttons follow the separator in the order they are added.
        rptViewer.Toolbar.Tools.Insert(intButtonPlace, ButtonSeparator)

        InsertExportButtonInToolbar(My.Resources.con_Export_Caption_ToPDF)
        InsertExportButtonInToolbar(My.Resources.con_Export_Caption_ToEXCEL)
        InsertExportButtonInToolbar(My.Resources.con_Export_Caption_ToHTML)
        InsertExportButtonInToolbar(My.Resources.con_Export_Caption_ToRTF)

        ' Toolbar setup runs before InitForm, and bLoading is cleared only after InitForm has
        ' filled every control.
        InitForm()
        bLoading = False

    End Sub

    Private Sub InsertExportButtonInToolbar(Caption As Object)
        Dim btnNewButton As New DataDynamics.ActiveReports.Toolbar.Button
        With btnNewButton
            .ButtonStyle = DataDynamics.ActiveReports.Toolbar.ButtonStyle.Text
            .Visible = True
            .Enabled = True
            .Id = intID
            .Caption = Caption
        End With

        ' The position and id are increased before the insert, so each new button lands right
        ' after the one added before it and gets its own id.
        intButtonPlace += 1
        intID += 1

        rptViewer.Toolbar.Tools.Insert(intButtonPlace, btnNewButton)
    End Sub

    Private Sub rptViewer_ToolClick(sender As Object, e As DataDynamics.ActiveReports.Toolbar.ToolClickEventArgs) Handles rptViewer.ToolClick
        ''Ir kiekvienas mygtukas atlieka savo paskirtį. Pvz. kaip ši:
        Dim ExportObject As Object
        Dim FileName As String
        ' The caption is compared with the same resource strings used when the buttons were
        ' created. Clicks on any other toolbar tool reach Case Else and return without exporting.
        Select Case e.Tool.Caption
            Case My.Resources.con_Export_Caption_ToPDF
                FileName = "Report.pdf"
                ExportObject = New Export.Pdf.PdfExport
            Case My.Resources.con_Export_Caption_ToEXCEL
                FileName = "Report.xls"
                ExportObject = New Export.Xls.XlsExport
            Case My.Resources.con_Export_Caption_ToHTML
                FileName = "Report.html"
                ExportObject = New Export.Html.HtmlExport
            Case My.Resources.con_Export_Caption_ToRTF
                FileName = "Report.rtf"
                ExportObject = New Export.Rtf.RtfExport
            Case Else
                Exit Sub
        End Select

        Dim DlgSave As New SaveFileDialog
        DlgSave.FileName = FileName
        DlgSave.RestoreDirectory = True
        ' If the dialog is cancelled, nothing is written. The exporter object created above is
        ' simply dropped.
        If DlgSave.ShowDialog <> DialogResult.OK Then
            Exit Sub
        End If

        ' ExportObject is typed Object, so this assignment is late-bound. If it fails for the
        ' chosen exporter, the exception is ignored and the export below still runs.
        Try
            ExportObject.NeverEmbedFonts = ""
        Catch ex As Exception

        End Try

        ExportObject.Export(rptViewer.Document, DlgSave.FileName)
    End Sub

#Region "Form operations"

    Private Sub InitForm()


        Dim iGrouping As Long

        With MyBase.BCObjectUIO
            ' A null ID marks an object that has not been stored yet. GroupFlag = 1 marks a group
            ' node rather than a report.
            boolNew = .Fields.IsNull("ID")
            bGroup = (.Fields("GroupFlag") = 1)

            ' When there is a parent, the parent key is built by joining this object's OID and the
            ' ParentID text. Without a parent, the object's own OID is used.
            If .Fields("ParentID") > 0 Then
                Me.txtSParent.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(.OID & .Fields("ParentID").ToString(), False)

            Else
                Me.txtSParent.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(.OID, False)
            End If

            Me.txtSParent.Fields = .Fields
            Me.txtSParent.Refresh()
        End With

        bLoading = True

        Me.Cursor = Cursors.Default

        bChanged = False

        With BCObjectUIO
            ' Any OIDR shorter than 9 characters counts as new. bNew is used below to choose a
            ' column pass.
            bNew = .OIDR.Length < 9
            With .Fields
                mFOID = .Item("FOID").ToString
                mReportType = .Item("ReportType").ToString
                iGrouping = NullToILong(.Item("GroupMode"))
                ''0 - nesugrupuoti; 1 - sugrupuoti; 2 - likusiu grupuoti (pvz. inventorizacijoje).
                If iGrouping = 2 Then iGrouping = 1
                cmbGroupMode.SelectedIndex = iGrouping
            End With
        End With

        FillReportName()


        ' The permission name is "CBCReportLock" joined with the form's FOID, so each report form
        ' is checked separately.
        mSec = Me.BCObjectUIO.BCSecurity.CheckPermission("CBCReportLock" & Me.mFOID)

        Me.TabControl.Visible = Not bGroup
        'not bGroup - duomenų grupavimų atveju logiškas negu naudoti grupę (bGroup = true).
        FillControls()

        ' Group nodes keep the tab control hidden and skip loading templates, filters and
        ' settings.
        If bGroup Then
            'Kitokių nustatymų, duomenų paruošimo nereikia
            SetControls()
            Cursor = System.Windows.Forms.Cursors.Default

            bLoading = False
            Exit Sub
        End If


        'Rezultatai stulpeliams formuoti:
        ResultProperty = BCObjectUIO.Properties("GetTemplate", String.Format("'{0}'", mReportType))
        With ResultProperty
            If .ErrCode <> 0 Then Exit Sub

            dtTemplateColumns = .Ds.Tables(0)

        End With

        If dtTemplateColumns.Rows.Count > 0 Then
            ' The CheckUserPermissions flag is copied from the first template row onto the
            ' object's fields.
            Me.BCObjectUIO.Fields("CheckUserPermissions") = dtTemplateColumns.Rows(0).Item("CheckUserPermissions")
        End If

        'Rezultatai filtrams formuoti:
        ResultProperty = BCObjectUIO.Properties("GetTemplateFilters", String.Format("'{0}'", mReportType))
        With ResultProperty
            If .ErrCode <> 0 Then Exit Sub

            dtTemplateFilters = .Ds.Tables(0)

        End With

        ' The Boolean bNew becomes -1 or 0 as an Integer, which selects the grouping pass
        ' (nonzero) or the non-grouping pass (zero) of FillReportColumns.
        FillReportColumns(bNew)

        FillFilters()
        FillSettings()

        SetControls()

        Cursor = System.Windows.Forms.Cursors.Default

        CreateMenu()

        bLoading = False

    End Sub

    Private Sub FillSettings()

        FillFonts()
        FillReportType()


        With BCObjectUIO.Fields

            Me.chkGridlinesHor.Checked = .Item("GridLinesHor")
            Me.chkGridlinesVer.Checked = .Item("GridLinesVer")
            Me.chkUserSignature.Checked = .Item("UserSignature")

            ' CreationDateTime sets both boxes. Any value other than NoDate ticks the date box,
            ' and only CurrentDate_Time ticks the time box too.
            Me.chkCreationDate.Checked = (.Item("CreationDateTime") <> ReportCreationDate.NoDate)
            Me.chkCreationTime.Checked = (.Item("CreationDateTime") = ReportCreationDate.CurrentDate_Time)

            'Nustatymai-Marginos
            Me.txtMarginTop.Text = FormatNumber(.Item("TopMargin"), 1, TriState.UseDefault, TriState.UseDefault, TriState.False)
            Me.txtMarginLeft.Text = FormatNumber(.Item("LeftMargin"), 1, TriState.UseDefault, TriState.UseDefault, TriState.False)
            Me.txtMarginRight.Text = FormatNumber(.Item("RightMargin"), 1, TriState.UseDefault, TriState.UseDefault, TriState.False)
            Me.txtMarginBottom.Text = FormatNumber(.Item("BottomMargin"), 1, TriState.UseDefault, TriState.UseDefault, TriState.False)

            Me.chkOnlyGroupingRows.Checked = .Item("OnlyGroupingRows")

            ' A null OnlyTotalRow leaves the box unticked. Otherwise only the value 1 ticks it.
            If Not IsDBNull(.Item("OnlyTotalRow")) Then
                Me.chkOnlyTotalRow.Checked = .Item("OnlyTotalRow") = 1
            Else
                Me.chkOnlyTotalRow.Checked = False
            End If

            'Numeravimo nustatymai
            Me.cmbPageNumbering.SelectedItem = Me.cmbPageNumbering.Items(.Item("PageNumbering"))

            Me.txtWordTemplate.Text = .Item("WordTemplate").ToString
            Me.txtReportFooter.Text = .Item("ReportFooter").ToString

        End With

        ' With no Word template set, the fragment name falls back to "Report".
        If Me.txtWordTemplate.Text.Length = 0 Then txtFragment.Text = "Report"

        'Column listview antraðtë:

        CreateColumnsHeader()
        ' FillColumns needs the headers created just above, because its items are filled through
        ' those column keys.
        FillColumns()

    End Sub

    Private Sub FillReportType()
        'Ataskaitos tipas uþpildomas iðkart sužinoti

        Dim dtReportTypeCatalogue As DataTable

        ' Calls the same GetTemplate property as InitForm. Only the first row's ReportName is
        ' used, and an error or an empty table leaves the text box unchanged.
        ResultProperty = BCObjectUIO.Properties("GetTemplate", "'" & mReportType & "'")
        With ResultProperty
            If .ErrCode <> 0 Then Exit Sub

            dtReportTypeCatalogue = .Ds.Tables(0)

            If dtReportTypeCatalogue.Rows.Count > 0 Then txtReportType.Text = dtReportTypeCatalogue.Rows(0).Item("ReportName")
        End With

    End Sub


    Private Sub CreateColumnsHeader()
        Dim LVW As System.Windows.Forms.ListView.ColumnHeaderCollection
        LVW = Me.lvwColumns.Columns

        With LVW

            ' Clearing first means calling this again rebuilds the headers rather than adding
            ' duplicates.
            .Clear()

            ' Each header's Name matches a key used in the SubItems(...) lookups in this file,
            ' such as "GroupBy", "Width" and "Decimals".
            .Add("Stulpelių pavadinimai", 200, HorizontalAlignment.Left).Name = "ColumnCaption"
            .Add("Grupavimas", 50, HorizontalAlignment.Center).Name = "GroupBy"
            .Add("Rūšiavimas", 50, HorizontalAlignment.Center).Name = "OrderBy"
            .Add("Sumavimas", 50, HorizontalAlignment.Center).Name = "Total"

            .Add("Plotis(cm)", 80, HorizontalAlignment.Right).Name = "Width"
            .Add("Išlygiavimas", 70, HorizontalAlignment.Left).Name = "Alignment"

            'Naudoja skaîèius
            .Add("Ženklų skaičius po kablelio", 50, HorizontalAlignment.Center).Name = "Decimals"
            .Add("Rodyti visus ženklus", 50, HorizontalAlignment.Center).Name = "DecimalsAll"
            .Add("Nerodyti nulinės reikšmės", 50, HorizontalAlignment.Center).Name = "ZeroNotPreview"

        End With

    End Sub

    Private Sub FillReportColumns(ByVal GroupIndication As Integer)
        ''GroupIndication
        ''Dėl grupavimui pritaikytų ListView klasių navigavimas vyksta dviem etapais.
        ''Viename etape suformuojami elementai, kurie nėra naudojami grupavimui.
        ''Šį etapą identifikuoja GroupIndication=0 .
        ''Kitame etape suformuojami elementai, naudojami grupavimui.
        ''Šį etapą identifikuoja GroupIndication<>0 .

        Dim rowColumn As DataRow
        Dim strColumnName As String
        Dim li As ListViewItem
        Dim strControlText As String

        ' Goes through the saved report columns. A row is added only when its Name also exists in
        ' the template and its GroupBy flag matches the pass, so a call with GroupIndication=1
        ' adds only grouping columns.
        For Each rowColumn In BCObjectUIO.Ds.Tables("ReportColumns2").Rows

            strColumnName = CStr(rowColumn("Name"))
            'ALIAS'e buvo nusiimtas žymėjimas rodymo ataskaitoje - iš karto rodom visus atrinktus.

            If ((dtTemplateColumns.Select("Name = '" & strColumnName.Replace("'", "''") & "'").Length > 0) AndAlso _
                    (((Not GroupIndication = 0) And rowColumn("GroupBy")) Or _
                        ((GroupIndication = 0) And Not rowColumn("GroupBy")))) Then

                li = GetNewLI(strColumnName)

                ' Saved columns are always shown ticked. Extra template columns are added unticked
                ' later in FillColumns.
                li.Checked = True
                li.Text = rowColumn("Caption")

                If rowColumn("GroupBy") Then
                    li.SubItems("GroupBy").Text = "Taip"
                End If

                If rowColumn("OrderBy") Then
                    li.SubItems("OrderBy").Text = "Taip"
                End If

                If rowColumn("Total") Then
                    li.SubItems("Total").Text = "Taip"
                End If

                li.SubItems("Width").Text = FormatNumber(rowColumn("Width"), 1, TriState.UseDefault, TriState.UseDefault, TriState.False)

                ' Decimal settings are shown when Decimals is set or the column is totalled. A
                ' totalled column with a null Decimals value shows the default "2".
                If Not IsDBNull(rowColumn("Decimals")) Or rowColumn("Total") Then
                    If Not IsDBNull(rowColumn("Decimals")) Then
                        li.SubItems("Decimals").Text = rowColumn("Decimals").ToString
                    Else
                        li.SubItems("Decimals").Text = "2"
                    End If

                    If Null2Int(rowColumn("DecimalsAll")) Then li.SubItems("DecimalsAll").Text = "Taip"

                    If Null2Int(rowColumn("ZeroNotPreview")) Then li.SubItems("ZeroNotPreview").Text = "Taip"

                End If

                ' Alignment is stored as a HorizontalAlignment value and shown as text. Any other
                ' value leaves the cell empty.
                Select Case rowColumn("Alignment")
                    Case HorizontalAlignment.Left : strControlText = "Iš kairės"
                    Case HorizontalAlignment.Right : strControlText = "Iš dešinės"
                    Case HorizontalAlignment.Center : strControlText = "Per centrą"
                    Case Else : strControlText = ""
                End Select

                li.SubItems("Alignment").Text = strControlText
            End If
        Next

    End Sub

    Private Sub FillColumns()


        Dim strColumnName As String
        Dim li As ListViewItem
        Dim GroupIndication As Integer
        Dim rwColumn As DataRow
        Dim strControlText As String

        ' The list stays disabled while it is refilled. FillTotalWidth skips a disabled list, so
        ' it must be re-enabled before the total is computed.
        With lvwColumns
            .Enabled = False
            .Items.Clear()
        End With

        ' With no template columns, the list is left empty and disabled, and no totals row is
        ' added.
        If dtTemplateColumns Is Nothing Then Exit Sub
        If dtTemplateColumns.Rows.Count = 0 Then Exit Sub

        ' The row-number item always comes first, at index 0, and RefreshButtons depends on that.
        li = GetNewLI("ReportRowNumber")
        li.Checked = BCObjectUIO.Fields("RowNumbers")
        li.Text = "Nr."
        li.SubItems("Width").Text = FormatNumber(BCObjectUIO.Fields("RowNumberWidth"), 1, TriState.UseDefault, TriState.UseDefault, TriState.False)

        ' Grouping columns are added before the others, so they sit in a block straight after
        ' "Nr.".
        GroupIndication = 1
        FillReportColumns(GroupIndication) 'Pirmajame etape suformuojami elementai grupavimui naudojami ListView      
        GroupIndication = 0
        FillReportColumns(GroupIndication) 'Antrajame etape suformuojami elementai NE grupavimui naudojami ListView 

        For Each rwColumn In dtTemplateColumns.Rows

            strColumnName = CStr(rwColumn("Name"))

            ' Adds unticked items for visible template columns whose name is not a column key in
            ' lvwRows, so they are listed for the user to pick.
            If (rwColumn("Visible") And Not lvwRows.Columns.ContainsKey(strColumnName)) Then

                li = GetNewLI(strColumnName)

                li.Checked = False
                li.Text = rwColumn("Caption")

                li.SubItems("Width").Text = FormatNumber(rwColumn("Width"), 1, TriState.UseDefault, TriState.UseDefault, TriState.False)

                If Not IsDBNull(rwColumn("Decimals")) Or rwColumn("Total") Then
                    If Not IsDBNull(rwColumn("Decimals")) Then
                        li.SubItems("Decimals").Text = rwColumn("Decimals").ToString
                    Else
                        li.SubItems("Decimals").Text = "2"
                    End If

                    If Null2Int(rwColumn("DecimalsAll")) Then li.SubItems("DecimalsAll").Text = "Taip"
                    If Null2Int(rwColumn("ZeroNotPreview")) Then li.SubItems("ZeroNotPreview").Text = "Taip"

                End If


                Select Case rwColumn("Alignment")
                    Case HorizontalAlignment.Left : strControlText = "Iš kairės"
                    Case HorizontalAlignment.Right : strControlText = "Iš dešinės"
                    Case HorizontalAlignment.Center : strControlText = "Per centrą"
                    Case Else : strControlText = ""
                End Select
                li.SubItems("Alignment").Text = strControlText

            End If

        Next

        If Me.lvwColumns.Items.Count > 0 Then
            ' The totals row is marked by its bold font alone. FillTotalWidth and RefreshButtons
            ' look for it as the bold last item.
            li = GetNewLI("Viso")

            ' This must be False, or the bold font and red colour set on the Width subitem would
            ' be overridden by the item style.
            li.UseItemStyleForSubItems = False
            li.Font = New System.Drawing.Font(lvwColumns.Font.Name, lvwColumns.Font.Size, System.Drawing.FontStyle.Bold)

            ' The totals row is left unticked, so its own Width cell is never added into the sum.
            li.Checked = False
            li.Text = "     Lentelės plotis (cm):"
            ' Index 1 is the first item after "Nr.", which is the totals row itself when no
            ' columns were added.
            Me.lvwColumns.Items(1).Selected = True
        End If

        Me.lvwColumns.Enabled = True
        FillTotalWidth(Me.lvwColumns)

        RefreshButtons()

    End Sub

    Private Sub FillTotalWidth(ByVal LVW As System.Windows.Forms.ListView)
        Dim iWidth As Double = 0

        With LVW
            If .Items.Count = 0 Then Exit Sub
            If Not .Enabled Then Exit Sub

            ' Only ticked items count, and blank Width cells are skipped. For widths 10.5, 9.2 and
            ' 8.6 the sum is 28.3.
            For Each lvi As ListViewItem In .CheckedItems
                Dim sValue As String = Trim(lvi.SubItems.Item("Width").Text.ToString)
                If sValue.Length > 0 Then iWidth += CDbl(sValue)
            Next

            iWidth = Math.Round(iWidth, 1)

            ' The total is written only when the last item is bold, meaning the totals row exists.
            If Not .Items(.Items.Count - 1) Is Nothing Then
                If .Items(.Items.Count - 1).Font.Bold Then
                    .Items(.Items.Count - 1).SubItems("Width").Text = FormatNumber(iWidth, 1, TriState.UseDefault, TriState.UseDefault, TriState.False)
                    .Items(.Items.Count - 1).SubItems("Width").Font = New System.Drawing.Font(.Font.Name, .Font.Size, System.Drawing.FontStyle.Bold)

                    ' Above 28 cm the total turns red, so the 28.3 example shows in red and 28.0
                    ' stays black.
                    If iWidth > 28 Then
                        .Items(.Items.Count - 1).SubItems("Width").ForeColor = System.Drawing.Color.Red
                    Else
                        .Items(.Items.Count - 1).SubItems("Width").ForeColor = System.Drawing.Color.Black
                    End If
                End If
            End If
        End With

    End Sub

    Private Sub RefreshButtons()
        Dim bUp As Boolean = False
        Dim bDown As Boolean = False

        If Me.lvwColumns.SelectedItems.Count > 0 Then
            ' Grouping columns, marked "Taip", and the bold totals row get no move buttons.
            If Me.lvwColumns.SelectedItems(0).SubItems("GroupBy").Text = "" Then
                If Not Me.lvwColumns.SelectedItems(0).Font.Bold Then
                    With Me.lvwColumns.SelectedItems(0)
                        ' Up needs an index above 1, because "Nr." is at 0, and a non-grouping
                        ' item above it. This stops a column from moving into the "Nr." slot or
                        ' the grouping block.
                        bUp = (.Index > 1 AndAlso Me.lvwColumns.Items(.Index - 1).SubItems("GroupBy").Text = "")
                        ' Down needs an index above 0 and below Count-2. With Nr.(0), A(1), B(2),
                        ' Viso(3), A can move down but B cannot, since B would pass the totals
                        ' row.
                        bDown = (.Index < (Me.lvwColumns.Items.Count - 2) AndAlso .Index > 0)

                    End With
                End If
            End If
        End If

        Me.btnUp.Enabled = bUp
        Me.btnDown.Enabled = bDown

    End Sub

#End Region

End Class
