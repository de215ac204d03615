' Edits one record of a hierarchical reference list, where rows can be groups or items under a
' parent group, inside a base user control. The same object is shared by the grid and the parent
' picker, so edits in either write into one row. InitForm sets up the parent picker and caption
' when the control loads. The Save button writes the row and, for a new record, a permission grant
' in one transaction. The New button swaps in a fresh object that inherits the current parent and
' GroupFlag.
Imports BCSystem2007
Public Class frmReference
    Inherits BCViews.BCBaseUC

    ''' <summary>
    ''' When set, grid changes do not show the buttons, New does nothing, and QueryRemove always
    ''' allows closing.
    ''' </summary>
    Public boolReadOnly As Boolean = False
    Public boolGroupsDisabled As Boolean

    Public Sub New()
        InitializeComponent()

    End Sub

    Public Overrides Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Set(ByVal Value As BCSystem2007.BCObjectUIO)
            MyBase.BCObjectUIO = Value
            ' The grid is given the same object, so grid edits change the row that Save writes.
            BcGrid.BCObjectUIO = Value
        End Set
        Get
            Return MyBase.BCObjectUIO
        End Get
    End Property

    Private Sub frmReference_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub
    Public Property BCGridCaptionWidth() As Integer
        Get
            Return BcGrid.CaptionWidth
        End Get
        Set(ByVal value As Integer)
            BcGrid.CaptionWidth = value
            ' The 12-pixel offset lines the parent box's text up with the grid's caption column.
            txtParent.TextBoxLeftMargin = value + 12
        End Set
    End Property
    Private Sub InitForm()
        With BCObjectUIO
            If boolGroupsDisabled Then
                txtParent.Visible = False
            Else
                ' ParentID 0 marks a top-level row, so the picker gets the bare OID; otherwise OID
                ' and ParentID are joined, e.g. ParentID 5 gives OID & "5".
                If .Fields("ParentID") = 0 Then
                    txtParent.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(.OID, False)
                Else
                    txtParent.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(.OID & .Fields("ParentID").ToString, False)
                End If
                txtParent.Fields = .Fields
            End If
            ' A null ID means the row has never been saved; btnSave_Click uses this to grant
            ' permissions only on the first save.
            Me.boolNew = BCObjectUIO.Fields.IsNull("ID")


            ' The picker's label depends on whether this row is itself a group.
            If CBool(.Fields("GroupFlag")) Then
                txtParent.LabelText = My.Resources.con_txt_Reference_ParentGroup
            Else
                txtParent.LabelText = My.Resources.con_txt_Reference_Group
            End If
        End With
        With BcGrid
            .Refresh()
        End With
    End Sub
    Private Sub BcGrid_Changed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BcGrid.Changed
        If Not boolReadOnly Then ShowButtons(True)
    End Sub
    Public Overrides Function QueryRemove() As Boolean

        ' Read-only views skip the base class check entirely.
        If boolReadOnly Then Return True
        Return MyBase.QueryRemove()
    End Function
    Public Overrides Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MyBase.btnClose_Click(sender, e)
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim r As DalriVan.BOResult

        ' Reloads the object from storage, so unsaved edits are dropped before the grid is
        ' redrawn.
        r = BCObjectUIO.Read(False)
        If r.ErrCode <> 0 Then
            MessageBox.Show(r.ErrDescription, BCObjectUIO.BCCaption, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            BcGrid.Refresh()
            ShowButtons(False)
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim r As DalriVan.BOResult
        Dim t As BCSystem2007.sqlTransactionResult
        Dim perm As DalriVan.BOResult
        Dim oldOIDR As String
        oldOIDR = BCObjectUIO.OIDR
        'For masters whose ParentID field is empty, set it to zero
        If BCObjectUIO.Table.Columns.Contains("ParentID") AndAlso BCObjectUIO.Row.IsNull("ParentID") Then
            BCObjectUIO.Row("ParentID") = 0
        End If
        ' Save and permission grant share one transaction, so a failure in either rolls back both.
        t = BCSystem2007.BCMainUI.BeginTransaction(0)
        If t.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(t.ErrDescription)
        Else
            r = BCObjectUIO.Save(Nothing)
            If r.ErrCode <> 0 Then
                BCSystem2007.BCMainUI.MessageError(r.ErrDescription)
                BCSystem2007.BCMainUI.RollbackTransaction(0)
            Else
                If boolNew Then
                    perm = SetPermission()
                    If perm.ErrCode <> 0 Then
                        BCSystem2007.BCMainUI.MessageError(perm.ErrDescription)
                        BCSystem2007.BCMainUI.RollbackTransaction(0)
                        ' Leaving here skips ShowButtons(False), so the buttons stay visible after
                        ' a permission failure.
                        Exit Sub
                    End If
                End If
                BCSystem2007.BCMainUI.CommitTransaction(0)

                With BCObjectUIO

                    ' The key is OID and ID joined, e.g. ID 42 gives OID & "42".
                    .OIDR = .OID & .Row("ID").ToString
                    BCObjectUIO.Preview = .Row("Name").ToString

                    RaiseEventRefreshObjectOnDesktop(oldOIDR, .OIDR)
                End With
                boolNew = False
            End If
        End If
        ShowButtons(False)
    End Sub
    ''' <summary>
    ''' Picks a prefix by the start of OIDR and grants all four rights on prefix &amp; ID. The
    ''' Offices prefix and any other prefix return success with no grant.
    ''' </summary>
    Private Function SetPermission() As DalriVan.BOResult
        Dim OIDRs As String
        Dim objPermission As BCSystem2007.BCSecurity.BCPermission
        Dim retResult As DalriVan.BOResult
        ' Starts as a success result so the early returns report no error.
        Dim Result As New DalriVan.BOResult
        With Result
            .ErrCode = 0
            retResult = Result
        End With

        If BCObjectUIO.OIDR.StartsWith("O3000204") Then
            OIDRs = "O3000204" 'Administrators
        ElseIf BCObjectUIO.OIDR.StartsWith("O0001605") Then
            OIDRs = "O0001605" ' BudgetOffices
        ElseIf BCObjectUIO.OIDR.StartsWith("O0001604") Then
            OIDRs = "O0001604" ' Offices
            Return retResult
        Else
            Return retResult
        End If

        With objPermission
            .SelectPermission = True
            .InsertPermission = True
            .UpdatePermission = True
            .DeletePermission = True
        End With
        retResult = BCSystem2007.BCSystem.BCSecurity.SetPermission(OIDRs & BCObjectUIO.Row("ID"), objPermission, "")
        Return retResult
    End Function

    Private Sub txtParent_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtParent.BCTreeViewNodeClick
        ' Cancels a click with no row, or on the record itself, so a row cannot become its own
        ' parent.
        e.Cancel = If(e.Row Is Nothing, True, BCObjectUIO.Row.IsNull("ID") = False AndAlso e.Row("ID") = BCObjectUIO.Row("ID"))

    End Sub

    Private Sub txtParent_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParent.AfterSelect
        ShowButtons(True)
    End Sub

    Private Sub txtParent_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtParent.BCTreeViewNodeAdd
        ' Adding is allowed only with no row or under a row whose GroupFlag is nonzero; item rows
        ' reject children.
        e.Cancel = If(e.Row Is Nothing OrElse e.Row("GroupFlag") <> 0, False, True)
    End Sub
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        If boolReadOnly Then Exit Sub

        Dim objectReference As ReferenceUIO
        Dim oldOIDR As String
        ' The new object copies the current ParentID and GroupFlag, so it lands in the same group
        ' with the same kind.
        objectReference = BCObjectUIO.GetBCObject(String.Empty)
        Try
            With BCObjectUIO.Fields
                objectReference.Fields("ParentID") = .Item("ParentID")
                objectReference.Fields("GroupFlag") = .Item("GroupFlag")

                objectReference.Fields("ParentCode") = String.Empty
            End With

        Catch ex As Exception

        End Try
        oldOIDR = BCObjectUIO.OIDR

        BCObjectUIO = objectReference
        BcGrid.BCObjectUIO = BCObjectUIO
        BcGrid.Refresh()
        With BCObjectUIO
            Me.boolNew = .Fields.IsNull("ID")
            ' Same parent rule as InitForm, but it compares the text "0" rather than the number.
            If .Fields("ParentID").ToString = "0" Then
                txtParent.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(.OID, False)
            Else
                txtParent.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(.OID & .Fields("ParentID").ToString, False)
            End If
            txtParent.Fields = .Fields
            txtParent.Refresh()

        End With
        ' The desktop entry for the old key is refreshed to point at the new, unsaved object.
        RaiseEventRefreshObjectOnDesktop(oldOIDR, objectReference.OIDR)
        ShowButtons(False)
    End Sub

End Class
