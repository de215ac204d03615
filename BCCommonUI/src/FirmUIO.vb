' Supplies the tree-node behaviour for firm records. It builds context menus, opens firm or group
' editors on the desktop, and runs search and delete behind permission checks. It also checks that
' a code is unique before saving and builds a debt summary. Every menu click handler reads the
' node and row that GetMenu stored, so GetMenu must run first. List queries are comma-separated
' parameter strings that end with the preview setting, which the preview dialog can replace at run
' time. Debt comes either from GetDebt directly or from GetMyDebtAsync, whose callback reuses the
' flag and delegate it stored in a shared structure.
Imports DalriVan
Imports BCSystem2007
Imports BCViews
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms
Imports BCBaseViews

Public Class FirmUIO
    Inherits BCObjectUIO
    Implements IAsyncGetObjectListParameters
    Implements DalriVan.IGetDebt
    ''' <summary>
    ''' Row of the node that was last right-clicked, set by GetMenu; it is Nothing for the root
    ''' node, and the click handlers branch on that.
    ''' </summary>
    Private mvarClickedDataRow As DataRow
    Private mvarClickedBCNode As BCTreeNode

    ''' <summary>
    ''' Key name under which the preview setting is read in the constructor.
    ''' </summary>
    Private Const conKey As String = "Preview"
    ''' <summary>
    ''' Comma-separated preview flags appended to every list query; FindObject uses only its first
    ''' two parts, and the preview dialog can replace it for this instance.
    ''' </summary>
    Private ParPreview As String

    Public Sub New()
        ' Read once per instance with "1,0,1" as the default and the NotSave option passed in.
        ParPreview = BCSystem2007.BCSystem.BCSettings.GetBCSettings("O0000100", conKey, "1,0,1", DalriVan.IBCSettings.conSaveSettings.NotSave)
    End Sub

    Public Function GetBCObjectListParemeters(Params As String, Optional DataRow As DataRow = Nothing) As DalriVan.BCParameters Implements IAsyncGetObjectListParameters.GetBCObjectListParemeters
        ' Wraps the caller's value in quotes and appends the preview flags; for example, "abc"
        ' with flags "1,0,1" gives "'abc','',1,0,1".
        Return New DalriVan.BCParameters With {.Params = String.Format("'{0}','',{1}", Params, ParPreview)}
    End Function

    Public Overrides Function GetBCObjectList(Params As String, Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BOResult
        ' Both the synchronous list and the async parameter interface go through the same builder,
        ' so they send identical strings.
        Dim Par = GetBCObjectListParemeters(Params, DataRow)
        Return MyBase.GetBCObjectList(Par.Params, DataRow)
    End Function

    Public Overrides Function DeleteBCObject(ByVal Row As System.Data.DataRow, Optional ByVal boolQuery As Boolean = True) As DalriVan.BOResult
        ' Checks delete rights on "CFirms" first; on refusal it returns a result carrying
        ' ERROR_NO_RIGTS and does not touch the row.
        If BCSecurity.IsDelete("CFirms", "") Then
            Return MyBase.DeleteBCObject(Row, boolQuery)
        Else
            Dim boResult As New DalriVan.BOResult
            With boResult
                .ErrCode = DalriVan.ErrorCode.ERROR_NO_RIGTS
            End With
            Return boResult
        End If
    End Function


    ''' <summary>
    ''' Menu items are created once by CreateMenuItems; WithEvents lets the Handles clauses below
    ''' wire their clicks.
    ''' </summary>
    Private WithEvents mnuToDeskTop As ToolStripMenuItem
    Private WithEvents mnuNewFirm As ToolStripMenuItem
    Private WithEvents mnuFind As ToolStripMenuItem
    Private WithEvents mnuPreview As ToolStripMenuItem
    Private WithEvents mnuNewGroup As ToolStripMenuItem
    Private WithEvents mnuNewSubGroup As ToolStripMenuItem
    Private WithEvents mnuDelete As ToolStripMenuItem

    Private Sub mnuToDeskTop_Click(sender As Object, e As EventArgs) Handles mnuToDeskTop.Click
        ' Loads a fresh object by the clicked row's OIDR and asks the main UI to place the
        ' resulting view on the desktop.
        Dim baseUC = DirectCast(PrepareBCObjectForDesktop(mvarClickedDataRow("OIDR")), BCBaseUC)
        Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = baseUC})
    End Sub

    Private Sub CreateMenuItems()
        ' mnuToDeskTop is created first, so if it exists all items exist; repeated GetMenu calls
        ' reuse the same items.
        If mnuToDeskTop IsNot Nothing Then Return
        mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuNewFirm = New ToolStripMenuItem(My.Resources.con_Firm_mnuNew)
        mnuNewGroup = New ToolStripMenuItem(My.Resources.con_mnu_GroupNew)
        mnuNewSubGroup = New ToolStripMenuItem(My.Resources.con_mnu_SubGroupNew)
        mnuFind = New ToolStripMenuItem(My.Resources.con_mnu_Find)
        mnuPreview = New ToolStripMenuItem(My.Resources.con_mnu_Preview)
        mnuDelete = New ToolStripMenuItem(My.Resources.con_mnuDelete)
    End Sub


    ''' <summary>
    ''' Stores the clicked node and row, then inserts firm items at the front of the existing menu;
    ''' intInsertPoint keeps them in order ahead of the items already present.
    ''' </summary>
    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        CreateMenuItems()
        mvarClickedBCNode = DirectCast(BCTreeViewNode, BCTreeNode)
        mvarClickedDataRow = BCTreeViewNode.Row

        Dim intInsertPoint As Integer = 0

        ' Root node with no row: only new group, find and preview are offered.
        If mvarClickedDataRow Is Nothing Then
            mnuMain.Insert(intInsertPoint, mnuNewGroup)
            intInsertPoint += 1
            mnuNewGroup.Enabled = BCSecurity.IsInsert("CFirms", "")
            mnuMain.Insert(intInsertPoint, New ToolStripSeparator)
            intInsertPoint += 1
            mnuMain.Insert(intInsertPoint, mnuFind)
            intInsertPoint += 1
            mnuMain.Insert(intInsertPoint, mnuPreview)
            intInsertPoint += 1
        Else
            mnuMain.Insert(intInsertPoint, mnuToDeskTop)
            intInsertPoint += 1
            mnuToDeskTop.Enabled = BCSecurity.IsSelect("CFirms", "")

            mnuMain.Insert(intInsertPoint, New ToolStripSeparator)
            intInsertPoint += 1
            mnuMain.Insert(intInsertPoint, mnuNewFirm)
            intInsertPoint += 1
            mnuNewFirm.Enabled = BCSecurity.IsInsert("CFirms", "")
            ' A row with GroupFlag 1 also offers new group and new sub-group; a null GroupFlag is
            ' treated like a plain firm.
            If Not mvarClickedDataRow.IsNull("GroupFlag") Then
                If mvarClickedDataRow("GroupFlag") = 1 Then
                    mnuMain.Insert(intInsertPoint, mnuNewGroup)
                    intInsertPoint += 1
                    mnuMain.Insert(intInsertPoint, mnuNewSubGroup)
                    intInsertPoint += 1

                    mnuNewGroup.Enabled = BCSecurity.IsInsert("CFirms", "")
                    mnuNewSubGroup.Enabled = BCSecurity.IsInsert("CFirms", "")
                End If
            End If
            mnuMain.Insert(intInsertPoint, New ToolStripSeparator)
            intInsertPoint += 1
            mnuMain.Insert(intInsertPoint, mnuFind)
            intInsertPoint += 1
            mnuMain.Insert(intInsertPoint, mnuPreview)
            intInsertPoint += 1
            mnuMain.Insert(intInsertPoint, New ToolStripSeparator)
            intInsertPoint += 1
            mnuMain.Insert(intInsertPoint, mnuDelete)
            intInsertPoint += 1
            mnuDelete.Enabled = BCSecurity.IsDelete("CFirms", "")
        End If
        Return mnuMain
    End Function

    Private Sub mnuNewFirm_Click(sender As Object, e As EventArgs) Handles mnuNewFirm.Click
        ' On a group, the new firm's parent is that group's ID; on a firm, it is the parent node's
        ' ID, or 0 when the parent is missing or is the root with no row.
        If Not mvarClickedDataRow.IsNull("GroupFlag") AndAlso mvarClickedDataRow("GroupFlag") = 1 Then
            AddNewItem(mvarClickedDataRow("ID"), 0, My.Resources.con_FirmNew)
        Else
            Dim bcTNode = DirectCast(mvarClickedBCNode.Parent, BCTreeNode)
            If bcTNode Is Nothing OrElse bcTNode.Row Is Nothing Then
                AddNewItem(0, 0, My.Resources.con_FirmNew)
            Else
                AddNewItem(bcTNode.Row("ID"), 0, My.Resources.con_FirmNew)
            End If
        End If
    End Sub
    Private Sub mnuDelete_Click(sender As Object, e As EventArgs) Handles mnuDelete.Click
        ' Passes the tree node, not the row, to the base delete; rights were already reflected in
        ' the item's Enabled state.
        MyBase.DeleteBCObject(mvarClickedBCNode, True)
    End Sub

    Public Overrides Sub ShortcutKeyUp(BCTreeView As Object, e As KeyEventArgs)
        ' Ctrl+F opens the same find dialog, with the tree view passed as sender so the refresh
        ' target is resolved from it.
        If e.Control AndAlso e.KeyCode = Keys.F Then
            mnuFind_Click(BCTreeView, e)
        End If
    End Sub


    Private Sub mnuFind_Click(sender As Object, e As EventArgs) Handles mnuFind.Click
        Dim frm As New BCFind
        With frm
            .BCObjectUIO = Me
            .ShowCheckBoxes = True
            .ShowDialog()
            If Not .PressOk Then Return
            ' The dialog's two checkbox values replace the preview flags for this search only.
            Dim boResult = FindFirms(.FindString, .CheckBox1ToInt.ToString, .CheckBox2ToInt.ToString)
            If boResult.ErrCode = DalriVan.ErrorCode.ERROR_NOT_ERROR Then
                Dim Sender1 = sender
                ' From a menu click the sender is the menu item, so the view is reached late-bound
                ' through its owner's source control's parent; a BCSideView sender is refreshed
                ' directly.
                If Not TypeOf sender Is BCSideView Then
                    Sender1 = sender.Owner.Sourcecontrol.parent
                End If

                ' Reloads the tree from the first result table, passing the search text along.
                Sender1.RefreshNode(Nothing, boResult.Ds.Tables(0), .FindString)
            End If
        End With
    End Sub

    Private Sub mnuNewGroup_Click(sender As Object, e As EventArgs) Handles mnuNewGroup.Click
        ' A new group is a sibling of the clicked row: it takes that row's ParentID, or 0 at the
        ' root or when ParentID is null.
        If mvarClickedDataRow Is Nothing OrElse mvarClickedDataRow("ParentID") Is DBNull.Value Then
            AddNewItem(0, 1, My.Resources.con_FirmNewGroup)
        Else
            AddNewItem(mvarClickedDataRow("ParentID"), 1, My.Resources.con_FirmNewGroup)
        End If
    End Sub


    Public Overrides Function FindObject(strFind As String) As DalriVan.BOResult
        ' With the default "1,0,1" this passes "1" and "0"; the third part is not used here.
        Dim ParArr() As String = ParPreview.Split(","c)
        Return FindFirms(strFind, ParArr(0), ParArr(1))
    End Function

    Private Function FindFirms(ByVal strFind As String, ByVal ParArr As String, ByVal ParArr1 As String) As DalriVan.BOResult
        ' Single quotes in the search text are doubled inside an N'' literal; for example, "A'B"
        ' with flags "1","0" gives "'',N'A''B',1,0".
        Return MyBase.GetBCObjectList(String.Format("'',N'{0}',{1},{2}", Replace(strFind, "'", "''"), ParArr, ParArr1))
    End Function

    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        ' Loads the object by OIDR and hands it to the overload below.
        Return PrepareBCObjectForDesktop(GetBCObject(OIDR))
    End Function

    Public Overrides Function PrepareBCObjectForDesktop(ByVal BCObjectUIO As BCObjectUIO) As Object
        Dim baseUC As BCBaseUC
        If BCObjectUIO Is Nothing Then Return Nothing
        ' GroupFlag 1 selects the group editor; any other value selects the firm editor.
        If BCObjectUIO.Row("GroupFlag") = 1 Then
            baseUC = New FirmGroupView()
        Else
            baseUC = New FirmView()
        End If
        baseUC.BCObjectUIO = BCObjectUIO
        If baseUC.BCObjectUIO Is Nothing Then Return Nothing
        Return baseUC
    End Function

    Private Sub mnuPreview_Click(sender As Object, e As EventArgs) Handles mnuPreview.Click
        ' The dialog works on the current flags; only when boolOK is set does the new string
        ' replace ParPreview and the list reload with empty filters.
        Dim frm = New FirmPreviewSettingsView With {.ParPreview = ParPreview}
        With frm
            .ShowDialog()
            If .boolOK Then
                ParPreview = .ParPreview
                Dim Params As String = String.Format("'','',{0}", ParPreview)
                Dim boResult = MyBase.GetBCObjectList(Params)
                If boResult.ErrCode = DalriVan.ErrorCode.ERROR_NOT_ERROR Then
                    sender.Owner.Sourcecontrol.parent.RefreshNode(Nothing, boResult.Ds.Tables(0), "")
                End If
            End If
        End With
    End Sub

    Private Sub mnuNewSubGroup_Click(sender As Object, e As EventArgs) Handles mnuNewSubGroup.Click
        ' A sub-group is a child of the clicked group, so the group's own ID is its parent.
        AddNewItem(mvarClickedDataRow("ID"), 1, My.Resources.con_FirmNewGroup)
    End Sub

    ''' <summary>
    ''' Loads a blank object through GetBCObject with an empty OIDR, binds the editor, sets
    ''' GroupFlag and ParentID, sets the caption, and raises the desktop event; row IDs are
    ''' converted to Integer on the way in.
    ''' </summary>
    Private Sub AddNewItem(ParentId As Integer, GroupFlag As Integer, Preview As String)
        Dim firmUIO = DirectCast(GetBCObject(String.Empty), FirmUIO)
        Dim baseUc As BCViews.BCBaseUC
        If GroupFlag = 1 Then
            baseUc = New FirmGroupView
        Else
            baseUc = New FirmView
        End If

        baseUc.BCObjectUIO = firmUIO
        With firmUIO.Fields
            .Item("GroupFlag") = GroupFlag
            .Item("ParentID") = ParentId
        End With
        firmUIO.Preview = Preview
        Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = baseUc})
    End Sub

    ''' <summary>
    ''' Always builds a separate FirmUIO; an empty OIDR falls back to this object's OID. It returns
    ''' Nothing only when OIDR is longer than 8 characters and Read left Fields empty.
    ''' </summary>
    Public Overloads Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim FUIO As New FirmUIO
        With FUIO
            .OID = Me.OID
            If OIDR.Length > 0 Then .OIDR = OIDR Else .OIDR = Me.OID
            FUIO.Read(boolWithoutDependedSources)
            If FUIO.OIDR.Length > 8 AndAlso FUIO.Fields Is Nothing Then Return Nothing
            ' A null ID marks a new record, which gets defaults: GroupFlag 0, Active 1 and empty
            ' codes.
            If .Fields.IsNull("ID") Then
                .Fields("OIDR") = String.Empty
                .Fields("ParentCode") = String.Empty
                .Fields("GroupFlag") = 0
                .Fields("Active") = 1
                .Fields("VATCode") = String.Empty
                .Fields("EnsCode") = String.Empty
            End If
        End With
        Return FUIO
    End Function

    ''' <summary>
    ''' Lets a caller that has already checked the code skip the check in Save; Save and
    ''' CheckDublicateCode both reset it to False, so it covers a single save.
    ''' </summary>
    Public Property IsDublicateCodeChecked As Boolean = False

    Public Overloads Overrides Function Save(Optional ByVal ds1 As System.Data.DataSet = Nothing) As DalriVan.BOResult
        ' With no dataset given, it saves the object's own Ds.
        If ds1 Is Nothing Then ds1 = Ds
        If Not IsDublicateCodeChecked Then
            Dim boResult = CheckDublicateCode()
            If boResult.ErrCode <> DalriVan.ErrorCode.ERROR_NOT_ERROR Then
                Return New DalriVan.BOResult With {.ErrCode = boResult.ErrCode, .ErrDescription = boResult.ErrDescription}
            ElseIf CBool(CheckDublicateCode.BCProperty) Then
                Return New DalriVan.BOResult With {.ErrCode = DalriVan.ErrorCode.ERROR_NO_RIGTS, .ErrDescription = My.Resources.con_msg_Firm_DublicateCode}
            End If
        End If
        IsDublicateCodeChecked = False
        ' Saves inside the main UI's transaction 0.
        Return MyBase.Save(ds1, BCSystem2007.BCMainUI.GetTransaction(0))
    End Function
    Public Function CheckDublicateCode() As BOResultCommon
        Dim boResult As New BOResultCommon
        ' Queries only when the check is not skipped and Code is non-empty, and only for a new row
        ' (null ID) or a changed code; an unchanged code "A1" on an existing row returns a result
        ' without BCProperty set.
        If Not IsDublicateCodeChecked AndAlso Not Row("Code").ToString.Length = 0 Then
            If Row.IsNull("ID") OrElse Row("Code", DataRowVersion.Current) <> Row("Code", DataRowVersion.Original).ToString Then
                ' Sends OIDR and the quote-escaped code to "CheckCode"; an Exist value above 0
                ' becomes BCProperty.
                Dim myBOResult = Properties("CheckCode", String.Format("'{0}','{1}'", OIDR, Row("Code").ToString.Replace("'", "''")))
                If myBOResult.ErrCode <> DalriVan.ErrorCode.ERROR_NOT_ERROR Then
                    boResult.ErrCode = myBOResult.ErrCode
                    boResult.ErrDescription = myBOResult.ErrDescription
                Else
                    boResult.BCProperty = myBOResult.Row("Exist") > 0
                End If
            End If
        End If
        IsDublicateCodeChecked = False
        Return boResult
    End Function
