' A base user control for views hosted on the application desktop. It holds a BCObjectUIO whose
' Table feeds BindControl, which picks the bound property from the control's type. Load work goes
' through RunWorkerAsync: in legacy mode it runs synchronously, otherwise it is stored on BWorker
' and DoWork calls FillAsync, which marshals the procedure back to the UI thread.
' RunWorkerCompleted then raises BWorkerComplete and runs the stored post action once. On Load,
' matching list and tab fonts are swapped for the system message box font before the language is
' applied.
Imports BCBaseViews

Public Class BCBaseUCSimple
    Inherits System.Windows.Forms.UserControl
    Implements DalriVan.IDesktopForm

    'para compatibilidad con BCUserControlFunction
    Public ToolTipText As String
    ''' <summary>
    ''' Backing field; BCMainUI reads it directly rather than through the overridable property, so
    ''' an override of BCObjectUIO does not change what BCMainUI returns.
    ''' </summary>
    Private mvarBCObjectUIO As BCSystem2007.BCObjectUIO
    Public boolChanging As Boolean = False

#Region " Windows Form Designer generated code "


#End Region


    'Overridable property para que las clases que hereden puedan redefinirla y no llamar al sistema en el diseñador.

    Public Overridable Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Get
            Return mvarBCObjectUIO
        End Get
        Set(ByVal value As BCSystem2007.BCObjectUIO)
            mvarBCObjectUIO = value
        End Set
    End Property

    'nuevo
    Public ReadOnly Property BCMainUI() As BCSystem2007.BCMainUI
        Get
            ' The catch also turns a Nothing BCObjectUIO into a Nothing result instead of a
            ' NullReferenceException, so callers must test the result.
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
    ''' Overridable so a derived view can intercept closing; the desktop entry to remove is
    ''' identified by FormID_OnDeskTop.
    ''' </summary>
    Public Overridable Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        BCSystem2007.BCSystem.MainUI.RaiseEventRemoveBCObjectFromDesktop(Me.FormID_OnDeskTop, False)
    End Sub

    Public Overridable Function QueryRemove() As Boolean
        ' Always allows removal here; derived views override this to answer differently.
        Return True
    End Function

    Public Sub CancelAsynchSQLCommand(ByVal SqlCommand As System.Data.SqlClient.SqlCommand)
        'After the lightweights are changed to progressive definitive widgets
        'this sub must be copied to the System where its called from

        Try
            ' The pool for this connection is cleared, the connection closed, then the command
            ' cancelled; any exception, including a Nothing command or connection, is swallowed,
            ' so the caller gets no failure signal.
            System.Data.SqlClient.SqlConnection.ClearPool(SqlCommand.Connection)
            SqlCommand.Connection.Close()
            SqlCommand.Cancel()
        Catch ex As Exception
        End Try


    End Sub

    Public Sub SetCursorWait()
        '# es muy peligrosa esta direfancia.
        On Error Resume Next
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Cursor.Current = Windows.Forms.Cursors.WaitCursor
        System.Windows.Forms.Application.DoEvents()
        On Error GoTo 0

    End Sub
    Public Sub SetCursorDefault()
        '# es muy peligrosa esta direfancia.
        On Error Resume Next
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Cursor.Current = Windows.Forms.Cursors.Default
        System.Windows.Forms.Application.DoEvents()
        On Error GoTo 0
    End Sub

#Region " Bindng Controls "

    Public Sub BindControl(ByVal Control As Windows.Forms.Control, ByVal FieldName As String, _
            Optional ByVal BindingParse As BindingParse = Nothing)
        ' Binds against whatever the BCObjectUIO property returns, so it must hold an object with
        ' a Table before this is called.
        BindControl(BCObjectUIO.Table, Control, FieldName, BindingParse, "")
    End Sub
    Public Sub BindControl(ByVal Table As DataTable, ByVal Control As Windows.Forms.Control, ByVal FieldName As String, _
           Optional ByVal BindingParse As BindingParse = Nothing, _
           Optional ByVal DataSourceNullValue As Object = "", Optional ByVal SpecificPropertyName As String = "")

        ' Clearing first lets a control be rebound repeatedly; WinForms rejects a second binding
        ' to the same property.
        Control.DataBindings.Clear()
        ' The first matching type wins, e.g. a CheckBox binds Checked, while a plain TextBox or
        ' any unlisted control keeps Text.
        Dim PropertyName As String = "Text"
        If TypeOf Control Is System.Windows.Forms.DateTimePicker Then
            PropertyName = "Value"
        ElseIf TypeOf Control Is BCBaseViews.BCDate Then
            PropertyName = "BindingDateValue"
        ElseIf TypeOf Control Is System.Windows.Forms.CheckBox OrElse TypeOf Control Is System.Windows.Forms.RadioButton Then
            PropertyName = "Checked"
        ElseIf TypeOf Control Is System.Windows.Forms.RichTextBox Then
            PropertyName = "Rtf"
        ElseIf TypeOf Control Is txtSelect Then
            PropertyName = "BindingObjectID"
            ' SpecificPropertyName is honoured only for txtSelect; every other control type
            ' ignores it.
            If SpecificPropertyName.Length > 0 Then
                PropertyName = SpecificPropertyName
            End If
        ElseIf TypeOf Control Is System.Windows.Forms.ComboBox Then

            Dim c As ComboBox
            c = Control
            ' A combo holding strings, e.g. items "A","B", stores the index 0 or 1 in the column;
            ' an empty combo or one holding objects binds SelectedValue instead.
            If c.Items.Count > 0 AndAlso TypeOf c.Items(0) Is String Then
                PropertyName = "SelectedIndex"
            Else
                PropertyName = "SelectedValue"
            End If

        End If

        ' Failures such as an unknown FieldName are passed on to the caller.
        Try
            'cpt.info 338 Incorrect behavior of action  Added Data Source Update Mode to recognize automatic changes in a datatable bound control
            Dim bindind As Windows.Forms.Binding
            ' TypeName compares only the runtime class name, so a subclass of BCTextBox with
            ' another name takes the Else branch, and DataSourceNullValue is applied only in this
            ' branch.
            If TypeName(Control) = "BCTextBox" Then
                bindind = New Windows.Forms.Binding(PropertyName, Table, _
                        FieldName, True, Windows.Forms.DataSourceUpdateMode.OnPropertyChanged, String.Empty)

                ' When the box's text equals the null display value String.Empty, this value is
                ' written to the column; with the default "" an emptied box stores an empty string
                ' rather than DBNull.
                bindind.DataSourceNullValue = DataSourceNullValue
            Else
                ' OnPropertyChanged pushes each change into the row as it happens, not on
                ' validation, so the table sees edits immediately.
                bindind = New Windows.Forms.Binding(PropertyName, Table, _
                                                                     FieldName, True, Windows.Forms.DataSourceUpdateMode.OnPropertyChanged)
                ' BCDate needs its own Format handler to turn the column value into its
                ' BindingDateValue.
                If PropertyName = "BindingDateValue" Then AddHandler bindind.Format, AddressOf BCBaseViews.BCDate.BindingDateValue_Format
            End If
            ' Mono's Binding drops the constructor's formattingEnabled: without it, a null field throws on a control
            ' whose property can't take DBNull instead of showing the null value.
            bindind.FormattingEnabled = True
            ' Mono's Binding can't convert DBNull to txtSelect's Integer? BindingObjectID and leaves the last record
            ' shown; 0 means "no record" there too.
            If PropertyName = "BindingObjectID" AndAlso Type.GetType("Mono.Runtime") IsNot Nothing Then bindind.NullValue = 0
            Control.DataBindings.Add(bindind)

            If Not BindingParse Is Nothing Then
                ' The caller's BindingParse delegate has ConvertEventHandler's signature, so it is
                ' wrapped to convert the control's value before it is written to the table.
                AddHandler bindind.Parse, New System.Windows.Forms.ConvertEventHandler(AddressOf BindingParse.Invoke)
            End If
        Catch ex As System.Exception
            Throw
        End Try

    End Sub


#End Region

#Region " BackgroundWork "


    ''' <summary>
    ''' WithEvents keeps the DoWork and RunWorkerCompleted handlers attached even when
    ''' RunWorkerAsync replaces the instance.
    ''' </summary>
    Protected Friend WithEvents BWorker As New BCWorker
    Event BWorkerComplete(ByVal sender As Object, ByVal e As DalriVan.LoadAsyncEventArgs) Implements DalriVan.IDesktopForm.BWorkerComplete
    Event BWorkerStart(ByVal sender As Object, ByVal e As DalriVan.LoadAsyncEventArgs) Implements DalriVan.IDesktopForm.BWorkerStart

    ''' <summary>
    ''' Set per run and cleared after completion so a later run without a post action does not
    ''' repeat an old one.
    ''' </summary>
    Private _PostAction As delegateFillAsync

    Private Sub BWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BWorker.DoWork
        FillAsync()
    End Sub

    Private Sub BWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BWorker.RunWorkerCompleted
        ' Raised on every completion, whatever the outcome, since FillAsync swallows its own
        ' exceptions before the post action runs.
        RaiseEvent BWorkerComplete(Me, New DalriVan.LoadAsyncEventArgs)
        Try
            If _PostAction IsNot Nothing Then
                Me.Invoke(_PostAction)
            End If
        Catch ex As Exception
        End Try
        _PostAction = Nothing
    End Sub

    ''' <summary>
    ''' Carries the procedure to run, so FillAsync on the pool thread can reach it through BWorker.
    ''' </summary>
    Protected Friend Class BCWorker
        Inherits System.ComponentModel.BackgroundWorker
        Property ProcedureAsync As delegateFillAsync
    End Class


    Protected Friend Sub FillAsync()
        Try
            ' DoWork calls this on a pool thread, where btnClose reports InvokeRequired, so the
            ' first branch re-enters on the UI thread. The worker thread then waits while
            ' ProcedureAsync runs on the UI thread. (Mono may answer InvokeRequired False there
            ' while the handle is still being made, and its Invoke would run on this thread.)
            If Me.InvokeRequired OrElse Threading.Thread.CurrentThread.IsThreadPoolThread Then
                Dim Callback As New delegateFillAsync(AddressOf FillAsync)
                Me.EndInvoke(Me.BeginInvoke(Callback))
            Else
                ' Here on the UI thread Invoke runs ProcedureAsync directly; any exception it
                ' throws reaches the Catch and is dropped, so the worker still completes normally.
                Me.Invoke(Me.BWorker.ProcedureAsync)
            End If
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shares ConvertEventHandler's signature so BindControl can wrap it as a Parse handler.
    ''' </summary>
    Public Delegate Sub BindingParse(ByVal sender As Object, ByVal e As System.Windows.Forms.ConvertEventArgs)

    Protected Delegate Sub InvokeProcedure(ByVal Par As Object)
    ''' <summary>
    ''' Matches UpdateUIAsync's own signature so that method can marshal itself to the UI thread.
    ''' </summary>
    Protected Delegate Sub dUpdateThread(ByVal Procedure As InvokeProcedure, ByVal Par As Object, _
                                    ByVal AnyControl As System.Windows.Forms.Control)
    Public Delegate Sub delegateFillAsync()

    Protected Friend Sub RunWorkerAsync(ByVal ProcedureAsync As delegateFillAsync, Optional ByVal PostAction As delegateFillAsync = Nothing, _
                   Optional ByVal ForceIndicator As Boolean = False)
        ' A Nothing procedure is a no-op: no events are raised and no post action runs.
        If ProcedureAsync Is Nothing Then Exit Sub

        If BCSystem2007.BCMainUI.IsLegacyBCInterface Then

            ' Legacy mode runs everything synchronously on the caller and never raises
            ' BWorkerStart; if ProcedureAsync throws, neither BWorkerComplete nor the post action
            ' runs, and the exception is swallowed.
            Try
                Me.Invoke(ProcedureAsync)
                RaiseEvent BWorkerComplete(Me, New DalriVan.LoadAsyncEventArgs)
                If PostAction Is Nothing Then Exit Sub
                Me.Invoke(PostAction)
            Catch ex As Exception

            End Try

        Else

            If Me.BWorker Is Nothing Then Me.BWorker = New BCWorker
            ' DoEvents lets a just-finished worker's completion be processed before IsBusy is
            ' checked; a worker that is still busy raises an exception rather than queueing the
            ' run.
            System.Windows.Forms.Application.DoEvents()
            If Me.BWorker.IsBusy Then Throw New InvalidOperationException("The background worker is busy.")
            ' Both delegates are stored before RunWorkerAsync because DoWork and
            ' RunWorkerCompleted read them from the fields.
            _PostAction = PostAction
            RaiseEvent BWorkerStart(Me, New DalriVan.LoadAsyncEventArgs With {.ForceBusyIndicator = ForceIndicator})
            BWorker.ProcedureAsync = ProcedureAsync
            BWorker.RunWorkerAsync()

        End If

    End Sub


    Protected Sub UpdateUIAsync(ByVal Procedure As InvokeProcedure, ByVal Par As Object, _
                                ByVal AnyControl As System.Windows.Forms.Control)
        ' From a worker thread this re-invokes itself on the UI thread, where the Else branch runs
        ' Procedure(Par); Invoke blocks the caller until the procedure finishes.
        If AnyControl.InvokeRequired Then
            Dim Callback As New dUpdateThread(AddressOf UpdateUIAsync)
            Me.Invoke(Callback, Procedure, Par, AnyControl)
        Else
            Me.Invoke(Procedure, Par)
        End If
    End Sub

