''' <summary>
''' Settings card of a document group, the base of frmDocumentGroup{Offer,Purchase,Transfer,WriteOff,Sale,Production}:
''' frmDocumentGroup, the full group card, with its numbering, properties (the group's fields and document properties),
''' settings and operation templates put on the tabs the type cards' designers place their own controls in, and the
''' header controls they fill: the document type, finance group and goods sort order, and the BR templates by kind.
''' frmDocumentGroup's save and checks serve the type cards, which add theirs through SaveControls and ValidateInput.
''' </summary>
Public Class frmDocumentGroupBase
    Inherits frmDocumentGroup

    Protected Friend WithEvents tabMain As New TabControl
    Protected Friend WithEvents tbpCommon As New TabPage("Bendri")
    Protected Friend WithEvents tbpBROperTemplates As New TabPage("Operacijų šablonai")
    Protected Friend WithEvents tbpAutoNumber As New TabPage("Numeracija")
    Protected Friend WithEvents tbpGroupProperties As New TabPage("Savybės")
    Protected Friend WithEvents tbpGroupSetting As New TabPage("Nustatymai")
    Protected Friend WithEvents grbHeader As New GroupBox
    Protected Friend WithEvents grbSerija As New GroupBox
    Protected Friend WithEvents grbSort As New GroupBox
    Protected Friend WithEvents txtSDocumentType As New BCViews.txtSelect With {.Name = "txtSDocumentType"}
    Protected Friend WithEvents txtSFinaceGroup As New BCViews.txtSelect With {.Name = "txtSFinaceGroup"}
    Protected Friend WithEvents chkSort As New CheckBox
    Protected Friend WithEvents BRTemplates As New BookkeepUI.ucBRTemplates

    Public Sub New()
        MyBase.New()
        tabMain.SetBounds(3, 25, 489, 300)
        tabMain.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        tabMain.TabPages.AddRange(New TabPage() {tbpCommon, tbpBROperTemplates, tbpAutoNumber, tbpGroupProperties, tbpGroupSetting})
        grbHeader.Text = "Dokumentų grupė" : grbHeader.Dock = DockStyle.Top : grbHeader.Height = 150
        grbSerija.Text = "Serija" : grbSerija.Dock = DockStyle.Top : grbSerija.Height = 45
        grbSort.Text = "Rikiavimas" : grbSort.Dock = DockStyle.Top : grbSort.Height = 45
        tbpCommon.Controls.AddRange(New Control() {grbSort, grbSerija, grbHeader})
        txtSDocumentType.LabelText = "Dokumento tipas" : txtSDocumentType.SetBounds(6, 19, 460, 20)
        txtSFinaceGroup.LabelText = "Finansinė grupė" : txtSFinaceGroup.SetBounds(6, 45, 460, 20)
        grbHeader.Controls.AddRange(New Control() {txtSDocumentType, txtSFinaceGroup})
        chkSort.Text = "Prekes rikiuoti pagal pavadinimą" : chkSort.SetBounds(6, 19, 400, 20)
        grbSort.Controls.Add(chkSort)
        BRTemplates.Dock = DockStyle.Fill
        tbpBROperTemplates.Controls.Add(BRTemplates)
        ' frmDocumentGroup's parts on their tabs: the numbering, the grid of the group's fields with its properties list,
        ' and the settings (rounding, VAT register, returns) with the operation templates.
        TabControl1.TabPages.Remove(TabPage2)
        tbpAutoNumber.Controls.Add(TableLayoutPanel2)
        BcGrid.Dock = DockStyle.Fill
        tbpGroupProperties.Controls.Add(BcGrid)
        gbParameters.Dock = DockStyle.Fill : chbRoundSum.Dock = DockStyle.Top
        tbpGroupSetting.Controls.AddRange(New Control() {gbParameters, chbRoundSum})
        ' Shown first, so that the grid is made (its Load) before frmDocumentGroup's Load fills it, as on frmDocumentGroup.
        tabMain.SelectedTab = tbpGroupProperties
        Controls.Add(tabMain)
    End Sub

    Private Sub frmDocumentGroupBase_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If DesignMode Then Exit Sub
        boolChanging = True
        With BCObjectUIO
            txtSDocumentType.BCObjectUIO = .BCMainUI.GetObjectUIOtemp("O0001602" & .Fields("DocumentTypeID").ToString, False)
            txtSDocumentType.Fields = .Fields
            txtSDocumentType.Refresh()
            txtSDocumentType.ColumnName = "DocumentTypeID"
            txtSFinaceGroup.BCObjectUIO = .BCMainUI.GetObjectUIOtemp("O0201400" & .Fields("BROperGroupID").ToString, False)
            txtSFinaceGroup.Fields = .Fields
            txtSFinaceGroup.Refresh()
            txtSFinaceGroup.ColumnName = "BROperGroupID"
            chkSort.Checked = Not .Fields.IsNull("GoodsSortOrder") AndAlso .Fields("GoodsSortOrder")
            BRTemplates.TemplateSection = .OIDR
            BRTemplates.BCObjectUIO = BCObjectUIO
        End With
        tabMain.SelectedTab = tbpCommon
        boolChanging = False
    End Sub

    Public Overrides Sub SaveControls()
        BCObjectUIO.Fields("GoodsSortOrder") = chkSort.Checked
    End Sub

    Private Sub Control_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSFinaceGroup.AfterSelect, chkSort.CheckedChanged
        ValidateInput()
    End Sub

    ''' <summary>After frmDocumentGroup's cancel has read the group again, the type card's own controls are filled anew.</summary>
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        OnLoad(EventArgs.Empty)
    End Sub
End Class
