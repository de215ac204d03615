' Holds structBRProperty, a record of a GUID string, a name exposed through a property over
' m_Name, and a public ShowString text; ITradeDocument returns arrays of it.
Imports System

Public Class BROperTypes
  Structure structBRProperty
    Dim StGUID as String
    Dim m_Name As String
    Property Name As String
      Get
        Return m_Name
      End Get
      Set(value As String)
        m_Name = value
      End Set
    End Property

    Public ShowString As String
  End Structure
End Class
