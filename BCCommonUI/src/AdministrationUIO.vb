' Supplies the administration branch of the object tree: its top-level rows, the context menu for
' its nodes and the forms opened on the desktop from that menu. GetBCObjectList builds the root
' level from one fixed group row merged with rows from another object UI, and hands deeper levels
' to the base class or to that other UI. GetMenu stores the clicked node and row in fields that
' the click handlers read later, so a menu click relies on GetMenu having run for that node. Each
' handler wraps a fresh object from GetBCObject in a form and passes it to the main UI through the
' desktop event.
Imports DalriVan
Imports BCSystem2007
Imports BCViews
Imports BCBaseViews
Imports System.Windows.Forms
Imports System.Data
Public Class AdministrationUIO
    Inherits BCSystem2007.BCObjectUIO
#Region " Fields, Const "
    Private Const conAdministrationMainNodeOIDR = "O00018000"
#End Region 'Fields, Const

#Region " GetBCObjectList() "

	''' <summary>
	''' An empty Params yields the root level, the group row's OIDR yields the base list, a Params
	''' starting with "O0001300" goes to that object UI, and any other value returns the new
	''' BOResult without a DataSet or table.
	''' </summary>
	Public Overrides Function GetBCObjectList(ByVal Params As String,
											   Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BOResult
		Dim res As New BOResult
		' Main node
		If Params.Length = 0 Then
			Dim tbl As New DataTable
			' OType and OIDR are the columns that GetMenu and GetIconKey read from these rows.
			With tbl.Columns
				.Add("OIDR", GetType(String))
				.Add("ID", GetType(Integer))
				.Add("Preview", GetType(String))
				.Add("OType", GetType(String))
			End With
			' The group row gets ID 1 and OType "Group", so GetMenu adds no items for it and
			' GetIconKey gives it the default icon.
			tbl.Rows.Add(conAdministrationMainNodeOIDR, 1,
						 My.Resources.con_ApplicationSettings, "Group")
			' With no primary keys set, Merge appends the other UI's rows after the group row and
			' adds any columns this table lacks.
			Dim tbl2 As DataTable = BCMainUI.GetObjectUI("O0001300").GetBCObjectList("O0001300").Table
			If (Not tbl2 Is Nothing) Then tbl.Merge(tbl2)
			With res
				.Ds = New DataSet
				.Ds.Tables.Add(tbl)
				.Table = tbl
			End With
			Return res
		End If
		' SystemSetting
		If Params = conAdministrationMainNodeOIDR Then
			'Me.OIDR - окошко АдминистраторПанель
			Params = "O0001800"
			' The base list is built for this object's own OIDR rather than for the Params value.
			Return MyBase.GetBCObjectList(Me.OIDR)
		End If
		If Params.StartsWith("O0001300") Then
			Return BCMainUI.GetObjectUI("O0001300").GetBCObjectList(Params)
		End If
		Return res
	End Function
#End Region 'GetBCObjectList()

#Region " Properties() "
	Public Overrides Function Properties(ByVal PropertyName As String,
										 ByVal ParamArray par() As Object) As BOResultCommon
		' Only this property name is answered here, with a new view in BCProperty; every other
		' name goes to the base class.
		If PropertyName = "GetFirmAithorizationView" Then
			Dim res As New BOResultCommon
			res.BCProperty = New SystemAuthorizationView
			Return res
		Else : Return MyBase.Properties(PropertyName, par)
		End If
	End Function
#End Region 'Properties() 

#Region " GetBCObject() "
    ''' <summary>
    ''' метод создает объект эквивалентный материалам указанного по OIDR
    ''' </summary>
    ''' <param name="OIDR">OIDR материалов которые надо скопировать в объект</param>
    ''' <param name="OType">Не учитывают, чтобы не усложнять код</param>
    Public Overrides Function GetBCObject(ByVal OIDR As String, _
                                          ByVal OType As String, _
                                          ByVal boolWithoutDependedSources As Boolean) As BCObjectUIO
        ' A new instance is filled and returned instead of Me, keeping this object's OID; an empty
        ' OIDR falls back to that OID.
        Dim res As New AdministrationUIO
        With res
            .OID = MyBase.OID
            If OIDR.Length > 0 Then .OIDR = OIDR Else .OIDR = MyBase.OID
        End With
        res.Read(boolWithoutDependedSources)
        ' For an OIDR longer than 8 characters, such as the 9-character group OIDR, a Read that
        ' leaves Fields empty means no record, so Nothing is returned; shorter OIDRs are returned
        ' even without Fields.
        If res.OIDR.Length > 8 AndAlso res.Fields Is Nothing Then Return Nothing
        Return res
    End Function 'GetBCObject
