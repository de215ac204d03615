' A Windows Forms user control that shows a chosen object reference as text, with an optional
' label and select, add and clear buttons, and keeps several views of that choice in step: the
' OIDR string, the selected DataRow, the selected object and the bound base object. A selection
' can come from a tree or list dialog, an autocomplete lookup, drag and drop, a clipboard paste,
' the add button or data binding. Each path ends by updating the selection fields, refilling the
' text through FillTextBox and raising PropertyChanged plus the per-property Changed events.
' BindingObjectOID must be set before the binding setters take effect, because they build or check
' OIDR values against it. Layout is recomputed by ForceResize, which also re-evaluates the
' required-field error colour.
Imports System.Drawing
Imports System.ComponentModel
Imports BCSystem2007
Imports BCBaseViews.BCTextBox
Imports BCBaseViews
Partial Public Class txtSelect
    Inherits System.Windows.Forms.UserControl
    Implements System.ComponentModel.INotifyPropertyChanged
#Region "Properies"
    Private Const ErrorWidth As Short = 22
    ''' <summary>
    ''' Attached to txtParent by RefreshError while the field is empty and required; RemoveAll
    ''' detaches it again once the error clears.
    ''' </summary>
    Private errorToolTip As New ToolTip
    ''' <summary>
    ''' Light red background that RefreshError applies to txtParent while it reports an error.
    ''' </summary>
    Private ErrorColor As System.Drawing.Color = Color.FromArgb(255, 192, 192)
    ''' <summary>
    ''' Text captured when autocomplete editing starts in txtParent_Enter. It is restored on cancel,
    ''' and on leave when the selection changed but the new object has no preview.
    ''' </summary>
    Private PreviousParentText As String
    ''' <summary>
    ''' Snapshot of _SelectedObject taken on Enter and compared on Leave to decide whether the typed
    ''' text must be replaced. Each Leave resets it to Nothing.
    ''' </summary>
    Private PreviousSelectedObject As BCSystem2007.BCObjectUIO
    ''' <summary>
    ''' Dropdown of candidate rows. It is created only when a lookup returns more than one row, and
    ''' it is closed and set to Nothing on select, cancel, leave or a new search.
    ''' </summary>
    Private WithEvents frmAutoComplete As frmAutoComplete
    ''' <summary>
    ''' Its Tick handler stops the timer before searching, so each start produces at most one
    ''' autocomplete request.
    ''' </summary>
    Private WithEvents trmTextChangeTimer As System.Windows.Forms.Timer
    ''' <summary>
    ''' Set on the first Opening of mnuSelect, before the items are built, so the item list is built
    ''' at most once.
    ''' </summary>
    Private boolSelectMenuCreated As Boolean
    ''' <summary>
    ''' Same one-time guard for mnuAdd. It is set even when building exits early, so an empty menu
    ''' is not rebuilt later.
    ''' </summary>
    Private boolAddMenuCreated As Boolean
    Private boolContextMenuFromButtonSelect As Boolean = False
    ''' <summary>
    ''' Set by BindingSuspend and cleared by BindingContinue. While it is true, both binding setters
    ''' drop incoming values, but the getters still answer.
    ''' </summary>
    Private IsBindingSuspend As Boolean = False
    ' Binding variables
    Private _BindingObjectOID As String = ""
    ''' <summary>
    ''' Property name carried by PropertyChangedEventArgs. It must match the property name exactly,
    ''' or binders ignore the notification.
    ''' </summary>
    Private Const BindingObjectIDPropertyName = "BindingObjectID"
    ''' <summary>
    ''' The getter derives the ID from whichever row is current. The setter turns an ID into an OIDR
    ''' under BindingObjectOID and reads that object.
    ''' </summary>
    <Browsable(False), Bindable(True)> Public Property BindingObjectID() As Integer?
        Get
            ' At design time the getter exits with the Integer? default, which is Nothing, so no
            ' object is touched in the designer.
            If Me.DesignMode Then Exit Property

            ' Precedence: with neither an object nor a row, the default is returned. A selected
            ' row that has an ID column comes next. Otherwise the bound object's row is used,
            ' which needs _BCObjectUIO set whenever _SelectedRow is absent or lacks ID.
            If Me._BCObjectUIO Is Nothing AndAlso _
                Me._SelectedRow Is Nothing Then
                ' explicit return default value
                Return _BindingObjectIDDefault

            ElseIf Me._SelectedRow IsNot Nothing AndAlso Me._SelectedRow.Table.Columns.Contains("ID") Then
                Return Me.GetBindingID(Me._SelectedRow)

            Else
                Return Me.GetBindingID(Me._BCObjectUIO.Row)

            End If
        End Get
        Set(ByVal aValue As Integer?)
            If Me.DesignMode Then Exit Property
            ' Values pushed while binding is suspended are discarded, not queued.
            If IsBindingSuspend Then Exit Property

            ' The OIDR is built by appending the ID to this OID, so with an OID shorter than 8
            ' characters the incoming value is ignored.
            If _BindingObjectOID.Length < 8 Then Exit Property

            Dim ObjectOIDR As String
            Dim ObjectID As String = String.Empty

            ' Only positive IDs are appended. Nothing, 0 or -5 leave ObjectID empty, so ObjectOIDR
            ' becomes the bare OID, which FillSelectedValues treats as no selection. With an
            ' 8-character BindingObjectOID and aValue 42, ObjectOIDR is those 8 characters
            ' followed by "42", 10 characters in all.
            If aValue.HasValue Then
                If aValue > 0 Then ObjectID = aValue.ToString
            End If
            ObjectOIDR = String.Format("{0}{1}", Me.BindingObjectOID, ObjectID)

            If Me._BCObjectUIO Is Nothing Then
                ' The base object is created lazily from the first bound value. Assigning through
                ' the BCObjectUIO property rather than the field also clears _SelectedObject and
                ' refills the text.
                Me.BCObjectUIO = CType(BCSystem.MainUI.GetObjectUIO(ObjectOIDR, Not Me._ReadFullSelectedObject), BCSystem2007.BCObjectUIO)

            End If

            If Me._BCObjectUIO IsNot Nothing Then
                ' When the OIDR already matches, nothing is reread and no event is raised, which
                ' keeps a binding write-back from looping.
                If Me._BCObjectUIO.OIDR = ObjectOIDR Then
                Else
                    Me._BCObjectUIO.OIDR = ObjectOIDR

                    ' Only a read with ErrCode 0 updates the row, notifies binders and refills the
                    ' text. After a failed read the object holds the new OIDR, while the row and
                    ' the text keep the previous selection.
                    If Me._BCObjectUIO.Read(False).ErrCode = 0 Then
                        Me._SelectedRow = Me._BCObjectUIO.Row

                        ' Throw property changed event
                        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(BindingObjectIDPropertyName))

                        ' FillSelectedValues sets the row again from the object's Fields and
                        ' rewrites txtParent. For a bare 8-character OIDR it clears _SelectedOIDR
                        ' and _SelectedRow instead.
                        Me.FillSelectedValues(Me._BCObjectUIO)
                    End If
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets row data column ID
    ''' </summary>
    ''' <param name="Row"></param>
    ''' <returns>
    ''' Null value if column ID not found
    ''' <para>
    ''' DBNull changed for setted value
    ''' </para> 
    ''' </returns>
    ''' <remarks></remarks>
    Private Function GetBindingID(ByVal Row As System.Data.DataRow) As Integer?
        Dim LocalVariable As Object

        ' A row with no ID column yields Nothing, and BindingObjectIDDefault is not applied in
        ' that case.
        If Not Row.Table.Columns.Contains("ID") Then Return Nothing
        ' DBNull and -1 both mean "nothing selected". An ID of -1 with a default of 5 returns 5;
        ' without a default it returns Nothing. IsNull is tested first, so the -1 comparison never
        ' sees DBNull.
        If Row.IsNull("ID") OrElse Row("ID") = -1 Then
            If _BindingObjectIDDefault.HasValue Then
                Return _BindingObjectIDDefault
            Else
                Return Nothing
            End If
        Else
            ' Use LocalVariable for convert value to DBNull
            LocalVariable = Row("ID")
            If LocalVariable Is Nothing Then Return Nothing
            ' The boxed column value is unboxed straight into the nullable result.
            Return DirectCast(LocalVariable, Integer?)
        End If
    End Function
    ''' <summary>
    ''' Value the ID getter reports when nothing is selected or the row's ID is empty.
    ''' </summary>
    Private _BindingObjectIDDefault As Integer?
    ''' <summary>
    ''' DBNull changed for setted value
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False), System.ComponentModel.Description("DBNull changed for setted value")> _
    Public Property BindingObjectIDDefault() As Integer?
        Get
            Return Me._BindingObjectIDDefault
        End Get
        Set(ByVal value As Integer?)
            ' Design-time assignments are discarded, so a default typed into the designer is not
            ' stored.
            If Me.DesignMode Then Exit Property

            Me._BindingObjectIDDefault = value
        End Set
    End Property
    ''' <summary>
    ''' Name used in the PropertyChanged notification for BindingObjectOIDR.
    ''' </summary>
    Private Const BindingObjectOIDRPropertyName = "BindingObjectOIDR"
    <Browsable(False), Bindable(True)> _
    Public Property BindingObjectOIDR() As String
        Get
            ' Design time yields Nothing without touching any object.
            If Me.DesignMode Then Return Nothing

            ' Same precedence as BindingObjectID, keyed on the OIDR column instead of ID.
            If Me._BCObjectUIO Is Nothing AndAlso
               Me._SelectedRow Is Nothing Then
                ' explicit return default value
                Return _BindingObjectOIDRDefault

            ElseIf Me._SelectedRow IsNot Nothing AndAlso Me._SelectedRow.Table.Columns.Contains("OIDR") Then
                Return Me.GetBindingOIDR(Me._SelectedRow)

            Else
                Return Me.GetBindingOIDR(Me._BCObjectUIO.Row)

            End If
        End Get
        Set(ByVal aValue As String)
            If Me.DesignMode Then Exit Property
            If IsBindingSuspend Then Exit Property

            ' A usable OIDR is an 8-character OID plus at least one ID character, so Nothing, ""
            ' or a bare OID are ignored here. Clearing goes through Clear or ClearForRebinding
            ' instead.
            If aValue Is Nothing Then Exit Property
            If aValue.Length < 9 Then Exit Property
            ' BindingObjectOID is required even though the incoming OIDR is used as given rather
            ' than combined with it.
            If _BindingObjectOID.Length < 8 Then Exit Property

            Dim ObjectOIDR As String = aValue

            If Me._BCObjectUIO Is Nothing Then
                ' The base object is created lazily from the incoming OIDR itself.
                Me.BCObjectUIO = CType(BCSystem.MainUI.GetObjectUIO(ObjectOIDR, Not Me._ReadFullSelectedObject), BCSystem2007.BCObjectUIO)

            End If

            If Me._BCObjectUIO IsNot Nothing Then
                ' An unchanged OIDR skips the reread and the notification, as in the ID setter.
                If Me._BCObjectUIO.OIDR = ObjectOIDR Then
                Else
                    Me._BCObjectUIO.OIDR = ObjectOIDR

                    If Me._BCObjectUIO.Read(False).ErrCode = 0 Then
                        Me._SelectedRow = Me._BCObjectUIO.Row

                        ' Throw property changed event
                        RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(BindingObjectOIDRPropertyName))

                        Me.FillSelectedValues(Me._BCObjectUIO)
                    End If
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Gets row data column OIDR
    ''' </summary>
    ''' <param name="Row"></param>
    ''' <returns>
    ''' Null value if column OIDR not found
    ''' <para>
    ''' DBNull changed for setted value
    ''' </para> 
    ''' </returns>
    ''' <remarks></remarks>
    Private Function GetBindingOIDR(ByVal Row As System.Data.DataRow) As String
        ' A row with no OIDR column gives Nothing without consulting the default.
        If Not Row.Table.Columns.Contains("OIDR") Then Return Nothing
        ' An OIDR shorter than 9 characters, such as the bare OID left after Clear, counts as
        ' empty. It maps to the default, and an empty default counts as none, so the result is
        ' Nothing.
        If Row.IsNull("OIDR") OrElse Row("OIDR").ToString.Length < 9 Then
            If Not String.IsNullOrEmpty(_BindingObjectOIDRDefault) Then
                Return _BindingObjectOIDRDefault
            Else
                Return Nothing
            End If
        Else
            Return CStr(Row("OIDR"))
        End If
    End Function
    ''' <summary>
    ''' Value the OIDR getter reports when nothing is selected or the row's OIDR is too short.
    ''' </summary>
    Private _BindingObjectOIDRDefault As String
    ''' <summary>
    ''' DBNull changed for setted value
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Browsable(False), System.ComponentModel.Description("DBNull changed for setted value")> _
    Public Property BindingObjectOIDRDefault() As String
        Get
            Return Me._BindingObjectOIDRDefault
        End Get
        Set(ByVal value As String)
            ' Design-time assignments are discarded.
            If Me.DesignMode Then Exit Property

            Me._BindingObjectOIDRDefault = value
        End Set
    End Property
    ''' <summary>
    ''' Raised for BindingObjectID and BindingObjectOIDR, alone from the binding setters or together
    ''' from RaiseAllBindablePropertyChanged.
    ''' </summary>
    Public Event PropertyChanged(ByVal Sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Carries ColumnName. It is raised after a selection or clear has written to, or attempted to
    ''' write to, the external Fields row.
    ''' </summary>
    Public Event Changed(ByVal FieldName As String)
    Public Event AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As ViewEventNodeArgs)
    Public Event BCTreeViewNodeClick(ByVal sender As Object, ByVal e As ViewEventNodeArgs)
    ''' <summary>
    ''' ByRef arguments let a handler either hand over a ready object, which is then used instead of
    ''' the modal create dialog, or cancel the add.
    ''' </summary>
    Public Event AfterPressButtonPlus(ByRef NewBCObjectUIO As BCSystem2007.BCObjectUIO, ByRef Cancel As Boolean)
    Public Event BeforeCreateNewObject(ByVal NewBCObjectUIO As BCSystem2007.BCObjectUIO)
    Public Event AfterCreateNewObject(ByVal NewBCObjectUIO As BCSystem2007.BCObjectUIO)
    ''' <summary>
    ''' A handler sets Accept to allow a pasted or dropped OIDR whose OID would otherwise be
    ''' rejected. It receives only the OIDR part before any "|".
    ''' </summary>
    Public Event BeforePasteLinkToObject(ByVal OIDR As String, ByRef Accept As Boolean)
    Public Event BCTreeViewBeforeRefresh(ByVal sender As Object, ByVal e As ViewEventRefreshArgs)

