' Provides the tree-node object for personal work-time sheets. It reads a sheet together with
' dependent sources named after its member, row, row-history and job-time tables, builds the tree
' context menu, and opens sheet or settings forms on the desktop. For printing, GetDataTable
' fetches time codes and holidays, then FillTableRowsDataTable walks each member and
' FillDataTableRow walks each day. FillDayData sorts each entry by its code into the main cell, a
' second line, a third line and ten running totals, and CreateExternalRows appends the extra
' lines. Absence figures collect per member in _dtTableRowAbsents and are merged into
' _dtTableAbsents, which PrintableDocumentTags then exposes as plain and table tags. GetMenu must
' run before any menu click handler, because the handlers read the clicked node and row that it
' stores.
Imports BCSystem2007
Imports BCViews
Imports DalriVan
Imports System.Data.OleDb
Imports System.Collections.ObjectModel

Public Class PersonalTimeTableUIO : Inherits BCSystem2007.BCObjectUIO
    Implements IAsyncGetObjectListParameters
    ''' <summary>
    ''' Cached per instance by Read, so the dependent-source descriptions are built at most once for
    ''' each object.
    ''' </summary>
    Dim colDependedSources As Collection

    ''' <summary>
    ''' The four menu items are recreated on every GetMenu call, and WithEvents rewires their Click
    ''' handlers to each new instance.
    ''' </summary>
    Dim WithEvents mnuToDeskTop As ToolStripMenuItem
    Dim WithEvents mnuNewItem As ToolStripMenuItem
    Dim WithEvents mnuDeleteItem As ToolStripMenuItem
    Dim WithEvents mnuSettings As ToolStripMenuItem
    ''' <summary>
    ''' The clicked node, its row and its parent are captured in GetMenu, and the click handlers
    ''' rely on them later.
    ''' </summary>
    Dim mvarClickedDataRow As DataRow
    Dim mvarClickedBCNode As BCViews.BCTreeNode
    Dim mvarClickedBCNodeParent As BCViews.BCTreeNode
    Dim mvarMainBCNode As BCViews.BCTreeNode

    ''' <summary>
    ''' Department-specific permission, filled only when the clicked node is a TimeTable; GetMenu
    ''' ORs it with the general permission.
    ''' </summary>
    Dim mvarSec As BCSystem2007.BCSecurity.BCPermission 'Csecurity for given root 

    ''' <summary>
    ''' Builds the parameter string from the row and then delegates to the base list loader.
    ''' </summary>
    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BOResult
        Return MyBase.GetBCObjectList(GetBCObjectListParemeters(Params, DataRow).Params)
    End Function

    ''' <summary>
    ''' Packs OIDR, OType and Settings from the row, plus the current user name, into four
    ''' single-quoted, comma-separated values. Embedded quotes are doubled, so a value a'b becomes
    ''' 'a''b'. With no row, the first three values are empty strings.
    ''' </summary>
    Public Function GetBCObjectListParemeters(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BCParameters Implements IAsyncGetObjectListParameters.GetBCObjectListParemeters
        Dim BCParameters As BCParameters = Nothing
        Dim OIDR As String = String.Empty
        Dim OType As String = String.Empty
        Dim Settings As String = String.Empty
        If DataRow IsNot Nothing Then
            OIDR = DataRow.Item("OIDR")
            OType = DataRow.Item("OType")
            Settings = DataRow.Item("Settings")
        End If
        BCParameters.Params = String.Format("'{0}','{1}','{2}','{3}'", Replace(OIDR, "'", "''"), Replace(OType, "'", "''"), Replace(Settings, "'", "''"), Replace(BCSettings.UserSettings.Name(), "'", "''"))
        Return BCParameters
    End Function
    ''' <summary>
    ''' Creates a fresh instance that shares this object's OID. An empty OIDR falls back to the OID,
    ''' so the call then reads the object itself.
    ''' </summary>
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim BCObject As New PersonalTimeTableUIO
        With BCObject
            .OID = Me.OID
            ' An empty OIDR means the object's own OID is used as the record key.
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
        End With
        BCObject.Read(boolWithoutDependedSources)
        ' An OIDR longer than 8 characters names a specific record, so a missing Fields after Read
        ' means no such record exists and Nothing is returned. An 8-character OIDR such as
        ' "O0100200" still returns an object even when nothing was read; mnuNewItem_Click relies
        ' on this.
        If BCObject.OIDR.Length > 8 AndAlso BCObject.Fields Is Nothing Then Return Nothing
        With BCObject
            If .Fields IsNot Nothing Then
                With .Fields
                    ' A null ID marks a record that is not yet saved, so the new record gets a
                    ' zero group flag and a freshly generated LockGUID.
                    If .IsNull("ID") Then
                        .Item("GroupFlag") = 0
                        .Item("LockGUID") = Guid.NewGuid
                    End If
                End With
            End If
        End With
        Return BCObject
    End Function
    ''' <summary>
    ''' With boolWithoutDependedSources the base Read is called with False and no dependent sources.
    ''' Otherwise the cached dependent-source collection is passed in.
    ''' </summary>
    Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As BOResult
        If boolWithoutDependedSources Then Return MyBase.Read(False)

        If colDependedSources Is Nothing Then colDependedSources = PrepareDependedSources()
        Dim Result As BOResult = MyBase.Read(colDependedSources)
        If Result.ErrCode = 0 Then

        End If
        Return Result
    End Function

    ''' <summary>
    ''' Each With block sets a table name, the stored procedure that fills it, and the link to its
    ''' parent table. Members hang off PersonalTimeTables through TimeTableGUID, while rows, row
    ''' history and job time hang off members through TimeTableMemberGUID. Relations and constraints
    ''' are not created for any of them.
    ''' </summary>
    Private Shared Function PrepareDependedSources() As Collection
        Dim colDependedSources As New Collection

        Dim BCSource As New BCSource

        With BCSource
            .Table = "PersonalTimeTableMembers"
            .StProcedure = "GetTimeTableMembers OIDR"
            .NotCreateRelation = True
            .NotCreateConstraint = True
            .ParentTable = "PersonalTimeTables"
            .PrimaryKey = "GUID"
            .ForeignKey = "TimeTableGUID"
        End With
        colDependedSources.Add(BCSource)

        With BCSource
            .Table = "PersonalTimeTableRows"
            .StProcedure = "GetTimeTableRows OIDR"
            .NotCreateRelation = True
            .NotCreateConstraint = True
            .ParentTable = "PersonalTimeTableMembers"
            .PrimaryKey = "GUID"
            .ForeignKey = "TimeTableMemberGUID"
        End With
        colDependedSources.Add(BCSource)

        With BCSource
            .Table = "PersonalTimeTableRowsHistory"
            .StProcedure = "GetTimeTableRowsHistory OIDR"
            .NotCreateRelation = True
            .NotCreateConstraint = True
            .ParentTable = "PersonalTimeTableMembers"
            .PrimaryKey = "GUID"
            .ForeignKey = "TimeTableMemberGUID"
        End With
        colDependedSources.Add(BCSource)

        With BCSource
            .Table = "PersonalTimeTableJobTime"
            .StProcedure = "GetTimeTableJobTime OIDR"
            .NotCreateRelation = True
            .NotCreateConstraint = True
            .ParentTable = "PersonalTimeTableMembers"
            .PrimaryKey = "GUID"
            .ForeignKey = "TimeTableMemberGUID"
        End With
        colDependedSources.Add(BCSource)

        Return colDependedSources
    End Function
    ''' <summary>
    ''' Looks up the icon by the row's OType text.
    ''' </summary>
    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        Return GetIconKey(Row.Item("OType").ToString)
    End Function
    ''' <summary>
    ''' Upper-casing both sides makes the match case-insensitive, so "timetable" and "TIMETABLE"
    ''' both select the PersonalTimeTable icon. Any unknown OType falls back to the base icon for an
    ''' empty type.
    ''' </summary>
    Public Overrides Function GetIconKey(ByVal OType As String) As DalriVan.BCIcons
        Select Case OType.ToUpper
            Case "TimeTable".ToUpper
                Return New DalriVan.BCIcons With {.EIcon = String.Empty, _
                                                      .Icon = "PersonalTimeTable"}
            Case "Year".ToUpper
                Return New DalriVan.BCIcons With {.EIcon = String.Empty, _
                                                      .Icon = "Time"}
            Case "Department".ToUpper
                Return New DalriVan.BCIcons With {.EIcon = String.Empty, _
                                                      .Icon = "Department"}
            ' mnuSettings_Click sets OType to "Settings" on its object, which routes the icon
            ' lookup here.
            Case "Settings".ToUpper
                Return New DalriVan.BCIcons With {.Icon = "Settings"}
        End Select
        Return MyBase.GetIconKey(String.Empty)
    End Function
    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        Return GetIconKey(Me.Fields)
    End Function
    ''' <summary>
    ''' Captions come from resources, and the items are rebuilt each time GetMenu runs.
    ''' </summary>
    Private Sub CreateMenuItems()
        mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuSettings = New ToolStripMenuItem(My.Resources.con_mnuTimeTableSettings)
        mnuNewItem = New ToolStripMenuItem(My.Resources.con_mnuNewTimeTable)
        mnuDeleteItem = New ToolStripMenuItem(My.Resources.con_mnuDelete)
    End Sub
    ''' <summary>
    ''' Items are inserted at the top of the existing menu using a running index, so they keep the
    ''' order written below and appear ahead of any items already in mnuMain.
    ''' </summary>
    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        CreateMenuItems()
        ' BCTreeViewNode is late-bound here: its Row property and its cast to BCTreeNode are
        ' resolved at run time.
        mvarClickedBCNode = BCTreeViewNode
        mvarClickedDataRow = BCTreeViewNode.Row
        mvarClickedBCNodeParent = mvarClickedBCNode.Parent
        mvarMainBCNode = GetMainNode()
        ' General permission on the class. The New and Settings items need its insert right
        ' whatever node was clicked.
        Dim boolCPersonalTimeTables As BCSystem2007.BCSecurity.BCPermission = _
        BCSecurity.CheckPermission("CPersonalTimeTables")
        Dim inx As Integer = 0

        ' Any node other than a TimeTable, including a node with no row such as a grouping node,
        ' offers New, a separator and Settings.
        If mvarClickedDataRow Is Nothing OrElse _
        mvarClickedDataRow("OType") <> "TimeTable" Then
            mnuMain.Insert(inx, mnuNewItem)
            inx += 1
            mnuNewItem.Enabled = boolCPersonalTimeTables.InsertPermission

            mnuMain.Insert(inx, New ToolStripSeparator)
            inx += 1
            mnuMain.Insert(inx, mnuSettings)
            inx += 1
            mnuSettings.Enabled = boolCPersonalTimeTables.InsertPermission

        Else
            ' Permission keyed by the class name plus the row's DepartmentID, so a user with
            ' rights only to this department can still open, create or delete this sheet.
            mvarSec = BCSecurity.CheckPermission("CPersonalTimeTables" & mvarClickedDataRow("DepartmentID").ToString)
            mnuMain.Insert(inx, mnuToDeskTop)
            inx += 1
            mnuToDeskTop.Enabled = boolCPersonalTimeTables.SelectPermission OrElse mvarSec.SelectPermission

            mnuMain.Insert(inx, mnuNewItem)
            inx += 1
            mnuNewItem.Enabled = boolCPersonalTimeTables.InsertPermission OrElse mvarSec.InsertPermission

            mnuMain.Insert(inx, New ToolStripSeparator)
            inx += 1

            mnuMain.Insert(inx, mnuDeleteItem)
            inx += 1
            mnuDeleteItem.Enabled = boolCPersonalTimeTables.DeletePermission OrElse mvarSec.DeletePermission
        End If

        Return mnuMain
    End Function
    ''' <summary>
    ''' Walks Parent links up to the root. It returns Nothing only when no node was clicked.
    ''' </summary>
    Private Function GetMainNode() As BCViews.BCTreeNode
        Dim BCTreeNode As BCViews.BCTreeNode = mvarClickedBCNode
        Do While BCTreeNode IsNot Nothing
            If BCTreeNode.Parent Is Nothing Then Exit Do
            BCTreeNode = BCTreeNode.Parent
        Loop
        Return BCTreeNode
    End Function
    ''' <summary>
    ''' Opens the settings form on the desktop for a new, unnamed object whose OType is set to
    ''' "Settings". The fixed OIDR passed to the desktop is the key under which the form is
    ''' registered there.
    ''' </summary>
    Private Sub mnuSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSettings.Click
        Dim frm As New frmPersonalTimeTableSettings
        With frm
            .BCObjectUIO = GetBCObject(String.Empty)
            With .BCObjectUIO
                .Preview = My.Resources.con_mnuTimeTableSettings
                .Row("OType") = "Settings"
            End With
            BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = frm, _
                                                                                                           .OIDR = "O0100200Settings"})

        End With

    End Sub
    ''' <summary>
    ''' Opens a new sheet form. The 8-character OIDR yields an unsaved object, and GetBCObject gives
    ''' it a fresh LockGUID.
    ''' </summary>
    Private Sub mnuNewItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNewItem.Click
        Dim Frm As frmPersonalTimeTable = _
        CType(PrepareBCObjectForDesktop("O0100200"), frmPersonalTimeTable)
        If Frm.BCObjectUIO Is Nothing Then Exit Sub
        Frm.BCObjectUIO.OType = "TimeTable"
        Frm.BCObjectUIO.Fields("OType") = "TimeTable"
        Frm.BCObjectUIO.Preview = My.Resources.conTimeTableNew

        ' Pre-fills DepartmentID from the clicked node's Settings text. The department id follows
        ' a fixed-length prefix: 12 characters on a Year node and 8 on other nodes. A node with no
        ' row or an empty Settings leaves the department blank.
        If mvarClickedDataRow IsNot Nothing Then
            If mvarClickedDataRow("Settings").ToString.Length > 0 Then
                If mvarClickedDataRow("OType") = "Year" Then
                    Frm.BCObjectUIO.Fields("DepartmentID") = mvarClickedDataRow("Settings").ToString.Substring(12)
                Else
                    Frm.BCObjectUIO.Fields("DepartmentID") = mvarClickedDataRow("Settings").ToString.Substring(8)
                End If
            End If
        End If
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = DirectCast(Frm, Object)})
    End Sub
    ''' <summary>
    ''' Loads the clicked sheet by its OIDR and shows it on the desktop. Nothing is shown when the
    ''' object cannot be read.
    ''' </summary>
    Private Sub mnuToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
        Dim Frm As frmPersonalTimeTable = PrepareBCObjectForDesktop(mvarClickedDataRow("OIDR"))
        If Frm Is Nothing Then Exit Sub
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = DirectCast(Frm, Object)})
    End Sub
    ''' <summary>
    ''' Deletes the node captured by GetMenu. The True argument is passed on to the base
    ''' DeleteBCObject.
    ''' </summary>
    Private Sub mnuDeleteItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteItem.Click
        DeleteBCObject(mvarClickedBCNode, True)
    End Sub
    ''' <summary>
    ''' Reads the object by OIDR through GetBCObject and hands it to the overload below.
    ''' </summary>
    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Return PrepareBCObjectForDesktop(Me.GetBCObject(OIDR))
    End Function
    ''' <summary>
    ''' Wraps the object in a sheet form and forces OType to "TimeTable" on both the field and the
    ''' property, so icon lookup and menus treat the object as a sheet. It returns Nothing when no
    ''' object was supplied.
    ''' </summary>
    Public Overrides Function PrepareBCObjectForDesktop(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO) As Object
        Dim TimeTableForm As New frmPersonalTimeTable
        TimeTableForm.BCObjectUIO = BCObjectUIO
        If TimeTableForm.BCObjectUIO Is Nothing Then Return Nothing
        TimeTableForm.BCObjectUIO.Fields("OType") = "TimeTable"
        TimeTableForm.BCObjectUIO.OType = "TimeTable"
        Return TimeTableForm
    End Function

#Region "Documents"
    ''' <summary>
    ''' Print grid built by GetDataTable: one main row per member, extra lines below it, and a final
    ''' totals row.
    ''' </summary>
    Private _dtTableRows As DataTable
    Private _dtTableAbsents As DataTable
    ''' <summary>
    ''' Recreates the grid schema on every call, discarding the rows from any earlier preview.
    ''' </summary>
    Private Sub PrepareTableRowsDataTable()
        _dtTableRows = Nothing
        _dtTableRows = New DataTable
        With _dtTableRows
            .Columns.Add("SeparatorLine", Type.GetType("System.Boolean"))

            .Columns.Add("UserID", Type.GetType("System.Int32"))
            .Columns.Add("OIDR", Type.GetType("System.String"))
            .Columns.Add("LastName", Type.GetType("System.String"))
            .Columns.Add("SalaryPersonalNormID", Type.GetType("System.Int32"))
            .Columns.Add("TimeTableMemberGUID", Type.GetType("System.Guid"))
            .Columns.Add("InternalRowNumber", Type.GetType("System.Int32"))
            .Columns.Add("FixedBySalaryCard", Type.GetType("System.Int32"))

            .Columns.Add("UserNumber", Type.GetType("System.String"))
            .Columns.Add("PersonalNumber", Type.GetType("System.String"))
            .Columns.Add("UserPreview", Type.GetType("System.String"))
            .Columns.Add("UserTitle", Type.GetType("System.String"))
            .Columns.Add("ScheduleTemplateNumber", Type.GetType("System.String"))
            .Columns.Add("MonthNorm", Type.GetType("System.String"))
            ' There are always 31 day columns, D1 to D31, whatever the month length. Days beyond
            ' the month end simply stay empty.
            For iii As Integer = 1 To 31
                .Columns.Add("D" & iii.ToString, Type.GetType("System.String"))
            Next
            .Columns.Add("JobDays", Type.GetType("System.String"))
            .Columns.Add("JobHours", Type.GetType("System.String"))
            .Columns.Add("JobNightHours", Type.GetType("System.String"))
            .Columns.Add("JobOvertime", Type.GetType("System.String"))
            .Columns.Add("JobUnnaturally", Type.GetType("System.String"))
            .Columns.Add("OutWatch", Type.GetType("System.String"))
            .Columns.Add("Watch", Type.GetType("System.String"))
            .Columns.Add("JobRestdays", Type.GetType("System.String"))
            .Columns.Add("JobHolidays", Type.GetType("System.String"))
            .Columns.Add("RestMinutes", Type.GetType("System.String"))
            .Columns.Add("Absences", Type.GetType("System.String"))
            .Columns.Add("AbsenceDays", Type.GetType("System.String"))
            .Columns.Add("AbsenceHours", Type.GetType("System.String"))

            ' The period-accounting columns are filled by FillTotalAccountingData only for a
            ' user's first member row.
            .Columns.Add("JobTimeByPeriod", GetType(System.String))
            .Columns.Add("JobTimeNorm", GetType(System.String))
            .Columns.Add("Difference", GetType(System.String))
            .Columns.Add("DifferenceInMinutes", Type.GetType("System.Int32"))
        End With
    End Sub
    ''' <summary>
    ''' Holds absences for the single member currently being processed. FillDataTableRow clears it
    ''' for each member.
    ''' </summary>
    Private _dtTableRowAbsents As DataTable
    Public Sub PrepareTableRowAbsentsDataTable()
        _dtTableRowAbsents = Nothing
        _dtTableRowAbsents = New DataTable
        With _dtTableRowAbsents.Columns
            .Add("TimeCode", Type.GetType("System.String"))
            .Add("Days", Type.GetType("System.Int32"))
            .Add("Minutes", Type.GetType("System.Int32"))
        End With
    End Sub
    ''' <summary>
    ''' Whole-sheet absence summary with one row per time code. TimeCodeName and TimePreview are
    ''' filled at the end of GetDataTable.
    ''' </summary>
    Public Sub PrepareTableAbsentsDataTable()
        _dtTableAbsents = Nothing
        _dtTableAbsents = New DataTable
        With _dtTableAbsents.Columns
            .Add("TimeCodeName", Type.GetType("System.String"))
            .Add("TimeCode", Type.GetType("System.String"))
            .Add("Days", Type.GetType("System.Int32"))
            .Add("Minutes", Type.GetType("System.Int32"))
            .Add("TimePreview", Type.GetType("System.String"))
        End With
    End Sub

    ''' <summary>
    ''' Built lazily from the base tags on the first access, then extended with this class's groups.
    ''' </summary>
    Private _PrintableDocumentTags As documentTags
    ''' <summary>Sugeneruoja spausdinamo dokumento kintamuosius</summary><c>RU</c>
    ''' <param name="IsOnlyDescription">Jei tik aprašai<c>RU</c></param>
    Public Overloads Overrides ReadOnly Property PrintableDocumentTags(Optional ByVal IsOnlyDescription As Boolean = False) As documentTags
        Get
            ' The base tags are fetched only once per instance, and later calls reuse the same
            ' object.
            If _PrintableDocumentTags Is Nothing Then _PrintableDocumentTags = MyBase.PrintableDocumentTags(IsOnlyDescription)

            ' When only descriptions are wanted and the common group is already present, the
            ' existing tags are returned without touching the data.
            If IsOnlyDescription AndAlso _PrintableDocumentTags.ContainsPlainTags("PersonalTimeTableCommon") Then
                Return _PrintableDocumentTags
            End If

            ' Adds the plain tags first, then the table tags. Table tags query data only when
            ' IsOnlyDescription is False.
            AddPlaneTags()
            AddTableTags(IsOnlyDescription)
            Return _PrintableDocumentTags
        End Get
    End Property
    ''' <summary>
    ''' Collects header tags for the sheet and registers them under the key
    ''' "PersonalTimeTableCommon", bound to the current Row.
    ''' </summary>
    Private Sub AddPlaneTags()
        Dim arrPlainTags As New Collection(Of documentTag)
        With arrPlainTags
            ' These tags all format the same DateD field in different ways: the year, the full
            ' month name, the month number, a text date through a converter, and the short date.
            .Add(New documentTag With {.Description = "Žiniaraščio metai", _
                                       .FieldName = "DateD", _
                                       .Format = "yyyy"})
            .Add(New documentTag With {.Description = "Žiniaraščio mėnuo", _
                                       .FieldName = "DateD", _
                                       .Format = "MMMMMMMMMMMM"})
            .Add(New documentTag With {.Description = "Žiniaraščio mėnuo skaičiais", _
                                       .FieldName = "DateD", _
                                       .Format = "MM"})

            .Add(New documentTag With {.Description = "Žiniaraščio data", _
                                       .FieldName = "DateD", _
                                       .Converter = AddressOf ConverterTableDate})

            .Add(New documentTag With {.Description = "Žiniaraščio data skaičiais", _
                                       .FieldName = "DateD", _
                                       .Format = "d"})

            ' The department name is found by a converter. The resource description is passed as
            ' ConverterParams so that GetTimeTableData can tell which value is being asked for.
            .Add(New documentTag With {.Description = My.Resources.conTAG_PersonalTimeTable_DepartmentName, _
                                       .ConverterParams = .Description, _
                                       .Converter = AddressOf GetTimeTableData})
        End With
        ' The desktop setting holds signature data separated by "#". Parts 0 to 7 are title/name
        ' pairs for four signatories, and part 8 switches three-line printing. For example,
        ' "t1#n1#t2#n2#t3#n3#t4#n4#1" gives nine parts, sets isPrintThreeLines and makes sn1t
        ' print "t1".
        Dim Res As String = BCSystem.BCSettings.GetBCSettings("O0100200", "TimeTablePrintParameters", _
                                                              String.Empty, DalriVan.IBCSettings.conSaveSettings.Desktop)
        If Res.Length > 0 Then
            arrSignatures = Res.Split("#")
            ' With fewer than nine parts, or an empty setting, isPrintThreeLines keeps whatever
            ' value it already had.
            If arrSignatures.Length >= 9 Then isPrintThreeLines = arrSignatures(8) = "1"
        End If
        ' Each signature tag passes its array index as ConverterParams to GetSignatures.
        With arrPlainTags
            .Add(New documentTag With {.Description = "Žiniaraštį tvirtinantis asmuo 1(Pareigų pavadinimas)", _
                                       .FieldName = "sn1t", _
                                       .Converter = AddressOf GetSignatures, _
                                       .ConverterParams = 0})

            .Add(New documentTag With {.Description = "Žiniaraštį tvirtinantis asmuo 1(Vardas, pavardė)", _
                                       .FieldName = "sn1v", _
                                       .Converter = AddressOf GetSignatures, _
                                       .ConverterParams = 1})

            .Add(New documentTag With {.Description = "Žiniaraštį tvirtinantis asmuo 2(Pareigų pavadinimas)", _
                                       .FieldName = "sn2t", _
                                       .Converter = AddressOf GetSignatures, _
                                       .ConverterParams = 2})

            .Add(New documentTag With {.Description = "Žiniaraštį tvirtinantis asmuo 2(Vardas, pavardė)", _
                                      .FieldName = "sn2v", _
                                      .Converter = AddressOf GetSignatures, _
                                      .ConverterParams = 3})

            .Add(New documentTag With {.Description = "Žiniaraštį tvirtinantis asmuo 3(Pareigų pavadinimas)", _
                                     .FieldName = "sn3t", _
                                     .Converter = AddressOf GetSignatures, _
                                     .ConverterParams = 4})

            .Add(New documentTag With {.Description = "Žiniaraštį tvirtinantis asmuo 3(Vardas, pavardė)", _
                                      .FieldName = "sn3v", _
                                      .Converter = AddressOf GetSignatures, _
                                      .ConverterParams = 5})

            .Add(New documentTag With {.Description = "Žiniaraštį tvirtinantis asmuo 4(Pareigų pavadinimas)", _
                                     .FieldName = "sn4t", _
                                     .Converter = AddressOf GetSignatures, _
                                     .ConverterParams = 6})

            .Add(New documentTag With {.Description = "Žiniaraštį tvirtinantis asmuo 4(Vardas, pavardė)", _
                                      .FieldName = "sn4v", _
                                      .Converter = AddressOf GetSignatures, _
                                      .ConverterParams = 7})

        End With
        ' Row is the sheet's own data row, so the plain tags are resolved against it.
        With _PrintableDocumentTags
            .AddPlainTags(New documentPlainTags With {.Key = "PersonalTimeTableCommon", _
                                                      .Description = "Darbo laiko apskaitos žiniaraščio informacija", _
                                                      .plainTags = arrPlainTags, _
                                                      .plainTagsRow = Row})
        End With
    End Sub
    ''' <summary>
    ''' Declares the columns of two printable tables, the main grid and the absence summary. Rows
    ''' are attached unless only descriptions are wanted.
    ''' </summary>
    Private Sub AddTableTags(Optional ByVal IsOnlyDescription As Boolean = False)
        Dim MemberArray As Collection(Of documentTag)
        MemberArray = New Collection(Of documentTag)
        With MemberArray
            .Add(New documentTag With {.CellDescription = "Eil. Nr.", _
                                      .FieldName = "UserNumber"})

            .Add(New documentTag With {.CellDescription = "Tabelio Nr.", _
                                      .FieldName = "PersonalNumber"})

            .Add(New documentTag With {.CellDescription = "Vardas, pavardė", _
                                      .FieldName = "UserPreview"})

            .Add(New documentTag With {.CellDescription = "Pareigos", _
                                     .FieldName = "UserTitle"})

            .Add(New documentTag With {.CellDescription = "Grafiko Nr.", _
                                      .FieldName = "ScheduleTemplateNumber"})

            .Add(New documentTag With {.CellDescription = "Mėn. laiko norma", _
                                      .FieldName = "MonthNorm"})
        End With

        ' Loading the holiday list for DateD's year before the day tags are built lets GetDayColor
        ' mark holidays. In description-only mode the day colours rely on whatever holiday list is
        ' already cached.
        If Not IsOnlyDescription Then GetHolidaysTable(CDate(Row("DateD")).Year)

        ' Day column i takes its background colour from GetDayColor for that day of DateD's month.
        For i As Integer = 1 To 31
            MemberArray.Add(New documentTag With {.CellDescription = i.ToString, _
                                                  .FieldName = String.Format("D{0}", i), _
                                                  .BackgroundColor = GetDayColor(i)})
        Next

        With MemberArray
            .Add(New documentTag With {.CellDescription = "Dienų", _
                                      .FieldName = "JobDays"})
            .Add(New documentTag With {.CellDescription = "Val.", _
                                      .FieldName = "JobHours"})
            .Add(New documentTag With {.CellDescription = "naktį", _
                                      .FieldName = "JobNightHours"})
            .Add(New documentTag With {.CellDescription = "viršvalandžių", _
                                      .FieldName = "JobOvertime"})
            .Add(New documentTag With {.CellDescription = "kenks. sąlyg.", _
                                      .FieldName = "JobUnnaturally"})
            .Add(New documentTag With {.CellDescription = "budėjimas namuose", _
                                      .FieldName = "OutWatch"})
            .Add(New documentTag With {.CellDescription = "budėjimas darbe", _
                                      .FieldName = "Watch"})
            .Add(New documentTag With {.CellDescription = "poilsio dienomis", _
                                      .FieldName = "JobRestdays"})
            .Add(New documentTag With {.CellDescription = "švenčių dienomis", _
                                      .FieldName = "JobHolidays"})
            .Add(New documentTag With {.CellDescription = "Pap. pertraukos", _
                                      .FieldName = "RestMinutes"})
            .Add(New documentTag With {.CellDescription = "Neatvykimai", _
                                      .FieldName = "Absences"})
            .Add(New documentTag With {.CellDescription = "dienų", _
                                      .FieldName = "AbsenceDays"})
            .Add(New documentTag With {.CellDescription = "val.", _
                                      .FieldName = "AbsenceHours"})
        End With
        ' In description-only mode both row arrays stay Nothing, so only the column definitions
        ' are registered.
        Dim TimeTableRows As DataRow() = Nothing
        Dim AbsentRows As DataRow() = Nothing
        If Not IsOnlyDescription Then
            ' Rebuilds the grid for the day range last previewed. Sorting by LastName, UserID,
            ' SalaryPersonalNormID and InternalRowNumber keeps each member's extra lines directly
            ' under its main row. The totals row, whose LastName is "ŽŽŽŽŽ", sorts to the end.
            TimeTableRows = GetDataTable(_lastPreviewDayFrom, _lastPreviewDayTo). _
                            Select(Nothing, "LastName,UserID,SalaryPersonalNormID,InternalRowNumber")
            AbsentRows = _dtTableAbsents.Select(Nothing)
        End If
        _PrintableDocumentTags.AddTableTags("{Darbo laiko apskaitos žiniaraštis}", MemberArray, TimeTableRows, Ds)

        ' A new collection is needed because the first one now belongs to the registered grid
        ' table.
        MemberArray = New Collection(Of documentTag)
        With MemberArray
            .Add(New documentTag With {.CellDescription = My.Resources.conTAG_PersonalTimeTable_AbsentName, _
                                      .FieldName = "TimeCodeName"})
            .Add(New documentTag With {.CellDescription = My.Resources.conTAG_PersonalTimeTable_AbsentCode, _
                                      .FieldName = "TimeCode"})
            .Add(New documentTag With {.CellDescription = My.Resources.conTAG_PersonalTimeTable_AbsentDays, _
                                      .FieldName = "Days"})
            .Add(New documentTag With {.CellDescription = My.Resources.conTAG_PersonalTimeTable_AbsentHours, _
                                      .FieldName = "TimePreview"})
        End With
        _PrintableDocumentTags.AddTableTags("{Darbo laiko apskaitos žiniaraščio neatvykimai į darbą}", MemberArray, AbsentRows, Ds)
    End Sub
    ''' <summary>
    ''' Returns pink for a holiday, yellow for Saturday or Sunday, and otherwise Nothing. Nothing is
    ''' the default Color, meaning no colour.
    ''' </summary>
    Private Function GetDayColor(ByVal Day As Integer) As System.Drawing.Color
        ' Without data or a DateD there is nothing to colour.
        If Ds Is Nothing OrElse Row Is Nothing OrElse Row.IsNull("DateD") Then Return Nothing
        Dim CurrentYear As DateTime
        Try
            CurrentYear = CType(Row.Item("DateD"), DateTime)
            ' Day numbers past the month end get no colour. For example, day 31 in a 30-day month
            ' returns Nothing before an invalid date could be built.
            If CurrentYear.ToLastDateOfMounth.Day < Day Then Return Nothing
            Dim CurrentDate As New DateTime(CurrentYear.Year, CurrentYear.Month, Day)
            ' The holiday test runs before the weekday test, so a holiday that falls on a weekend
            ' shows pink rather than yellow.
            If _dtHolidays IsNot Nothing AndAlso _dtHolidays.Select(String.Format("HolidayIndication = 1 AND DateD = '{0}'", _
                                                CurrentDate.ToShortDateString)).Length > 0 Then
                Return Color.LightPink
            End If
            ' Any exception while building or comparing dates is swallowed, and the day gets no
            ' colour.
            Select Case CurrentDate.DayOfWeek
                Case DayOfWeek.Saturday, DayOfWeek.Sunday
                    Return Color.Yellow

            End Select
        Catch ex As Exception

        End Try
        Return Nothing
    End Function
    ''' <summary>
    ''' Time codes and holidays loaded by GetDataTable are shared by the day-filling helpers.
    ''' FillDayData reads both without checking them.
    ''' </summary>
    Dim _dtTimeCodes As DataTable
    Dim _dtHolidays As DataTable
    ''' <summary>
    ''' The day range of the last GetDataTable call, reused when the print tags are built. Zero
    ''' means the default range.
    ''' </summary>
    Private _lastPreviewDayFrom As Integer = 0
    Private _lastPreviewDayTo As Integer = 0

    ''' <summary>
    ''' With DayFrom 0 the range runs from the first of DateD's month up to DateD itself. With
    ''' DayFrom greater than 0 it runs from DayFrom to DayTo in the same month, so DayTo must then
    ''' be a valid day. It returns Nothing when time codes or holidays cannot be loaded.
    ''' </summary>
    Public Function GetDataTable(Optional ByVal DayFrom As Integer = 0, Optional ByVal DayTo As Integer = 0) As DataTable
        _dtTimeCodes = GetTimeCodesTable()
        ' Assigning the cached tables here is what lets GetTimeCodesTable and GetHolidaysTable
        ' skip the fetch on later calls.
        _dtHolidays = Me.GetHolidaysTable(CDate(Fields("DateD")).Year)
        If (_dtTimeCodes Is Nothing) OrElse (_dtHolidays Is Nothing) Then Return Nothing
        Dim DateFrom As Date = CType(Fields("DateD"), Date).ToFirstDateOfMounth
        Dim DateTo As Date = CType(Fields("DateD"), Date)
        _lastPreviewDayFrom = DayFrom
        _lastPreviewDayTo = DayTo
        If DayFrom > 0 Then
            DateFrom = New Date(Fields("DateD").Year, Fields("DateD").Month, DayFrom)
            DateTo = New Date(Fields("DateD").Year, Fields("DateD").Month, DayTo)
        End If
        ' All three working tables are reset before filling, so repeated previews never accumulate
        ' rows.
        PrepareTableRowsDataTable()
        PrepareTableAbsentsDataTable()

        PrepareTableRowAbsentsDataTable()
        FillTableRowsDataTable(DateFrom, DateTo)
        ' Numbering follows the print sort order, so users are numbered alphabetically by
        ' LastName.
        EnumerateUsers(_dtTableRows.Select(Nothing, "LastName,UserID,SalaryPersonalNormID,InternalRowNumber"))
        Dim TimeCodeRows() As DataRow
        ' Resolves each summary code to its name, using "???" when the code is not in the
        ' time-code list. It also formats the total minutes for display.
        For Each TableRow As DataRow In _dtTableAbsents.Rows
            TimeCodeRows = _dtTimeCodes.Select(String.Format("Code = '{0}'", TableRow("TimeCode").ToString))
            If TimeCodeRows.Length > 0 Then
                TableRow("TimeCodeName") = TimeCodeRows(0).Item("Name")
            Else
                TableRow("TimeCodeName") = "???"
            End If
            TableRow("TimePreview") = ConvertMinutesToTimePreview(TableRow("Minutes"), True)
        Next
        Return _dtTableRows
    End Function
    ''' <summary>
    ''' Returns the cached code list when one exists. Otherwise it fetches the list and reports any
    ''' error, returning Nothing.
    ''' </summary>
    Public Function GetTimeCodesTable() As DataTable
        If _dtTimeCodes IsNot Nothing Then Return _dtTimeCodes
        Dim Result As BOResult = BCSystem.MainUI.Properties("DO0100800_GetCodes", "None")
        If Result.ErrCode <> 0 Then
            BCMainUI.MessageError(Result.ErrDescription)
            Return Nothing
        End If
        Return Result.Table
    End Function
    ''' <summary>
    ''' The cache is reused only when the first holiday row's year matches the requested year.
    ''' </summary>
    Public Function GetHolidaysTable(ByVal YearPreview As Integer) As DataTable
        If _dtHolidays IsNot Nothing AndAlso CType(_dtHolidays.Select("HolidayIndication = 1")(0).Item("DateD"), DateTime).Year = YearPreview Then
            Return _dtHolidays
        End If
        Dim Result As BOResult = BCSystem.MainUI.Properties("DO0100300_GetYearHolidaysList", YearPreview.ToString)
        If Result.ErrCode <> 0 Then
            BCMainUI.MessageError(Result.ErrDescription)
            Return Nothing
        End If
        ' A year with no rows marked HolidayIndication = 1 counts as an unfilled holiday calendar.
        ' The error is reported and Nothing is returned, which stops GetDataTable.
        If Result.Table.Select("HolidayIndication = 1").Length = 0 Then
            BCMainUI.MessageError(String.Format("Neužpildytas {0} m. švenčių dienų žiniaraštis.", YearPreview.ToString))
            Return Nothing
        End If
        _dtHolidays = Result.Table
        Return Result.Table
    End Function

    ''' <summary>
    ''' Only main rows (InternalRowNumber 1) that carry a UserPreview are numbered, and only a
    ''' user's first member row gets a preview. For example, rows for A, A's extra line, A's second
    ''' norm and B are numbered A = 1 and B = 2.
    ''' </summary>
    Public Sub EnumerateUsers(ByVal arrTableRows As DataRow())
        Dim UserNumber As Integer = 0
        For Each ParentRow As DataRow In arrTableRows
            If ParentRow.Item("InternalRowNumber") = 1 AndAlso _
                    Not ParentRow.IsNull("UserPreview") AndAlso _
                    ParentRow.Item("UserPreview").ToString.Length > 0 Then
                UserNumber += 1
                ParentRow.Item("UserNumber") = UserNumber
            End If
        Next
    End Sub
    ''' <summary>
    ''' Adds one main row per usable member, with its extra lines, and accumulates ten sheet totals.
    ''' It then appends a totals row when any member row was produced.
    ''' </summary>
    Private Sub FillTableRowsDataTable(ByVal DateFrom As Date, ByVal DateTo As Date)
        Dim dtMemberData As DataTable
        Dim TotalAccounting As DataTable = GetTotalAccounting()
        Dim boolFromMemberData As Boolean
        ' Total slots: 0 days, 1 work minutes, 2 night, 3 overtime, 4 harmful conditions, 5 home
        ' duty, 6 on-site duty, 7 rest days, 8 holidays, 9 extra breaks. FillRowTotals writes them
        ' to the matching columns.
        Dim arrTableTotals(9) As Integer
        For iii As Integer = 0 To 9
            arrTableTotals(iii) = 0
        Next
        Dim TableRow As DataRow
        Dim MemberRow As DataRow
        ' Only current rows are visited, so members already deleted in the dataset are skipped.
        For Each MemberRow In Ds.Tables("PersonalTimeTableMembers").Select(Nothing, Nothing, DataViewRowState.CurrentRows)
            ' True for the first member row of a given UserID. Later member rows of the same user,
            ' such as a second salary norm, get no name, number, separator or period totals.
            boolFromMemberData = _dtTableRows.Select("UserID = " & MemberRow("UserID").ToString).Length = 0
            dtMemberData = GetMemberPreview(MemberRow("SalaryPersonalNormID"), Fields("DateD"))
            ' A member needs preview data and a monthly norm to appear. When only the preview is
            ' missing the member is skipped but kept, and a null MonthWorkHours deletes the member
            ' row from the dataset.
            If dtMemberData IsNot Nothing AndAlso dtMemberData.Rows.Count > 0 AndAlso Not MemberRow.IsNull("MonthWorkHours") Then
                TableRow = _dtTableRows.Rows.Add()
                With TableRow
                    .Item("UserID") = MemberRow("UserID")
                    .Item("OIDR") = "O0100100" & MemberRow("UserID").ToString
                    .Item("SalaryPersonalNormID") = MemberRow("SalaryPersonalNormID")
                    .Item("TimeTableMemberGUID") = MemberRow("GUID")
                    .Item("InternalRowNumber") = 1
                    ' The norm is stored in minutes and then formatted. For example, 168 hours and
                    ' 30 minutes give 168 × 60 + 30 = 10110 minutes.
                    .Item("MonthNorm") = ConvertMinutesToTimePreview((MemberRow("MonthWorkHours") * 60) + MemberRow("MonthWorkMinutes"), True)
                    .Item("FixedBySalaryCard") = 0

                    .Item("LastName") = dtMemberData.Rows(0).Item("LastName")
                    .Item("UserTitle") = dtMemberData.Rows(0).Item("PersonalTitle")
                    .Item("ScheduleTemplateNumber") = dtMemberData.Rows(0).Item("WorkRegimeNumber")
                    .Item("FixedBySalaryCard") = dtMemberData.Rows(0).Item("FixSalaryCard")

                    If boolFromMemberData Then
                        .Item("UserPreview") = dtMemberData.Rows(0).Item("Preview")
                        .Item("PersonalNumber") = dtMemberData.Rows(0).Item("PersonalNumber")
                        .Item("SeparatorLine") = True
                        FillTotalAccountingData(TableRow, TotalAccounting, MemberRow("UserID"))
                    End If
                End With
                ' The main row just added is the last row at this point. FillDataTableRow then
                ' appends any extra lines after it.
                FillDataTableRow(_dtTableRows.Rows(_dtTableRows.Rows.Count - 1), MemberRow("GUID"), arrTableTotals, DateFrom, DateTo)
            Else
                If MemberRow.IsNull("MonthWorkHours") Then MemberRow.Delete()
            End If
        Next
        If _dtTableRows.Rows.Count = 0 Then Exit Sub
        ' The totals row uses UserID 0 and InternalRowNumber 0 so it is never numbered, and
        ' "ŽŽŽŽŽ" as LastName so it sorts after every member.
        TableRow = _dtTableRows.Rows.Add()
        With TableRow
            .Item("UserID") = 0
            .Item("SalaryPersonalNormID") = 0
            .Item("InternalRowNumber") = 0
            .Item("PersonalNumber") = "Viso:"
            .Item("LastName") = "ŽŽŽŽŽ"
            .Item("FixedBySalaryCard") = 0
            .Item("SeparatorLine") = True
        End With
        FillRowTotals(_dtTableRows.Rows(_dtTableRows.Rows.Count - 1), arrTableTotals)
    End Sub
    ''' <summary>
    ''' Fetches worked time and norm for an accounting period of the configured number of months. It
    ''' returns Nothing when the count is 0 or unparsable, when the fetch fails, or when no rows
    ''' come back, and the period columns then stay empty.
    ''' </summary>
    Private Function GetTotalAccounting() As DataTable
        Dim cc As Integer = 0
        Integer.TryParse(BCSystem.BCSettings. _
                         GetBCSettings("O0100100", "WorkTimeCheck_MonthCount", "0", IBCSettings.conSaveSettings.OnlySecurityClasses), cc)
        If cc = 0 Then Return Nothing
        Dim CurrentMonth As Integer = GetTotalAccountingBeginningMonth(cc)
        ' The first date is the last day of the period's starting month in DateD's year. For
        ' example, a count of 3 with DateD in month 5 gives the last day of month 4.
        Dim DateAt1 As Date = New Date(CDate(Fields("DateD")).Year, CurrentMonth, 1).ToLastDateOfMounth
        Dim DateAt2 As Date = Fields("DateD")
        Dim Result As BOResult = Properties("GetTotalAccountingData", _
                                            String.Format("{0},'{1}','{2}'", _
                                                          Fields("DepartmentID").ToString, _
                                                          DateAt1.ToUniversalSQLDateString(""), _
                                                          DateAt2.ToUniversalSQLDateString("")))
        If Result.ErrCode <> 0 Then
            BCMainUI.MessageError(Result.ErrDescription)
            Return Nothing
        End If
        If Result.Table.Rows.Count = 0 Then Return Nothing
        Return Result.Table
    End Function
    ''' <summary>
    ''' Resets the four period columns first, so rows without accounting data still hold empty text
    ''' and 0.
    ''' </summary>
    Private Sub FillTotalAccountingData(ByVal TableRow As DataRow, ByVal dtTotalAccounting As DataTable, ByVal UserId As Integer)
        TableRow("JobTimeByPeriod") = String.Empty
        TableRow("JobTimeNorm") = String.Empty
        TableRow("Difference") = String.Empty
        TableRow("DifferenceInMinutes") = 0

        If dtTotalAccounting Is Nothing Then Exit Sub
        Dim ParentRows As DataRow() = dtTotalAccounting.Select("UserID = " & UserId.ToString)
        If ParentRows.Length = 0 Then Exit Sub
        TableRow("JobTimeByPeriod") = ConvertMinutesToTimePreview(ParentRows(0).Item("UserJobTimeByPeriodInMinutes"), True)
        TableRow("JobTimeNorm") = ParentRows(0).Item("NormHoursByPeriod").ToString()
        ' Difference in minutes is worked minutes minus the norm hours times 60. For example, 9900
        ' minutes against a norm of 168 gives 9900 − 10080 = −180.
        TableRow("DifferenceInMinutes") = ParentRows(0).Item("UserJobTimeByPeriodInMinutes") - (ParentRows(0).Item("NormHoursByPeriod") * 60)
        TableRow("Difference") = ConvertMinutesToTimePreview(CInt(TableRow("DifferenceInMinutes")), True)
    End Sub
    ''' <summary>
    ''' Month-count steps are taken from January until passing DateD's month, and the step
    ''' before that is returned. For example, count 3 and month 5 give 1, then 4, then 7, which
    ''' returns 4.
    ''' </summary>
    Public Function GetTotalAccountingBeginningMonth(ByVal intMonthCount As Integer) As Integer
        ' A count of 12 or more passes any month on the first step, so 1 is returned. The caller
        ' never passes 0.
        Dim intFrom As Integer = 1
        Do
            intFrom += intMonthCount
            If intFrom > Fields("DateD").Month Then Exit Do
        Loop
        Return intFrom - intMonthCount
    End Function
    ''' <summary>
    ''' Fetches the member's name, title, work-regime number and card flag as of DateTo. It reports
    ''' errors and returns Nothing.
    ''' </summary>
    Public Function GetMemberPreview(ByVal SalaryPersonalNormID As Integer, ByVal DateTo As Date) As DataTable
        Dim Result As BOResult = Properties("GetTimeTableMemberPreview", _
                                            String.Format("{0},'{1}'", _
                                                          SalaryPersonalNormID.ToString, _
                                                          DateTo.ToUniversalSQLDateString("")))
        If Result.ErrCode <> 0 Then
            BCMainUI.MessageError(Result.ErrDescription)
            Return Nothing
        End If
        Return Result.Table
    End Function
    ''' <summary>
    ''' Fills the day cells of one main row and its totals. It collects that member's absences, adds
    ''' the extra lines, and adds the row totals into TableTotals.
    ''' </summary>
    Private Sub FillDataTableRow(ByVal TableRow As DataRow, ByVal MemberRowGUID As Guid, ByVal TableTotals() As Integer, ByVal DateFrom As Date, ByVal DateTo As Date)

        Dim arrMemberRows As DataRow()
        Dim arrTableRowJobTime As DataRow()
        Dim AddAddress As Date
        ' Zero-based by day of month, so index 0 is day 1. The second line holds harmful-condition
        ' hours and PR marks; the third line holds on-duty codes.
        Dim SecondRowDays(30) As String, ThirdRowDays(30) As String
        Dim RowTotals(9) As Integer

        ' The per-member absence table is shared, so it is emptied before each member.
        _dtTableRowAbsents.Clear()

        For i As Integer = 0 To 30
            SecondRowDays(i) = String.Empty
            ThirdRowDays(i) = String.Empty
            If i < 10 Then RowTotals(i) = 0
        Next
        AddAddress = DateFrom
        ' The member's job-time rows are fetched once, sorted by date, and passed down to the
        ' absence counting.
        arrTableRowJobTime = Ds.Tables("PersonalTimeTableJobTime").Select(String.Format("TimeTableMemberGUID = '{0}'", MemberRowGUID.ToString), "DateD", DataViewRowState.CurrentRows)
        ' The loop is inclusive of DateTo. Days without entries leave their D column unchanged.
        Do Until AddAddress > DateTo

            arrMemberRows = Ds.Tables("PersonalTimeTableRows").Select(String.Format("TimeTableMemberGUID = '{0}' AND DateD = '{1}'", _
            MemberRowGUID.ToString, AddAddress.ToShortDateString), Nothing, DataViewRowState.CurrentRows)
            If arrMemberRows.Length > 0 Then
                TableRow(String.Format("D{0}", AddAddress.Day.ToString)) = FillDayData(arrMemberRows, arrTableRowJobTime, SecondRowDays, ThirdRowDays, RowTotals, _dtTableRowAbsents)
            End If
            AddAddress = DateAdd(DateInterval.Day, 1, AddAddress)
        Loop
        ' Row totals are written before the absences. The first absence code goes on the main row,
        ' and CreateExternalRows places the rest on the extra lines.
        FillRowTotals(TableRow, RowTotals)
        If _dtTableRowAbsents.Rows.Count > 0 Then
            With TableRow
                .Item("Absences") = _dtTableRowAbsents.Rows(0).Item("TimeCode")
                .Item("AbsenceDays") = _dtTableRowAbsents.Rows(0).Item("Days").ToString()
                .Item("AbsenceHours") = ConvertMinutesToTimePreview(_dtTableRowAbsents.Rows(0).Item("Minutes"), True)
            End With
        End If
        ' CreateExternalRows must run while _dtTableRowAbsents still holds this member's data,
        ' before the next member clears it.
        CreateExternalRows(TableRow, SecondRowDays, ThirdRowDays, _dtTableRowAbsents)
        For iii As Integer = 0 To 9
            TableTotals(iii) += RowTotals(iii)
        Next
        ' Merges this member's absences into the sheet-wide summary.
        FillTableAbsents(_dtTableRowAbsents)
    End Sub
    ''' <summary>
    ''' Slot 0 is written as a plain day count. Slots 1 to 9 are minutes converted for display.
    ''' </summary>
    Private Sub FillRowTotals(ByVal TableRow As DataRow, ByVal ArrayTotals() As Integer)
        Dim r As DataRow = TableRow
        With r
            .Item("JobDays") = ArrayTotals(0)
            .Item("JobHours") = ConvertMinutesToTimePreview(ArrayTotals(1), True)
            .Item("JobNightHours") = ConvertMinutesToTimePreview(ArrayTotals(2), True)
            .Item("JobOvertime") = ConvertMinutesToTimePreview(ArrayTotals(3), True)
            .Item("JobUnnaturally") = ConvertMinutesToTimePreview(ArrayTotals(4), True)
            .Item("OutWatch") = ConvertMinutesToTimePreview(ArrayTotals(5), True)
            .Item("Watch") = ConvertMinutesToTimePreview(ArrayTotals(6), True)
            .Item("JobRestdays") = ConvertMinutesToTimePreview(ArrayTotals(7), True)
            .Item("JobHolidays") = ConvertMinutesToTimePreview(ArrayTotals(8), True)
            .Item("RestMinutes") = ConvertMinutesToTimePreview(ArrayTotals(9), True)
        End With
    End Sub
    ''' <summary>
    ''' Decides how many extra lines to add under a member. Each extra absence beyond the first
    ''' needs a line; any second-line entry needs at least one; any third-line entry needs two.
    ''' Three-line mode always gives at least two.
    ''' </summary>
    Private Sub CreateExternalRows(ByVal TableRow As DataRow, ByVal SecondRowDays() As String, ByVal ThirdRowDays() As String, ByVal _dtTableRowAbsents As DataTable)
        ' Starts at the number of absences minus one. For example, no absences and a
        ' harmful-conditions entry give −1, then 1, so one extra line is added.
        Dim RowCount As Integer = _dtTableRowAbsents.Rows.Count - 1
        If Not isPrintThreeLines AndAlso RowCount < 2 Then
            For i As Integer = 0 To 30
                If isPrintThreeLines OrElse SecondRowDays(i).Length > 0 Then
                    If RowCount >= 1 Then
                        Exit For
                    Else
                        RowCount = 1
                        Exit For
                    End If
                End If
            Next
            For i As Integer = 0 To 30
                If ThirdRowDays(i).Length > 0 Then
                    If RowCount >= 2 Then
                        Exit For
                    Else
                        RowCount = 2
                        Exit For
                    End If
                End If
            Next
        End If
        ' In three-line mode both extra lines are printed even when they are empty.
        If isPrintThreeLines AndAlso RowCount < 2 Then
            RowCount = 2
        End If
        If RowCount <= 0 Then Exit Sub
        Dim ParentRow As DataRow
        For iii As Integer = 1 To RowCount
            ParentRow = _dtTableRows.Rows.Add()
            With ParentRow
                .Item("UserID") = TableRow.Item("UserID")
                .Item("SalaryPersonalNormID") = TableRow.Item("SalaryPersonalNormID")
                .Item("TimeTableMemberGUID") = TableRow.Item("TimeTableMemberGUID")
                ' Extra lines copy the sort keys of the main row and number themselves 2, 3 and so
                ' on, so they print under it in order.
                .Item("InternalRowNumber") = iii + 1
                .Item("LastName") = TableRow.Item("LastName")
                .Item("FixedBySalaryCard") = TableRow.Item("FixedBySalaryCard")
            End With
            If iii = 1 Then
                For iiii As Integer = 1 To 31
                    ParentRow("D" & iiii.ToString) = SecondRowDays(iiii - 1)
                Next
            End If
            If iii = 2 Then
                For iiii As Integer = 1 To 31
                    ParentRow("D" & iiii.ToString) = ThirdRowDays(iiii - 1)
                Next
            End If
            ' Absence row iii goes on extra line iii, because row 0 is already shown on the main
            ' row.
            If _dtTableRowAbsents.Rows.Count > iii Then
                With ParentRow
                    .Item("Absences") = _dtTableRowAbsents.Rows(iii).Item("TimeCode")
                    .Item("AbsenceDays") = _dtTableRowAbsents.Rows(iii).Item("Days").ToString()
                    .Item("AbsenceHours") = ConvertMinutesToTimePreview(_dtTableRowAbsents.Rows(iii).Item("Minutes"), True)
                End With
            End If

        Next
    End Sub
    ''' <summary>
    ''' Builds one day's main cell from the day's entries, classified by each code's
    ''' CodeByDefinition. It appends to the second and third lines, adds minutes to the totals, and
    ''' records every unlisted code as an absence. Entries are joined with "/".
    ''' </summary>
    Private Function FillDayData(ByVal arrMemberRows() As DataRow, ByVal arrTableRowJobTime() As DataRow, ByVal SecondRowDays() As String, _
        ByVal ThirdRowDays() As String, ByVal RowTotals() As Integer, ByVal _dtTableRowAbsents As DataTable) As String
        Dim Res As String = String.Empty
        Dim DayIndex As Integer
        Dim StrP As String = String.Empty
        Dim StrDN As String = String.Empty
        Dim StrVD As String = String.Empty
        ' The day counts as a holiday only when it is marked HolidayIndication = 1 in the loaded
        ' holiday list. This decides whether DP time counts as holiday or rest-day work.
        Dim boolHoliday As Boolean = _dtHolidays.Select(String.Format("HolidayIndication = 1 AND DateD = '{0}'", arrMemberRows(0).Item("DateD").ToShortDateString)).Length > 0
        DayIndex = arrMemberRows(0).Item("DateD").Day - 1
        For Each ParentRow As DataRow In arrMemberRows
            Dim TimeCodeRows As DataRow() = _dtTimeCodes.Select(String.Format("ID = {0}", ParentRow("PersonalTimeCodeID").ToString))
            If TimeCodeRows.Length > 0 Then
                ' Entries whose PersonalTimeCodeID is not in the code list are ignored entirely.
                Select Case TimeCodeRows(0).Item("CodeByDefinition").ToString
                    Case "P"
                        If Res.Length > 0 Then Res &= "/"
                        Res &= "P"
                    Case "S"
                        If Res.Length > 0 Then Res &= "/"
                        Res &= "S"
                    Case "FD"
                        If Res.Length > 0 Then Res &= "/"
                        Res &= GetShortTimePreview(ParentRow("Hours"), ParentRow("Minutes"))
                        ' Only FD entries add to the worked-day count and the work minutes. A day
                        ' with two FD entries counts as two days.
                        RowTotals(0) += 1
                        RowTotals(1) += (ParentRow("Hours") * 60) + ParentRow("Minutes")
                    ' Night (DN) and overtime (VD) text is held back and appended after all other
                    ' main-cell text. A later entry of the same kind replaces the text, although
                    ' its minutes still add to the total.
                    Case "DN"
                        StrDN = GetShortTimePreview(ParentRow("Hours"), ParentRow("Minutes"))
                        RowTotals(2) += (ParentRow("Hours") * 60) + ParentRow("Minutes")
                    Case "VD"
                        StrVD = GetShortTimePreview(ParentRow("Hours"), ParentRow("Minutes"))
                        RowTotals(3) += (ParentRow("Hours") * 60) + ParentRow("Minutes")
                    ' Harmful-conditions hours print on the second line, not the main cell.
                    Case "KS"
                        If SecondRowDays(DayIndex).Length > 0 Then SecondRowDays(DayIndex) &= "/"
                        SecondRowDays(DayIndex) &= GetShortTimePreview(ParentRow("Hours"), ParentRow("Minutes"))
                        RowTotals(4) += (ParentRow("Hours") * 60) + ParentRow("Minutes")
                    ' PR shows only the mark on the second line, while its minutes go to the
                    ' extra-breaks total.
                    Case "PR"
                        If SecondRowDays(DayIndex).Length > 0 Then SecondRowDays(DayIndex) &= "/"
                        SecondRowDays(DayIndex) &= "PR"
                        RowTotals(9) += (ParentRow("Hours") * 60) + ParentRow("Minutes")
                    ' DP has no visible text. Its minutes go to holiday work on a holiday and to
                    ' rest-day work otherwise.
                    Case "DP"
                        If boolHoliday Then
                            RowTotals(8) += (ParentRow("Hours") * 60) + ParentRow("Minutes")
                        Else
                            RowTotals(7) += (ParentRow("Hours") * 60) + ParentRow("Minutes")
                        End If
                    Case Else 'KT Budėjimai
                        ' Codes flagged as work time print on the third line, with BN minutes
                        ' going to home duty and BĮ minutes to on-site duty. Other codes print
                        ' their code in the main cell.
                        If Not TimeCodeRows(0).IsNull("IsWorkTime") AndAlso TimeCodeRows(0).Item("IsWorkTime") = 1 Then
                            If ThirdRowDays(DayIndex).Length > 0 Then ThirdRowDays(DayIndex) &= "/"
                            ThirdRowDays(DayIndex) &= TimeCodeRows(0).Item("Code").ToString
                            If TimeCodeRows(0).Item("CodeByDefinition") = "BN" Then
                                RowTotals(5) += (ParentRow("Hours") * 60) + ParentRow("Minutes")
                            End If
                            If TimeCodeRows(0).Item("CodeByDefinition") = "BĮ" Then
                                RowTotals(6) += (ParentRow("Hours") * 60) + ParentRow("Minutes")
                            End If
                        Else
                            If Res.Length > 0 Then Res &= "/"
                            Res += TimeCodeRows(0).Item("Code")
                        End If
                        ' Every code handled by this branch, duty codes included, is also counted
                        ' in the member's absence table.
                        FillTableRowAbsents(_dtTableRowAbsents, arrTableRowJobTime, ParentRow, TimeCodeRows(0))
                End Select
            End If
        Next
        ' The result is the main-cell text followed by the DN text and then the VD text. For
        ' example, FD, DN and VD entries give "FD time/DN time/VD time".
        FillDayData = Res
        If StrDN.Length > 0 Then
            If FillDayData.Length > 0 Then FillDayData &= "/"
            FillDayData &= StrDN
        End If
        If StrVD.Length > 0 Then
            If FillDayData.Length > 0 Then FillDayData &= "/"
            FillDayData &= StrVD
        End If
    End Function
    ''' <summary>
    ''' Adds one day to the code's absence row, creating it with zero days and zero minutes if
    ''' needed. Minutes come from the entry, or from the job-time row for the same date when the
    ''' entry is 0:00.
    ''' </summary>
    Private Sub FillTableRowAbsents(ByVal _dtTableRowAbsents As DataTable, ByVal arrTableRowJobTime() As DataRow, ByVal MemberRow As DataRow, ByVal TimeCodeRow As DataRow)
        Dim ParentRows() As DataRow = _dtTableRowAbsents.Select(String.Format("TimeCode = '{0}'", _
                                                                              TimeCodeRow.Item("Code").ToString))
        Dim ParentRow As DataRow
        If ParentRows.Length = 0 Then
            ParentRow = _dtTableRowAbsents.Rows.Add()
            With ParentRow
                .Item("TimeCode") = TimeCodeRow.Item("Code")
                .Item("Days") = 0
                .Item("Minutes") = 0
            End With
        Else
            ParentRow = ParentRows(0)
        End If
        ' Without any job-time rows every entry counts, with its own minutes.
        If arrTableRowJobTime.Length = 0 Then
            With ParentRow
                .Item("Days") += 1
                .Item("Minutes") += (MemberRow.Item("Hours") * 60) + MemberRow.Item("Minutes")
            End With
            Exit Sub
        End If
        ' With job-time rows, only a date that has a job-time row is counted. For example, a 0:00
        ' entry with 8 hours of job time that day adds 1 day and 480 minutes, while a date with no
        ' job-time row adds nothing.
        For Each TableRowJobTime As DataRow In arrTableRowJobTime
            If TableRowJobTime.Item("DateD") = MemberRow.Item("DateD") Then
                With ParentRow
                    .Item("Days") += 1
                    If MemberRow.Item("Hours") = 0 AndAlso MemberRow.Item("Minutes") = 0 Then
                        ParentRow.Item("Minutes") += (TableRowJobTime.Item("Hours") * 60) + TableRowJobTime.Item("Minutes")
                    Else
                        ParentRow.Item("Minutes") += (MemberRow.Item("Hours") * 60) + MemberRow.Item("Minutes")
                    End If
                End With
                Exit Sub
            End If
        Next
    End Sub
    ''' <summary>
    ''' Adds each member code row into the sheet summary, summing days and minutes per code.
    ''' </summary>
    Private Sub FillTableAbsents(ByVal _dtTableRowAbsents As DataTable)
        Dim ParentRows() As DataRow
        For Each TableRow As DataRow In _dtTableRowAbsents.Rows
            ParentRows = _dtTableAbsents.Select(String.Format("TimeCode = '{0}'", TableRow.Item("TimeCode")))
            If ParentRows.Length = 0 Then
                With _dtTableAbsents.Rows.Add()
                    .Item("TimeCode") = TableRow.Item("TimeCode")
                    .Item("Days") = TableRow.Item("Days")
                    .Item("Minutes") = TableRow.Item("Minutes")
                End With
            Else
                With ParentRows(0)
                    .Item("Days") += TableRow.Item("Days")
                    .Item("Minutes") += TableRow.Item("Minutes")
                End With
            End If
        Next
    End Sub
    ''' <summary>
    ''' Formats DateD as the year, " m. ", and the full month name, because a format of more than
    ''' four M characters gives the full name.
    ''' </summary>
    Private Function ConverterTableDate(ByVal FOID As System.String, ByVal Params As System.String, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As System.String
        Return String.Format("{0:yyyy} m. {1:MMMMMMMMMM}", Row.Item("DateD"), Row.Item("DateD"))
    End Function
    ''' <summary>
    ''' Resolves header values named by the tag description. Only the department name is handled: it
    ''' is read from the department object's Preview, and an empty string is returned when that is
    ''' unavailable.
    ''' </summary>
    Private Function GetTimeTableData(ByVal FOID As System.String, ByVal Params As System.String, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As System.String
        Dim Task As BCObjectUIO
        Select Case Params
            Case My.Resources.conTAG_PersonalTimeTable_DepartmentName
                Task = BCMainUI.GetObjectUIOtemp("O0001604" & Row("DepartmentID").ToString, False)
                If Task Is Nothing OrElse Task.Row Is Nothing OrElse Not Task.Row.Table.Columns.Contains("Preview") Then Return String.Empty
                Return Task.Row("Preview").ToString
        End Select
        Return String.Empty
    End Function
    ''' <summary>
    ''' Filled from the print settings in AddPlaneTags. GetSignatures requires at least nine parts.
    ''' </summary>
    Private arrSignatures() As String
    ''' <summary>
    ''' Read by CreateExternalRows to force two extra lines under each member.
    ''' </summary>
    Private isPrintThreeLines As Boolean
    ''' <summary>
    ''' Params is the array index set on each signature tag, 0 to 7. It returns an empty string
    ''' unless the settings held at least nine parts.
    ''' </summary>
    Private Function GetSignatures(ByVal FOID As System.String, ByVal Params As System.Object, ByVal Row As System.Data.DataRow, ByVal ds As System.Data.DataSet) As System.String
        If arrSignatures Is Nothing OrElse arrSignatures.Length < 9 Then Return String.Empty
        Return arrSignatures(CInt(Params))
    End Function
#End Region
End Class
