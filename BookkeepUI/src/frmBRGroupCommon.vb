' Edits the name and parent of the group record held in the inherited BCObjectUIO. Loading and
' creating a new record both run InitForm, which fills the controls while boolChanging is set.
' Later edits show the buttons once the name is non-empty. Saving writes the name back and, on
' success, raises a desktop refresh with the OIDR read before and after the save.
Imports BCBaseViews
Imports BCViews
Imports DalriVan
Imports BCSystem2007
Public Class frmBRGroupCommon
    Inherits BCViews.BCBaseUC

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub InitForm()
        Dim BCOUser As BCSystem2007.BCObjectUIO

        ' While set, the ValueChanged and Changed handlers return early, so filling the controls
        ' does not show the buttons.
        boolChanging = True

        BCOUser = BCObjectUIO
        ' A record whose ID is null counts as new.
        Me.boolNew = BCOUser.Fields.IsNull("ID")

        With BCOUser
            ' The parent's lookup key is OID followed by the ParentID text.
            txtParent.BCObjectUIO = .BCMainUI.GetObjectUIOtemp(.OID & .Fields("ParentID").ToString, False)

            txtParent.Fields = .Fields
            txtParent.Refresh()
            txtParent.ColumnName = "ParentID"

            txtName.TextBox.Text = .Fields.Item("Name").ToString
        End With

        boolChanging = False
    End Sub

    Private Sub frmBRGroupCommon_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        InitForm()
    End Sub

    Private Sub ValidateInput()
        Dim boolShowButtons As Boolean

        If boolChanging Then
            Exit Sub
        End If

        boolShowButtons = False

        ' Only the name is checked, so an empty name hides the buttons.
        If txtName.TextBox.TextLength > 0 _
        Then
            boolShowButtons = True
        End If

        ShowButtons(boolShowButtons)
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim BORes As DalriVan.BOResult
        Dim strOID As String

        BCObjectUIO.Fields("Name") = txtName.TextBox.Text

        ' OIDR is read before Save so the refresh event gets both the old and the resulting value.
        strOID = Me.BCObjectUIO.OIDR
        BORes = Me.BCObjectUIO.Save(Nothing)

        ' A non-zero ErrCode leaves the buttons visible and raises no refresh.
        If BORes.ErrCode = 0 Then
            RaiseEventRefreshObjectOnDesktop(strOID, Me.BCObjectUIO.OIDR)

            ShowButtons(False)
        End If

        BORes = Nothing
    End Sub

    Private Sub txtName_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.ValueChanged
        If boolChanging Then
            Exit Sub
        End If

        ValidateInput()
    End Sub

    Private Sub txtParent_Changed(ByVal FieldName As String) Handles txtParent.Changed
        If boolChanging Then
            Exit Sub
        End If

        ValidateInput()
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim BC As OperGroupUIO
        Dim strOID As String

        ' The new group copies GroupFlag, ParentID and OType from the record being shown.
        BC = DirectCast(BCObjectUIO.GetBCObject(""), OperGroupUIO)
        With BCObjectUIO.Fields
            BC.Fields("GroupFlag") = .Item("GroupFlag")
            BC.Fields("ParentID") = .Item("ParentID")
            BC.Fields("OType") = .Item("OType")
        End With

        strOID = Me.BCObjectUIO.OIDR


        ' Replacing BCObjectUIO before InitForm makes the controls show the new record, which is
        ' not saved here.
        Me.BCObjectUIO = BC

        InitForm()

        RaiseEventRefreshObjectOnDesktop(strOID, BC.OIDR)

    End Sub
End Class