#Region " Public Enums and variables"
    ''' <summary>
    ''' Only two underlying values exist, 0 and 1, and every other member aliases one of them.
    ''' SelectObject dispatches on the value, so any alias behaves exactly like SelectTypeTreeView
    ''' or SelectTypeGroupBox. Members equal to 1 open the list dialog only when SQLCommandText is
    ''' set.
    ''' </summary>
    Public Enum enumTxtSelectType As Integer
        SelectTypeTreeView = 0
        SelectTypeGroupBox = 1
        SQLCommand = SelectTypeGroupBox
        SQLCommandText = SelectTypeGroupBox
        ObjectBc = SelectTypeGroupBox
        WithoutSelect = SelectTypeGroupBox
        Objects = SelectTypeGroupBox
        BCObjectsSelect = SelectTypeGroupBox
        ClassificationSelect = SelectTypeGroupBox
        _01_Normal = SelectTypeTreeView
        All = SelectTypeTreeView
        apskaitosPlanas = SelectTypeTreeView
        BaseSelect = SelectTypeTreeView
        Basic = SelectTypeTreeView
        bcIsUnion = SelectTypeTreeView
        BCSelect = SelectTypeTreeView
        BCTreeView = SelectTypeTreeView
        BOType = SelectTypeTreeView
        Browse = SelectTypeTreeView
        bvSelect = SelectTypeTreeView
        ByKey = SelectTypeTreeView
        CHANGE = SelectTypeTreeView
        Choose = SelectTypeTreeView
        Common = SelectTypeTreeView
        conSelectFromCustomDialog = SelectTypeTreeView
        contBCApplication = SelectTypeTreeView
        contoltype = SelectTypeTreeView
        Database = SelectTypeTreeView
        DataGridAndForm = SelectTypeTreeView
        DataSource = SelectTypeTreeView
        DataTable = SelectTypeTreeView
        [Default] = SelectTypeTreeView
        DefaultColumn = SelectTypeTreeView
        Department_1 = SelectTypeTreeView
        Dialog = SelectTypeTreeView
        DialogForm = SelectTypeTreeView
        DialogShowHierarchy = SelectTypeTreeView
        doNotCare = SelectTypeTreeView
        DropDown = SelectTypeTreeView
        Edit = SelectTypeTreeView
        enumDirectoryStore = SelectTypeTreeView
        EQ_ObjectID = SelectTypeTreeView
        etMainClassifier = SelectTypeTreeView
        firm = SelectTypeTreeView
        Gegeatrinkti = SelectTypeTreeView
        GridAndTree = SelectTypeTreeView
        Gridview = SelectTypeTreeView
        [Group] = SelectTypeTreeView
        Hierarchy = SelectTypeTreeView
        Hierarchy_Folder_Objects = SelectTypeTreeView
        IdAutoIncrement = SelectTypeTreeView
        ImageList = SelectTypeTreeView
        Improved = SelectTypeTreeView
        KlsTreeForPersonal = SelectTypeTreeView
        List = SelectTypeTreeView
        Load = SelectTypeTreeView
        Location = SelectTypeTreeView
        Node = SelectTypeTreeView
        NodeRow = SelectTypeTreeView
        None = SelectTypeTreeView
        Normal = SelectTypeTreeView
        Nothing_ = SelectTypeTreeView
        NotSet = SelectTypeTreeView
        ObjectBrowse = SelectTypeTreeView
        ObjectSelect = SelectTypeTreeView
        ObjectSelectForm = SelectTypeTreeView
        ObjectTreeView = SelectTypeTreeView
        ObjectUIO = SelectTypeTreeView
        Objektas = SelectTypeTreeView
        OIDR = SelectTypeTreeView
        oneCriteriaContains = SelectTypeTreeView
        OneOfAll = SelectTypeTreeView
        OneTable = SelectTypeTreeView
        OnlyScope = SelectTypeTreeView
        OnlyTree = SelectTypeTreeView
        OnlyWithDoubleClick = SelectTypeTreeView
        PopUp = SelectTypeTreeView
        Regular = SelectTypeTreeView
        Row = SelectTypeTreeView
        [Select] = SelectTypeTreeView
        SelectButton = SelectTypeTreeView
        SelectEdit = SelectTypeTreeView
        SelectGroup = SelectTypeTreeView
        SelectInDialog = SelectTypeTreeView
        SelectStandart = SelectTypeTreeView
        SelectTemplateUC = SelectTypeTreeView
        SelectText = SelectTypeTreeView
        SelectTree = SelectTypeTreeView
        SelectTypeStandart = SelectTypeTreeView
        Simple = SelectTypeTreeView
        [Single] = SelectTypeTreeView
        stAll = SelectTypeTreeView
        Standard = SelectTypeTreeView
        Standart = SelectTypeTreeView
        [String] = SelectTypeTreeView
        StringSelect = SelectTypeTreeView
        [Text] = SelectTypeTreeView
        TextBox = SelectTypeTreeView
        Tree = SelectTypeTreeView
        TREE_SELECT = SelectTypeTreeView
        TreeSelect = SelectTypeTreeView
        TreeView = SelectTypeTreeView
        tsDialog = SelectTypeTreeView
        tstSelect = SelectTypeTreeView
        ttstObjectUIO = SelectTypeTreeView
        txtSelect = SelectTypeTreeView
        txtSelectTypeControl = SelectTypeTreeView
        Type_Grouping = SelectTypeTreeView
        UserControlAsEmbededControl = SelectTypeTreeView
        vlAll = SelectTypeTreeView
        Window = SelectTypeTreeView
        WithSelect = SelectTypeTreeView
    End Enum

