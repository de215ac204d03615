Imports BCSystem2007

Public Module Catalogue
    Public Const conMyDllName As String = "ReportUI"                          'Mano dll pavadinimas
    Public Const conSEC_ID_BCReportlLock As String = "CBCReportLock"          'Blokavimo pr. saugoti apsaugos ID

    Public Const vbPRORPortrait As Byte = 1                                   'Spaudinio formatas: stačiai
    Public Const vbPRORLandscape As Byte = 2                                  'Spaudinio formatas: gulsčiai
    Public Enum ReportPageNumbering                                           'Numeracijos tipas
        NoPageNumbers = 0                                                     'Nėra
        TopRight = 1                                                          'Viršuje dešinėje
        TopCenter = 2                                                         'Viršuje centre
        BottomRight = 3                                                       'Apačioje dešinėje
        BottomCenter = 4                                                      'Apačioje centre
        OnBottomRight = BottomRight
        PageCount = BottomRight
    End Enum
    Public Enum ReportCreationDate
        NoDate = 0
        CurrentDate = 1
        CurrentDate_Time = 2
        None = NoDate
        [Date] = CurrentDate
    End Enum
    ''' <summary>
    ''' This is the module's own numbering, not Word's. FillWordDocumentWithTable swaps right and
    ''' centre before applying it.
    ''' </summary>
    Public Const vbLeftJustify As Byte = 0                                    'Lygiavimas pagal kairę
    Public Const vbRightJustify As Byte = 1                                   'Lygiavimas pagal dešinę
    Public Const vbCenter As Byte = 2                                         'Lygiavimas per centrą

    Public Enum ReportSectionType
        SingleRow = 0                                                         'Vienos eilutės tipas
        Table = 1                                                             'Lentelės tipas
        Header = SingleRow
        Detail = Table
        FreeStyle = Table
    End Enum
    ''' <summary>
    ''' 1 / 2.54.
    ''' </summary>
    Public Const conCm2Inch = 0.3937                                          'centimetrai > coliai
    Public Const conInch2Cm = 2.54                                            'coliai > centimetrai
    ''' <summary>
    ''' 1440 twips per inch divided by 2.54, rounded.
    ''' </summary>
    Public Const Cm2Twips = 567
    ''' <summary>
    ''' 96 pixels per inch divided by 2.54. Like Inch2Pixels, it assumes 96 DPI.
    ''' </summary>
    Public Const Cm2Pixels = 37.795
    Public Const Inch2Pixels = 96
    ''' <summary>
    ''' At 96 DPI one pixel is 15 twips, so twips times 1/15 gives pixels.
    ''' </summary>
    Public Const Twips2Pixels = 0.06666                                       '15/225
    ''' <summary>
    ''' 10 / 1440 inches.
    ''' </summary>
    Public Const con10TwipsInInches As Double = 0.006943576                  '10 twipsų coliais
    Public Const conHeaderControlsHeight = 0.236                              'Žr. CommandHeaderline paskutinė eilutė

    Public Const conIco_BCReport = "BCReport"                                 'Ataskaitos ikona

    Public Const conMsg_NotSaved = "Įrašymas neatliktas!"                     'Straipsnio išsaugojimo gedimo pranešimas

    Public Const conPoint = "."                                               'Taškas
    Public Const conComma = ","                                               'Kablelis
    Public Const conAsterisk = "*"                                            'Žvaigždutė
    Public Const conSemicolon = ";"                                           'Kabliataškis
    Public Const conSharp = "#"                                               '#
    Public Const conQuestionMark = "?"                                        'Klaust. ženklas
    ''' <summary>
    ''' Separates the parts of SaveString and FilterValue. Changing it makes strings stored earlier
    ''' unreadable.
    ''' </summary>
    Public Const conDelimiter = "_"                                           'Brūkšnys
    Public Const conSpace = " "                                               'Tarpas

    Public Const conCustomPeriod = "Nustatomas laisvai"                       'Periodas įvedamas laisvai
    Public Const conTrue = "Taip"                                             'True
    Public Const conFalse = "Ne"                                              'False
    Public Const conAlignmentLeft = "Iš kairės"                               'Iš kairės
    Public Const conAlignmentRight = "Iš dešinės"                             'Iš dešinės
    Public Const conAlignmentCenter = "Per centrą"                            'Per centrą

    ''' <summary>
    ''' Same value as MsgBoxResult.Ok.
    ''' </summary>
    Public Const conClick_OK = 1                                              'msgbox vbOk

    ''' <summary>
    ''' Replacement is case-insensitive, so these tags must match the template text exactly apart
    ''' from case.
    ''' </summary>
    Public Const MY_FIRM_NAME As String = "{MF pavadinimas}"                  'Mano firmos pavadinimas
    Public Const MY_FIRM_CODE As String = "{MF kodas}"                        'Mano firmos kodas
    Public Const MY_FIRM_VATCODE As String = "{MF PVM kodas}"                 'Mano firmos PVM kodas
    Public Const MY_FIRM_ADDR As String = "{MF adresas}"                      'Mano firmos adresas
    Public Const MY_FIRM_STREET As String = "{MF gatvė}"                      'Mano firmos gatvė
    Public Const MY_FIRM_CITY As String = "{MF miestas}"                      'Mano firmos miestas
    Public Const MY_FIRM_COUNTRY As String = "{MF šalis}"                     'Mano firmos šalis
    Public Const MY_FIRM_TEL As String = "{MF telefonas}"                     'Mano firmos telefono numeris
    Public Const MY_FIRM_FAX As String = "{MF faksas}"                        'Mano firmos faksas
    Public Const MY_FIRM_DIRECTOR As String = "{MF direktorius}"              'Mano firmos direktorius
    Public Const MY_FIRM_FINANCIER As String = "{MF buhalteris}"              'Mano firmos buhalteris

    ''' <summary>
    ''' Searched as a whole word, ignoring case, by FillWordDocumentWithTable.
    ''' </summary>
    Public Const DOC_TABLE As String = "{Lentelė}"                            'Ataskaitos lentelės žymuo

    Public Const REPORT_CREATOR_TITLE As String = "{Jūsų pareigos}"           'Ataskaitos kūrėjo pareigos
    Public Const REPORT_CREATOR_NAME As String = "{Jūsų vardas, pavardė}"     'Ataskaitos kūrėjo vardas pavardė
    Public Const REPORT_CREATION_DATE As String = "{Sukūrimo data}"           'Ataskaitos sukūrimo data

    Public Const conObj_Personal As String = "O0001401"                       'Baltijos regiono personalas
    Public Const conObj_Persons As String = "O0001402"                        'Fiziniai asmenys
    Public Const conObj_Firms As String = "O0000100"                          'Juridiniai asmenys
    Public Const conObj_Goods As String = "O0000200"                          'Prekės/paslaugos
    Public Const conObj_Currency As String = "O0002200"                       'Valiutos
    Public Const conObj_Banks As String = "O0000300"                          'Bankai
    Public Const conObj_Accounts As String = "O0000500"                       'Banko sąskaitos
    Public Const conObj_References As String = "O0001600"                     'Informaciniai žinynai
    Public Const conObj_BRDestination As String = "O0001601"                  'Baltijos regiono destinacija
    Public Const conObj_Departments As String = "O0001604"                    'Skyriai
    Public Const conObj_Locations As String = "O0001605"                      'Lokacijos
    Public Const conObj_Measures As String = "O0001606"                       'Prekių matai
    Public Const conObj_BRDestination2 As String = "O0001615"                 'Baltijos regiono galimybė 2
    Public Const conObj_Municipalities As String = "O0001617"                 'Savivaldybės
    Public Const conObj_Regions As String = "O0001619"                        'Regionai
    Public Const conObj_BCReports As String = "O0001900"                      'Ataskaitos
    Public Const conObj_BCReport_Ext As String = "O0001900Ext"               'Ataskaitos (išplėstinė forma)
    Public Const conObj_BookkeepJournals As String = "O0200500"               'Apskaitos žurnalai
    Public Const conObj_BROperJournal As String = "O0200501"                  'Operacijų žurnalas
    Public Const conObj_AccountJournal As String = "O0200502"                 'Sąskaitų žurnalas
    Public Const conObj_MainJournal As String = "O0200503"                    'Bendrasis žurnalas
    Public Const conObj_BalanceJournal As String = "O0200504"                 'Balansas
    Public Const conObj_DebtsJournal As String = "O0200505"                   'Skolų žurnalas
    Public Const conObj_PaymentsJournal As String = "O0200506"                'Mokėjimų žurnalas
    Public Const conObj_DebtCoordinationJournal As String = "O0200507"        'Suderinimų žurnalas
    Public Const conObj_AccountTurnoverJournal As String = "O0200508"         'Atskirų sąskaitų apyvartos žurnalas
    Public Const conObj_CurrencyJournal As String = "O0200509"                'Valiutų žurnalas
    Public Const conObj_VATRegister As String = "O0200510"                    'PVM registras
    Public Const conObj_VATReport As String = "O0200511"                      'PVM deklaracija
    Public Const conObj_BRLock As String = "O0201300"                         'Finansinio laikotarpio užrakinimo pranešimas
    Public Const conObj_BROperGroup As String = "O0201400"                    'Finansinių operacijų grupė
    Public Const conObj_BROper As String = "O0201500"                         'Finansinės operacijos
    Public Const conObj_BRTemplate As String = "O0201600"                     'Mokėjimo šablonas
    Public Const conObj_BROperPaymentTemplate As String = "O0201701"          'Mokėjimo operacijos šablonas
    Public Const conObj_BRAccountPlan As String = "O0200400"                  'Sąskaitų planas
    Public Const conObj_Transfer As String = "O0201501"                       'Pavedimas
    Public Const conObj_ReceivedPayment As String = "O0201502"                'Gautas mokėjimas
    Public Const conObj_PayedCash As String = "O0201503"                      'Išmokėta grynųjų pinigų
    Public Const conObj_ReceivedCash As String = "O0201504"                   'Priimta grynųjų pinigų
    Public Const conObj_AdvanceReport As String = "O0201505"                  'Avansinis apyskaitų pranešimas
    Public Const conObj_AccountClosing As String = "O0201506"                 'Sąskaitų uždarymas
    Public Const conObj_BusinessTrips As String = "O0202000"                  'Komandiruotės
    Public Const conObj_Assets As String = "O0300100"                         'Ilgalaikis turtas
    Public Const conObj_AssetGroups As String = "O0300200"                    'Ilgalaikio turto grupės
    Public Const conObj_Contracts As String = "O3010100"                      'Pasirašytos sutartys
    Public Const conObj_SalaryPersonals As String = "O0400100"                'Atlyginimo kortelė
    Public Const conObj_DocumentGroups As String = "O1000200"                 'Dokumentų grupės
    Public Const conObj_DocumentTypes As String = "O0001602"                  'Baltijos dokumentų tipai
    Public Const conObj_Documents As String = "O1000100"                      'Baltijos dokumentai
    Public Const conObj_DocumentBRTemplateTypes As String = "O0001612"        'Dokumentų-Baltijos šablonų sąsajų objektas

    ''' <summary>
    ''' Default bounds of GetPeriod's custom range.
    ''' </summary>
    Public Const conBeginDate As Date = #1/1/1900#                            'Ankstyviausia laikotarpio data
    Public Const conEndDate As Date = #12/31/2999#                            'Vėliausia laikotarpio data

    Public Enum enumParameterType
        PT_None = 0                                                           'Parametrų tipas - neskaičiuoja
        PT_Object = 1                                                         'Parametrų tipas - objektas
        PT_Period = 2                                                         'Parametrų tipas - laikotarpis
        PT_Date = 3                                                           'Parametrų tipas - data
        PT_List = 4                                                           'Parametrų tipas - sąrašas
        PT_Value = 5                                                          'Parametrų tipas - reikšmė
        PT_StoredProcedure = 6                                                'Parametrų tipas - stored procedura
    End Enum

    ''' <summary>
    ''' These numbers are written into stored SaveString texts, so renumbering changes what saved
    ''' periods mean.
    ''' </summary>
    Public Enum enumPeriod                                                    'Laikotarpio pasirinkimo būdai
        PO_Today = 0                                                          'Ši diena
        PO_ThisWeek = 1                                                       'Ši savaitė
        PO_ThisMonth = 2                                                      'Šis mėnuo
        PO_ThisYear = 3                                                       'Šiemet
        PO_Yesterday = 4                                                      'Vakar
        PO_LastWeek = 5                                                       'Praėjusi savaitė
        PO_LastMonth = 6                                                      'Praėjęs mėnuo
        PO_LastYear = 7                                                       'Praėjusiais metais
        PO_Days = 8                                                           'Nustatomas dienomis
        PO_Weeks = 9                                                          'Nustatomas savaitėmis
        PO_Months = 10                                                        'Nustatomas mėnesiais
        PO_Custom = 11                                                        'Laikotarpis įvedamas laisvai
    End Enum
    Public Structure typePeriod                                               'Laikotarpis
        Dim DateFrom As Date                                                  '(Kintamasis) laikotarpio pradžios data
        Dim DateTo As Date                                                    '(Kintamasis) laikotarpio pabaigos data
        Dim Preview As String                                                 '(Kintamasis) laikotarpis peržiūrai (pvz. '2006-01-01 - 2006-02-02 (...)')
        Dim SaveString As String                                              '(Kintamasis) laikotarpis ("Formatas1") saugojimui į ep.laukus.
        Dim PeriodOption As enumPeriod                                        '(Kintamasis) tipas pagal kurį nustatomas laikotarpis
        Dim PeriodCount As Integer                                            '(Kintamasis) dienų/mėnesių/savaičių skaičius (jei PeriodOption=nuo..iki, tai lygu 0)
        Dim FilterValue As String                                             'Filtravimo reikšmė
    End Structure
    Public Structure MyFirm
        Dim OIDR As String                                                    'Mano firmos OIDR
        Dim Name As String                                                    'Mano firmos pavadinimas
        Dim Street As String                                                  'Mano firmos gatvė
        Dim City As String                                                    'Mano firmos miestas
        Dim Country As String                                                 'Mano firmos valstybė
        Dim Address As String                                                 'Mano firmos adresas (gatvė, miestas, valstybė)
        Dim FirmsCode As String                                               'Mano firmos firmos kodas
        Dim VATCode As String                                                 'Mano firmos PVM kodas
        Dim EnsCode As String                                                 'Mano firmos įmonės kodas
        Dim Tel As String                                                     'Mano firmos telefono numeris
        Dim Fax As String                                                     'Mano firmos fakso numeris
        Dim Email As String                                                   'Mano firmos elektroninio pašto adresas
        Dim Director As String                                                'Mano firmos direktorius
        Dim DirectorID As Long                                                'Mano firmos direktoriaus numeris
        Dim Financier As String                                               'Mano firmos finansininkas
        Dim FinancierID As Long                                               'Mano firmos finansininko numeris
        Dim Cashier As String                                                 'Kasininkas
        Dim CashierID As Long                                                 'Mano firmos kasininko numeris
        Dim MunicipCode As String                                             'Mano firmos savivaldybės kodas
        Dim MunicipalityID As Long                                            'Mano firmos savivaldybės numeris
        Dim BankOIDR As String                                                'Mano firmos banko OIDR
        Dim BankName As String                                                'Mano firmos banko pavadinimas
        Dim BankCode As String                                                'Mano firmos banko kodas
        Dim BankAccOIDR As String                                             'Mano firmos banko sąskaitos OIDRas
        Dim BankAcc As String                                                 'Mano firmos banko sąskaita
        Dim BankStreet As String                                              'Mano firmos banko gatvė
        Dim BankCity As String                                                'Mano firmos banko miestas
        Dim BankCountry As String                                             'Mano firmos banko valstybė
        Dim BankAddress As String                                             'Mano firmos banko adresas (gatvė, miestas, valstybė)
        Dim BankSWIFT As String                                               'Mano firmos banko SWIFT kodas
    End Structure

    '-----------------------------------------------------------------------------
    'Description: Pažymi visą TextBox'o tekstą                                 '
    'Arguments  : (TextBox) Objekto vardas                                     '
    'Returns    : None                                                         '
    'Created    : 20070112                                                     '
    '-----------------------------------------------------------------------------
    Public Sub SelectText(ByVal txt As TextBox)                               'Pažymi visą TextBox'o tekstą
        With txt
            If .Text.Length > 0 Then
                .SelectionStart = 0
                .SelectionLength = .Text.Length
            End If
        End With
    End Sub

    '-----------------------------------------------------------------------------
    'Description: Išvalo suformuotą peržiūros tekstą                            '
    'Arguments  : (TextBox) Objekto vardas                                     '
    'Returns    : None                                                         '
    'Created    : 20070427                                                     '
    '-----------------------------------------------------------------------------
    Public Sub ClearPreview(ByVal txt As TextBox)                             'Išvalo suformuotą peržiūros tekstą
        With txt
            .Text = ""
            .Tag = ""
        End With
    End Sub

    '-----------------------------------------------------------------------------
    'Description: Grąžina lentelės su norimais įrašais nuorašą, filtruotą pagal '
    '             pasirinktą sąlygą (FilterExpression), surūšiuotą pagal        '
    '             pasirinktą išrikiavimą (SortExpression)                       '
    'Arguments  : (DataTable) Lentelė                                          '
    '             (String) Filtro sąlyga                                        '
    '             (String) Rūšiavimo sąlyga                                     '
    'Returns    : (DataTable) Lentelės nuorašas                                 '
    'Created    : 20070428; BCSystem2 - 3                                       '
    '-----------------------------------------------------------------------------
    Public Function GetTableClone(ByVal table As DataTable, Optional ByVal FilterExpression As String = "", Optional ByVal SortExpression As String = "") As DataTable
        ' With neither filter nor sort, the whole table is copied, schema and rows.
        If FilterExpression.Length = 0 And SortExpression.Length = 0 Then Return table.Copy
        ' Clone copies the schema only. ImportRow then adds copies of the selected rows, keeping
        ' their values and row state.
        Dim tbNew As DataTable = table.Clone
        Dim rw As DataRow
        ' An empty filter with a sort returns all rows in that order. An invalid expression throws
        ' from Select.
        For Each rw In table.Select(FilterExpression, SortExpression)         'Naujoje lentelėje sukuriamos įrašų kopijos, kurie atitinka pasirinktą filtrą ir pagal kurias lentelė surūšiuojama
            tbNew.ImportRow(rw)
        Next rw
        Return tbNew
    End Function

    '-----------------------------------------------------------------------------
    'Description: Jei nulinė, paverčia į 0                                      '
    'Arguments  : (Object) Reikšmė                                              '
    'Returns    : (Double) DB reikšmė                                           '
    'Created    : 20070427; BCSystem2 - 3                                       '
    '-----------------------------------------------------------------------------
    Public Function Null2Dbl(ByVal mValue As Object) As Double
        ' Only DBNull maps to 0. Other values go through CDbl, which throws on non-numeric text.
        If mValue Is DBNull.Value Then
            Return 0
        Else
            Return CDbl(mValue)
        End If
    End Function

    '-----------------------------------------------------------------------------
    'Description: Jei nulinė, paverčia į tuščią eilutę                          '
    'Arguments  : (Object) Reikšmė                                              '
    'Returns    : (String) DB reikšmė                                           '
    'Created    : 20070216                                                      '
    '-----------------------------------------------------------------------------
    Public Function Null2Str(ByVal mValue As Object) As String                'Jei nulinė, paverčia į tuščią eilutę
        If mValue Is DBNull.Value Then
            Return ""
        Else
            ' Other values go through CStr, so numbers and dates come out in the current culture's
            ' format.
            Return CStr(mValue)
        End If
    End Function

    '-----------------------------------------------------------------------------
    'Description: Jei nulinė, paverčia į reikiamą datą                          '
    'Arguments  : (Object) Reikšmė                                              '
    '             (Object) Numatytoji data                                      '
    'Created    : 20070216                                                      '
    '-----------------------------------------------------------------------------
    Public Function Null2Date(ByVal mValue As Object, ByVal mDefaultDate As Object) As Object
        If mValue Is DBNull.Value Then
            Return mDefaultDate
        Else
            ' The value is returned unconverted, so the caller gets whatever type the column
            ' holds.
            Return mValue
        End If
    End Function

    '-----------------------------------------------------------------------------
    'Description: Jei nulinė, paverčia i 0                                      '
    'Arguments  : (Object) Reikšmė                                              '
    'Returns    : (Integer) DB reikšmė                                          '
    'Created    : 20070216                                                      '
    '-----------------------------------------------------------------------------
    Public Function Null2Int(ByVal mValue As Object) As Integer               'Jei nulinė, paverčia i 0
        If mValue Is DBNull.Value Then
            Return 0
        Else
            ' CInt rounds halves to even (2.5 gives 2) and throws on values outside the Integer
            ' range.
            Return CInt(mValue)
        End If
    End Function

    '-----------------------------------------------------------------------------
    'Description: Jei nulinė, paverčia i 0                                      '
    'Arguments  : (Object) Reikšmė                                              '
    'Returns    : (Long) DB reikšmė                                             '
    'Created    : 20070520                                                      '
    '-----------------------------------------------------------------------------
    Public Function Null2Long(ByVal mValue As Object) As Long               'Jei nulinė, paverčia i 0
        If mValue Is DBNull.Value Then
            Return 0
        Else
            ' CLng rounds halves to even and throws on values outside the Long range.
            Return CLng(mValue)
        End If
    End Function

    ''' <summary>
    ''' Returns the key code to keep, or 0 to block it. Digits, Backspace and comma pass, a point
    ''' becomes a comma, and minus passes only when bNegatives is set. The comma is then blocked
    ''' when bDecimals is off or sText already has one. For "12,5" a further "." returns 0.
    ''' </summary>
    Public Function KeyPressForNumbers(ByVal mKeyAscii As Integer, ByVal sText As String, _
                                    Optional ByVal bNegatives As Boolean = False, _
                                    Optional ByVal bDecimals As Boolean = True) As Integer
        'PURPOSE: Returns a keyascii for TextBox enabling input
        'of positive/negative integers/decimals

        'Argument Values: KeyAscii - KeyAscii value from keypress event
        '                 sText    - the text within the textbox
        '                 bNegatives - flag to allow negatives
        '                 bDecimals  - flag to allow decimals


        'First - keep the key, then change it to nothing (= blocks keypress)
        'within the select case where it is not allowed

        KeyPressForNumbers = mKeyAscii

        Select Case mKeyAscii

            ' Keys.Back (8) and Keys.D0 to Keys.D9 (48 to 57) share their values with the
            ' Backspace and digit characters, so they can be compared with a character code.
            Case Keys.Back, Keys.D0 To Keys.D9, 44
                'Numbers, Backspace and Comma

            Case 45 'Minus Sign (-)
                If Not bNegatives Then KeyPressForNumbers = 0

            ' Mapping first puts the point under the comma checks below.
            Case 46 'Point is turned into Comma
                KeyPressForNumbers = 44

            Case Else
                'Block everything else
                KeyPressForNumbers = 0

        End Select

        If KeyPressForNumbers = 44 Then
            If Not bDecimals Then
                KeyPressForNumbers = 0
            Else
                ' Only one decimal separator is allowed, checked against the whole text.
                If InStr(1, sText, ",") > 0 Then
                    KeyPressForNumbers = 0
                End If
            End If
        End If

    End Function

    '--------------------------------------------------------------------------------------'
    ' Procedure : LostFocusForNumbers                                                      '
    ' DateTime  : 2006-06-27                                                               '
    ' Purpose   : Suformuoja skaičių                                                       '
    '--------------------------------------------------------------------------------------'
    '
    Public Function LostFocusForNumbers(ByVal sText As String, ByVal nDecimals As Integer, ByVal bZeroPreview As Boolean) As String
        ' IsNumeric follows the current culture. "" or "abc" gives zero formatted to nDecimals
        ' places when bZeroPreview is set, otherwise an empty string.
        If Not IsNumeric(sText) Then
            If bZeroPreview Then
                LostFocusForNumbers = FormatNumber(0, nDecimals)
            Else
                LostFocusForNumbers = ""
            End If
        Else
            ' The fifth argument turns digit grouping off: "1234,5" with 2 decimals becomes
            ' "1234,50" under a comma-decimal culture.
            LostFocusForNumbers = FormatNumber(CDbl(sText), nDecimals, , , False)
        End If
    End Function

    '--------------------------------------------------------------------------------------'
    'Description: Išskaido laikotarpį į data nuo, data iki. Sudėlioja visus laikotarpio kintamuosius.
    'Arguments  : (String) SaveString - "Formatas1" periodo saugojimo formatas į ep.laukus.
    '             (enumPeriod) PeriodOption - periodo nustatymo tipas (PO_Today - 0, ..., PO_Custom - 11)
    '             (Integer) PeriodCount - dienų/mėnesių/savaičių skaičius (jei PeriodOption yra nuo:iki: - 0)
    '             (Date) DateFrom - laikotarpio pradžia laisvai įvedamam laikotarpiui
    '             (Date) DateTo - laikotarpio pabaiga laisvai įvedamam laikotarpiui
    'Returns    : (typePeriod) Pagal parametrus sugeneruotas laikotarpis
    'Algorithm  : 1. Jei SaveString nėra tuščias - išskaidomas į laikotarpio kintamuosius,
    '                kitu atveju imami perduoti parametrai.
    Public Function GetPeriod(Optional ByVal SaveString As String = "", _
                              Optional ByVal PeriodOption As enumPeriod = enumPeriod.PO_Today, _
                              Optional ByVal PeriodCount As Integer = 0, _
                              Optional ByVal DateFrom As Date = conBeginDate, _
                              Optional ByVal DateTo As Date = conEndDate) As typePeriod
        Dim LaikotarpioPradzia As Object
        Dim DateToLocal As Date
        Dim DateFromLocal As Date
        Dim PeriodCountLocal As Integer
        Dim PeriodOptionLocal As enumPeriod
        Dim sPeriodName As String = ""
        Dim nThisWeekStart As Date          'Einamosios savaitės pirmoji diena
        Dim nThisWeekEnd As Date            'Einamosios savaitės paskutinė diena
        Dim dCurrentMonthStart As Date      'Einamo mėnesio pirmoji diena
        Dim dYearBegin As Date              'Einamųjų metų pradžia
        Dim vPeriodFrom As Date             'Period - from
        Dim vPeriodTo As Date               'Period - to

        If SaveString <> "" Then
            ' The stored format ("Formatas1") is parts joined by "_". "3" is an option only, "8_7"
            ' is an option and count, and "11_from_to" is a custom range. A two-part string whose
            ' first part is a date is also read as a custom range.
            LaikotarpioPradzia = Split(SaveString, conDelimiter)
            ' More than three parts match no branch, so the option stays 0 (PO_Today).
            If UBound(LaikotarpioPradzia) = 0 Then
                ' Text parts are converted implicitly to the enum or Integer, so a non-numeric
                ' part throws.
                PeriodOptionLocal = LaikotarpioPradzia(0)
            ElseIf UBound(LaikotarpioPradzia) = 1 Then
                If IsDate(LaikotarpioPradzia(0)) Then
                    ' A part that fails IsDate leaves that date at Date's default value.
                    If IsDate(LaikotarpioPradzia(0)) Then DateFromLocal = LaikotarpioPradzia(0)
                    If IsDate(LaikotarpioPradzia(1)) Then DateToLocal = LaikotarpioPradzia(1)
                    PeriodOptionLocal = enumPeriod.PO_Custom
                Else
                    PeriodOptionLocal = LaikotarpioPradzia(0)
                    PeriodCountLocal = LaikotarpioPradzia(1)
                End If
            ElseIf UBound(LaikotarpioPradzia) = 2 Then
                PeriodOptionLocal = LaikotarpioPradzia(0)
                If IsDate(LaikotarpioPradzia(1)) Then DateFromLocal = LaikotarpioPradzia(1)
                If IsDate(LaikotarpioPradzia(2)) Then DateToLocal = LaikotarpioPradzia(2)
            End If
        Else
            ' With no SaveString the arguments are used as given. DateFrom and DateTo matter only
            ' for PO_Custom.
            PeriodOptionLocal = PeriodOption
            PeriodCountLocal = PeriodCount
            DateFromLocal = DateFrom
            DateToLocal = DateTo
        End If

        ' DatePart with vbMonday numbers Monday 1 through Sunday 7, so the week runs Monday to
        ' Sunday. On a Wednesday (3), the start is Today minus 2 and the end is Today plus 4.
        nThisWeekStart = DateAdd("d", (0 - DatePart("w", Today, vbMonday) + 1), Today)  'Einamosios savaitės pirmoji diena
        nThisWeekEnd = DateAdd("d", (7 - DatePart("w", Today, vbMonday)), Today)  'Einamosios savaitės paskutinė diena
        ' DatePart("d") is the day of the month, so on the 17th this subtracts 16. The
        ' first-day-of-week argument has no effect here.
        dCurrentMonthStart = DateAdd("d", (0 - DatePart("d", Today, vbSunday) + 1), Today)  'Einamo mėnesio pirmoji diena
        dYearBegin = DateSerial(Year(Today), 1, 1)  'Einamųjų metų pradžia

        '2. Pagal periodo pasirinkimą nustatomos laikotarpio ribos (PO_Custom atveju - pagal parametrus).

        Select Case PeriodOptionLocal
            Case enumPeriod.PO_Days
                ' Counts back from Today inclusive: PeriodCount 7 gives Today minus 7 through
                ' Today, eight calendar days. Weeks and months likewise count whole units back.
                vPeriodFrom = DateAdd("d", 0 - PeriodCountLocal, Today)
                vPeriodTo = Today
                sPeriodName = "Dienų: " & PeriodCountLocal
            Case enumPeriod.PO_Weeks
                vPeriodFrom = DateAdd("ww", 0 - PeriodCountLocal, Today)
                vPeriodTo = Today
                sPeriodName = "Savaičių: " & PeriodCountLocal
            Case enumPeriod.PO_Months
                ' DateAdd("m") keeps the day number but clamps it to the target month's length.
                ' One month back from the 31st lands on the last day of a 30-day month.
                vPeriodFrom = DateAdd("m", 0 - PeriodCountLocal, Today)
                vPeriodTo = Today
                sPeriodName = "Mėnesių: " & PeriodCountLocal
            Case enumPeriod.PO_Today
                vPeriodFrom = Today
                vPeriodTo = Today
                sPeriodName = "Ši diena"
            Case enumPeriod.PO_ThisWeek
                vPeriodFrom = nThisWeekStart
                vPeriodTo = nThisWeekEnd
                sPeriodName = "Ši savaitė"
            Case enumPeriod.PO_ThisMonth
                vPeriodFrom = dCurrentMonthStart
                ' One month after the first, minus one day, is the month's last day: 28, 29, 30 or
                ' 31, as the month has.
                vPeriodTo = DateAdd("d", -1, DateAdd("m", 1, dCurrentMonthStart))
                sPeriodName = "Šis mėnuo"
            Case enumPeriod.PO_ThisYear
                vPeriodFrom = dYearBegin
                vPeriodTo = DateAdd("d", -1, DateAdd("yyyy", 1, dYearBegin))
                sPeriodName = "Šie metai"
            Case enumPeriod.PO_Yesterday
                vPeriodFrom = DateAdd("d", -1, Today)
                vPeriodTo = vPeriodFrom
                sPeriodName = "Praėjusi diena"
            Case enumPeriod.PO_LastWeek
                vPeriodFrom = DateAdd("ww", -1, nThisWeekStart)
                vPeriodTo = DateAdd("ww", -1, nThisWeekEnd)
                sPeriodName = "Praėjusi savaitė"
            Case enumPeriod.PO_LastMonth
                vPeriodFrom = DateAdd("m", -1, dCurrentMonthStart)
                ' The previous month's last day, worked out from its first day.
                vPeriodTo = DateAdd("d", -1, DateAdd("m", 1, vPeriodFrom))
                sPeriodName = "Praėjęs mėnuo"
            Case enumPeriod.PO_LastYear
                vPeriodFrom = DateAdd("yyyy", -1, dYearBegin)
                ' Last year ends the day before this year's first day.
                vPeriodTo = DateAdd("d", -1, dYearBegin)
                sPeriodName = "Praėję metai"
            Case enumPeriod.PO_Custom
                vPeriodFrom = DateFromLocal
                vPeriodTo = DateToLocal
                sPeriodName = conCustomPeriod
        End Select
        ' A reversed range collapses to the single day vPeriodFrom. An option outside the enum
        ' leaves both dates at Date's default.
        If vPeriodTo < vPeriodFrom Then vPeriodTo = vPeriodFrom

        '3. Suformuojam rezultatą ir baigiam darbą.
        '-- 3.1. Užpildom rezultatinius kintamuosius
        GetPeriod.DateFrom = vPeriodFrom
        GetPeriod.DateTo = vPeriodTo
        ' Takes the first 10 characters of the culture's date text. That is the whole date only
        ' where the short date has exactly 10 characters, such as yyyy-MM-dd. The time part is
        ' dropped.
        GetPeriod.Preview = vPeriodFrom.ToString.Substring(0, 10) & " - " & vPeriodTo.ToString.Substring(0, 10)
        ' FilterValue uses the same "_" delimiter as SaveString.
        GetPeriod.FilterValue = vPeriodFrom.ToString.Substring(0, 10) & conDelimiter & _
                                vPeriodTo.ToString.Substring(0, 10)
        If sPeriodName <> "" Then GetPeriod.Preview &= " (" & sPeriodName & ")"
        'Suformuojamas rezultatas SaveString kintamajam, atsižvelgiant į tai, koks laikotarpis yra tuo pačiu suformuotas  ('Formatas1')
        Select Case PeriodOptionLocal
            Case enumPeriod.PO_Days, enumPeriod.PO_Weeks, enumPeriod.PO_Months
                ' Count-based options store the option and count, so the range is recomputed from
                ' the current day when read back.
                GetPeriod.SaveString = PeriodOptionLocal & conDelimiter & PeriodCountLocal
            Case enumPeriod.PO_Today, enumPeriod.PO_Yesterday, _
                enumPeriod.PO_ThisWeek, enumPeriod.PO_ThisMonth, enumPeriod.PO_ThisYear, _
                enumPeriod.PO_LastWeek, enumPeriod.PO_LastMonth, enumPeriod.PO_LastYear
                ' Fixed options store only the option number, so the dates follow the day on which
                ' the string is read.
                GetPeriod.SaveString = PeriodOptionLocal
            Case enumPeriod.PO_Custom
                ' Custom ranges store their dates as text. Reading them back relies on IsDate
                ' accepting that text in the current culture.
                GetPeriod.SaveString = PeriodOptionLocal & conDelimiter & vPeriodFrom.ToString.Substring(0, 10) & _
                conDelimiter & vPeriodTo.ToString.Substring(0, 10)
        End Select
        '-- 3.2. Baigiam darbą.
        GetPeriod.PeriodOption = PeriodOptionLocal
        ' Passed through as given when no SaveString is used, even for options that ignore it.
        GetPeriod.PeriodCount = PeriodCountLocal
    End Function

    '-----------------------------------------------------------------------------
    'Description: Sukuria ir grąžina Font pagal perduotą informaciją            '
    'Arguments  : (String) Šrifto pavadinimas                                   '
    '             (Float) Šrifto dydis                                          '
    '             (Boolean) Paryškintas                                         '
    '             (Boolean) Pabrauktas                                          '
    '             (Boolean) Pasviręs                                            '
    'Returns    : (Font) Šrifto objektas                                        '
    'Created    : 20070116                                                      '
    '-----------------------------------------------------------------------------
    Public Function GetFont(ByVal FontName As String, ByVal FontSize As Single, Optional ByVal FontBold As Boolean = False, Optional ByVal FontUnderline As Boolean = False, Optional ByVal FontItalic As Boolean = False) As Font
        ' Styles combine as flags, so bold and italic together give Bold Or Italic.
        Dim style As FontStyle = FontStyle.Regular
        If FontBold Then style = style Or FontStyle.Bold
        If FontUnderline Then style = style Or FontStyle.Underline
        If FontItalic Then style = style Or FontStyle.Italic
        Return New Font(FontName, FontSize, style)
    End Function

    '-----------------------------------------------------------------------------
    'Description: Sukuria Word'o aplikaciją                                     '
    'Arguments  : None                                                          '
    'Returns    : (Object) Word'o aplikacijos objektas                          '
    'Created    : 20070122                                                      '
    '-----------------------------------------------------------------------------
    Public Function GetWordApplication() As Object
        Dim oWordApp As Object
        Err.Clear()

        On Error Resume Next
        ' Under On Error Resume Next, a failed CreateObject leaves oWordApp as Nothing and sets
        ' Err instead of throwing.
        oWordApp = CreateObject("Word.Application")

        ' On failure the user is told and Nothing is returned, so callers must test for Nothing.
        If Err.Number > 0 Then
            BCMainUI.MessageError("Programa Word nepasiekiama!" & vbNewLine & "Situacija: " & Err.Number & " " & Err.Description)
            Err.Clear()
            oWordApp = Nothing
        Else
            With oWordApp
                ' Word runs hidden. Nothing here quits it, so whoever gets the instance must close
                ' it.
                .Visible = False
                ' Text typed or inserted over a selection replaces that selection.
                .Options.ReplaceSelection = True
            End With
        End If

        On Error GoTo 0
        GetWordApplication = oWordApp
        oWordApp = Nothing
    End Function

    '-----------------------------------------------------------------------------
    'Description: Sukuria ir grąžina naują Word'o dokumentą pagal pavyzdį       '
    'Arguments  : (Object) Word aplikacijos objektas                            '
    '             (String) Pavyzdžio pavadinimas                                '
    'Returns    : (Object) Word'o dokumento objektas                            '
    'Created    : 20070301                                                      '
    '-----------------------------------------------------------------------------
    Public Function GetWordDocument(ByVal oWordApp As Object, ByVal sTemplateName As String) As Object
        Err.Clear()

        On Error Resume Next
        ' Creates a new document based on the template. On failure a message is shown and the
        ' function returns Nothing.
        GetWordDocument = oWordApp.Documents.Add(sTemplateName)

        If Err.Number > 0 Then
            BCMainUI.MessageError("Sukurti dokumentą pagal šabloną " & sTemplateName & " nepavyko!" & vbNewLine & "Situacija: " & Err.Number & " " & Err.Description)
            Err.Clear()
        End If

        On Error GoTo 0
    End Function

    '-----------------------------------------------------------------------------
    'Description: Atlieka duomenų perkėlimą į Word'o dokumentą pagal perduotus   '
    '             duomenis                                                      '
    'Arguments  : (Object) Word'o aplikacijos objektas                          '
    '             (Object) Word'o dokumento objektas                            '
    '             (Dictionary) Žymos:reikšmės                                   '
    'Created    : 20070301                                                      '
    '-----------------------------------------------------------------------------
    Public Sub FillWordDocument(ByVal oWordApp As Object, ByVal oWordDoc As Object, ByVal dicTags As Generic.Dictionary(Of String, String))
        Dim i As Integer
        Dim StartPosition As Integer
        Dim story As Object
        Dim WordTag As String
        Dim WordValue As String
        Dim Keys As Object

        With oWordDoc
            ' Marking the document saved before and after the replacements lets it close without a
            ' save prompt for these edits.
            .Saved = True
            ' StoryRanges(1) is the main text story. Tags placed in headers, footers or text boxes
            ' are not searched.
            story = .StoryRanges(1)
        End With
        With dicTags
            ' The keys are copied to an array so they can be indexed in step with dicTags.Count.
            Keys = .Keys.ToArray
        End With

        For i = 0 To dicTags.Count - 1
            If dicTags(Keys(i)).ToString.Length > 255 Then
                'If we have over 255 characters in a string field, put it in 255 character chunks
                WordValue = dicTags(Keys(i)).ToString
                StartPosition = Keys(i).ToString.Length
                While WordValue.Length > 0
                    If WordValue.Length > 255 Then
                        ' Word's Find replacement text holds at most 255 characters, so a long
                        ' value goes in as pieces. Each piece is the next (255 minus tag length)
                        ' characters followed by the tag again, and the next pass finds that
                        ' re-appended tag. With a 9-character tag, a 600-character value goes in
                        ' as 246 + 246 + 108 characters.
                        WordTag = WordValue.Substring(0, 255 - StartPosition) & Keys(i)
                        WordValue = Mid(WordValue, 255 - StartPosition + 1)
                    Else
                        ' The last piece carries no tag, so the loop ends once the tag is used up.
                        WordTag = WordValue
                        WordValue = ""
                    End If

                    ' Line feeds are dropped after the piece length was chosen, so a piece may
                    ' insert fewer than 255 characters. Carriage returns are kept.
                    WordTag = Replace(WordTag, vbLf, "")

                    With story.Find
                        ' Positional Find.Execute arguments, in order: find text, match case off,
                        ' whole word off, wildcards off, sounds-like off, all word forms off,
                        ' search forward, wrap and continue, no formatting, replacement text,
                        ' replace one match per call.
                        .Execute(Keys(i), False, False, False, _
                                    False, False, True, _
                                    1, False, WordTag, 1)
                    End With

                End While
            Else
                'If we have less or equal characters in a string field, do the action with the field
                With story.Find
                    .Execute(Keys(i), False, False, False, _
                                False, False, True, _
                                1, False, dicTags(Keys(i)).ToString, 1)
                    ' Repeats the single replacement until Find reports no match, so every
                    ' occurrence of the tag is replaced. A value that contains its own tag would
                    ' be found again on every pass, so values must not include their tag.
                    Do While .Found = True
                        .Execute(Keys(i), False, False, False, _
                                    False, False, True, _
                                    1, False, dicTags(Keys(i)).ToString, 1)
                    Loop
                End With
            End If
        Next
        story = Nothing

        'Setting the style
        With oWordApp.Selection 'Set the style of the paragraph to normal
            .Collapse()
            .Font.Size = 9
            .Font.Name = "Arial"
            ' 1 is centred in Word's paragraph alignment values. This formats the collapsed
            ' selection, not the replaced text.
            .ParagraphFormat.Alignment = 1
        End With
        oWordDoc.Saved = True
    End Sub

    '-----------------------------------------------------------------------------
    'Description: Užpildo Word'o dokumento žymas ir žymos {Lentelė} vietoje     '
    '             įterpia perduotą lentelę                                      '
    'Arguments  : (Object) Word'o aplikacijos objektas                          '
    '             (Object) Word'o dokumento objektas                            '
    '             (DataTable) Žymos ir jų reikšmės                              '
    '             (DataTable) Stulpelių plotis ir lygiavimas                    '
    '             (String) Lentelės tekstas, stulpeliai atskirti "#"            '
    '             (Double) Eilučių numerių stulpelio plotis (cm)                '
    'Created    : 20070301                                                      '
    '-----------------------------------------------------------------------------
    Public Sub FillWordDocumentWithTable(ByVal oWordApp As Object, ByVal oWordDoc As Object, ByVal rsTags As DataTable, ByVal rsColumns As DataTable, ByVal sTable As String, ByVal RowNumberWidth As Double)
        Dim Alignment As Integer
        Dim ColumnWidth As Double
        Dim Count As Integer
        Dim intRowCount As Integer
        Dim story As Object
        Dim oWdTable As Object
        Dim WordTag As String
        Dim WordValue As String
        Dim dr As DataRow
        Dim drColumn As DataRow

        With oWordDoc
            .Saved = True
            story = .StoryRanges(1)
        End With
        For Each dr In rsTags.Rows
            With dr
                ' Tag must hold text. Value may be DBNull, which ToString turns into an empty
                ' string.
                WordTag = .Item("Tag")
                WordValue = .Item("Value").ToString
                ' Here a value longer than 255 characters is cut to its first 255 rather than
                ' split, to stay within Word's replacement-text limit.
                If WordValue.Length > 255 Then WordValue = WordValue.Substring(0, 255)
                With story.Find
                    .Execute(WordTag, False, False, False, _
                                False, False, True, _
                                1, False, WordValue, 1)
                    ' Same loop as in FillWordDocument: one replacement per call until no match
                    ' remains. A value must not contain its own tag.
                    Do While .Found = True
                        .Execute(WordTag, False, False, False, _
                                    False, False, True, _
                                    1, False, WordValue, 1)
                    Loop
                End With
            End With
        Next dr
        story = Nothing

        With oWordApp.Selection
            With .Find
                .ClearFormatting()
                .MatchWholeWord = True
                .MatchCase = False

                ' Replace 1 (wdReplaceOne) removes the table tag, so the table goes in where the tag
                ' was. If the tag is absent, the sub ends here with the tags filled but no table
                ' inserted or formatted.
                If Not .Execute(FindText:=DOC_TABLE, ReplaceWith:="", Replace:=1) Then Exit Sub
            End With
            .Collapse()
            ' The text goes in at the collapsed selection, and the inserted text becomes the
            ' selection that the next steps act on.
            .InsertBefore(sTable)
            ' The closing paragraph mark ends the last row before conversion.
            .InsertParagraphAfter()
            .ParagraphFormat.Alignment = 1

            ' "#" separates cells and each paragraph becomes a row, so cell text must not contain
            ' "#".
            oWdTable = .ConvertToTable(Separator:="#", Format:=0)
        End With

        With oWdTable
            'Properties
            .Borders.InsideLineStyle = True
            .Borders.OutsideLineStyle = True
            .RightPadding = 1
            .LeftPadding = 1
            ' Heights and paddings are in points.
            .Rows.Height = 15

            Count = 0

            'Set width of column with numbers of rows
            If RowNumberWidth > 0 Then
                ' A positive RowNumberWidth claims the first column for row numbers. The rsColumns
                ' rows then map to the columns after it in row order, so the table needs at least
                ' that many columns.
                Count += 1
                With .Columns(Count)
                    ' Same conversion: a 1 cm row-number column becomes 28.35 points wide.
                    .Width = 28.35 * RowNumberWidth
                    .Select()

                    ' 1 is centred in Word's paragraph alignment values.
                    oWordApp.Selection.ParagraphFormat.Alignment = 1
                End With
            End If

            'Setting width and alignment to all columns
            For Each drColumn In rsColumns.Rows
                With drColumn
                    ' Count carries on from the row-number column, so column indexes stay aligned
                    ' with the rsColumns order.
                    Count += 1
                    ' Width and Alignment are converted implicitly, so a DBNull in either throws.
                    ColumnWidth = .Item("Width")
                    Alignment = .Item("Alignment")
                    'Lygiavimas verčiamas į Word'o reikšmes (1 - centras, 2 - dešinė)
                    If Alignment = vbRightJustify Then
                        ' This module's alignment values (0 left, 1 right, 2 centre) differ from
                        ' Word's (0 left, 1 centre, 2 right), so 1 and 2 are swapped and 0 passes
                        ' through unchanged.
                        Alignment = vbCenter
                    ElseIf Alignment = vbCenter Then
                        Alignment = vbRightJustify
                    End If
                    With oWdTable.Columns(Count)
                        ' Widths arrive in centimetres. At 28.35 points per centimetre, 2.5 cm
                        ' becomes about 70.9 points.
                        .Width = 28.35 * ColumnWidth
                        ' Paragraph alignment is set through the selection, so each column is
                        ' selected in turn. The selection is collapsed after the loop.
                        .Select()

                        oWordApp.Selection.ParagraphFormat.Alignment = Alignment
                    End With
                End With
            Next drColumn

            oWordApp.Selection.Collapse()

            'Setting the first row properties
            With .Rows(1)
                ' The first row is the header: 30 points high and centred.
                .Height = 30
                .Range.ParagraphFormat.Alignment = 1
            End With

            'Setting all the rows to be middle aligned
            intRowCount = .Rows.Count
            For Count = 1 To intRowCount
                ' 1 is vertical centre in Word's cell alignment values. Every row gets it,
                ' including the header.
                .Rows(Count).Cells.VerticalAlignment = 1
            Next Count

        End With
        oWdTable = Nothing
    End Sub

    '-----------------------------------------------------------------------------
    'Description: Grąžina suformuotą MainUI'o duomenų lentelę su mano firmos    '
    '             rekvizitais                                                   '
    'Arguments  : (BCObjectUIO) Business objektas
    'Returns    : (DataTable) sužymėta duomenų lentelė
    'Created    : 20070329                                                      '
    '-----------------------------------------------------------------------------
    Public Function GetMyFirmTags(ByVal BCObjectUIO As BCObjectUIO) As DataTable
        ' Builds the Tag/Value table that FillWordDocumentWithTable expects. Only these ten tags
        ' are filled, with the firm name upper-cased.
        Dim MyFirm As MyFirm = GetMyFirm(BCObjectUIO)

        Dim tbFields As New DataTable
        With tbFields.Columns
            .Clear()
            .Add("Tag", Type.GetType("System.String"))
            .Add("Value", Type.GetType("System.String"))
        End With

        FillTagValue(tbFields, MY_FIRM_NAME, UCase$(MyFirm.Name))
        FillTagValue(tbFields, MY_FIRM_COUNTRY, MyFirm.Country)
        FillTagValue(tbFields, MY_FIRM_CITY, MyFirm.City)
        FillTagValue(tbFields, MY_FIRM_CODE, MyFirm.FirmsCode)
        FillTagValue(tbFields, MY_FIRM_VATCODE, MyFirm.VATCode)
        FillTagValue(tbFields, MY_FIRM_TEL, MyFirm.Tel)
        FillTagValue(tbFields, MY_FIRM_DIRECTOR, MyFirm.Director)
        FillTagValue(tbFields, MY_FIRM_FINANCIER, MyFirm.Financier)
        FillTagValue(tbFields, MY_FIRM_FAX, MyFirm.Fax)
        FillTagValue(tbFields, MY_FIRM_ADDR, MyFirm.Address)
        Return tbFields
    End Function

    '-----------------------------------------------------------------------------
    'Description: Užpildo perduotą duomenų lentelę žyma ir jos reikšme          '
    'Arguments  : (DataTable) Duomenų lentelė
    '             (String) Žyma
    '             (String) Žymos reikšmė
    'Created    : 20070301                                                      '
    '-----------------------------------------------------------------------------
    Public Sub FillTagValue(ByVal rs As DataTable, ByVal Tag As String, ByVal TagValue As String)
        With rs
            ' Rows.Add() with no values appends an empty row, which is then the last row. The
            ' table must have "Tag" and "Value" columns.
            .Rows.Add()
            Dim drNew As DataRow = .Rows(rs.Rows.Count - 1)
            drNew("Tag") = Tag
            drNew("Value") = TagValue
        End With
    End Sub

    '-----------------------------------------------------------------------------
    'Description: Suformuojamas MyFirm struktūros kintamasis su mano firmos     '
    '             rekvizitais                                                   '
    'Arguments  : (BCObjectUIO) Business objektas
    'Returns    : (MyFirm) struktūros kintamasis
    'Created    : 20060328                                                      '
    '-----------------------------------------------------------------------------
    Public Function GetMyFirm(ByVal BCObjectUIO As BCObjectUIO) As MyFirm
        GetMyFirm = New MyFirm
        With GetMyFirm
            ' These string fields start as "" so those not read below stay empty rather than
            ' Nothing. Email and MunicipCode are not set and stay Nothing, and the ID fields stay
            ' 0.
            .OIDR = ""
            .Name = ""
            .Street = ""
            .City = ""
            .Country = ""
            .Address = ""
            .FirmsCode = ""
            .VATCode = ""
            .EnsCode = ""
            .Tel = ""
            .Fax = ""
            .Cashier = ""
            .Financier = ""
            .Director = ""
            .BankOIDR = ""
            .BankName = ""
            .BankCode = ""
            .BankAccOIDR = ""
            .BankAcc = ""
            .BankStreet = ""
            .BankCity = ""
            .BankCountry = ""
            .BankAddress = ""
            .BankSWIFT = ""
        End With

        Dim drReg As DataRow = BCObjectUIO.BCSettings.ApplicationSettings.MyCompanyInfo
        With drReg
            ' ToString turns DBNull into "". A missing column throws.
            GetMyFirm.OIDR = .Item("OIDR").ToString
            GetMyFirm.Name = .Item("Name").ToString
            GetMyFirm.Street = .Item("Street").ToString
            ' City comes from the NameRegion column and Country from NameCountry.
            GetMyFirm.City = .Item("NameRegion").ToString
            GetMyFirm.Country = .Item("NameCountry").ToString
            GetMyFirm.FirmsCode = .Item("Code").ToString
            GetMyFirm.VATCode = .Item("VATCode").ToString
            GetMyFirm.EnsCode = .Item("EnsCode").ToString
            GetMyFirm.Tel = .Item("Tel").ToString
            GetMyFirm.Fax = .Item("Fax").ToString
            GetMyFirm.Director = .Item("Director").ToString
            GetMyFirm.Financier = .Item("Financier").ToString
            GetMyFirm.Cashier = .Item("Cashier").ToString
        End With
        drReg = Nothing

        Dim sTmp = ""
        ' Address joins the non-blank parts with ", ": blank Street, City "A" and Country "B" give
        ' "A, B". Whitespace-only parts are skipped, but kept parts keep their spaces.
        If Trim$(GetMyFirm.Street).Length > 0 Then sTmp = GetMyFirm.Street
        If Trim$(GetMyFirm.City).Length > 0 Then
            If sTmp.Length > 0 Then sTmp &= ", "
            sTmp &= GetMyFirm.City
        End If
        If Trim$(GetMyFirm.Country).Length > 0 Then
            If sTmp.Length > 0 Then sTmp &= ", "
            sTmp &= GetMyFirm.Country
        End If
        GetMyFirm.Address = sTmp
    End Function

End Module
