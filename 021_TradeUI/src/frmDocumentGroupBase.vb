''' <summary>
''' Settings card of a document group, the base of frmDocumentGroup{Offer,Purchase,Transfer,WriteOff,
''' Sale,Production}: the tabs and header controls their designers place their own controls in,
''' the document type, finance group and goods sort order, the BR templates, and the save.
''' </summary>
Public Class frmDocumentGroupBase
    Inherits BCViews.BCBaseUC

    ''' <summary>
    ''' The tab pages, group boxes and the controls in them are Protected Friend and created at
    ''' construction, so a derived form's InitializeComponent finds them already filled and on the
    ''' control.
    ''' </summary>
    Protected Friend WithEvents tabMain As New TabControl
    Protected Friend WithEvents tbpCommon As New TabPage("Bendri")
    Protected Friend WithEvents tbpBROperTemplates As New TabPage("Operacijų šablonai")
    Protected Friend WithEvents tbpAutoNumber As New TabPage("Numeracija")
    Protected Friend WithEvents tbpGroupProperties As New TabPage("Savybės")
    Protected Friend WithEvents tbpGroupSetting As New TabPage("Nustatymai")
    Protected Friend WithEvents grbHeader As New GroupBox
    Protected Friend WithEvents grbSerija As New GroupBox
    Protected Friend WithEvents grbSort As New GroupBox
    Protected Friend WithEvents txtSDocumentType As New BCViews.txtSelect
    Protected Friend WithEvents txtSFinaceGroup As New BCViews.txtSelect
    Protected Friend WithEvents chkSort As New CheckBox
    Protected Friend WithEvents txtName As New TextBox With {.Name = "txtName"}
    Protected Friend WithEvents BRTemplates As New BookkeepUI.ucBRTemplates

    Public Sub New()
        MyBase.New()
        tabMain.SetBounds(3, 25, 489, 300)
        tabMain.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        tabMain.TabPages.AddRange(New TabPage() {tbpCommon, tbpBROperTemplates, tbpAutoNumber, tbpGroupProperties, tbpGroupSetting})
        grbHeader.Text = "Dokumentų grupė" : grbHeader.Dock = DockStyle.Top : grbHeader.Height = 150
        grbSerija.Text = "Serija" : grbSerija.Dock = DockStyle.Top : grbSerija.Height = 45
        grbSort.Text = "Rikiavimas" : grbSort.Dock = DockStyle.Top : grbSort.Height = 45
        ' Docked controls are laid out from the last in the collection to the first, so this
        ' reversed list puts the header at the top, then the series box, then the sorting box;
        ' reordering the array reorders the boxes.
        tbpCommon.Controls.AddRange(New Control() {grbSort, grbSerija, grbHeader})
        txtSDocumentType.LabelText = "Dokumento tipas" : txtSDocumentType.SetBounds(6, 19, 460, 20)
        txtSFinaceGroup.LabelText = "Finansinė grupė" : txtSFinaceGroup.SetBounds(6, 45, 460, 20)
        txtName.SetBounds(110, 71, 356, 20)
        grbHeader.Controls.AddRange(New Control() {txtSDocumentType, txtSFinaceGroup, New Label With {.Text = "Pavadinimas", .Left = 6, .Top = 74, .Width = 100}, txtName})
        chkSort.Text = "Prekes rikiuoti pagal pavadinimą" : chkSort.SetBounds(6, 19, 400, 20)
        grbSort.Controls.Add(chkSort)
        BRTemplates.Dock = DockStyle.Fill
        tbpBROperTemplates.Controls.Add(BRTemplates)
        Controls.Add(tabMain)
    End Sub

    Private Sub frmDocumentGroupBase_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The designer of a derived form raises Load too, and the code below reads BCObjectUIO
        ' without any check.
        If DesignMode Then Exit Sub
        ' Filling the controls raises AfterSelect, CheckedChanged and TextChanged; while this flag
        ' is set, ValidateInput returns at once, so the Save and Cancel buttons stay hidden.
        boolChanging = True
        With BCObjectUIO
            boolNew = .Fields.IsNull("ID")
            ' The selector's object key is the fixed prefix joined with the row's current
            ' DocumentTypeID, so it opens on the type already chosen; the finance group below is
            ' built the same way.
            txtSDocumentType.BCObjectUIO = .BCMainUI.GetObjectUIOtemp("O0001602" & .Fields("DocumentTypeID").ToString, False)
            txtSDocumentType.Fields = .Fields
            txtSDocumentType.Refresh()
            txtSDocumentType.ColumnName = "DocumentTypeID"
            txtSFinaceGroup.BCObjectUIO = .BCMainUI.GetObjectUIOtemp("O0201400" & .Fields("BROperGroupID").ToString, False)
            txtSFinaceGroup.Fields = .Fields
            txtSFinaceGroup.Refresh()
            txtSFinaceGroup.ColumnName = "BROperGroupID"
            ' A null GoodsSortOrder shows as unchecked, and AndAlso keeps the null from being
            ' converted to Boolean.
            chkSort.Checked = Not .Fields.IsNull("GoodsSortOrder") AndAlso .Fields("GoodsSortOrder")
            txtName.Text = .Fields("Name").ToString
            BRTemplates.TemplateSection = .OIDR
            BRTemplates.BCObjectUIO = BCObjectUIO
        End With
        boolChanging = False
    End Sub

    ''' <summary>Writes the controls into the group's fields before it is saved.</summary>
    Public Overridable Sub SaveControls()
        BCObjectUIO.Fields("GoodsSortOrder") = chkSort.Checked
        BCObjectUIO.Fields("Name") = txtName.Text
    End Sub

    ''' <summary>False while the controls are being filled or the group has no name; the forms add their own checks.</summary>
    Protected Overridable Function ValidateInput() As Boolean
        ' With a name, any change shows the buttons; emptying the name hides them, so a nameless
        ' group cannot be saved from here.
        If boolChanging Then Return False
        ShowButtons(txtName.TextLength > 0)
        Return txtName.TextLength > 0
    End Function

    ''' <summary>
    ''' Only the finance group, the sort flag and the name trigger validation here.
    ''' </summary>
    Private Sub Control_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSFinaceGroup.AfterSelect, chkSort.CheckedChanged, txtName.TextChanged
        ValidateInput()
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        SaveControls()
        ' The buttons are hidden only when Save reports success, so after a failed save they stay
        ' and the user can retry.
        If Save(BCObjectUIO.Fields("Name").ToString) Then ShowButtons(False)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel re-reads the object and runs the Load handler again, which refills every control
        ' from the stored fields under boolChanging.
        BCObjectUIO.Read(False)
        OnLoad(EventArgs.Empty)
        ShowButtons(False)
    End Sub
End Class