#Region "  BC Properties "
#Region "      byhind the scene variables "
    ''' <summary>
    ''' Left position applied when ShowLabel switches the label back on. ForceResize then recomputes
    ''' Left from the margin or the label width.
    ''' </summary>
    Private conTextBoxLeft As Integer = 55

    ''' <summary>
    ''' Raised around programmatic writes to txtParent.Text and during autocomplete selection.
    ''' txtParent_Leave leaves the text alone while it is set.
    ''' </summary>
    Private boolChanging As Boolean
    ''' <summary>
    ''' When true, picks are checked against _Objects, and the full OIDR is written to Fields
    ''' instead of only the ID part.
    ''' </summary>
    Private _MultiObject As Boolean = False
    Private _SelectType As enumTxtSelectType = enumTxtSelectType.SelectTypeTreeView
    Private _DragOut As Boolean = True
    ''' <summary>
    ''' Passed negated as the second argument of every GetObjectUIO call in this control.
    ''' </summary>
    Private _ReadFullSelectedObject As Boolean = True
    Private _Adjusting As BCViews.BCSelect.enumBCSelectAdjusting = BCViews.BCSelect.enumBCSelectAdjusting.AdjustToTextbox
    Private _ControlToAdjusting As System.Windows.Forms.Control
    Private _ParentControl As System.Windows.Forms.Control
    ''' <summary>
    ''' Last picked object. _BCObjectUIO is the base object whose dialog, search and create are
    ''' used, and the SelectedObject getter falls back to it.
    ''' </summary>
    Private _SelectedObject As BCSystem2007.BCObjectUIO
    Private _DialogCustomSize As Rectangle
    Private _HierarchyShow As Boolean
    Private _HierarchyStartOIDR As String
    ''' <summary>
    ''' Iterated as BCMultiObject entries that list the object types accepted by the menus, paste,
    ''' drop and multi-object checks.
    ''' </summary>
    Private _Objects As Collection = Nothing
    Private _BCObjectUIO As BCSystem2007.BCObjectUIO
    Private _AllowNull As Boolean = True
    Private _ShowFullPath As Boolean = False
    Private _ShowLabel As Boolean = True
    Private _ShowButtonSelect As Boolean = True
    Private _ShowButtonAdd As Boolean = False
    Private _ShowButtonClear As Boolean = True
    Private _TextBoxLeftMargin As Integer = 0
    ''' <summary>
    ''' External row that receives the selection in column _ColumnName.
    ''' </summary>
    Private _Fields As System.Data.DataRow
    ''' <summary>
    ''' OIDR of the current selection, or empty. When the chosen row has no OIDR column, the ID text
    ''' is stored here instead.
    ''' </summary>
    Private _SelectedOIDR As String = String.Empty
    Private _SelectedRow As System.Data.DataRow
    ''' <summary>
    ''' Target column in _Fields; a zero length disables every write to Fields.
    ''' </summary>
    Private _ColumnName As String = "ParentId"
    Private _AutoComplete As Boolean = False
    Private _AutoCompleteProcedure As String = String.Empty
    Private _EnableCreateNewObject As Boolean
    Private _NewObjectCloseAfterSave As Boolean = True
    Private _SQLCommandText As String
    Private _SQLCommandParameters As String
    Private _ShowCheckBox As Boolean = False
#End Region

#Region "      Public Properties"
    <System.ComponentModel.PropertyTab(), System.ComponentModel.Category("BC Properties"), System.ComponentModel.Description("выбор из нескольких обьектов")> Public Property MultiObject() As Boolean
        Get
            Return Me._MultiObject
        End Get
        Set(ByVal Value As Boolean)
            Me._MultiObject = Value
        End Set
    End Property
    <System.ComponentModel.Description("правило появления Select диалога"), System.ComponentModel.Category("BC Properties")> Public Property SelectType() As enumTxtSelectType
        Get
            Return Me._SelectType
        End Get
        Set(ByVal Value As enumTxtSelectType)
            Me._SelectType = Value
        End Set
    End Property
    <System.ComponentModel.Description("разрешить операцию Drag  из котрола"), System.ComponentModel.Category("BC Properties"), System.ComponentModel.DefaultValue(True)> _
    Public Property DragOut() As Boolean
        Get
            Return Me._DragOut
        End Get
        Set(ByVal Value As Boolean)
            Me._DragOut = Value
        End Set
    End Property
    <System.ComponentModel.Category("BC Properties"), System.ComponentModel.Description("Считывать полный обьект"), System.ComponentModel.DefaultValue(True)> _
    Public Property ReadFullSelectedObject() As Boolean
        Get
            Return Me._ReadFullSelectedObject
        End Get
        Set(ByVal Value As Boolean)
            Me._ReadFullSelectedObject = Value
        End Set
    End Property
    <System.ComponentModel.Category("BC Properties"), System.ComponentModel.Description("правило появления Select диалога")> Public Property Adjusting() As BCViews.BCSelect.enumBCSelectAdjusting
        Get
            Return Me._Adjusting
        End Get
        Set(ByVal Value As BCViews.BCSelect.enumBCSelectAdjusting)
            Me._Adjusting = Value
        End Set
    End Property
    <System.ComponentModel.Description("Контрол к которому подстроится Select диалог"), System.ComponentModel.Category("BC Properties")> Public Property ControlToAdjusting() As System.Windows.Forms.Control
        Get
            Return Me._ControlToAdjusting
        End Get
        Set(ByVal Value As System.Windows.Forms.Control)
            Me._ControlToAdjusting = Value
        End Set
    End Property
    <System.ComponentModel.Category("BC Properties"), System.ComponentModel.Description("Родителький контрол. Полезен для установки окна выбора обьекта")> Public Property ParentControl() As System.Windows.Forms.Control
        Get
            Return Me._ParentControl
        End Get
        Set(ByVal Value As System.Windows.Forms.Control)
            Me._ParentControl = Value
        End Set
    End Property
    ''' <summary>
    ''' Falls back to _BCObjectUIO, so before any pick, or after _SelectedObject is dropped, the
    ''' base object is reported.
    ''' </summary>
    <System.ComponentModel.Category("BC Properties"), System.ComponentModel.Description("Выбранный обьект"), System.ComponentModel.Browsable(False)> Public Property SelectedObject() As BCSystem2007.BCObjectUIO
        Get
            If Me._SelectedObject Is Nothing Then Return Me._BCObjectUIO
            Return Me._SelectedObject
        End Get
        Set(ByVal Value As BCSystem2007.BCObjectUIO)
            ' Nothing clears the text and the selection through FillSelectedValues, and binders
            ' are notified either way.
            Me._SelectedObject = Value
            Me.FillSelectedValues(Value)
            Me.RaiseAllBindablePropertyChanged()
        End Set
    End Property
    Public Property DialogCustomSize() As Rectangle
        Get
            Return Me._DialogCustomSize
        End Get
        Set(ByVal Value As Rectangle)
            Me._DialogCustomSize = Value
        End Set
    End Property
    <System.ComponentModel.Category("BC Properties"), System.ComponentModel.Description("Если выбран обьект то при нажатии на кнопку выбора выполняется Процедура GetGroupHierarchy и в соответствии с результатом раскрывает дерево"), System.ComponentModel.DefaultValue(False)> Public Property HierarchyShow() As Boolean
        Get
            Return Me._HierarchyShow
        End Get
        Set(ByVal Value As Boolean)
            Me._HierarchyShow = Value
        End Set
    End Property
    <System.ComponentModel.Description("начальный обьект иерархии до него раскрывается дерево (процедура GetGroupHierarchy)"), System.ComponentModel.Category("BC Properties"), System.ComponentModel.DefaultValue(False)> Public Property HierarchyStartOIDR() As String
        Get
            Return Me._HierarchyStartOIDR
        End Get
        Set(ByVal Value As String)
            Me._HierarchyStartOIDR = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> Public Property Objects() As Collection
        Get
            Return Me._Objects
        End Get
        Set(ByVal Value As Collection)
            Me._Objects = Value
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> Public Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Get
            Return Me._BCObjectUIO
        End Get
        Set(ByVal Value As BCSystem2007.BCObjectUIO)
            ' Nothing is ignored, so the base object cannot be removed through this property;
            ' ClearForRebinding does that.
            If Me.DesignMode Then Exit Property
            If Value Is Nothing Then Exit Property

            Me._BCObjectUIO = Value
            ' Resetting _SelectedObject makes the new base object the one reported by
            ' SelectedObject, and makes FillTextBox read the new object's fields.
            Me._SelectedObject = Nothing
            Me.FillSelectedValues(Value)
        End Set
    End Property
    ''' <summary>
    ''' An object counts as selected only when its OIDR is longer than 8 characters; a bare OID
    ''' clears the selection. Errors while filling the text are swallowed, which can leave the
    ''' fields updated and the text stale.
    ''' </summary>
    Private Sub FillSelectedValues(ByVal value As BCSystem2007.BCObjectUIO)
        If value Is Nothing Then
            Me._SelectedOIDR = String.Empty
            Me._SelectedRow = Nothing
            ' Marks the write as programmatic so txtParent_Leave does not treat it as typing.
            Me.boolChanging = True
            Me.txtParent.Text = String.Empty
            Me.boolChanging = False
        Else
            Try
                If value.OIDR.Length > 8 Then
                    Me._SelectedOIDR = value.OIDR
                    Me._SelectedRow = value.Fields
                Else
                    Me._SelectedOIDR = String.Empty
                    Me._SelectedRow = Nothing
                End If
                ' Fill txtParent
                Me.FillTextBox()
            Catch ex As Exception

            End Try
        End If
    End Sub

    <System.ComponentModel.Description("Разрешает очищение поля выбора(назначение Null)"), System.ComponentModel.Category("BC Properties")> _
    Public Property AllowNull() As Boolean
        Get
            Return Me._AllowNull
        End Get
        Set(ByVal Value As Boolean)
            ' Disabling btnClear also makes CheckError test for emptiness, so AllowNull False
            ' turns an empty field red while select is available.
            Me._AllowNull = Value
            Me.txtParent.IsCanBeEmpty = Value
            Me.btnClear.Enabled = Value
            Me.Invalidate()
        End Set
    End Property
    <System.ComponentModel.Description("При отображении поля группы. Значение True указывает на отображения поля PreviewPath вместе с Preview"), System.ComponentModel.Category("BC Properties")> _
    Public Property ShowFullPath() As Boolean
        Get
            Return Me._ShowFullPath
        End Get
        Set(ByVal Value As Boolean)
            Me._ShowFullPath = Value
        End Set
    End Property

    <System.ComponentModel.Description("Показывать или нет поле Label"), System.ComponentModel.Category("BC Properties")> Public Property ShowLabel() As Boolean
        Get
            Return Me._ShowLabel
        End Get
        Set(ByVal Value As Boolean)
            ' txtParent moves only on an actual transition. ForceResize then sets Left again from
            ' the margin or the label width.
            If Value And Not Me._ShowLabel Then
                Me.txtParent.Left = Me.conTextBoxLeft
            ElseIf Not Value And Me._ShowLabel Then
                Me.txtParent.Left = 0
            End If
            Me.lblGroup.Visible = Value
            Me._ShowLabel = Value
            Me.ForceResize()
        End Set
    End Property
    <System.ComponentModel.Description("Показывать или нет кнопку выбора"), System.ComponentModel.Category("BC Properties")> Public Property ShowButtonSelect() As Boolean
        Get
            Return Me._ShowButtonSelect
        End Get
        Set(ByVal Value As Boolean)
            Me._ShowButtonSelect = Value
            Me.btnSelect.Visible = Value
            ' AutoComplete also writes TabStop, so whichever of the two is set last decides it.
            Me.txtParent.TabStop = Me._ShowButtonSelect
            Me.ForceResize()
        End Set
    End Property
    <System.ComponentModel.Description("Показывать или нет кнопку добавление обьекта"), System.ComponentModel.Category("BC Properties")> Public Property ShowButtonAdd() As Boolean
        Get
            Return Me._ShowButtonAdd
        End Get
        Set(ByVal Value As Boolean)
            Me._ShowButtonAdd = Value
            Me.btnAdd.Visible = Value
            Me.ForceResize()
        End Set
    End Property
    <System.ComponentModel.Description("Показывать или нет кнопку очистки выбранного обьекта"), System.ComponentModel.Category("BC Properties")> Public Property ShowButtonClear() As Boolean
        Get
            Return Me._ShowButtonClear
        End Get
        Set(ByVal Value As Boolean)
            Me._ShowButtonClear = Value
            Me.btnClear.Visible = Value
            Me.ForceResize()
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> Public ReadOnly Property Label() As System.Windows.Forms.Label
        Get
            Return Me.lblGroup
        End Get
    End Property
    <System.ComponentModel.Browsable(False)> Public ReadOnly Property textBox() As System.Windows.Forms.TextBox
        Get
            Return Me.txtParent
        End Get
    End Property
    <System.ComponentModel.Browsable(False)> Public ReadOnly Property Button() As System.Windows.Forms.Button
        Get
            Return Me.btnSelect
        End Get
    End Property
    <System.ComponentModel.Localizable(True), System.ComponentModel.Description("Текст Lable"), System.ComponentModel.Category("BC Properties")> Public Property LabelText() As String
        Get
            Return Me.lblGroup.Text
        End Get
        Set(ByVal Value As String)
            Me.lblGroup.Text = Value
            ' Only a visible label affects txtParent's Left, so a hidden one needs no relayout.
            If Me._ShowLabel Then Me.ForceResize()
            Me.Invalidate()
        End Set
    End Property
    <System.ComponentModel.Localizable(True), System.ComponentModel.Description("левый отступ TextBox'a"), System.ComponentModel.Category("BC Properties")> Public Property TextBoxLeftMargin() As Integer
        Get
            Return Me._TextBoxLeftMargin
        End Get
        Set(ByVal Value As Integer)
            Me._TextBoxLeftMargin = Value
            ' The margin overrides the label position in ForceResize whenever it is above 0.
            Me.ForceResize()
            Me.Invalidate()
        End Set
    End Property
    <System.ComponentModel.Browsable(False)> WriteOnly Property Fields() As System.Data.DataRow
        Set(ByVal Value As System.Data.DataRow)
            ' Row that PassSelectedItem and Clear write into; it is never read back as a
            ' selection.
            Me._Fields = Value
        End Set
    End Property
    <System.ComponentModel.Description("разрешает выбор нового обьекта"), System.ComponentModel.Category("BC Properties")> Public Property SelectEnable() As Boolean
        Get
            Return Me.btnSelect.Enabled
        End Get
        Set(ByVal Value As Boolean)
            Me.btnSelect.Enabled = Value
        End Set
    End Property
    <System.ComponentModel.Description("Выбранное значение OIDR"), System.ComponentModel.Category("BC Properties"), System.ComponentModel.Browsable(False)> _
    ReadOnly Property SelectedOIDR() As String
        Get
            Return Me._SelectedOIDR
        End Get
    End Property
    <System.ComponentModel.Description("Выбранное значение Row"), System.ComponentModel.Browsable(False), System.ComponentModel.Category("BC Properties")> _
    Public Property SelectedRow() As System.Data.DataRow
        Get
            Return Me._SelectedRow
        End Get
        Set(ByVal aValue As System.Data.DataRow)
            ' Assign value for selected on the form row
            If Me.DesignMode Then Exit Property

            ' Copies OIDR and Preview when those columns exist. It does not touch _SelectedObject
            ' or _BCObjectUIO, so SelectedObject may still describe an earlier pick.
            Me._SelectedRow = aValue
            If Me._SelectedRow IsNot Nothing Then
                If Me.SelectedRow.Table.Columns.Contains("OIDR") Then
                    Me._SelectedOIDR = CType(Me.SelectedRow("OIDR"), String)
                End If
                If Me.SelectedRow.Table.Columns.Contains("Preview") Then
                    Me.boolChanging = True
                    Me.txtParent.Text = Me.SelectedRow("Preview").ToString
                    Me.boolChanging = False
                End If
            Else
                Me.boolChanging = True
                Me.txtParent.Text = String.Empty
                Me._SelectedOIDR = String.Empty
                Me.boolChanging = False
            End If

            ' Notifies binders, whose getters now read the new row first.
            Me.RaiseAllBindablePropertyChanged()
        End Set
    End Property
    <System.ComponentModel.Description("Имя колонки таблицы(Fields) которое будет изменено после выбора"), System.ComponentModel.Category("BC Properties")> Public Property ColumnName() As String
        Get
            Return Me._ColumnName
        End Get
        Set(ByVal Value As String)
            Me._ColumnName = Value
        End Set
    End Property
    <System.ComponentModel.Description("если True то вызывается проседура DO[OID]_<AutoCompleteProcedure> '<введенный текст>' указанная в AutoCompleteProcedure либо используется метод BCObjectUIO.FindObject"), System.ComponentModel.Category("BC Properties")> _
    Public Property AutoComplete() As Boolean
        Get
            Return Me._AutoComplete
        End Get
        Set(ByVal aValue As Boolean)
            ' Editing is enabled later, on Enter or click, only when this is true and btnSelect is
            ' enabled.
            Me._AutoComplete = aValue
            Me.txtParent.TabStop = aValue
        End Set
    End Property
    <System.ComponentModel.Description("если AutoComplete=True то вызывается указанная процедура DO[OID]_<AutoCompleteProcedure> '<введенный текст>' есле не задано то используется метод BCObjectUIO.FindObject"), System.ComponentModel.Category("BC Properties")> Public Property AutoCompleteProcedure() As String
        Get
            Return Me._AutoCompleteProcedure
        End Get
        Set(ByVal Value As String)
            Me._AutoCompleteProcedure = Value
        End Set
    End Property
    <System.ComponentModel.Description("если True то появляется кнопка разрешающая добавление нового обьекта"), System.ComponentModel.Category("BC Properties")> _
    Public Property NewObjectCreateEnable() As Boolean
        Get
            Return Me._EnableCreateNewObject
        End Get
        Set(ByVal Value As Boolean)
            Me._EnableCreateNewObject = Value
            ' Only enables btnAdd; its visibility is governed by ShowButtonAdd.
            Me.btnAdd.Enabled = Value
            Me.ForceResize()
        End Set
    End Property
    <System.ComponentModel.Description("закрыть модальный диалог после успешного сохранения обьекта"), System.ComponentModel.Category("BC Properties")> _
    Public Property NewObjectCloseAfterSave() As Boolean
        Get
            Return Me._NewObjectCloseAfterSave
        End Get
        Set(ByVal Value As Boolean)
            Me._NewObjectCloseAfterSave = Value
        End Set
    End Property

    <System.ComponentModel.Description("SQL команда или Spored Procedure"), System.ComponentModel.Category("BC GroupBox Properties")> Public Property SQLCommandText() As String
        Get
            Return Me._SQLCommandText
        End Get
        Set(ByVal Value As String)
            Me._SQLCommandText = Value
        End Set
    End Property
    <System.ComponentModel.Description("параметры SQL команды или Spored Procedure"), System.ComponentModel.Category("BC GroupBox Properties")> Public Property SQLCommandParameters() As String
        Get
            Return Me._SQLCommandParameters
        End Get
        Set(ByVal Value As String)
            Me._SQLCommandParameters = Value
        End Set
    End Property
    <System.ComponentModel.Description("показать CheckBox's"), System.ComponentModel.Category("BC GroupBox Properties")> Public Property ShowCheckBox() As Boolean
        Get
            Return Me._ShowCheckBox
        End Get
        Set(ByVal Value As Boolean)
            Me._ShowCheckBox = Value
        End Set
    End Property
