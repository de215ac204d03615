Imports BCBaseViews
Imports BCViews
Imports BCSystem2007
Imports DalriVan

Public Class GoodPersonalView
    Inherits BCDialog

    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    ''' <summary>
    ''' Zero means no person is chosen. InitForm reads this during Load, so a caller must set it
    ''' before showing the dialog, and a selection overwrites it.
    ''' </summary>
    Private _PersonalID As Integer = 0
    Public Property PersonalID() As Integer
        Get
            Return _PersonalID
        End Get
        Set(ByVal Value As Integer)
            _PersonalID = Value
        End Set
    End Property

    Private Sub Dialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    Private Sub InitForm()
        Dim RootUI As BCMainUI = RootBCSystem.BCMainUI
        If PersonalID > 0 Then
            ' The ID is appended as text to the lookup key, so ID 25 gives "O000140125". Without a
            ' positive ID, the bare key is used.
            txtSPersonal.BCObjectUIO = RootUI.GetObjectUIOtemp("O0001401" & PersonalID.ToString, False)
        Else
            txtSPersonal.BCObjectUIO = RootUI.GetObjectUIOtemp("O0001401", False)
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Protected Overrides Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        btnSave.Enabled = False
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtSPersonal_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSPersonal.AfterSelect
        If txtSPersonal.SelectedRow Is Nothing Then
            ' Assigning Nothing to an Integer stores 0, the same no-selection value InitForm
            ' checks for.
            PersonalID = Nothing
        Else
            PersonalID = txtSPersonal.SelectedRow("ID")
        End If
        ' Save is enabled after any selection, including a cleared one.
        btnSave.Enabled = True
    End Sub

    Private Sub txtSPersonal_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles txtSPersonal.BCTreeViewNodeClick
        ' The inner If yields 0 or 1, read as False or True. A click is cancelled when the row is
        ' missing, lacks a GroupFlag column, or has GroupFlag 1.
        e.Cancel = If(If(e.Row IsNot Nothing AndAlso e.Row.Table.Columns.Contains("GroupFlag") = True, 0, 1) OrElse e.Row("GroupFlag") = 1, True, False)
    End Sub

End Class
