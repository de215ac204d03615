' Shows a popup editor for one security user's permissions on one component, placed beside the
' selected tree node. A tree selection is passed in through the e property. That property hides
' the popup for Public components, or positions it and loads the stored permission through
' ShowPermission. Each checkbox change builds a BCPermission from the boxes, saves it, and reloads
' the display. It then writes the effective access back into the node's row and refreshes the
' node's state icon. boolChanging blocks those saves while ShowPermission is filling the boxes.
Imports BCSystem2007
Imports DalriVan
Imports BCViews
Imports System.Windows.Forms

Partial Public Class Permission

    ''' <summary>
    ''' Must be set before any node is passed in, because loading, saving and icon lookup all go
    ''' through its BCSecurity and GetIconKey.
    ''' </summary>
    Public BCObjectUIO As BCObjectUIO = Nothing
    Public SecUser As String
    Private Row As DataRow
    Private Node As BCTreeNode
    Private PermisionType As BCSecurity.BCComponentPermissionType

    ''' <summary>
    ''' True only while ShowPermission sets checkbox states, so the shared CheckedChanged handler
    ''' does not save values that were just loaded.
    ''' </summary>
    Private boolChanging As Boolean = False
    Private OriginalPermission As BCSecurity.BCOriginalPermission

    Public WriteOnly Property e() As TreeViewEventArgs
        Set(ByVal [Event] As TreeViewEventArgs)
            ' Nodes without a row are ignored, and the popup keeps whatever visibility and target
            ' it already had.
            If CType([Event].Node, BCTreeNode).Row Is Nothing Then Exit Property
            Node = CType([Event].Node, BCTreeNode)
            PermisionType = Node.Row("Type")
            ' Public components have nothing to edit, so the target node is cleared and the popup
            ' hidden.
            If PermisionType = BCSecurity.BCComponentPermissionType.Public Then
                Node = Nothing
                Me.Visible = False
                Exit Property
            End If
            Row = Node.Row
            ' Positioning comes before loading the permission; SetLocation also makes the popup
            ' visible.
            SetLocation([Event])
            ShowPermission()
            Me.Visible = True
        End Set
    End Property

    Private Sub SetLocation(ByVal e As TreeViewEventArgs)
        Dim Bound As Rectangle = e.Node.Bounds
        Me.Left = Bound.Left + Bound.Width
        ' Flips above the node when the popup would overflow the tree. For example, with node top
        ' 200, popup height 120 and tree height 300, 320 exceeds 300, so Top becomes 200 - 120 =
        ' 80.
        If e.Node.Bounds.Top + Me.Height > e.Node.TreeView.Height Then
            Me.Top = Bound.Top - Me.Height
        Else
            Me.Top = Bound.Top + Bound.Height
        End If
        Me.Visible = True
    End Sub

    Private Sub ShowPermission()
        ' Reads the stored permission for this row's ComponentID and SecUser, including the
        ' G-prefixed flags that can mark a box indeterminate.
        OriginalPermission = BCObjectUIO.BCSecurity.GetOriginalPermission(Row("ComponentID"), SecUser)
        boolChanging = True
        Select Case PermisionType
            Case BCSecurity.BCComponentPermissionType.Object
                ' Plain Checked values are assigned first; the lines below may then override them
                ' with Indeterminate.
                Me.chkSelectDeny.Checked = OriginalPermission.SelectDeny
                Me.chkUpdateDeny.Checked = OriginalPermission.UpdateDeny
                Me.chkInsertDeny.Checked = OriginalPermission.InsertDeny
                Me.chkDeleteDeny.Checked = OriginalPermission.DeleteDeny
                Me.chkSelect.Checked = OriginalPermission.SelectPermission
                Me.chkUpdate.Checked = OriginalPermission.UpdatePermission
                Me.chkInsert.Checked = OriginalPermission.InsertPermission
                Me.chkDelete.Checked = OriginalPermission.DeletePermission

                ' A deny box turns indeterminate when the G-prefixed deny is set but no direct
                ' deny exists.
                If OriginalPermission.GSelectDeny And Not OriginalPermission.SelectDeny Then Me.chkSelectDeny.CheckState = CheckState.Indeterminate
                If OriginalPermission.GUpdateDeny And Not OriginalPermission.UpdateDeny Then Me.chkUpdateDeny.CheckState = CheckState.Indeterminate
                If OriginalPermission.GInsertDeny And Not OriginalPermission.InsertDeny Then Me.chkInsertDeny.CheckState = CheckState.Indeterminate
                If OriginalPermission.GDeleteDeny And Not OriginalPermission.DeleteDeny Then Me.chkDeleteDeny.CheckState = CheckState.Indeterminate

                ' A grant box turns indeterminate only when the G-prefixed grant is set and there
                ' is neither a direct grant nor a direct deny for the same operation.
                If OriginalPermission.GSelectPermission And Not OriginalPermission.SelectPermission And _
                    Not OriginalPermission.SelectDeny Then Me.chkSelect.CheckState = CheckState.Indeterminate
                If OriginalPermission.GUpdatePermission And Not OriginalPermission.UpdatePermission And _
                    Not OriginalPermission.UpdateDeny Then Me.chkUpdate.CheckState = CheckState.Indeterminate
                If OriginalPermission.GInsertPermission And Not OriginalPermission.InsertPermission And _
                    Not OriginalPermission.InsertDeny Then Me.chkInsert.CheckState = CheckState.Indeterminate
                If OriginalPermission.GDeletePermission And Not OriginalPermission.DeletePermission And _
                    Not OriginalPermission.DeleteDeny Then Me.chkDelete.CheckState = CheckState.Indeterminate

                chkSelectDeny.Visible = True
                chkInsertDeny.Visible = True
                chkDeleteDeny.Visible = True

                chkSelect.Visible = True
                chkInsert.Visible = True
                chkDelete.Visible = True

                lblSelect.Visible = True
                lblInsert.Visible = True
                lblDelete.Visible = True

                lblUpdate.Text = My.Resources.con_Security_AccessUpdate
            ' Any non-Object type shows only the Update pair, which acts as a single allow/deny
            ' for the whole component under the AccessAllow label.
            Case Else
                Me.chkUpdateDeny.Checked = OriginalPermission.UpdateDeny
                Me.chkUpdate.Checked = OriginalPermission.UpdatePermission
                If OriginalPermission.GUpdateDeny And Not OriginalPermission.UpdateDeny Then chkUpdateDeny.CheckState = CheckState.Indeterminate

                If OriginalPermission.GUpdatePermission And Not OriginalPermission.UpdatePermission And _
                    Not OriginalPermission.UpdateDeny Then chkUpdate.CheckState = CheckState.Indeterminate

                chkSelectDeny.Visible = False
                chkInsertDeny.Visible = False
                chkDeleteDeny.Visible = False

                chkSelect.Visible = False
                chkInsert.Visible = False
                chkDelete.Visible = False

                lblSelect.Visible = False
                lblInsert.Visible = False
                lblDelete.Visible = False

                lblUpdate.Text = My.Resources.con_Security_AccessAllow
        End Select
        boolChanging = False
    End Sub

    ''' <summary>
    ''' One handler serves every box. Once loading is finished, any user click saves immediately.
    ''' </summary>
    Private Sub chkSelect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSelect.CheckedChanged, _
        chkUpdate.CheckedChanged, chkInsert.CheckedChanged, chkDelete.CheckedChanged, chkInsert.CheckedChanged, chkDeleteDeny.CheckedChanged, _
        chkInsertDeny.CheckedChanged, chkUpdateDeny.CheckedChanged, chkSelectDeny.CheckedChanged
        If boolChanging Then Exit Sub

        Dim Access As New BCSecurity.BCPermission
        ' chkSelectDeny is visible only in Object mode, so its visibility tells which layout
        ' ShowPermission chose.
        If chkSelectDeny.Visible Then
            ' Checked is also True for an indeterminate box, so the state test keeps
            ' inherited-only values out of what is saved.
            Access.SelectDeny = chkSelectDeny.Checked And chkSelectDeny.CheckState <> CheckState.Indeterminate
            Access.UpdateDeny = chkUpdateDeny.Checked And chkUpdateDeny.CheckState <> CheckState.Indeterminate
            Access.InsertDeny = chkInsertDeny.Checked And chkInsertDeny.CheckState <> CheckState.Indeterminate
            Access.DeleteDeny = chkDeleteDeny.Checked And chkDeleteDeny.CheckState <> CheckState.Indeterminate

            Access.SelectPermission = chkSelect.Checked And chkSelect.CheckState <> CheckState.Indeterminate
            Access.UpdatePermission = chkUpdate.Checked And chkUpdate.CheckState <> CheckState.Indeterminate
            Access.InsertPermission = chkInsert.Checked And chkInsert.CheckState <> CheckState.Indeterminate
            Access.DeletePermission = chkDelete.Checked And chkDelete.CheckState <> CheckState.Indeterminate
        Else
            ' In the single-pair layout, the Update boxes are copied to all four operations.
            Access.SelectDeny = chkUpdateDeny.Checked And chkUpdateDeny.CheckState <> CheckState.Indeterminate
            Access.UpdateDeny = chkUpdateDeny.Checked And chkUpdateDeny.CheckState <> CheckState.Indeterminate
            Access.InsertDeny = chkUpdateDeny.Checked And chkUpdateDeny.CheckState <> CheckState.Indeterminate
            Access.DeleteDeny = chkUpdateDeny.Checked And chkUpdateDeny.CheckState <> CheckState.Indeterminate

            Access.SelectPermission = chkUpdate.Checked And chkUpdate.CheckState <> CheckState.Indeterminate
            Access.UpdatePermission = chkUpdate.Checked And chkUpdate.CheckState <> CheckState.Indeterminate
            Access.InsertPermission = chkUpdate.Checked And chkUpdate.CheckState <> CheckState.Indeterminate
            Access.DeletePermission = chkUpdate.Checked And chkUpdate.CheckState <> CheckState.Indeterminate
        End If

        With BCObjectUIO.BCSecurity
            .SetPermission(Row("ComponentID"), Access, SecUser)
            ' Reloads from storage so the indeterminate states reflect the saved permission before
            ' getCurrentAccess reads the boxes.
            ShowPermission()
            ' getCurrentAccess counts indeterminate boxes as checked, so the converted value
            ' includes G-prefixed access as well as direct access; AccessDeny receives the same
            ' value.
            Row("Access") = .CovertToTruePermission(getCurrentAccess)
            Row("AccessDeny") = Row("Access")
            ' The state icon is recomputed from the updated row so the tree shows the new access
            ' level.
            CType(Node, TreeNode).StateImageKey = BCObjectUIO.GetIconKey(Row).SIcon
        End With
    End Sub

    ''' <summary>
    ''' Unlike the save path, this reads Checked alone, so indeterminate boxes count as set; it
    ''' gives the effective rather than the directly stored access.
    ''' </summary>
    Private Function getCurrentAccess() As BCSecurity.BCPermission
        Dim Access As BCSecurity.BCPermission
        If chkSelectDeny.Visible Then
            Access.SelectDeny = chkSelectDeny.Checked
            Access.UpdateDeny = chkUpdateDeny.Checked
            Access.InsertDeny = chkInsertDeny.Checked
            Access.DeleteDeny = chkDeleteDeny.Checked

            Access.SelectPermission = chkSelect.Checked
            Access.UpdatePermission = chkUpdate.Checked
            Access.InsertPermission = chkInsert.Checked
            Access.DeletePermission = chkDelete.Checked
        Else
            ' Same single-pair mapping as the save path: the Update boxes stand for all four
            ' operations.
            Access.SelectDeny = chkUpdateDeny.Checked
            Access.UpdateDeny = chkUpdateDeny.Checked
            Access.InsertDeny = chkUpdateDeny.Checked
            Access.DeleteDeny = chkUpdateDeny.Checked

            Access.SelectPermission = chkUpdate.Checked
            Access.UpdatePermission = chkUpdate.Checked
            Access.InsertPermission = chkUpdate.Checked
            Access.DeletePermission = chkUpdate.Checked
        End If
        Return Access
    End Function

#Region " Drop Shadow "

    Public Shared Function DropShadowSupported() As Boolean
        Dim osInfo As OperatingSystem = System.Environment.OSVersion
        ' True only on the NT platform with version 5.1 or later; elsewhere the window gets no
        ' extra class style.
        Return osInfo.Platform = PlatformID.Win32NT And osInfo.Version.CompareTo(New System.Version(5, 1, 0, 0)) >= 0
    End Function

    ''' <summary>
    ''' Window class style bit that asks the system to draw a shadow under the window.
    ''' </summary>
    Private Const CS_DROPSHADOW As Integer = &H20000

    ''' <summary>
    ''' Read by Windows Forms when the window handle is created, so the shadow applies from the
    ''' first display on.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim ThisCreateParams As System.Windows.Forms.CreateParams

            ThisCreateParams = MyBase.CreateParams
            If DropShadowSupported() Then
                With ThisCreateParams
                    .ClassStyle = .ClassStyle Or CS_DROPSHADOW
                End With
            End If
            Return ThisCreateParams
        End Get
    End Property

#End Region

End Class