#End Region
#End Region 'BC Properties

#End Region 'Public Enums and variables

#Region "   Private variables"
    Private WithEvents BCSelect As BCSelect
    Private WithEvents GSelect As BCGroupSelect
    Private _IsValid As Boolean = True
#End Region

#End Region 'Properies


#Region "Select... "

    ''' <summary>
    ''' Fills in the base object from BindingObjectOID if needed and returns False when there still
    ''' is none. Otherwise it opens the dialog matching SelectType and returns whether a choice was
    ''' accepted.
    ''' </summary>
    Private Function SelectObject(ByVal localBCObjectUIO As BCSystem2007.BCObjectUIO) As Boolean

        localBCObjectUIO = initializeBCObjecIfNothing(localBCObjectUIO)

        If localBCObjectUIO Is Nothing Then Return False

        ' With just two enum values these cases cover every member.
        Select Case Me._SelectType
            Case enumTxtSelectType.SelectTypeTreeView
                Return SelectObjectFromTreeviewType(localBCObjectUIO)

            Case enumTxtSelectType.SelectTypeGroupBox
                ' The list runs its query; a selector with none (Objects, e.g. a plan's executor) shows the object tree.
                If String.IsNullOrEmpty(Me._SQLCommandText) Then Return SelectObjectFromTreeviewType(localBCObjectUIO)
                Return SelectObjectFromGroupBox(localBCObjectUIO)

        End Select

    End Function
    ''' <summary>
    ''' Shows BCGroupSelect modally. On OK it stores the chosen row and derives _SelectedOIDR from
    ''' its OIDR column, or else from its ID. Cancel returns the default False.
    ''' </summary>
    Private Function SelectObjectFromGroupBox(ByVal localBCObjectUIO As BCSystem2007.BCObjectUIO) As Boolean

        If Me.DesignMode Then Exit Function

        ' Disabled while the dialog is open to stop re-entry, and re-enabled on both exit paths.
        Me.btnSelect.Enabled = False
        Me.GSelect = New BCGroupSelect
        With Me.GSelect
            .BCObjectUIO = localBCObjectUIO
            .Adjusting = Me._Adjusting
            ' The dialog anchors to ControlToAdjusting only in AdjustToControl mode. A plain
            ' TextBox is used directly, a BCTextBoxWithLabel through its late-bound Textbox
            ' property, and anything else falls back to txtParent.
            If Not Me._ControlToAdjusting Is Nothing AndAlso Me._Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.AdjustToControl Then
                If TypeOf Me._ControlToAdjusting Is System.Windows.Forms.TextBox Then
                    .TextBox = CType(Me._ControlToAdjusting, System.Windows.Forms.TextBoxBase)
                ElseIf TypeOf Me._ControlToAdjusting Is BCBaseViews.BCTextBoxWithLabel Then
                    .TextBox = CType(CObj(Me._ControlToAdjusting).Textbox, System.Windows.Forms.TextBoxBase)
                Else
                    .TextBox = Me.txtParent
                End If
            Else
                .TextBox = Me.txtParent
            End If
            If Not Me._ParentControl Is Nothing Then
                .TextBoxParentControl = Me._ParentControl
            Else
                ' Without an explicit ParentControl the dialog is placed relative to this
                ' control's own Parent.
                .TextBoxParentControl = Me.Parent
            End If
            .imgListExt = localBCObjectUIO.BCMainUI.ImageList16
            .SQLCommandText = Me._SQLCommandText
            .SQLCommandParameters = Me._SQLCommandParameters
            .ShowCheckBox() = Me._ShowCheckBox
            .ShowDialog()
            If .boolOK Then
                Me._SelectedRow = .SelectedItem
                With Me._SelectedRow.Table.Columns
                    If .Contains("OIDR") Then
                        Me._SelectedOIDR = Me._SelectedRow("OIDR").ToString

                        ' The first pick creates _SelectedObject, and later picks repoint its OIDR
                        ' and reread. A pick of the base object's type replaces _BCObjectUIO, so
                        ' the bound object follows the selection.
                        If Me._SelectedObject Is Nothing Then
                            Me._SelectedObject = CType(localBCObjectUIO.BCMainUI.GetObjectUIO(Me._SelectedOIDR, Not Me._ReadFullSelectedObject), BCSystem2007.BCObjectUIO)
                            If Me._SelectedObject.OID = Me._BCObjectUIO.OID Then Me._BCObjectUIO = Me._SelectedObject
                        Else
                            Me._SelectedObject.OIDR = Me._SelectedOIDR
                            Me._SelectedObject.Read(False)
                        End If
                    ' Rows with no OIDR use the ID text as _SelectedOIDR and drop _SelectedObject,
                    ' so SelectedObject falls back to the base object.
                    ElseIf .Contains("ID") Then
                        Me._SelectedOIDR = Me._SelectedRow("ID").ToString
                        Me._SelectedObject = Nothing
                    Else
                        Me._SelectedOIDR = String.Empty
                    End If
                End With
                Me.btnSelect.Enabled = True
                Return True

            End If
        End With
        Me.btnSelect.Enabled = True

    End Function


    ''' <summary>
    ''' Shows the BCSelect tree dialog modally and returns PassSelectedItem's result on OK. BCSelect
    ''' is reset to Nothing afterwards, so its WithEvents forwarders fire only while a dialog
    ''' exists.
    ''' </summary>
    Private Function SelectObjectFromTreeviewType(ByVal localBCObjectUIO As BCSystem2007.BCObjectUIO) As Boolean
        Dim boolOK As Boolean = False

        Me.btnSelect.Enabled = False
        Me.BCSelect = New BCSelect
        With Me.BCSelect
            .BCObjectUIO = localBCObjectUIO
            .TextBox = Me.txtParent
            .Adjusting = Me._Adjusting
            If Me._ControlToAdjusting Is Nothing Then
                .ControlToAdjusting = Me
            Else
                .ControlToAdjusting = Me._ControlToAdjusting
            End If

            .HierarchyShow = Me.HierarchyShow
            ' The tree expands toward the current selection when there is one (OIDR over 8
            ' characters), otherwise toward the configured start.
            If Me.SelectedOIDR.Length > 8 Then
                .HierarchyStartOIDR = Me.SelectedOIDR
            Else
                .HierarchyStartOIDR = Me.HierarchyStartOIDR
            End If
            If .Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.AdjustCustom Then .CustomSize = Me.DialogCustomSize
            .boolAllowNull = Me._AllowNull
            If Not Me._ParentControl Is Nothing Then
                .TextBoxParentControl = Me._ParentControl
            Else
                .TextBoxParentControl = Me.Parent
            End If
            ' Exceptions from the dialog are swallowed, and boolOK is then read as the dialog left
            ' it.
            Try
                .ShowDialog()
            Catch ex As Exception

            End Try
            If .boolOK Then
                boolOK = PassSelectedItem(.SelectedItem)
            End If
        End With
        Me.btnSelect.Enabled = True
        Me.BCSelect = Nothing

        Return boolOK
    End Function

    ''' <summary>
    ''' A Nothing row means the user chose no object: DBNull goes into Fields and the bare OID into
    ''' _SelectedOIDR. A real row is stored, written to Fields, and turned into _SelectedObject. The
    ''' result is False only when an exception occurs.
    ''' </summary>
    Private Function PassSelectedItem(ByVal SelectedItem As System.Data.DataRow) As Boolean
        With Me
            Try
                If SelectedItem Is Nothing Then
                    Try
                        ' If _Fields is Nothing or lacks the column, the exception is swallowed
                        ' and Changed is not raised, but the selection is still cleared.
                        ._Fields(._ColumnName) = DBNull.Value
                        RaiseEvent Changed(._ColumnName)

                    Catch ex As Exception

                    End Try
                    ' A bare OID is what the length-over-8 checks elsewhere read as nothing
                    ' selected.
                    ._SelectedOIDR = ._BCObjectUIO.OID
                    Return True

                Else
                    ._SelectedRow = SelectedItem

                    ' Multi-object mode stores the full OIDR because the type varies. Single-type
                    ' mode stores only the ID: Substring(8) drops the 8-character OID, so an OID
                    ' followed by "42" writes "42".
                    If ._MultiObject AndAlso Not ._Fields Is Nothing AndAlso ._ColumnName.Length > 0 AndAlso ._Fields.Table.Columns.Contains(._ColumnName) Then
                        ._Fields(._ColumnName) = SelectedItem("OIDR")
                    ElseIf Not ._Fields Is Nothing AndAlso ._ColumnName.Length > 0 AndAlso ._Fields.Table.Columns.Contains(._ColumnName) Then
                        ._Fields(._ColumnName) = SelectedItem("OIDR").ToString.Substring(8)
                    End If

                    ._SelectedOIDR = CType(SelectedItem("OIDR"), String)
                    ' Reuses one selected object instance, repointing it instead of creating a new
                    ' one for each pick.
                    If ._SelectedObject Is Nothing Then
                        ._SelectedObject = CType(.BCObjectUIO.BCMainUI.GetObjectUIO(._SelectedOIDR, Not ._ReadFullSelectedObject), BCSystem2007.BCObjectUIO)
                    Else
                        ._SelectedObject.OIDR = ._SelectedOIDR
                        ._SelectedObject.Read(False)
                    End If
                    ' The base object follows the pick when it has the same type, or in
                    ' multi-object mode when its OID is in _Objects. With multi-object mode and no
                    ' _Objects, any type is accepted.
                    If ._SelectedObject.OID = ._BCObjectUIO.OID OrElse ._MultiObject Then
                        Dim boolAccept As Boolean
                        boolAccept = False
                        If ._MultiObject AndAlso Not ._Objects Is Nothing Then
                            For Each BCMultiObject As BCMultiObject In ._Objects
                                If ._SelectedObject.OID = BCMultiObject.OID Then
                                    boolAccept = True
                                    Exit For
                                End If
                            Next
                        Else
                            boolAccept = True
                        End If
                        If boolAccept Then ._BCObjectUIO = ._SelectedObject
                    End If

                    If SelectedItem Is Nothing Then
                        ._SelectedRow = .BCObjectUIO.Fields
                    End If
                    RaiseEvent Changed(._ColumnName)
                    Return True

                End If
            Catch ex As Exception
                Return False
            End Try
        End With
    End Function
    ''' <summary>
    ''' Chooses the fields source, prefers a culture-specific preview column, optionally prefixes
    ''' PreviewPath and falls back to Preview0 when the preview is blank. Any error falls back to
    ''' appending Preview to the existing text, then to blank.
    ''' </summary>
    Private Sub FillTextBox()
        ' Fill txtParent
        If Me._SelectedRow Is Nothing Then
            ' Nothing selected: the text is cleared as a programmatic change and no relayout
            ' happens.
            Me.boolChanging = True
            Me.txtParent.Text = String.Empty
            Me.boolChanging = False
            Exit Sub
        End If

        Dim localFields As System.Data.DataRow
        ' _SelectedObject.Fields is preferred over _SelectedRow, so after a list pick the full
        ' object's fields supply the text.
        If Not Me._SelectedObject Is Nothing Then
            localFields = Me._SelectedObject.Fields
        Else
            localFields = Me._SelectedRow
        End If

        With localFields
            Try
                ' With CultureName "en-US" this looks for "Preview_en-US" and falls back to the
                ' plain "Preview" column when that is missing.
                Dim PreviewField As String = String.Format("Preview_{0}", BCSystem.BCSettings.ApplicationSettings.CultureName)
                If Not localFields.Table.Columns.Contains(PreviewField) Then
                    PreviewField = "Preview"
                End If
                If Me._ShowFullPath AndAlso .Table.Columns.Contains("PreviewPath") Then
                    ' Concatenated with no separator added, so any separator has to come from
                    ' PreviewPath itself.
                    Me.txtParent.Text = .Item("PreviewPath").ToString & .Item(PreviewField).ToString
                Else
                    Me.txtParent.Text = .Item(PreviewField).ToString
                    If Me.txtParent.TextLength = 0 AndAlso .Table.Columns.Contains("Preview0") Then
                        Me.txtParent.Text = .Item("Preview0").ToString
                    End If
                End If
            Catch
                Try
                    Me.txtParent.Text = Me.txtParent.Text & .Item("Preview")
                Catch
                    Me.txtParent.Text = String.Empty
                End Try
            End Try
        End With

        ' ForceResize also runs CheckError, so the error colour follows the new text.
        Me.ForceResize()
    End Sub

