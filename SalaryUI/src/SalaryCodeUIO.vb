''' <summary>
''' Supplies the host framework with the salary-code object. GetBCObject returns a SalaryCardUIO
''' carrying this instance's OID and the given OIDR, or the OID when OIDR is empty, and reads it.
''' Read does a plain base read when depended sources are skipped; otherwise it prepares the source
''' collection once, caches it in a field and passes it to the base read. The list-parameter hook
''' returns empty parameters, marked not browsable when a data row is given. GetIconKey chains from
''' this object's Fields to a row's OType: "0" yields the income icon, "1" the tax icon, anything
''' else the payment icon.
''' </summary>
Public Class SalaryCodeUIO
	Inherits BCSystem2007.BCObjectUIO
	Implements DalriVan.IAsyncGetObjectListParameters

#Region " Declarations "
	Private colDependedSources As Collection
#End Region

#Region " UI Functions "
	Public Function GetBCObjectListParemeters(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BCParameters Implements DalriVan.IAsyncGetObjectListParameters.GetBCObjectListParemeters
		If DataRow Is Nothing Then
			Return New DalriVan.BCParameters With {.Params = String.Empty}
		End If
		Return New DalriVan.BCParameters With {.Params = String.Empty, .IsNotBrowsable = True}
	End Function

	Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
		Dim objSC As New SalaryCardUIO
		With objSC
			.OID = MyBase.OID
			If OIDR.Length > 0 Then
				.OIDR = OIDR
			Else
				.OIDR = MyBase.OID
			End If
			objSC.Read(boolWithoutDependedSources)
		End With

		Return objSC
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


	Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
		Return GetIconKey(Row("OType").ToString)
	End Function

	Public Overrides Function GetIconKey(ByVal OType As String) As DalriVan.BCIcons
		Select Case OType.ToUpper
			Case "0"
				Return New DalriVan.BCIcons With {.EIcon = String.Empty, .Icon = Catalogue.conIco_SalaryCodeIncome}
			Case "1"
				Return New DalriVan.BCIcons With {.EIcon = String.Empty, .Icon = Catalogue.conIco_SalaryCodeTax}
			Case Else
				Return New DalriVan.BCIcons With {.EIcon = String.Empty, .Icon = Catalogue.conIco_SalaryCodePayment}
		End Select
	End Function

	Public Overrides Function GetIconKey() As DalriVan.BCIcons
		Return GetIconKey(MyBase.Fields)
	End Function
End Class
