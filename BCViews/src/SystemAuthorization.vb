' Shows the system authorization screen: a picker for the authorized firm and a list of system
' components with their authorization state. On load the control reads the current authorized firm
' into MyFirmIODR, binds the picker to it, then calls FillComponents to build the list. Picking
' another firm asks for confirmation, then either stores the firm through a server method or
' rebinds the picker to MyFirmIODR. Double-clicking a component opens frmAuthorizationCodeShort
' with the row behind it and rebuilds the list when that dialog reports boolOK.
Imports BCBaseViews
Imports System.ComponentModel

Public Class frmSystemAuthorization
    Inherits UserControl

    Public BCObjectUIO As BCSystem2007.BCObjectUIO

    Private MyFirmIODR As String

    Const conObj_Firms As String = "O0000100"
    Const conNo As String = "Ne"
    Const conYes As String = "Taip"

    Private Sub txtSMyFirm_AfterSelect(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSMyFirm.AfterSelect
        If (BCSystem2007.BCMainUI.MessageQuestionYesNo(String.Format(My.Resources.conAuthorization_Msg_Warning, vbNewLine)) = Windows.Forms.DialogResult.Yes) Then
            ' The first eight characters of the selected OIDR are dropped before it goes to
            ' BC_A_SetAuthorizedFirm, while MyFirmIODR keeps the full value.
            Dim BOResult As DalriVan.BOResult = BCObjectUIO.BCMainUI.Methods("BC_A_SetAuthorizedFirm", txtSMyFirm.SelectedOIDR.Substring(8), True)

            ' On failure the picker keeps the new selection, but MyFirmIODR still holds the
            ' previously accepted firm.
            If BOResult.ErrCode <> 0 Then
                MessageBox.Show(BOResult.ErrDescription, BCObjectUIO.BCCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Else
                MyFirmIODR = txtSMyFirm.SelectedOIDR
            End If
        Else
            ' Declining the warning rebinds the picker to the last accepted firm, which undoes the
            ' selection on screen.
            txtSMyFirm.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(MyFirmIODR, True)
        End If
    End Sub

    Private Sub txtSMyFirm_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As ViewEventNodeArgs) Handles txtSMyFirm.BCTreeViewNodeClick
        ' Entries with GroupFlag = 1 cannot be clicked, so only non-group entries can be chosen.
        e.Cancel = e.Row("GroupFlag") = 1
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Registration supplies the icon for this view. The OIDR set here is the value btnClose
        ' passes when it removes the view from the desktop.
        BCObjectUIO = New Registration
        BCObjectUIO.OIDR = "O0001800X"
        BCObjectUIO.Preview = My.Resources.conAuthorization_Caption

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        BCObjectUIO.BCMainUI.RaiseEventRemoveBCObjectFromDesktop(BCObjectUIO.OIDR, False)
    End Sub

    Private Sub lvwComponents_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwComponents.MouseDoubleClick
        If lvwComponents.SelectedItems.Count > 0 Then
            Dim frm As New frmAuthorizationCodeShort

            ' Tag holds the DataRow that FillComponents attached to the item.
            frm.row = lvwComponents.SelectedItems(0).Tag
            frm.BCObjectUIO = BCObjectUIO
            frm.ShowDialog()
            ' The dialog sets boolOK as soon as Save is clicked, even if the save then fails, so
            ' the list is reloaded after any Save attempt.
            If frm.boolOK Then
                FillComponents()
            End If
            frm = Nothing
        End If
    End Sub

    Private Sub lvwComponents_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwComponents.Resize

    End Sub

    Private Sub frmSystemAuthorization_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If the lookup fails, the picker and the list are left unfilled. If no authorized firm
        ' row comes back, the picker is bound to conObj_Firms instead.
        Dim BOResult As DalriVan.BOResult = BCObjectUIO.BCMainUI.Properties("BC_A_GetAuthorizedFirm", "NONE", "", True)
        If BOResult.ErrCode <> 0 Then
            Exit Sub
        End If
        If BOResult.Ds Is Nothing OrElse BOResult.Ds.Tables(0).Rows.Count = 0 Then
            MyFirmIODR = conObj_Firms
        Else
            MyFirmIODR = BOResult.Ds.Tables(0).Rows(0).Item("OIDR")
        End If
        txtSMyFirm.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(MyFirmIODR, True)
        lvwComponents.SmallImageList = BCObjectUIO.BCMainUI.ImageList16

        FillComponents()

    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch. Rows are grouped by consecutive SystemID: each change of
    ''' SystemID starts a group whose first row shows the system name in bold with the Module icon.
    ''' Later rows in the group show only indentation, and rowParent remembers the group's first
    ''' row.
    ''' </summary>
    Private Sub FillComponents()
        Dim oBoldFont As New Font(lvwComponents.Font, FontStyle.Bold)

        Dim BOResult As DalriVan.BOResult = BCObjectUIO.BCMainUI.Properties("BC_A_GetSystemComponents", "NONE", "", True)
        If BOResult.ErrCode <> 0 Then
            Exit Sub
        End If
        Dim rows As DataRowCollection = BOResult.Ds.Tables(0).Rows
        Dim strLastSystem As String = ""
        Dim boolFirstElement As Boolean
        Dim oItm As ListViewItem
        Dim str As String
        Dim rowParent As DataRow = Nothing

        lvwComponents.BeginUpdate()
        lvwComponents.Items.Clear()
        lvwComponents.EndUpdate()

        For Each row As DataRow In rows
            lvwComponents.BeginUpdate()
            With row
                If strLastSystem <> .Item("SystemID") Then
                    strLastSystem = .Item("SystemID").ToString()
                    str = "  " & .Item("SystemName").ToString()
                    boolFirstElement = True
                    rowParent = row
                Else
                    boolFirstElement = False
                    str = "  "
                End If

                oItm = lvwComponents.Items.Add(str)
                ' This is needed so the per-subitem back colours set below are shown instead of
                ' the item's own colours.
                oItm.UseItemStyleForSubItems = False
                If boolFirstElement Then
                    oItm.Font = oBoldFont
                End If
                oItm.Tag = row
                oItm.SubItems.Add(.Item("SystemComponentName")).BackColor = Color.AliceBlue
                If boolFirstElement Then
                    oItm.BackColor = Color.AliceBlue
                    oItm.ImageKey = "Module"
                End If

                ' A RunsCount of 0 shows conYes. Otherwise conNo is shown, and a date of today
                ' plus RunsCount days is added on the group's first row. A later row gets the date
                ' only when the first row has RunsCount 0 and this row's value is above 1.
                ' Example: first row 0 and this row 5 gives today+5 days; this row 1 gives no
                ' date.
                If .Item("RunsCount") = 0 Then
                    oItm.SubItems.Add(conYes).BackColor = Color.AliceBlue
                    oItm.SubItems.Add(String.Empty).BackColor = Color.AliceBlue
                Else
                    oItm.SubItems.Add(conNo).BackColor = Color.LightPink
                    If boolFirstElement OrElse (rowParent("RunsCount") = 0 AndAlso .Item("RunsCount") > 1) Then
                        oItm.SubItems.Add(DateAdd(DateInterval.Day, .Item("RunsCount"), Date.Today).ToShortDateString).BackColor = Color.LightPink
                    End If
                End If

            End With
            lvwComponents.EndUpdate()

        Next
    End Sub

End Class

Friend Class Registration
    Inherits BCSystem2007.BCObjectUIO

    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        Return New DalriVan.BCIcons With {.Icon = "Module"}
    End Function

    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Return Nothing
    End Function
End Class
