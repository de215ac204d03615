''' <summary>
''' Holds the UI module's shared strings: object and menu captions, section captions mostly paired
''' with identifier strings, icon keys, validation messages and a few report keys. It also has small
''' helpers that parse numbers leniently, take the leading account number from an account caption
''' and map four operation identifiers to display names. Most members are Const. conCashier,
''' conAccountant, conJobTitle and conPageNumber are Public fields, so any code can reassign them at
''' run time.
''' </summary>
Friend Module Catalogue

  Public Const conMyDllName As String = "BookkeepUI"

  ' Vartotojo sąsajos objektų captions

  Public Const conObj_CAP_ACCountPlan As String = "Sąskaitų planas"
  Public Const conObj_CAP_BRLock As String = "Sąskaitų blokavimas"
  Public Const conObj_CAP_BRTemplate As String = "Finansinių operacijų šablonai"
  Public Const conObj_CAP_PaymentPlan As String = "Apmokėjimo šablonai"
  Public Const conObj_CAP_PreviewParameters As String = "Peržiūros nustatymai"
  Public Const conObj_CAP_Find As String = "Atrinkti"
  Public Const conObj_CAP_Search As String = "Paieška"

  ' Vartotojo sąsajos meniu punktų captions

  Public Const conMnu_HELP As String = "Pagalba"
  Public Const conMnu_HELP_AccR As String = "Sąskaitų likučiai"

  'Sekcijų captions
  Public Const conSEC_CAP_BookLayoutB As String = "Aplinkos peržūra"
  Public Const conSEC_ID_BookLayout As String = "CBookLayout"

  ''' <summary>
  ''' From here each caption constant is followed by an identifier constant with the same suffix.
  ''' Captions are display text and identifiers are keys. conSEC_CAP_TemplatesLock has no identifier
  ''' beside it.
  ''' </summary>
  Public Const conSEC_CAP_AccLock As String = "Sąskaitų blokavimas"
  Public Const conSEC_ID_AccLock As String = "CAllAccLock"

  Public Const conSEC_CAP_BROperRights As String = "Finansinių operacijų tvarkymas"
  Public Const conSEC_ID_BROperRights As String = "CBROperRights"

  Public Const conSEC_CAP_BROperGroupRights As String = "Finansinių operacijų grupių tvarkymas"
  Public Const conSEC_ID_BROperGroupRights As String = "CBROperGroupRights"

  Public Const conSEC_CAP_Journals As String = "Žurnalai"
  ''' <summary>
  ''' Journal section identifiers are a letter followed by seven digits, unlike the word-based
  ''' identifiers around them.
  ''' </summary>
  Public Const conSEC_ID_Journals As String = "O0200500"

  Public Const conSEC_CAP_AccountJournal As String = "Sąskaitos žurnalas"
  Public Const conSEC_ID_AccountJournal As String = "O0200502"

  Public Const conSEC_CAP_AccountsJournal As String = "Suvestinis sąskaitų žurnalas"
  Public Const conSEC_ID_AccountsJournal As String = "O0200503"

  Public Const conSEC_CAP_BROperJournal As String = "Finansinių operacijų žurnalas"
  Public Const conSEC_ID_BROperJournal As String = "O0200501"

  Public Const conSEC_CAP_BalanceJournal As String = "Finansinės atskaitomybės formos"
  Public Const conSEC_ID_BalanceJournal As String = "O0200504"

  Public Const conSEC_CAP_DebtsJournal As String = "Pardavimų ir pirkimų žurnalai"
  Public Const conSEC_ID_PaymentsJournal As String = "O0200506"

  Public Const conSEC_CAP_PaymentsJournal As String = "Pinigų gavimų ir mokėjimų žurnalai"
  Public Const conSEC_ID_DebtsJournal As String = "O0200505"

  Public Const conSEC_CAP_AccountTurnoverJournal As String = "Sąskaitos apyvartos žurnalas"
  Public Const conSEC_ID_AccountTurnoverJournal As String = "O0200508"

  Public Const conSEC_CAP_CurrencyJournal As String = "Valiutų kursų žurnalai"
  Public Const conSEC_ID_CurrencyJournal As String = "O0200509"

  Public Const conSEC_CAP_VATRegister As String = "PVM sąskaitų faktūrų registras"
  Public Const conSEC_ID_VATRegister As String = "O0200510"

  Public Const conSEC_CAP_VATReport As String = "PVM žiniaraščiai"
  Public Const conSEC_ID_VATReport As String = "O0200511"

  Public Const conSEC_CAP_TemplatesLock As String = "Finansinių operacijų šablonų tvarkymas"

  Public Const conSEC_CAP_AccountPlanRights As String = "Sąskaitos plano tvarkymas"
  Public Const conSEC_ID_AccountPlanRights As String = "CAccountPlanRights"

  '===== Modulio duomenų objektų identifikatoriai
  Public Const conSEC_ID_Firms As String = "CFirms"
  Public Const conSEC_ID_Banks As String = "CBanks"
  Public Const conSEC_ID_Currency As String = "CCurrency"
  Public Const conSEC_ID_PaymentPlan As String = "CPaymentPlan"
  Public Const conSEC_ID_CoversInFuture As String = "CoversInFuture"
  Public Const conSEC_ID_ImportFromBank As String = "CImportFromBank"

  Public Const conSEC_CAP_BusinessTrips As String = "Komandiruotės"
  Public Const conSec_ID_BusinessTrips As String = "CBusinessTrips"

  Public Const conSEC_ID_Person As String = "CPerson"


  ' Modulio įvairūs dalykai ( ikonų pavadinimai, katalogų pavadinimai ir t.t )

  Public Const conIco_BROper As String = "BRoper"
  Public Const conIco_BROperMoneyIn As String = "BRoperIn"
  Public Const conIco_BROperMoneyOut As String = "BRoperOut"
  Public Const conIco_Class As String = "Class"
  Public Const conIco_SubAccount As String = "SubAccount"
  Public Const conIco_NewSubAccount As String = "NewSubAccount"
  Public Const conIco_NewFolderAccountPlan As String = "NewFolderAccountPlan"
  Public Const conIco_stopBR As String = "ico_stopBR"
  Public Const conIco_checkBR As String = "ico_checkBR"
  Public Const conIco_warning As String = "ico_warning"

  Public Const conIco_Journal As String = "ico_Journal"

  Public Const conReportFilters3 As String = "ReportFilters3"

  ''' <summary>
  ''' Validation texts end in an exclamation mark. capSelectAddr is an instruction and
  ''' capAnotherRate is a question, so they suit prompts rather than error reports.
  ''' </summary>
  Public Const capWrongSum As String = "Klaidinga sumos reikšmė!"
  Public Const capWrongRate As String = "Klaidinga valiutos kurso reikšmė!"
  Public Const capWrongCurrCode As String = "Klaidinga valiutos kodo reikšmė!"
  Public Const capWrongAccount As String = "Klaidinga  balansinės sąskaitos reikšmė!"
  Public Const capWrongDKFactor As String = "Klaidinga valiutos debeto/kredito požymio reikšmė!"
  Public Const capNoSum As String = "Nenurodyta suma!"
  Public Const capNoCurrCode As String = "Nenurodytas valiutos tipas!"
  Public Const capNoRate As String = "Nenurodytas valiutos kursas!"
  Public Const capNotPointedAddr As String = "Nenurodyti būtini adresatai!"
  Public Const capSelectAddr As String = "Pažymėkite norimą adresatą"
  Public Const capAnotherRate As String = "Pakeisti valiutos kursą?"

  Public Const conMsg_Created As String = "Operacija sukurta: "
  Public Const conMsg_Corrected As String = "               pakeista: "

  Public Const conMsg_WrongRelatedAddr As String = "Adresatas nuorodoje nesutampa su įrašo adresatu!"

  'Preview key
  Public Const conKeyPreview As String = "Preview"

  'Currencies
  Public Const conBaseCurrCode As String = "   "
  'BRLock
  Public conCashier As String = "Cashier"
  Public conAccountant As String = "Accountant"

  'ReportFilter
  Public conJobTitle As String = "JobTitle"
  Public conPageNumber As String = "PageNumber"

  ''' <summary>
  ''' Parses with the current culture's number format, so the decimal separator depends on the
  ''' machine settings. Failed, empty or Nothing input all return 0. This means "abc" and "0" give
  ''' the same result, and a caller cannot tell bad input from a real zero.
  ''' </summary>
  Public Function StringToDecimal(ByVal strValue As String) As Decimal
    Dim dValue As Decimal
    If Decimal.TryParse(strValue, dValue) Then
      Return dValue
    Else
      Return 0
    End If
  End Function

  ''' <summary>
  ''' The Integer variable is passed where Decimal.TryParse expects a Decimal, so the parsed value
  ''' is converted back to Integer on return. "7.6" therefore gives 8 instead of failing, while
  ''' non-numeric text gives 0.
  ''' </summary>
  Public Function StringToInteger(ByVal strValue As String) As Integer
    Dim i As Integer
    If Decimal.TryParse(strValue, i) = True Then
      Return i
    Else
      Return 0
    End If
  End Function

  ''' <summary>
  ''' Trim removes leading spaces, so a space can only be found after position 0. For example, "2410
  ''' Cash" returns "2410". Text with no inner space, such as "2410" alone, returns an empty string
  ''' rather than itself. Nothing trims to empty and also returns empty.
  ''' </summary>
  Public Function GetAccountNumber(ByVal Acc As String) As String
    Dim accStr As String = Trim(Acc)
    If accStr.IndexOf(" ") > 0 Then
      Return accStr.Split(" "c)(0)
    Else
      Return String.Empty
    End If
  End Function

  ''' <summary>
  ''' Comparisons are exact and case-sensitive. Any other value, Nothing included, falls through to
  ''' sDefault.
  ''' </summary>
  Public Function GetOperTypeName(ByVal BROperFOIDR As String, ByVal sDefault As String) As String
    If BROperFOIDR = "O0201501" Then 'Mokėjimo nurodymas
      Return "Mokėjimo nurodymas"
    ElseIf BROperFOIDR = "O0201502" Then 'Pinigų gavimas
      Return "Pinigų gavimas"
    ElseIf BROperFOIDR = "O0201503" Then 'Kasos išlaidų orderis
      Return "Kasos išlaidų orderis"
    ElseIf BROperFOIDR = "O0201504" Then 'Kasos pajamų orderis
      Return "Kasos pajamų orderis"
    Else
      Return sDefault
    End If
  End Function

End Module