#End Region

#Region "Globalization"

    Private Sub BCBaseUCSimple_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fonts are adjusted before the language change is applied to this control.
        SetUpFonts(Me)
        DalriVan.BCGlobalization.ChangeFormLanguage(Me)
    End Sub

    'cpt 1543 Impresion no estandar de algunos controles no normales

    Protected Sub SetUpFonts(ByVal ctrlParent As System.Windows.Forms.Control)
        'Cambia la fuente de los controles que suele tener problemas
        Dim ctrl As System.Windows.Forms.Control

        ' Depth-first over every descendant, recursing into replaced controls too; only ListView
        ' and BCTabControl with a regular Sans Serif-named font change, and for BCTabControl only
        ' PageTitleFont is set.
        For Each ctrl In ctrlParent.Controls
            If TypeOf ctrl Is System.Windows.Forms.ListView OrElse TypeOf ctrl Is BCTabControl Then
                If ctrl.Font.Name Like "*Sans*Serif*" AndAlso Not ctrl.Font.Bold AndAlso Not ctrl.Font.Italic Then
                    If TypeOf ctrl Is BCTabControl Then
                        CType(ctrl, BCTabControl).PageTitleFont = System.Drawing.SystemFonts.MessageBoxFont
                    Else
                        ctrl.Font = System.Drawing.SystemFonts.MessageBoxFont
                    End If
                End If
            End If
            SetUpFonts(ctrl)
        Next
    End Sub

    Private Sub SetUpFonts_TabControl(ByVal TabCtrl As System.Windows.Forms.TabControl)
        Dim TabPagectrl As System.Windows.Forms.TabPage
        Dim ctl As System.Windows.Forms.Control
        For Each TabPagectrl In TabCtrl.TabPages
            For Each ctl In TabPagectrl.Controls
                SetUpFonts_Controls(ctl)
            Next
        Next
    End Sub

    Private Sub SetUpFonts_Controls(ByVal ctrl As System.Windows.Forms.Control)
        Dim ctrl2 As System.Windows.Forms.Control

        ' Children are handled before the control itself; the Count test only skips recursing into
        ' controls without children.
        For Each ctrl2 In ctrl.Controls
            If ctrl2.Controls.Count > 0 Then
                SetUpFonts_Controls(ctrl2)
            End If
            SetUpFonts_OneControl(ctrl2)
        Next
        SetUpFonts_OneControl(ctrl)
    End Sub
    Private Sub SetUpFonts_OneControl(ByVal ctrl As System.Windows.Forms.Control)
        ' Unlike SetUpFonts this also covers BCListView and TabPage, and restyles the context menu
        ' of every matching control, whatever its font.
        If TypeOf ctrl Is System.Windows.Forms.ListView OrElse TypeOf ctrl Is BCBaseViews.BCListView _
                OrElse TypeOf ctrl Is System.Windows.Forms.TabPage Then
            If ctrl.Font.Name Like "*Sans*Serif*" AndAlso Not ctrl.Font.Bold AndAlso Not ctrl.Font.Italic Then
                ctrl.Font = System.Drawing.SystemFonts.MessageBoxFont
            End If
            If Not ctrl.ContextMenuStrip Is Nothing Then
                SetUpFonts_Menu(ctrl.ContextMenuStrip)
            End If
        End If
    End Sub
    Private Sub SetUpFonts_Menu(ByVal contextMenuStrip As System.Windows.Forms.ContextMenuStrip)
        Dim itm As Object
        ' Every top-level item gets the font whatever its type; itm is an Object, so Font is set
        ' late-bound.
        For Each itm In contextMenuStrip.Items

            If TypeOf itm Is System.Windows.Forms.ToolStripMenuItem Then
                SetUpFonts_MenuToolStripItem(CType(itm, System.Windows.Forms.ToolStripMenuItem))
            End If
            itm.Font = System.Drawing.SystemFonts.MessageBoxFont
        Next
    End Sub
    Private Sub SetUpFonts_MenuToolStripItem(ByVal mnu As System.Windows.Forms.ToolStripMenuItem)
        Dim itm As System.Windows.Forms.ToolStripMenuItem
        For Each itm In mnu.DropDownItems

            If TypeOf mnu Is System.Windows.Forms.ToolStripMenuItem Then
                SetUpFonts_MenuToolStripItem(itm)
            End If
            mnu.Font = System.Drawing.SystemFonts.MessageBoxFont
        Next
    End Sub
#End Region


    'nuevo
    Public Property FormID_OnDeskTop() As String Implements DalriVan.IDesktopForm.FormID_OnDeskTop

End Class
