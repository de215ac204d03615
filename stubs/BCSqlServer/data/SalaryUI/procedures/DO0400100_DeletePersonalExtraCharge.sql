-- Stand-in procedure (BCSqlServer): deletes one extra charge of an employee (the employee card's delete item calls
-- SalaryPersonalUIO.Methods("DeletePersonalExtraCharge", GUID)).
-- params: @GUID
DELETE FROM [SalaryPersonalExtraCharges] WHERE [GUID] = upper(@GUID);
