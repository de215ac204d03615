' Sets up the contract view when it loads. Load sets a bold header font and runs InitForm through
' RunWorkerAsync. InitForm decides from the OIDR length whether the contract is new. For an
' existing contract it copies the sums and start date from the row; for a new one it seeds
' defaults and adds the own-company row to ContractSides. It then sets the end date and currency
' and calls the Fill methods that populate each tab.
Imports BCSystem2007
Imports BCViews
Imports BCCommonUI
Imports BCCommonUI.BCCommonUI
Imports System.Drawing.Printing
Imports BCSystem2007.BCUtils
Imports BCSystem2007.Resources
Imports System.Data.SqlClient

Partial Public Class ContractView
    Inherits BCViews.BCBaseUC

    Private conContract_PROJECT As String = "Projektas"
    Private conCONTRACT_SIGNED As String = "Pasirašyta"
    Private conCONTRACT_CANCELED As String = "Nutraukta"

    Dim dPaymentSum As Decimal = 0
    Dim IsCanAddNewStatus As Boolean = True

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmContract_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ActualInfoHeaderFont = New Drawing.Font(lvwActualInfo.Font.FontFamily, 8.25, Drawing.FontStyle.Bold)
        RunWorkerAsync(New delegateFillAsync(AddressOf InitForm), Nothing, False)
    End Sub

    Private Sub InitForm()
        ' A contract counts as new when its OIDR has 8 characters or fewer, so an 8-character OIDR
        ' gives boolNew = True.
        Me.boolNew = (Me.BCObjectUIO.OIDR.Length <= 8)        'Naujas

        ' boolChanging stays True while every control is filled and is cleared only at the end of
        ' InitForm.
        boolChanging = True
        Dim crow As DataRow
        If Me.boolNew = False Then
            'Esamas
            With Me.BCObjectUIO.Row
                boolIsSaleTypeContract = GetContractSideType()
                txtContractSum.Text = System.String.Format("{0:#0.00}", .Item("ContractSum"))
                txtVAT.Text = System.String.Format("{0:#0.00}", .Item("VATSum"))
                txtFine.Text = System.String.Format("{0:#0.00}", .Item("Fine"))
                dtpDateFrom.DateTimePicker.Value = CDate(.Item("DateFrom"))
            End With
            ' The New button follows the user's insert right on CContracts.
            btnNew.Enabled = Me.BCObjectUIO.BCSecurity.IsInsert("CContracts", "")
        Else

            'Duomenų mazgai
            AndFirstStatus()
            txtContractSum.NumericValue = 0
            txtVAT.NumericValue = 0
            txtFine.NumericValue = 0.02D
            ' A new contract gets one side row for the own company: Sign -1, linked by the
            ' contract GUID, with the current user as responsible.
            crow = Me.BCObjectUIO.Ds.Tables("ContractSides").Rows.Add()
            crow.Item("Sign") = -1  'savas sign=-1 , kontrahentas sign=1
            crow.Item("ContractGUID") = Me.BCObjectUIO.Row.Item("GUID")
            crow.Item("FOIDR") = Me.BCObjectUIO.BCSettings.ApplicationSettings.MyCompanyInfo.Item("OIDR")
            crow.Item("ResponsibleOIDR") = Me.BCObjectUIO.BCSettings.UserSettings.Row.Item("OIDR")
            dtpDateFrom.DateTimePicker.Value = Today

        End If

        ' With no DateTo, the picker shows today but is unchecked, so the end date stays unset.
        If Me.BCObjectUIO.Fields.IsNull("DateTo") Then
            dtpDateTo.DateTimePicker.Value = Today
            dtpDateTo.DateTimePicker.Checked = False
        Else
            dtpDateTo.DateTimePicker.Value = CDate(Me.BCObjectUIO.Fields("DateTo"))
            dtpDateTo.DateTimePicker.Checked = True
        End If

        ' The currency list is requested for today's date, passed as a quoted short-date string.
        dtCurrencyList = Me.BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0201500", False).Properties("GetCurrencyList", "'" & Now.ToShortDateString & "'").Table

        mnuSideOwn.Text = mnuSideOwn.Text.Insert(mnuSideOwn.Text.Length, Me.BCObjectUIO.BCSettings.ApplicationSettings.MyCompanyInfo("Name").ToString)
        SetTotalSum()
        RefreshCurrencyList(CInt(BCFunctions.NullToILong(Me.BCObjectUIO.Fields("CurrencyID"))))
        ' The currency can be chosen only on a new contract.
        cmbCurrency.Enabled = boolNew
        FillExecutionPlan()
        FillDiscounts()
        FillGoods()
        FillDocuments(True)
        FillContractContents(False)
        FillOtherDocuments()
        FillPaymentDocuments()
        FillPaymentPlan(False)
        FillPaymentFact()
        FillPaymentTemplate()
        FillActualTab()
        ' The invoice payment plan tab is removed after all tabs are filled.
        Me.tcPayments.TabPages.Remove(tpInvocePaymentPlan)

        boolChanging = False
    End Sub

#Region "Tabai"




#Region "Vykdymo planas"


#End Region

#Region "Nuolaidos"

#End Region

#Region "Preces ir paslaugos"

#End Region

#Region "Prekių ir paslaugų apskaitos dokumentai"

#End Region

#Region "Sąskaitos faktūros"


#End Region

#End Region


End Class