#End Region 'Select

#Region "   Methods "
    ''' <summary>
    ''' Besides the base repaint, re-lays out the children and re-evaluates the error state.
    ''' </summary>
    Public Overrides Sub Refresh()
        MyBase.Refresh()
        Me.ForceResize()
        Me.Invalidate()
    End Sub
    Private Sub txtSelect_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.EnabledChanged
        Me.CheckError()
    End Sub
    Private Sub txtSelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Me.DesignMode Then Exit Sub

        ' Drop wiring happens only if AllowDrop was set before Load.
        If Not Me.AllowDrop Then Exit Sub

        Me.AddEvenstDragDropToAllControls(Me)
    End Sub
    ''' <summary>
    ''' Walks up the parent chain. The control itself and each ancestor not yet accepting drops get
    ''' DragDrop and DragOver handlers, and their children are wired recursively, so a drop anywhere
    ''' in the surrounding area reaches this control. Ancestors that already accept drops are
    ''' skipped, but the climb continues past them.
    ''' </summary>
    Private Sub AddEvenstDragDropToAllControls(ByVal ctl As System.Windows.Forms.Control)

        ' Me is always wired, even though AllowDrop is already true by the time Load runs.
        If Not ctl.AllowDrop OrElse
            Me.Equals(ctl) Then

            ctl.AllowDrop = True
            AddHandler ctl.DragDrop, AddressOf Me.DragDropEvent
            AddHandler ctl.DragOver, AddressOf Me.DragOverEvent

            Dim control As System.Windows.Forms.Control
            For Each control In ctl.Controls
                Me.AddEvenstDragDropToAllDependentControls(control)
            Next
        End If

        If Not ctl.Parent Is Nothing Then
            ' The climb stops below a parent named "DTtab", which itself is not wired.
            If ctl.Parent.Name = "DTtab" Then Exit Sub

            Me.AddEvenstDragDropToAllControls(ctl.Parent)
        End If

    End Sub
    Private Sub AddEvenstDragDropToAllDependentControls(ByVal ctl As System.Windows.Forms.Control)
        ' AllowDrop doubles as a visited mark, so a control already accepting drops is not given
        ' duplicate handlers.
        If ctl.AllowDrop Then Exit Sub

        ctl.AllowDrop = True
        AddHandler ctl.DragDrop, AddressOf Me.DragDropEvent
        AddHandler ctl.DragOver, AddressOf Me.DragOverEvent

        Dim control As System.Windows.Forms.Control
        For Each control In ctl.Controls
            Me.AddEvenstDragDropToAllDependentControls(control)
        Next
    End Sub
    Public Sub DragDropEvent(ByVal sender As Object, _
                             ByVal e As System.Windows.Forms.DragEventArgs)
        ' Only string payloads count. Anything under 9 characters cannot be an OIDR and is
        ' ignored.
        Dim OIDR As String = CStr(e.Data.GetData(GetType(System.String)))
        If OIDR Is Nothing Then Exit Sub
        If OIDR.Length < 9 Then Exit Sub
        If Not Me.IsDropAllow(OIDR) Then Exit Sub

        Me.DoPasteBCObject(OIDR)

        ' Several txtSelect instances can hook the same ancestor. Replacing the string payload
        ' with an empty one makes the remaining handlers for this drop exit on the length check.
        e.Data.SetData(String.Empty)
    End Sub
    ''' <summary>
    ''' Requires select or add to be enabled, an OIDR starting with "O" and a base object. A handler
    ''' may accept outright; otherwise the OIDR's first 8 characters must equal the base OID or one
    ''' in _Objects. Every other input returns the default False.
    ''' </summary>
    Private Function IsDropAllow(ByVal OIDR As String) As Boolean
        ' Verify if enabled select button or add button on the form
        If Not Me.btnSelect.Enabled AndAlso Not Me.btnAdd.Enabled Then Return False

        If OIDR.StartsWith("O") AndAlso Not Me.BCObjectUIO Is Nothing Then

            Dim boolAccept As Boolean = False
            ' Text in "OIDR|caption" form is split so the event receives only the OIDR.
            Dim PasteMyItems() As String = Me.GetArrayPasteObject(OIDR)
            If PasteMyItems Is Nothing Then
                RaiseEvent BeforePasteLinkToObject(OIDR, boolAccept)
            Else
                RaiseEvent BeforePasteLinkToObject(PasteMyItems(0), boolAccept)
            End If
            If boolAccept Then Return True

            If Me._Objects Is Nothing Then
                If Me.BCObjectUIO.OID = OIDR.Substring(0, 8) Then
                    Return True
                Else
                    Return False
                End If
            Else
                For Each ListObject As Object In Me._Objects
                    ' OID is read late-bound, so any entry exposing OID works here.
                    If ListObject.OID = OIDR.Substring(0, 8) Then
                        Return True
                    End If
                Next
                Return False
            End If

        End If

    End Function
    ''' <summary>
    ''' Shows the Copy cursor only for strings of 9 to 27 characters starting with "O". Non-string
    ''' data yields Nothing, and the resulting exception is swallowed, leaving the effect unchanged.
    ''' Type acceptance is checked only at drop time by IsDropAllow.
    ''' </summary>
    Public Sub DragOverEvent(ByVal sender As Object, _
                             ByVal e As System.Windows.Forms.DragEventArgs)
        Try
            Dim strText As String = CStr(e.Data.GetData(GetType(System.String)))

            If strText.Length > 8 AndAlso
               strText.Length < 28 AndAlso
               strText.Substring(0, 1) = "O" Then
                e.Effect = System.Windows.Forms.DragDropEffects.Copy
            End If
        Catch ex As Exception

        End Try
    End Sub

#Region " Sizing and Moving "
    Private Sub txtSelect_ParentChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ParentChanged
        ' Reparenting can change the parent's Enabled state, which CheckError consults.
        Me.CheckError()
    End Sub
    Private Sub txtSelect_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        Me.ForceResize()
    End Sub
    ''' <summary>
    ''' Left comes from the margin when above 0, else just right of the label, else 0. The width
    ''' runs to the leftmost visible button minus a 2-pixel gap. Example: width 300 with three
    ''' 22-pixel buttons gives NextButtonLeft 234; a label at 0 with width 50 gives Left 52 and
    ''' width 234 - 52 - 2 = 180.
    ''' </summary>
    Private Sub ForceResize()
        If Me._TextBoxLeftMargin > 0 Then
            Me.txtParent.Left = Me._TextBoxLeftMargin
        ElseIf Me._ShowLabel Then
            Me.txtParent.Left = Me.lblGroup.Left + Me.lblGroup.Width + 2
        Else
            Me.txtParent.Left = 0
        End If

        Dim NextButtonLeft As Integer = Me.GetNextButtonLeft
        Me.txtParent.Width = NextButtonLeft - Me.txtParent.Left - 2

        ' The control's height is locked to the textbox height.
        Me.Height = Me.txtParent.Height

        Me.CheckError()
        MyBase.Refresh()
    End Sub
    ''' <summary>
    ''' Places the visible buttons right to left, Clear rightmost, then Add, then Select. It returns
    ''' the left edge of the last one placed, or the full width when none are shown.
    ''' </summary>
    Private Function GetNextButtonLeft()
        Dim NextButtonLeft As Integer = Me.Width

        If Me._ShowButtonClear Then
            Me.btnClear.Left = NextButtonLeft - Me.btnClear.Width
            NextButtonLeft = Me.btnClear.Left
        End If
        If Me._ShowButtonAdd Then
            Me.btnAdd.Left = NextButtonLeft - Me.btnAdd.Width
            NextButtonLeft = Me.btnAdd.Left
        End If
        If Me._ShowButtonSelect Then
            Me.btnSelect.Left = NextButtonLeft - Me.btnSelect.Width
            NextButtonLeft = Me.btnSelect.Left
        End If

        Return NextButtonLeft
    End Function
#End Region 'Sizing and Moving

    Private Sub BCSelect_BCTreeViewBeforeRefresh(ByVal sender As Object, ByVal e As BCViews.ViewEventRefreshArgs) Handles BCSelect.BCTreeViewBeforeRefresh
        ' Re-raised with this control as sender, so handlers see the txtSelect, not the dialog.
        RaiseEvent BCTreeViewBeforeRefresh(Me, e)
    End Sub
    Private Sub BCSelectView_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles BCSelect.BCTreeViewNodeClick
        Try
            RaiseEvent BCTreeViewNodeClick(Me, e)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub BCSelect_BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs) Handles BCSelect.BCTreeViewNodeAdd
        RaiseEvent BCTreeViewNodeAdd(Me, e)
    End Sub

    ''' <summary>
    ''' List-dialog clicks are mapped onto the tree click event, so one handler serves both dialogs.
    ''' Copying Cancel back lets that handler veto the item.
    ''' </summary>
    Private Sub GSelect_BCGroupBoxItemClick(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles GSelect.BCGroupBoxItemClick
        Try
            Dim BCViewEventNodeArgs As New ViewEventNodeArgs
            With BCViewEventNodeArgs
                .Sender = sender
                .Row = e.Row
            End With
            RaiseEvent BCTreeViewNodeClick(Me, BCViewEventNodeArgs)
            e.Cancel = BCViewEventNodeArgs.Cancel
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Same mapping for adds. Exceptions are not caught here, unlike the click forwarder.
    ''' </summary>
    Private Sub GSelect_BCGroupBoxItemAdding(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs) Handles GSelect.BCGroupBoxItemAdding
        Dim BCViewEventNodeArgs As New ViewEventNodeArgs
        With BCViewEventNodeArgs
            .Sender = sender
            .Row = e.Row
        End With
        RaiseEvent BCTreeViewNodeAdd(Me, BCViewEventNodeArgs)
        e.Cancel = BCViewEventNodeArgs.Cancel
    End Sub

    ''' <summary>
    ''' Written by RefreshError; it mirrors the error colour state.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> Public Property IsValid() As Boolean
        Get
            Return Me._IsValid
        End Get
        Set(ByVal Value As Boolean)
            Me._IsValid = Value
        End Set
    End Property
    ' Manage error icon
    Private Sub CheckError()
        ' With no parent, or a disabled parent, the current colour is kept.
        If Me.Parent Is Nothing Then Exit Sub
        If Not Me.Parent.Enabled Then Exit Sub

        ' The field counts as required only when it is enabled, select is visible and enabled, and
        ' clear is unavailable. In that case empty text is an error.
        If Not Me.Enabled Then
            Me.RefreshError(False)
        ElseIf Not Me.ShowButtonSelect OrElse
               Not Me.btnSelect.Enabled Then
            Me.RefreshError(False)
        ElseIf Me.ShowButtonClear AndAlso
               Me.btnClear.Enabled Then
            Me.RefreshError(False)
        Else
            Me.RefreshError(Me.txtParent.TextLength = 0)
        End If
    End Sub
    ' Show, hide the on the form error icon(red mark)
    Private Sub RefreshError(ByVal IsError As Boolean)
        ' Called for its side effect of re-placing the buttons.
        Dim NextButtonLeft As Integer = Me.GetNextButtonLeft

        If IsError Then
            ' Show error icon
            Me.txtParent.BackColor = Me.ErrorColor
            Me.errorToolTip.SetToolTip(Me.txtParent, My.Resources.Resources.conToolTip_RequiredField)
        Else
            ' Hide error icon
            If Me.txtParent.ReadOnly Then
                ' Read-only text takes the control colour so it reads as a display field.
                Me.txtParent.BackColor = SystemColors.Control
            Else
                Me.txtParent.BackColor = SystemColors.Window
            End If
            Me.errorToolTip.RemoveAll()
        End If

        ' IsValid always ends up the inverse of the error shown.
        Me.IsValid = Not IsError
    End Sub

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' TabStop is switched off during the dialog and restored afterwards, whatever the outcome.
        Dim BooleanHolder As Boolean = Me.txtParent.TabStop
        Me.txtParent.TabStop = False

        If Me.SelectObject(Me._BCObjectUIO) Then
            Me.FillTextBox()
            Me.RaiseAllBindablePropertyChanged()

            ' AfterSelect carries SelectedObject, which is the base object when the pick left
            ' _SelectedObject empty.
            RaiseEvent AfterSelect(Me, New txtSelectEventArgs(Me.SelectedObject))
        End If

        Me.txtParent.TabStop = BooleanHolder
    End Sub

    Private Sub btnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClear.Click
        If Me.DesignMode Then Exit Sub

        Me.Clear()
    End Sub
    ''' <summary>
    ''' With no row selected, only the text is cleared and events raised; objects and Fields are
    ''' untouched. Otherwise it writes DBNull into Fields, resets the base object to its bare OID
    ''' and rereads it, so the OIDR getter then returns the default. It requires _BCObjectUIO
    ''' whenever a row is selected.
    ''' </summary>
    Public Sub Clear()
        If Me._SelectedRow Is Nothing Then
            Me.txtParent.Text = String.Empty
            Me.txtParent.Tag = String.Empty
            Me.RaiseAllBindablePropertyChanged()

            RaiseEvent AfterSelect(Me, New txtSelectEventArgs(Nothing))
            Exit Sub
        End If

        If Not Me._Fields Is Nothing AndAlso Me._ColumnName.Length > 0 AndAlso Me._Fields.Table.Columns.Contains(Me._ColumnName) Then
            Me._Fields(Me._ColumnName) = DBNull.Value
        End If

        Me._SelectedRow = Nothing
        Me._SelectedOIDR = String.Empty
        Me._BCObjectUIO.OIDR = Me._BCObjectUIO.OID
        Me._BCObjectUIO.Read(False)

        Me.txtParent.Text = String.Empty
        Me.txtParent.Tag = String.Empty
        Me.RaiseAllBindablePropertyChanged()

        RaiseEvent Changed(Me._ColumnName)
        RaiseEvent AfterSelect(Me, New txtSelectEventArgs(Me.SelectedObject))
    End Sub
    ''' <summary>
    ''' Opens the same dialog as the button, forcing read-only first so an autocomplete edit ends.
    ''' </summary>
    Private Sub txtParent_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParent.DoubleClick
        If Not Me.btnSelect.Enabled OrElse _
           Not Me._ShowButtonSelect Then Exit Sub

        Me.txtParent.ReadOnly = True

        Me.btnSelect_Click(sender, e)
        ' Clears the highlight the double-click left in the text.
        Me.txtParent.SelectionLength = 0
    End Sub
    Private Sub txtParent_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParent.TextChanged
        Me.ForceResize()
    End Sub
#Region "      Sizing and Moving "
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        Me.InitializeComponent()

    End Sub

    ''' <summary>
    ''' Editing starts only with AutoComplete on and select enabled. The text and object are
    ''' snapshotted for restore on cancel or leave.
    ''' </summary>
    Private Sub txtParent_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParent.Enter
        If Me.DesignMode Then Exit Sub
        ' Verify if select button is enabled on the form
        If Not Me.btnSelect.Enabled Then
            Exit Sub
        End If

        If Not Me._AutoComplete Then Exit Sub

        Me.txtParent.ReadOnly = False
        Me.PreviousParentText = Me.txtParent.Text
        Me.PreviousSelectedObject = Me._SelectedObject
    End Sub
    ''' <summary>
    ''' Down moves focus into an open dropdown, and Enter searches immediately without waiting for
    ''' the timer.
    ''' </summary>
    Private Sub txtParent_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtParent.KeyUp
        If Me.DesignMode Then Exit Sub
        If Me.txtParent.ReadOnly Then Exit Sub

        If e.KeyCode = Keys.Down AndAlso Not frmAutoComplete Is Nothing Then
            Me.frmAutoComplete.Focus()

        ElseIf e.KeyCode = Keys.Enter Then

            Me.ExecuteAutoComplete()

        End If
    End Sub

    ''' <summary>
    ''' Acts only if an edit was in progress. When the selection changed during the edit (one side
    ''' Nothing, or the OIDRs differ), the text becomes the new object's Preview, or the pre-edit
    ''' text if there is none; otherwise the typed text is left as it is.
    ''' </summary>
    Private Sub txtParent_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtParent.Leave
        If Me.DesignMode Then Exit Sub

        If Me.txtParent.ReadOnly Then Exit Sub

        Me.txtParent.ReadOnly = True
        Me.txtParent.BackColor = SystemColors.Control

        ' boolChanging set means a selection handler is writing the text itself.
        If Me.boolChanging Then
        ElseIf Me._SelectedObject Is Nothing AndAlso Not Me.PreviousSelectedObject Is Nothing OrElse
               Not Me._SelectedObject Is Nothing AndAlso Me.PreviousSelectedObject Is Nothing OrElse
               Not Me._SelectedObject Is Nothing AndAlso Not Me.PreviousSelectedObject Is Nothing AndAlso
               Me._SelectedObject.OIDR <> Me.PreviousSelectedObject.OIDR Then
            Me.boolChanging = True
            If Not Me._SelectedObject Is Nothing AndAlso Me._SelectedObject.Preview.Length > 0 Then
                Me.txtParent.Text = Me._SelectedObject.Preview
            Else
                Me.txtParent.Text = Me.PreviousParentText
            End If
            Me.boolChanging = False
        End If

        Me.PreviousSelectedObject = Nothing

        If Not Me.frmAutoComplete Is Nothing Then
            Me.frmAutoComplete.Close()
            Me.frmAutoComplete = Nothing
        End If
    End Sub

    Private Sub txtParent_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtParent.MouseClick
        If Me.DesignMode Then Exit Sub

        ' Verify if select button is enabled on the form
        If Not Me.btnSelect.Enabled Then
            Exit Sub
        End If

        If Not Me._AutoComplete Then Exit Sub

        Me.txtParent.ReadOnly = False
    End Sub
    ''' <summary>
    ''' A drag starts only when the left button is held, a real OIDR exists and the pointer has left
    ''' the textbox. Ending the edit first keeps the box from staying editable. The payload is
    ''' SelectedOIDR, which the drop handlers accept.
    ''' </summary>
    Private Sub txtParent_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtParent.MouseMove
        If Me.DesignMode Then Exit Sub

        If Not Me.DragOut Then Exit Sub

        ' If mouse button not the left one then cancel drag
        If (e.Button And MouseButtons.Left) <> MouseButtons.Left Then Exit Sub

        ' Verify if OIDR defined
        If Me.SelectedOIDR.Length < 9 Then Exit Sub

        ' Verify if mouse is over the text box
        If Me.txtParent.ClientRectangle.Contains(e.X, e.Y) Then Exit Sub

        Try
            Me.txtParent_Leave(sender, e)
            Me.DoDragDrop(Me.SelectedOIDR, DragDropEffects.Copy)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Prepares the context menu. Copy needs an OIDR over 8 characters. Paste needs select or add
    ''' enabled, clipboard text of at least 9 characters starting with "O", and a known OID from the
    ''' base object or BindingObjectOID. It then needs handler acceptance or an OID match, and the
    ''' caption gains the text after "|".
    ''' </summary>
    Private Sub txtParent_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtParent.MouseUp
        With My.Computer.Clipboard
            Me.mnuObjectCopy.Enabled = Me._SelectedOIDR.Length > 8
            ' Get BCObjectUIO OID
            Dim conBCObjectOID As String = String.Empty
            ' When there is no base object yet, BindingObjectOID supplies the type to compare
            ' against.
            If Not Me.BCObjectUIO Is Nothing Then conBCObjectOID = Me.BCObjectUIO.OID
            ' Get BindingObjectOID
            If conBCObjectOID.Length = 0 Then conBCObjectOID = Me._BindingObjectOID
            ' Chek if exist selectobject on the form or binded object on the form
            Me.mnuObjectPaste.Enabled = If(Not Me.btnSelect.Enabled AndAlso Not Me.btnAdd.Enabled OrElse
                                           Not .ContainsText(),
                                           False,
                                           True)
            Me.mnuObjectPaste.Enabled = If(Not Me.mnuObjectPaste.Enabled OrElse
                                           .GetText.Length < 9 OrElse
                                           .GetText.Substring(0, 1) <> "O" OrElse
                                           conBCObjectOID.Length = 0,
                                           False,
                                           True)
            ' Set text for DropDown menu
            Me.mnuObjectPaste.Text = My.Resources.Resources.con_mnuPasteObjectReference
            If Not Me.mnuObjectPaste.Enabled Then Exit Sub

            Dim boolAccept As Boolean = False
            Dim PasteOIDR As String = .GetText()
            Dim PasteMyItems() As String = Me.GetArrayPasteObject(PasteOIDR)
            If PasteMyItems Is Nothing Then
                RaiseEvent BeforePasteLinkToObject(PasteOIDR, boolAccept)
            Else
                RaiseEvent BeforePasteLinkToObject(PasteMyItems(0), boolAccept)
            End If
            If boolAccept Then
                Me.mnuObjectPaste.Enabled = True
            Else
                If Me._Objects Is Nothing Then
                    ' The first 8 characters are the OID even for "OIDR|text", because the OIDR
                    ' comes first.
                    Me.mnuObjectPaste.Enabled = If(conBCObjectOID = .GetText.Substring(0, 8),
                                                   True,
                                                   False)
                Else
                    Me.mnuObjectPaste.Enabled = False
                    For Each ListObject As Object In Me._Objects
                        If ListObject.OID = .GetText.Substring(0, 8) Then
                            Me.mnuObjectPaste.Enabled = True
                            Exit For
                        End If
                    Next
                End If
            End If

            If Not Me.mnuObjectPaste.Enabled Then Exit Sub

            Dim strPasteName As String = My.Resources.Resources.con_mnuPasteObjectReference
            If Not PasteMyItems Is Nothing AndAlso PasteMyItems.Length > 1 Then
                ' For "OIDR|preview" clipboard text, the preview is shown in parentheses after the
                ' caption.
                strPasteName = strPasteName & String.Format(" ({0})", PasteMyItems(1))
            End If
            Me.mnuObjectPaste.Text = strPasteName
        End With
    End Sub
    Private Sub mnuObjectCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObjectCopy.Click
        ' Only real OIDRs, longer than 8 characters, are copied.
        If Me._SelectedOIDR.Length < 9 Then Exit Sub

        Dim conText As String = Me._SelectedOIDR

        ' The "OIDR|Preview" form is what GetArrayPasteObject and DoPasteBCObject split back
        ' apart.
        If Me.SelectedRow.Table.Columns.Contains("Preview") Then
            conText = conText & "|" & Me.SelectedRow("Preview").ToString()
        End If

        My.Computer.Clipboard.Clear()
        My.Computer.Clipboard.SetText(conText)
    End Sub
    Private Sub mnuObjectPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObjectPaste.Click
        If Me.DesignMode Then Exit Sub
        If Not Me.txtParent.ReadOnly Then Me.txtParent.ReadOnly = True

        Dim PasteOIDR As String = My.Computer.Clipboard.GetText()

        Me.DoPasteBCObject(PasteOIDR)
    End Sub

    ''' <summary>
    ''' Strips "|text", lets BCTreeViewNodeClick veto using a temporary object's row, then selects
    ''' the pasted OIDR. Exceptions during the veto step, such as having no base object, skip
    ''' validation and continue. The new object becomes the base object when its OID matches the
    ''' base or BindingObjectOID.
    ''' </summary>
    Private Sub DoPasteBCObject(ByVal PasteOIDR As String)
        ' Local variables
        Dim MyItems() As String

        ' If s contains | character that OIDR|<text>
        If PasteOIDR.IndexOf("|") > 7 Then
            ' The split happens only when "|" comes after a full 8-character OID, matching
            ' GetArrayPasteObject.
            MyItems = Split(PasteOIDR, "|")
            PasteOIDR = MyItems(0)
        End If

        Try
            ' Event for validate select OIDR
            Dim BCViewEventNodeArgs As New ViewEventNodeArgs
            With BCViewEventNodeArgs
                .Sender = Me
                .Row = Me.BCObjectUIO.BCMainUI.GetObjectUIOtemp(PasteOIDR, Not Me._ReadFullSelectedObject).Row
            End With
            RaiseEvent BCTreeViewNodeClick(Me, BCViewEventNodeArgs)
            If BCViewEventNodeArgs.Cancel Then Exit Sub
        Catch
        End Try

        Me._SelectedOIDR = PasteOIDR
        ' Shorter text stops here, after _SelectedOIDR has already been assigned.
        If Me._SelectedOIDR.Length < 8 Then Exit Sub

        If Me._SelectedObject Is Nothing Then
            Me._SelectedObject = CType(DalriVan.RootBCSystem.BCMainUI.GetObjectUIO(Me._SelectedOIDR, Not Me._ReadFullSelectedObject), BCSystem2007.BCObjectUIO)

            If Me._SelectedObject Is Nothing Then Exit Sub

            If Not Me._BCObjectUIO Is Nothing AndAlso Me._SelectedObject.OID = Me._BCObjectUIO.OID OrElse
               Me._BindingObjectOID.Length > 0 AndAlso Me._SelectedObject.OID = Me._BindingObjectOID Then
                ' The base object is adopted when the pasted type matches the current base, or
                ' when there is none and it matches BindingObjectOID.
                Me._BCObjectUIO = Me._SelectedObject
            End If
        Else
            Me._SelectedObject.OIDR = Me._SelectedOIDR
            Me._SelectedObject.Read(False)
        End If

        ' The row comes from Row here, not Fields as in the dialog paths.
        Me._SelectedRow = Me._SelectedObject.Row

        ' Fill txtParent
        Me.FillTextBox()
        Me.RaiseAllBindablePropertyChanged()

        RaiseEvent AfterSelect(Me, New txtSelectEventArgs(CObj(Me._SelectedObject)))
    End Sub
    ''' <summary>
    ''' The index must be over 7, meaning the bar follows a full 8-character OID. A 10-character
    ''' OIDR followed by "|caption" splits into two elements; a bar earlier, or none, returns
    ''' Nothing.
    ''' </summary>
    Private Function GetArrayPasteObject(ByVal text As String) As String()
        If text.IndexOf("|") > 7 Then
            Return text.Split("|"c)
        Else
            Return Nothing
        End If
    End Function
