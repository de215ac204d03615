' Shows a history of user actions (create, edit, delete), with both its filter and its list shaped
' by pluggable extenders registered on a common view. On load, InitForm runs through the base
' class's RunWorkerAsync: it fills the combo with the registered extenders, selects the one
' matching ExtenderOID, then lets that extender supply a custom filter control and extra list
' columns. The fill button copies the filter controls into ViewFilters, asks the extender for
' query parameters and a fill delegate, and starts the query through PropertiesA. The callback
' passes the result to the delegate, and the returned SqlCommand is kept so that Cancel can stop
' it. boolChanging keeps the combo's change handler from rebuilding the list during setup.
Imports System.Windows.Forms
Imports BCBaseViews
Imports BCViews
Imports BCSystem2007
Imports BCSystem2007.BCSystem
Imports System.Data
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports DalriVan
Imports ReportUI
Imports System.Xml.Serialization
Imports Microsoft.VisualBasic

Public Class UserActionCenterView

    Private Const conIconBlankDocument As String = "BlankDocument"
    Private Const conIconCheckedDocument As String = "CheckedDocument"
    Public Property ExtenderOID As String = String.Empty
    ''' <summary>
    ''' Shared filter object handed to the extender's GetParameters; it is refreshed from the
    ''' controls on each fill.
    ''' </summary>
    Private ViewFilters As New BCCommonView.ViewHystoryFilters
    Private CurrentBCCommonExtenderView As IBCCommonExtenderView
    ''' <summary>
    ''' Layout values that are restored when a previous extender's custom filter is removed.
    ''' </summary>
    Private Const conFilterStandardHeight As Integer = 88
    Private Const conListViewStandardTop As Integer = 101
    Private CustomFilter As UserControl
    Private CurentViewExtender As BCCommonViewExtender
    Private callbackDelegateTable As BCCommonView.callbackViewDelegateTable
    Private callbackDelegateDS As BCCommonView.callbackViewDelegateDS
    Private sqlCmd As SqlCommand
    Public Sub New()
        MyBase.New()
        ViewFilters.Period = bcPeriod
        InitializeComponent()

    End Sub

    Private Sub EmailCenterView_Load(sender As Object, e As EventArgs) Handles Me.Load
        lvwDocuments.SmallImageList = ImageList_Import
        MyBase.RunWorkerAsync(AddressOf InitForm, Nothing, False)
    End Sub
    Private Sub InitForm()
        boolChanging = True
        ' The key includes ExtenderOID, so each extender keeps its own saved period settings.
        bcPeriod.KeySettingsName = "ActionSettings" & "_Period_" & ExtenderOID

        txtSUser.BCObjectUIO = MainUI.GetObjectUIO("O0001401")
        InitFormInitComboBox()
        InitListview()
        boolChanging = False
    End Sub

    Private Sub InitListview()

        ' The selection is Nothing when no registered extender matched ExtenderOID, which leaves
        ' the list unbuilt.
        Dim BCCommonViewExtender As BCCommonViewExtender = cmbHistoryType.SelectedItem

        If BCCommonViewExtender Is Nothing Then Exit Sub

        CurrentBCCommonExtenderView = TryCast(BCMainUI.GetObjectUI(BCCommonViewExtender.ExtenderOID), IBCCommonExtenderView)
        If CurrentBCCommonExtenderView Is Nothing Then Exit Sub

        ' Failures from the extender are swallowed here, so the list keeps whatever state it
        ' reached.
        Try
            AddCustomFilter(CurrentBCCommonExtenderView)
            AddColumns(CurrentBCCommonExtenderView)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub AddCustomFilter(CurrentBCCommonExtenderView As IBCCommonExtenderView)
        Try
            ' Removes the previous extender's filter and restores the standard layout first, so
            ' switching extenders never stacks two filters.
            If CustomFilter IsNot Nothing Then
                gbCommonFilter.Controls.Remove(CustomFilter)
                CustomFilter = Nothing
                bcPeriod.Visible = True
                gbCommonFilter.Height = conFilterStandardHeight
                lvwDocuments.Top = conListViewStandardTop
                lvwDocuments.Height = btnFillDocumentList.Top - lvwDocuments.Top - 15
            End If

            CustomFilter = CurrentBCCommonExtenderView.GetFilterControl("O0002800")

            If CustomFilter Is Nothing Then Exit Sub
            CustomFilter.Visible = True

            ' The custom filter takes the period control's place, at the same position.
            bcPeriod.Visible = False


            gbCommonFilter.Controls.Add(CustomFilter)
            CustomFilter.Left = bcPeriod.Left
            CustomFilter.Top = bcPeriod.Top
            CustomFilter.Width = gbCommonFilter.Width - 15
            CustomFilter.Anchor = gbCommonFilter.Anchor
            CustomFilter.BackColor = gbCommonFilter.BackColor
            ' The group box grows to hold the filter, and the list sits 6 pixels below it and
            ' stretches to 15 pixels above the fill button.
            gbCommonFilter.Height = bcPeriod.Top + CustomFilter.Height
            lvwDocuments.Top = gbCommonFilter.Bottom + 6
            lvwDocuments.Height = btnFillDocumentList.Top - lvwDocuments.Top - 15

        Catch ex As Exception
            BCSystem2007.BCMainUI.MessageExclamation(ex.ToString)
        End Try

    End Sub
    Private Sub AddColumns(CurrentBCCommonExtenderView As IBCCommonExtenderView)
        Try
            ' Lets the extender drop columns it added before; errors are ignored because the
            ' columns are cleared next anyway.
            CurrentBCCommonExtenderView.RemoveColumns("O0002800", lvwDocuments)
        Catch ex As Exception
        End Try
        lvwDocuments.Items.Clear()
        lvwDocuments.Columns.Clear()

        ' These four base columns always come first, and any extender columns are appended after
        ' them.
        lvwDocuments.AddColumn("ActionByUser", "Vartotojas", HorizontalAlignment.Left, 150)
        lvwDocuments.AddColumn("ActionDate", "Veiksmo data", HorizontalAlignment.Left, 120, False, "G")
        lvwDocuments.AddColumn("Action", "Veksmas", HorizontalAlignment.Left, 80, True, AddressOf ColumnCoverter_Action)
        lvwDocuments.AddColumn("FormName", "Operacijos pavadinimas", HorizontalAlignment.Left, 100)

        Try
            CurrentBCCommonExtenderView.AddColumns("O0002800", lvwDocuments)
        Catch ex As Exception
        End Try

    End Sub


    ''' <summary>
    ''' Maps the action code to its label: 0 and 1 have their own labels, and any other value, for
    ''' example 2, falls through to the last one.
    ''' </summary>
    Public Function ColumnCoverter_Action(Item As Object, Row As DataRow) As String
        If Item = 0 Then Return "Panaikino"
        If Item = 1 Then Return "Redagavo"
        Return "Sukūrė"
    End Function

    Private Sub InitFormInitComboBox()
        'cmbHistoryType
        cmbHistoryType.Items.Clear()

        Dim BCCommonView As BCCommonView = BCCommonViews.GetBCCommonView("O0002800", "O0002800")
        If BCCommonView Is Nothing Then Exit Sub

        Dim BCCommonViewExtender As BCCommonViewExtender
        For Each BCCommonViewExtender In BCCommonView.RegisteredExtenders
            cmbHistoryType.Items.Add(BCCommonViewExtender)
        Next

        ' Exits only when there are no extenders and no ExtenderOID; with an OID but no match,
        ' FirstOrDefault yields Nothing and nothing is selected.
        If cmbHistoryType.Items.Count = 0 AndAlso ExtenderOID.Length = 0 Then Exit Sub

        CurentViewExtender = (From v In BCCommonView.RegisteredExtenders
                                     Where v.ExtenderOID = ExtenderOID
                                     Select v).FirstOrDefault

        ' boolChanging is still set, so the change handler skips InitListview here, and InitForm
        ' calls it once afterwards.
        cmbHistoryType.SelectedItem = CurentViewExtender

        ' This index becomes ViewFilters.Action when the list is filled.
        cmbAction.SelectedIndex = 3

    End Sub
    Private Sub cmbHistoryType_SelectedValueChanged(sender As Object, e As EventArgs) Handles cmbHistoryType.SelectedValueChanged
        ' Ignores changes made by code while boolChanging is set, and sets it itself to block
        ' nested rebuilds.
        If boolChanging Then Exit Sub
        boolChanging = True
        InitListview()
        boolChanging = False
    End Sub
    Private Sub btnFillDocumentList_Click(sender As Object, e As EventArgs) Handles btnFillDocumentList.Click
        BcElapsedTimer.LabelText = "Pildymosi trukmė"
        FillHystory()
    End Sub

    Private Sub FillHystory()
        If CurrentBCCommonExtenderView Is Nothing Then Exit Sub

        ViewFilters.Action = cmbAction.SelectedIndex
        ViewFilters.ActionByUserOIDR = txtSUser.SelectedOIDR
        ' Reassigned on each fill so the parameters use the period control's current state.
        ViewFilters.Period = bcPeriod

        Dim boResult As BOResultCommon
        Dim params As String = CurrentBCCommonExtenderView.GetParameters("O0002800", ViewFilters)

        ' The table delegate is preferred; the DataSet form is tried only when the extender does
        ' not return a table delegate.
        callbackDelegateTable = TryCast(CurrentBCCommonExtenderView.GetFillingDelegate("O0002800"), BCCommonView.callbackViewDelegateTable)
        If callbackDelegateTable Is Nothing Then callbackDelegateDS = TryCast(CurrentBCCommonExtenderView.GetFillingDelegate("O0002800"), BCCommonView.callbackViewDelegateDS)

        If callbackDelegateTable Is Nothing AndAlso callbackDelegateDS Is Nothing Then Exit Sub

        BcElapsedTimer.StartTimerWithDisabling(btnCancel, tpDocuments)

        If callbackDelegateTable IsNot Nothing Then
            boResult = BCObjectUIO.PropertiesA(params, "NATIVE", Me, AddressOf FilltblActionItems)
        Else
            boResult = BCObjectUIO.PropertiesA(params, "NATIVE", Me, AddressOf FillDsActionItems)
        End If


        ' On error no callback result is expected, so the command is dropped and the timer is
        ' stopped here.
        If boResult.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(boResult.ErrDescription)
            sqlCmd = Nothing
            BcElapsedTimer.StopTimer(False)
        Else
            ' The command is kept so that btnCancel can cancel the running query.
            sqlCmd = boResult.BCProperty
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        ' Cancels the command saved by FillHystory; it is cleared afterwards so a second click has
        ' nothing to act on.
        MyBase.CancelAsynchSQLCommand(sqlCmd)
        sqlCmd = Nothing
        BcElapsedTimer.StopTimer(False)

    End Sub

    Private Sub FilltblActionItems(tbl As DataTable)

        Try
            ' Control.Invoke runs the extender's fill delegate on the thread that owns the form,
            ' where the list may safely be changed.
            Invoke(callbackDelegateTable, lvwDocuments, tbl)
        Catch ex As Exception

        End Try
        ' The timer stops whether the fill succeeded or threw.
        BcElapsedTimer.StopTimer(False)
    End Sub
    Private Sub FillDsActionItems(ds As DataSet)


        Try
            Invoke(callbackDelegateDS, lvwDocuments, ds)
        Catch ex As Exception

        End Try
        BcElapsedTimer.StopTimer(False)
    End Sub

    Private Sub txtSUser_BCTreeViewNodeClick(sender As Object, e As BCViews.ViewEventNodeArgs) Handles txtSUser.BCTreeViewNodeClick
        ' Cancels clicks on rows with GroupFlag = 1, so only non-group rows can be chosen as the
        ' user filter.
        e.Cancel = Not (e.Row Is Nothing) AndAlso e.Row("GroupFlag") = 1
    End Sub

End Class
