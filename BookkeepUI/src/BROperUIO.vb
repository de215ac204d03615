' Backs a bookkeeping operation in the UI: it builds the tree context menu for operation rows,
' opens operations on the desktop or in the debt-covering dialog, and fills a new operation with
' creator data and, when its group has an autonumber mask, a generated number. A full Read loads
' the operation with the shared list of dependent tables and then rebuilds the in-memory addressee
' store from the BRProperties table. Every Save overload first copies addressees from that store
' into template-based BR lines, stamps the saving user and checks the payment plan. BR lines are
' made blank, from a template or explicitly, and template lines register RequiredAddr rows for the
' save step. Printable tags expose the header fields and one table row per BR line for document
' printing.
Imports DalriVan
Imports DalriVan.BROperTypes
Imports BCSystem2007
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports System.Drawing.Printing

''' <summary>
''' GetBCObjectListParemeters fulfils IAsyncGetObjectListParameters, and the GetBCObjectList
''' override reuses it, so both routes build the same parameter string and target OID.
''' </summary>
Public Class BROperUIO : Inherits BCObjectUIO : Implements IAsyncGetObjectListParameters
	''' <summary>
	''' Read once in New; GetBCObjectListParemeters takes its date range from it, so a view mode
	''' changed later is not seen by this instance.
	''' </summary>
	Private ViewMode As BCSystem2007.ViewMode.typeViewMode
	''' <summary>
	''' Set by GetMenu from the node whose menu was built last; every menu click handler acts on
	''' these two fields, so they must not be cleared between building a menu and handling its
	''' click.
	''' </summary>
	Private mvarClickedDataRow As DataRow
	Private mvarClickedBCNode As BCViews.BCTreeNode

	''' <summary>
	''' Created once per instance by CreateMenuItems and reinserted into each new menu; WithEvents
	''' lets the Handles clauses below bind to them.
	''' </summary>
	Private WithEvents mnuToDeskTop As ToolStripMenuItem
	Private WithEvents mnuNewBROperGroup As ToolStripMenuItem
	Private WithEvents mnuNewGroup As ToolStripMenuItem
	Private WithEvents mnuNewBROper As ToolStripMenuItem
    Private WithEvents mnuCreateDebtCoverBROper As ToolStripMenuItem
	Private WithEvents mnuFind As ToolStripMenuItem
	Private WithEvents mnuPreview As ToolStripMenuItem
	Private WithEvents mnuDelete As ToolStripMenuItem

	''' <summary>
	''' Filled lazily by BROperGroup(). GetAutoNumber reads this field directly, so it relies on
	''' BROperGroup() having loaded it first, as BROperInicialization does on the line before its
	''' call.
	''' </summary>
	Private mvarBROperGroup As OperGroupUIO
	Private mvarBROperBRRecord As BROperRecord
    Private mvarBROperPaymentPlan As BROperPaymentPlan
	''' <summary>
	''' Last counter value handed out by GetAutoNumber. A call with mIncrease 0 resets it to the
	''' stored counter, and any other call adds one locally: a stored value of 41 gives 41, then 42,
	''' 43 on the next calls.
	''' </summary>
	Private mLocalIncrease As Long = 0


	''' <summary>
	''' Separator between the parts of the group's ANMask; GetAutoNumber joins the generated parts
	''' back together with "-".
	''' </summary>
	Private Const conDelimiter As String = "_"
	Private Const conAN_KEY_DATE As String = "Date"
	Private Const conAN_KEY_USERPREFIX As String = "UserPrefix"
	''' <summary>
	''' Field name of the numeric counter written next to the formatted Number.
	''' </summary>
	Private Const conAN_KEY_AUTONUMBER As String = "AutoNumber"
	Private Const conAN_KEY_PREFIX As String = "Prefix"

    ''' <summary>
    ''' Shared by all instances and built on the first full Read only; later reads of any instance
    ''' reuse the same collection.
    ''' </summary>
    Private Shared colBCSources As Collection


    Public Sub New()
        ViewMode = BCSystem2007.ViewMode.GetViewMode
    End Sub

    ''' <summary>
    ''' The clicked row's OIDR is used both as OIDR and as form selector; nothing is shown when
    ''' PrepareBCObjectForDesktop returns Nothing, either for the excluded types or when the object
    ''' failed to load.
    ''' </summary>
    Private Sub mnuToDeskTop_Click(sender As Object, e As System.EventArgs) Handles mnuToDeskTop.Click
		Dim frm As BCViews.BCBaseUC
		frm = PrepareBCObjectForDesktop(mvarClickedDataRow("OIDR"))
		If frm Is Nothing Then Exit Sub
		BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = frm})
	End Sub

	''' <summary>
	''' The mnuToDeskTop check makes this run once per instance, so GetMenu reuses the same item
	''' objects and their handlers stay wired.
	''' </summary>
	Private Sub CreateMenuItems()
		If mnuToDeskTop IsNot Nothing Then Exit Sub
		mnuToDeskTop = New ToolStripMenuItem(My.Resources.Resources.con_mnuToDeskTop)
		mnuNewGroup = New ToolStripMenuItem(My.Resources.BROper_mnuGroupNew)
		mnuNewBROperGroup = New ToolStripMenuItem(My.Resources.BROper_mnuBRGroupNew)
        mnuNewBROper = New ToolStripMenuItem(My.Resources.BROper_mnuNewBROper)
        mnuCreateDebtCoverBROper = New ToolStripMenuItem("Skolų dengimas po konvertavimo")
		mnuFind = New ToolStripMenuItem(My.Resources.Resources.con_mnu_Find)
		mnuPreview = New ToolStripMenuItem(My.Resources.con_mnu_Preview)
		mnuDelete = New ToolStripMenuItem(My.Resources.Resources.con_mnuDelete)
	End Sub

	''' <summary>
	''' Inserts items at the top of the caller's collection at a growing offset, so they appear in
	''' insertion order ahead of the existing entries. Permissions come from the key "CBROperRights"
	''' plus the row's Settings value. When the node has no row, only Find and Preview are inserted.
	''' </summary>
	Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
		CreateMenuItems()

		mvarClickedBCNode = BCTreeViewNode
		mvarClickedDataRow = BCTreeViewNode.Row


		Dim objBCBROperPermission As BCSystem2007.BCSecurity.BCPermissionShort
		' The permission is fetched only for a row; the row-less branch never reads it.
		If mvarClickedDataRow IsNot Nothing Then objBCBROperPermission = BCMainUI.BCSecurity.GetPermissionShort("CBROperRights" & mvarClickedDataRow("Settings"), "")

		Dim intMenuInsertOffset As Integer = 0

        If mvarClickedDataRow Is Nothing Then
            mnuMain.Insert(intMenuInsertOffset, mnuFind) : intMenuInsertOffset += 1
            mnuMain.Insert(intMenuInsertOffset, mnuPreview) : intMenuInsertOffset += 1
        Else
            mnuMain.Insert(intMenuInsertOffset, mnuToDeskTop) : intMenuInsertOffset += 1
            mnuToDeskTop.Enabled = objBCBROperPermission.IsSelect

            mnuMain.Insert(intMenuInsertOffset, New ToolStripSeparator) : intMenuInsertOffset += 1

            If objBCBROperPermission.IsInsert = True Then
                ' Types in the first Case list get no creation items (its body is empty); the
                ' three types in the second list get New, debt cover and Find; any other type
                ' falls through and gets none.
                Select Case mvarClickedDataRow("OType")
                    Case "O0201501", "O0201502", "O0201503", "O0201504", "O0201505", "O1000100"
					Case "O0201500", "O0300100", "O0400100"
                        mnuMain.Insert(intMenuInsertOffset, mnuNewBROper) : intMenuInsertOffset += 1
                        mnuNewBROper.Enabled = objBCBROperPermission.IsInsert

                        mnuMain.Insert(intMenuInsertOffset, mnuCreateDebtCoverBROper) : intMenuInsertOffset += 1
                        mnuCreateDebtCoverBROper.Enabled = objBCBROperPermission.IsInsert

                        mnuMain.Insert(intMenuInsertOffset, mnuFind) : intMenuInsertOffset += 1
                End Select
            End If

            ' The separator is added for every row, while Delete follows only when the row's
            ' permission allows deletion.
            mnuMain.Insert(intMenuInsertOffset, New ToolStripSeparator) : intMenuInsertOffset += 1
            If objBCBROperPermission.IsDelete = True Then
                mnuMain.Insert(intMenuInsertOffset, mnuDelete) : intMenuInsertOffset += 1
            End If
        End If
        Return mnuMain
	End Function

	''' <summary>
	''' A new operation takes its group ID and OType from the parent node; a node without a parent
	''' gives group 0 and the clicked node's own OType.
	''' </summary>
	Private Sub mnuNewBROper_Click(sender As Object, e As System.EventArgs) Handles mnuNewBROper.Click
		Dim mvar As BCViews.BCTreeNode = mvarClickedBCNode.Parent
        If mvar Is Nothing = False Then
            AddNewItem(mvar.Row("ID"), My.Resources.BROper_mnuNewBROper, mvar.Row("OType"))
        Else
            AddNewItem(0, My.Resources.BROper_mnuNewBROper, mvarClickedBCNode.Row("OType"))
        End If
	End Sub

	Private Sub mnuDelete_Click(sender As Object, e As System.EventArgs) Handles mnuDelete.Click
		DeleteBCObject(mvarClickedBCNode, True)
	End Sub

	Private Sub mnuFind_Click(sender As Object, e As System.EventArgs) Handles mnuFind.Click
		FindBROper()
	End Sub


	''' <summary>
	''' Shows the find dialog, then loads matches through the base list call directly, so the
	''' override's user and date-range wrapping is not applied. The search text becomes the second
	''' quoted parameter with quotes doubled: O'Neil gives "'','O''Neil'". A list error ends
	''' silently.
	''' </summary>
	Friend Sub FindBROper()
		Using BCFind As New BCViews.BCFind
		With BCFind
			.BCObjectUIO = Me
			.ShowCheckBoxes = False
			.ShowDialog()
			If .PressOk = False Then Exit Sub
			Dim strParams As String
			strParams = String.Format("'','{0}'", .FindString.Replace("'", "''"))

			Dim mvarBo As BOResult = MyBase.GetBCObjectList(strParams)
			With mvarBo
				If .ErrCode <> 0 Then Exit Sub
			End With

			' The result table goes to the tree refresh with no target node and the search text.
			BCMainUI.RaiseEventRefreshNode(Nothing, mvarBo.Ds.Tables(0), .FindString)
		End With
		End Using
	End Sub

	''' <summary>
	''' Opens a blank operation form, stores the group ID, decides from the group's ANMask whether
	''' to autonumber, initializes the fields and sets the caption before posting it to the desktop.
	''' OType is passed on as FOIDR, whose first eight characters choose the form.
	''' </summary>
	Friend Sub AddNewItem(ByVal GroupID As Integer, ByVal Preview As String, Optional ByVal OType As String = "")
		Dim frm = PrepareBCObjectForDesktop("O0201500", OType)
        If frm Is Nothing Then Exit Sub

		Dim boolHasAutonumber As Boolean
		'Sustatyti pagal grupe autonumeracija
		frm.BCObjectUIO.Fields.Item("BROperGroupID") = GroupID
		Dim mvarGrp = BCMainUI.GetObjectUIOtemp("O0201400" & GroupID.ToString, False)
		' Any non-empty ANMask turns autonumbering on; an empty mask leaves Serija and Number
		' unset.
		boolHasAutonumber = mvarGrp.Fields("ANMask").ToString.Length > 0

		frm.BCObjectUIO.BROperInicialization(boolHasAutonumber)
		frm.BCObjectUIO.Preview = Preview
		BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = frm})

	End Sub

    Private Sub mnuCreateDebtCoverBROper_Click(sender As Object, e As EventArgs) Handles mnuCreateDebtCoverBROper.Click
        ' The group ID converts to a digit string, so debtsCovering takes its numeric branch and
        ' creates a new operation in that group.
        debtsCovering(CInt(mvarClickedDataRow("BROperGroupID")))
    End Sub

	''' <summary>
	''' Fills defaults when ID is null (an unsaved object); for a loaded object it only rewrites
	''' LockGUID. In both cases the change-user fields are then set from the current user settings.
	''' </summary>
	Public Sub BROperInicialization(Optional ByVal boolCreateAutoNumber As Boolean = False)
		With Fields
			If .IsNull("ID") Then
				.Item("LockGUID") = Guid.NewGuid
				.Item("DateD") = Date.Today
				.Item(conAN_KEY_AUTONUMBER) = 0

				If boolCreateAutoNumber Then
                    ' Serija is copied from the group only when its SerijaIndication is true;
                    ' otherwise it is empty. Calling BROperGroup here also loads the cached group
                    ' that GetAutoNumber needs next.
                    .Item("Serija") = If(BROperGroup.Fields("SerijaIndication"), BROperGroup.Fields("Serija").ToString, String.Empty)
                    ' GetAutoNumber also writes Number and the AutoNumber field itself; the
                    ' assignment repeats its result.
                    .Item("Number") = GetAutoNumber()
                End If

				.Item("Comment") = String.Empty
				.Item("CreatedByUserName") = BCSettings.UserSettings.Name
				.Item("VATRegisterIndication") = 0

				Try
					' A failure reading the user row leaves an empty creator OIDR instead of
					' stopping the initialization.
					.Item("CreatedByUserOIDR") = BCSettings.UserSettings.Row.Item("OIDR")
				Catch ex As Exception
					.Item("CreatedByUserOIDR") = String.Empty
				End Try
				' Stored as text in the current culture's format; GetProtocol prints it back
				' unchanged.
				.Item("CreationDate") = Date.Now.ToString
			Else
				' The old value is read before the field is cleared; the field ends with that
				' value, or Guid.Empty when Item returned Nothing.
				Dim guidLockuj As Guid = If(.Item("LockGUID") Is Nothing, System.Guid.Empty, .Item("LockGUID"))
				.Item("LockGUID") = DBNull.Value
				.Item("LockGUID") = guidLockuj
			End If

			' Runs for new and loaded objects alike; with no user row loaded, the user fields are
			' set to empty strings.
			If Not BCSettings.UserSettings.Row Is Nothing Then
				.Item("ChangedByUserName") = BCSettings.UserSettings.Name
				.Item("ChangedByUserOIDR") = BCSettings.UserSettings.Row.Item("OIDR")
				.Item("CreatedByUserOIDR") = BCSettings.UserSettings.Row.Item("OIDR")
			Else
				.Item("CreatedByUserOIDR") = String.Empty
				.Item("ChangedByUserName") = String.Empty
				.Item("ChangedByUserOIDR") = String.Empty
			End If
		End With
	End Sub

	''' <summary>
	''' Loads the group once, keyed by "O0201400" plus BROperGroupID, and returns Nothing while the
	''' ID is null. A later change of BROperGroupID does not reload the cached group.
	''' </summary>
	Public Function BROperGroup() As OperGroupUIO
		If mvarBROperGroup Is Nothing AndAlso Fields.IsNull("BROperGroupID") = False Then
			mvarBROperGroup = BCMainUI.GetObjectUIO("O0201400" & Fields("BROperGroupID"), True)
		End If
		BROperGroup = mvarBROperGroup
	End Function

	Public Function BROperBRRecord() As BROperRecord
		' The record receives the store collection held at its first creation, so both work on the
		' same entries.
		If mvarBROperBRRecord Is Nothing Then mvarBROperBRRecord = New BROperRecord With {.BRPropertiesStore = _BROperPropertiesStore, .BROper = Me}
		Return mvarBROperBRRecord
	End Function

	''' <summary>
	''' Returns code 0 when the warning is switched off in settings or when the store holds no
	''' contract addressee. Otherwise it reads ContractTotalSums for the first contract entry and
	''' returns code 4 with a message when TradeCommonSum exceeds ContractTotalSum: 1200.5 against
	''' 1000 reports 200.50. A failed read passes its own error code on.
	''' </summary>
	Public Function CheckContractSum() As BOResultCommon
		Dim mBo As BOResult
		Dim mCtr As BCSystem2007.BCObjectUIO
		Dim contractTotalSumOver As Decimal

		If BCSystem2007.BCSystem.BCSettings.GetBCSettings("Contract", "IsShowMessageForContractSumOver") = "0" Then
			Return New BOResultCommon With {.ErrCode = 0}
		End If

		If BROperBRRecord.AdditionalAddressee_IsExist("O3010100") = False Then
			Return New BOResultCommon With {.ErrCode = 0}
		End If

		Dim contractStruct As structBRProperty = BROperBRRecord.AdditionalAddressee_Get("O3010100")(0)
		mCtr = BCMainUI.GetObjectUI("O3010100")

		mBo = mCtr.Properties("ContractTotalSums", contractStruct.FOIDR)
		If mBo.ErrCode <> 0 Then Return New BOResultCommon With {.ErrCode = mBo.ErrCode, .ErrDescription = mBo.ErrDescription}


		contractTotalSumOver = mBo.Row.Item("TradeCommonSum") - mBo.Row.Item("ContractTotalSum")
		If contractTotalSumOver > 0 Then
			Return New BOResultCommon With {.ErrCode = 4, .ErrDescription = String.Format("Sutarties Nr. {0} vertė viršyta {1:#0.00} {2}!", mBo.Row.Item("ContractName"), contractTotalSumOver, mBo.Row.Item("CurrencyName"))}
		End If

		Return New BOResultCommon With {.ErrCode = 0}
	End Function

	''' <summary>
	''' Returns empty for an object without OIDR. Blank user names print as "sa"; the correction
	''' part is appended only when CorrectionDate parses as a date, giving text such as "Dokumentą
	''' sukūrė: sa (…), koregavo: …".
	''' </summary>
	Public Function GetProtocol() As String
		With Fields
			If .Item("OIDR").ToString.Length = 0 Then Return String.Empty

			GetProtocol = "Dokumentą sukūrė: "
			If .Item("CreatedByUserName").ToString.Trim.Length = 0 Then
				GetProtocol &= "sa"
			Else
				GetProtocol &= .Item("CreatedByUserName").ToString.Trim
			End If
			GetProtocol &= String.Format(" ({0})", .Item("CreationDate").ToString)
			If IsDate(.Item("CorrectionDate")) = True Then
				GetProtocol &= ", koregavo: "
				If .Item("ChangedByUserName").ToString.Trim.Length = 0 Then
					GetProtocol &= "sa"
				Else
					GetProtocol &= .Item("ChangedByUserName").ToString.Trim
				End If
				GetProtocol &= String.Format(" ({0})", .Item("CorrectionDate").ToString)
			End If
		End With
	End Function

    ''' <summary>
    ''' Created on first use and bound to this operation; later calls return the same plan object.
    ''' </summary>
    Public Function BROperPaymentPlan() As BROperPaymentPlan
        If mvarBROperPaymentPlan Is Nothing Then
            mvarBROperPaymentPlan = New BROperPaymentPlan With {.BROper = Me}
        End If
        Return mvarBROperPaymentPlan
    End Function

    ''' <summary>
    ''' An empty plan is skipped. When no plan row has a null Suma, a message is shown; it does not
    ''' stop PrepareForSave, so the save continues.
    ''' </summary>
    Private Sub PrepareForSavePaymentPlan()
        If Ds.Tables("BROperPaymentPlan").Select.Length = 0 Then Exit Sub
        If Ds.Tables("BROperPaymentPlan").Select("Suma is null").Length = 0 Then
            BCMainUI.MessageError("Nenustatyta galutinio apmokėjimo data!")
        End If
    End Sub

	''' <summary>
	''' Returns empty when the group has no mask, no user row is loaded, the counter query fails or
	''' returns no rows; in those cases Number and AutoNumber keep their values. Otherwise each mask
	''' part is formatted with the counter, group prefix, template, date format, operation date and
	''' user prefix, and the parts are joined with "-".
	''' </summary>
	Public Function GetAutoNumber(Optional ByVal mIncrease As Integer = 0) As String
		Dim intIndex As Integer
		Dim mColumns As Object
		Dim longAutoNumber As Long, longUserID As Long
		Dim strUserPrefix As String
		Dim strAutoNumber As String = String.Empty
		Dim mvarDataRows As DataRowCollection

		If mvarBROperGroup.Fields("ANMask").ToString.Length = 0 Then Return String.Empty
		If BCSystem2007.BCSystem.BCSettings.UserSettings.Row Is Nothing Then Return String.Empty

		With BCSystem2007.BCSystem.BCSettings.UserSettings.Row
			longUserID = .Item("ID")
			strUserPrefix = .Item("UserPref").ToString
		End With

		With Fields
			'Maximali sekos reiksme
			BCObjectErrorResult = MyBase.Properties("GetAutoNumber", String.Format("{0},{1},'','1','{2}'", .Item("BROperGroupID"), longUserID, Me.OType))
			If BCObjectErrorResult.ErrCode <> 0 Then Return String.Empty
			mvarDataRows = BCObjectErrorResult.Rows
		End With

		If mvarDataRows.Count = 0 Then Return String.Empty
		With mvarDataRows.Item(0)
			If mIncrease = 0 Then
				longAutoNumber = .Item(conAN_KEY_AUTONUMBER)
				mLocalIncrease = longAutoNumber
			Else
				mLocalIncrease += 1
				longAutoNumber = mLocalIncrease
			End If
		End With

		With mvarBROperGroup.Fields
			' A mask with three parts separated by "_" yields three formatted values, so the
			' result looks like "a-b-c".
			mColumns = Split(.Item("ANMask"), conDelimiter)

			For intIndex = 0 To UBound(mColumns)
				If strAutoNumber.Length > 0 Then strAutoNumber &= "-"
				strAutoNumber &= BCSystem2007.BCFunctions.GetAutoNumberValue(mColumns(intIndex), longAutoNumber, .Item("ANPrefix"), Fields.Item("DateD"), BCSettings.UserSettings.Row, strUserPrefix, .Item("ANTemplate"), .Item("ANDateFormat").ToString)
			Next intIndex
		End With

		With Fields
			' Both the counter and the formatted text are written back, so the caller's return
			' value and the fields agree.
			.Item(conAN_KEY_AUTONUMBER) = longAutoNumber
			.Item("Number") = strAutoNumber
		End With

		Return strAutoNumber
	End Function

	''' <summary>
	''' Intercepts "ShowDebtsConvertingCover" in any letter case and sends the first parameter to
	''' debtsCovering; all other names go to the base class.
	''' </summary>
	Public Overrides Function Methods(ByVal PropertyName As String, ByVal ParamArray Params() As Object) As DalriVan.BOResultCommon
		Dim BCFunctionName As String = PropertyName.ToUpper
		If BCFunctionName = "ShowDebtsConvertingCover".ToUpper Then
            debtsCovering(Params(0))
            Return New BOResultCommon With {.ErrCode = 0}
        End If
        Return MyBase.Methods(PropertyName, Params)
	End Function

	''' <summary>
	''' Same interception for the single-parameter overload, which passes its parameter's text form.
	''' </summary>
	Public Overrides Function Methods(ByVal PropertyName As String, ByVal Params As Object) As DalriVan.BOResult
		Dim BCFunctionName As String = PropertyName.ToUpper
		If BCFunctionName = "ShowDebtsConvertingCover".ToUpper Then
            debtsCovering(Params.ToString)
            Return New BOResult With {.ErrCode = 0}
		End If
		Return MyBase.Methods(PropertyName, Params)
	End Function

	Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BOResult
        ' The caller's Params become only the first quoted value of the final string built by
        ' GetBCObjectListParemeters.
        Return MyBase.GetBCObjectList(GetBCObjectListParemeters(Params, DataRow).Params, DataRow)
	End Function

	''' <summary>
	''' In period mode the range is the view's From and To dates; otherwise it runs from today minus
	''' ViewDays, for example 30 days back, to the last date of year 9999, so there is no upper
	''' bound in practice. The string has four quoted values: Params, user name, from and to.
	''' </summary>
	Function GetBCObjectListParemeters(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BCParameters Implements IAsyncGetObjectListParameters.GetBCObjectListParemeters
		GetBCObjectListParemeters = New BCParameters
		Dim DateFrom As Date
		Dim DateTo As Date

		If ViewMode.boolByPeriod Then
			DateFrom = ViewMode.DateFrom
            DateTo = ViewMode.DateTo
        Else
            DateFrom = DateAdd("d", -(ViewMode.ViewDays), Date.Today)
            DateTo = #12/31/9999#
        End If

        GetBCObjectListParemeters.Params = String.Format("'{0}','{1}','{2}','{3}'", Params, BCSettings.UserSettings.Name, DateFrom.ToUniversalSQLDateString(""), DateTo.ToUniversalSQLDateString(""))
        GetBCObjectListParemeters.OID = "O0201400"
	End Function

    ''' <summary>
    ''' A light read calls the base Read without dependent sources and leaves the addressee store as
    ''' it was. A full read loads the dependent tables and then rebuilds the store from
    ''' BRProperties.
    ''' </summary>
    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
        If boolWithoutDependedSources = True Then
            Return MyBase.Read(False)
        Else
            ' Built once and kept in the Shared field; all later full reads pass the same
            ' collection to the base Read.
            If colBCSources Is Nothing Then
                colBCSources = New Collection
                Dim objBCSource As New BCSource
                With objBCSource
                    .Table = "BR"
                    .StProcedure = "GetBR OIDR"
                    .ParentTable = "BROper"
                    .PrimaryKey = "GUID"
                    .ForeignKey = "BROperGUID"
                    colBCSources.Add(objBCSource)

                    objBCSource = New BCSource
                    .Table = "BRProperties"
                    .StProcedure = "GetBRProperties OIDR"
                    .ParentTable = "BR"
                    .PrimaryKey = "GUID"
                    .ForeignKey = "BRGUID"
                    .NotCreateConstraint = True
                    colBCSources.Add(objBCSource)

                    objBCSource = New BCSource
                    .Table = "RequiredAddr"
                    .StProcedure = "GetBRRequiredAddr OIDR"
                    .ParentTable = "BR"
                    .PrimaryKey = "BRTemplateAccID"
                    .NotCreateConstraint = True
                    .ForeignKey = "AccID"
                    .boolReadOnly = True
                    colBCSources.Add(objBCSource)

                    objBCSource = New BCSource
                    .Table = "BROperPaymentPlan"
                    .StProcedure = "GetBRPlanPayments OIDR"
                    .NotCreateRelation = True
                    colBCSources.Add(objBCSource)

                    objBCSource = New BCSource
                    .Table = "BRCurrency"
                    .StProcedure = "GetBRCurrency OIDR"
                    .NotCreateRelation = True
                    colBCSources.Add(objBCSource)
                End With
            End If

            Dim mvarResult As BOResult = MyBase.Read(colBCSources)

            ' Rebuilding here keeps the store matched to the BRProperties rows just loaded, which
            ' Save later relies on.
            AddAllAddresseeToStore()

            Return mvarResult
        End If
    End Function

	''' <summary>
	''' Creates a fresh instance carrying this instance's OID. An empty OIDR means a new object,
	''' addressed by the OID alone. Returns Nothing when setting the OID or reading fails, or when a
	''' full OIDR (over eight characters) produced no Fields; a short OIDR gets the new-operation
	''' caption.
	''' </summary>
	Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
		Dim mvar As BROperUIO = New BROperUIO
		With mvar
			.OID = OID
			If .BCObjectErrorResult.ErrCode <> 0 Then Return Nothing
			If OIDR.Length > 0 Then
				.OIDR = OIDR
			Else
				.OIDR = OID
			End If
		End With
		With mvar.Read(boolWithoutDependedSources)
			If .ErrCode <> 0 Then Return Nothing
		End With
		If mvar.OIDR.Length > 8 AndAlso mvar.Fields Is Nothing Then Return Nothing
		If mvar.OIDR.Length < 9 Then mvar.Preview = My.Resources.BROper_mnuNewBROper

		Return mvar
	End Function

    Public Overrides Function Save(ds1 As System.Data.DataSet, ExternalTransaction As System.Data.SqlClient.SqlTransaction) As DalriVan.BOResult
        PrepareForSave()
        Return MyBase.Save(ds1, ExternalTransaction)
    End Function

    Public Overrides Function Save(Optional ds1 As System.Data.DataSet = Nothing) As DalriVan.BOResult
        PrepareForSave()
        Return MyBase.Save(ds1)
    End Function

    Public Overrides Function Save(BCObjectUIO As BCSystem2007.BCObjectUIO, ObjectOrder As BCSystem2007.BCObjectUIO.enumObjectOrder) As DalriVan.BOResult
        PrepareForSave()
        Return MyBase.Save(BCObjectUIO, ObjectOrder)
    End Function

    ''' <summary>
    ''' All three Save overloads run this first. It copies required addressees into template lines,
    ''' stamps CorrectionDate and the user who saves (as BROperInicialization does for a new one),
    ''' and checks the payment plan.
    ''' </summary>
    Private Sub PrepareForSave()
        AddRequiredAddresseeFromStore()

        Fields.Item("CorrectionDate") = Date.Now.ToString
        Fields.Item("ChangedByUserName") = BCSettings.UserSettings.Name
        Fields.Item("ChangedByUserOIDR") = BCSettings.UserSettings.Row.Item("OIDR")

        PrepareForSavePaymentPlan()
    End Sub

	Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
		' A single identifier serves as both OIDR and the form selector.
		Return PrepareBCObjectForDesktop(OIDR, OIDR)
	End Function

	''' <summary>
	''' The object is loaded before the type check, so the five excluded types still trigger a read.
	''' FOIDR needs at least eight characters, since Substring(0, 8) throws on a shorter string.
	''' </summary>
	Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String, ByVal FOIDR As String) As Object
		Dim mvar As Object = Nothing
		Dim mBROperUIO As BROperUIO = GetBCObject(OIDR, FOIDR)

        Select Case FOIDR.Substring(0, 8)
            Case "O0201501", "O0201502", "O0201503", "O0201504", "O0201505"
                Return Nothing
            Case Else
                mvar = New frmBROperGeneral
        End Select

		mvar.BCObjectUIO = mBROperUIO
		' A failed load leaves BCObjectUIO as Nothing, and no form is returned.
		If mvar.BCObjectUIO Is Nothing Then Return Nothing

		Return mvar
	End Function

	''' <summary>
	''' Every OType gets the "BRoper" key and an empty EIcon.
	''' </summary>
	Public Overrides Function GetIconKey(ByVal OType As String) As DalriVan.BCIcons
		GetIconKey = New BCIcons With {.EIcon = String.Empty}
		Select Case OType
			Case "C0201500"
				GetIconKey.Icon = "BRoper"
			Case Else
				GetIconKey.Icon = "BRoper"
		End Select
	End Function

	''' <summary>
	''' Rows without a FOIDR column or with a FOIDR under nine characters get "BRoper". A row whose
	''' FOIDR starts with O1000100 uses its DocumentTypeCode as the icon key, so a code "X" gives
	''' icon "X"; any other FOIDR gets "BRoper".
	''' </summary>
	Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
		GetIconKey = New BCIcons With {.EIcon = String.Empty}
		If Row.Table.Columns.Contains("FOIDR") Then
			If Row("FOIDR").ToString.Length < 9 Then
				GetIconKey.Icon = "BRoper"
				Exit Function
			End If
		Else
			GetIconKey.Icon = "BRoper"
			Exit Function
		End If

        Select Case Row("FOIDR").ToString.Substring(0, 8)
            Case "O1000100"         'Dokumentai apmokėti
                GetIconKey.Icon = Row("DocumentTypeCode")
            Case Else
                GetIconKey.Icon = "BRoper"
        End Select
	End Function

	Public Overrides Function GetIconKey() As DalriVan.BCIcons
		' Uses this object's own Fields row with the row overload.
		Return GetIconKey(Fields)
	End Function

#Region "TEMPLATE OR NOT"
    ''' <summary>
    ''' Returns a line with placeholder accounts "?" and zero sum, linked to this operation by its
    ''' GUID; it is not added to the BR table, so the caller must add it.
    ''' </summary>
    Public Function AddBRRecordWithoutTemplate() As DataRow
		AddBRRecordWithoutTemplate = Ds.Tables("BR").NewRow

		With AddBRRecordWithoutTemplate
			.Item("GUID") = Guid.NewGuid
			.Item("BROperGUID") = Fields.Item("GUID")
			.Item("RestoringSign") = 1
			.Item("TradeOperationType") = 0
			.Item("VATTariff") = 0
			.Item("VATReversed") = False
			.Item("AccountD") = "?"
			.Item("AccountC") = "?"
			.Item("SumA") = 0
			.Item("DateD") = Fields.Item("DateD")
		End With
    End Function

    ''' <summary>
    ''' Template rows that share a GUID form one BR line, and a new line starts whenever the GUID
    ''' differs from the previous row's. Rows must therefore come sorted by GUID, or a GUID seen
    ''' again later creates a second line. The sum is Factor times dSum rounded to two places: 0.21
    ''' × 100 gives 21.00, one third of 100 gives 33.33. The whole BR table is returned, not only
    ''' the new lines.
    ''' </summary>
    Public Function AddBRRecordsViaTemplate(ByVal dtTemplate As DataTable, dSum As Decimal) As DataTable
        Dim dr As DataRow
        Dim mvarCurrentGuid As String = String.Empty
        Dim strGUID As String
        Dim mrTemplate As DataRow
        For Each mrTemplate In dtTemplate.Rows
            strGUID = mrTemplate.Item("GUID").ToString
            If mvarCurrentGuid <> strGUID Then
                dr = Ds.Tables("BR").NewRow
                With dr
                    .Item("GUID") = Guid.NewGuid
                    .Item("BROperGUID") = Fields.Item("GUID")
                    .Item("RestoringSign") = 1
                    .Item("TradeOperationType") = 0
                    .Item("VATTariff") = 0
                    .Item("VATReversed") = False
                    .Item("VATIndication") = 0
                    .Item("VATFlag") = 0
                    .Item("AccountD") = mrTemplate.Item("AccountD")
                    .Item("AccountC") = mrTemplate.Item("AccountC")
                    .Item("SumA") = BCSystem2007.BCFunctions.Round(mrTemplate.Item("Factor") * dSum, 2)
                    .Item("DateD") = Fields.Item("DateD")
                    ' Takes the ID of the first template row in each GUID run.
                    .Item("BRTemplateAccID") = mrTemplate.Item("ID")
                    .Item("BRTemplateOIDR") = mrTemplate.Item("BRTemplateOIDR")
                End With
                mvarCurrentGuid = strGUID
                Ds.Tables("BR").Rows.Add(dr)
            End If

            ' Always true once the block above has run, so every template row, the first and the
            ' repeated ones, registers its required addressee.
            If mvarCurrentGuid = strGUID Then
                FillBRTemplateAddressee(mrTemplate)
            End If
        Next
        AddBRRecordsViaTemplate = Ds.Tables("BR")
    End Function

    ''' <summary>
    ''' Adds the line to the BR table at once. With a null BRTemplateAccID,
    ''' AddRequiredAddresseeFromStore skips it on save.
    ''' </summary>
    Public Function CreateNewBR(ByVal Debit As String, ByVal Credit As String, ByVal SumA As Decimal, ByVal DateD As Date, ByVal comment As String) As DataRow
        CreateNewBR = Ds.Tables("BR").NewRow

        With CreateNewBR
            .Item("GUID") = Guid.NewGuid
            .Item("BROperGUID") = Fields.Item("GUID")
            .Item("RestoringSign") = 1
            .Item("TradeOperationType") = 0
            .Item("VATTariff") = 0
            .Item("VATIndication") = 0
            .Item("VATFlag") = 0
            .Item("AccountD") = Debit
            .Item("AccountC") = Credit
            .Item("SumA") = SumA
            .Item("DateD") = DateD
            .Item("Info") = comment
            .Item("BRTemplateAccID") = DBNull.Value
        End With
        Ds.Tables("BR").Rows.Add(CreateNewBR)
    End Function

    ''' <summary>
    ''' Adds one RequiredAddr row per template row unless a matching one exists. With a null FOID
    ''' the check uses AccID alone, so any existing row for that AccID blocks it; otherwise AccID,
    ''' FOID and Sign must all match.
    ''' </summary>
    Private Sub FillBRTemplateAddressee(ByRef BRRow As DataRow)
        Dim strFilter As String = String.Empty
        If BRRow.IsNull("FOID") Then
            strFilter = String.Format("AccID={0}", BRRow.Item("ID").ToString)
        Else
            'AccID = 32751 and FOID='O0000100' and Sign=-1
            strFilter = String.Format("AccID={0} AND FOID='{1}' AND Sign={2}", BRRow.Item("ID").ToString, BRRow.Item("FOID"), BRRow.Item("Sign"))
        End If

        If Ds.Tables("RequiredAddr").Select(strFilter).Length > 0 Then Exit Sub

        ' The stored FOID may be null, which marks a template line that needs no addressee.
        Dim dr As DataRow = Ds.Tables("RequiredAddr").NewRow
        With dr
            .Item("BRTemplateAccGUID") = BRRow.Item("GUID")
            .Item("FOID") = BRRow.Item("FOID")
            .Item("Sign") = BRRow.Item("Sign")
            .Item("AccID") = BRRow.Item("ID")
        End With
        Ds.Tables("RequiredAddr").Rows.Add(dr)
    End Sub
#End Region

    Private _boolShowBROperForm As Boolean
    ''' <summary>
    ''' Keeps the flag on the instance, then asks the main UI to show this object modally.
    ''' </summary>
    Public Sub ShowBROperModal(Optional boolShowBROperForm As Boolean = False)
        _boolShowBROperForm = boolShowBROperForm
        BCMainUI.ShowBCObjectModal(Me, Nothing)
    End Sub


    ''' <summary>
    ''' A numeric parameter is a group ID: a new operation is created in that group and initialized.
    ''' Any other text is an operation OIDR to load. Cancelling the dialog saves nothing; after a
    ''' successful save the operation is put on the desktop, and a failed save shows its error and
    ''' stops.
    ''' </summary>
    Private Sub debtsCovering(Parameter As String)
        Dim mvarBroper As BROperUIO
        Dim intBrOperGroupID As Integer = 0

        If IsNumeric(Parameter) = True Then
            intBrOperGroupID = CInt(Parameter)
            mvarBroper = GetBCObject(String.Empty)
            If mvarBroper Is Nothing Then Exit Sub

            ' Set before initialization so BROperGroup() can find the group for the series and
            ' autonumber.
            mvarBroper.Row.Item("BROperGroupID") = intBrOperGroupID

            Dim mvarGrp = BCMainUI.GetObjectUIOtemp("O0201400" & intBrOperGroupID.ToString, True)
            Dim boolHasAutonumber As Boolean = mvarGrp.Fields("ANMask").ToString.Length > 0
            mvarBroper.BROperInicialization(boolHasAutonumber)
        Else
            mvarBroper = GetBCObject(Parameter.ToString)
            If mvarBroper Is Nothing Then Exit Sub
        End If

        Using uiDialog As New broperCoverDebtsDialog With {.BROper = mvarBroper}
            If uiDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
                If intBrOperGroupID > 0 Then
                    ' Only new operations get the account and the fixed suffix text appended to
                    ' Number, and the dialog's date; Trim drops the leading space when Number was
                    ' empty.
                    mvarBroper.Row.Item("Number") = String.Concat(mvarBroper.Row.Item("Number").ToString, String.Format(" {0} Skolų dengimas po konvertavimo", uiDialog.Account)).Trim
                    mvarBroper.Row.Item("DateD") = uiDialog.dataDebt
                End If

                With mvarBroper.Save()
                    If .ErrCode <> 0 Then
                        BCMainUI.MessageError(.ErrDescription)
                        Exit Sub
                    End If
                End With
            Else
                Exit Sub
            End If
        End Using
        BCMainUI.PutBCObjectToDesktop(mvarBroper.OIDR, False)
    End Sub


    Private _PrintableDocumentTags As BCSystem2007.documentTags
    ''' <summary>
    ''' The base tags are fetched on the first Get only, with that call's IsOnlyDescription. A
    ''' description-only call returns early once the "O0201500" plain tags are present; every other
    ''' call adds both tag sets to the cached object again, bound to the current Fields and BR rows.
    ''' </summary>
    Public Overrides ReadOnly Property PrintableDocumentTags(Optional ByVal IsOnlyDescription As Boolean = False) As BCSystem2007.documentTags
        Get
            If _PrintableDocumentTags Is Nothing Then
                _PrintableDocumentTags = MyBase.PrintableDocumentTags(IsOnlyDescription)
            End If

            'Idetas sprendimas
            If IsOnlyDescription AndAlso _PrintableDocumentTags.ContainsPlainTags("O0201500") Then Return _PrintableDocumentTags

            AddPlaneTags()
            AddTableTags(IsOnlyDescription)

            Return _PrintableDocumentTags
        End Get
    End Property

    ''' <summary>
    ''' Header tags read from this object's Fields row under the key "O0201500"; the date is printed
    ''' as yyyy-MM-dd.
    ''' </summary>
    Private Sub AddPlaneTags()
        Dim plainTags = New Collection(Of BCSystem2007.documentTag) From {
            New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Description_BROper_EntryNumber, .FieldName = "Number"},
            New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Description_BROper_EntryDate, .FieldName = "DateD", .Format = "yyyy-MM-dd"},
            New BCSystem2007.documentTag With {.Description = My.Resources.conTAG_Description_BROper_EntryComment, .FieldName = "Comment"}
        }
        _PrintableDocumentTags.AddPlainTags(New BCSystem2007.documentPlainTags With {.Key = "O0201500", .Description = My.Resources.conTAG_PlainTags_Description_BROper, .plainTags = plainTags, .plainTagsRow = Fields})
    End Sub

    ''' <summary>
    ''' One table row per BR line. Addressee columns are resolved through GetProperty, with sign "1"
    ''' for the debit side and "-1" for the credit side.
    ''' </summary>
    Private Sub AddTableTags(IsOnlyDescription As Boolean)
        Dim tableRowsTags = New Collection(Of BCSystem2007.documentTag) From {
            New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_TransactionDate, .FieldName = "DateD", .Format = "yyyy-MM-dd"},
            New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_Debit, .FieldName = "AccountD"},
            New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_Credit, .FieldName = "AccountC"},
            New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_TransactionValue, .FieldName = "SumA", .Format = "#0.00"},
            New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_TransactionComment, .FieldName = "Info"},
                    New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_D_CurrencyValue, .FieldName = "CurrSumD"},
                    New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_D_Currency, .FieldName = "CurrCodeD"},
                    New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_D_CurrencyRate, .FieldName = "CurrRateD"},
            New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_D_A_Account, .FieldName = "O0000500", .ConverterParams = "1", .Converter = AddressOf GetProperty},
            New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_D_A_Bank, .FieldName = "O0000300", .ConverterParams = "1", .Converter = AddressOf GetProperty},
            New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_D_A_Entry, .FieldName = "O0201500", .ConverterParams = "1", .Converter = AddressOf GetProperty},
            New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_D_A_Customer, .FieldName = "O0001402", .ConverterParams = "1", .Converter = AddressOf GetProperty},
            New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_D_A_Company, .FieldName = "O0000100", .ConverterParams = "1", .Converter = AddressOf GetProperty},
            New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_D_A_TransactionPurpose, .FieldName = "O0001601", .ConverterParams = "1", .Converter = AddressOf GetProperty},
            New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_D_A_AdditionalPurpose, .FieldName = "O0001615", .ConverterParams = "1", .Converter = AddressOf GetProperty},
            New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_D_A_Personnel, .FieldName = "O0100100", .ConverterParams = "1", .Converter = AddressOf GetProperty},
            New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_D_A_Location, .FieldName = "O0001605", .ConverterParams = "1", .Converter = AddressOf GetProperty},
            New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_D_A_Departament, .FieldName = "O0001604", .ConverterParams = "1", .Converter = AddressOf GetProperty},
            New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_D_A_Contract, .FieldName = "O3010100", .ConverterParams = "1", .Converter = AddressOf GetProperty},
                    New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_C_CurrencyValue, .FieldName = "CurrSumC"},
                    New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_C_Currency, .FieldName = "CurrCodeC"},
                    New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_C_CurrencyRate, .FieldName = "CurrRateC"},
            New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_C_A_Account, .FieldName = "O0000500", .ConverterParams = "-1", .Converter = AddressOf GetProperty},
            New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_C_A_Bank, .FieldName = "O0000300", .ConverterParams = "-1", .Converter = AddressOf GetProperty},
            New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_C_A_Entry, .FieldName = "O0201500", .ConverterParams = "-1", .Converter = AddressOf GetProperty},
            New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_C_A_Customer, .FieldName = "O0001402", .ConverterParams = "-1", .Converter = AddressOf GetProperty},
            New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_C_A_Company, .FieldName = "O0000100", .ConverterParams = "-1", .Converter = AddressOf GetProperty},
            New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_C_A_TransactionPurpose, .FieldName = "O0001601", .ConverterParams = "-1", .Converter = AddressOf GetProperty},
            New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_C_A_AdditionalPurpose, .FieldName = "O0001615", .ConverterParams = "-1", .Converter = AddressOf GetProperty},
            New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_C_A_Personnel, .FieldName = "O0001401", .ConverterParams = "-1", .Converter = AddressOf GetProperty},
            New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_C_A_Location, .FieldName = "O0001605", .ConverterParams = "-1", .Converter = AddressOf GetProperty},
            New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_C_A_Departament, .FieldName = "O0001604", .ConverterParams = "-1", .Converter = AddressOf GetProperty},
            New BCSystem2007.documentTag With {.CellDescription = My.Resources.conTAG_Description_BROper_BR_C_A_Contract, .FieldName = "O3010100", .ConverterParams = "-1", .Converter = AddressOf GetProperty}
                }

        Dim tableRows As DataRow()
        Dim dsTable As DataSet
        tableRows = Nothing
        dsTable = Nothing
        ' In description mode, or without a BR table, rows and dataset stay Nothing so only the
        ' column descriptions are registered.
        If IsOnlyDescription = False AndAlso Ds.Tables.Contains("BR") Then
            dsTable = Ds
            tableRows = dsTable.Tables("BR").Select
        End If
        ' The key is the resource text wrapped in braces: a resource value "X" gives "{X}".
        _PrintableDocumentTags.AddTableTags(New BCSystem2007.documentTableTags With {.Key = String.Format("{{{0}}}", My.Resources.conTAG_TableTags_Description_BROperItems), .tableRowTags = tableRowsTags, .tableRows = tableRows, .ds = dsTable})
    End Sub

    ''' <summary>
    ''' Returns the ShowString of the first BRProperties row for this line, side and FOIDR prefix,
    ''' or empty when none exists. FOID "O0000500" with Params "-1" filters "BRGUID='…' AND Sign=-1
    ''' AND FOIDR LIKE 'O0000500%'". It reads this object's Ds, not dsSource.
    ''' </summary>
    Private Function GetProperty(ByVal FOID As String, ByVal Params As String, ByVal Row As DataRow, ByVal dsSource As DataSet) As String
        Dim mRows = Ds.Tables("BRProperties").Select(String.Format("BRGUID='{0}' AND Sign={1} AND FOIDR LIKE '{2}%'", Row.Item("GUID").ToString, Params, FOID))
        If mRows.Length = 0 Then Return String.Empty
        Return mRows(0).Item("ShowString").ToString
    End Function

