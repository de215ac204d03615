''' <summary>
''' Builds a write-off form with one location picker, bound to the document's LocationID field on
''' load, and revalidates after each selection. ValidateInput returns False while boolChanging is
''' set or when the base checks fail. Otherwise it enables the buttons only when both a location and
''' a finance group are selected, and returns that same result.
''' </summary>
Public Class frmDocumentGroupWriteOff
    Inherits TradeUI.frmDocumentGroupBase

    Private Sub frmWriteOffGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormInit()
    End Sub

    Private Sub FormInit()
        With BCObjectUIO
            Me.txtSLocation.BCObjectUIO = .BCMainUI _
                .GetObjectUIOtemp("O0001605" & .Fields("LocationID").ToString, False)
            Me.txtSLocation.Fields = .Fields
            Me.txtSLocation.Refresh()
            Me.txtSLocation.ColumnName = "LocationID"
        End With
    End Sub

    Private Sub txtSLocation_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSLocation.AfterSelect
        ValidateInput()
    End Sub

    Protected Overrides Function ValidateInput() As Boolean
        If boolChanging Then Exit Function

        Dim boolV As Boolean
        boolV = MyBase.ValidateInput()
        If Not boolV Then Exit Function

        boolV = Not (Me.txtSLocation.SelectedRow Is Nothing) _
            AndAlso Not (Me.txtSFinaceGroup.SelectedRow Is Nothing)
        ShowButtons(boolV)
        ValidateInput = boolV
    End Function
End Class
