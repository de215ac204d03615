' Gives schedule row type objects their tree behaviour: loading a list or one object, choosing an
' icon and building a context menu whose clicks open forms or delete. GetMenu stores the clicked
' node and row in fields that the click handlers read afterwards, so a menu must be built before
' any item is clicked. Opening for the desktop goes from an OIDR through GetBCObject, which reads
' the object and its breaks table, to PrepareBCObjectForDesktop, which wraps it in a
' frmPersonalScheduleRowType.
Imports BCSystem2007
Imports DalriVan

Public Class ScheduleRowTypeUIO
    Inherits BCObjectUIO
    Implements IAsyncGetObjectListParameters

#Region "Var and Methods that RowTypeGrid use for n Asyn Load of GetObjectListInGrid"
    ''' <summary>
    ''' The base list query is keyed by the given row's OIDR through GetBCObjectListParemeters, or
    ''' by an empty string when no row is given.
    ''' </summary>
    Public Overrides Function GetBCObjectList(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BOResult
        Return MyBase.GetBCObjectList(GetBCObjectListParemeters(Params, DataRow).Params)
    End Function

    Public Function GetBCObjectListParemeters(ByVal Params As String, Optional ByVal DataRow As System.Data.DataRow = Nothing) As DalriVan.BCParameters Implements DalriVan.IAsyncGetObjectListParameters.GetBCObjectListParemeters
        Dim bcParam As New DalriVan.BCParameters
        If DataRow Is Nothing Then
            bcParam.Params = String.Empty
        Else
            'Give value to params
            bcParam.Params = DataRow.Item("OIDR")
        End If
        Return bcParam
    End Function
#End Region


    ''' <summary>
    ''' Breaks source collection, built on the first full Read and reused for every later Read of
    ''' this instance.
    ''' </summary>
    Private colDependedSources As Collection

    ''' <summary>
    ''' Reads a new instance sharing this object's OID; an empty OIDR falls back to Me.OID. A
    ''' missing Fields counts as a failed read, returning Nothing, only when OIDR is longer than 8
    ''' characters; shorter keys return the object even without Fields.
    ''' </summary>
    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim objRowType As New ScheduleRowTypeUIO
        With objRowType
            'First initialize the new ScheduleRowTypeUIO
            .OID = Me.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
            .Read(boolWithoutDependedSources)
            'Check if read was successfully.
            If .OIDR.Length > 8 Then
                If .Fields Is Nothing Then Return Nothing
            End If
        End With
        Return objRowType
    End Function

    ''' <summary>
    ''' With the flag set, calls the base boolean overload with False and reports nothing itself;
    ''' otherwise reads with the cached depended sources and shows ErrDescription for any nonzero
    ''' ErrCode, still returning the result for the caller to check.
    ''' </summary>
    Public Overloads Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As DalriVan.BOResult
        If boolWithoutDependedSources = True Then
            Return MyBase.Read(False)
        Else
            If colDependedSources Is Nothing Then
                colDependedSources = PrepareDependedSources()
            End If
            Dim mvarBOResult As DalriVan.BOResult = MyBase.Read(colDependedSources)
            With mvarBOResult
                If .ErrCode <> 0 Then BCSystem2007.BCMainUI.MessageError(.ErrDescription)
            End With
            Return mvarBOResult
        End If
    End Function

    ''' <summary>
    ''' Single depended source: the breaks table filled by the named stored procedure, with relation
    ''' and constraint creation turned off.
    ''' </summary>
    Private Function PrepareDependedSources() As Collection
        Dim colSources As New Collection
        Dim RowTypeBreaks As New DalriVan.BCSource
        With RowTypeBreaks
            .Table = "PersonalScheduleRowTypeBreaks"
            .StProcedure = "GetPersonalScheduleRowTypeBreaks OIDR"
            .NotCreateRelation = True
            .NotCreateConstraint = True
        End With
        colSources.Add(RowTypeBreaks)

        Return colSources
    End Function


    Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
        Return Me.GetIconKey(Row.Item("OType").ToString)
    End Function

    Public Overrides Function GetIconKey(ByVal OType As String) As DalriVan.BCIcons
        Return New DalriVan.BCIcons() With {.EIcon = String.Empty, .Icon = "ScheduleRowType"}
    End Function

    ''' <summary>
    ''' Passes the current Fields to the row overload, which reads OType and ends in the string
    ''' overload, and that overload gives the ScheduleRowType icon for any type.
    ''' </summary>
    Public Overrides Function GetIconKey() As DalriVan.BCIcons
        Return Me.GetIconKey(Me.Fields)
    End Function

    Private WithEvents mnuToDeskTop As ToolStripMenuItem
    Private WithEvents mnuNewItem As ToolStripMenuItem
    Private WithEvents mnuDeleteItem As ToolStripMenuItem

    Private mvarClickedDataRow As System.Data.DataRow
    Private mvarClickedBCNode As BCViews.BCTreeNode

    ''' <summary>
    ''' Items are created once per instance; assigning the WithEvents fields wires their Click
    ''' handlers.
    ''' </summary>
    Private Sub CreateMenuItems()
        If mnuToDeskTop IsNot Nothing Then Exit Sub

        mnuToDeskTop = New ToolStripMenuItem(My.Resources.con_mnuToDeskTop)
        mnuNewItem = New ToolStripMenuItem(My.Resources.con_ItemNew)
        mnuDeleteItem = New ToolStripMenuItem(My.Resources.con_mnuDelete)
    End Sub

    ''' <summary>
    ''' Inserts at the top of mnuMain in order. With a clicked row: desktop at 0, new at 1,
    ''' separator at 2, delete at 3; without a row only the new item at 0. The node is late bound
    ''' and must expose Row.
    ''' </summary>
    Public Overrides Function GetMenu(ByVal BCTreeViewNode As Object, ByVal mnuMain As System.Windows.Forms.ToolStripItemCollection) As System.Windows.Forms.ToolStripItemCollection
        CreateMenuItems()
        mvarClickedBCNode = BCTreeViewNode
        mvarClickedDataRow = BCTreeViewNode.Row
        Dim mnuIndex As Integer = 0
        'mnuToDeskTop 
        If mvarClickedDataRow IsNot Nothing Then
            mnuMain.Insert(mnuIndex, mnuToDeskTop)
            mnuIndex += 1
        End If
        'mnuNewItem 
        mnuMain.Insert(mnuIndex, mnuNewItem)
        mnuIndex += 1
        If mvarClickedDataRow IsNot Nothing Then
            mnuMain.Insert(mnuIndex, New ToolStripSeparator)
            mnuIndex += 1
            mnuMain.Insert(mnuIndex, mnuDeleteItem)
            mnuIndex += 1
        End If
        Return mnuMain
    End Function

    ''' <summary>
    ''' Loads the object for a new row type from a fixed OIDR and labels it as new before handing
    ''' the form to the desktop.
    ''' </summary>
    Private Sub mnuNewItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNewItem.Click
        'Calls the personal  form with a PersonalScheduleRowType BCObjectUIO 
        Dim FormRowType As frmPersonalScheduleRowType = _
            PrepareBCObjectForDesktop("O" & "0110200")
        If FormRowType.BCObjectUIO Is Nothing Then Exit Sub

        FormRowType.BCObjectUIO.Preview = My.Resources.con_ItemNew
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = FormRowType})
    End Sub

    ''' <summary>
    ''' Relies on the row stored by the last GetMenu call.
    ''' </summary>
    Private Sub mnuToDeskTop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuToDeskTop.Click
        'Calls the personal  form with a PersonalScheduleRowType BCObjectUIO 
        BCMainUI.RaiseEventAddBCObjectToDesktop(Me, New BCMainUI.BCDeskTopEventArgs With {.Form = PrepareBCObjectForDesktop(mvarClickedDataRow.Item("OIDR"))})
    End Sub

    Private Sub mnuDeleteItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuDeleteItem.Click
        'Calls the delete method
        Me.DeleteBCObject(mvarClickedBCNode, True)
    End Sub

    ''' <summary>
    ''' Loads by OIDR and wraps the result; the overload below returns Nothing when the load
    ''' returned Nothing.
    ''' </summary>
    Public Overrides Function PrepareBCObjectForDesktop(ByVal OIDR As String) As Object
        Return PrepareBCObjectForDesktop(GetBCObject(OIDR))
    End Function
    Public Overrides Function PrepareBCObjectForDesktop(ByVal BCObjectUIO As BCObjectUIO) As Object
        Dim formRowType As New frmPersonalScheduleRowType
        formRowType.BCObjectUIO = BCObjectUIO
        If formRowType.BCObjectUIO Is Nothing Then Return Nothing

        Return formRowType
    End Function
End Class
