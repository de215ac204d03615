' Edits one bank record held in BCObjectUIO.Row through data-bound text boxes and an Active check
' box, and lists the firms linked to that bank. Loading runs InitForm on a worker, which binds the
' fields and fills the firm list while boolChanging keeps InputValidation quiet. Each later edit
' rechecks insert or update rights and the Code/SWIFT rule before showing the buttons. Cancel
' rolls back the row edit and rebinds; New swaps in a fresh object and tells the desktop which key
' replaced which.
Imports BCSystem2007

Public Class BankView

#Region " Variables, Constants, Enums "

#End Region

#Region " View Events "

    Private Sub View_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RunWorkerAsync(AddressOf InitForm, Nothing, False)

        ' Deletion is vetoed through IsCanDelete whenever the user lacks delete rights on CBanks.
        AddHandler RequestForDelete, AddressOf IsCanDelete
    End Sub

#End Region

#Region " Subs & Function "

    Private Sub InitForm()
        ' Set before binding so conversions raised by BindControl do not reach InputValidation and
        ' show the buttons.
        boolChanging = True

        ' A row without an ID has not been stored yet, so it counts as new and New stays disabled.
        boolNew = BCObjectUIO.Row.IsNull("ID")

        btnNew.Enabled = (Not boolNew) AndAlso BCSystem.BCSecurity.IsInsert("CBanks", "")

        ' BeginEdit opens an edit on the row so btnCancel can restore it with CancelEdit.
        BCObjectUIO.Row.BeginEdit()
        With BCObjectUIO.Row
            BindControl(.Table, txtName.TextBox, "Name", AddressOf InputValidation, String.Empty, String.Empty)
            BindControl(.Table, txtCode.TextBox, "Code", AddressOf InputValidation, String.Empty, String.Empty)
            BindControl(.Table, txtSWIFT.TextBox, "SWIFT", AddressOf InputValidation, String.Empty, String.Empty)
            BindControl(.Table, txtCountry.TextBox, "Country", AddressOf InputValidation, String.Empty, String.Empty)
            BindControl(.Table, txtCity.TextBox, "City", AddressOf InputValidation, String.Empty, String.Empty)
            BindControl(.Table, txtStreet.TextBox, "Street", AddressOf InputValidation, String.Empty, String.Empty)
            BindControl(.Table, chkActive, "Active", AddressOf InputValidation, String.Empty, String.Empty)
            lvwFirms_Fill()
        End With

        boolChanging = False

        ' Buttons start hidden; only a valid edit in InputValidation shows them again.
        ShowButtons(False)
    End Sub

    Private Sub lvwFirms_Fill()
        ' Columns and the refresh delegate are added only on the first fill, because InitForm runs
        ' again after Cancel and New.
        If lvwFirms.Columns.Count = 0 Then
            Call lvwFirms.AddColumn("Preview", "Pavadinimas", HorizontalAlignment.Left, 700, True, "")
            lvwFirms.RefreshDelegate = AddressOf RefreshFirms
        End If

        RefreshFirms()
    End Sub

    Private Sub lvwFirms_ItemAdd(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles lvwFirms.ItemAdd
        e.Item.ImageKey = "O0000100"
    End Sub

    Private Sub RefreshFirms()
        SetCursorWait()

        Dim BOResult As DalriVan.BOResult

        ' Firms are read through GetFirms for this object's OIDR; on a nonzero ErrCode the error
        ' is shown and the list is left unchanged.
        BOResult = BCObjectUIO.Properties("GetFirms", BCObjectUIO.OIDR)
        If BOResult.ErrCode <> 0 Then
            BCMainUI.MessageError(BOResult.ErrDescription)

            SetCursorDefault()

            Return
        End If

        lvwFirms.FillRows(BOResult.Table)

        SetCursorDefault()

        BOResult = Nothing
    End Sub

    Private Sub InputValidation(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
        If boolChanging Then Return

        If boolNew Then
            If Not BCSystem.BCSecurity.IsInsert("CBanks", "") Then Return
        Else
            If Not BCSystem.BCSecurity.IsUpdate("CBanks", "") Then Return
        End If

        ' Either Code or SWIFT may be blank only while the other has text. With Code "123" and
        ' SWIFT blank, SWIFT may stay empty; with both blank, neither may.
        txtSWIFT.IsCanBeEmpty = txtCode.TextBox.TextLength > 0
        txtCode.IsCanBeEmpty = txtSWIFT.TextBox.TextLength > 0

        ShowButtons(txtName.IsValid AndAlso txtCode.IsValid AndAlso txtSWIFT.IsValid)
    End Sub

#End Region

#Region " Buttons Events "

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Save(txtName.TextBox.Text, Nothing)

        btnNew.Enabled = (Not boolNew) AndAlso BCSystem.BCSecurity.IsInsert("CBanks", "")
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        BCObjectUIO.Row.CancelEdit()
        InitForm()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim BCObjectUIO As BCSystem2007.BCObjectUIO
        Dim strRowKey As String

        ' When GetBCObject returns Nothing the form keeps the current record.
        BCObjectUIO = Me.BCObjectUIO.GetBCObject(String.Empty)
        If BCObjectUIO Is Nothing Then Return

        boolNew = True

        ' The old OIDR is kept before the swap so the desktop refresh can name the entry being
        ' replaced.
        strRowKey = Me.BCObjectUIO.OIDR

        Me.BCObjectUIO = BCObjectUIO

        InitForm()
        ToolTipText = String.Empty

        RaiseEventRefreshObjectOnDesktop(strRowKey, BCObjectUIO.OIDR)
    End Sub

#End Region

    Private Sub IsCanDelete(ByVal Sender As Object, ByVal e As BCViews.BCBaseUC.BCDeleteEventArgs)
        e.Cancel = Not BCSystem.BCSecurity.IsDelete("CBanks", "")
    End Sub
End Class
