' Runs a fixed list of database consistency checks and shows what they find in a list view. Each
' check is a checkDBBase object holding an SQL query and optional delegates. The form builds the
' list on load. The check button clears the shared static result table, runs each check in list
' order and then fills the list view from that table. Rows from all checks accumulate in that one
' table, each tagged with its check's TypeID and Name, and a check that returns a nonzero error
' code stops the checks after it.
Imports DalriVan
Imports DalriVan.Extensions
Imports BCViews

Public Class CheckConsistencyView
    ''' <summary>
    ''' The order in which prepareCheckObjects adds checks is the order they run and the order their
    ''' rows appear.
    ''' </summary>
    Dim _colCheckDB As New ObjectModel.Collection(Of checkDBBase)
    '
    Public Class checkDBBase

        ''' <summary>
        ''' Shared by every check instance and created with no columns; addRow adds the columns on
        ''' first use, and btnCheck_Click clears its rows before each run.
        ''' </summary>
        Public Shared tblResult As New DataTable
        ''' <summary>
        ''' When true, a failing query counts as success and adds no result row.
        ''' </summary>
        Public Property IsAvailableSQLError As Boolean = False
        Public Property TypeID As Integer
        Public Property Name As String = ""
        Public Property Description As String = ""
        Public Property Sql As String = ""
        Public Property MessagePrefix As String = ""
        '
        Public Property CheckDBProcedure As checkDBdelegate
        Public Delegate Function checkDBdelegate() As BOResult
        ''' <summary>
        ''' Optional per-row formatter; without it the message is MessagePrefix followed by the
        ''' row's first column.
        ''' </summary>
        Public Property getRowResultProcedure As getRowResultDelegate
        Public Delegate Function getRowResultDelegate(ByVal Row As DataRow) As String
        '
        Public Overridable Function checkDB() As BOResult
            Dim ret As New BOResult With {.ErrCode = 0}
            Dim newRow As DataRow

            If Not CheckDBProcedure Is Nothing Then
                ret = CheckDBProcedure.Invoke()
            End If
            ' For example, IsNeedChecingkWrongAccounts returns 4 when the base currency is EUR, so
            ' check 1 is skipped there.
            If ret.ErrCode = 4 Then 'ismesta
                ret.ErrCode = 0
                Return ret
            End If

            'pasitikrinam likučiu kiekį
            ret = getTbl(Sql)
            If ret.ErrCode <> 0 Then
                If IsAvailableSQLError Then 'klaidą reikia ignoruoti (nes paskui naudojam fielad kurio gali nebūti
                    ret.ErrCode = 0
                    Return ret
                End If
                ' The nonzero result is returned so that the caller stops running later checks.
                addRow(String.Format("Tikrinimo klaida: {0}", ret.ErrDescription))
                Return ret
            End If
            ' An empty result, or a first row whose first column is empty text (DBNull also gives
            ' empty text), counts as passing.
            If ret.Rows.Count = 0 OrElse ret.Rows(0).Item(0).ToString.Length = 0 Then
                addRow("Gerai!") 'duomenys ok
                Return ret
            End If

            For Each fRow As DataRow In ret.Rows
                If Not getRowResultProcedure Is Nothing Then
                    newRow = addRow(getRowResultProcedure(fRow))
                Else
                    newRow = addRow(MessagePrefix & fRow.Item(0).ToString)
                End If
                ' Any query that returns rows must include OIDR and OIDR1 columns for these
                ' copies.
                newRow.Item("OIDR") = fRow.Item("OIDR")
                newRow.Item("OIDR1") = fRow.Item("OIDR1")
            Next
            Return ret
        End Function

        Public Shared Function getTbl(ByVal sql As String) As BOResult
            Dim ret As BOResult

            ' The returned BOResult carries both the error code and the Rows that checkDB walks.
            ret = BCSystem2007.BCSystem.MainUI.Properties(sql, "NATIVE")
            Return ret
        End Function
        ''' <summary>
        ''' These names must match the columns written by addRow and checkDB and the Name and Result
        ''' columns of the list view.
        ''' </summary>
        Private Shared Sub prepareResulTable()
            tblResult.Columns.Add("TypeID", GetType(Integer))
            tblResult.Columns.Add("Name", GetType(String))
            tblResult.Columns.Add("Result", GetType(String))
            tblResult.Columns.Add("OIDR", GetType(String))
            tblResult.Columns.Add("OIDR1", GetType(String))
        End Sub
        Private Function addRow(ByVal Result As String) As DataRow
            Dim newRow As DataRow
    
            ' The schema is built only once, on the first row ever added, because clearing rows
            ' keeps the columns.
            If tblResult.Columns.Count = 0 Then prepareResulTable()
            newRow = tblResult.Rows.Add()
            newRow.Item("TypeID") = TypeID
            newRow.Item("Name") = Name
            newRow.Item("Result") = Result
            Return newRow
        End Function
    End Class
    '
    Private Sub CheckConsistencyView_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        InitForm()
    End Sub
    Private Sub InitForm()
        '
        With lvwCheckResult
            .AddColumn("Name", My.Resources.conCheckConsistency_lvwCheck_CheckName, HorizontalAlignment.Left, 300)
            .AddColumn("Result", My.Resources.conCheckConsistency_lvwCheck_CheckResult, HorizontalAlignment.Left, 1000, True, "")
        End With
        'prepare list of check
        prepareCheckObjects()
        '
    End Sub
    ''' <summary>
    ''' The button stays disabled and the cursor shows wait while the checks run synchronously; both
    ''' are restored after the list is filled.
    ''' </summary>
    Private Sub btnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheck.Click
        btnCheck.Enabled = False
        SetCursorWait()
        Dim ret As New BOResult With {.ErrCode = 0}

        ' Only rows are cleared, so the columns from earlier runs stay in place.
        checkDBBase.tblResult.Rows.Clear()
        For Each checkDBO As checkDBBase In _colCheckDB
            ret = checkDBO.checkDB()
            ' Stops at the first failing check, but rows already added are still shown.
            If ret.ErrCode <> 0 Then Exit For
        Next

        lvwCheckResult.FillRows(checkDBBase.tblResult)
        '
        btnCheck.Enabled = True
        SetCursorDefault()
    End Sub
    ''' <summary>
    ''' Registers checks with TypeID 1 to 4 unconditionally and adds check 5 only for a EUR base
    ''' currency.
    ''' </summary>
    Private Sub prepareCheckObjects()
        'prekiu likuciu suderinamumas
        _colCheckDB.Add(New checkDBBase With {.TypeID = 1, .Name = "Prekių likučių sąskaita", _
                                     .Sql = My.Resources.sqlCheckDB_CoordinationRest_wrongAccounts, _
                                     .Description = "Prekių likučių sąskaitos klase kita negu 2 ", _
                                     .MessagePrefix = "Prekių likučių suma EUR nebus derinama su likučių suma LTL šiose balansinėse sąskaitose:", _
                                     .CheckDBProcedure = AddressOf IsNeedChecingkWrongAccounts})

        _colCheckDB.Add(New checkDBBase With {.TypeID = 2, .Name = "Prekių pajamavimo ir išlaidavimo sąskaitos", _
                                      .Sql = My.Resources.sqlCheckDB_CoordinationRest_wrongOutgoingAccounts, _
                                       .Description = "Skiriasi pajamavimo ir išlaidavimo sąskaitos", _
                                        .getRowResultProcedure = AddressOf gettRowResult_WrongOutgoingAccounts
                                      })
        'operacijose neturi but daugiau negu yra dokumente
        _colCheckDB.Add(New checkDBBase With {.TypeID = 3, .Name = "Dokumento neigiama skola", _
                                              .Sql = My.Resources.sqlCheckDB_BROperCalculatedNegativeSums, _
                                               .Description = "Dokumento neigiama skola"
                                              })

        _colCheckDB.Add(New checkDBBase With {.TypeID = 4, .Name = "Gamybos dokumento nesuderinamumas", _
                                              .Sql = My.Resources.sqlCheckDB_CoordinationProduction_wrongPurchaseSums, _
                                               .Description = "Gamybos dokumento nesuderinamumas", _
                                                .getRowResultProcedure = AddressOf getRowResult_wrongPurchaseSums
                                              })

        ' With EUR as base currency, check 1 is skipped by its precheck, and this check runs with
        ' its query formatted with the database name; its SQL errors are tolerated.
        If BCSystem2007.BCSystem.BCSettings.ApplicationSettings.BaseCurrency = "EUR" Then
            _colCheckDB.Add(New checkDBBase With {.TypeID = 5, .Name = "Dokumentų galimi neatitikimai po konvertavimo", _
                                             .Sql = String.Format(My.Resources.sqlCheckDB_suspecionDocumentAfterConvert, BCSystem2007.BCSystem.BCSettings.ApplicationSettings.Database), _
                                              .Description = "Dokumentų galimi neatitikimai po konvertavimo (reikia patikrinti)", _
                                               .getRowResultProcedure = AddressOf getRowResult_suspecionDocument, _
                                                .IsAvailableSQLError = True
                                               })
        End If
    End Sub

    ''' <summary>
    ''' Precheck for check 1 that returns ErrCode 4 for a EUR base currency and 0 otherwise.
    ''' </summary>
    Private Function IsNeedChecingkWrongAccounts() As BOResult
        Dim ret As New BOResult With {.ErrCode = 0}

        If BCSystem2007.BCSystem.BCSettings.ApplicationSettings.BaseCurrency = "EUR" Then
            ret.ErrCode = 4
        End If
        Return ret
    End Function

    Private Function gettRowResult_WrongOutgoingAccounts(Row As DataRow) As String
        ' Single quotes in the item name become double quotes (Chr(34)) before the name is put
        ' into the message.
        Return String.Format("Skiriasi pajamavimo ir išlaidavimo sąskaitos. Prekė:{0}, dokumentas:{1}, debetas:{2}, kreditas:{3}", _
                      Row.Item("name").ToString.Replace("'", Chr(34)), Row.Item("number"), Row.Item("AccountD"), Row.Item("AccountC")
                      )
    End Function

    Private Function getRowResult_wrongPurchaseSums(Row As DataRow) As String
        ' The difference is computed here as pSum minus sSum, for example 10.50 minus 10.20 shows
        ' as 0.30, and every sum is formatted with two decimals.
        Return String.Format("Dokumento data:{0}, numeris:{1}, nurašymo suma:{2:#0.00}, pajamavimo suma:{3:#0.00}, skirtumas:{4:#0.00}", _
                     CDate(Row.Item("Date")).ToShortDate, Row.Item("number"), Row.Item("pSum"), Row.Item("sSum"), _
                     Row.Item("pSum") - Row.Item("sSum"))
    End Function

    Private Function getRowResult_suspecionDocument(ByVal Row As DataRow) As String
        ' Unlike the previous formatter, diff comes from the query itself, and the query must
        ' supply DateD, number, diff, AccountD, AccountC and SumA.
        Return String.Format("Dokumento data:{0}, numeris:{1}, skirtumas:{2:#0.00}, įrašas: D:{3} K:{4} Suma:{5:#0.00} ", _
                     CDate(Row.Item("DateD")).ToShortDate, Row.Item("number"), Row.Item("diff"), _
                    Row.Item("AccountD"), Row.Item("AccountC"), Row.Item("SumA"))
    End Function
End Class
