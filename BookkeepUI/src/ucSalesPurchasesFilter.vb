' Filter panel for a sales and purchases journal report that moves report parameters in both
' directions. On load it reads the stored parameters into the client picker, the account list and
' three radio groups. It also subscribes to the parent's UpdatingParameters event, which writes
' five parameters back, each as a database value and a display text. The boolChanging flag is held
' around that initial fill so the change events it triggers do not report anything. After that,
' every edit re-raises a value-changed event that carries whether any account is checked.
Imports BCReport3UI
Imports BCSystem2007
Imports DalriVan
Imports BCViews
Imports BCBaseViews

Public Class ucSalesPurchasesFilter
    Implements BCReport3UI.ICommonSettings
    ''' <summary>
    ''' Preset code passed to GetPresetAccounts to choose which accounts are listed; it must be set
    ''' before Load for a different value to take effect.
    ''' </summary>
    Private _AccountsCode As String = "240"
    ''' <summary>
    ''' Stored account codes split from the Accounts parameter; ItemAdding reads it, so it must be
    ''' filled before FillRows runs.
    ''' </summary>
    Private arrAccounts As String()

    Public Shadows Property BCObjectUIO() As CommonJournalUIO
        Get
            Return CType(Me.ucBCObjectUIO, CommonJournalUIO)
        End Get
        Set(value As CommonJournalUIO)
            Me.ucBCObjectUIO = value
        End Set
    End Property

    Public Shadows Property IsAllRequiredValueSetted As Boolean _
    Implements BCReport3UI.ICommonSettings.IsAllRequiredValueSetted
        Get
            ' The setter below ignores assignments; this value is always derived, and only at
            ' least one checked account counts as complete.
            Return (Me.lvwAccounts.CheckedItems.Count > 0)
        End Get
        Set(value As Boolean)

        End Set
    End Property

    Public Property AccountsCode() As String
        Get
            Return Me._AccountsCode
        End Get
        Set(value As String)
            Me._AccountsCode = value
        End Set
    End Property

    Private Sub Me_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Without a parent there are no parameters to read or update, so the panel hides itself
        ' and skips initialisation.
        If Me.ParentControl Is Nothing Then
            MyBase.Visible = False
            Exit Sub
        End If

        Me.boolChanging = True
        Call Init()
        Me.boolChanging = False
    End Sub

    Private Sub Init()
        ' Writing back happens only when the parent raises UpdatingParameters, not on each edit.
        AddHandler ParentControl.UpdatingParameters, AddressOf ParentForm_ClickButton_OK

        Call Me.fillControlsfromParameters()
    End Sub

    Private Sub ParentForm_ClickButton_OK()
        Call UpdateClientParameter()
        Call UpdateAccountsParameter()
        Call UpdateCurrencyParameters()
        Call UpdateJournalTypeParameters()
        Call UpdateOperationTypeParameters()
    End Sub

    Private Sub UpdateAccountsParameter()
        Dim SelectAcc As String = String.Empty
        Dim ViewAcc As String = String.Empty
        ' Each checked item is prefixed with a separator, and the first character is stripped
        ' afterwards; for example, 241 and 242 give ",241,242", which becomes "241,242".
        For Each item As ListViewItem In Me.lvwAccounts.CheckedItems
            SelectAcc &= "," & item.Text
            ViewAcc &= ", " & item.Text & " " & item.SubItems(1).Text
        Next
        ' Substring(1) needs at least one checked item; on an empty list it would throw, which is
        ' the case IsAllRequiredValueSetted reports as incomplete.
        SelectAcc = SelectAcc.Substring(1)
        ViewAcc = ViewAcc.Substring(1)

        MyBase.UpdateParameter("Accounts", SelectAcc, ViewAcc)
    End Sub


    Private Sub UpdateClientParameter()
        Dim sValueDB As String = String.Empty
        Dim sValueView As String = String.Empty
        ' With no client selected, empty strings are stored, and prepareClient reads that back as
        ' the default object.
        If Me.txtSClient.SelectedRow IsNot Nothing Then
            sValueDB = Me.txtSClient.BCObjectUIO.OIDR
            sValueView = Me.txtSClient.BCObjectUIO.Preview
        End If
        MyBase.UpdateParameter("ClientOIDR", sValueDB, sValueView)
    End Sub

    Private Sub UpdateCurrencyParameters()
        Dim sValueDB As String = String.Empty
        Dim sValueView As String = String.Empty

        ' Any state other than all currencies is stored as BaseCurrency, including when
        ' rbOneCurrency is the selected button.
        If Me.rbJournalTypeAllCurrencies.Checked = True Then
            sValueDB = CastTo(Of Integer)(SaleAndPaymentsJournalUIO.enumJournaTypeCurrency.AllCurrencies).ToString()
            sValueView = Me.rbJournalTypeAllCurrencies.Text
        Else
            sValueDB = CastTo(Of Integer)(SaleAndPaymentsJournalUIO.enumJournaTypeCurrency.BaseCurrency).ToString()
            sValueView = Me.rbJournalTypeBaseCurrency.Text
        End If
        MyBase.UpdateParameter("CurrencyMode", sValueDB, sValueView)
    End Sub
    Private Sub UpdateJournalTypeParameters()
        Dim sValueDB As String = String.Empty
        Dim sValueView As String = String.Empty

        If Me.rbJornalTypeDetail.Checked = True Then
            sValueDB = CastTo(Of Integer)(SaleAndPaymentsJournalUIO.enumJournalType.Detail).ToString()
            sValueView = Me.rbJornalTypeDetail.Text
        Else
            sValueDB = CastTo(Of Integer)(SaleAndPaymentsJournalUIO.enumJournalType.Total).ToString()
            sValueView = Me.rbJournalTypeTotal.Text
        End If
        MyBase.UpdateParameter("DetailMode", sValueDB, sValueView)
    End Sub

    Private Sub UpdateOperationTypeParameters()
        Dim sValueDB As String = String.Empty
        Dim sValueView As String = String.Empty

        ' The last branch catches any state not matched above, so BeginAndEnd is also stored when
        ' no button in the group is checked.
        If Me.rbOperAll.Checked = True Then
            sValueDB = CastTo(Of Integer)(SaleAndPaymentsJournalUIO.enumJournaOperationFilter.All).ToString()
            sValueView = Me.rbOperAll.Text
        ElseIf Me.rbOperHaveRestOnEnd.Checked = True Then
            sValueDB = CastTo(Of Integer)(SaleAndPaymentsJournalUIO.enumJournaOperationFilter.OperationHaveRestOnPeriodEnd).ToString()
            sValueView = Me.rbOperHaveRestOnEnd.Text
        Else
            sValueDB = CastTo(Of Integer)(SaleAndPaymentsJournalUIO.enumJournaOperationFilter.OperationHaveRestOnPeriodBeginAndEnd).ToString()
            sValueView = Me.rbOperHaveRestOnBeginAndEnd.Text
        End If
        MyBase.UpdateParameter("PaymentMode", sValueDB, sValueView)
    End Sub

