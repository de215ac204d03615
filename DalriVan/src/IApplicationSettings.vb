' Contract for application-wide configuration: culture, database and server, paths, product
' identity, a company DataRow, base currency by code and ID, and the decimal separator. It also
' has a name-keyed settings store that SettingsAdd fills and the default Settings indexer reads,
' with an overload taking a default value.
Imports System
Imports System.Data

Public Interface IApplicationSettings

  Property CultureName As String
  
  Property Database As String
  
  Property ServerName As String

  Property ModulesRootPath As String
   
  Property ApplicationName As String

  Property ProductName As String

  Property UpgradeCode As String

  Property MyCompanyInfo As DataRow
  
  Property UserApplicationDataPath As String

  Property BaseCurrency As String
  Property BaseCurrencyID As Integer

  Property BCCode As String

  ReadOnly Property IsCurrencyRateMustBeDividing As Boolean

  Property NumberDecimalSeparator As String
  
  Default ReadOnly Property Settings(name As String) As Object
  
  Default ReadOnly Property Settings(name As String, DefaultSettingsValue As Object) As Object

  Sub SettingsAdd(ByVal Name As String, Value As Object)

End Interface
