Module Catalogue
	''' <summary>
	''' Every AddBCObject call in DllHeader passes this name, so all three registered objects
	''' are tied to it.
	''' </summary>
	Public Const conMyDllName As String = "SalaryUI"

	Public Const conSEC_ID_SalaryLayout As String = "CSalaryLayout"

	'Elemento kodai
	Public Const conCode_ExtraCharge As Integer = 0
	Public Const conCode_Deductions As Integer = 1
	Public Const conCode_Payments As Integer = 2
	Public Const conCode_Extra As Integer = 3

	''' <summary>
	''' This is three-valued, not a boolean: 2 is its own case beside 0 and 1.
	''' </summary>
	Public Const conCode_NotNecessary As Integer = 0
	Public Const conCode_Necessary As Integer = 1
	Public Const conCode_MonthNecessary As Integer = 2

	Public Const conPROC_Salary As String = "Salary"					'Salary
	Public Const conPROC_SumByTime As String = "SumByTime"					'Darbo laikas
	Public Const conPROC_Sodra As String = "Sodra"						'Sodra
	Public Const conPROC_PSD As String = "Sodra2"
	Public Const conPROC_PajamMok As String = "PajamMok"					'Pajamu mokestis
	Public Const conPROC_SumByWorkTime As String = "SumBySalar"				'Pagal valando tarifa
	Public Const conPROC_SumByRate As String = "SumByRate"					'Pagal sutarti
	Public Const conPROC_AveragePay As String = "AveragePay"				'Pagal vidurki
	Public Const conPROC_PositRest As String = "PositRest"					'Teigiama likutine laikina uzmokestis
	Public Const conPROC_NegatRest As String = "NegatRest"					'Neigiama likutine laikina uzmokestis
	Public Const conPROC_ProcentSum As String = "ProcentSum"				'Neteisetai laikomu lesu procentu suma
	Public Const conPROC_ProcentPay As String = "ProcentPay"				'Neteisetai laikomu lesu procentai
	Public Const conPROC_Alimony As String = "Alimony"					'Alimentai
	Public Const conPROC_AlimonRest As String = "AlimonRest"				'Alimentu likutis
	Public Const conPROC_RestReturn As String = "RestReturn"				'Likucio grazinimas
	Public Const conPROC_OutsidePay As String = "OutsidePay"				'Sanaudos issitariant
	Public Const conPROC_Executives As String = "Executives"				'Vadovaujamų vietų nutraukimas
	Public Const conPROC_Advance As String = "Advance"					'Avansas
	Public Const conPROC_DebtPay As String = "DebtPay"					'Skolu padengimas
	Public Const conPROC_DebtReturn As String = "DebtReturn"				'Skolu grazinimas
	Public Const conPROC_RePayment As String = "RePayment"					'Permoka
	Public Const conPROC_FixedPay As String = "FixedPay"					'Fiksuotas isskaitymas/priskaitymas

	''' <summary>
	''' DllHeader registers icons under these keys, and SalaryCodeUIO.GetIconKey returns them.
	''' Renaming one side alone leaves a salary code pointing at an unregistered key.
	''' </summary>
	Public Const conIco_SalaryCodeIncome As String = "SalaryCodeIncome"
	Public Const conIco_SalaryCodeTax As String = "SalaryCodeTax"
	Public Const conIco_SalaryCodePayment As String = "SalaryCodePayment"
End Module
