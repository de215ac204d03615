''' <summary>
''' Registers with the host framework, in Inicialize, three business objects under this library's
''' name (code, caption, class name) and three icon keys, each paired with a 16- and a 32-pixel
''' resource image.
''' </summary>
Public Class DllHeader
	Inherits BCSystem2007.BCHeader

	Public Overrides Sub Inicialize()
		AddBCObject(Catalogue.conMyDllName, "O0400100", "Darbo užmokesčio objektai", "SalaryPersonalUIO")
		AddBCObject(Catalogue.conMyDllName, "O0400300", "Algos kortelės", "SalaryCardUIO")
		AddBCObject(Catalogue.conMyDllName, "O0400400", "Algos straipsniai", "SalaryCodeUIO")

		AddBCObjectIcon(Catalogue.conIco_SalaryCodeIncome, My.Resources.SalaryIncome16, My.Resources.SalaryIncome32)
		AddBCObjectIcon(Catalogue.conIco_SalaryCodeTax, My.Resources.SalaryTax16, My.Resources.SalaryTax32)
		AddBCObjectIcon(Catalogue.conIco_SalaryCodePayment, My.Resources.SalaryPayment16, My.Resources.SalaryPayment32)
	End Sub
End Class
