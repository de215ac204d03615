' Base dialog with shared helpers for derived forms: cancel handling, running a procedure on the
' UI thread, stopping a running SQL command, switching the wait cursor, and data binding.
' BindControl chooses which control property to bind from the control's type and builds a Binding
' to a DataTable column. It adds the null handling some controls need. BindComboBoxToSource fills
' a combo box from any list, for instance one of SimpleBindableObject.
Imports DalriVan
Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Class BCDialog
    Public boolOK As Boolean
    Protected boolChanging As Boolean = True

    Protected Delegate Sub dUpdateThread(ByVal Procedure As InvokeProcedure, ByVal Par As Object, ByVal AnyControl As Control)
    Protected Delegate Sub InvokeProcedure(ByVal Par As Object)

    Protected Overridable Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.boolOK = False
        ' On a modal dialog, setting DialogResult already closes the form; Close also covers a
        ' form shown modelessly.
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSave.Enabled = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Called from a worker thread, it re-invokes itself through the form's Invoke, so the second
    ''' pass runs on the UI thread and invokes Procedure with Par there. Invoke waits for the call
    ''' to finish, so the caller blocks until Procedure returns.
    ''' </summary>
    Protected Sub UpdateUIAsync(ByVal Procedure As InvokeProcedure, ByVal Par As Object, ByVal AnyControl As Control)
        If AnyControl.InvokeRequired Then
            Dim ThreadOpen As dUpdateThread
            ThreadOpen = New dUpdateThread(AddressOf UpdateUIAsync)
            Me.Invoke(ThreadOpen, New Object() {Procedure, Par, AnyControl})
        Else
            Me.Invoke(Procedure, New Object() {Par})
        End If
    End Sub

    Public Sub CancelAsynchSQLCommand(ByVal SqlCommand As SqlCommand)
        Try
            ' Clearing the pool first marks its connections to be discarded rather than reused
            ' once closed; a failure in any of the three steps is ignored.
            SqlConnection.ClearPool(SqlCommand.Connection)
            SqlCommand.Connection.Close()
            SqlCommand.Cancel()
        Catch ex As Exception
        End Try
    End Sub

    Public Shared Sub SetCursorWait()
        Cursor.Current = Cursors.WaitCursor
        ' DoEvents lets the new cursor appear before long work on the UI thread blocks the message
        ' loop.
        Application.DoEvents()
    End Sub

    Public Shared Sub SetCursorDefault()
        Cursor.Current = Cursors.Default
        Application.DoEvents()
    End Sub

    Public Delegate Sub BindingParse(ByVal sender As Object, ByVal e As ConvertEventArgs)

    Public Function BindControl( _
                ByVal Table As DataTable, _
                ByVal Control As Control, _
                ByVal FieldName As String, _
                Optional ByVal BindingParse As BindingParse = Nothing, _
                Optional ByVal DataSourceNullValue As Object = "", _
                Optional ByVal SpecificPropertyName As String = "" _
                ) As Binding
        ' A property can carry only one binding, so earlier bindings are removed before the new
        ' one is added.
        Control.DataBindings.Clear()
        Dim PropertyName As String = "Text"
        If TypeOf Control Is DateTimePicker Then
            PropertyName = "Value"
        ElseIf TypeName(Control) = "BCDate" Then
            PropertyName = "BindingDateValue"
        ElseIf TypeOf Control Is CheckBox OrElse TypeOf Control Is RadioButton Then
            PropertyName = "Checked"
        ElseIf TypeOf Control Is RichTextBox Then
            PropertyName = "Rtf"
        ElseIf TypeName(Control) = "txtSelect" Then
            PropertyName = "BindingObjectID"
            ' This override applies to txtSelect only.
            If (SpecificPropertyName.Length > 0) Then PropertyName = SpecificPropertyName

        ElseIf TypeOf Control Is ComboBox Then
            Dim ComboBox As ComboBox = Control
            ' A list of plain strings binds its position: items "Low" and "High" store 0 or 1 in
            ' the column. Anything else, including an empty list, binds SelectedValue.
            If ComboBox.Items.Count > 0 AndAlso TypeOf ComboBox.Items(0) Is String Then
                PropertyName = "SelectedIndex"
            Else
                PropertyName = "SelectedValue"
            End If
        End If

        Dim b As Binding = Nothing
        Try
            If TypeName(Control) = "BCTextBox" Then
                ' Nulls from the table show as an empty string, and DataSourceNullValue (default
                ' "") is written back to the column when the control holds that empty value.
                b = New Binding(PropertyName, Table, FieldName, True, DataSourceUpdateMode.OnPropertyChanged, String.Empty)
                b.DataSourceNullValue = DataSourceNullValue
                Dim InputTextBox As BCTextBox = Control

                If InputTextBox.InputType = BCTextBox.enumInputType.ControlTypeNumeric Then
                    ' FormatString takes a bare format, not a composite one with braces. The
                    ' reduced format is written back into InputFormat, so a later call finds no
                    ' brace and leaves it unchanged.
                    If InputTextBox.InputFormat.Contains("{") Then
                        InputTextBox.InputFormat = InputTextBox.InputFormat.RemoveString("{0:").RemoveString("}")
                    End If
                    b.FormattingEnabled = True
                    b.FormatString = InputTextBox.InputFormat

                End If

            Else
                b = New Binding(PropertyName, Table, FieldName, True, DataSourceUpdateMode.OnPropertyChanged)
                ' Mono cannot format DBNull into txtSelect's Integer? BindingObjectID; 0 means "no record" there too.
                If PropertyName = "BindingObjectID" Then b.NullValue = 0
                If PropertyName = "BindingDateValue" Then AddHandler b.Format, AddressOf BCDate.BindingDateValue_Format
            End If
            ' If Add fails, for example because FieldName is not a column of Table, the Catch
            ' swallows the error and the unattached binding is still returned.
            Control.DataBindings.Add(b)

            If Not BindingParse Is Nothing Then
                ' The parse handler runs each time the control's value is written back to the
                ' column.
                AddHandler b.Parse, AddressOf BindingParse.Invoke
            End If

        Catch ex As Exception
        End Try
        Return b
    End Function
    Public Sub BindComboBoxToSource(ByVal CBox As ComboBox, _
    ByVal DataSource As Object, _
    Optional ByVal DisplayMember As String = "Name", _
    Optional ByVal ValueMember As String = "Name")
        ' Both members default to Name, so the selected value is the displayed name unless another
        ' ValueMember is given.
        CBox.DataSource = DataSource
        CBox.DisplayMember = DisplayMember
        CBox.ValueMember = ValueMember
    End Sub
    ''' <summary>
    ''' A name and Int16 id pair for use as combo box list items, for example with DisplayMember
    ''' Name and ValueMember Id.
    ''' </summary>
    Protected Friend Class SimpleBindableObject
        Private _Name As String
        Private _Id As Int16
        Public Property Name() As String
            Get
                Return _Name
            End Get
            Set(ByVal value As String)
                _Name = value
            End Set
        End Property
        Public Property Id() As Int16
            Get
                Return _Id
            End Get
            Set(ByVal value As Int16)
                _Id = value
            End Set
        End Property
    End Class


End Class
