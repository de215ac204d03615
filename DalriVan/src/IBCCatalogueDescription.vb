' Describes a catalogue entry: ID, icon, names, parameters and DLL name.
Imports System

Public Interface IBCCatalogueDescription
  Property ID As String
  Property Icon As String
  Property Name As String
  Property SCName As String
  Property Params As Object
  Property DllName As String
End Interface
