''' <summary>
''' Discounts (O1000600, "Nuolaidos"): a discount of a type (O0001610) for a firm and/or a good,
''' with its percent and the sum range it applies to. The firm and good cards open new ones with
''' GetBCObject, set FirmID or GoodID and show PrepareBCObjectForDesktop's card.
''' </summary>
Public Class DiscountUIO
    Inherits BCSystem2007.BCObjectUIO

    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Return New DiscountView With {.BCObjectUIO = GetBCObject(OIDR)}
    End Function

    ''' <summary>An empty OIDR or the bare OID gives a new discount; a record that can't be read gives Nothing.</summary>
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim Discount As New DiscountUIO With {.OID = OID, .OIDR = If(OIDR.Length > 0, OIDR, OID)}
        Discount.Read(boolWithoutDependedSources)
        If Discount.OIDR.Length > 8 AndAlso Discount.Fields Is Nothing Then Return Nothing
        Return Discount
    End Function
End Class

''' <summary>The card of one discount.</summary>
Public Class DiscountView
    Inherits BCViews.BCBaseUC

    Private WithEvents txtSDiscountType As New BCViews.txtSelect With {.LabelText = "Nuolaidos tipas"}
    Private WithEvents txtSFirm As New BCViews.txtSelect With {.LabelText = "Klientas", .AllowNull = True}
    Private WithEvents txtSGood As New BCViews.txtSelect With {.LabelText = "Prekė", .AllowNull = True}
    Private WithEvents txtPercent As New BCBaseViews.BCTextBox
    Private WithEvents txtSumFrom As New BCBaseViews.BCTextBox
    Private WithEvents txtSumTo As New BCBaseViews.BCTextBox

    Public Sub New()
        MyBase.New()
        Dim y As Integer = 30
        For Each txt As BCViews.txtSelect In New BCViews.txtSelect() {txtSDiscountType, txtSFirm, txtSGood}
            txt.SetBounds(6, y, 460, 20) : txt.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
            Controls.Add(txt) : y += 26
        Next
        For Each pair In {Tuple.Create("Procentas", txtPercent), Tuple.Create("Suma nuo", txtSumFrom), Tuple.Create("Suma iki", txtSumTo)}
            Controls.Add(New Label With {.Text = pair.Item1, .Left = 6, .Top = y + 3, .Width = 100})
            pair.Item2.SetBounds(110, y, 100, 20) : Controls.Add(pair.Item2) : y += 26
        Next
    End Sub

    Private Sub DiscountView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If DesignMode Then Exit Sub
        boolChanging = True
        boolNew = BCObjectUIO.Fields.IsNull("ID")
        For Each pair In {Tuple.Create(txtSDiscountType, "O0001610", "DiscountTypeID"), Tuple.Create(txtSFirm, "O0000100", "FirmID"), Tuple.Create(txtSGood, "O0000200", "GoodID")}
            pair.Item1.BCObjectUIO = BCMainUI.GetObjectUIOtemp(pair.Item2 & BCObjectUIO.Fields(pair.Item3).ToString, False)
            pair.Item1.Fields = BCObjectUIO.Fields
            pair.Item1.Refresh()
            pair.Item1.ColumnName = pair.Item3
        Next
        BindControl(txtPercent, "Percent")
        BindControl(txtSumFrom, "SumFrom")
        BindControl(txtSumTo, "SumTo")
        boolChanging = False
    End Sub

    Private Sub txtSDiscountType_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSDiscountType.AfterSelect
        If boolChanging Then Exit Sub
        ' A new type brings its own percent, which can then be changed.
        txtPercent.Text = txtSDiscountType.BCObjectUIO.Fields("Percent").ToString
        ValidateInput()
    End Sub

    Private Sub Control_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSFirm.AfterSelect, txtSGood.AfterSelect, txtPercent.TextChanged, txtSumFrom.TextChanged, txtSumTo.TextChanged
        ValidateInput()
    End Sub

    Private Sub ValidateInput()
        If boolChanging Then Exit Sub
        ShowButtons(txtSDiscountType.SelectedOIDR.Length > 8 AndAlso txtPercent.TextLength > 0)
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Save(txtSDiscountType.textBox.Text)
    End Sub
End Class
