' Gives the trade document object its partial-class helpers: it resolves and builds the right
' document subclass from a plain or composite identifier, reads lazily cached document, group and
' group-property tables, and links the document to its bookkeeping operation (BROper). GetBCObject
' drives creation: GetBlankTradeDocumentUIO picks the subclass, Read loads it, and then the
' composite parts fill in the group, addressee, source document and additional addressee.
' DocumentGroup, DocumentGroupProperty, BROper and the template table each cache in private fields
' and reload only on an ID change or an explicit refresh. GetAutoNumber and GetProtocol build
' display text from the document group's numbering mask and from creation or correction data.
Imports DalriVan
Imports BookkeepUI
Imports BCSystem2007

Partial Public Class DocumentsUIO
    Inherits BCSystem2007.BCObjectUIO
    Implements ITradeDocument

#Region "AdditionalAddressee methods"
    Public Function AdditionalAddressee_Get(ByVal FOID As String) As BROperTypes.structBRProperty() Implements ITradeDocument.AdditionalAddressee_Get
        ' Filters the additional addressee collection on an exact FOID match; an unmatched FOID
        ' yields an empty array, not Nothing.
        Return (From a In _AdditionalAddressee Where a.FOID = FOID Select a).ToArray
    End Function

    ''' <summary>
    ''' (Document's additional addressee)
    ''' </summary>
    ''' <param name="FOID">Document ID</param>
    ''' <returns>Addressee list</returns>
    ''' <remarks></remarks>
    Public Function AdditionalAddressee_IsExist(ByVal FOID As String) As Boolean Implements ITradeDocument.AdditionalAddressee_IsExist
        ' Runs the same exact-match filter as AdditionalAddressee_Get, so a true result guarantees
        ' that element (0) of that method's array exists.
        Return (From a In _AdditionalAddressee Where a.FOID = FOID Select a).Count > 0
    End Function

    ''' <summary>
    ''' (Document's additional addressee)
    ''' </summary>
    ''' <param name="FOID">Document ID</param>
    ''' <returns>Addressee list</returns>
    ''' <remarks></remarks>
    Public Function AdditionalAddressee_GetFromBROper(ByVal FOID As String) As System.Data.DataRow() Implements ITradeDocument.AdditionalAddressee_GetFromBROper
        ' Reading BROper can itself create a new operation and write its GUID into this document
        ' when the group has a BROperGroupID, so this check has side effects.
        If BROper Is Nothing Then Return Nothing
        ' Uses a LIKE prefix match, so FOID "O3010100" returns every BRProperties row whose FOIDR
        ' starts with those characters.
        Return CType(BROper, BCSystem2007.BCObjectUIO).Ds.Tables("BRProperties").Select(String.Format("FOIDR like '{0}%'", FOID))
    End Function

    ''' <summary>
    ''' Returns ErrCode 0 when the contract-sum check is switched off, when no addressee with FOID
    ''' "O3010100" is attached, or when the sum is not exceeded; a failed lookup passes its own
    ''' error code through, and a positive excess returns a Warning.
    ''' </summary>
    Public Function CheckContractSum() As BOResultCommon Implements ITradeDocument.CheckContractSum
        ' The setting defaults to "0" when absent, so the check is off unless it is explicitly
        ' enabled.
        If BCSystem.BCSettings.GetBCSettings("Contract", "IsShowMessageForContractSumOver", "0") = "0" Then
            Return New BOResultCommon With {.ErrCode = 0}
        End If

        If Not AdditionalAddressee_IsExist("O3010100") Then
            Return New BOResultCommon With {.ErrCode = 0}
        End If

        ' Only the first matching addressee is checked; the existence test above keeps index 0 in
        ' range.
        Dim oProp = AdditionalAddressee_Get("O3010100")(0)
        Dim cu = BCMainUI.GetObjectUI("O3010100")
        Dim rdr = cu.Properties("ContractTotalSums", oProp.FOIDR)
        If rdr.ErrCode <> 0 Then Return New BOResultCommon With {.ErrCode = rdr.ErrCode, .ErrDescription = rdr.ErrDescription}

        ' Example: TradeCommonSum 1200 and ContractTotalSum 1000 give dDif 200, which produces the
        ' warning showing "200.00" and the currency name; equal sums or an under-run give 0 or
        ' less and pass.
        Dim dDif As Decimal = rdr.Row("TradeCommonSum") - rdr.Row("ContractTotalSum")
        If dDif > 0 Then
            Return New BOResultCommon With {.ErrCode = BOResultErrCode.Warning, .ErrDescription = String.Format("Sutarties Nr. {0} vertė viršyta {1:#0.00} {2}!", rdr.Row("ContractName"), dDif, rdr.Row("CurrencyName"))}
        End If

        Return New BOResultCommon With {.ErrCode = 0}
    End Function

#End Region

#Region "TradeDocument"

    ''' <summary>
    ''' Delegates with boolWithoutDependedSources False, so dependent sources are read.
    ''' </summary>
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String) As BCSystem2007.BCObjectUIO
        Return GetBCObject(OIDR, OType, False)
    End Function

    ''' <summary>
    ''' OIDR may be a plain identifier or a "#"-separated composite: part 0 is the document OIDR, 1
    ''' the document group ID, 2 the addressee OIDR, 3 a source document OIDR, and 4
    ''' "CodePrevNext|ContractOIDR". Parts 2–4 are used only when longer than 8 characters. Returns
    ''' Nothing on any read or setup error.
    ''' </summary>
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim OIDRs() As String = Nothing
        If OIDR.Contains("#") Then OIDRs = OIDR.Split("#"c)
        Dim DocGrID As String = String.Empty
        Dim ADUIO As TradeUI.DocumentsUIO = Nothing
        Dim DGUIO As BCObjectUIO = Nothing
        If OIDRs IsNot Nothing AndAlso OIDRs.Length > 1 Then
            DocGrID = OIDRs(1)
            ' A source document is loaded only when part 3 is present and longer than 8
            ' characters; its DocumentGroupID fills an empty part 1, and if both are empty there
            ' is no group to build from.
            If OIDRs.Length > 3 AndAlso OIDRs(3).Length > 8 Then
                ADUIO = BCMainUI.GetObjectUIOtemp(OIDRs(3), False)
                If DocGrID.Length = 0 AndAlso ADUIO IsNot Nothing Then
                    DocGrID = ADUIO.Row("DocumentGroupID")
                End If
                If DocGrID.Length = 0 Then Return Nothing
            End If
            ' The group's DocumentTypeCode replaces the caller's OType. Example: "ABC#12" loads
            ' group "O1000200" & "12", takes its type code, and continues with OIDR "ABC".
            DGUIO = BCMainUI.GetObjectUIOtemp(String.Format("{0}{1}", "O1000200", DocGrID), True)
            If DGUIO IsNot Nothing AndAlso DGUIO.Row IsNot Nothing Then
                OType = DGUIO.Row("DocumentTypeCode")
            End If
            OIDR = OIDRs(0)
        End If
        ' GetBlankTradeDocumentUIO may still override OType with the type stored in the database
        ' when OIDR is longer than 8 characters.
        Dim res As TradeUI.DocumentsUIO = GetBlankTradeDocumentUIO(OType, OIDR)
        With res
            .OID = MyBase.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                ' An empty document OIDR falls back to this object's own OID.
                .OIDR = MyBase.OID
            End If
            ' This tests the calling object's error state, not the new instance's, and stops
            ' before any read.
            If MyBase.BCObjectErrorResult.ErrCode <> 0 Then Return Nothing
        End With

        Dim rdr As BOResult
        ' Reading must come before the composite parts are applied below, or the loaded row would
        ' overwrite them.
        rdr = res.Read(boolWithoutDependedSources)
        If rdr.ErrCode <> 0 Then Return Nothing

        Dim ContractOIDR As String = String.Empty
        Dim CodePrevNext As String = String.Empty
        If OIDRs IsNot Nothing Then
            If OIDRs.Length > 1 AndAlso OIDRs(1).Length > 0 Then
                res.Row("DocumentGroupID") = OIDRs(1)
            End If
            'Nustatyti pirkėją, tiekėją
            If OIDRs.Length > 2 AndAlso OIDRs(2).Length > 8 Then
                res.Row("AddresseeOIDR") = OIDRs(2)
            End If
            'AdditionalAddressee
            If OIDRs.Length > 4 AndAlso OIDRs(4).Length > 8 Then
                ' Part 4 splits on "|": "X|Y" gives CodePrevNext "X" and ContractOIDR "Y"; with no
                ' "|" the contract stays empty.
                Dim tmpval = OIDRs(4).Split("|"c)
                If tmpval.Length > 1 Then ContractOIDR = tmpval(1)
                CodePrevNext = tmpval(0)
                res.AdditionalAddressee_Add(CodePrevNext, ContractOIDR, "")
            End If
            'Sukurti dokumentą ir priskirti objekta (jei reikia)
            If ADUIO Is Nothing Then
                If Not res.Row.IsNull("DocumentGroupID") Then
                    ' Without a source document, initialization runs only when a group is known;
                    ' Date.MinValue is passed as the date argument.
                    res.TradeDocumentInicialization(Date.MinValue)
                End If
                'Priskirti ADUIO OperUI properties
            Else
                ' With a source document, the new document is created from it, passing res in the
                ' last argument position.
                res.CreateNewDocument(ADUIO, Nothing, Nothing, res)
            End If

            ' Only ORDER documents, and OFFER documents that carry a contract, continue past here;
            ' every other type returns now, so the contract note below is never added to them.
            If ContractOIDR.Length > 0 AndAlso res.Row("DocumentTypeCode") = "OFFER" Then
                'nieko nedaryti - ketinama iškelti pardavimo sutartį iš sąskaitos
            ElseIf res.Row("DocumentTypeCode") <> "ORDER" Then
                Return res
            End If
            If CodePrevNext.StartsWith("O3010100") Then
                ' Appends "Sutartis N " and the contract OIDR to the existing Info text and trims
                ' the result.
                res.Row("Info") = String.Concat(res.Row("Info").ToString, "Sutartis N ", ContractOIDR).Trim
            End If
        End If
        Return res
    End Function


    Private Function GetTradeFormByOType(ByVal BCObjectUIO As BCObjectUIO, ByVal OType As String)
        ' Under the legacy interface, returns the object's OIDR string instead of a view.
        If BCSystem2007.BCMainUI.IsLegacyBCInterface Then Return If(BCObjectUIO IsNot Nothing, BCObjectUIO.OIDR, Nothing)
        Dim res
        If BCObjectUIO IsNot Nothing Then
            Dim RestoringSign As Integer = 1
            ' A null RestoringSign is treated as 1, so GetDocumentType receives it as a non-return
            ' document.
            If Not BCObjectUIO.Row.IsNull("RestoringSign") Then RestoringSign = BCObjectUIO.Row("RestoringSign")
            ' An empty OType falls back to the object's own type before GetDocumentType maps it
            ' with the sign.
            If OType.Length = 0 Then
                OType = GetDocumentType(BCObjectUIO.OType, RestoringSign)
            Else
                OType = GetDocumentType(OType, RestoringSign)
            End If
        End If
        res = Nothing
        Select Case OType.ToUpper
            Case "OFFER", "OFFERCOMPLETED"
                res = New DocumentOfferView
            Case "SALE"
                res = New DocumentSaleView
            Case "PURCHASE"
                res = New DocumentPurchaseView
            Case "ORDER", "ORDERCOMPLETED"
                res = New DocumentOrderView
            Case "R_PURCHASE"
                res = New DocumentReturnPurchaseView
            Case "R_SALE"
                res = New DocumentReturnSaleView

            ' Unknown types produce no form.
            Case Else
                Return Nothing
        End Select
        res.BCObjectUIO = BCObjectUIO
        ' A view is returned only when an object was supplied; with no object the type still
        ' chooses a view class, but Nothing comes back.
        If res.BCObjectUIO Is Nothing Then Return Nothing
        Return res
    End Function

    ''' <summary>
    ''' OType is ByVal, so the override from the database affects only the instance created here.
    ''' </summary>
    Private Function GetBlankTradeDocumentUIO(ByVal OType As String, ByRef OIDR As String) As TradeUI.DocumentsUIO
        Dim res As TradeUI.DocumentsUIO
        Dim rdr As BOResult
        ' Identifiers of 8 characters or fewer are treated as new documents, and the caller's
        ' OType is used unchanged.
        If OIDR.Length > 8 Then
            rdr = Me.Properties("GetBCObject", OIDR)
            If rdr.ErrCode = 0 Then
                'Get OType in Database
                OType = GetDocumentType(rdr.Row("OType"), rdr.Row("RestoringSign"))
            End If
        End If
        Select Case OType.ToUpper
            Case "SALE"
                res = New DocumentSaleUIO
            Case "PURCHASE"
                res = New DocumentPurchaseUIO
            Case "OFFER", "OFFERCOMPLETED"
                res = New DocumentOfferUIO
            Case "ORDER", "ORDERCOMPLETED"
                res = New DocumentOrderUIO
            Case "R_PURCHASE"
                res = New DocumentReturnPurchaseUIO
            Case "R_SALE"
                res = New DocumentReturnSaleUIO
            ' Unrecognized types still get a base DocumentsUIO, so callers always receive an
            ' instance.
            Case Else
                res = New DocumentsUIO
        End Select
        ' Stores the resolved type, which may differ from the caller's argument after the database
        ' lookup.
        res.OType = OType
        Return res
    End Function

#End Region


#Region "DocumentProperties"
    ''' <summary>
    ''' Document is pay cash document
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property IsPayCashDocument() As Boolean
        Get
            ' True when the document group defines a PAYCASH property row, whatever that row's
            ' value is.
            Dim pUIO As DataRow = DocumentGroupProperty("PAYCASH")
            Return pUIO IsNot Nothing
        End Get
    End Property

    Public ReadOnly Property IsDocumentWithCurrency() As Boolean
        Get
            ' Compares the document currency with the application's base currency ID; any
            ' difference means a foreign-currency document.
            Return (Row("CurrencyID") <> BCSystem.BCSettings.ApplicationSettings.BaseCurrencyID)
        End Get
    End Property

    Public ReadOnly Property IsDocumentReturn() As Boolean
        Get
            ' A RestoringSign of -1 marks a return document; the same sign feeds GetDocumentType
            ' when choosing return types.
            Return (Row("RestoringSign") = -1)
        End Get
    End Property

#End Region


#Region "   methods"

    Default Friend ReadOnly Property DocumentProperty(ByVal PropertyName As String) As DataRow
        Get
            ' The property table is loaded once per instance and reused afterwards; a failed load
            ' leaves it Nothing, so the next access retries.
            If tblDocumentProperties Is Nothing Then
                Dim rdr = Properties("GetDocumentPropertyItems", OIDR)
                If rdr.ErrCode <> 0 Then Exit Property
                tblDocumentProperties = rdr.Table
            End If
            If tblDocumentProperties Is Nothing Then Exit Property
            ' Returns the first row whose PropertyName matches exactly, or Nothing.
            Return (From row As DataRow In tblDocumentProperties.Rows Where row("PropertyName") = PropertyName).FirstOrDefault
        End Get
    End Property

    Protected Friend Function DocumentGroup() As BCObjectUIO
        ' With no group ID on the document, the previously cached group (possibly Nothing) is
        ' returned unchanged.
        If Fields("DocumentGroupId").ToString.Length = 0 Then Return mDocumentGroupUIO
        ' The group is reloaded only when the document's group ID differs from the cached group's
        ' ID.
        If mDocumentGroupUIO Is Nothing OrElse Fields("DocumentGroupId") <> mDocumentGroupUIO.Fields("ID") Then
            mDocumentGroupUIO = BCMainUI.GetObjectUIO("O1000200" & Fields("DocumentGroupId").ToString)
        End If
        Return mDocumentGroupUIO
    End Function
    Private mGroupPropertiesOIDR As String
    Friend ReadOnly Property DocumentGroupProperty(ByVal PropertyName As String) As DataRow
        Get
            ' The group property table is reloaded when DocumentGroup switches to another group.
            Dim grp As BCObjectUIO = DocumentGroup()
            ' mGroupPropertiesOIDR records which group the table was loaded for; a mismatch
            ' discards the table so it reloads below.
            If grp IsNot Nothing AndAlso grp.OIDR <> mGroupPropertiesOIDR Then tblDocumentGroupProperties = Nothing
            If tblDocumentGroupProperties Is Nothing Then
                If DocumentGroup() Is Nothing Then Exit Property
                With DocumentGroup()
                    Dim rdr = .Properties("GetGroupProperties", .OIDR)
                    If rdr.ErrCode = 0 Then
                        tblDocumentGroupProperties = rdr.Table
                        ' The per-name lookup cache is recreated together with the table, so
                        ' cached rows never come from another group.
                        colAccessedProperyCash = New Hashtable
                        mGroupPropertiesOIDR = .OIDR
                    End If
                End With
            End If
            If tblDocumentGroupProperties Is Nothing Then Exit Property
            'jei jau buvo kreipimasis
            If colAccessedProperyCash.ContainsKey(PropertyName) Then
                Return CType(colAccessedProperyCash(PropertyName), DataRow)
            End If
            Dim res As DataRow = (From row As DataRow In tblDocumentGroupProperties.Rows Where row("PropertyName") = PropertyName).FirstOrDefault
            ' Only found rows are cached, so a name with no row is searched again on every access.
            If res IsNot Nothing Then colAccessedProperyCash.Add(PropertyName, res)
            Return res
        End Get
    End Property

    Protected Friend ReadOnly Property boolWithVat() As Boolean
        Get
            If Fields.IsNull("VATFactor") Then
                ' With no document VAT factor, the group's factor decides; the result is True when
                ' the factor is nonzero or the group's VATIndication is set, so factor 0 without
                ' indication gives False.
                Return Not (DocumentGroup.Row("VATFactor") = 0) Or DocumentGroup.Row("VATIndication")
            End If
            Return Not (Fields("VATFactor") = 0) Or DocumentGroup.Row("VATIndication")
        End Get
    End Property

    Protected Friend ReadOnly Property VATRegisterIndication() As Integer
        Get
            ' Reading boolWithBROper and then BROper can create a new operation when the document
            ' has none yet.
            If boolWithBROper Then
                ' A saved operation (non-null ID) supplies its own VATRegisterIndication;
                ' otherwise a VAT document in a group that enables it gets 1 for PURCHASE or 2 for
                ' SALE.
                If Not CType(BROper, BCSystem2007.BCObjectUIO).Fields.IsNull("ID") Then
                    With CType(BROper, BCSystem2007.BCObjectUIO).Fields
                        If Not .IsNull("VATRegisterIndication") Then Return .Item("VATRegisterIndication")
                    End With
                ElseIf boolWithVat AndAlso CBool(DocumentGroup.Fields("VATRegisterIndication")) Then
                    If OType = "PURCHASE" Then Return 1
                    If OType = "SALE" Then Return 2
                End If
            End If
            ' Converts a Boolean to Integer, so it yields -1 when the group has a BROperGroupID
            ' and 0 when it has none.
            Return Not DocumentGroup.Fields.IsNull("BROperGroupID")
        End Get
    End Property
    Protected Friend ReadOnly Property boolWithBROper() As Boolean
        Get
            If DocumentGroup Is Nothing Then Return False
            Return Not (DocumentGroup.Fields.IsNull("BROperGroupID"))
        End Get
    End Property

    Protected Friend Function BROperGroup(Optional ByVal boolRefresh As Boolean = False) As BCObjectUIO
        ' Cached until boolRefresh is True; the group ID comes from the operation, with the prefix
        ' "O0201400" added.
        If mvarBROperGroup IsNot Nothing AndAlso boolRefresh = False Then Return mvarBROperGroup
        mvarBROperGroup = BCMainUI.GetObjectUIO("O0201400" & BROper.Fields("BROperGroupID").ToString)
        Return mvarBROperGroup
    End Function

    Public Property BROper(Optional ByVal boolRefresh As Boolean = False) As BROperUIO
        Get
            ' Cached unless boolRefresh is True; a lookup error returns Nothing without caching.
            If mvarBROper IsNot Nothing AndAlso boolRefresh = False Then Return mvarBROper
            If Not Fields.IsNull("BROperGUID") Then
                ' The GUID is wrapped in braces, so abc becomes "{abc}".
                Dim rdr = Me.Properties("GetBROper", String.Format("{{{0}}}", Fields("BROperGUID")))
                If rdr.ErrCode <> 0 Then Return Nothing
                Dim dt As DataTable = rdr.Table
                If dt.Rows.Count <> 0 Then
                    mvarBROper = BCMainUI.GetObjectUIO(dt.Rows(0)("OIDR"))
                    mvarBROper.BROperInicialization(False)
                    Return mvarBROper
                End If
            End If
            ' When no existing operation is found, one is created only if the group defines a
            ' BROperGroupID.
            If boolWithBROper Then
                mvarBROper = BCMainUI.GetObjectUIO("O0201500")
                If mvarBROper Is Nothing Then Return Nothing
                mvarBROper.Fields("BROperGroupID") = DocumentGroup.Fields("BROperGroupID")
                mvarBROper.BROperInicialization(False)
                ' A null document AutoNumber is stored as 0 on the new operation.
                If IsDBNull(Fields("AutoNumber")) Then
                    mvarBROper.Fields("AutoNumber") = 0
                Else
                    mvarBROper.Fields("AutoNumber") = Fields("AutoNumber")
                End If

                ' Writing the new GUID back lets later refreshed reads find this operation by GUID
                ' instead of creating another.
                Fields("BROperGUID") = mvarBROper.Fields("GUID")
                Return mvarBROper
            End If
            Return Nothing
        End Get
        Set(ByVal value As BROperUIO)
            mvarBROper = value
        End Set
    End Property
    ''' <summary>BROper under the name the older document forms use.</summary>
    Public ReadOnly Property BROperUIO(Optional ByVal boolRefresh As Boolean = False) As BROperUIO
        Get
            ' Same caching and creation behaviour as BROper.
            Return BROper(boolRefresh)
        End Get
    End Property

    Protected Friend Function DocumentBRTemplatesView(Optional ByVal Filter As String = "") As DataView
        ' Works only after DocumentBRTemplatesTable has run once, since that call creates
        ' mvarTemplatesView.
        mvarTemplatesView.RowFilter = Filter
        Return mvarTemplatesView
    End Function
    Protected Friend Function DocumentBRTemplatesTable(Optional ByVal boolRefresh As Boolean = False) As DataTable
        ' Without refresh an existing table keeps its rows; the first creation or a refresh
        ' returns it empty.
        If _tblBRTemplates IsNot Nothing AndAlso boolRefresh = False Then Return _tblBRTemplates
        If _tblBRTemplates Is Nothing Then
            _tblBRTemplates = New DataTable
            With _tblBRTemplates.Columns
                .Add("ID", GetType(Integer))
                .Add("Type", GetType(String))
                .Add("GoodID", GetType(Integer))
                .Add("DestinationId", GetType(Integer))
                .Add("TempateID", GetType(Integer))
                .Add("itemGUID", GetType(String))
                'invoice items
                .Add("BRTemplateAccID", GetType(Integer))
                .Add("AccountD", GetType(String))
                .Add("AccountC", GetType(String))
            End With
            mvarTemplatesView = New DataView(_tblBRTemplates)
            ' The view orders rows by Type, then by newest ID first.
            mvarTemplatesView.Sort = "Type,ID desc"
        End If
        _tblBRTemplates.Rows.Clear()
        Return _tblBRTemplates
    End Function
    Protected Friend Sub AddDocumentBRTemplate(ByVal Type As String, ByVal GoodID As Integer, ByVal DestinationID As Integer, ByVal TemplateID As Integer, Optional ByVal ItemGUID As String = "")
        With DocumentBRTemplatesTable.Rows
            ' IDs run 1, 2, 3 in insertion order; the account columns are left null by this
            ' method.
            .Add(.Count + 1, Type, GoodID, DestinationID, TemplateID, ItemGUID)
        End With
    End Sub


    ''' <summary>
    ''' GetAutoNumber
    ''' </summary>
    ''' <param name="mIncrease">0 - Get new else return + mIncrease</param>
    ''' <remarks></remarks>
    ''' <returns></returns>
    Private Structure AutonumberResult
        ''' <summary>
        ''' AutoNumber receives the formatted number text; ErrCode and ErrDescription carry a failed
        ''' lookup.
        ''' </summary>
        Public ErrCode As Integer
        Public ErrDescription As String
        Public AutoNumber As String
        Public AutoNumberLong As Long
    End Structure
    ''' <summary>
    ''' Returns an empty number without error when the group has no ANMask or no user settings row
    ''' exists. When mIncrease is 0, the counter comes from the database; any other value adds 1 to
    ''' the last local counter, whatever that value is.
    ''' </summary>
    Private Function GetAutoNumber(Optional ByVal mIncrease As Integer = 0) As AutonumberResult
        Dim Result As New AutonumberResult With {.ErrCode = 0, .AutoNumber = String.Empty}
        Dim myNumber As String = String.Empty
        If DocumentGroup.Fields("ANMask").ToString.Length = 0 Then Return Result
        If BCSystem.BCSettings.UserSettings.Row Is Nothing Then Return Result
        Dim UserID As Long
        Dim UserPref As String
        With BCSystem.BCSettings.UserSettings.Row
            UserID = .Item("ID")
            UserPref = .Item("UserPref").ToString
        End With

        With Fields
            ' Arguments are group ID, document type ID, an empty quoted value, the quoted document
            ' date, and the user ID.
            Dim rdr = MyBase.Properties("GetAutoNumber", String.Format("{0},{1},'','{2}',{3}", .Item("DocumentGroupID"), DocumentGroup.Fields("DocumentTypeID"), .Item("Date"), UserID))
            If rdr.ErrCode <> 0 Then
                Result.ErrCode = rdr.ErrCode
                Result.ErrDescription = rdr.ErrDescription
                Return Result
            End If
            Dim t As DataRowCollection = rdr.Rows
            rdr = Nothing
            If t.Count = 0 Then
                Result.AutoNumber = String.Empty
                Return Result
            End If
            Dim increcement As Long
            With t(0)
                If mIncrease = 0 Then
                    increcement = .Item("AutoNumber")
                    ' Example: the database returns 41, so this call uses 41; the next call with
                    ' mIncrease 1 uses 42 without a database round trip for the value.
                    mLocalIncrease = increcement
                Else
                    mLocalIncrease += 1
                    increcement = mLocalIncrease
                End If
            End With

            With DocumentGroup.Fields
                ' The mask splits on "_" and each piece is rendered separately; "A_B" gives two
                ' parts joined as "part1-part2".
                Dim ANMask() = Split(.Item("ANMask"), "_")
                Dim i As Integer
                For i = 0 To UBound(ANMask)
                    If Len(myNumber) > 0 Then myNumber += "-"
                    myNumber = String.Format("{0}{1}", myNumber, BCFunctions.GetAutoNumberValue(ANMask(i), increcement, .Item("ANPrefix"), Fields("Date"), BCSettings.UserSettings.Row, UserPref, .Item("ANTemplate"), .Item("ANDateFormat").ToString))
                Next i
            End With

            With Fields
                ' The counter, the formatted number and the group's ANGroupBy are written to the
                ' document, so calling this changes the record.
                .Item("AutoNumber") = increcement
                .Item("Number") = myNumber
                .Item("ANGroupBy") = DocumentGroup.Fields("ANGroupBy")
            End With
            Result.AutoNumber = myNumber
        End With

        Return Result
    End Function


    ''' <summary>
    ''' Returns an empty string for an unsaved record (empty OIDR); a blank creator name is shown as
    ''' "sa".
    ''' </summary>
    Public Function GetProtocol() As String
        Dim res As String
        ' Reading BROper here can create a new operation for documents whose group defines one.
        If BROper Is Nothing Then
            With Fields
                If .Item("OIDR").ToString.Length = 0 Then Return String.Empty
                res = "Dokumentą sukūrė: "
                If .Item("CreatedByUserName").ToString.Trim.Length = 0 Then
                    res += "sa"
                Else
                    res += .Item("CreatedByUserName").ToString.Trim
                End If
            End With
        Else
            With CType(BROper, BCSystem2007.BCObjectUIO).Fields
                If .Item("OIDR").ToString.Length = 0 Then Return String.Empty
                res = "Dokumentą sukūrė: "
                If .Item("CreatedByUserName").ToString.Trim.Length = 0 Then
                    res += "sa"
                Else
                    res += .Item("CreatedByUserName").ToString.Trim
                End If
                ' Only the operation branch adds dates: creation date in parentheses, then the
                ' corrector and correction date when CorrectionDate holds a date.
                res = res & String.Format(" ({0})", .Item("CreationDate").ToString)
                If IsDate(.Item("CorrectionDate")) Then
                    res += ", koregavo: "
                    If .Item("ChangedByUserName").ToString.Trim.Length = 0 Then
                        res += "sa"
                    Else
                        res += .Item("ChangedByUserName").ToString.Trim
                    End If
                    res = res & String.Format(" ({0})", .Item("CorrectionDate").ToString)
                End If
            End With
        End If
        Return res
    End Function


#End Region

End Class
