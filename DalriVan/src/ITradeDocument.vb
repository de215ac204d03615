' Contract for trade documents. A new document is created from an existing one into a target group
' and optionally a location, given either as OIDR strings or as IBCObjectUIO objects, with results
' returned in BOResultCommon. Additional addressees are kept per FOIDR as structBRProperty records
' with display text. The document also checks its contract sum, initializes itself for a date,
' supplies its icon and currency code, and converts template tags into text.
Imports System

Public Interface ITradeDocument

  Function CreateNewDocument(ByVal ExistingDocumentOIDR As String, ByVal TargetGroupOIDR As String) As DalriVan.BOResultCommon
  Function CreateNewDocument(ByVal ExistingDocumentOIDR As String, ByVal TargetGroupOIDR As String, ByVal TargetLocationOIDR As String) As DalriVan.BOResultCommon
  Function CreateNewDocument(ByVal ExistingDcumentUIO As IBCObjectUIO, ByVal TargetGroupOIDR As String, _
                                      ByVal TargetLocationOIDR As String) As DalriVan.BOResultCommon
  ''' <summary>
  ''' Every argument is ByRef, so an implementation may replace any passed object; NewDocument is
  ''' the channel through which the created document can reach the caller.
  ''' </summary>
  Function CreateNewDocument(ByRef ExistingDocumentUIO As IBCObjectUIO, ByRef TargetGroupUIO As IBCObjectUIO, _
                                      ByRef TargetLocationUIO As IBCObjectUIO, ByRef NewDocument As IBCObjectUIO) As DalriVan.BOResultCommon
  Sub AdditionalAddressee_Add(ByVal FOIDR As String, ByVal ShowString As String, Optional ByVal TargetRowGUID As String = "")
  ''' <summary>
  ''' Returns the addressees stored for a FOIDR as an array of structBRProperty.
  ''' </summary>
  Function AdditionalAddressee_Get(ByVal FOIDR As String) As BROperTypes.structBRProperty()
  Function AdditionalAddressee_IsExist(ByVal FOIDR As String) As Boolean
  ''' <summary>
  ''' Takes a FOID rather than a FOIDR and returns raw DataRows instead of structBRProperty records.
  ''' </summary>
  Function AdditionalAddressee_GetFromBROper(ByVal FOID As String) As System.Data.DataRow()
  Function CheckContractSum() As BOResultCommon
  ''' <summary>
  ''' The default Nothing for a DateTime is DateTime.MinValue, so an implementation cannot tell an
  ''' omitted date from an explicit MinValue.
  ''' </summary>
  Function TradeDocumentInicialization(Optional ByVal dtDocumentDate As DateTime = Nothing) As BOResult
  Function GetIconKey() As BCIcons
  ReadOnly Property DocumentCurrencyCode() As String
  ''' <summary>
  ''' Each TagConverter_ member shares one signature of field name, params, row and DataSet
  ''' returning a String. Callers can therefore treat them interchangeably, for example through a
  ''' single delegate type chosen by tag name.
  ''' </summary>
  Function TagConverter_CurrencyAndRate(ByVal FieldName As String, ByVal Params As Object, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As String
  Function TagConverter_DocumentInfo(ByVal FieldName As String, ByVal Params As Object, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As String
  Function TagConverter_DocumentSums(ByVal FieldName As String, ByVal Params As Object, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As String
  Function TagConverter_DocumentSumsInText(ByVal FieldName As String, ByVal Params As Object, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As String
  Function TagConverter_DocumentSumInTextInBaseCurrency(ByVal FieldName As String, ByVal Params As Object, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As String
  Function TagConverter_DocumentAmount(ByVal FieldName As String, ByVal Params As Object, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As String
  Function TagConverter_DocumentAmountInText(ByVal FieldName As String, ByVal Params As Object, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As String
  Function TagConverter_Nr(ByVal FieldName As String, ByVal Params As Object, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As String
  Function TagConverter_SerialsWithNewLine(ByVal FieldName As String, ByVal Params As Object, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As String
  Function TagConverter_Serials(ByVal FieldName As String, ByVal Params As Object, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As String
  Function TagConverter_SerialsSN(ByVal FieldName As String, ByVal Params As Object, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As String

End Interface
