' A base user control for desktop views that edit one BCObjectUIO. It binds child controls to the
' object's table, saves or deletes through the object, and asks the main UI to refresh or remove
' this view's desktop entry, which is keyed by FormID_OnDeskTop. The Save methods disable the
' control during the round trip and rekey the entry afterwards, and boolNew drives the New and
' Cancel buttons. Loading work goes through RunWorkerAsync. DoWork calls FillAsync, which marshals
' the procedure onto the UI thread, and completion raises BWorkerComplete and runs the single
' stored post action. In legacy interface mode the procedures run directly instead.
Imports DalriVan.BCGlobalization
Imports BCSystem2007
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.ComponentModel
Imports DalriVan
Imports DalriVan.ContextHelp

Public Class BCBaseUC
    Implements IDesktopForm


  Public Event RequestForDelete(ByVal Sender As Object, ByVal e As BCDeleteEventArgs)

  Protected Delegate Sub InvokeProcedure(ByVal Par As Object)
  Protected Delegate Sub dUpdateThread(ByVal Procedure As InvokeProcedure, ByVal Par As Object, ByVal AnyControl As Control)
  Public Delegate Sub delegateFillAsync()
  Private delegate Sub delegateSaveObject(boolOK as boolean)

  Public Delegate Sub BindingParse(sender As Object, e As System.Windows.Forms.ConvertEventArgs)

  Private _ToolTipText As String
  ''' <summary>
  ''' A single ToolTip instance serves this control and every descendant that ToolTipText reaches.
  ''' </summary>
  Private ToolTip As New ToolTip
  Private mvarBCObjectUIO as BCSystem2007.BCObjectUIO
  Public clsCloseModalDialog As Object
  Private mvarboolNew As Boolean
  ''' <summary>
  ''' Starts True. Save sets it True while it commits and saves, and sets it False once that
  ''' succeeds or fails.
  ''' </summary>
  Public boolChanging as Boolean = True

  ''' <summary>
  ''' Holds the control's context menu from a right mouse-down on the close button until the
  ''' matching mouse-up, so that the right-click delete gesture does not open the menu.
  ''' </summary>
  Private mnuParentContextMenu As Object

  Public Property ToolTipText As String
    Get
      Return _ToolTipText
    End Get
    Set(value As String)
      _ToolTipText = value
      ' The text goes on the control itself first, then recursively on every nested child.
      ToolTip.SetToolTip(me,value)
      SetToolTipToControlls(Me.Controls, value)
    End Set
  End Property

  ''' <summary>
  ''' Depth first: a container's children get the tip before the container itself, at any nesting
  ''' depth.
  ''' </summary>
  Private sub SetToolTipToControlls(Controls As ControlCollection, value As String)
    dim c As Control
    for each c IN Controls
      If c.Controls.Count > 0 Then SetToolTipToControlls(c.Controls, value)
      ToolTip.SetToolTip(c, value)
    Next c
  End Sub

  Public Overridable Property BCObjectUIO() As BCSystem2007.BCObjectUIO
    Get
      Return mvarBCObjectUIO
    End Get
    Set(ByVal value As BCSystem2007.BCObjectUIO)
      mvarBCObjectUIO = value
    End Set
  End Property
  ''' <summary>
  ''' Setting it True disables btnNew, and ShowButtons keeps Cancel disabled while a record is new.
  ''' </summary>
  Protected Property boolNew() As Boolean
    Get
      Return mvarboolNew
    End Get
    Set(ByVal value As Boolean)
      mvarboolNew = value
      Me.btnNew.Enabled = Not value
    End Set
  End Property

  ''' <summary>
  ''' Returns Nothing in the designer, and also when no object is assigned, because the
  ''' NullReferenceException from mvarBCObjectUIO is caught.
  ''' </summary>
  Public ReadOnly Property BCMainUI() As BCMainUI
    Get
      Try
        If Me.DesignMode Then
          Return Nothing
        Else
          Return mvarBCObjectUIO.BCMainUI
        End If
      Catch ex As Exception
        Return Nothing
      End Try
    End Get
  End Property

  ''' <summary>
  ''' In legacy mode the entry is first removed by the object's OIDR through the object's own main
  ''' UI. Removal by FormID_OnDeskTop through BCSystem.MainUI happens in both modes.
  ''' </summary>
  Public Overridable Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

    If BCMainUI.IsLegacyBCInterface Then mvarBCObjectUIO.BCMainUI.RaiseEventRemoveBCObjectFromDesktop(mvarBCObjectUIO.OIDR, False)
    BCSystem.MainUI.RaiseEventRemoveBCObjectFromDesktop(FormID_OnDeskTop, False)
  End Sub

  ''' <summary>
  ''' Cancel needs both boolEnabled and an existing record. For example, ShowButtons() on a new
  ''' record enables Save and leaves Cancel off, and ShowButtons(False) after a save disables both.
  ''' </summary>
  Public Overridable Sub ShowButtons(Optional ByVal boolEnabled As Boolean = True)
    Me.btnCancel.Enabled = boolEnabled And Not boolNew
    Me.btnSave.Enabled = boolEnabled
  End Sub
  Public Overridable Function QueryRemove() As Boolean
    Return QueryRemove(btnSave)
  End Function

  ''' <summary>
  ''' A disabled or hidden button means there is nothing to confirm, so the view may close without a
  ''' prompt. Otherwise the user sees the object's preview plus the close question, and only OK
  ''' allows removal.
  ''' </summary>
  Public Overridable Function QueryRemove(ByVal btn As Button) As Boolean
    If Not btn.Enabled OrElse Not btn.Visible Then Return True
    If mvarBCObjectUIO Is Nothing Then Return True
    If MessageBox.Show(mvarBCObjectUIO.Preview & ControlChars.CrLf & My.Resources.conQ_CLOSE, My.Resources.conCaption, _
         MessageBoxButtons.OKCancel, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.OK Then Return True
    Return False
  End Function

  ''' <summary>
  ''' EndEdit runs first so that values typed into bound controls reach the row before the object
  ''' saves it.
  ''' </summary>
  Public Function Save(ByVal Preview As String, Optional Ds As DataSet = Nothing) As Boolean
    boolChanging = True
    Me.Enabled = False
    SetCursorWait()
    mvarBCObjectUIO.Row.EndEdit()
    Dim BOResult As BOResult = mvarBCObjectUIO.Save(Ds)
    ' On failure the error is shown, the control is re-enabled and boolNew is left as it was, so a
    ' retry still treats the record as new.
    If BOResult.ErrCode <> ErrorEnum.Success Then
      boolChanging = False
      BCMainUI.MessageError(BOResult.ErrDescription)
      Me.Enabled = True
      SetCursorDefault()
      Return False
    End If

    ' A new record only gets its database ID from the save. OIDR is then OID concatenated with
    ' that ID: OID "Doc" and ID 42 give "Doc42".
    If boolNew Then
      mvarBCObjectUIO.OIDR = mvarBCObjectUIO.OID & mvarBCObjectUIO.Row.Item("ID").ToString
      boolNew = False
    End If
    BCObjectUIO.Preview = GetPreview(Preview)
    ' The previous FormID_OnDeskTop is passed as the old key so the main UI can find the entry
    ' before it takes the new OIDR.
    Call RaiseEventRefreshObjectOnDesktop(FormID_OnDeskTop, mvarBCObjectUIO.OIDR)
    FormID_OnDeskTop = mvarBCObjectUIO.OIDR
    ShowButtons(False)
    boolChanging = False
    Me.Enabled = True
    SetCursorDefault()
    Return True
  End Function

  ''' <summary>
  ''' Override hook that lets a derived view reshape the preview text stored after a successful
  ''' save.
  ''' </summary>
  Public Overridable Function GetPreview(ByVal Preview As String) As String
    Return Preview
  End Function

  ''' <summary>
  ''' Unlike the other overload, this one rebuilds OIDR on every successful save and stores Preview
  ''' without going through GetPreview. It leaves boolNew unchanged, and boolChanging is True only
  ''' around EndEdit.
  ''' </summary>
  Public Function Save(ByVal Preview As String, ByVal BCObjectUIO As BCSystem2007.BCObjectUIO, ByVal ObjectOrder As BCSystem2007.BCObjectUIO.enumObjectOrder) As Boolean
    Me.Enabled = False
    SetCursorWait()
    boolChanging = True
    mvarBCObjectUIO.Row.EndEdit()
    boolChanging = False
    Dim BOResult As BOResult = mvarBCObjectUIO.Save(BCObjectUIO, ObjectOrder)
    If BOResult.ErrCode <> ErrorEnum.Success Then
      BCMainUI.MessageError(BOResult.ErrDescription)
      Me.Enabled = True
      SetCursorDefault()
      Return False
    End If
    With mvarBCObjectUIO
      .OIDR = .OID & .Row.Item("ID").ToString
      .Preview = Preview
      Call RaiseEventRefreshObjectOnDesktop(FormID_OnDeskTop, .OIDR)
      FormID_OnDeskTop = mvarBCObjectUIO.OIDR
    End With
    ShowButtons(False)
    Me.Enabled = True
    SetCursorDefault()
    Return True
  End Function

  ''' <summary>
  ''' The new key is stored before the refresh is raised, so handlers reading FormID_OnDeskTop
  ''' already see the new value.
  ''' </summary>
  Public Sub RaiseEventRefreshObjectOnDesktop(ByVal oldOIDR As String, ByVal NewOIDR As String)
    FormID_OnDeskTop = NewOIDR
    BCObjectUIO.BCMainUI.RaiseEventRefreshObjectOnDesktop(oldOIDR)
  End Sub

  Private Sub btnClose_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnClose.MouseDown
    If e.Button = Windows.Forms.MouseButtons.Right Then
      mnuParentContextMenu = Me.ContextMenuStrip
      Me.ContextMenuStrip = Nothing
    End If
  End Sub
  ''' <summary>
  ''' Right mouse-up on the close button deletes the object, but only once its row has an ID, that
  ''' is, after it has been saved.
  ''' </summary>
  Public Overridable Sub btnClose_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnClose.MouseUp
    If e.Button = Windows.Forms.MouseButtons.Right Then
      If Not mvarBCObjectUIO.Fields.IsNull("ID") Then
        ' The defaults are Cancel False and QueryForDelete True. RequestForDelete handlers may
        ' veto the deletion or suppress the confirmation query.
        Dim args As BCDeleteEventArgs = New BCDeleteEventArgs
        RaiseEvent RequestForDelete(Me, args)
        If args.Cancel Then
          Me.ContextMenuStrip = mnuParentContextMenu
          Exit Sub
        End If

        Me.Enabled = False
        SetCursorWait()
        Dim BOResult As BOResult = mvarBCObjectUIO.DeleteBCObject(args.QueryForDelete)
        ' PendingView and ParentLocked produce no error message. Only Success removes the view
        ' from the desktop.
        If BOResult.ErrCode <> ErrorEnum.Success AndAlso BOResult.ErrCode <> ErrorEnum.PendingView _
                AndAlso BOResult.ErrCode <> ErrorEnum.ParentLocked Then
          BCMainUI.MessageError(BOResult.ErrDescription)
        ElseIf BOResult.ErrCode = ErrorEnum.Success Then
          Call BCSystem.MainUI.RaiseEventRemoveBCObjectFromDesktop(FormID_OnDeskTop, False)
        End If
        Me.Enabled = True
        SetCursorDefault()
      End If
      ' The stashed context menu is restored on every path after a right mouse-up, including when
      ' the row has no ID.
      Me.ContextMenuStrip = mnuParentContextMenu
    End If
  End Sub

  ''' <summary>
  ''' clsCloseModalDialog is typed Object, so CloseModalDialog is resolved late-bound at run time on
  ''' whatever object was assigned.
  ''' </summary>
  Public Sub CloseModalDialog(boolOK as Boolean)
    If clsCloseModalDialog Isnot Nothing Then
      Dim d As delegateSaveObject = Function (par As Boolean) clsCloseModalDialog.CloseModalDialog(par) 
      d.Invoke(boolOK)
    End If
  End Sub

  ''' <summary>
  ''' Clears the connection's pool, closes the connection and cancels the command. Every exception
  ''' is swallowed, so this can be called for a command that has already finished.
  ''' </summary>
  Public Sub CancelAsynchSQLCommand(ByVal SqlCommand As SqlClient.SqlCommand)
    Try
      SqlClient.SqlConnection.ClearPool(SqlCommand.Connection)
      SqlCommand.Connection.Close()
      SqlCommand.Cancel()
    Catch ex As Exception
    End Try
  End Sub

  ''' <summary>
  ''' Sets both the control cursor and Cursor.Current, then pumps messages so the wait cursor is
  ''' painted before the blocking work starts. Errors are ignored.
  ''' </summary>
  Public Sub SetCursorWait()
    On Error Resume Next
    Me.Cursor = Cursors.WaitCursor
    Cursor.Current = Cursors.WaitCursor
    System.Windows.Forms.Application.DoEvents()
    On Error GoTo 0
  End Sub
  Public Sub SetCursorDefault()
    On Error Resume Next
    Me.Cursor = Cursors.Default
    Cursor.Current = Cursors.Default
    System.Windows.Forms.Application.DoEvents()
    On Error GoTo 0
  End Sub
  Public Sub BindControl(ByVal Control As System.Windows.Forms.Control, ByVal FieldName As String, _
                         Optional BindingParse As BindingParse = Nothing)
    ' Shortcut that binds against the table of the current BCObjectUIO.
    BindControl(BCObjectUIO.Table, Control, FieldName, BindingParse)
  End Sub

  ''' <summary>
  ''' Chooses the bound property from the control type and falls back to Text. For example, a combo
  ''' box filled with strings binds SelectedIndex, so choosing its second item stores 1. An empty
  ''' combo box, or one holding other item types, binds SelectedValue.
  ''' </summary>
  Public Sub BindControl(ByVal Table As DataTable, ByVal Control As System.Windows.Forms.Control, ByVal FieldName As String, _
                         Optional BindingParse As BindingParse = Nothing, Optional DataSourceNullValue As Object = "", _
                         Optional SpecificPropertyName As String = "")

    ' Clearing first allows a control to be rebound. WinForms rejects two bindings to the same
    ' property of one control.
    Control.DataBindings.Clear()

    Dim PropertyName As String = "Text"
    If TypeOf Control Is DateTimePicker Then
      PropertyName = "Value"
    ElseIf TypeOf Control Is BCBaseViews.BCDate Then
      PropertyName = "BindingDateValue"
    ElseIf TypeOf Control Is CheckBox OrElse TypeOf Control Is RadioButton Then
      PropertyName = "Checked"
    ElseIf TypeOf Control Is RichTextBox Then
      PropertyName = "Rtf"
    ElseIf TypeOf Control Is txtSelect Then
      PropertyName = "BindingObjectID"
      ' Callers can bind a txtSelect to another property through SpecificPropertyName.
      If SpecificPropertyName.Length > 0 Then PropertyName = SpecificPropertyName
    ElseIf TypeOf Control Is Windows.Forms.ComboBox Then
      Dim cmb As Windows.Forms.ComboBox = CType(Control, Windows.Forms.ComboBox)
      If cmb.Items.Count > 0 AndAlso TypeOf cmb.Items(0) Is String Then
        PropertyName = "SelectedIndex"
      Else
        PropertyName = "SelectedValue"
      End If
    End If

    Try
      Dim bn As System.Windows.Forms.Binding
      ' The match is on the type name only. DataSourceNullValue, by default the empty string, is
      ' what the binding writes back to the column for a null control value.
      If TypeName(Control) = "BCTextBox" Then
        bn = New System.Windows.Forms.Binding(PropertyName, Table, FieldName, True, _
                                              System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, "")
        bn.DataSourceNullValue = DataSourceNullValue
      Else
        bn = New System.Windows.Forms.Binding(PropertyName, Table, FieldName, True, _
                                              System.Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
        ' Mono cannot format DBNull into txtSelect's Integer? BindingObjectID; 0 means "no record" there too.
        If PropertyName = "BindingObjectID" Then bn.NullValue = 0
        If PropertyName = "BindingDateValue" Then AddHandler bn.Format, AddressOf BCBaseViews.BCDate.BindingDateValue_Format
      End If
      Control.DataBindings.Add(bn)

      ' The optional Parse handler lets callers convert the control value before it reaches the
      ' column. A binding failure, such as an unknown field, is swallowed and leaves the control
      ' unbound.
      If BindingParse IsNot Nothing Then AddHandler bn.Parse, AddressOf BindingParse.Invoke

    Catch ex As Exception

    End Try
  End Sub

  ''' <summary>
  ''' Acts only on DateTimePickers that show a check box. Other controls pass through unchanged.
  ''' </summary>
  Private Sub dtNullable_Format(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
    ' Converts from the field-Value to the control-Value.
    Dim bn As Binding = TryCast(sender, Binding)
    If bn Is Nothing Then
      Return
    End If
    Dim dtp As DateTimePicker = TryCast(bn.Control, DateTimePicker)
    If dtp IsNot Nothing Then
      If Not dtp.ShowCheckBox Then
        Return
      End If
      ' if the value is DBNull, means we want to display an 
      ' unchecked nullable DateTimePicker.
      If IsDBNull(e.Value) Then
        dtp.Checked = False
      End If
    End If
  End Sub

  Private Sub dtNullable_Parse(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)
    If sender Is Nothing Then
      Return
    End If
    ' Converts from the control-Value to the field-Value.
    Dim bn As Binding = TryCast(sender, Binding)
    If bn Is Nothing Then
      Return
    End If
    ' Only a DateTimePicker with a visible check box has its value replaced. Every other binding
    ' keeps the parsed value.
    Dim dtp As DateTimePicker = TryCast(bn.Control, DateTimePicker)
    If dtp IsNot Nothing Then
      If Not dtp.ShowCheckBox Then
        Return
      End If
      ' a DBNull is pushed into the column value.
      e.Value = DBNull.Value
    End If
  End Sub

  ''' <summary>
  ''' Carries the procedure that FillAsync later invokes on the UI thread.
  ''' </summary>
  Protected Friend Class BCWorker
    Inherits BackgroundWorker
    ''' <summary>
    ''' Represents the procedure to run
    ''' </summary>
    Public Property ProcedureAsync As delegateFillAsync
  End Class

  Public Class BCDeleteEventArgs
    Inherits EventArgs

    Public Property Cancel As Boolean
    Public Property QueryForDelete As Boolean

    ''' <summary>
    ''' The defaults are deletion allowed and a confirmation query before deleting.
    ''' </summary>
    Public Sub New()
      Me.Cancel = False
      Me.QueryForDelete = True
    End Sub
  End Class

  Protected Friend WithEvents BWorker As New BCWorker

  Public Event BWorkerComplete(sender As Object, e As LoadAsyncEventArgs) Implements IDesktopForm.BWorkerComplete
  Public Event BWorkerStart(sender As Object, e As LoadAsyncEventArgs) Implements IDesktopForm.BWorkerStart

  ''' <summary>
  ''' Runs on the worker thread, so FillAsync takes its marshalling branch.
  ''' </summary>
  Private Sub BWorker_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BWorker.DoWork
    Me.FillAsync()
  End Sub

  Private Sub BWorker_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BWorker.RunWorkerCompleted
    ' BWorkerComplete is raised before the post action runs. Post-action exceptions are swallowed,
    ' and the slot is cleared so the next run starts without a stale action.
    RaiseEvent BWorkerComplete(Me, New LoadAsyncEventArgs)
    Try
      If _PostAction IsNot Nothing Then Me.Invoke(_PostAction)
    Catch ex As System.Exception
      'nothing to do
    End Try
    _PostAction = Nothing
  End Sub

  Private Sub FillAsync()
    ' DoWork runs on a worker thread, so this branch is normally taken. The procedure is then
    ' marshalled back and runs on the UI thread. The worker only defers the work and does not move
    ' it off the UI thread. Mono answers InvokeRequired False, and its Invoke runs the delegate on
    ' the calling thread, while the handle that the view's Load starts this from is still being
    ' made; so the worker thread is told by itself, and BeginInvoke always posts to the UI thread.
    If Me.InvokeRequired OrElse Threading.Thread.CurrentThread.IsThreadPoolThread Then
      ' The marshalled call re-enters FillAsync on the UI thread and takes the Else branch.
      ' EndInvoke blocks the worker until the procedure ends and rethrows its exception, which is
      ' reported outside legacy mode.
      Dim d As New delegateFillAsync(AddressOf FillAsync)
      Try
        Me.EndInvoke(Me.BeginInvoke(d))
      Catch ex As Exception
        If Not BCMainUI.IsLegacyBCInterface Then BCMainUI.MessageError(ex.Message)
      End Try
    Else
      Me.Invoke(Me.BWorker.ProcedureAsync)
    End If

  End Sub

  ''' <summary>
  ''' The single pending post action, set by RunWorkerAsync and consumed on completion.
  ''' </summary>
  Private _PostAction As delegateFillAsync

  ''' <summary>
  ''' A Nothing procedure is ignored. In legacy mode the procedure and post action run synchronously
  ''' through Invoke, BWorkerComplete is raised before and after, and all exceptions are swallowed.
  ''' </summary>
  Protected Friend Sub RunWorkerAsync(ByVal ProcedureAsync As delegateFillAsync, _
                                      Optional PostAction As delegateFillAsync = Nothing, _
                                      Optional ForceIndicator As Boolean = False)
    If ProcedureAsync Is Nothing Then
      Exit Sub
    End If
    If BCMainUI.IsLegacyBCInterface Then
      RaiseEvent BWorkerComplete(Me, New LoadAsyncEventArgs)
      Try
        Me.Invoke(ProcedureAsync)
        RaiseEvent BWorkerComplete(Me, New LoadAsyncEventArgs)
        If PostAction IsNot Nothing Then Me.Invoke(PostAction)
      Catch ex As System.Exception
        'nothing to do
      End Try
    Else
      ' Recreates the worker if it was released, so a start never hits a null worker.
      If Me.BWorker Is Nothing Then Me.BWorker = New BCWorker
      system.Windows.Forms.Application.DoEvents
      ' There is one shared slot, so a second start before completion would replace the pending post
      ' action; it is refused first.
      If Me.BWorker.IsBusy Then Throw New InvalidOperationException("The background worker is busy.")
      _PostAction = PostAction
      ' ForceIndicator reaches BWorkerStart handlers as ForceBusyIndicator.
      RaiseEvent BWorkerStart(Me, New LoadAsyncEventArgs With {.ForceBusyIndicator = ForceIndicator})
      Me.BWorker.ProcedureAsync = ProcedureAsync
      system.Windows.Forms.Application.DoEvents
      Me.BWorker.RunWorkerAsync()
    End If
  End Sub

  Protected Sub UpdateUIAsync(ByVal Procedure As InvokeProcedure, ByVal Par As Object, ByVal AnyControl As Control)

    ' When AnyControl belongs to another thread, this method re-enters itself through the
    ' control's Invoke. On the owning thread the procedure then receives Par.
    If AnyControl.InvokeRequired Then
      Dim d As New dUpdateThread(AddressOf UpdateUIAsync)
      Me.Invoke(d, New Object() {Procedure, Par, AnyControl})
    Else
      Me.Invoke(Procedure, New Object() {Par})
    End If

  End Sub

  ''' <summary>
  ''' Fonts are adjusted before the language change is applied to the control tree.
  ''' </summary>
  Private Sub BCBaseUC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    SetUpFonts(Me)
    DalriVan.BCGlobalization.ChangeFormLanguage(Me)
  End Sub

  ''' <summary>
  ''' Recursive over the whole tree. Only ListViews and BCTabControls with a regular font whose name
  ''' matches the Sans…Serif pattern (for example "Sans Serif") switch to the system message box
  ''' font, and a tab control changes its page title font.
  ''' </summary>
  Private Sub SetUpFonts(ByVal ctrlParent As Control)
    Dim ctrl As Control
    For Each ctrl In ctrlParent.Controls
      If TypeOf ctrl Is ListView OrElse TypeOf ctrl Is BCTabControl Then
        If ctrl.Font.Name Like "*Sans*Serif*" AndAlso Not ctrl.Font.Bold AndAlso Not ctrl.Font.Italic Then
          If TypeOf ctrl Is BCTabControl Then
            CType(ctrl, BCTabControl).PageTitleFont = SystemFonts.MessageBoxFont
          Else
            ctrl.Font = SystemFonts.MessageBoxFont
          End If
        End If
      End If
      SetUpFonts(ctrl)
    Next
  End Sub

  ''' <summary>
  ''' The key under which the main UI tracks this view. The save paths replace it with the object's
  ''' OIDR.
  ''' </summary>
  Public Property FormID_OnDeskTop() As String Implements IDesktopForm.FormID_OnDeskTop
End Class
