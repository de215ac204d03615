' Edits one packaging record of a good: a new one when ClickedRow is Nothing, otherwise the record
' in that row. Load fills the category and type selectors, the weight and the optional validity
' dates while boolChanging blocks change handling. Each later edit goes through DataChanged, which
' enables Save only when the form is valid. Save copies the values into a goods-pack object,
' stores it and then closes the form.
Imports DalriVan
Imports DalriVan.Extensions
Imports BCViews.BCSelect
Imports System.Windows.Forms

Public Class frmGoodPack
    Public BCObjectUIO As BCSystem2007.BCObjectUIO
    ''' <summary>
    ''' Row being edited; Nothing means a new pack, and its OIDR column picks the object that save
    ''' loads.
    ''' </summary>
    Public ClickedRow As DataRow = Nothing
    Private bDataChanged As Boolean
    Private boolNew As Boolean

    Private Sub frmGoodPack_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set first so the handlers fired while filling the controls below do not mark the form
        ' changed.
        boolChanging = True
        boolOK = False
        bDataChanged = False

        boolNew = ClickedRow Is Nothing
        If boolNew Then
            Me.txtPackCategory.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001632", False)
            Me.txtPackType.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001633", False)
            Me.dtpValidFrom.Value = Today
            Me.dtpValidFrom.Checked = False
            Me.dtpValidTo.Value = Today
            Me.dtpValidTo.Checked = False
        Else
            ' Selector keys use the same prefixes as a new pack, with the row's ID appended.
            Me.txtPackCategory.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001632" & ClickedRow.Item("GoodPackCategoryID").ToString, False)
            Me.txtPackType.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0001633" & ClickedRow.Item("GoodPackTypeID").ToString, False)
            Me.txtWeight.TextBox.Text = ClickedRow.Item("Weight").ToString
            ' A null date shows today but unchecked, so saving without touching it keeps it null.
            If ClickedRow.IsNull("ValidFrom") Then
                dtpValidFrom.Value = Today
                dtpValidFrom.Checked = False
            Else
                dtpValidFrom.Value = ClickedRow.Item("ValidFrom")
            End If
            If ClickedRow.IsNull("ValidTo") Then
                dtpValidTo.Value = Today
                dtpValidTo.Checked = False
            Else
                dtpValidTo.Value = ClickedRow.Item("ValidTo")
            End If
            If ClickedRow.IsNull("ValidFrom") Then dtpValidFrom.Checked = False
        End If

        boolChanging = False
    End Sub

    Private Sub DataChanged()
        ' Skips changes raised while Load is still filling the controls.
        If boolChanging Then Exit Sub
        bDataChanged = True
        ValidateInput()
    End Sub

    Private Sub ValidateInput()
        ' The weight must have text and the control must also report it valid.
        btnSave.Enabled = bDataChanged AndAlso _
            txtPackCategory.SelectedRow IsNot Nothing AndAlso _
            txtPackType.SelectedRow IsNot Nothing AndAlso _
            txtWeight.TextBox.Text.Length > 0 AndAlso _
            txtWeight.IsValid
    End Sub
    Private Sub txtWeight_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWeight.ValueChanged
        DataChanged()
    End Sub
    Private Sub txtPackCategory_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPackCategory.AfterSelect
        Me.DataChanged()
    End Sub
    Private Sub txtPackType_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPackType.AfterSelect
        Me.DataChanged()
    End Sub
    Private Sub dtpValidFrom_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpValidFrom.ValueChanged, dtpValidTo.ValueChanged
        Me.DataChanged()
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim oGoodPackUIO As GoodPacksUIO

        If Not boolNew Then
            oGoodPackUIO = BCObjectUIO.BCMainUI.GetObjectUIO(ClickedRow("OIDR"))
        Else
            oGoodPackUIO = BCObjectUIO.BCMainUI.GetObjectUIO("O0001000")
        End If
        If oGoodPackUIO IsNot Nothing Then

            ' Only a new pack is linked to the owning good, using the ID field of the caller's
            ' object.
            If boolNew Then oGoodPackUIO.Row("GoodID") = BCObjectUIO.Fields.Item("ID")

            oGoodPackUIO.Row("GoodPackCategoryID") = txtPackCategory.SelectedRow.Item("ID")
            oGoodPackUIO.Row("GoodPackTypeID") = txtPackType.SelectedRow.Item("ID")
            oGoodPackUIO.Row("Weight") = txtWeight.TextBox.Text.ToDecimal
            ' An unchecked picker stores DBNull instead of the date it shows.
            If dtpValidFrom.Checked Then oGoodPackUIO.Row("ValidFrom") = dtpValidFrom.Value Else oGoodPackUIO.Row("ValidFrom") = DBNull.Value
            If dtpValidTo.Checked Then oGoodPackUIO.Row("ValidTo") = dtpValidTo.Value Else oGoodPackUIO.Row("ValidTo") = DBNull.Value

            Dim oResult As BOResult = oGoodPackUIO.Save(Nothing)
            ' boolOK is set only on success; on error the message is shown and the form still
            ' closes.
            If oResult.ErrCode <> 0 Then BCSystem2007.BCMainUI.MessageError(oResult.ErrDescription) Else boolOK = True
            oResult = Nothing
        End If

        ' Closes even when no object was found or the save failed.
        Me.Close()
    End Sub
End Class
