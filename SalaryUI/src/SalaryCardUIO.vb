''' <summary>
''' Represents a salary card. GetBCObject creates a card with this instance's OID, replaces
''' "O0400300" in the given OIDR with "O0001401", and reads it. Read goes straight to the base read
''' when depended sources are not wanted. Otherwise it builds the source collection once, caches it
''' in a field for later reads, hands it to the base read and returns that result.
''' </summary>
Public Class SalaryCardUIO
	Inherits BCSystem2007.BCObjectUIO

#Region " Declarations "
	Private colDependedSources As Collection
#End Region

#Region " UI Functions "
	Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
		Dim obj As New SalaryCardUIO
		With obj
			.OID = MyBase.OID
			.OIDR = OIDR.Replace("O0400300", "O0001401")
			obj.Read(boolWithoutDependedSources)
		End With

		Return obj
	End Function
#End Region

#Region " BO Functions "

	Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
		If boolWithoutDependedSources Then
			Return MyBase.Read(False)
		End If

		If colDependedSources Is Nothing Then
			colDependedSources = PrepareDependedSources()
		End If

		Dim boBOResult As DalriVan.BOResult = MyBase.Read(colDependedSources)

		If boBOResult.ErrCode = 0 Then
		End If

		Return boBOResult
	End Function

	Private Function PrepareDependedSources() As Collection
		Dim Sources As New Collection
		Dim BCSource As New DalriVan.BCSource

		Return Sources
	End Function


#End Region


End Class
