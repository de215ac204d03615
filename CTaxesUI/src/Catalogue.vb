' Shared constants naming this library, the payer object identifier and two security identifiers.
Imports BCSystem2007
Imports BCViews

Module Catalogue
       Public Const conMyDllName As String = "CTaxesUI"
       Public Const conObj_TaxPersons As String = "O0500100"

       Public Const conSEC_ID_TaxLayout As String = "CTaxLayout"
       Public Const conSEC_ID_TaxRights As String = "CTaxRights"

   End Module
