#Region "Imports"

Imports DalriVan
Imports BCViews
Imports BCBaseViews

Imports BCSystem2007

Imports TradeUI
Imports System.Windows.Forms
Imports System.Drawing

#End Region

Partial Public Class ContactCenterView
    Inherits BCViews.BCBaseUCSimple

#Region "Declaration"
    Private fntActualBackground As Font
#End Region
#Region "Form"
    '===== Load ============================================================================================================
    Private Sub ContactCenterView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'change fonts
        tbpActuals.Font = SystemFonts.MessageBoxFont

        tcMain.SelectedTab = tbpTasks
        Application.DoEvents()

        If BCSystem2007.BCMainUI.IsLegacyBCInterface Then
            InitForm()
        Else
            RunWorkerAsync(AddressOf InitForm, Nothing, False)
        End If
    End Sub

    Private Sub InitForm()
        Try
            boolChanging = True

            IsRepaireAvailable = BCSystem.BCSecurity.IsPermission("CRepairOrder")
            IsDocumentAvalable = BCSystem.BCSecurity.IsPermission("CTradingLayout")
            IsContractAvailable = BCSystem.BCSecurity.IsPermission("CContracts")
            IsAutorizationAvailable = BCSystem.BCSecurity.IsInsert("CAuthorization")

            If Not IsRepaireAvailable Then
                tcMain.TabPages.Remove(tbpRepair)
            End If

            If Not IsDocumentAvalable Then
                tcMain.TabPages.Remove(tbpDocuments)
            End If

            If Not IsContractAvailable Then
                tcMain.TabPages.Remove(tbpContracts)
            End If

            InitTasks()
            InitDocuments()
            InitContracts()
            InitRepairs()
            InitFirms()

            InitActuals()

            boolChanging = False

        Catch ex As Exception
            boolChanging = False
            BCSystem2007.BCMainUI.MessageError(ex.Message)
        End Try

        txtFind.WaterMark = My.Resources.con_ContactCenterView_WaterMark_Firm_Or_CRM_Number
    End Sub

    '--------------------------------------------------
    Private Sub tcMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcMain.SelectedIndexChanged
        txtSFirm.Visible = (tcMain.SelectedTab IsNot tbpFirmFind)
        If txtSFirm.Visible Then
            txtFind.WaterMark = My.Resources.con_ContactCenterView_WaterMark_Firm_Or_CRM_Number
        Else
            txtFind.WaterMark = My.Resources.con_ContactCenterView_WaterMark_FirmsFilter
        End If
    End Sub

    Private Sub ClearAllListViewAfterFrimChanded()
        lvwTasks.ClearItems()
        If IsRepaireAvailable Then
            lvwRepairs.ClearItems()
        End If

        If IsDocumentAvalable Then
            lvwDocuments.ClearItems()
        End If

        If IsContractAvailable Then
            lvwContracts.ClearItems()
        End If
    End Sub

#End Region

