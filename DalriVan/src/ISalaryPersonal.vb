''' <summary>
''' Produces personal extra charge data as a BOResultCommon, optionally for one GUID.
''' </summary>
Public Interface ISalaryPersonal
  
  Function PersonalExtraCharge(Optional ByVal PersonalExtraChargeGUID As String = "") As BOResultCommon

End Interface
