' Shows which firm the system is authorized for and lists the system components with their
' authorization state, and lets the user change the firm, print a registration card and fetch
' access codes from a web service. The Load handler reads the current firm into MyFirmIODR and the
' selector, then calls FillComponents. FillComponents stores each component's DataRow in its list
' item's Tag. The online registration handler and the double-click dialog both read that Tag.
' After any code is written, the list is rebuilt from the server.
Imports BCSystem2007
Imports BCViews
Imports BCSystem2007.BCSystem
Imports ReportUI
Imports ReportUI.Catalogue
Imports DataDynamics.ActiveReports.Document

Public Class SystemAuthorizationView

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        BCObjectUIO = New Registration
        BCObjectUIO.OIDR = "O0001800X"
        BCObjectUIO.Preview = My.Resources.conAuthorization_Caption

    End Sub

    ''' <summary>
    ''' OIDR of the firm last confirmed as authorized, used to put the selector back when the user
    ''' declines a change.
    ''' </summary>
    Private MyFirmIODR As String

    Private Sub txtSMyFirm_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSMyFirm.AfterSelect
        Dim BO As DalriVan.BOResult

        ' Only a Yes answer sends the new firm to the server, and it sends the selected OIDR
        ' without its first eight characters. A No answer rebuilds the selector from MyFirmIODR,
        ' so the old firm shows again.
        If MessageQuestionYesNo(String.Format(My.Resources.conAuthorization_Msg_Warning, vbNewLine)) = Windows.Forms.DialogResult.Yes Then
            BO = BCObjectUIO.BCMainUI.Methods("BC_A_SetAuthorizedFirm", txtSMyFirm.SelectedOIDR.Substring(8), True)
            If BO.ErrCode Then
                MessageBox.Show(BO.ErrDescription, BCObjectUIO.BCCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ' Recorded only after the server accepted the change; on an error the method exits and
            ' keeps the previous value.
            MyFirmIODR = txtSMyFirm.SelectedOIDR
            BO = Nothing

            btnOnlineRegistration.Enabled = txtSMyFirm.IsValid
        Else
            txtSMyFirm.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(MyFirmIODR, True)
        End If

    End Sub

    Private Sub txtSMyFirm_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSMyFirm.BCTreeViewNodeClick
        ' Cancels the click on rows whose GroupFlag is 1, so a group node can't be picked as the
        ' firm.
        e.Cancel = (e.Row("GroupFlag") = 1)
    End Sub

    Private Sub lvwComponents_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwComponents.MouseDoubleClick
        Dim v As AuthorizationCodeShortView
        If lvwComponents.SelectedItems.Count > 0 Then
            v = New AuthorizationCodeShortView()
            v.row = CType(lvwComponents.SelectedItems(0).Tag, DataRow)
            v.BCObjectUIO = BCObjectUIO
            v.ShowDialog()
            ' The list is refilled only when the dialog reports success; a cancelled dialog leaves
            ' it as it is.
            If Not v.boolOK Then
                Exit Sub
            Else
                FillComponents()
            End If
            v = Nothing
        End If
    End Sub

    Private Sub lvwComponents_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwComponents.Resize
    End Sub

    Private Sub frmSystemAuthorization_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim BO As DalriVan.BOResult

        BO = BCObjectUIO.BCMainUI.Properties("BC_A_GetAuthorizedFirm")
        If BO.ErrCode Then
            Exit Sub
        Else
            ' With no result rows, a fixed default OIDR is used so the selector still has an
            ' object to show.
            If BO.Ds Is Nothing OrElse BO.Ds.Tables.Count = 0 OrElse BO.Ds.Tables(0).Rows.Count = 0 Then
                MyFirmIODR = "O0000100"
            Else
                MyFirmIODR = BO.Row("OIDR")
            End If
            txtSMyFirm.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(MyFirmIODR, True)
        End If
        BO = Nothing

        btnOnlineRegistration.Enabled = txtSMyFirm.IsValid

        lvwComponents.SmallImageList = BCObjectUIO.BCMainUI.ImageList16

        FillComponents()

    End Sub

    Private Sub FillComponents()
        Dim Item As ListViewItem
        Dim BoldFont As Font
        Dim FirstLevel As Boolean
        Dim Rows As DataRowCollection
        Dim LastSystemId As String
        Dim SystemName As String
        Dim BO As DalriVan.BOResult
        Dim Prev, row As DataRow

        ' One bold font is shared by every first row of a system group.
        BoldFont = New Font(lvwComponents.Font, FontStyle.Bold)
        BO = BCObjectUIO.BCMainUI.Properties("BC_A_GetSystemComponents")
        If BO.ErrCode Then
            Exit Sub
        Else
            Rows = BO.Ds.Tables(0).Rows
        End If
        BO = Nothing
        LastSystemId = ""

        ' Clears the list in its own update block before the per-row loop begins.
        lvwComponents.BeginUpdate()
        lvwComponents.Items.Clear()
        lvwComponents.EndUpdate()

        Prev = Nothing
        For Each row In Rows
            lvwComponents.BeginUpdate()
            With row
                ' Rows must arrive grouped by SystemID. For SystemIDs A, A, B the first A row and
                ' the B row become bold headers that show the system name, and the second A row
                ' gets only blank indentation.
                If LastSystemId <> .Item("SystemID") Then
                    LastSystemId = .Item("SystemID").ToString
                    SystemName = "  " & .Item("SystemName").ToString
                    FirstLevel = True
                    Prev = row
                Else
                    FirstLevel = False
                    SystemName = "  "
                End If

                Item = lvwComponents.Items.Add(SystemName)
                ' Turned off so that each sub-item can keep its own back colour instead of the
                ' item's.
                Item.UseItemStyleForSubItems = False
                If FirstLevel Then
                    Item.Font = BoldFont
                End If
                Item.Tag = row

                Item.SubItems.Add(.Item("SystemComponentName")).BackColor = Color.AliceBlue
                If FirstLevel Then
                    Item.BackColor = Color.AliceBlue
                    Item.ImageKey = "Module"
                End If
                ' Rows with a null RunsCount get no status columns at all, which leaves them with
                ' two columns where other rows have five.
                If Not row.IsNull("RunsCount") Then
                    ' RunsCount 0 shows Yes with a blank date. A value above 1 shows No plus
                    ' today's date moved on by that many days, so 5 gives today plus five days,
                    ' drawn in pink. The values 1 and below zero fall to the last branch and show
                    ' No in pink.
                    If row("RunsCount") = 0 Then
                        Item.SubItems.Add(My.Resources.Resources.con_Text_Yes).BackColor = Color.AliceBlue
                        Item.SubItems.Add(String.Empty).BackColor = Color.AliceBlue
                    ElseIf row("RunsCount") > 1 Then
                        Item.SubItems.Add(My.Resources.Resources.con_Text_No).BackColor = Color.AliceBlue
                        Item.SubItems.Add(DateAdd(DateInterval.Day, CDbl(.Item("RunsCount")), DateTime.Today).ToShortDateString).BackColor = Color.LightPink
                    Else
                        Item.SubItems.Add(My.Resources.Resources.con_Text_No).BackColor = Color.LightPink
                        Item.SubItems.Add(String.Empty)
                    End If
                    ' The fifth column starts empty; the online registration handler writes its
                    ' result there.
                    Item.SubItems.Add(String.Empty)
                End If
            End With
            lvwComponents.EndUpdate()
        Next

    End Sub

    Private Sub btnRegistrationForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegistrationForm.Click
        Dim BO As DalriVan.BOResult

        BO = BCMainUI.Properties("BC_A_GetAllAuthorizedFirms")
        If BO.ErrCode Then
            Exit Sub
        End If

        ShowRegistrationForm(BO.Table)

        BO = Nothing
    End Sub


    Private Sub ShowRegistrationForm(ByVal Table As DataTable)
        SetCursorWait()

        Dim r As New clsActiveReport
        Dim s As clsReportSection

        With r
            .PageOrientation = CType(DataDynamics.ActiveReports.Document.PageOrientation.Portrait, DataDynamics.ActiveReports.Document.PageOrientation)
            .FontName = "Arial"
            .FontSize = 8
            .PageNumbering = ReportPageNumbering.BottomRight
            .UserSignature = BCSystem.BCSettings.UserSettings.FullName
            .CreationDateTime = ReportCreationDate.CurrentDate
            .Excel = True

            Dim rows As clsSectionRows
            Dim row As DataRow

            s = .Sections.Add(ReportSectionType.SingleRow)
            With s
                rows = .Rows
                rows.Row("SyroLix", DataDynamics.ActiveReports.TextAlignment.Center, 12, True, False, True)
                rows.Row("REGISTRACIJOS KORTELĖ", DataDynamics.ActiveReports.TextAlignment.Center, 12, True)
                rows.Row(String.Empty).BorderBottom = True

                rows.Row("Užregistruotų įmonių sąrašas", DataDynamics.ActiveReports.TextAlignment.Center, 12, True)
                rows.Row("")

                ' An empty filter keeps every row, and the rows are sorted by masterID.
                For Each row In Table.Select(String.Empty, "masterID")
                    rows.Row(String.Format("|>{0}<|", row("Name")))
                Next

                rows.Row(String.Empty)
                rows.Row(String.Empty)
            End With

        End With

        SetCursorDefault()
        s = Nothing

        ' If the first Show raises an error, it is retried once with True as its first argument.
        On Error Resume Next
        r.Show(, , , "PDFExport")

        If Err.Number Then
            r.Show(True, , , "PDFExport")
        End If

        r = Nothing
    End Sub

    Private Sub btnOnlineRegistration_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnOnlineRegistration.MouseClick
        Dim RegCodeMode As Boolean

        RegCodeMode = False

        ' The exact comparison means only Ctrl held alone switches on the mode that re-registers
        ' every component that has a code.
        If ModifierKeys = System.Windows.Forms.Keys.Control Then
            RegCodeMode = True
        End If

        SetCursorWait()
        ' Patikriname visus prieigos kodus...
        Try

            Dim PrinotiaService As DalriVan.lt.prinotia.www.Service
            Dim ds As DataSet

            PrinotiaService = New DalriVan.lt.prinotia.www.Service()
            ' Turns off the HTTP 100-Continue handshake for all later requests from this process,
            ' before the service is called.
            System.Net.ServicePointManager.Expect100Continue = False
            Dim firmCode As String = BCSystem.BCSettings.ApplicationSettings.BCCode

            Try
                ' Atsisiunčiamos prieigos kodų lentelės
                ds = PrinotiaService.SyroLixCodes(firmCode, String.Empty)
            Catch ex As Exception
                MessageError(My.Resources.Resources.conRegistration_ErrorConnectingToPrinotiaAuthorizationService & _
                    vbNewLine & ex.Message)
                SetCursorDefault()
                btnOnlineRegistration.Enabled = False
                Exit Sub
            End Try

            ' Codes whose Acode starts with "SP" are dropped before any matching.
            Dim codes As DataRow() = ds.Tables(0).Rows.Cast(Of DataRow).
                                                        Where(Function(r) Not r("Acode").ToString.StartsWith("SP")).ToArray


            Dim item As ListViewItem


            For Each item In lvwComponents.Items

                Dim klstr As DataRow = item.Tag
                ' A code fits a component when it starts with the component's SystemID and its
                ' four characters from zero-based index 16 equal SystemCode. The first code that
                ' fits is used.
                Dim coderow As DataRow = (From r As DataRow In codes
                                          Where r("ACODE").ToString.StartsWith(klstr("SystemID")) AndAlso _
                                          r("ACODE").ToString.Substring(16, 4) = klstr("SystemCode").ToString
                                          Select r).FirstOrDefault

                If coderow Is Nothing Then
                    item.SubItems(4).Text = My.Resources.Resources.conRegistration_CodeNotExist
                ElseIf klstr("RunsCount") <> 0 OrElse RegCodeMode Then
                    item.SubItems(4).Text = RegistrateModule(klstr, coderow("ACODE").ToString)
                End If
            Next


        Catch ex As Exception

        End Try

        SetCursorDefault()
        ' The button stays disabled after one run, whatever the result; the firm selection handler
        ' can enable it again.
        btnOnlineRegistration.Enabled = False
    End Sub

    Private Function RegistrateModule(ByVal row As DataRow, ByVal code As String) As String
        Dim BO As DalriVan.BOResult
        Dim methodName As String = "BC_A_SetAuthorizationCode"

        ' Rows with a type column whose Type is 2 use the local variant of the server method.
        If row.Table.Columns.Contains("type") AndAlso row("Type") = 2 Then
            methodName = "BC_A_SetAuthorizationCodeLocal"
        End If

        ' The code is wrapped in single quotes with any embedded quote doubled, and followed by an
        ' empty quoted second argument, which together form an argument list such as 'ABC','' for
        ' the code ABC.
        BO = BCObjectUIO.BCMainUI.Methods(methodName, String.Format("'{0}',''", code.Replace("'", "''")), False)
        If BO.ErrCode Then
            ' The server's error text is returned so that it appears in the component's fifth
            ' column in place of the success text.
            Return BO.ErrDescription
        End If
        BO = Nothing

        Return My.Resources.Resources.conRegistration_Registered
    End Function

End Class

''' <summary>
''' A minimal object for this view that supplies the "Module" icon and returns no dependent object
''' for any OIDR.
''' </summary>
Friend Class Registration
    Inherits BCSystem2007.BCObjectUIO

    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        Dim i As DalriVan.BCIcons

        i = New DalriVan.BCIcons()
        i.Icon = "Module"
        Return i
    End Function

    ''' <summary>
    ''' Returns Nothing whatever the arguments, so no dependent object is resolved from this type.
    ''' </summary>
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Return Nothing
    End Function
End Class
