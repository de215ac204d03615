' Fills in, prepares and presents trade documents (offers, orders, sales, purchases and the like)
' held as DataRows inside the partial DocumentsUIO object. TradeDocumentInicialization seeds a new
' header from the document group and user settings. Before saving, the Prepare*ForSave functions
' copy header data, comments and accounting templates into the linked BROper object; header
' preparation must run before pay-date preparation because it overwrites the comment that the
' pay-date step appends to. The file also covers currency-code lookup, the old-document date
' permission check, group and document pickers, printing, and the adding of computed sum and price
' columns to the main items table.
Imports System.Data
Imports System.Collections.ObjectModel
Imports BookkeepUI
Imports DalriVan


Partial Public Class DocumentsUIO
    Inherits BCSystem2007.BCObjectUIO
    Implements ITradeDocument

    Private _AdditionalAddressee As New Collections.ObjectModel.Collection(Of BROperTypes.structBRProperty)
    Private mLocalIncrease As Long = 0
    ''' <summary>
    ''' Server date cached by CheckDatePermission. The starting value is below the 1960 threshold,
    ''' so the first check fetches the date from the server and later checks reuse it.
    ''' </summary>
    Private mServerDate As Date = #1/1/1900#
    ''' <summary>
    ''' Set from the document group's RoundSum flag each time CalculateAdditionalValues runs on a
    ''' non-empty table. An empty table leaves the previous value in place.
    ''' </summary>
    Private boolRoundSum As Boolean = False

    ''' <summary>
    ''' Fills the header only for a row without an ID. An existing document returns at once with
    ''' ErrCode 0 and nothing changed. Fields are set in order, so an autonumber failure leaves the
    ''' earlier fields already written while the number stays unset.
    ''' </summary>
    Public Overridable Function TradeDocumentInicialization(Optional ByVal dtDocumentDate As DateTime = Nothing) As DalriVan.BOResult Implements DalriVan.ITradeDocument.TradeDocumentInicialization
        Dim barsRes As New DalriVan.BOResult
        Dim autoNumberResult As AutonumberResult
        barsRes.ErrCode = 0
        TradeDocumentInicialization = barsRes

        If Not Row.IsNull("ID") Then Exit Function

        ' A missing date falls back to today, and the same date is also used as the pay date.
        If dtDocumentDate = Nothing Then
            dtDocumentDate = Date.Today.ToShortDateString
        End If

        With Me.Row
            .Item("OType") = OType
            .Item("DocumentTypeCode") = OType
            .Item("Date") = dtDocumentDate
            .Item("PayDate") = dtDocumentDate
            ' A failure to read the current user's ID is swallowed, so initialization goes on
            ' without a manager.
            Try
                .Item("ManagerID") = BCSettings.UserSettings.Row.Item("ID")
            Catch ex As Exception
            End Try
            ' Currency and rates are only filled when still empty, which keeps values a caller set
            ' before initializing.
            If .IsNull("CurrencyID") Then
                .Item("CurrencyID") = BCSystem2007.BCSystem.BCSettings.ApplicationSettings.MyCompanyInfo.Item("BaseCurrencyID")
            End If
            If .IsNull("CurrencyRate") Then
                .Item("CurrencyRate") = 0
                .Item("CurrencyRateEUR") = 0
            End If
            .Item("VATDifference") = 0
            ' A group without VAT indication forces the VAT factor to 0. Otherwise the document
            ' takes the group's factor.
            If DocumentGroup.Fields("VATIndication") = 0 Then
                .Item("VATFactor") = 0
            Else
                .Item("VATFactor") = DocumentGroup.Fields("VATFactor")
            End If

            If DocumentGroup.Fields("SerijaIndication") Then
                .Item("Serija") = Me.DocumentGroup.Fields("Serija").ToString
            Else
                .Item("Serija") = String.Empty
            End If

            ' The number comes from the autonumber service. On failure its error code and
            ' description are copied into barsRes and the remaining fields are not written.
            autoNumberResult = Me.GetAutoNumber(0)
            If autoNumberResult.ErrCode <> 0 Then
                barsRes.ErrCode = autoNumberResult.ErrCode
                barsRes.ErrDescription = autoNumberResult.ErrDescription
                Exit Function
            End If
            Me.Fields("Number") = autoNumberResult.AutoNumber
            MyBase.Preview = autoNumberResult.AutoNumber
            .Item("Info") = String.Empty
            .Item("CreatedByUserName") = BCSettings.UserSettings.Name
            .Item("RestoringSign") = BookkeepUI.enumTradeOperationCommonType.enumTradeOperationCommonTypeDefinite
            .Item("sp") = 26
        End With
    End Function

    ''' <summary>
    ''' Maps a row's OType, compared case-insensitively, to an icon key, and falls back to
    ''' "folder_time" for unknown types or rows without an OType column. SALE and PURCHASE rows with
    ''' RestoringSign = -1 get the opposite return icon. A SALE with -1 shows "R_PURCHASE", and a
    ''' PURCHASE with -1 shows "R_SALE".
    ''' </summary>
    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        GetIconKey.EIcon = String.Empty
        GetIconKey.Icon = "folder_time"
        If Row.Table.Columns.Contains("OType") = False Then Exit Function
        Select Case Row.Item("OType").ToString.ToUpper
            Case "OFFER"
                GetIconKey.Icon = "OFFER"
            Case "OFFERCOMPLETED"
                GetIconKey.Icon = "OFFERCOMPLETED"
            Case "ORDER"
                GetIconKey.Icon = "ORDER"
            Case "ORDERCOMPLETED"
                GetIconKey.Icon = "ORDERCOMPLETED"
            Case "SALE"
                If Row.Table.Columns.Contains("RestoringSign") = True Then
                    If Row.Item("RestoringSign") = -1 Then
                        GetIconKey.Icon = "R_PURCHASE"
                        Exit Function
                    End If
                End If
                GetIconKey.Icon = "SALE"
            Case "PURCHASE"
                If Row.Table.Columns.Contains("RestoringSign") = True Then
                    If Row.Item("RestoringSign") = -1 Then
                        GetIconKey.Icon = "R_SALE"
                        Exit Function
                    End If
                End If
                GetIconKey.Icon = "PURCHASE"
            Case "PRODUCTION"
                GetIconKey.Icon = "PRODUCTION"
            Case "TRANSFER"
                GetIconKey.Icon = "TRANSFER"
            Case "WRITEOFF"
                GetIconKey.Icon = "WRITEOFF"
            Case "PRICECHANGE"
                GetIconKey.Icon = "PRICECHANGE"
            Case "R_SALE"
                GetIconKey.Icon = "R_SALE"
            Case "R_PURCHASE"
                GetIconKey.Icon = "R_PURCHASE"
            Case Else
                GetIconKey.Icon = "folder_time"
        End Select
    End Function

    Public Overrides Function GetIconKey() As DalriVan.BCIcons Implements DalriVan.ITradeDocument.GetIconKey
        ' Applies the row-based mapping to this document's own fields.
        GetIconKey = GetIconKey(MyBase.Fields)
    End Function

    Public Sub New()
        MyBase.New()
        ViewMode = BCSystem2007.ViewMode.GetViewMode
        ' Loads the preview layout setting for the document object with a fixed default string,
        ' and tells the settings layer not to save it back.
        ParPreview = BCSystem2007.BCSystem.BCSettings.GetBCSettings("O1000200", "Preview", "1,0,1,'',0,1,0", DalriVan.IBCSettings.conSaveSettings.conSaveSettingsNone)
    End Sub

    ''' <summary>
    ''' Checks that a document number is present (a blank or whitespace-only number gives ErrCode
    ''' 16) and, when a BROper is linked, copies date, number and series into it. It then builds the
    ''' BROper comment from the document Info plus the Info text of every group INFO property that
    ''' the document has an item for. Any exception is turned into ErrCode 16 with the exception
    ''' message.
    ''' </summary>
    Protected Friend Function PrepareDocumentHeaderForSave() As DalriVan.BOResult
        PrepareDocumentHeaderForSave = New DalriVan.BOResult
        PrepareDocumentHeaderForSave.ErrCode = 0
        PrepareDocumentHeaderForSave.ErrDescription = String.Empty
        If Me.Fields.Item("Number").ToString.Trim.Length = 0 Then
            PrepareDocumentHeaderForSave.ErrCode = 16
            PrepareDocumentHeaderForSave.ErrDescription = "Nenurodytas dokumento numeris!"
            Exit Function
        End If
        Try
            If Me.boolWithBROper = True Then
                With Me.Fields
                    Me.BROper.Fields.Item("DateD") = .Item("Date")
                    Me.BROper.Fields.Item("Number") = .Item("Number")
                    Me.BROper.Fields.Item("Serija") = .Item("Serija")
                    ' Each piece gets a trailing space and the whole is trimmed at the end. For
                    ' example, Info "Urgent" plus group texts "A" and "B" gives "Urgent A B".
                    Dim strComment As String = String.Format("{0} ", Trim(.Item("Info").ToString))
                    ' The group properties result is reused as this function's return value, so a
                    ' failure here is passed straight back to the caller.
                    PrepareDocumentHeaderForSave = DocumentGroup.Properties("GetGroupProperties", DocumentGroup.OIDR)
                    If PrepareDocumentHeaderForSave.ErrCode <> 0 Then Return PrepareDocumentHeaderForSave
                    Dim FilteredView As DataView = New DataView(PrepareDocumentHeaderForSave.Table)
                    FilteredView.RowFilter = " DocumentPropertyTypeCode = 'INFO' "
                    Dim dvViewGroupINFOItems As DataView = FilteredView
                    Dim dvViewDocumentINFOItems As New DataView(MyBase.Ds.Tables("DocumentPropertyItems"))
                    Dim nK As Integer
                    Dim linDokProperID As Long
                    For nK = 0 To dvViewGroupINFOItems.Count - 1
                        If dvViewGroupINFOItems.Item(nK).Item("DocumentPropertyTypeCode") = "INFO" Then
                            linDokProperID = dvViewGroupINFOItems.Item(nK).Item("DocumentPropertyID")
                            ' A group INFO property counts only when the document's
                            ' DocumentPropertyItems table has a row with the same
                            ' DocumentPropertyID.
                            dvViewDocumentINFOItems.RowFilter = String.Format(" DocumentPropertyID = '{0}'", linDokProperID)
                            If dvViewDocumentINFOItems.Count > 0 Then
                                strComment += String.Format("{0} ", Trim(dvViewGroupINFOItems.Item(nK).Item("Info").ToString))
                            End If
                        End If
                    Next nK
                    strComment = Trim(strComment)
                    Me.BROper.Fields.Item("Comment") = strComment
                End With
                With Me.BROper.Fields
                    .Item("VATRegisterIndication") = Me.VATRegisterIndication
                End With
            End If
        Catch ex As Exception
            PrepareDocumentHeaderForSave.ErrCode = 16
            PrepareDocumentHeaderForSave.ErrDescription = ex.Message
        End Try
    End Function

    ''' <summary>
    ''' Does nothing when no BROper is linked. Otherwise it requires both the document group and the
    ''' BROper (ErrCode 16 otherwise), copies the group's BROperGroupID when set, and adds the
    ''' pay-by text to the BROper comment.
    ''' </summary>
    Protected Friend Function PrepareDocumentPayDateForSave() As DalriVan.BOResult
        Dim strGroupInfo As String
        PrepareDocumentPayDateForSave = New DalriVan.BOResult
        PrepareDocumentPayDateForSave.ErrCode = 0
        If Me.boolWithBROper = False Then Exit Function

        If Me.DocumentGroup Is Nothing Then
            PrepareDocumentPayDateForSave.ErrCode = 16
            PrepareDocumentPayDateForSave.ErrDescription = "Klaida nuskaitant dokumentų grupę!"
            Exit Function
        End If

        If Me.BROper() Is Nothing Then
            PrepareDocumentPayDateForSave.ErrCode = 16
            PrepareDocumentPayDateForSave.ErrDescription = "Klaida nuskaitant dokumentų operaciją!"
            Exit Function
        End If

        If Me.DocumentGroup.Fields.IsNull("BROperGroupID") = False Then
            Me.BROper.Fields.Item("BROperGroupID") = Me.DocumentGroup.Fields.Item("BROperGroupID")
        End If

        Dim varPayDate As Object = Me.Fields.Item("PayDate")
        If Me.Fields.IsNull("PayDate") = False Then
            ' The text is appended after " - " when a comment already exists, or becomes the whole
            ' comment. The header preparation has to run first, because it replaces the comment
            ' and would drop this text.
            strGroupInfo = String.Format("Apmokėti iki {0}", Me.Fields.Item("PayDate"))
            With Me.BROper.Fields
                If .Item("Comment").ToString.Length > 0 Then
                    .Item("Comment") += String.Format(" - {0}", strGroupInfo)
                Else
                    .Item("Comment") = strGroupInfo
                End If
            End With
        End If

    End Function

    ''' <summary>
    ''' Gathers goods templates (left to subclasses) and the group's templates, and stops at the
    ''' first error. It then collects the distinct template IDs, loads their account data, and
    ''' writes BRTemplateAccID, AccountD and AccountC into every matching document template row.
    ''' </summary>
    Protected Friend Function PrepareDocumentTemplatesForSave() As DalriVan.BOResult
        PrepareDocumentTemplatesForSave = Me.GetGoodsTemplates
        If PrepareDocumentTemplatesForSave.ErrCode <> 0 Then Return PrepareDocumentTemplatesForSave
        PrepareDocumentTemplatesForSave = Me.GetGroupBRTemplates
        If PrepareDocumentTemplatesForSave.ErrCode <> 0 Then Return PrepareDocumentTemplatesForSave

        Dim strDocumentTemplateIDs As New System.Text.StringBuilder
        strDocumentTemplateIDs.Append("'")
        Dim drBRTemplate As DataRow
        For Each drBRTemplate In Me.DocumentBRTemplatesTable(False).Rows
            ' The list is deduplicated by searching for "#id#" in the current text plus a closing
            ' "#". Template IDs 4, 9 and 4 give the quoted key "'#4#9#'". An empty table gives
            ' "'#'".
            If String.Concat(strDocumentTemplateIDs.ToString, "#").IndexOf(String.Format("#{0}#", drBRTemplate.Item("TempateID"))) < 0 Then
                strDocumentTemplateIDs.Append("#")
                strDocumentTemplateIDs.Append(drBRTemplate.Item("TempateID").ToString)
            End If
        Next
        strDocumentTemplateIDs.Append("#'")

        ' Susirenkame šablonus
        PrepareDocumentTemplatesForSave = Me.Properties("GetBRTemplates", strDocumentTemplateIDs.ToString)
        If PrepareDocumentTemplatesForSave.ErrCode <> 0 Then Return PrepareDocumentTemplatesForSave

        Dim drRows As DataRowCollection = PrepareDocumentTemplatesForSave.Rows
        Dim drPart As DataRow
        For Each drPart In drRows
            For Each drvBRTemplateRow As DataRowView In Me.DocumentBRTemplatesView(String.Format("TempateID={0}", drPart.Item("ID").ToString))
                With drvBRTemplateRow
                    .Item("BRTemplateAccID") = drPart.Item("BRTemplateAccID")
                    .Item("AccountD") = drPart.Item("AccountD").ToString
                    .Item("AccountC") = drPart.Item("AccountC").ToString
                End With
            Next
        Next
    End Function

    ''' <summary>
    ''' Base version has an empty body. Subclasses override it to load goods-related templates for
    ''' PrepareDocumentTemplatesForSave.
    ''' </summary>
    Protected Friend Overridable Function GetGoodsTemplates() As DalriVan.BOResult
    End Function


    ''' <summary>
    ''' Chooses the items table by name. "Sales" is preferred, and any data set without it is
    ''' assumed to hold "Purchases".
    ''' </summary>
    Protected Friend Overridable Function GetDocumentMainTable() As DataTable
        If Me.Ds.Tables.Contains("Sales") Then
            Return Me.Ds.Tables("Sales")
        Else
            Return Me.Ds.Tables("Purchases")
        End If
    End Function

    ''' <summary>
    ''' Uses this object's data set when none is passed. It returns Nothing when the set has neither
    ''' a SaleItems nor a PurchaseItems table.
    ''' </summary>
    Protected Friend Overridable Function GetDocumentGoodSerialItems(Optional ByVal ds As DataSet = Nothing) As DataTable
        Dim vardt As DataTable

        If ds Is Nothing Then ds = Me.Ds

        If ds.Tables.Contains("SaleItems") Then
            vardt = ds.Tables("SaleItems")
        ElseIf ds.Tables.Contains("PurchaseItems") Then
            vardt = ds.Tables("PurchaseItems")
        End If

        Return vardt
    End Function


    ''' <summary>
    ''' The code is worked out once and cached, so later changes to CurrencyID do not refresh it.
    ''' </summary>
    Public Overridable ReadOnly Property DocumentCurrencyCode() As String Implements DalriVan.ITradeDocument.DocumentCurrencyCode
        Get
            Me.prepareCurrencyCode()
            Return _documentCurrencyCode
        End Get
    End Property

    Public Overridable ReadOnly Property DocumentCurrencyID() As Integer
        Get
            Return Me.Row.Item("CurrencyID")
        End Get
    End Property


    ''' <summary>
    ''' Starts from the base currency name. For any other CurrencyID it loads the currency object
    ''' "O0002200" plus the ID and takes its Code. If that object cannot be loaded, the base
    ''' currency name stays in place.
    ''' </summary>
    Private Sub prepareCurrencyCode()
        If Not _documentCurrencyCode Is Nothing AndAlso _documentCurrencyCode.Length <> 0 Then Exit Sub

        Me._documentCurrencyCode = BCSystem2007.BCSystem.BCSettings.ApplicationSettings.BaseCurrency
        If Me.Row.Item("CurrencyID") = BCSystem2007.BCSystem.BCSettings.ApplicationSettings.BaseCurrencyID Then Exit Sub

        Dim objUIO As BCSystem2007.BCObjectUIO = BCMainUI.GetObjectUIOtemp("O0002200" & Me.Row.Item("CurrencyID").ToString, True)
        If objUIO Is Nothing Then Exit Sub
        Me._documentCurrencyCode = objUIO.Row.Item("Code")

    End Sub

    ''' <summary>
    ''' Sends the document's goods list and the template code to the server, then adds one document
    ''' template row per returned goods/template pair. The server result is returned either way, and
    ''' on error no rows are added.
    ''' </summary>
    Protected Friend Function GetGoodBRTemplatesByTemplateCode(ByVal strTemplateCode As String) As DalriVan.BOResult


        'Formuojamas užklausos objektas
        Dim barsRes As DalriVan.BOResult
        barsRes = Me.Properties("GetBRTemplatesByGoods", String.Format("'{0}','{1}'", Me.GetGoodsId, strTemplateCode))
        If barsRes.ErrCode <> 0 Then
            GetGoodBRTemplatesByTemplateCode = barsRes
            Exit Function
        End If

        Dim varRow As DataRow
        For Each varRow In barsRes.Ds.Tables(0).Rows
            Me.AddDocumentBRTemplate(strTemplateCode, varRow.Item("GoodId"), 0, varRow.Item("BRTemplateID"), "")
        Next
        Return barsRes
    End Function


#Region " Rinkiniai "

    ' Nustato pirkimo pardavimo reikšmių id
    Protected Friend Function GetGoodsId() As String
        Dim strGoodsID As New System.Text.StringBuilder
        Dim drPpare As DataRow
        ' Only current rows are read, so deleted item lines do not add goods. GoodIDs 3, 8 and 3
        ' give "#3#8#".
        For Each drPpare In Me.GetDocumentMainTable.Select(String.Empty, String.Empty, DataViewRowState.CurrentRows)
            If String.Concat(strGoodsID.ToString, "#").IndexOf(String.Format("#{0}#", drPpare.Item("GoodID"))) < 0 Then
                strGoodsID.AppendFormat("#{0}", drPpare.Item("GoodID"))
            End If
        Next
        strGoodsID.Append("#")
        Return strGoodsID.ToString
    End Function

    ' Nuskaito dokumento grupės bendrus susitarimus
    Protected Friend Function GetGroupBRTemplates() As DalriVan.BOResult
        Dim strGroupBrs As String()
        Dim nBRPart As Integer = 0
        ' Parameters holds "#"-separated pairs of object ID and template ID. "5#12#7#30" splits
        ' into four parts, so UBound is 3 and (3 + 1) \ 2 = 2 pairs. A trailing unpaired ID, as in
        ' "5#12#7", is dropped by the integer division.
        If Me.BROperGroup.Fields("Parameters").ToString.Length > 0 Then
            strGroupBrs = Me.BROperGroup.Fields("Parameters").ToString.Split("#")
            nBRPart = (UBound(strGroupBrs) + 1) \ 2
        End If

        Dim FilteredView As DataView
        Dim barsRes As DalriVan.BOResult
        barsRes = BCMainUI.Properties(String.Format("D{0}_GetBCObjectList", "O0001612"), "")
        If barsRes.ErrCode = 0 Then
            FilteredView = New DataView(barsRes.Table)
            Dim i As Integer
            For i = 1 To nBRPart
                ' The even entry selects the list object whose Code becomes the template code, and
                ' the following odd entry is read with Val as the template ID. Pairs whose ID is
                ' not in the list are skipped.
                FilteredView.RowFilter = String.Format("ID ={0} ", strGroupBrs(i * 2 - 2))
                If FilteredView.Count > 0 Then
                    Me.AddDocumentBRTemplate(FilteredView.Item(0).Item("Code"), 0, 0, Val(strGroupBrs(i * 2 - 1)), "")
                End If
                FilteredView.RowFilter = String.Empty
            Next
        End If
        Return barsRes
    End Function

#End Region

#Region " Datos tikrinimas "

    ''' <summary>
    ''' The 1900 default means "use the document's own date". Returns True when the user may edit
    ''' old documents, or when the date is not before the limit. The limit is the first of the
    ''' server's current month with the current-month right, or the server date itself without it.
    ''' For example, a server date of the 15th with only the current-month right allows dates from
    ''' the 1st onward.
    ''' </summary>
    Public Function CheckDatePermission(Optional ByVal mDocumentDate As DateTime = #1/1/1900#) As Boolean
        If mDocumentDate = #1/1/1900# Then
            mDocumentDate = Me.Fields("Date")
        End If
        If mServerDate < #1/1/1960# Then
            Dim barsRes As DalriVan.BOResult = Me.Properties("GetServerDate")
            ' When the server date cannot be read, permission is refused.
            If barsRes.ErrCode <> 0 Then Return False
            mServerDate = barsRes.Row.Item("Date")
        End If
        Dim UpdatePr As Boolean = BCSecurity.IsUpdate("COldDocumentUpdate", "")
        Dim mDateLimit As Date
        If UpdatePr = False Then
            If BCSecurity.IsUpdate("COldDocumentUpdateCurrentMonth", "") = True Then
                mDateLimit = DateSerial(Year(mServerDate), Month(mServerDate), 1)
            Else
                mDateLimit = mServerDate
            End If
        End If
        Dim mIsOffer As Boolean = Me.Fields("DocumentTypeCode") = "OFFER" OrElse Me.Fields("DocumentTypeCode") = "ORDER"

        ' For offers and orders, a user without the general right may still edit the document if
        ' they created it or are its manager, whatever its date.
        If UpdatePr = False And mIsOffer = True Then
            Dim us As BCSystem2007.UserSettings = CType(BCSettings.UserSettings, BCSystem2007.UserSettings)
            UpdatePr = (Me.Row.Item("CreatedByUserName").ToString = us.Name OrElse Me.Row.Item("ManagerID").ToString = us.Row.Item("ID")).ToString
        End If
        If UpdatePr = True Then
            CheckDatePermission = True
        ElseIf mDocumentDate >= mDateLimit Then
            CheckDatePermission = True
        End If
    End Function

#End Region

    ''' <summary>
    ''' Opens the document-object picker restricted to groups and returns the chosen row, or
    ''' whatever SelectedItem holds if nothing was picked. The shared handlers are detached after
    ''' the dialog closes so they do not stay attached between calls.
    ''' </summary>
    Public Shared Function SelectDocumentGroup(Optional ByVal ControlToAjusting As System.Windows.Forms.Control = Nothing, Optional ByVal Adjusting As BCViews.BCSelect.enumBCSelectAdjusting = BCViews.BCSelect.enumBCSelectAdjusting.enumBCSelectAdjustingNone) As DataRow
        Using varSelect As New BCViews.BCSelect
            varSelect.BCObjectUIO = BCSystem2007.BCSystem.MainUI.GetObjectUI("O1000200")
            If Not ControlToAjusting Is Nothing Then
                varSelect.ControlToAdjusting = ControlToAjusting
                varSelect.Adjusting = Adjusting
            End If
            AddHandler varSelect.BCTreeViewNodeAdd, AddressOf SelectDocumentGroup_BCTreeNodeAdd
            AddHandler varSelect.BCTreeViewNodeClick, AddressOf SelectDocumentGroup_BCTreeNodeClick
            CType(varSelect, System.Windows.Forms.Form).ShowDialog()
            RemoveHandler varSelect.BCTreeViewNodeAdd, AddressOf SelectDocumentGroup_BCTreeNodeAdd
            RemoveHandler varSelect.BCTreeViewNodeClick, AddressOf SelectDocumentGroup_BCTreeNodeClick
            SelectDocumentGroup = varSelect.SelectedItem
        End Using
    End Function

    Private Shared Sub SelectDocumentGroup_BCTreeNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs)
        Dim strOType As String = e.Row.Item("OType").ToString
        ' Only nodes whose OType contains the group marker and does not contain "Date" are added
        ' to the tree.
        e.Cancel = Not (strOType.Contains(conGroup) AndAlso Not strOType.Contains("Date"))
    End Sub

    Private Shared Sub SelectDocumentGroup_BCTreeNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs)
        ' Only a node whose OType is exactly the group marker can be clicked.
        e.Cancel = Not (e.Row.Item("OType").ToString = conGroup)
    End Sub

    ''' <summary>
    ''' Same picker as SelectDocumentGroup, but it binds a text box and lets the user pick only
    ''' documents, not group nodes.
    ''' </summary>
    Public Shared Function SelectDocument(Optional ByVal ControlToAjusting As System.Windows.Forms.TextBox = Nothing, Optional ByVal Adjusting As BCViews.BCSelect.enumBCSelectAdjusting = BCViews.BCSelect.enumBCSelectAdjusting.enumBCSelectAdjustingNone) As DataRow
        Using varSelect As New BCViews.BCSelect
            varSelect.BCObjectUIO = BCSystem2007.BCSystem.MainUI.GetObjectUI("O1000200")
            If Not ControlToAjusting Is Nothing Then
                varSelect.TextBox = ControlToAjusting
                varSelect.Adjusting = Adjusting
            End If
            AddHandler varSelect.BCTreeViewNodeClick, AddressOf SelectDocument_BCTreeNodeClick
            CType(varSelect, System.Windows.Forms.Form).ShowDialog()
            RemoveHandler varSelect.BCTreeViewNodeClick, AddressOf SelectDocument_BCTreeNodeClick
            SelectDocument = varSelect.SelectedItem
        End Using
    End Function

    Private Shared Sub SelectDocument_BCTreeNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs)
        e.Cancel = e.Row.Item("OType").ToString.Contains(conGroup)
    End Sub

    Public Overrides Function TradeDocumentIsPrintable() As Boolean
        Return True
    End Function

    ''' <summary>
    ''' The list is built once and cached in mvarPrintableDocumentList. It holds a single offer
    ''' entry keyed by its Type, and the same list is returned for any OIDR.
    ''' </summary>
    Public Overrides Function TradeDocumentGetPrintableFullList() As Collection
        If mvarPrintableDocumentList Is Nothing Then
            mvarPrintableDocumentList = New Collection
            Dim varItem As BCSystem2007.BCObjectUIO.TradeDocumentPrintableItem
            varItem = Nothing
            varItem.OID = "O1000100"
            varItem.Text = "Pasiūlymas"
            varItem.Type = "OFFER"
            mvarPrintableDocumentList.Add(varItem, varItem.Type)
        End If
        Return mvarPrintableDocumentList
    End Function

    Public Overrides Function TradeDocumentGetPrintableList(ByVal OIDR As String) As Collection
        Return TradeDocumentGetPrintableFullList()
    End Function

    Public Overrides Sub TradeDocumentPrint(ByVal OIDR As String, ByVal Type As String, ByVal Params As String)
        ' The report is shown in its preview window; Type and Params are not used.
        PreparePrintDocument(True)
    End Sub

    ''' <summary>
    ''' With boolShow the report is opened in a viewer window. Otherwise it is run in place, for
    ''' example for printing or export by the caller. In both cases the report is bound to this
    ''' document and returned.
    ''' </summary>
    Public Overridable Function PreparePrintDocument(Optional ByVal boolShow As Boolean = False) As DataDynamics.ActiveReports.ActiveReport3
        Dim varReport As New rptInvoiceOffer()
        If boolShow = True Then
            Dim varViewReport As New rptReport
            varReport.BCObjectUIO = Me
            varViewReport.Report = varReport
            varViewReport.Show()
        Else
            varReport.BCObjectUIO = Me
            varReport.Run()
        End If
        Return varReport
    End Function

    ''' <summary>
    ''' Unlike CalculateAdditionalValues, whose default is True, this overload leaves the rows'
    ''' change states as they are.
    ''' </summary>
    Public Overridable Sub ReCalculateAdditionalValues()
        Me.CalculateAdditionalValues(Me.GetDocumentMainTable, False)
    End Sub

    Public Overridable Sub ReCalculateAdditionalValues(ByVal boolAcceptChanging As Boolean)
        Me.CalculateAdditionalValues(Me.GetDocumentMainTable, boolAcceptChanging)
    End Sub


    ''' <summary>
    ''' Recalculates one row and then runs the harmony pass over that row's whole table.
    ''' </summary>
    Public Overridable Function ReCalculateAdditionalValueForRow(ByRef Row As DataRow) As DataRow
        ReCalculateAdditionalValueForRow = Me.CalculateAdditionalValueForRow(Row)
        ' Harmoniniu atveju, šiaip jau, pereinam per visą lentelę, į kurią dar nebuvo nusižiūrėta
        Me.RecalculateSumsForHarmony(ReCalculateAdditionalValueForRow.Table)
    End Function


    ''' <summary>
    ''' Adds the computed columns if they are missing, recalculates every row that Select returns
    ''' (deleted rows excluded), and can accept each row's changes so the computed values do not
    ''' mark rows as modified. It ends with the harmony pass over the whole table.
    ''' </summary>
    Public Overridable Sub CalculateAdditionalValues(ByVal tbl As DataTable, Optional ByVal boolAcceptChanging As Boolean = True)
        ' tikriname kiekviena eilute

        If tbl.Rows.Count > 0 Then boolRoundSum = Not Me.DocumentGroup.Row.IsNull("RoundSum") AndAlso Me.DocumentGroup.Fields.Item("RoundSum")
        ' SumWitoutDiscount serves as the marker that the computed columns were already added.
        If tbl.Columns.Contains("SumWitoutDiscount") = False Then
            Me.AddColumnnsForAdditionValues(tbl)
        End If
        Dim drRow As DataRow
        For Each drRow In tbl.Select
            Me.CalculateAdditionalValueForRow(drRow)
            If boolAcceptChanging = True Then
                drRow.AcceptChanges()
            End If
        Next

        ' Harmoniniu atveju, šiaip jau, pereinam per visą lentelę, į kurią dar nebuvo nusižiūrėta
        Me.RecalculateSumsForHarmony(tbl)
    End Sub

    ''' <summary>
    ''' Only SumA is checked before adding. The other columns are added without a check, so this
    ''' relies on the caller having confirmed that SumWitoutDiscount is absent.
    ''' </summary>
    Protected Friend Overridable Sub AddColumnnsForAdditionValues(ByVal tbl As DataTable)
        With tbl.Columns
            If .Contains("SumA") = False Then .Add("SumA", GetType(System.Decimal))
            'Bendra suma, kuriuos pardavėjas gauna
            .Add("SumANative", GetType(System.Decimal))
            'Bendra suma be nuolaidos
            .Add("SumWitoutDiscount", GetType(System.Decimal))
            'Bendra suma su PVM
            .Add("SumAWithVAT", GetType(System.Decimal))
            'Bendra PVM suma
            .Add("VAT", GetType(System.Decimal))
            'Vieneto kaina bazine valiuta
            .Add("PriceBaseCurrency", GetType(System.Decimal))
            'Vieneto kaina su PVM
            .Add("PriceWithVAT", GetType(System.Decimal))
            'Vieneto kaina su PVM bazine valiuta
            .Add("PriceWithVATBaseCurrency", GetType(System.Decimal))
            'Bendra suma be nuolaidos bazine valiuta
            .Add("SumWitoutDiscountBaseCurrency", GetType(System.Decimal))
            'Bendra suma bazine valiuta 
            .Add("SumABaseCurrency", GetType(System.Decimal))
            'Bendra PVM suma bazine valiuta
            .Add("VATBaseCurrency", GetType(System.Decimal))
        End With
    End Sub

End Class