#Region "Actual page"
    '========================================================================================
    '=== Actuals ============================================================================
    '========================================================================================

    Private Sub InitActuals()
        fntActualBold = New Font(lvwActuals.Font.FontFamily, lvwActuals.Font.Size, FontStyle.Bold)
        fntActualCourierNew = New Font("Courier New", lvwActuals.Font.Size)

        txtFind.AutoCompleteCustomSource = BCSystem.BCSettings.GetBCHistory(conHystory_CrmFindKey, DalriVan.IBCSettings.conSaveSettings.Form)
        ActualPrepareColumns()
    End Sub

    Private Sub txtFind_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFind.KeyDown
        If e.KeyCode <> Keys.Enter Then Exit Sub

        If tcMain.SelectedTab Is tbpFirmFind Then
            lvwFirms_Refresh()
        Else
            RunWorkerAsync(AddressOf ActualFind, AddressOf PostAction_PutCrmToDesktop, False)
        End If
    End Sub

    '==== Refresh ==========================================================================
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        If tcMain.SelectedTab Is tbpFirmFind Then
            lvwFirms_Refresh()
        Else
            RunWorkerAsync(AddressOf ActualFind, Nothing, True)
        End If
    End Sub

    '==== Clear ============================================================================
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        txtFind.Text = String.Empty
    End Sub

    '=== Actual Find ==============
    Private Sub ActualFind()
        'find firm or crm by text
        Dim Find As String
        Dim rBo As BOResult
        Find = txtFind.Text.Replace("'", String.Empty).Trim().Replace(" ", "%")

        rBo = FindFirmsList(String.Format("'{0}',1,1,{1},0,0,0,0", Find, IsRepaireAvailable.ToInt()))
        If rBo.ErrCode = 0 Then
        Else
            Exit Sub
        End If
    End Sub

    Private Sub PostAction_PutCrmToDesktop()
        If PutToDesktopOIDR.Length = 0 Then
            Exit Sub
        End If

        BCMainUI.PutBCObjectToDesktop(PutToDesktopOIDR, False)
        PutToDesktopOIDR = String.Empty
    End Sub

    '=== FindFirmsList ============
    Private Function FindFirmsList(ByVal Params As String) As BOResult
        PriviousSelectedTab = tcMain.SelectedTab
        tcMain.SelectedTab = tbpActuals
        Dim r As BOResult
        r = BCMainUI.GetObjectUI("O0000100").Properties("GetFirmsList", Params)

        If r.ErrCode Then
            BCSystem2007.BCMainUI.MessageError(r.ErrDescription)
            tcMain.SelectedTab = PriviousSelectedTab
            Return r
        End If

        ActualRefresh(r.Table)
        Return r
    End Function

    Private Sub ActualRefresh(ByVal tbl As DataTable)
        If tbl.Rows.Count = 0 Then
            tcMain.SelectedTab = PriviousSelectedTab
            lvwActuals.Items.Clear()
            txtSFirm.Clear()
            Exit Sub
        End If

        If tbl.Rows.Count > 0 Then
            BCSystem.BCSettings.SaveBCHistory(conHystory_CrmFindKey, txtFind.Text, DalriVan.IBCSettings.conSaveSettings.Form)
            txtFind.AutoCompleteCustomSource = BCSystem.BCSettings.GetBCHistory(conHystory_CrmFindKey, DalriVan.IBCSettings.conSaveSettings.Form)
        End If

        If tbl.Rows.Count = 1 Then
            If tbl.Rows(0).Item("CRMOIDR").ToString().Length > 8 Then
                PutToDesktopOIDR = CStr(tbl.Rows(0).Item("CRMOIDR"))
                tcMain.SelectedTab = PriviousSelectedTab
                txtFind.Text = String.Empty
                Exit Sub
            End If

            txtSFirm.BCObjectUIO = BCMainUI.GetObjectUIO(CStr(tbl.Rows(0).Item("OIDR")), True)
            ActualRefreshAsync()
        Else
            tbl.TableName = "Firms"
            lvwActuals.FillRows(tbl)
            lvwActuals.Tag = ActualListViewMode.ClienList
            ClearAllListViewAfterFrimChanded()
        End If
    End Sub

    '-------------------------------------------------------------------------------------
    'Refresh

    Private Sub btnActualRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActualRefresh.Click
        If txtFind.Text.Length = 0 AndAlso txtSFirm.SelectedRow Is Nothing Then
            Exit Sub
        End If

        RunWorkerAsync(AddressOf ActualRefreshAsync, Nothing, True)
    End Sub

    'Preview
    Private Sub ActualPrepareColumns()
        lvwActuals.Items.Clear()
        If lvwActuals.Columns.Count = 0 Then
            lvwActuals.AddColumn("PREVIEW", String.Empty, HorizontalAlignment.Left, 100, True, AddressOf ColumnCoverter_Actual_Preview)
            lvwActuals.AddColumn("Priority", String.Empty, HorizontalAlignment.Left, 20, False, "")
            lvwActuals.SmallImageList = BCMainUI.ImageList16
        End If
    End Sub

    Public Function ColumnCoverter_Actual_Preview(ByVal Item As Object, ByVal Row As DataRow) As String
        If Item.ToString.Length Then
            Return Item.ToString()
        Else
            If Row.Table.TableName = "Firms" Then
                Return String.Format("{0} {1}, {2} tel:{3}, el. paštas:{4}", Row.Item("PREVIEW").ToString, Row.Item("ADDRESS").ToString, Row.Item("REGION").ToString, Row.Item("TEL").ToString, Row.Item("EMAIL").ToString)
            Else
                Return Row.Item("PREVIEW").ToString
            End If
        End If
    End Function

    'Kodas skirtas ivykdyti tasku listo naujinimą (pvz kai keičiasi firma)
    Private Sub ActualRefreshAsync()
        If txtSFirm.SelectedRow Is Nothing Then
            ActualFind()
            Exit Sub
        End If

        txtFind.Text = String.Empty
        lvwActuals.Items.Clear()
        lvwActuals.BackgroundText = My.Resources.con_ContactCenterView_lvwActual_BackgroundText_DataRefreshing
        lvwActuals.BackgroundTextBrush = Brushes.Pink
        lvwActuals.BackgroundTextX = 10
        lvwActuals.BackgroundTextY = 5
        If fntActualBackground Is Nothing Then fntActualBackground = New Font("Arial", 20, FontStyle.Bold)
        lvwActuals.BackgroundTextFont = fntActualBackground
        lvwActuals.Invalidate()
        Application.DoEvents()

        Dim r As BOResult
        Dim tbl As DataTable
        r = BCMainUI.GetObjectUI("O0000100").Properties("GetFirmInfo", String.Format("'{0}',1", txtSFirm.SelectedOIDR))

        If r.ErrCode Then
            BCSystem2007.BCMainUI.MessageExclamation(r.ErrDescription)
            lvwActuals.BackgroundText = String.Empty
            lvwActuals.Enabled = True
            Exit Sub
        End If

        tbl = r.Table
        r = Nothing

        FillActuals(tbl)
        ClearAllListViewAfterFrimChanded()
        lvwActuals.BackgroundText = String.Empty
        lvwActuals.Enabled = True
    End Sub

    Protected Sub FillActuals(ByVal Table As DataTable)
        Dim Actual As DataTable
        Actual = GetActualTable()

        Try
            MergeFirmInfo(Table)

            Dim r As BOResult

            Dim BCO As BCSystem2007.BCObjectUIO = BCSystem.MainUI.GetObjectUIOtemp(txtSFirm.SelectedOIDR, True)
            Dim itf As DalriVan.IGetDebt = TryCast(BCO, DalriVan.IGetDebt)
            If itf IsNot Nothing Then
                Dim rowFirmDebt As DataRow
                rowFirmDebt = itf.GetMyDebt().Row
                MergeFirmDebt(rowFirmDebt)
            End If

            If IsDocumentAvalable Then
                r = BCO.Properties("GetTraffic", String.Format("'{0}','20000101','29990101','{1}'", txtSFirm.SelectedOIDR, BCSystem.BCSettings.UserSettings.Name))
                If r.ErrCode Then
                    BCSystem2007.BCMainUI.MessageError(r.ErrDescription)
                    Exit Sub
                End If
                MergeActualDocument(r.Table)
            End If

            'Tasks
            r = BCObjectUIO.Properties("GetTaskList", String.Format("'{0}',0", txtSFirm.SelectedOIDR))
            If r.ErrCode Then
                BCSystem2007.BCMainUI.MessageError(r.ErrDescription)
                Exit Sub
            End If
            MergeActualCrm(r.Table)
            '-------------------------------------------------

            If IsContractAvailable Then
                Dim contractListUIO As BCSystem2007.BCObjectUIO = BCSystem.MainUI.GetObjectUIOtemp("O3010100", True)
                r = contractListUIO.Properties("GetContractsList", String.Format("'{0}'", txtSFirm.SelectedOIDR))
                If r.ErrCode Then
                    BCSystem2007.BCMainUI.MessageError(r.ErrDescription)
                    Exit Sub
                End If
                MergeActualContracts(r.Table)
            End If

            'authorizations
            If IsAutorizationAvailable Then
                r = BCSystem.MainUI.Properties("DO5000100_GetGenerationList", String.Format("default,default,default,default,default,default,'{0}'", txtSFirm.SelectedRow.Item("ID")))
                If r.ErrCode Then
                    BCSystem2007.BCMainUI.MessageError(r.ErrDescription)
                    Exit Sub
                End If
                MergeActualPCPlius(r.Table)
            End If

            If IsRepaireAvailable Then
                Dim repairListUIO As BCSystem2007.BCObjectUIO = BCSystem.MainUI.GetObjectUIOtemp("O3020100", True)
                r = repairListUIO.Properties("GetRepairList", String.Format("'{0}'", txtSFirm.SelectedOIDR))
                If r.ErrCode Then
                    BCSystem2007.BCMainUI.MessageError(r.ErrDescription)
                    Exit Sub
                End If
                MergeActualRepairs(r.Table)
            End If

        Catch ex As System.Exception
            BCSystem2007.BCMainUI.MessageError(ex.Message)
        End Try

        lvwActuals.Tag = ActualListViewMode.Client
        lvwActuals.FillRows(Actual)
    End Sub

    Private Function GetActualTable() As DataTable
        If _ActualTable Is Nothing Then
            _ActualTable = New DataTable
            _ActualTable.Columns.Add("OType", GetType(String))
            _ActualTable.Columns.Add("OIDR", GetType(String))
            _ActualTable.Columns.Add("Preview", GetType(String))
            _ActualTable.Columns.Add("Priority", GetType(Int32))
            _ActualTable.Columns.Add("Color", GetType(Int32))
            _ActualTable.Columns.Add("Bold", GetType(Int32))
            _ActualTable.Columns.Add("BColor", GetType(Int32))
        End If
        _ActualTable.Rows.Clear()
        Return _ActualTable
    End Function

    '===================
    Private Sub MergeActualRepairs(ByVal tbl As DataTable)
        Dim SelectStr As String = "completed = 0"
        Dim tblSelectRows As DataRow() = tbl.Select(SelectStr)
        Dim st As String
        Dim row As DataRow

        _ActualTable.Rows.Add(String.Empty, "O3020100", String.Format("Remontai: {0}", tblSelectRows.Length), ActualListViewPriority.Quastionable, DBNull.Value, 1)

        For Each row In tblSelectRows
            st = String.Format("{0}   Produktas:{1}    Būklė:{2}", row.Item("Number"), row.Item("ProductName"), row.Item("StatusName"))
            _ActualTable.Rows.Add("O3020100", row.Item("OIDR"), st, ActualListViewPriority.Quastionable, DBNull.Value, 0)
        Next
    End Sub

    Private Sub MergeActualPCPlius(ByVal tbl As DataTable)
        If tbl.Rows.Count = 0 Then
            Exit Sub
        End If
        _ActualTable.Rows.Add(conObj_Authorize, tbl.Rows.Item(0).Item("OIDR"), "SyroLix:", ActualListViewPriority.Quastionable, DBNull.Value, 1)

        Dim rowsSrc As DataRow() = tbl.Select()
        Dim rowBP As DataRow
        Dim rowBS As DataRow
        Dim rowBM As DataRow
        Dim BPOIDR As String
        Dim BPString As String
        Dim Color As Color = Drawing.Color.Black

        'aptarnavimas
        BPOIDR = rowsSrc(0).Item("OIDR")
        For Each rowBP In rowsSrc
            If rowBP.IsNull("DateFrom") = False Then
                BPString = String.Format("Aptarnavimas Nuo:{0:yyyy.MM.dd}    Iki:{1:yyyy.MM.dd} ({2}, {3})    Pastaba:{4}", rowBP.Item("DateFrom"), rowBP.Item("DateTo"), iifBC(rowBP.Item("Valid"), "Galioja", "Negalioja"), iifBC(rowBP.Item("Active"), "Aktyvuota", "Neaktyvuota"), rowBP.Item("Note"))
                Color = Drawing.Color.Black
            Else
                BPString = "Be aptarnavimo !!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!!"
                Color = Drawing.Color.Red
            End If
            _ActualTable.Rows.Add(String.Empty, rowBP.Item("OIDR"), BPString, ActualListViewPriority.Quastionable, Color.ToArgb(), 0)
        Next

        'moduliai
        Color = Drawing.Color.Black
        Dim rBo As BOResult

        rBo = BCSystem.MainUI.Properties("DO5000100_GetBCANames", String.Format("'{0}'", BPOIDR))
        If rBo.ErrCode Then
            BCSystem2007.BCMainUI.MessageError(rBo.ErrDescription)
            Exit Sub
        End If

        rowsSrc = rBo.Table.Select

        For Each rowBS In rowsSrc
            BPString = String.Format("{0}", rowBS.Item("AName"))
            _ActualTable.Rows.Add(String.Empty, String.Empty, BPString, ActualListViewPriority.Quastionable, Color.ToArgb(), 0)
        Next

        'header
        _ActualTable.Rows.Add(String.Empty, tbl.Rows.Item(0).Item("OIDR"), "Moduliai:", ActualListViewPriority.Quastionable, DBNull.Value, 1)

        rBo = BCSystem.MainUI.Properties("DO5000100_GetBCACodes", String.Format("'{0}'", BPOIDR))
        If rBo.ErrCode Then
            BCSystem2007.BCMainUI.MessageError(rBo.ErrDescription)
            Exit Sub
        End If
        rowsSrc = rBo.Table.Select

        For Each rowBM In rowsSrc
            BPString = String.Format("{0} {1} {2} {3} {4} {5}     {6}", rowBM.Item("ACode").ToString.Substring(0, 4), rowBM.Item("ACode").ToString.Substring(4, 4), rowBM.Item("ACode").ToString.Substring(8, 4), rowBM.Item("ACode").ToString.Substring(12, 4), rowBM.Item("ACode").ToString.Substring(16, 4), rowBM.Item("ACode").ToString.Substring(20, 4), rowBM.Item("SystemName"))
            _ActualTable.Rows.Add(String.Empty, String.Empty, BPString, ActualListViewPriority.Quastionable, Color.ToArgb(), ActualListViewBackground.BCModule)
        Next

    End Sub

#End Region

End Class
