' Debt queries for a given OIDR or, with no identifier, through GetMyDebt. Results come either
' synchronously as a BOResult or later through myDebtDelagate.
Imports System

Public Interface IGetDebt

  Function GetMyDebtAsync(ByVal callBackObject As Object, ByVal callBackDelegate As IGetDebt.myDebtDelagate) As DalriVan.BOResultCommon

  Function GetMyDebt() As BOResult
  
  Function GetDebt(ByVal OIDR As String) As BOResult

  Delegate Sub myDebtDelagate(ByVal BOResult As BOResult)


End Interface