#Region "ADDITIONAL PROPERTIES STORE"
    ''' <summary>
    ''' Addressees known for the whole operation. Full reads rebuild it;
    ''' AddRequiredAddresseeFromStore and CheckContractSum read it, both taking the first entry of a
    ''' kind.
    ''' </summary>
    Private _BROperPropertiesStore As New Collection(Of structBRProperty)
    Property BRPropertiesStore() As Collection(Of structBRProperty)
        Get
            Return _BROperPropertiesStore
        End Get
        Set(value As Collection(Of structBRProperty))
            _BROperPropertiesStore = value
        End Set
    End Property

    ''' <summary>
    ''' With a Type, an existing entry of that Type and the same FOIDR is returned unchanged. With
    ''' another FOIDR, its ShowString is taken from the argument, or from the object's Preview when
    ''' that is empty, and the entry moves to the end of the store. A new typed entry reads the
    ''' object and takes its Preview. Without a Type, entries are unique by FOIDR.
    ''' </summary>
    Function AddBRPropertiesToStore(ByVal FOIDR As String, ByVal Type As String, ByVal ShowString As String) As structBRProperty
        If Type.Length > 0 Then
            AddBRPropertiesToStore = (From p As structBRProperty In _BROperPropertiesStore Where p.Type = Type).FirstOrDefault
            If AddBRPropertiesToStore IsNot Nothing Then
                If FOIDR = AddBRPropertiesToStore.FOIDR Then Exit Function
                If ShowString.Length = 0 Then
                    With BCMainUI.GetObjectUI(FOIDR)
                        AddBRPropertiesToStore.ShowString = .Preview
                    End With
                Else
                    AddBRPropertiesToStore.ShowString = ShowString
                End If
                _BROperPropertiesStore.Remove(AddBRPropertiesToStore)
                _BROperPropertiesStore.Add(AddBRPropertiesToStore)
            Else
                AddBRPropertiesToStore = New structBRProperty
                With BCMainUI.GetObjectUIOtemp(FOIDR, False)
                    .Read()
                    AddBRPropertiesToStore.FOIDR = FOIDR
                    AddBRPropertiesToStore.ShowString = .Preview
                    AddBRPropertiesToStore.Type = Type
                End With
                _BROperPropertiesStore.Add(AddBRPropertiesToStore)
            End If
        Else
            AddBRPropertiesToStore = (From p As structBRProperty In _BROperPropertiesStore Where p.FOIDR = FOIDR).FirstOrDefault
            If AddBRPropertiesToStore IsNot Nothing Then
                Exit Function
            Else
                AddBRPropertiesToStore = New structBRProperty
                If ShowString.Length = 0 Then
                    With BCMainUI.GetObjectUIOtemp(FOIDR, False)
                        .Read()
                        AddBRPropertiesToStore.FOIDR = FOIDR
                        AddBRPropertiesToStore.ShowString = .Preview
                    End With
                Else
                    AddBRPropertiesToStore.FOIDR = FOIDR
                    AddBRPropertiesToStore.ShowString = ShowString
                End If
                _BROperPropertiesStore.Add(AddBRPropertiesToStore)
            End If
        End If
    End Function

    ''' <summary>
    ''' Keeps entries unique by FOIDR: an existing one is returned as is. A new one uses the given
    ''' ShowString, or reads the object for its Preview when the string is empty.
    ''' </summary>
    Function AddBRPropertiesToStore(ByVal FOIDR As String, ByVal ShowString As String) As structBRProperty
        AddBRPropertiesToStore = (From p As structBRProperty In _BROperPropertiesStore Where p.FOIDR = FOIDR).FirstOrDefault
        If AddBRPropertiesToStore Is Nothing Then
            AddBRPropertiesToStore = New structBRProperty
            If ShowString.Length = 0 Then
                With BCMainUI.GetObjectUIOtemp(FOIDR, False)
                    .Read()
                    AddBRPropertiesToStore.FOIDR = FOIDR
                    AddBRPropertiesToStore.ShowString = .Preview
                End With
            Else
                AddBRPropertiesToStore.FOIDR = FOIDR
                AddBRPropertiesToStore.ShowString = ShowString
            End If
            _BROperPropertiesStore.Add(AddBRPropertiesToStore)
        End If
    End Function

    ''' <summary>
    ''' A full OIDR (over eight characters) must match exactly; a shorter value is a type prefix,
    ''' such as "O0000500". Only the first matching entry is removed, and nothing happens when none
    ''' matches.
    ''' </summary>
    Sub RemoveBRPropertiesFromStore(ByVal FOIDR As String)
        Dim mvarStructBRProperty As structBRProperty
        If FOIDR.Length > 8 Then
            mvarStructBRProperty = (From p As structBRProperty In _BROperPropertiesStore Where p.FOIDR = FOIDR).FirstOrDefault
        Else
            mvarStructBRProperty = (From p As structBRProperty In _BROperPropertiesStore Where p.FOIDR.StartsWith(FOIDR)).FirstOrDefault
        End If
        If mvarStructBRProperty Is Nothing Then Exit Sub
        _BROperPropertiesStore.Remove(mvarStructBRProperty)
    End Sub

    Function AdditionalAddressee_IsExist(ByVal FOID As String) As Boolean
        ' Prefix match, so a type code finds any stored object of that type.
        Return (From p As Object In _BROperPropertiesStore Where p.FOIDR.StartsWith(FOID) Select p).Count > 0
    End Function

    Function AdditionalAddressee_Get(ByVal FOID As String) As structBRProperty()
        ' Entries come back in store order; callers use element 0, the earliest entry of that
        ' type.
        Return (From p As structBRProperty In _BROperPropertiesStore Where p.FOIDR.StartsWith(FOID) Select p).ToArray
    End Function


    ''' <summary>
    ''' Before saving, fills in addressees for BR lines that came from a template. BRTemplateAccID,
    ''' set in AddBRRecordsViaTemplate, ties a line to its RequiredAddr rows through AccID. A
    ''' property is added only when the line has none yet for that sign and type. The value is the
    ''' first store entry of that type, and nothing is added when the store has none. A template line that requires no
    ''' addressee (its RequiredAddr row has no FOID) is skipped.
    ''' </summary>
    Private Sub AddRequiredAddresseeFromStore()
        Dim dtRequiredAddr = Ds.Tables("RequiredAddr")
        Dim dtBrPropertiesOld = Ds.Tables("BRProperties")

        Dim mRowsBR = Ds.Tables("BR")
        Dim dRowBR As DataRow
        Dim dRowReqAddr As DataRow()
        Dim dRowReqAddrRequired As DataRow
        Dim structBRProperty As structBRProperty()

        ' Template lines are recognised by a non-null BRTemplateAccID; lines from CreateNewBR or
        ' without a template are passed over.
        For Each dRowBR In mRowsBR.Select
            If dRowBR.IsNull("BRTemplateAccID") = False Then
                'Surandame kokia buvo reikalujama additional Addressee proterty "statoma" "paspausta" sąskaita-šablonas
                dRowReqAddr = dtRequiredAddr.Select(String.Format("AccID={0} AND FOID IS NOT NULL", dRowBR.Item("BRTemplateAccID")))

                For Each dRowReqAddrRequired In dRowReqAddr
                    'Check jeigu yra kazkokie contekse duomenys
                    Dim mRowBrPropertiesOld As DataRow() = dtBrPropertiesOld.Select(String.Format("BRGuid='{0}' and Sign={1} and FOIDR like '{2}%'", dRowBR.Item("GUID").ToString, dRowReqAddrRequired.Item("Sign"), dRowReqAddrRequired.Item("FOID")), "")

                    If mRowBrPropertiesOld.Length = 0 Then  'Duomenu nera reikia atidaryti menu ir uzpildyti    
                        structBRProperty = AdditionalAddressee_Get(dRowReqAddrRequired.Item("FOID"))
                        If structBRProperty.Length > 0 Then
                            ' The sign comes from the RequiredAddr row, so debit and credit
                            ' requirements are filled separately.
                            BROperBRRecord.PropertyAdd(dRowBR, structBRProperty(0).FOIDR, structBRProperty(0).ShowString, dRowReqAddrRequired.Item("Sign"))
                        End If
                    End If
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears the store and adds one entry per distinct FOIDR found in BRProperties, in row order.
    ''' Rows repeating a FOIDR collapse into the first entry, and no entry gets a Type here.
    ''' </summary>
    Private Sub AddAllAddresseeToStore()
        'Sutvarkome ankstesniuju additional addressess kolekcija, kad sinchronizuotu su contextu
        _BROperPropertiesStore.Clear()
        Dim dtBrProperties As DataTable = Ds.Tables("BRProperties")
        Dim dRow As DataRow
        For Each dRow In dtBrProperties.Select
            AddBRPropertiesToStore(dRow.Item("FOIDR"), dRow.Item("ShowString"))
        Next
    End Sub

#End Region
End Class
