Imports System.Collections.ObjectModel
Imports DalriVan.BROperTypes

''' <summary>
''' RestoringSign of a BR line: a standard line or a restoring (return) one.
''' </summary>
Public Enum enumTradeOperationCommonType
    conStandard = 1
    conRestoring = -1
    ACCOUNT1 = conStandard
    SaleDoc = conStandard
    enumTradeOperationCommonTypeDefinite = conStandard
End Enum

''' <summary>
''' VATIndication of a BR line made from a trade document: no VAT, the trade sum, or the VAT sum.
''' </summary>
Public Enum enumVATRegister
    VATNone = 0
    VATPayament = 1
    OtherVATPayament = 2
    SaleVAT = OtherVATPayament
End Enum

''' <summary>
''' TradeOperationType of a BR line made from a sale or a purchase document.
''' </summary>
Public Enum enumTradeOperationType
    Betarifinisoperacijossaskaitosfaktura = 1
    ACCOUNT12 = 2
End Enum

''' <summary>
''' The BR lines of one operation (table "BR") with their addressees ("BRProperties") and
''' currencies ("BRCurrency").
''' </summary>
Public Class BROperRecord
    ''' <summary>
    ''' Side of a line: debit 1, credit -1, as the Sign columns store it.
    ''' </summary>
    Public Enum enumSign
        SignDebet = 1
        SignCredit = -1
        Debet = SignDebet
        Credit = SignCredit
        enumDebet = SignDebet
        Plus = SignDebet
        Minus = SignCredit
    End Enum

    Public Property BROper As BROperUIO
    Public Property BRPropertiesStore As Collection(Of structBRProperty)

    ''' <summary>
    ''' A new line of the operation, already added to "BR".
    ''' </summary>
    Public Function Add() As DataRow
        Add = BROper.AddBRRecordWithoutTemplate()
        BROper.Ds.Tables("BR").Rows.Add(Add)
    End Function

    ''' <summary>
    ''' Puts the addressee FOIDR on one side of the line; an addressee of the same type on that side
    ''' is replaced. An empty ShowString takes the object's preview.
    ''' </summary>
    Public Sub PropertyAdd(ByVal BRRow As DataRow, ByVal FOIDR As String, Optional ByVal ShowString As String = "", Optional ByVal Sign As enumSign = enumSign.SignDebet)
        If FOIDR Is Nothing OrElse FOIDR.Length < 9 Then Exit Sub
        Dim prop As structBRProperty = BROper.AddBRPropertiesToStore(FOIDR, If(ShowString, String.Empty))
        Dim dt As DataTable = BROper.Ds.Tables("BRProperties")
        For Each r As DataRow In dt.Select(String.Format("BRGUID='{0}' AND Sign={1} AND FOIDR LIKE '{2}%'", BRRow("GUID"), CInt(Sign), FOIDR.Substring(0, 8)))
            r.Delete()
        Next
        Dim newRow As DataRow = dt.NewRow
        newRow("BRGUID") = BRRow("GUID")
        newRow("FOIDR") = FOIDR
        newRow("ShowString") = prop.ShowString
        newRow("Sign") = CInt(Sign)
        dt.Rows.Add(newRow)
    End Sub

    ''' <summary>
    ''' Sets the currency of one side of the line: CurrencyRate is base currency per unit, so
    ''' SumCurr × CurrencyRate gives the line's SumA.
    ''' </summary>
    Public Sub CurrencyAdd(ByVal BRRow As DataRow, ByVal Sign As enumSign, ByVal CurrencyCode As String, ByVal SumCurr As Decimal, ByVal CurrencyRate As Decimal, ByVal BackCurrencyRate As Decimal)
        Dim dt As DataTable = BROper.Ds.Tables("BRCurrency")
        For Each r As DataRow In dt.Select(String.Format("BRGUID='{0}' AND Sign={1}", BRRow("GUID"), CInt(Sign)))
            r.Delete()
        Next
        Dim newRow As DataRow = dt.NewRow
        newRow("BRGUID") = BRRow("GUID")
        newRow("Sign") = CInt(Sign)
        newRow("FCurrencyCode") = CurrencyCode
        newRow("SumCurr") = SumCurr
        newRow("CurrencyRate") = CurrencyRate
        newRow("BackCurrencyRate") = BackCurrencyRate
        dt.Rows.Add(newRow)
        Dim side As String = If(Sign = enumSign.SignDebet, "D", "C")
        BRRow("CurrCode" & side) = CurrencyCode
        BRRow("CurrSum" & side) = SumCurr
        BRRow("CurrRate" & side) = CurrencyRate
    End Sub

    ''' <summary>
    ''' Marks every line of the operation, with its addressees and currencies, deleted.
    ''' </summary>
    Public Sub DeleteAll()
        For Each tableName As String In New String() {"BRProperties", "BRCurrency", "BR"}
            For Each r As DataRow In BROper.Ds.Tables(tableName).Select(String.Empty, String.Empty, DataViewRowState.CurrentRows)
                r.Delete()
            Next
        Next
    End Sub

    Public Function AdditionalAddressee_IsExist(ByVal FOID As String) As Boolean
        Return BROper.AdditionalAddressee_IsExist(FOID)
    End Function

    Public Function AdditionalAddressee_Get(ByVal FOID As String) As structBRProperty()
        Return BROper.AdditionalAddressee_Get(FOID)
    End Function
End Class
