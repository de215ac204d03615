' The current user's name, backing data row, full name and title.
Imports System
Imports System.Data

Public Interface IUserSettings

  Property Name As String
  
  Property Row As DataRow
    
    ReadOnly Property FullName As String
    
    ReadOnly Property Title As String
End Interface