#Region " Fill Control From Parameters "
    Private Sub fillControlsfromParameters()
        Call prepareClient()
        ' The column setup here runs on every call, so this is expected to run once per load.
        Call prepareAccounts()
        Call prepareDetailMode()
        Call preparePaymentMode()
        Call prepareCurrencyMode()

    End Sub

    Private Sub prepareClient()
        Dim pClientOIDR As String = MyBase.GetParameter("ClientOIDR").Value
        ' An empty stored client falls back to the same object ID as the first picker option.
        If pClientOIDR.Length = 0 Then
            pClientOIDR = "O0000100"
        End If

        Dim PC As New Collection
        PC.Add(New BCMultiObject() With {.Caption = My.Resources.Resources.con_Obj_FirmsName, .OID = "O0000100"})
        PC.Add(New BCMultiObject() With {.Caption = My.Resources.Resources.con_Obj_PersonName, .OID = "O0001402"})
        ' The picker offers two object types; the initial object comes from the stored or default
        ' ID.
        Me.txtSClient.BCObjectUIO = Me.BCObjectUIO.BCMainUI.GetObjectUIOtempOrDefault(pClientOIDR, True)
        Me.txtSClient.MultiObject = True
        Me.txtSClient.Objects = PC
    End Sub


    Private Sub prepareAccounts()
        Me.lvwAccounts.AddColumn("Account", String.Empty, HorizontalAlignment.Left, 100)
        Me.lvwAccounts.AddColumn("Name", String.Empty, HorizontalAlignment.Left, 300)

        Dim pAccounts As String = MyBase.GetParameter("Accounts").Value

        Dim oBCObjectUIO As BCSystem2007.BCObjectUIO
        oBCObjectUIO = Me.BCObjectUIO.BCMainUI.GetObjectUI("O0201400")
        ' When the object UI is unavailable, the list stays empty and arrAccounts stays Nothing,
        ' which is harmless because no rows are added.
        If oBCObjectUIO Is Nothing Then
            Exit Sub
        End If

        BCSystem2007.BCObjectUIO.SetCursorWait()
        Dim boResult As DalriVan.BOResult = oBCObjectUIO.Properties("GetPresetAccounts", AccountsCode)
        ' On error the cursor is reset before leaving, so the wait cursor is not left behind.
        If boResult.ErrCode <> enumErrorCode.NonError Then
            BCSystem2007.BCMainUI.MessageError( _
            boResult.ErrDescription)
            BCSystem2007.BCObjectUIO.SetCursorDefault()
            Exit Sub
        End If
        ' Splitting an empty parameter gives one empty entry, so no account is pre-checked.
        Me.arrAccounts = pAccounts.Split(","c)
        Me.lvwAccounts.FillRows(boResult.Table)
        BCSystem2007.BCObjectUIO.SetCursorDefault()

    End Sub

    Private Sub lvwAccounts_ItemAdding(sender As Object, e As BCListViewEventArgs) _
    Handles lvwAccounts.ItemAdding
        ' Codes are matched exactly as stored text, so surrounding spaces would stop a row from
        ' being checked.
        e.Item.Checked = Me.arrAccounts.Contains(e.Row("Account").ToString)
    End Sub

    Private Sub prepareDetailMode()

        Dim pDetailMode As String = MyBase.GetParameter("DetailMode").Value
        If pDetailMode.Length = 0 Then
            Exit Sub
        End If
        Dim oDetailMode As SaleAndPaymentsJournalUIO.enumJournalType
        oDetailMode = CType(pDetailMode.ToInteger, SaleAndPaymentsJournalUIO.enumJournalType)
        ' Only the Total button is set; for any other stored value it is unchecked and the other
        ' button in the group keeps its current state.
        Me.rbJournalTypeTotal.Checked = (oDetailMode = SaleAndPaymentsJournalUIO.enumJournalType.Total)

    End Sub

    Private Sub preparePaymentMode()

        Dim pPaymentMode As String = MyBase.GetParameter("PaymentMode").Value

        If pPaymentMode.Length = 0 Then
            Exit Sub
        End If

        Dim oPaymentMode As SaleAndPaymentsJournalUIO.enumJournaOperationFilter
        oPaymentMode = CType(pPaymentMode.ToInteger, SaleAndPaymentsJournalUIO.enumJournaOperationFilter)

        ' The All value leaves the group unchanged, so whatever the form already shows remains
        ' selected.
        If oPaymentMode = SaleAndPaymentsJournalUIO.enumJournaOperationFilter.OperationHaveRestOnPeriodBeginAndEnd Then
            Me.rbOperHaveRestOnBeginAndEnd.Checked = True
        ElseIf oPaymentMode = SaleAndPaymentsJournalUIO.enumJournaOperationFilter.OperationHaveRestOnPeriodEnd Then
            Me.rbOperHaveRestOnEnd.Checked = True
        End If


    End Sub
    Private Sub prepareCurrencyMode()

        Dim pCurrencyMode As String = MyBase.GetParameter("CurrencyMode").Value

        If pCurrencyMode.Length = 0 Then
            Exit Sub
        End If

        Dim oCurrencyMode As SaleAndPaymentsJournalUIO.enumJournaTypeCurrency
        oCurrencyMode = CType(pCurrencyMode.ToInteger, SaleAndPaymentsJournalUIO.enumJournaTypeCurrency)
        ' Same pattern as detail mode: only the AllCurrencies button is set from the stored value.
        Me.rbJournalTypeAllCurrencies.Checked = (oCurrencyMode = SaleAndPaymentsJournalUIO.enumJournaTypeCurrency.AllCurrencies)

    End Sub
#End Region

#Region " Input Validate "

    Private Sub rbOneCurrency_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbJournalTypeBaseCurrency.CheckedChanged, rbJournalTypeAllCurrencies.CheckedChanged, rbOneCurrency.CheckedChanged, rbJornalTypeDetail.CheckedChanged, rbJournalTypeTotal.CheckedChanged, rbOperAll.CheckedChanged, rbOperHaveRestOnBeginAndEnd.CheckedChanged, rbOperHaveRestOnEnd.CheckedChanged
        Call InputValidate()
    End Sub

    Private Sub txtSAccount_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSClient.AfterSelect
        Call InputValidate()
    End Sub

    Private Sub chk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Call InputValidate()
    End Sub

    Private Sub lvwAccounts_ItemChecked(sender As Object, e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwAccounts.ItemChecked
        Call Me.InputValidate()
    End Sub

    Private Sub InputValidate()

        ' Suppresses notifications while Load fills the controls from parameters.
        If Me.boolChanging Then
            Exit Sub
        End If

        RaiseEventValueChanged(IsAllRequiredValueSetted)

    End Sub

#End Region
End Class
