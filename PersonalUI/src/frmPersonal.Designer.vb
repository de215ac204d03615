Partial Class frmPersonal
    Inherits BCViews.BCBaseUC

    Friend WithEvents txtWorkDateTo As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtWorkDateFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPersonalNumber2 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtDepartment As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPersonalGroup As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtUserPreview As System.Windows.Forms.TextBox
    Friend WithEvents pictFoto As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tcCard As System.Windows.Forms.TabControl
    Friend WithEvents tpUserData As System.Windows.Forms.TabPage

    Friend WithEvents tcUserData As BCViews.BCTabControl

    Friend WithEvents tpUserData_Main As System.Windows.Forms.TabPage

    Friend WithEvents Label8 As System.Windows.Forms.Label

    Friend WithEvents tpUserData_FamilyMembers As System.Windows.Forms.TabPage
    Protected WithEvents dtpBornData As BCViews.BCDate
    Friend WithEvents optWomen As System.Windows.Forms.RadioButton
    Friend WithEvents optMen As System.Windows.Forms.RadioButton
    Friend WithEvents txtUsrPersCode As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents txtGimimoVieta As System.Windows.Forms.TextBox
    Friend WithEvents txtSodraNumeris As System.Windows.Forms.TextBox
    Friend WithEvents txtSodraSerija As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtTel As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtNationality As BCViews.txtSelect
    Friend WithEvents txtMunicipality As BCViews.txtSelect
    Friend WithEvents txtNamuAdresas As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Protected WithEvents dtpPassportValidTo As BCViews.BCDate
    Protected WithEvents dtpPasportIssueDate As BCViews.BCDate
    Friend WithEvents txtPasoNum As System.Windows.Forms.TextBox
    Friend WithEvents txtPasoSerija As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtKienoIsduotas As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtCitizenship As BCViews.txtSelect
    Friend WithEvents txtCitizenshipState As BCViews.txtSelect
    Friend WithEvents txtAddressInForeignState As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtTaxCodeInForeignState As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtTaxCodeInLithuania As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtUserPref As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtComments As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtPersonalNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtUserLastName As BCBaseViews.BCTextBox
    Friend WithEvents txtUserName As BCBaseViews.BCTextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtEducation As BCViews.txtSelect
    Friend WithEvents btnCancelUserData As System.Windows.Forms.Button
    Friend WithEvents btnSaveUserData As System.Windows.Forms.Button
    Friend WithEvents chkPersistentResidense As System.Windows.Forms.CheckBox
    Friend WithEvents lvwFamilyMembers As BCBaseViews.BCListView
    Friend WithEvents mnuBasic As System.Windows.Forms.ContextMenuStrip

End Class
