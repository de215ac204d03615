''' <summary>
''' Desktop view for one repair order. Its object is assigned through BCObjectUIO.
''' </summary>
Public Class RepairOrderView

    Public Sub New()

        MyBase.New()

        InitializeComponent()


    End Sub

    Private Sub View_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitForm()
    End Sub

    ''' <summary>
    ''' Binds the order's fields. The client is kept as an OIDR, the product and the status (a repair
    ''' reference O3020201) as IDs.
    ''' </summary>
    Private Sub InitForm()
        boolChanging = True
        boolNew = Me.BCObjectUIO.Row.IsNull("ID")
        Me.BCObjectUIO.Row.BeginEdit()
        Dim tbl As DataTable = Me.BCObjectUIO.Row.Table
        BindControl(tbl, txtName.TextBox, "Name", AddressOf Me.InputValidation, "", "")
        BindControl(tbl, txtNumber.TextBox, "Number", AddressOf Me.InputValidation, "", "")
        txtSClient.BindingObjectOID = "O0000100"
        BindControl(tbl, txtSClient, "ClientOIDR", AddressOf Me.InputValidation, "", "BindingObjectOIDR")
        txtSProduct.BindingObjectOID = "O3020000"
        BindControl(tbl, txtSProduct, "ProductID", AddressOf Me.InputValidation, "", "")
        txtSStatus.BindingObjectOID = "O3020201"
        BindControl(tbl, txtSStatus, "StatusID", AddressOf Me.InputValidation, "", "")
        BindControl(tbl, chkCompleted, "Completed", AddressOf Me.InputValidation, "", "")
        boolChanging = False
        ShowButtons(False)
    End Sub

    Private Sub InputValidation(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        If boolChanging Then Exit Sub
        ShowButtons(txtName.IsValid)
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Copied as RepairStatusView copies SettingID, so that a new order is stored as not completed.
        Me.BCObjectUIO.Row.Item("Completed") = chkCompleted.Checked
        Me.Save(txtName.TextBox.Text)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.BCObjectUIO.Row.CancelEdit()
        InitForm()
    End Sub


End Class
