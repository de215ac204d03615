<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ucAccountTurnOverFilter
    Inherits BCReport3UI.ucBaseFilter

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblAccount = New System.Windows.Forms.Label()
        Me.cmbAccount = New System.Windows.Forms.ComboBox()
        Me.txtSAddressee = New BCViews.txtSelect()
        Me.gbCurrency = New System.Windows.Forms.GroupBox()
        Me.rbBaseCurrency = New System.Windows.Forms.RadioButton()
        Me.rbAllCurrency = New System.Windows.Forms.RadioButton()
        Me.rbOneCurrency = New System.Windows.Forms.RadioButton()
        Me.cmbCurrency = New System.Windows.Forms.ComboBox()
        Me.lblAddressees = New System.Windows.Forms.Label()
        Me.clbAddressees = New System.Windows.Forms.CheckedListBox()
        Me.lblCorrAddressees = New System.Windows.Forms.Label()
        Me.clbCorrAddressees = New System.Windows.Forms.CheckedListBox()
        Me.chkTotalByDay = New System.Windows.Forms.CheckBox()
        Me.chkPressByOper = New System.Windows.Forms.CheckBox()
        Me.chkTotalByOper = New System.Windows.Forms.CheckBox()
        Me.gbCurrency.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblAccount
        '
        Me.lblAccount.Location = New System.Drawing.Point(3, 6)
        Me.lblAccount.Name = "lblAccount"
        Me.lblAccount.Size = New System.Drawing.Size(105, 15)
        Me.lblAccount.Text = "Sąskaita"
        '
        'cmbAccount
        '
        Me.cmbAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAccount.Location = New System.Drawing.Point(113, 3)
        Me.cmbAccount.Name = "cmbAccount"
        Me.cmbAccount.Size = New System.Drawing.Size(343, 21)
        Me.cmbAccount.TabIndex = 0
        '
        'txtSAddressee
        '
        Me.txtSAddressee.LabelText = "Sąskaitos adresatas"
        Me.txtSAddressee.Location = New System.Drawing.Point(3, 30)
        Me.txtSAddressee.Name = "txtSAddressee"
        Me.txtSAddressee.ShowLabel = True
        Me.txtSAddressee.Size = New System.Drawing.Size(453, 20)
        Me.txtSAddressee.TabIndex = 1
        Me.txtSAddressee.TextBoxLeftMargin = 110
        '
        'gbCurrency
        '
        Me.gbCurrency.Controls.Add(Me.rbBaseCurrency)
        Me.gbCurrency.Controls.Add(Me.rbAllCurrency)
        Me.gbCurrency.Controls.Add(Me.rbOneCurrency)
        Me.gbCurrency.Controls.Add(Me.cmbCurrency)
        Me.gbCurrency.Location = New System.Drawing.Point(3, 56)
        Me.gbCurrency.Name = "gbCurrency"
        Me.gbCurrency.Size = New System.Drawing.Size(453, 45)
        Me.gbCurrency.TabIndex = 2
        Me.gbCurrency.TabStop = False
        Me.gbCurrency.Text = "Valiuta"
        '
        'rbBaseCurrency
        '
        Me.rbBaseCurrency.Location = New System.Drawing.Point(8, 17)
        Me.rbBaseCurrency.Name = "rbBaseCurrency"
        Me.rbBaseCurrency.Size = New System.Drawing.Size(110, 20)
        Me.rbBaseCurrency.Text = "Bazinė valiuta"
        '
        'rbAllCurrency
        '
        Me.rbAllCurrency.Location = New System.Drawing.Point(120, 17)
        Me.rbAllCurrency.Name = "rbAllCurrency"
        Me.rbAllCurrency.Size = New System.Drawing.Size(110, 20)
        Me.rbAllCurrency.Text = "Visos valiutos"
        '
        'rbOneCurrency
        '
        Me.rbOneCurrency.Location = New System.Drawing.Point(232, 17)
        Me.rbOneCurrency.Name = "rbOneCurrency"
        Me.rbOneCurrency.Size = New System.Drawing.Size(110, 20)
        Me.rbOneCurrency.Text = "Viena valiuta"
        '
        'cmbCurrency
        '
        Me.cmbCurrency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCurrency.Location = New System.Drawing.Point(346, 16)
        Me.cmbCurrency.Name = "cmbCurrency"
        Me.cmbCurrency.Size = New System.Drawing.Size(95, 21)
        '
        'lblAddressees
        '
        Me.lblAddressees.Location = New System.Drawing.Point(3, 106)
        Me.lblAddressees.Name = "lblAddressees"
        Me.lblAddressees.Size = New System.Drawing.Size(222, 15)
        Me.lblAddressees.Text = "Sąskaitos adresatai"
        '
        'clbAddressees
        '
        Me.clbAddressees.CheckOnClick = True
        Me.clbAddressees.Location = New System.Drawing.Point(3, 124)
        Me.clbAddressees.Name = "clbAddressees"
        Me.clbAddressees.Size = New System.Drawing.Size(222, 94)
        Me.clbAddressees.TabIndex = 3
        '
        'lblCorrAddressees
        '
        Me.lblCorrAddressees.Location = New System.Drawing.Point(234, 106)
        Me.lblCorrAddressees.Name = "lblCorrAddressees"
        Me.lblCorrAddressees.Size = New System.Drawing.Size(222, 15)
        Me.lblCorrAddressees.Text = "Korespondentinės sąskaitos adresatai"
        '
        'clbCorrAddressees
        '
        Me.clbCorrAddressees.CheckOnClick = True
        Me.clbCorrAddressees.Location = New System.Drawing.Point(234, 124)
        Me.clbCorrAddressees.Name = "clbCorrAddressees"
        Me.clbCorrAddressees.Size = New System.Drawing.Size(222, 94)
        Me.clbCorrAddressees.TabIndex = 4
        '
        'chkTotalByDay
        '
        Me.chkTotalByDay.Location = New System.Drawing.Point(3, 224)
        Me.chkTotalByDay.Name = "chkTotalByDay"
        Me.chkTotalByDay.Size = New System.Drawing.Size(453, 20)
        Me.chkTotalByDay.TabIndex = 5
        Me.chkTotalByDay.Text = "Sumos pagal dienas"
        '
        'chkPressByOper
        '
        Me.chkPressByOper.Location = New System.Drawing.Point(3, 246)
        Me.chkPressByOper.Name = "chkPressByOper"
        Me.chkPressByOper.Size = New System.Drawing.Size(453, 20)
        Me.chkPressByOper.TabIndex = 6
        Me.chkPressByOper.Text = "To paties dokumento sumas sutraukti"
        '
        'chkTotalByOper
        '
        Me.chkTotalByOper.Location = New System.Drawing.Point(3, 268)
        Me.chkTotalByOper.Name = "chkTotalByOper"
        Me.chkTotalByOper.Size = New System.Drawing.Size(453, 20)
        Me.chkTotalByOper.TabIndex = 7
        Me.chkTotalByOper.Text = "Rodyti bendrą dokumento sumą"
        '
        'ucAccountTurnOverFilter
        '
        Me.Controls.Add(Me.lblAccount)
        Me.Controls.Add(Me.cmbAccount)
        Me.Controls.Add(Me.txtSAddressee)
        Me.Controls.Add(Me.gbCurrency)
        Me.Controls.Add(Me.lblAddressees)
        Me.Controls.Add(Me.clbAddressees)
        Me.Controls.Add(Me.lblCorrAddressees)
        Me.Controls.Add(Me.clbCorrAddressees)
        Me.Controls.Add(Me.chkTotalByDay)
        Me.Controls.Add(Me.chkPressByOper)
        Me.Controls.Add(Me.chkTotalByOper)
        Me.Name = "ucAccountTurnOverFilter"
        Me.Size = New System.Drawing.Size(460, 292)
        Me.gbCurrency.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblAccount As System.Windows.Forms.Label
    Friend WithEvents cmbAccount As System.Windows.Forms.ComboBox
    Friend WithEvents txtSAddressee As BCViews.txtSelect
    Friend WithEvents gbCurrency As System.Windows.Forms.GroupBox
    Friend WithEvents rbBaseCurrency As System.Windows.Forms.RadioButton
    Friend WithEvents rbAllCurrency As System.Windows.Forms.RadioButton
    Friend WithEvents rbOneCurrency As System.Windows.Forms.RadioButton
    Friend WithEvents cmbCurrency As System.Windows.Forms.ComboBox
    Friend WithEvents lblAddressees As System.Windows.Forms.Label
    Friend WithEvents clbAddressees As System.Windows.Forms.CheckedListBox
    Friend WithEvents lblCorrAddressees As System.Windows.Forms.Label
    Friend WithEvents clbCorrAddressees As System.Windows.Forms.CheckedListBox
    Friend WithEvents chkTotalByDay As System.Windows.Forms.CheckBox
    Friend WithEvents chkPressByOper As System.Windows.Forms.CheckBox
    Friend WithEvents chkTotalByOper As System.Windows.Forms.CheckBox
End Class
