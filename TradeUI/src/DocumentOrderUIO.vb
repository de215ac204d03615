' Loads, saves and prints purchase-order documents on top of DocumentsUIO. Read attaches purchase
' lines and property items as child sources keyed by the document GUID, then derives extra
' purchase values once the load succeeds. Methods routes named actions to trade-document
' initialization or Save. Printing builds an rptInvoiceOffer bound to this object and either
' previews it in a viewer or runs it for the caller.
Imports System.Windows.Forms
Imports DalriVan.BCConsts
Imports DalriVan.XMLContract
Imports DataDynamics.ActiveReports
Imports System.Linq.Enumerable

Public Class DocumentOrderUIO
    Inherits DocumentsUIO
    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
        Dim p As New Collection
        Dim s As DalriVan.BCSource
        ' Skipping the child sources also skips CalculateAdditionalValues, so no Purchases
        ' post-processing happens on this path.
        If boolWithoutDependedSources Then
            Return MyBase.Read()
        End If
        ' Each source links its table to Documents by matching DocumentGUID against the parent's
        ' GUID.
        s.Table = "Purchases"
        s.StProcedure = "GetPurchases OIDR"
        s.ParentTable = "Documents"
        s.PrimaryKey = "GUID"
        s.ForeignKey = "DocumentGUID"
        p.Add(s)
        s.Table = "DocumentPropertyItems"
        s.StProcedure = "GetDocumentPropertyItems OIDR"
        s.ParentTable = "Documents"
        s.PrimaryKey = "GUID"
        s.ForeignKey = "DocumentGUID"
        p.Add(s)
        Dim r As DalriVan.BOResult = MyBase.Read(p)
        ' Derived values are computed only after a successful load, when ErrCode is 0.
        If r.ErrCode = 0 Then
            Dim dt As DataTable = r.Ds.Tables("Purchases")
            CalculateAdditionalValues(dt, True)
        End If
        Return r
    End Function

    Protected Friend Overrides Function GetDocumentMainTable() As DataTable
        Return Me.Ds.Tables("Purchases")
    End Function

    Public Overrides Function AddDocumentItem(Optional ByVal boolAlone As Boolean = False) As DataRow

        Return MyBase.AddDocumentItem(boolAlone)

    End Function
    Public Overrides Function Methods(ByVal PropertyName As String) As DalriVan.BOResult
        Dim r As New DalriVan.BOResult
        r.ErrCode = 0
        Methods = r
        ' Names compare case-insensitively; an unknown name returns the preset result with ErrCode
        ' 0.
        If PropertyName.ToUpper = "TradeDocumentInicialization".ToUpper Then
            Return TradeDocumentInicialization()
        Else
            If PropertyName.ToUpper = "Save".ToUpper Then
                Methods = Me.Save()
            End If
        End If
    End Function
    Public Overrides Function Save(Optional ByVal ds1 As System.Data.DataSet = Nothing) As DalriVan.BOResult
        Return MyBase.Save(ds1)
    End Function

    ''' <summary>
    ''' OIDR, Type and Params are not used here; this always opens the preview.
    ''' </summary>
    Public Overrides Sub TradeDocumentPrint(ByVal OIDR As String, ByVal Type As String, ByVal Params As String)
        PreparePrintDocument(True)
    End Sub
    Public Overrides Function PreparePrintDocument(Optional ByVal boolShow As Boolean = False) As DataDynamics.ActiveReports.ActiveReport3
        Dim rpt As New rptInvoiceOffer
        ' Either way the report is returned; with boolShow it is shown in a viewer, otherwise it
        ' is run here.
        If boolShow Then
            Dim rptv As New rptReport
            rpt.BCObjectUIO = Me
            rptv.Report = rpt
            rptv.Show()
        Else
            rpt.BCObjectUIO = Me
            rpt.Run()
        End If
        PreparePrintDocument = rpt
    End Function

End Class
