''' <summary>
''' Shared declarations: enums for authorization outcome, text justification and catalogue kind;
''' structures that pair an error code and description with a payload (a user and DataSet, a SQL
''' connection or a transaction); and a delegate type for computing a field value. Several enum
''' members are aliases that share one underlying value.
''' </summary>
Public Enum AuthorizationTypes
    SyroLixFull
    SyroLixShell
    SyroLixNotAuthorized
End Enum

Public Structure AuthorizeResult
    Dim ErrCode As Integer
    Dim ErrDescription As String
    Dim UserOIDR As String
    Dim UserFullName As String
    Dim Ds As DataSet
End Structure

Public Enum BCJustificationValues
    Left = &H0
    Start = &H1
    Center = &H2
    Right = &H3
    ' Names BCReport3UI uses; its column alignment 1 (the "justify" one) is Right.
    bcJusLeft = Left
    bcJusCenter = Center
    bcJusJustify = Right
End Enum

Public Enum enumCatalogueType
    SingleCatalogue
    MultiCatalogue
    ' A catalogue whose Settings hold a BCCatalogueDescriptions list; the modules name it so.
    MultiObject = MultiCatalogue
    ''' <summary>
    ''' Folder through BCReportCatalogue all equal MultiCatalogue (1), so a Select Case or
    ''' comparison cannot tell them apart.
    ''' </summary>
    Folder = MultiCatalogue
    Catalogues = MultiCatalogue
    Documents = MultiCatalogue
    PrintableTemplates = MultiCatalogue
    BCReportCatalogue = MultiCatalogue
End Enum

Public Structure BCModuleDescription
    Public Key As String
    Public Path As String
End Structure

Public Structure sqlConnectionResult
    Public ErrCode As Integer
    Public ErrDescription As String
    Public SqlConnection As System.Data.SqlClient.SqlConnection
End Structure

Public Structure sqlTransactionResult
    Public ErrCode As Integer
    Public ErrDescription As String
    Public sqlTransaction As System.Data.SqlClient.SqlTransaction
End Structure

''' <summary>
''' Receives a field name, opaque parameters, the current row and its DataSet, and returns an Object
''' computed from them.
''' </summary>
Public Delegate Function tagValueConverter(ByVal FieldName As String, ByVal Params As Object, ByVal Row As DataRow, ByVal ds As DataSet) As Object
