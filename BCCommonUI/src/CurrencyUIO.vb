' Gives currency records their user-interface behaviour: it builds the tree context menu, opens
' currency views on the desktop, passes list queries on with an active-only flag, spells amounts
' out in words and shows a one-day exchange-rate dialog. Menu items are created once by
' CreateMenuItems when GetMenu first runs. GetMenu also stores the clicked node and row, which the
' click handlers later read, so each handler acts on the node of the last menu shown. Named
' requests enter through Properties and Methods, which handle their own names here and pass all
' others to the base class. Amounts in words follow three paths: Lithuanian through SumByWords,
' Sum2Text, GetNumText and GetAmountType; Russian through SumByWords_RU, SummaString and
' SummaStringThree; English through SumByWords_EN, SummaStringEN and SummaStringThreeEn.
Imports BCSystem2007
Imports BCSystem2007.BCMainUI
Imports BCViews
Imports DalriVan
Imports System.Windows.Forms
Imports BCSystem2007.BCSystem

''' <summary>
''' Each record gets its own instance, made in GetBCObject; the instance that builds the menu also
''' owns the menu items and the only-active setting.
''' </summary>
Public Class CurrencyUIO
    Inherits BCObjectUIO
    ''' <summary>
    ''' Row of the tree node passed to the last GetMenu call, or Nothing when that node carries no
    ''' record; the desktop, base-currency and delete paths read it.
    ''' </summary>
    Private mvarClickedDataRow As DataRow
    ''' <summary>
    ''' Node passed to the last GetMenu call, handed to DeleteBCObject when Delete is clicked.
    ''' </summary>
    Private mvarClickedBCNode As BCTreeNode

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below wire the clicks once CreateMenuItems
    ''' assigns the items; until then all six are Nothing.
    ''' </summary>
    Private WithEvents mnuToDeskTop As ToolStripMenuItem
    Private WithEvents mnuNew As ToolStripMenuItem
    Private WithEvents mnuPreviewOnlyActive As ToolStripMenuItem
    Private WithEvents mnuSetUpBaseCurrency As ToolStripMenuItem
    Private WithEvents mnuCurrencyFromWebService As ToolStripMenuItem
    Private WithEvents mnuDelete As ToolStripMenuItem
    '--------------------------
    Private Const conSpace As String = " "
    '---------------------------------------------------------------------------------------
    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As BOResult
        ' Builds the parameter string from the quoted caller text plus a 1 or 0 flag, e.g. Params
        ' "X" with the only-active item checked gives "'X',1". Before the menu exists the flag
        ' stays 1, which matches the item's initial checked state set in CreateMenuItems.
        Dim intOnlyActive As Integer = 1
        If (mnuPreviewOnlyActive IsNot Nothing) AndAlso (mnuPreviewOnlyActive.Checked = False) Then intOnlyActive = 0
        GetBCObjectList = MyBase.GetBCObjectList(String.Format("'{0}',{1}", Params, intOnlyActive), DataRow)
    End Function
    '---------------------------------------------------------------------------------------------------------------
    Public Overrides Function Properties(ByVal PropertyName As String, ByVal ParamArray par() As Object) As BOResultCommon
        Properties = Nothing

        ' Names are matched case-insensitively by upper-casing both sides. Any name other than
        ' SumByWords goes to the base class, including the lookups used by
        ' methodShowCurrencyRateDialog and the base-currency handler.
        Select Case PropertyName.ToUpper
            Case "SumByWords".ToUpper
                Return property_SumByWords(par)

            Case Else
                Return MyBase.Properties(PropertyName, par)
        End Select
    End Function
    '-----------------------------------------------------------------------
    Private Function property_SumByWords(ByVal par() As Object) As BOResultCommon
        ' Expects the amount and a with-currency-name flag, plus an optional third language code;
        ' fewer than two arguments yield error code 16 with empty text.
        If par.Length < 2 Then
            Return New BOResultCommon With {.ErrCode = 16, .BCProperty = String.Empty, .ErrDescription = String.Empty}
        End If

        Dim booWithCurrencyName As Boolean = True
        Dim oSumm = 0@
        ' Conversion errors are swallowed. If the amount fails to convert, it stays 0 and the flag
        ' is not read, so the flag stays True; if only the flag fails, the converted amount is
        ' kept.
        Try
            oSumm = CDec(par(0))
            booWithCurrencyName = DirectCast(par(1), Boolean)
        Catch ex As Exception
        End Try
        '------------------------------------------------
        Dim outputLanguage As String = String.Empty
        Try
            ' The language is read only when exactly three arguments are given; with four or more
            ' it stays empty and the Lithuanian path is used.
            If par.Length = 3 Then
                outputLanguage = par(2).ToString
            End If
        Catch ex As Exception

        End Try

        Return property_SumByWords_Processing(oSumm, booWithCurrencyName, outputLanguage)
    End Function
    '---------------------------------------------------------------------------------------------------------------------------
    Private Function property_SumByWords_Processing(ByVal Sum As Decimal, ByVal booWithCurrencyName As Boolean, ByVal language As String) As BOResultCommon
        Dim currencyName As String = String.Empty

        ' The name is this object's CODE column. When the flag is False, the Russian and English
        ' paths get an empty name, which also makes them leave out the cents part.
        If booWithCurrencyName Then
            currencyName = Row("CODE").ToString
        End If

        Dim result As New BOResultCommon

        ' The code must match "RU" or "EN" exactly, case included. Any other value, empty
        ' included, falls to the Lithuanian SumByWords, which takes its word forms from this
        ' record's fields rather than from the CODE column.
        If language = "RU" Then
            ' The code is passed as the word for all three grammatical number forms, so it is
            ' never inflected; iCase 1 capitalises the first letter.
            result.BCProperty = SumByWords_RU(Sum, currencyName, currencyName, currencyName, 1)
        ElseIf language = "EN" Then
            result.BCProperty = SumByWords_EN(Sum, currencyName, currencyName, currencyName, 1)
        Else
            result.BCProperty = SumByWords(Sum, booWithCurrencyName)
        End If

        Return result
    End Function
    '------------------------------------------------------------------------------
    Public Overrides Function Methods(ByVal PropertyName As String, ByVal ParamArray Params() As Object) As BOResultCommon
        ' Dispatch works like Properties: names are matched case-insensitively, and unknown method
        ' names go to the base class.
        Select Case PropertyName.ToUpper
            Case "ShowCurrencyRateDialog".ToUpper
                Return methodShowCurrencyRateDialog(Params)

            Case Else
                Return MyBase.Methods(PropertyName, Params)
        End Select
    End Function
    '------------------------------------------------------------------------------------
    Private Function methodShowCurrencyRateDialog(ByVal Params() As Object) As BOResultCommon
        ' Expects exactly a currency code and a date; a wrong count, or a value that will not
        ' convert, returns error code 16.
        If Params.Length <> 2 Then Return New BOResultCommon With {.ErrCode = 16}

        Dim strCurrencyCode As String
        Dim dateValue As Date
        Try
            strCurrencyCode = CStr(Params(0))
            dateValue = CDate(Params(1))
        Catch ex As Exception
            Return New BOResultCommon With {.ErrCode = 16}
        End Try

        Dim CurrencyUIO As CurrencyUIO = Me
        '-Get CurrencyUIO
        If strCurrencyCode.Length > 0 Then
            Dim resCur As BOResult = Properties("GetCurrencyByCode", strCurrencyCode)
            If resCur.ErrCode <> 0 Then Return New BOResultCommon With {.ErrCode = resCur.ErrCode, .ErrDescription = resCur.ErrDescription}

            CurrencyUIO = GetBCObject(CStr(resCur.Row("OIDR")))
        End If

        ' Passing the same date as both bounds limits the query to that single day; the three
        ' values are sent as a quoted, comma-separated list.
        Dim res1 As BOResult = Properties("GetCurrencyRates", String.Format("'{0}','{1}','{2}'", CurrencyUIO.OIDR, dateValue.ToUniversalSQLDateString, dateValue.ToUniversalSQLDateString))

        If res1.ErrCode <> 0 Then Return New BOResultCommon With {.ErrCode = res1.ErrCode, .ErrDescription = res1.ErrDescription}

        ' The table is named "DayRate" before it is handed to the view. Its first row, when
        ' present, becomes the edited row; with no rows the view gets a Nothing row but still
        ' receives the empty table and the parent currency row.
        Dim tabCurrRate As DataTable = res1.Table : tabCurrRate.TableName = "DayRate"
        res1 = Nothing
        Dim rowCurrRate As DataRow = Nothing
        If tabCurrRate.Rows.Count > 0 Then rowCurrRate = tabCurrRate.Rows(0)

        Dim CurrencyRateView As New CurrencyRateView With {.Row = rowCurrRate, .ParentRow = CurrencyUIO.Row, .TableSource = tabCurrRate, .BCObjectUIO = CurrencyUIO}
        ' Shown modally and disposed straight after; Cancel maps to error code 4 and any other
        ' result to 0.
        Dim dlgResult As DialogResult = CurrencyRateView.ShowDialog()
        CurrencyRateView.Dispose()
        If dlgResult = DialogResult.Cancel Then Return New BOResultCommon With {.ErrCode = 4}
        CurrencyRateView = Nothing

        Return New BOResultCommon With {.ErrCode = 0}
    End Function
    '------------------------------------------------------------------------------
    Private Sub mnuToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
        ' Opens the right-clicked record. The view built here is replaced by the one
        ' PrepareBCObjectForDesktop returns for the row's OIDR, which is Nothing when that record
        ' cannot be loaded.
        Dim CurrencyView As New CurrencyView
        CurrencyView = PrepareBCObjectForDesktop(mvarClickedDataRow("OIDR"))
        MyBase.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = CurrencyView})
    End Sub
    '-----------------------------------------------------------------------
    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        ' Returns Nothing instead of an empty view when GetBCObject finds no object for the OIDR,
        ' so callers have to check the result.
        Dim CurrencyView As New CurrencyView
        CurrencyView.BCObjectUIO = GetBCObject(OIDR)
        If CurrencyView.BCObjectUIO Is Nothing Then
            Return Nothing
        End If
        Return CurrencyView
    End Function
    '-------------------------------------------------------------------------------------------------
    Private Sub CreateMenuItems()
        ' mnuToDeskTop serves as the marker for all items, so they are built once per instance.
        ' Later GetMenu calls reuse them with their current checked and enabled states.
        If mnuToDeskTop IsNot Nothing Then Exit Sub
        mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuNew = New ToolStripMenuItem(My.Resources.con_Currency_mnuNew)
        mnuDelete = New ToolStripMenuItem(My.Resources.con_mnuDelete)
        mnuPreviewOnlyActive = New ToolStripMenuItem(My.Resources.con_menu_Bank_ShowOnlyActive)
        mnuSetUpBaseCurrency = New ToolStripMenuItem(My.Resources.con_Currency_mnuSetBaseCurrency)
        ' Starts checked, so the first list query asks for active currencies only, matching the
        ' default flag in GetBCObjectList.
        mnuPreviewOnlyActive.Checked = True
        ' The caption is chosen when the items are built, so a later change of base currency does
        ' not relabel this item; the desktop caption in the click handler is recomputed on each
        ' click.
        mnuCurrencyFromWebService = New ToolStripMenuItem(GetCurrencyRateServiceCaption)
    End Sub
    '----------------------------------------------------------------------
    Private Function GetCurrencyRateServiceCaption() As String
        ' A base currency of exactly "EUR" selects the euro caption resource; every other value
        ' uses the general one.
        If BCSystem.BCSettings.ApplicationSettings.BaseCurrency = "EUR" Then
            Return My.Resources.con_Currency_mnuGetCurrencyFromServiceECB
        Else
            Return My.Resources.con_Currency_mnuGetCurrencyFromService
        End If
    End Function
    '------------------------------------------------------------------------------
    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, _
                            ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        '-Menu Items
        CreateMenuItems()

        ' Stored for the click handlers. BCTreeViewNode is typed Object, so Row is resolved by
        ' late binding at run time.
        mvarClickedBCNode = BCTreeViewNode
        mvarClickedDataRow = BCTreeViewNode.Row
        Dim pos As Int32 = 0
        ' Items are inserted from position 0, ahead of whatever mnuMain already holds. A node
        ' without a row gets the web-rates item, New and the only-active toggle; a record node
        ' gets To desktop in place of the web-rates item.
        If mvarClickedDataRow Is Nothing Then
            mnuMain.Insert(pos, Me.mnuCurrencyFromWebService) : pos += 1
            mnuMain.Insert(pos, New ToolStripSeparator) : pos += 1
        Else
            mnuMain.Insert(pos, Me.mnuToDeskTop) : pos += 1
            mnuMain.Insert(pos, New ToolStripSeparator) : pos += 1
        End If
        mnuMain.Insert(pos, Me.mnuNew) : pos += 1
        mnuMain.Insert(pos, New ToolStripSeparator) : pos += 1
        mnuMain.Insert(pos, Me.mnuPreviewOnlyActive) : pos += 1

        ' Delete and the base-currency item apply only to a record, so a row-less node stops here.
        If mvarClickedDataRow Is Nothing Then Return mnuMain

        mnuMain.Insert(pos, New ToolStripSeparator) : pos += 1
        mnuMain.Insert(pos, Me.mnuDelete) : pos += 1
        ' Enabled only when the row has no BaseCurrency column or its value is 0, so the current
        ' base currency can be neither deleted nor set as base again. The same test governs
        ' mnuSetUpBaseCurrency below.
        mnuDelete.Enabled = If((Not mvarClickedDataRow.Table.Columns.Contains("BaseCurrency")) OrElse mvarClickedDataRow("BaseCurrency") = 0, True, False)

        mnuMain.Insert(pos, New ToolStripSeparator) : pos += 1
        mnuMain.Insert(pos, Me.mnuSetUpBaseCurrency) : pos += 1
        mnuSetUpBaseCurrency.Enabled = If((Not mvarClickedDataRow.Table.Columns.Contains("BaseCurrency")) OrElse mvarClickedDataRow("BaseCurrency") = 0, True, False)

        Return mnuMain
    End Function
    '------------------------------------------------------------
    Private Sub mnuPreviewOnlyActive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPreviewOnlyActive.Click
        ' The check mark is toggled here by hand. The new state only affects the next
        ' GetBCObjectList call; nothing is reloaded now.
        mnuPreviewOnlyActive.Checked = Not mnuPreviewOnlyActive.Checked
    End Sub
    '------------------------------------------------------------
    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        AddNewItem()
    End Sub
    '------------------------------------------------------------
    Private Sub mnuDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDelete.Click
        ' Deletes the node stored by the last GetMenu call.
        MyBase.DeleteBCObject(mvarClickedBCNode, True)
    End Sub
    '------------------------------------------------------------
    Private Sub AddNewItem()
        ' Builds an editor for a new record. GetBCObject is asked for an empty OIDR, and the
        ' object's Preview is set to the New menu caption before the view is raised to the
        ' desktop.
        Dim CurrencyView As New CurrencyView
        Dim CurrencyUIO As CurrencyUIO = GetBCObject(String.Empty)
        CurrencyView.BCObjectUIO = CurrencyUIO
        CurrencyUIO.Preview = My.Resources.con_Currency_mnuNew

        MyBase.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = CurrencyView})
    End Sub
    '------------------------------------------------------------
    Private Sub mnuCurrencyFromWebService_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCurrencyFromWebService.Click
        ' Opens the internet-rates view for an object requested with an empty OIDR. The desktop
        ' entry gets the fixed OIDR "CurrencyRate" and its own icon key, and Preview reuses the
        ' caption that depends on the base currency.
        Dim CurrencyInternetRatesView As New CurrencyInternetRatesView
        Dim CurrencyUIO As CurrencyUIO = GetBCObject(String.Empty)
        CurrencyInternetRatesView.BCObjectUIO = CurrencyUIO
        CurrencyUIO.Preview = GetCurrencyRateServiceCaption()

        MyBase.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = CurrencyInternetRatesView _
                                                                                                                , .OIDR = "CurrencyRate" _
                                                                                                                , .IconKey = "O0002200Web"})
    End Sub
    '---------------------------------------------------------------------------------------------
    Private Sub mnuSetUpBaseCurrency_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSetUpBaseCurrency.Click
        ' Changing the base currency is refused once IsAnyBROperExist reports such operations. The
        ' wait cursor covers only that check and is reset before any message is shown.
        SetCursorWait()
        Dim res As BOResult = Properties("IsAnyBROperExist")
        If res.ErrCode <> 0 Then
            MessageError(res.ErrDescription)
            SetCursorDefault()
            Exit Sub
        End If
        SetCursorDefault()

        ' The check result's first column is compared with 1 by late binding; any other value lets
        ' the change go ahead.
        If res.Row(0) = 1 Then
            MessageError(My.Resources.con_Currency_Message_CanNotSetUpNewBaseCurrency)
            Exit Sub
        End If

        ' Uses the OIDR of the row stored by the last GetMenu call; on success nothing further
        ' happens here.
        res = Properties("SetBaseCurrency", mvarClickedDataRow("OIDR").ToString)
        If res.ErrCode <> 0 Then
            MessageError(res.ErrDescription)
            SetCursorDefault()
            Exit Sub
        End If
    End Sub
    '------------------------------------------------------------------------------------------------------------
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCObjectUIO
        ' Makes a new instance that shares this one's OID. A numeric OIDR gets the eight-character
        ' prefix, so "15" becomes "O000220015"; an empty OIDR is replaced by the OID.
        Dim Obj As New CurrencyUIO
        With Obj
            .OID = Me.OID
            If OIDR.Length > 0 Then
                If IsNumeric(OIDR) Then OIDR = "O0002200" & OIDR
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
        End With

        Obj.Read(boolWithoutDependedSources)
        ' An OIDR longer than the eight-character prefix names a specific record, so when no row
        ' is read for it the method returns Nothing. A shorter OIDR with no row still returns the
        ' object.
        If (Obj.OIDR.Length > 8) AndAlso (Obj.Row Is Nothing) Then Return Nothing
        ' A row whose ID is null is treated as new and given defaults. Setting Active may fail
        ' without stopping the method, but the other five columns have to exist or the assignment
        ' throws.
        If (Obj.Row IsNot Nothing) AndAlso (Obj.Row.IsNull("ID")) Then
            'New item
            On Error Resume Next
            Obj.Row.Item("Active") = 1
            On Error GoTo 0
            Obj.Row.Item("BaseCurrency") = 0
            Obj.Row.Item("FixedRate") = 0
            Obj.Row.Item("RateEURO") = 0
            Obj.Row.Item("GenderCurr") = 0
            Obj.Row.Item("GenderSmall") = 0
        End If

        Return Obj
    End Function
    '---------------------------------------------------------------------------------------------------------------------
    Public Overrides Function GetIconKey(ByVal Row As DataRow) As DalriVan.BCIcons
        ' Rows lacking an Active column get the plain icon. Otherwise BaseCurrency 1 takes
        ' precedence over the active state, and BaseCurrency is assumed present whenever Active
        ' is. A null Active counts as active, so only an Active that evaluates False gives the
        ' inactive icon.
        If Not Row.Table.Columns.Contains("Active") Then Return New BCIcons With {.EIcon = String.Empty, .Icon = BCIcons.Currency.Icon}

        If Row("BaseCurrency") = 1 Then Return New BCIcons With {.EIcon = String.Empty, .Icon = BCIcons.Currency_base.Icon}

        If Row.IsNull("Active") OrElse Row("Active") Then
            Return New BCIcons With {.EIcon = String.Empty, .Icon = BCIcons.Currency.Icon}
        Else
            Return New BCIcons With {.EIcon = String.Empty, .Icon = BCIcons.Currency_NA.Icon}
        End If
    End Function
    '------------------------------------------------------------------------------------------------------
    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        ' Works on Fields, so the icon reflects this object's own data.
        Return GetIconKey(Fields)
    End Function
    '---------------------------------------------------------------------------------------------------------------
    Private Function SumByWords(ByVal dSum As Decimal, ByVal boolWithCurrName As Boolean) As String
        ' Spells the amount in Lithuanian. Zero is a special case: it yields "Nulis", the base
        ' currency code from the application settings and "00 ct". Other amounts take their word
        ' forms from this record's fields.
        If dSum = 0 Then
            If boolWithCurrName Then
                Return String.Format("Nulis {0} 00 ct", BCSettings.ApplicationSettings.BaseCurrency)
            Else
                Return "Nulis"
            End If
        End If
        ' Formats with two decimals and no digit grouping, so dropping the last three characters
        ' leaves only the whole-number digits: 1234.56 gives "1234.56" and then "1234".
        Dim strAmount = FormatNumber(dSum, 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
        Dim strTempValue = Mid(strAmount, 1, Len(strAmount) - 3)
        Dim intAmountType As Integer, strAmount_LT As String, strAmount_LTCents As String

        ' The last three integer digits pick the currency word form. "234" gives type 2, so
        ' TwoCurr is used; any type other than 1 and 2, zero included, uses TenCurr.
        intAmountType = GetAmountType(Microsoft.VisualBasic.Right(strTempValue, 3))
        With Fields
            Select Case intAmountType
                Case 1 : strAmount_LT = .Item("OneCurr").ToString
                Case 2 : strAmount_LT = .Item("TwoCurr").ToString
                Case Else : strAmount_LT = .Item("TenCurr").ToString
            End Select
            ' The State field is placed before the currency word, separated by a space.
            strAmount_LT = .Item("State") & " " & strAmount_LT

            ' The two cent digits pick the cents form the same way, e.g. "56" gives type 2 and so
            ' TwoSmall.
            intAmountType = GetAmountType(Microsoft.VisualBasic.Right(strAmount, 2))
            Select Case intAmountType
                Case 1 : strAmount_LTCents = .Item("OneSmall").ToString
                Case 2 : strAmount_LTCents = .Item("TwoSmall").ToString
                Case Else : strAmount_LTCents = .Item("TenSmall").ToString
            End Select

            ' Sum2Text writes the number using the record's GenderCurr. When the name is wanted,
            ' its text ends with " xx", the cents and "ct".
            strTempValue = Sum2Text(dSum, .Item("GenderCurr"), boolWithCurrName)
        End With
        ' The " xx" marker is replaced by a space and the currency phrase. The four characters
        ' after it (space, two cent digits, space) are kept, and the cents word takes the place of
        ' the trailing "ct". So "... keturi xx 56 ct" becomes "... keturi ", the currency phrase,
        ' " 56 " and the cents word. Without the marker the text is returned as built.
        intAmountType = InStr(1, strTempValue, " xx")

        If intAmountType > 0 Then
            Return Microsoft.VisualBasic.Left(strTempValue, intAmountType - 1) & conSpace & strAmount_LT & Microsoft.VisualBasic.Mid(strTempValue, intAmountType + 3, 4) & strAmount_LTCents
        Else
            Return strTempValue
        End If
    End Function
    '-------------------------------------------------------------------------------------
    Public Function Sum2Text(ByVal dSum As Double, Optional ByVal GenderCurr As Integer = 0, Optional ByVal boolWithCurrName As Boolean = True) As String
        ' Unit words in two genders: arrOne1 serves GenderCurr 0 and arrOne2 any other value.
        ' Index 0 holds "0", which GetNumText never reaches because zero values give empty text.
        Dim arrOne1() As String = New String(9) {"0", "vienas", "du", "trys", "keturi", "penki", "šeši", "septyni", "aštuoni", "devyni"}
        Dim arrOne2() As String = New String(9) {"0", "viena", "dvi", "trys", "keturios", "penkios", "šešios", "septynios", "aštuonios", "devynios"}
        Dim arrTeen() As String = New String(9) {"dešimt", "vienuolika", "dvylika", "trylika", "keturiolika", "penkiolika", "šešiolika", "septyniolika", "aštuoniolika", "devyniolika"}
        ' arrTen starts at twenty, so it is indexed by the tens digit minus 2.
        Dim arrTen() As String = New String(7) {"dvidešimt", "trisdešimt", "keturiasdešimt", "penkiasdešimt", "šešiasdešimt", "septyniasdešimt", "aštuoniasdešimt", "devyniasdešimt"}
        ' Holds three forms each for thousand, million and billion, picked by GetAmountType's
        ' result of 1 to 3.
        Dim arrPip() As String = New String(8) {"tūkstantis", "tūkstančiai", "tūkstančių", "milijonas", "milijonai", "milijonų", "milijardas", "milijardai", "milijardų"}
        Dim strText As String, intAmountPos As Integer, intAmountLen As Integer, intGroupLen As Integer, strTempValue As String, strGroupText As String
        '--------------------------------------------------------------------
        strText = ""
        ' intAmountPos is the count of whole-number digits, e.g. "1234567.89" gives 7.
        strTempValue = FormatNumber(dSum, 2, TriState.UseDefault, TriState.UseDefault, TriState.False)
        intAmountPos = Microsoft.VisualBasic.Len(strTempValue) - 3
        Dim intIterator As Integer = 0
        intAmountLen = 0
        Dim strNumberGroup As String

        ' Cuts the integer part into three-digit groups from the right and builds the text by
        ' prepending. With 7 digits, the passes take "567" from position 5, "234" from position 2,
        ' then the single leading digit "1". The fourth pass exits because 12 reaches 7 + 3.
        Do
            intIterator += 1
            intAmountLen = intIterator * 3
            If intAmountLen >= intAmountPos + 3 Then Exit Do
            If intAmountLen > intAmountPos Then
                intAmountLen = 1
                intGroupLen = intAmountPos - (intIterator - 1) * 3
            Else
                intAmountLen = intAmountPos - intAmountLen + 1
                intGroupLen = 3
            End If
            strNumberGroup = Microsoft.VisualBasic.Mid(strTempValue, intAmountLen, intGroupLen)
            ' Only the lowest group uses the currency's gender; higher groups use gender 0 and
            ' also get a scale word.
            If intIterator = 1 Then
                strGroupText = GetNumText(strNumberGroup, GenderCurr, arrOne1, arrOne2, arrTeen, arrTen)
            Else
                intAmountLen = GetAmountType(strNumberGroup)
                If intAmountLen > 0 Then
                    ' Pass 2 maps to indices 0 to 2, pass 3 to 3 to 5 and pass 4 to 6 to 8, which
                    ' are the three forms of thousand, million and billion. A higher group equal
                    ' to zero adds no words at all.
                    strGroupText = arrPip(intIterator * 3 - 7 + intAmountLen)
                    strGroupText = GetNumText(strNumberGroup, 0, arrOne1, arrOne2, arrTeen, arrTen) & " " & strGroupText
                Else
                    strGroupText = ""
                End If
            End If
            ' A space is added only when both the text so far and the new group are non-empty, so
            ' skipped zero groups leave no double spaces.
            If (Microsoft.VisualBasic.Len(strText) > 0 And Microsoft.VisualBasic.Len(strGroupText) > 0) Then strText = " " & strText
            strText = strGroupText & strText
        Loop

        ' The first letter is capitalised. An empty result, as for amounts below one, becomes
        ' "Nulis".
        If Microsoft.VisualBasic.Len(strText) > 1 Then
            strText = UCase(Microsoft.VisualBasic.Left(strText, 1)) & Microsoft.VisualBasic.Mid(strText, 2)
        ElseIf Microsoft.VisualBasic.Len(strText) = 0 Then
            strText = "Nulis"
        End If

        If boolWithCurrName Then
            ' The cents are the two digits after the decimal separator, so "1234567.89" appends "
            ' xx 89 ct"; SumByWords later replaces the marker and "ct".
            strText = String.Format("{0} xx {1} ct", strText, Microsoft.VisualBasic.Mid(strTempValue, intAmountPos + 2))
        End If
        Return strText
    End Function
    '------------------------------------------------------------------------------------------------------------------------------------------------------
    Private Function GetNumText(ByVal sValue As String, ByVal GenderCurr As Integer, ByVal arrOne1() As String, ByVal arrOne2() As String, ByVal arrTeen() As String, ByVal arrTen() As String) As String
        Dim intPos As Integer, intLastDigital As Integer, intValue As Integer, strText As String
        ' Spells one group of up to three digits. The last digit is read from the string and the
        ' value is made positive. The ranges are: 0 gives empty text, 1 to 9 a unit word by
        ' gender, 10 to 19 a teen word, 20 to 99 tens plus an optional unit, and 100 to 999
        ' hundreds plus the rest.
        intLastDigital = Microsoft.VisualBasic.Right(sValue, 1)
        intValue = CInt(sValue)
        If intValue < 0 Then intValue = intValue * -1

        If intValue = 0 Then
            GetNumText = ""
        ElseIf intValue <= 9 Then
            If GenderCurr = 0 Then
                GetNumText = arrOne1(intValue)
            Else
                GetNumText = arrOne2(intValue)
            End If
        ElseIf intValue <= 19 Then
            GetNumText = arrTeen(intValue - 10)
        ElseIf intValue <= 99 Then
            ' The tens digit is read from CStr(intValue) rather than from sValue, so a leading
            ' zero, as in the group "045", does not produce digit 0.
            intPos = CInt(Microsoft.VisualBasic.Left(CStr(intValue), 1))
            strText = arrTen(intPos - 2)
            If intLastDigital > 0 Then
                If GenderCurr = 0 Then
                    strText = strText & " " & arrOne1(intLastDigital)
                Else
                    strText = strText & " " & arrOne2(intLastDigital)
                End If
            End If
            GetNumText = strText
        Else
            ' Values of 100 or more always have three characters, so the first one is the hundreds
            ' digit. It uses the masculine form with "šimtas" for one and "šimtai" otherwise:
            ' "305" gives "trys šimtai penki" and "112" gives "vienas šimtas dvylika".
            intPos = CInt(Microsoft.VisualBasic.Left(sValue, 1))
            strText = arrOne1(intPos)
            If intPos = 1 Then
                strText = strText & " šimtas"
            Else
                strText = strText & " šimtai"
            End If
            If Microsoft.VisualBasic.Right(sValue, 2) <> "00" Then
                intPos = CInt(Microsoft.VisualBasic.Mid(sValue, 2, 1))
                If intPos = 0 Then
                    If GenderCurr = 0 Then
                        strText = strText & " " & arrOne1(intLastDigital)
                    Else
                        strText = strText & " " & arrOne2(intLastDigital)
                    End If
                ElseIf intPos = 1 Then
                    strText = strText & " " & arrTeen(intLastDigital)
                Else
                    strText = strText & " " & arrTen(intPos - 2)
                    If intLastDigital > 0 Then
                        If GenderCurr = 0 Then
                            strText = strText & " " & arrOne1(intLastDigital)
                        Else
                            strText = strText & " " & arrOne2(intLastDigital)
                        End If
                    End If
                End If
            End If
            GetNumText = strText
        End If
    End Function
    '----------------------------------------------------------------------------------
    Public Function GetAmountType(ByVal sValue As String) As Integer
        ' Picks one of three word forms from a number string. Zero gives 0, one gives 1, and two
        ' to nine give 2. Above nine, the result is 3 when the number ends in 0 or its last two
        ' digits are 11 to 19, 1 when it ends in 1, and 2 otherwise. For example, "21" gives 1,
        ' "211" gives 3 and "234" gives 2.
        Dim intValue As Integer, strLastDigital As String
        strLastDigital = Microsoft.VisualBasic.Right(sValue, 1)
        intValue = CInt(sValue)

        If intValue = 0 Then
            GetAmountType = 0
        ElseIf intValue = 1 Then
            GetAmountType = 1
        ElseIf intValue <= 9 Then
            GetAmountType = 2
        ElseIf strLastDigital = "0" Or (Microsoft.VisualBasic.Right(sValue, 2) >= "11" And Microsoft.VisualBasic.Right(sValue, 2) <= "19") Then
            GetAmountType = 3
        ElseIf strLastDigital = "1" Then
            GetAmountType = 1
        Else
            GetAmountType = 2
        End If
    End Function
    '-----------------------------------------------------------------------------------------------------------
    Public Function SumByWords_RU(ByVal Sum As Decimal, _
                                ByVal w1 As String, _
                                ByVal w2to4 As String, _
                                ByVal w5to10 As String, _
                                ByVal iCase As Integer) As String
        ' Spells the whole part in Russian using the given word forms. Math.Truncate drops the
        ' fraction, and the result is converted to text and checked; an empty value, a non-numeric
        ' value or one over 2147483647 each return a Russian message instead of words.
        Dim Source As String = Math.Truncate(Sum)

        If Source.Length = 0 Then
            Return "Пустая символьная строка"
        End If

        If Not IsNumeric(Source) Then
            Return "Исходная строка содержит не цифры:" & vbNewLine & Source
        End If

        If Val(Source) > 2147483647 Then
            Return "Превышен предел - 2147483647"
        End If

        ' Val parses the text, and CLng turns it into the Long that SummaString takes.
        SumByWords_RU = SummaString(CLng(Val(Source)), w1, w2to4, w5to10)

        'Приведение к нужному регистру

        If iCase > 0 Then
            ' An iCase above 0 capitalises the first character.
            SumByWords_RU = ((SumByWords_RU.Substring(0, 1)).ToUpper + SumByWords_RU.Substring(1))
        End If

        ' With an empty first word form the kopeck part is left out. Otherwise the fraction times
        ' 100 is appended as two digits, so 12.5 with "RUB" gives "Двенадцать RUB 50".
        If w1.Length = 0 Then
            Return SumByWords_RU
        End If

        Return String.Format("{0} {1:00}", SumByWords_RU, (Sum - Math.Truncate(Sum)) * 100)

    End Function
    '-----------------------------------------------------------------------------------------------------------------------
    Private Function SummaString(ByVal Source As Long, _
                                ByVal w1 As String, _
                                ByVal w2to4 As String, _
                                ByVal w5to10 As String) As String
        ' Spells a whole number group by group, starting from the lowest three digits. TempValue
        ' is passed by reference so each call removes the group it handled, and the method returns
        ' as soon as nothing is left, after at most four groups.
        Dim Summa As String = ""
        Dim TempValue As Double

        ' Zero gives "ноль" plus the plural form; RTrim removes the trailing space when that form
        ' is empty.
        If Source = 0 Then
            SummaString = Microsoft.VisualBasic.RTrim("ноль " & w5to10)
            Exit Function
        End If

        TempValue = Source
        Summa = ""

        Summa = SummaStringThree(Summa, TempValue, 1, w1, w2to4, w5to10)
        If TempValue = 0 Then Return Summa

        ' Thousands take feminine gender 2 so that one and two come out as "одна" and "две"; the
        ' units, million and billion groups use masculine gender 1.
        Summa = SummaStringThree(Summa, TempValue, 2, "тысяча", "тысячи", "тысяч")
        If TempValue = 0 Then Return Summa

        Summa = SummaStringThree(Summa, TempValue, 1, "миллион", "миллиона", "миллионов") ' роды просмотрел
        If TempValue = 0 Then Return Summa

        Summa = SummaStringThree(Summa, TempValue, 1, "миллиард", "миллиарда", "миллиардов")
        If TempValue = 0 Then Return Summa

        Return Summa

    End Function
    '-------------------------------------------------------------------------------------------------------------------------
    Private Function SummaStringThree(ByVal Summa As String, _
                                        ByRef TempValue As Double, _
                                        ByVal Rod As Integer, _
                                        ByVal w1 As String, _
                                        ByVal w2to4 As String, _
                                        ByVal w5to10 As String)

        Dim part As String = String.Empty
        Dim l1 As String = String.Empty, l2 As String
        Dim tm As Integer, t As Integer
        Dim SummaEnd As String

        ' Takes the lowest three digits and removes them from TempValue by integer division.
        tm = TempValue Mod 1000
        TempValue = TempValue \ 1000

        ' A zero group adds no words. Only when it is the units group, with Summa still empty, is
        ' the plural form kept on its own, so the currency word still appears: 5000 with "RUB"
        ' ends as "пять тысяч RUB".
        If tm = 0 Then
            If Summa = "" Then
                Summa = w5to10 & " "
            End If
            SummaStringThree = Summa
            Exit Function
        End If

        ' The plural form is the default; it covers teens, a zero last digit, and five to nine.
        l2 = w5to10

        Select Case tm \ 100
            Case 0 : l1 = ""
            Case 1 : l1 = "сто "
            Case 2 : l1 = "двести "
            Case 3 : l1 = "триста "
            Case 4 : l1 = "четыреста "
            Case 5 : l1 = "пятьсот "
            Case 6 : l1 = "шестьсот "
            Case 7 : l1 = "семьсот "
            Case 8 : l1 = "восемьсот "
            Case 9 : l1 = "девятьсот "
        End Select

        tm = tm Mod 100
        t = tm \ 10
        SummaEnd = ""

        Select Case t
            Case 0 : part = ""
            Case 1
                Select Case tm
                    Case 10 : part = "десять "
                    Case 11 : part = "одиннадцать "
                    Case 12 : part = "двенадцать "
                    Case 13 : part = "тринадцать "
                    Case 14 : part = "четырнадцать "
                    Case 15 : part = "пятнадцать "
                    Case 16 : part = "шестнадцать "
                    Case 17 : part = "семнадцать "
                    Case 18 : part = "восемнадцать "
                    Case 19 : part = "девятнадцать "
                End Select
            Case 2 : part = "двадцать "
            Case 3 : part = "тридцать "
            Case 4 : part = "сорок "
            Case 5 : part = "пятьдесят "
            Case 6 : part = "шестьдесят "
            Case 7 : part = "семьдесят "
            Case 8 : part = "восемьдесят "
            Case 9 : part = "девяносто "
        End Select

        ' Teens are fully spelled above, so the last digit is only added outside 10 to 19. A last
        ' digit of 1 selects w1 and the gendered word for one, and 2 to 4 select w2to4; 21 in the
        ' thousands group gives "двадцать одна тысяча".
        If t <> 1 Then
            Select Case tm Mod 10
                Case 1
                    Select Case Rod
                        Case 1 : SummaEnd = "один "
                        Case 2 : SummaEnd = "одна "
                        Case 3 : SummaEnd = "одно "
                    End Select
                    l2 = w1
                Case 2
                    If Rod = 2 Then
                        SummaEnd = "две "
                    Else
                        SummaEnd = "два "
                    End If
                    l2 = w2to4
                Case 3 : SummaEnd = "три " : l2 = w2to4
                Case 4 : SummaEnd = "четыре " : l2 = w2to4
                Case 5 : SummaEnd = "пять "
                Case 6 : SummaEnd = "шесть "
                Case 7 : SummaEnd = "семь "
                Case 8 : SummaEnd = "восемь "
                Case 9 : SummaEnd = "девять "
            End Select
        End If
        ' This group's words are placed before the existing Summa. The inner RTrim removes
        ' trailing spaces of the parts, and the outer one removes the space left when Summa is
        ' empty.
        Return Microsoft.VisualBasic.RTrim(Microsoft.VisualBasic.RTrim(l1 & part & SummaEnd & l2) & " " & Summa)
    End Function
    '-----------------------------------------------------------------------------------------------------------------------------
    Public Function SumByWords_EN(ByVal Sum As Decimal, _
                                ByVal w1 As String, _
                                ByVal w2to4 As String, _
                                ByVal w5to10 As String, _
                                ByVal iCase As Integer) As String

        Dim Source As String = String.Empty

        ' The function's own name holds the truncated amount as text during the checks, while the
        ' spelled words go into Source.
        SumByWords_EN = Math.Truncate(Sum)

        If SumByWords_EN.Length = 0 Then
            Return "Empty string"
        End If

        If Not IsNumeric(SumByWords_EN) Then
            Return "Bad sorce string:" & vbNewLine & SumByWords_EN
        End If

        If Val(SumByWords_EN) > 2147483647 Then
            Return "overflow - 2147483647"
        End If

        ' English has one form per word, so w1 is passed for all three forms and the w2to4 and
        ' w5to10 parameters go unused.
        Source = SummaStringEN(CLng(Val(SumByWords_EN)), w1, w1, w1)

        'Приведение к нужному регистру
        If iCase > 0 Then
            Source = (Source.Substring(0, 1).ToUpper + Source.Substring(1))
        End If
        ' Cents are appended as in SumByWords_RU: 12.5 with "USD" gives "Twelve USD 50".
        If w1.Length = 0 Then
            SumByWords_EN = Source
        Else
            SumByWords_EN = String.Format("{0} {1:00}", Source, (Sum - Math.Truncate(Sum)) * 100)
        End If

    End Function
    '-----------------------------------------------------------------------------------------------------------------------
    Private Function SummaStringEN(ByVal Source As Long, _
                                    ByVal w1 As String, _
                                    ByVal w2to4 As String, _
                                    ByVal w5to10 As String) As String
        ' Follows the same group order as SummaString, but SummaStringThreeEn updates summa by
        ' reference instead of returning it. Scale words carry a trailing space that the final
        ' RTrim in each group removes.
        Dim summa As String = ""
        Dim TempValue As Double

        ' Zero gives "nought" plus the given form.
        If Source = 0 Then
            SummaStringEN = RTrim("nought " & w5to10)
            Exit Function
        End If

        TempValue = Source
        summa = ""

        ' The gender argument does not change the result, since every Rod branch in
        ' SummaStringThreeEn yields the same word.
        SummaStringThreeEn(summa, TempValue, 2, w1, w2to4, w5to10)
        If TempValue = 0 Then Return summa

        SummaStringThreeEn(summa, TempValue, 2, "thousand ", "thousand ", "thousand ")
        If TempValue = 0 Then Return summa

        SummaStringThreeEn(summa, TempValue, 1, "million ", "million ", "million ")
        If TempValue = 0 Then Return summa

        SummaStringThreeEn(summa, TempValue, 1, "milliard ", "milliard ", "milliard ")
        If TempValue = 0 Then Return summa

        Return summa
    End Function
    '------------------------------------------------------------------------------------------------------------------------------------
    Private Sub SummaStringThreeEn(ByRef Summa As String, _
                                    ByRef TempValue As Double, _
                                    ByVal Rod As Integer, _
                                    ByVal w1 As String, _
                                    ByVal w2to4 As String, _
                                    ByVal w5to10 As String)
        Dim part As String

        Dim l1, l2 As String
        Dim tm As Integer, t As Integer
        Dim SummaEnd As String

        ' Uses the same group arithmetic as SummaStringThree: the lowest three digits are taken
        ' and then removed from TempValue.
        tm = TempValue Mod 1000
        TempValue = TempValue \ 1000

        ' A zero units group leaves only the currency word, so 5000 with "USD" becomes "five
        ' thousand USD"; zero higher groups add nothing.
        If tm = 0 Then
            If Summa = "" Then Summa = w5to10 & " "
            Exit Sub
        End If

        l2 = w5to10
        Select Case tm \ 100
            Case 0 : l1 = ""
            Case 1 : l1 = "one hundred "
            Case 2 : l1 = "two hundred "
            Case 3 : l1 = "three hundred "
            Case 4 : l1 = "four hundred "
            Case 5 : l1 = "five hundred "
            Case 6 : l1 = "six hundred "
            Case 7 : l1 = "seven hundred "
            Case 8 : l1 = "eight hundred "
            Case 9 : l1 = "nine hundred "
        End Select

        tm = tm Mod 100
        t = tm \ 10
        SummaEnd = ""
        ' Words are joined by spaces only, so 21 gives "twenty one", with no hyphen and no "and".
        Select Case t
            Case 0 : part = ""
            Case 1
                Select Case tm
                    Case 10 : part = "ten "
                    Case 11 : part = "eleven "
                    Case 12 : part = "twelve "
                    Case 13 : part = "thirteen "
                    Case 14 : part = "fourteen "
                    Case 15 : part = "fifteen "
                    Case 16 : part = "sixteen "
                    Case 17 : part = "seventeen "
                    Case 18 : part = "eighteen "
                    Case 19 : part = "nineteen "
                End Select
            Case 2 : part = "twenty "
            Case 3 : part = "thirty "
            Case 4 : part = "forty "
            Case 5 : part = "fifty "
            Case 6 : part = "sixty "
            Case 7 : part = "seventy "
            Case 8 : part = "eighty "
            Case 9 : part = "ninety "
        End Select

        If t <> 1 Then
            Select Case tm Mod 10
                Case 1
                    Select Case Rod
                        Case 1 : SummaEnd = "one "
                        Case 2 : SummaEnd = "one "
                        Case 3 : SummaEnd = "one "
                    End Select
                    l2 = w1
                Case 2
                    If Rod = 2 Then
                        SummaEnd = "two "
                    Else
                        SummaEnd = "two "
                    End If
                    l2 = w2to4
                Case 3 : SummaEnd = "three " : l2 = w2to4
                Case 4 : SummaEnd = "four " : l2 = w2to4
                Case 5 : SummaEnd = "five "
                Case 6 : SummaEnd = "six "
                Case 7 : SummaEnd = "seven "
                Case 8 : SummaEnd = "eight "
                Case 9 : SummaEnd = "nine "
            End Select
        End If

        ' Writes the result back through the ByRef Summa, putting this group's words before the
        ' words that lower groups produced.
        Summa = Microsoft.VisualBasic.RTrim(Microsoft.VisualBasic.RTrim(l1 & part & SummaEnd & l2) & " " & Summa)
    End Sub

End Class