#End Region 'GetBCObject ()

#Region " GetIconKey() "
    ''' <summary>
    ''' Возвращает значение иконки по типу объекта
    ''' </summary>
    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        Return GetIconKey(Me.Fields)
    End Function

	Public Overrides Function GetIconKey(ByVal Row As DataRow) As DalriVan.BCIcons
		' Compared in upper case, so any casing of "group" gets the default icon; every other
		' OType gets the "App_Settings" icon.
		Select Case Row("OType").ToString.ToUpper
			Case "GROUP"
				Return MyBase.GetIconKey(DalriVan.BCIcons.conEIconDefault)
			Case Else : Return New DalriVan.BCIcons(, "App_Settings")
		End Select
	End Function

#End Region 'GetIconKey ()

#Region " Menu "
    Private WithEvents mnuToDeskTop As ToolStripMenuItem
    Private WithEvents mnuPeriodicalActions As ToolStripMenuItem
    Private WithEvents mnuCheckDBContentConsistency As ToolStripMenuItem

    Private Sub CreateMenuItems()
        ' All three items are created together, so checking one is enough to build them only on
        ' the first GetMenu call.
        If mnuToDeskTop IsNot Nothing Then Return
        Me.mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        Me.mnuPeriodicalActions = New ToolStripMenuItem(My.Resources.con_Administration_mnuPeriodicalProcedures)
        Me.mnuCheckDBContentConsistency = New ToolStripMenuItem(My.Resources.con_Administration_mnu_CheckDBContentConsistency)
    End Sub

    Private mvarClickedDataRow As DataRow
    Private mvarClickedBCNode As BCTreeNode

    ''' <summary>
    ''' Items go in at the front of the passed collection. A row with OType "Group" gets none, any
    ''' other row gets the desktop item at index 0, and the row with OIDR "O0001801" also gets the
    ''' two administration items at 1 and 2.
    ''' </summary>
    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, _
                                      ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        Me.CreateMenuItems()
        mvarClickedBCNode = BCTreeViewNode
        mvarClickedDataRow = BCTreeViewNode.Row
        Dim bReadOnly As Boolean = (mvarClickedDataRow Is Nothing)
        Dim intLastIndex As Integer = 0
        If mvarClickedDataRow Is Nothing Then Return (mnuMain)
        If mvarClickedDataRow("OType").ToString <> "Group" Then
            mnuMain.Insert(intLastIndex, Me.mnuToDeskTop) : intLastIndex += 1
            If mvarClickedDataRow("OIDR").ToString = "O0001801" Then
                mnuMain.Insert(intLastIndex, Me.mnuPeriodicalActions) : intLastIndex += 1
                mnuMain.Insert(intLastIndex, Me.mnuCheckDBContentConsistency) : intLastIndex += 1
            End If
        End If
        Return (mnuMain)
    End Function

    Private Sub mnuToDeskTop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
        ' Reads the row saved by the most recent GetMenu call.
        Dim frm As frmAppSetting = Me.PrepareBCObjectForDesktop(mvarClickedDataRow("OIDR"))
        Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = frm})
    End Sub

    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Dim frm As frmAppSetting = New frmAppSetting
        frm.BCObjectUIO = Me.GetBCObject(OIDR)
        ' Callers get Nothing when GetBCObject finds no record and must check for it.
        If frm.BCObjectUIO Is Nothing Then Return Nothing
        Return frm
    End Function

    Private Sub mnuPeriodicalActions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPeriodicalActions.Click
        Dim frm As New PeriodicalActionsView
        frm.BCObjectUIO = Me.GetBCObject(OIDR)
        If frm.BCObjectUIO Is Nothing Then Return
        ' The suffix gives the form's object an OIDR different from the plain one, and Preview is
        ' replaced by the menu caption.
        frm.BCObjectUIO.OIDR = frm.BCObjectUIO.OIDR & "Actions"
        frm.BCObjectUIO.Preview = My.Resources.con_Administration_mnuPeriodicalProcedures
        Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = frm})
    End Sub

    Private Sub mnuCheckDBContentConsistency_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCheckDBContentConsistency.Click
        Dim frm As New CheckConsistencyView
        frm.BCObjectUIO = Me.GetBCObject(OIDR)
        If frm.BCObjectUIO Is Nothing Then Return
        ' Same pattern as the periodical actions item, with the "Consistency" suffix and its own
        ' caption.
        frm.BCObjectUIO.OIDR = frm.BCObjectUIO.OIDR & "Consistency"
        frm.BCObjectUIO.Preview = My.Resources.con_Administration_mnu_CheckDBContentConsistency
        Me.BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = frm})
    End Sub

#End Region 'Menu

End Class 'AdministrationUIO