#End Region 'Sizing and Moving

    Private Sub frmAutoComplete_AfterSelect(ByVal Row As System.Data.DataRow) Handles frmAutoComplete.AfterSelect
        ' Set for the whole handler so that the Leave caused by focusing btnSelect keeps the
        ' chosen text.
        Me.boolChanging = True

        ' The dropdown is closed before the selection is applied, so its later events cannot fire
        ' against stale state.
        If Not Me.frmAutoComplete Is Nothing Then
            Me.frmAutoComplete.Close()
            Me.frmAutoComplete = Nothing
        End If

        Me.PassSelectedItem(Row)
        Me.FillTextBox()
        Dim e As New System.EventArgs
        Me.RaiseAllBindablePropertyChanged()
        RaiseEvent AfterSelect(Me, New txtSelectEventArgs(CObj(Me.SelectedObject)))
        Me.btnSelect.Focus()

        Me.boolChanging = False
    End Sub

    Private Sub frmAutoComplete_BCTreeViewNodeAdd(ByVal Row As System.Data.DataRow, ByRef Cancel As Boolean) Handles frmAutoComplete.BCTreeViewNodeAdd
        Dim BCViewEventNodeArgs As New ViewEventNodeArgs
        With BCViewEventNodeArgs
            ' The incoming Cancel is passed through and the handler's verdict copied back to the
            ' dropdown.
            .Cancel = Cancel
            .Row = Row
        End With

        RaiseEvent BCTreeViewNodeAdd(Me, BCViewEventNodeArgs)
        Cancel = BCViewEventNodeArgs.Cancel
    End Sub

    Private Sub frmAutoComplete_BCTreeViewNodeClick(ByVal Row As System.Data.DataRow, ByRef Cancel As Boolean) Handles frmAutoComplete.BCTreeViewNodeClick
        Dim BCViewEventNodeArgs As New ViewEventNodeArgs
        With BCViewEventNodeArgs
            .Cancel = Cancel
            .Row = Row
        End With

        RaiseEvent BCTreeViewNodeClick(Me, BCViewEventNodeArgs)
        Cancel = BCViewEventNodeArgs.Cancel
    End Sub

    ''' <summary>
    ''' Restores the pre-edit text and selects it so the user can type over it.
    ''' </summary>
    Private Sub frmAutoComplete_CancelSelect() Handles frmAutoComplete.CancelSelect
        Me.boolChanging = True

        If Not Me.frmAutoComplete Is Nothing Then
            Me.frmAutoComplete.Close()
            Me.frmAutoComplete = Nothing
        End If

        Me.txtParent.Text = Me.PreviousParentText
        Me.txtParent.SelectAll()
        Me.boolChanging = False
    End Sub

    Private Sub trmTextChangeTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles trmTextChangeTimer.Tick
        Me.trmTextChangeTimer.Stop()
        Me.ExecuteAutoComplete()
    End Sub

#Region "      btnAdd processing"
    ''' <summary>
    ''' Returns the argument when given. Otherwise it creates the base object from BindingObjectOID
    ''' when that is exactly 8 characters, and it may return Nothing.
    ''' </summary>
    Private Function initializeBCObjecIfNothing(ByVal localBCObjectUIO As BCSystem2007.BCObjectUIO) As BCSystem2007.BCObjectUIO
        If Not localBCObjectUIO Is Nothing Then
            Return localBCObjectUIO
        End If
        If Me._BCObjectUIO Is Nothing AndAlso Me.BindingObjectOID.Length = 8 Then
            Me._BCObjectUIO = CType(BCSystem.MainUI.GetObjectUIO(Me.BindingObjectOID, Not Me._ReadFullSelectedObject), BCSystem2007.BCObjectUIO)
        End If
        Return Me._BCObjectUIO
    End Function
    ''' <summary>
    ''' Needs an editable box and at least 2 trimmed characters; fewer closes the dropdown. A query
    ''' error or no rows ends the search with no change. One row is selected at once after the
    ''' BCTreeViewNodeClick veto; more rows fill a new dropdown.
    ''' </summary>
    Private Sub ExecuteAutoComplete()
        Dim strFindPreview As String = Me.txtParent.Text.Trim
        If Me.txtParent.ReadOnly OrElse strFindPreview.Length < 2 Then
            If Not Me.frmAutoComplete Is Nothing Then
                Me.frmAutoComplete.Close()
                Me.frmAutoComplete = Nothing
            End If
            Exit Sub
        Else
            ' Send find request
            Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' The result is read through BCObjectUIO, since the helper stores it in the field.
            initializeBCObjecIfNothing(Me._BCObjectUIO)

            If Me.BCObjectUIO Is Nothing Then Exit Sub
            Dim AutoCompleteTable As DataTable

            If Not Me._AutoCompleteProcedure Is Nothing AndAlso Me._AutoCompleteProcedure.Length > 0 Then
                ' Byt stored procedure
                Dim BOResult As DalriVan.BOResult
                ' Like matches "DO", then seven characters, then "_" and anything after. Such
                ' names go to the main UI; for example "DOABCDEFG_Find" matches. Other names are
                ' run through the base object.
                If Me._AutoCompleteProcedure Like "DO???????_*" Then
                    BOResult = Me.BCObjectUIO.BCMainUI.Properties(Me._AutoCompleteProcedure, strFindPreview)
                Else
                    BOResult = Me.BCObjectUIO.Properties(Me._AutoCompleteProcedure, strFindPreview)
                End If

                With BOResult
                    ' Any non-zero ErrCode counts as failure.
                    If .ErrCode Then
                        Windows.Forms.Cursor.Current = Cursors.Default
                        Exit Sub
                    ElseIf .Ds.Tables(0).Rows.Count = 0 Then
                        Windows.Forms.Cursor.Current = Cursors.Default
                        Exit Sub
                    Else
                        AutoCompleteTable = .Ds.Tables(0)
                    End If
                End With
            Else

                ' Byt Object UIO
                With Me.BCObjectUIO.FindObject(strFindPreview)
                    If .ErrCode Then
                        Windows.Forms.Cursor.Current = Cursors.Default
                        Exit Sub
                    ElseIf .Ds.Tables(0).Rows.Count = 0 Then
                        Windows.Forms.Cursor.Current = Cursors.Default
                        Exit Sub
                    Else
                        AutoCompleteTable = .Ds.Tables(0)
                    End If
                End With
            End If

            If Not Me.frmAutoComplete Is Nothing Then
                Me.frmAutoComplete.Close()
                Me.frmAutoComplete = Nothing
            End If

            ' A single match is accepted directly, with no dropdown.
            If AutoCompleteTable.Rows.Count = 1 Then
                Me.boolChanging = True

                Dim BCViewEventNodeArgs As New ViewEventNodeArgs
                Dim selectedRow As System.Data.DataRow
                Dim boolCancel As Boolean

                selectedRow = AutoCompleteTable.Rows(0)

                With BCViewEventNodeArgs
                    .Sender = Me
                    .Row = selectedRow
                End With

                RaiseEvent BCTreeViewNodeClick(Me, BCViewEventNodeArgs)
                boolCancel = BCViewEventNodeArgs.Cancel

                ' A vetoed single match leaves the typed text and the previous selection in place.
                If boolCancel Then
                    Me.boolChanging = False
                    Windows.Forms.Cursor.Current = Cursors.Default
                    Exit Sub
                End If

                Me.PassSelectedItem(selectedRow)
                Me.FillTextBox()
                Dim e As New System.EventArgs
                Me.RaiseAllBindablePropertyChanged()
                RaiseEvent AfterSelect(Me, New txtSelectEventArgs(CObj(Me.SelectedObject)))
                Me.btnSelect.Focus()

                Me.boolChanging = False
                Windows.Forms.Cursor.Current = Cursors.Default
                Exit Sub
            End If

            ' Any previous dropdown was closed above, so a fresh one opens directly under the
            ' textbox at the same width. Focus returns to the textbox so typing can continue.
            If Me.frmAutoComplete Is Nothing Then
                Me.frmAutoComplete = New frmAutoComplete
                Me.frmAutoComplete.Show(CType(Me, System.Windows.Forms.IWin32Window))
                Me.txtParent.Focus()
                Me.frmAutoComplete.Location = Me.txtParent.PointToScreen(Point.Empty)
                Me.frmAutoComplete.Top = Me.frmAutoComplete.Top + Me.txtParent.Height
                Me.frmAutoComplete.Width = Me.txtParent.Width

                ' Keeps the dropdown on screen. With Top 900, Height 200 and AllScreensHight 1000,
                ' Top becomes 800.
                If Me.frmAutoComplete.Top + Me.frmAutoComplete.Height > Catalogue.AllScreensHight Then
                    Me.frmAutoComplete.Top = Catalogue.AllScreensHight - Me.frmAutoComplete.Height
                End If

            End If
            Me.frmAutoComplete.Table = AutoCompleteTable
            Windows.Forms.Cursor.Current = Cursors.Default
        End If
    End Sub
    Private Sub mnuSelect_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuSelect.Opening
        ' Verify if Objects collection added to control
        If Me.boolSelectMenuCreated Then Exit Sub

        ' The flag is set before the guards below, so a menu opened before the base object or
        ' _Objects exist stays empty.
        Me.boolSelectMenuCreated = True
        Dim mnuMain As System.Windows.Forms.ToolStripMenuItem
        If Me._BCObjectUIO Is Nothing Then Exit Sub

        ' Cancel vsisibility of the menu selection
        If Me._Objects Is Nothing Then Exit Sub
        If Me._Objects.Count = 0 Then Exit Sub

        Dim MultiObject As BCMultiObject
        For Each MultiObject In Me._Objects
            mnuMain = New System.Windows.Forms.ToolStripMenuItem
            mnuMain.Text = MultiObject.Caption

            ' Each item's Tag holds the OID that mnuSelectItem_Click opens a dialog for.
            mnuMain.Tag = MultiObject.OID
            AddHandler mnuMain.Click, AddressOf Me.mnuSelectItem_Click
            Me.mnuSelect.Items.Add(mnuMain)
        Next

        e.Cancel = False
    End Sub
    Private Sub mnuSelectItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.txtParent.ReadOnly = True

        ' A temporary object of the chosen type drives the selection dialog.
        Dim MyBCObjectUIO As BCSystem2007.BCObjectUIO = Me._BCObjectUIO.BCMainUI.GetObjectUIOtemp(CStr(sender.tag), True)
        If Me.SelectObject(MyBCObjectUIO) Then
            Me.FillTextBox()
            Me.RaiseAllBindablePropertyChanged()

            RaiseEvent AfterSelect(Me, New txtSelectEventArgs(Me.SelectedObject))
        End If
    End Sub

    ' Control when clik on the btnAdd
    Private Sub mnuAdd_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuAdd.Opening
        ' Verify if Objects collection added to control
        If Me.boolAddMenuCreated Then Exit Sub

        Me.boolAddMenuCreated = True
        Dim mnuMain As System.Windows.Forms.ToolStripMenuItem
        If Me._BCObjectUIO Is Nothing Then Exit Sub

        ' Cancel vsisibility of the menu selection
        If Me._Objects Is Nothing Then Exit Sub
        If Me._Objects.Count = 0 Then Exit Sub

        Dim MultiObject As BCMultiObject
        For Each MultiObject In Me._Objects
            mnuMain = New System.Windows.Forms.ToolStripMenuItem
            mnuMain.Text = MultiObject.Caption

            mnuMain.Tag = MultiObject.OID
            AddHandler mnuMain.Click, AddressOf Me.mnuAddItem_Click
            ' An item is disabled when the user lacks insert rights on its ComponentID; items with
            ' no ComponentID stay enabled.
            If Not MultiObject.ComponentID Is Nothing AndAlso MultiObject.ComponentID.Length > 0 Then mnuMain.Enabled = Me.BCObjectUIO.BCSecurity.IsInsert(MultiObject.ComponentID, "")
            Me.mnuAdd.Items.Add(mnuMain)
        Next

        e.Cancel = False
    End Sub
    Private Sub mnuAddItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.txtParent.ReadOnly = True

        Dim MyBCObjectUIO As BCSystem2007.BCObjectUIO = Me._BCObjectUIO.BCMainUI.GetObjectUIOtemp(CStr(sender.tag), True)

        If Me.AddObject(MyBCObjectUIO) Then
            Me.FillTextBox()
            Me.RaiseAllBindablePropertyChanged()

            RaiseEvent AfterSelect(Me, New txtSelectEventArgs(Me.SelectedObject))
        End If
    End Sub

    ''' <summary>
    ''' A handler may supply a ready object, which is then passed straight to the selection with
    ''' boolAccept left True. Otherwise AddObject runs the modal create dialog, and its result
    ''' decides whether the UI is updated.
    ''' </summary>
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        If Me._BCObjectUIO Is Nothing Then Exit Sub

        Dim boolAccept As Boolean
        Dim boolCancel As Boolean
        Dim NewBCObjectUIO As BCSystem2007.BCObjectUIO = Nothing

        boolCancel = False
        boolAccept = True

        RaiseEvent AfterPressButtonPlus(NewBCObjectUIO, boolCancel)
        If boolCancel Then Exit Sub

        If Not NewBCObjectUIO Is Nothing Then
            Me.PassSelectedItem(NewBCObjectUIO)
        Else
            boolAccept = Me.AddObject(Me._BCObjectUIO)
        End If

        If boolAccept Then
            Me.FillTextBox()
            Me.RaiseAllBindablePropertyChanged()

            RaiseEvent AfterSelect(Me, New txtSelectEventArgs(Me.SelectedObject))
            Me.txtParent.ReadOnly = True
        End If
    End Sub
    ''' <summary>
    ''' Creates a blank object of the same OID and lets BeforeCreateNewObject prefill it. The modal
    ''' editor returns Nothing on cancel; a saved object is reread and becomes the selection.
    ''' </summary>
    Private Function AddObject(ByVal BCObjectUIO As BCSystem2007.BCObjectUIO) As Boolean
        With BCObjectUIO

            Dim newBCObjectUIO As BCSystem2007.BCObjectUIO = BCObjectUIO.GetBCObject(BCObjectUIO.OID)

            RaiseEvent BeforeCreateNewObject(newBCObjectUIO)

            newBCObjectUIO = BCObjectUIO.BCMainUI.ShowBCObjectModal(newBCObjectUIO, Nothing)
            If newBCObjectUIO Is Nothing Then
                Return False
            Else
                newBCObjectUIO.Read(False)
                Me._SelectedRow = newBCObjectUIO.Fields
                RaiseEvent AfterCreateNewObject(newBCObjectUIO)
                Me.PassSelectedItem(newBCObjectUIO)
                Return True
            End If
        End With

    End Function
    ''' <summary>
    ''' Unlike the row overload, this neither writes Fields nor raises Changed. In multi-object mode
    ''' it iterates _Objects, so that collection must be set.
    ''' </summary>
    Private Sub PassSelectedItem(ByVal selectedBCObjectUIO As BCSystem2007.BCObjectUIO)
        With Me
            ._SelectedRow = selectedBCObjectUIO.Fields

            With ._SelectedRow.Table.Columns
                If .Contains("OIDR") Then
                    Me._SelectedOIDR = Me._SelectedRow("OIDR").ToString
                    Me._SelectedObject = selectedBCObjectUIO
                    If Me._SelectedObject.OID = Me._BCObjectUIO.OID OrElse Me._MultiObject Then
                        Dim boolAccept As Boolean
                        boolAccept = False
                        If Me._MultiObject Then
                            For Each MultiObject As BCMultiObject In Me._Objects
                                If Me._SelectedObject.OID = MultiObject.OID Then
                                    boolAccept = True
                                    Exit For
                                End If
                            Next
                        Else
                            boolAccept = True
                        End If
                        If boolAccept Then Me._BCObjectUIO = Me._SelectedObject
                    End If
                ' Rows without OIDR fall back to the ID text and keep the previous
                ' _SelectedObject.
                ElseIf .Contains("ID") Then
                    Me._SelectedOIDR = Me._SelectedRow("ID").ToString
                Else
                    Me._SelectedOIDR = String.Empty
                End If
            End With
        End With

    End Sub
#End Region 'btnAdd processing

#End Region 'Methods

#Region " Bindable Property Disable/Enable"

    ''' <summary>
    ''' Call before a rebinding sequence and pair it with BindingContinue; values pushed in between
    ''' are lost.
    ''' </summary>
    Public Sub BindingSuspend()
        Me.IsBindingSuspend = True
    End Sub
    Public Sub BindingContinue()
        Me.IsBindingSuspend = False
    End Sub
    ''' <summary>
    ''' rise property changed event for all bindable property's
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RaiseAllBindablePropertyChanged()
        Try
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(BindingObjectIDPropertyName))
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(BindingObjectOIDRPropertyName))
            RaiseEvent BindingObjectIDChanged(Me, EventArgs.Empty)
            RaiseEvent BindingObjectOIDRChanged(Me, EventArgs.Empty)
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>Mono's Binding listens only to "property"Changed events, not to INotifyPropertyChanged.</summary>
    Public Event BindingObjectIDChanged As EventHandler
    Public Event BindingObjectOIDRChanged As EventHandler
    ''' <summary>
    ''' Must hold at least 8 characters before the binding setters act, and exactly 8 for
    ''' initializeBCObjecIfNothing to create the base object.
    ''' </summary>
    <Browsable(False)> _
    Public Property BindingObjectOID() As String
        Get
            Return Me._BindingObjectOID
        End Get
        Set(ByVal value As String)
            If Me.DesignMode Then Exit Property

            Me._BindingObjectOID = value
        End Set
    End Property
    ''' <summary>
    ''' Drops every piece of selection state, including the base object, without raising events. The
    ''' next bound value recreates the base object lazily in the setters.
    ''' </summary>
    Public Sub ClearForRebinding()
        Me._BCObjectUIO = Nothing
        Me._SelectedRow = Nothing
        Me._SelectedObject = Nothing
        Me._SelectedOIDR = String.Empty
        Me.txtParent.Text = String.Empty
    End Sub
#End Region 'Bindable Property 
End Class
