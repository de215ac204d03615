' Lets the user name a tax group in a combo box and tick which taxes belong to it, then saves the
' choice through BCObjectUIO.Methods. The caller must set DS, GroupID, sGroupName, BCObjectUIO and
' IsCanUpdate before the form loads, because Load reads them at once. FillTaxes builds the list
' from the "RenterAreaTaxesGroups" table, and chkWithGroups switches between showing only this
' group's and unassigned taxes, and showing every tax. Ticking a tax writes the group name into
' its second column, and btnSave_Click sends the ticked items' tags.
Option Explicit On
Public Class frmTaxGroups
    Private _BCObjectUIO As BCSystem2007.BCObjectUIO
    Private _GroupID As Integer
    Private _sGroupName As String
    Private _DS As DataSet
    Private _IsCanUpdate As Boolean
    Private Dim dataviewTaxes As DataView
    Public Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Get
            BCObjectUIO = _BCObjectUIO
        End Get
        Set(ByVal Value As BCSystem2007.BCObjectUIO)
            _BCObjectUIO = Value
        End Set
    End Property
    Public Property GroupID() As Integer
        Get
            GroupID = _GroupID
        End Get
        Set(ByVal Value As Integer)
            _GroupID = Value
        End Set
    End Property
    Public Property sGroupName() As String
        Get
            sGroupName = _sGroupName
        End Get
        Set(ByVal Value As String)
            _sGroupName = Value
        End Set
    End Property
    Public Property DS() As DataSet
        Get
            DS = _DS
        End Get
        Set(ByVal Value As DataSet)
            _DS = Value
        End Set
    End Property
    Public Property IsCanUpdate() As Boolean
        Get
            IsCanUpdate = _IsCanUpdate
        End Get
        Set(ByVal Value As Boolean)
            _IsCanUpdate = Value
        End Set
    End Property

    Private Sub frmTaxGroups_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lvwGroups.Columns.Clear()
        ' Clearing the box first means the list starts in the mode that shows only this group and
        ' unassigned taxes.
        chkWithGroups.Checked = False


        ' Each column takes half the list width, less 3 pixels.
        lvwGroups.Columns.Add("Mokesčiai", CInt(lvwGroups.Width / 2) - 3, HorizontalAlignment.Left)
        lvwGroups.Columns.Add("Grupės", CInt(lvwGroups.Width / 2) - 3, HorizontalAlignment.Left)

        Call FillTaxCombo()
        Call FillTaxes(False)
        cmbTaxGroup.Text = sGroupName
        ' Setting the combo text above raises TextChanged, which can enable Save. Disabling it
        ' afterwards keeps Save off until the user makes a change.
        btnSave.Enabled = False


    End Sub


    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim sSQL As New System.Text.StringBuilder
        Dim sTaxes As New System.Text.StringBuilder
        Dim strSQL As String
        Dim boResult As DalriVan.BOResult


        ' The argument string takes the form GroupID,renter ID,'name','tags'. For example, GroupID
        ' 5, ID 12, name A'B and ticked tags 3 and 7 give 5,12,'A''B','3;7;' followed by a line
        ' break. If nothing is ticked, the last part is ''.
        sSQL.AppendFormat("{0},{1},'{2}','", GroupID, BCObjectUIO.Fields("ID"), cmbTaxGroup.Text.Replace("'", "''"))

        For Each itmSelected As ListViewItem In lvwGroups.CheckedItems
            sTaxes.AppendFormat("{0};", itmSelected.Tag.ToString)
        Next

        sTaxes.Append("'")
        sSQL.AppendLine(sTaxes.ToString)
        strSQL = sSQL.ToString

        boResult = BCObjectUIO.Methods("AddUpdateRenterTaxesGroups", strSQL)
        ' On a nonzero ErrCode the form stays open and boolOK is not set.
        If boResult.ErrCode <> 0 Then
            MsgBox(boResult.ErrDescription)
            Exit Sub
        End If
        boResult = Nothing
        Me.boolOK = True
        Me.Close()

    End Sub


    ''' <summary>
    ''' ItemCheck fires before the state changes, so CurrentValue Unchecked means the item is being
    ''' ticked. In all-taxes mode, unticking restores the row's own group name from DS, or a blank
    ''' if that name equals the combo text. The lookup assumes list index equals table row index,
    ''' which holds when every row was added in order.
    ''' </summary>
    Private Sub lvwGroups_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwGroups.ItemCheck

        If chkWithGroups.Checked = False Then
            If e.CurrentValue = CheckState.Unchecked Then
                lvwGroups.Items(e.Index).SubItems(1).Text = cmbTaxGroup.Text
            Else
                lvwGroups.Items(e.Index).SubItems(1).Text = ""
            End If
        Else
            If e.CurrentValue = CheckState.Unchecked Then
                lvwGroups.Items(e.Index).SubItems(1).Text = cmbTaxGroup.Text
            Else
                If cmbTaxGroup.Text = DS.Tables("RenterAreaTaxesGroups").Rows(e.Index).Item("Name").ToString Then
                    lvwGroups.Items(e.Index).SubItems(1).Text = ""

                Else

                    lvwGroups.Items(e.Index).SubItems(1).Text = DS.Tables("RenterAreaTaxesGroups").Rows(e.Index).Item("Name").ToString

                End If
            End If
        End If
        Call ShowButton(True)
    End Sub


    ''' <summary>
    ''' Checked already holds its new value here. The list is rebuilt, so any ticks made earlier are
    ''' lost.
    ''' </summary>
    Private Sub chkWithGroups_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkWithGroups.Click
        If chkWithGroups.Checked = False Then
            Call FillTaxes(False)
        Else
            Call FillTaxes(True)
        End If
    End Sub


    ''' <summary>
    ''' When boolState is False, an existing group (GroupID &gt; 0) shows its own taxes ticked and
    ''' unassigned taxes unticked. A new group shows only unassigned taxes (Name null). When
    ''' boolState is True, every row is shown unticked, with the group name each tax already has.
    ''' </summary>
    Private Sub FillTaxes(ByVal boolState As Boolean)
        Dim obji As ListViewItem
        Dim rowsTaxSelect As DataRow()
        Dim rowTax As DataRow
        Dim rowDS As DataRow
        Dim rowTaxe As DataRow
        Dim dtTaxes As DataTable
        lvwGroups.Items.Clear()
        dtTaxes = Me.DS.Tables("RenterAreaTaxesGroups")
        If Me.GroupID > 0 Then
            ' With GroupID 5 the filter reads "ID=5 OR ID IS NULL".
            rowsTaxSelect = Me.DS.Tables("RenterAreaTaxesGroups").Select(String.Format("ID={0} OR ID IS NULL", Me.GroupID))
            If boolState = False Then
                For Each rowTax In rowsTaxSelect
                    obji = lvwGroups.Items.Add(rowTax.Item("TaxTypeName"))
                    obji.SubItems.Add(rowTax.Item("Name").ToString)
                    obji.Tag = rowTax.Item("RenterAreaTaxID")
                    If rowTax.IsNull("Name") = False Then
                        obji.Checked = True
                    Else
                        obji.Checked = False
                    End If
                Next
            Else
                For Each rowDS In dtTaxes.Rows
                    obji = lvwGroups.Items.Add(rowDS.Item("TaxTypeName").ToString)
                    ' A tax already in the group named in the combo gets a blank column, so
                    ' ticking it reads as adding it.
                    If cmbTaxGroup.Text <> rowDS.Item("Name").ToString Then
                        obji.SubItems.Add(rowDS.Item("Name").ToString)
                    Else
                        obji.SubItems.Add("")
                    End If
                    obji.Tag = rowDS.Item("RenterAreaTaxID")
                    obji.Checked = False
                Next
            End If

        Else
            For Each rowTaxe In dtTaxes.Rows
                If boolState = False Then
                    If rowTaxe.IsNull("Name") = True Then
                        obji = lvwGroups.Items.Add(rowTaxe.Item("TaxTypeName"))
                        obji.SubItems.Add("")
                        obji.Tag = rowTaxe.Item("RenterAreaTaxID")
                        obji.Checked = False
                    End If
                Else
                    obji = lvwGroups.Items.Add(rowTaxe.Item("TaxTypeName").ToString)
                    obji.SubItems.Add(rowTaxe.Item("Name").ToString)
                    obji.SubItems.Add("")
                    obji.Tag = rowTaxe.Item("RenterAreaTaxID")
                    obji.Checked = False
                End If

            Next
          
        End If
        dtTaxes = Nothing
    End Sub

    Private Sub ShowButton(ByVal [bool] As Boolean)

        ' Save is enabled only when the combo has text and updates are allowed.
        btnSave.Enabled = ((Len(cmbTaxGroup.Text) > 0) And IsCanUpdate)

    End Sub


    ''' <summary>
    ''' Binds the first table from "GetTemplates" to the combo and displays its "Text" column. If
    ''' fetching it throws, the combo stays unbound.
    ''' </summary>
    Private Sub FillTaxCombo()
        Dim dsTemplates As DataSet = New DataSet
        Try
            dsTemplates = BCObjectUIO.Properties("GetTemplates").Ds
        Catch ex As Exception
            Exit Sub
        End Try


        With cmbTaxGroup
            .DataSource = dsTemplates.Tables.Item(0)
            .DisplayMember = "Text"
            ' Leaving nothing selected lets Load put sGroupName in as free text.
            .SelectedIndex = -1
        End With
    End Sub
   

    Private Sub cmbTaxGroup_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbTaxGroup.TextChanged
        ShowButton(True)
    End Sub
End Class