#Region "Replace Icons"
    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        ' The icon is chosen from the row's OType column.
        Return GetIconKey(Row("OType").ToString)
    End Function
    Public Overrides Function GetIconKey(ByVal OType As String) As DalriVan.BCIcons
        ' "Group" uses the base default icon, "GroupNA" a fixed open/close pair, "FirmNA" a single
        ' icon, and every other type the "O0000100" icon.
        Select Case OType
            Case "Group"
                Return MyBase.GetIconKey(String.Empty)
            Case "GroupNA"
                Return New DalriVan.BCIcons With {.EIcon = "stdOpenNA", .Icon = "stdCloseNA"}
            Case "FirmNA"
                Return New DalriVan.BCIcons With {.EIcon = String.Empty, .Icon = "FirmNA"}
            Case Else
                Return New DalriVan.BCIcons With {.EIcon = String.Empty, .Icon = "O0000100"}
        End Select
    End Function
    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        ' Uses the object's own Fields, so the choice follows its OType.
        Return GetIconKey(Fields)
    End Function
#End Region

    ''' <summary>
    ''' An empty OIDR or missing company info gives ERROR_ID_NOT_DEFINED. Otherwise the query
    ''' depends on whether OIDR equals the company's own OIDR: "GetOurDebt" if so, "GetFirmDebt" if
    ''' not. A query error is returned unchanged.
    ''' </summary>
    Public Function GetDebt(OIDR As String) As BOResult Implements IGetDebt.GetDebt
        Dim objectUIOtemp As BCSystem2007.BCObjectUIO
        Dim OurFirm As Boolean
        Dim boResult As New BOResult With {.ErrCode = DalriVan.ErrorCode.ERROR_NOT_ERROR, .ErrDescription = String.Empty}
        With boResult
            If OIDR.Length = 0 Then
                .ErrCode = DalriVan.ErrorCode.ERROR_ID_NOT_DEFINED
                Return boResult
            End If
            With BCSystem2007.BCSystem.BCSettings.ApplicationSettings
                If .MyCompanyInfo Is Nothing Then
                    boResult.ErrCode = DalriVan.ErrorCode.ERROR_ID_NOT_DEFINED
                    Return boResult
                Else
                    OurFirm = (.MyCompanyInfo("OIDR") = OIDR)
                End If
            End With

            objectUIOtemp = BCSystem2007.BCSystem.MainUI.GetObjectUIOtemp("O0000100", False)
            If OurFirm Then
                boResult = objectUIOtemp.Properties("GetOurDebt", OIDR, False)
            Else
                boResult = objectUIOtemp.Properties("GetFirmDebt", OIDR, False)
            End If
            If boResult.ErrCode <> DalriVan.ErrorCode.ERROR_NOT_ERROR Then Return boResult

            Return Prepare_MyDebtResult(boResult.Table, OurFirm)
        End With
    End Function

    ''' <summary>
    ''' Used by the async callback; takes the flag that GetMyDebtAsync stored, so that call must
    ''' have run first.
    ''' </summary>
    Private Function Prepare_MyDebtResult(dt As DataTable) As BOResult
        Return Prepare_MyDebtResult(dt, ResultMyDebtAsync.boolOurFirm)
    End Function

    ''' <summary>
    ''' Reads the sums from each row, so with several rows the last one wins. A failed read is
    ''' swallowed, keeping the values already read from that row. Limit, LimitTerm and LimitDays are
    ''' read only for other firms and stay zero for our own firm.
    ''' </summary>
    Private Function Prepare_MyDebtResult(dt As DataTable, boolOurFirm As Boolean) As BOResult
        Dim FirmAccount As Decimal

        Dim OurDebt As Decimal
        Dim OurCredit As Decimal

        Dim FirmDebt As Decimal

        Dim Debt As Decimal

        Dim Limit As Decimal
        'Доработка предприятия ContractDays
        Dim LimitTerm As Long
        Dim LimitDays As Long

        For Each dtRow As DataRow In dt.Rows
            With dtRow
                Try
                    FirmAccount = .Item("Sum220")
                    OurDebt = .Item("Sum240")
                    FirmDebt = .Item("Sum450")
                    OurCredit = .Item("Sum460")
                    If Not boolOurFirm Then
                        ' For example, OurDebt 500 and OurCredit -200 give Debt 300, and later
                        ' Advance 200.
                        Debt = OurDebt + OurCredit
                        Limit = .Item("Limit")
                        'Доработка предприятия ContractDays
                        LimitTerm = .Item("LimitTerm")
                        LimitDays = .Item("LimitDays")
                    End If
                Catch
                End Try
            End With
        Next

        Dim text As String = ""
        Dim textFirm As String = ""
        Dim textGeneral As String = ""


        ' A non-zero credit switches to the two-value template with the credit negated.
        If OurDebt <> 0 Or OurCredit <> 0 Then
            text = String.Format(My.Resources.con_DebtText1, OurDebt, BCSettings.ApplicationSettings.BaseCurrency)
            If OurCredit <> 0 Then
                text = String.Format(My.Resources.con_DebtText2, OurDebt, -OurCredit, BCSettings.ApplicationSettings.BaseCurrency)
            End If
        End If

        ' The same pattern applies to the firm side, with FirmDebt negated.
        If FirmDebt <> 0 Or FirmAccount <> 0 Then
            textFirm = String.Format(My.Resources.con_DebtText3, -FirmDebt, BCSettings.ApplicationSettings.BaseCurrency)
            If FirmAccount <> 0 Then
                textFirm = String.Format(My.Resources.con_DebtText4, -FirmDebt, FirmAccount, BCSettings.ApplicationSettings.BaseCurrency)
            End If
        End If

        ' With neither part, the default text plus currency is used; otherwise the parts are
        ' joined with "; ".
        If (text.Length = 0) And (textFirm.Length = 0) Then
            textGeneral = String.Format("{0} {1}", My.Resources.con_DebtDefault, BCSettings.ApplicationSettings.BaseCurrency)
        Else
            textGeneral = text
            If textFirm.Length <> 0 Then
                If textGeneral.Length <> 0 Then
                    textGeneral = textGeneral + "; "
                End If
                textGeneral = textGeneral + textFirm
            End If
        End If

        Dim boResult As New BOResult
        Dim myDT As New DataTable
        myDT.Columns.Add("DebtText", GetType(String))
        myDT.Columns.Add("CreditText", GetType(String))
        myDT.Columns.Add("Debt", GetType(Decimal))
        myDT.Columns.Add("Advance", GetType(Decimal))
        myDT.Columns.Add("Color", GetType(Integer))

        ' The result is a single-row table; Color starts as black ARGB.
        Dim dr = myDT.Rows.Add()
        dr("Debttext") = textGeneral
        dr("CreditText") = String.Empty
        dr("Color") = Color.Black.ToArgb

        With boResult
            .ErrCode = 0
            .ErrDescription = String.Empty
            .Table = myDT
            .Row = dr
        End With

        dr("Debt") = Debt
        dr("Advance") = -OurCredit


        If Not boolOurFirm Then
            ' For example, Limit 1000 and Debt 1500 add the over-limit note and turn the colour
            ' red.
            If Limit < Debt Then
                dr("Debttext") = String.Format("{0} ({1}, {2}{3}.).", textGeneral, My.Resources.con_firm_msg_OverCreditLimit, Limit, BCSettings.ApplicationSettings.BaseCurrency)
                dr("Color") = Color.Red.ToArgb
            End If
            'Доработка предприятия ContractDays
            If LimitTerm > 0 And Debt > 0 Then
                dr("Debttext") = String.Format("{0} ({1}, {2}).", textGeneral, LimitTerm, My.Resources.con_firm_msg_OverCreditDate)
                dr("Color") = Color.Red.ToArgb
            End If

        End If
        ' Credit text appears only for other firms with Limit under 1,000,000; the limit is shown
        ' with two decimals and no digit grouping.
        If Limit < 1000000 And Not boolOurFirm Then
            dr("CreditText") = String.Format(My.Resources.con_DebtText5, FormatNumber(Limit, 2, TriState.UseDefault, TriState.UseDefault, TriState.False), LimitDays)
        End If

        Return boResult
    End Function

    Public Function GetMyDebt() As BOResult Implements IGetDebt.GetMyDebt
        ' Uses this object's own OIDR.
        Return GetDebt(OIDR)
    End Function

    ''' <summary>
    ''' Shared between GetMyDebtAsync and Fill_FirmDebtResult; it holds one request, so a later call
    ''' replaces the stored flag and callback.
    ''' </summary>
    Private ResultMyDebtAsync As New strResultMyDebtAsync

    Private Structure strResultMyDebtAsync
        Dim callBackObject As Object
        Dim boolOurFirm As Boolean
        Dim callBackDelegate As IGetDebt.myDebtDelagate
    End Structure

    ''' <summary>
    ''' Validates like GetDebt, stores the flag and callback, then starts PropertiesA with
    ''' Fill_FirmDebtResult as completion and returns its immediate result.
    ''' </summary>
    Private Function GetMyDebtAsync(callBackObject As Object, callBackDelegate As DalriVan.IGetDebt.myDebtDelagate) As DalriVan.BOResultCommon Implements DalriVan.IGetDebt.GetMyDebtAsync
        Dim boResultCommon As New BOResultCommon With {.ErrCode = DalriVan.ErrorCode.ERROR_NOT_ERROR, .ErrDescription = String.Empty}
        With boResultCommon
            If OIDR.Length = 0 Then
                .ErrCode = DalriVan.ErrorCode.ERROR_ID_NOT_DEFINED
                Return boResultCommon
            End If
            With BCSystem2007.BCSystem.BCSettings.ApplicationSettings
                If .MyCompanyInfo Is Nothing Then
                    boResultCommon.ErrCode = DalriVan.ErrorCode.ERROR_ID_NOT_DEFINED
                    Return boResultCommon
                Else
                    ResultMyDebtAsync.boolOurFirm = (.MyCompanyInfo("OIDR") = OIDR)
                End If
            End With

            ResultMyDebtAsync.callBackObject = callBackObject
            ResultMyDebtAsync.callBackDelegate = callBackDelegate

            If ResultMyDebtAsync.boolOurFirm Then
                Return PropertiesA("GetOurDebt", OIDR, Me, AddressOf Fill_FirmDebtResult)
            Else
                Return PropertiesA("GetFirmDebt", OIDR, Me, AddressOf Fill_FirmDebtResult)
            End If

        End With
    End Function

    ''' <summary>
    ''' Formats the table with the stored flag and passes the result to the stored delegate through
    ''' a late-bound Invoke on the callback object; exceptions are swallowed.
    ''' </summary>
    Public Sub Fill_FirmDebtResult(dt As DataTable)
        Try
            ResultMyDebtAsync.callBackObject.Invoke(ResultMyDebtAsync.callBackDelegate, Prepare_MyDebtResult(dt))
        Catch ex As Exception

        End Try
    End Sub
End Class
