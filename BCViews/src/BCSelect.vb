' Lets the user pick one record, or several checked records, from a tree view and hands the choice
' back to a caller's text box. The caller sets BCObjectUIO to wire the embedded BCSelectView. The
' caller may also set TextBox, Adjusting and the related placement properties before showing the
' form. On load the form places itself by the Adjusting mode and then clamps to the screen bounds.
' Node clicks stage the choice in txtSelect and its Tag, and the Select button copies it into
' SelectedItem and the caller's text box before closing with OK. Tree events from the view are
' forwarded to subscribers, and a root refresh can be followed by a group hierarchy loaded through
' a stored procedure.
Imports DalriVan
Imports BCSystem2007
Imports System.Windows.Forms
Imports BCSystem2007.BCSystem


Public Class BCSelect


    ''' <summary>
    ''' Set to True only in btnSelect_Click; Cancel leaves it False, so callers can check either
    ''' boolOK or the DialogResult.
    ''' </summary>
    Public mvarboolOK As Boolean = False
    ''' <summary>
    ''' When True, clicking a node that has no data row counts as a valid choice: its text is shown,
    ''' Select is enabled and the staged row is cleared.
    ''' </summary>
    Public boolAllowNull As Boolean = True

    ''' <summary>
    ''' Filled from txtSelect.Tag when Select is pressed; a Nothing Tag leaves any earlier value in
    ''' place.
    ''' </summary>
    Private mvarSelectedItem As DataRow

    ''' <summary>
    ''' Optional caller text box that receives the preview text and the OIDR tag on Select; it is
    ''' also the anchor for both text box placement modes.
    ''' </summary>
    Private mvarTextBox As TextBoxBase

    ''' <summary>
    ''' When set, AdjustToTextboxAdvance takes Left and Width from it. Both text box modes then take
    ''' the form height from its Height rather than from the text box parent.
    ''' </summary>
    Private mvarParentControl As Control

    Public WriteOnly Property TextBoxParentControl() As Control

        Set(ByVal value As Control)
            mvarParentControl = value
        End Set

    End Property

    Public ReadOnly Property boolOK() As Boolean
        Get
            Return mvarboolOK
        End Get
    End Property

    Private _BCObjectUIO As BCObjectUIO

    ''' <summary>
    ''' Setting Nothing stores it but stops before the view is touched. Otherwise the main UI and
    ''' base UIO are handed to the view before AddTab is called with the object's OID.
    ''' </summary>
    Public Property BCObjectUIO As BCObjectUIO
        Get
            Return _BCObjectUIO
        End Get
        Set(ByVal value As BCObjectUIO)
            _BCObjectUIO = value
            If _BCObjectUIO Is Nothing Then
                Exit Property
            End If

            BCSelectView.BCMainUI = _BCObjectUIO.BCMainUI
            BCSelectView.BaseUIO = _BCObjectUIO
            BCSelectView.AddTab(_BCObjectUIO.OID)
        End Set
    End Property

    Public ReadOnly Property BCSideView() As Object
        Get
            Return BCSelectView
        End Get
    End Property

    Public ReadOnly Property SelectedItem() As DataRow
        Get
            Return mvarSelectedItem
        End Get

    End Property

    Public WriteOnly Property TextBox() As TextBoxBase
        Set(ByVal value As TextBoxBase)
            mvarTextBox = value

        End Set
    End Property

    ''' <summary>
    ''' Most members are aliases declared equal to one of the eleven base values, so Select Case in
    ''' BCSelect_Load handles an alias under its base member. AdjustToOwner and AdjustManual have no
    ''' case there: the form keeps the start position and size it already has, and only the clamps
    ''' after the Select apply.
    ''' </summary>
    Public Enum enumBCSelectAdjusting
        AdjustToOwner
        AdjustManual
        AdjustToTextbox
        AdjustToTextboxAdvance
        AdjustCustom
        AdjustToControl
        AjustToFullscreen
        AjustToHalfHeight
        AjustToHalfWidth
        AjustToHalfScreen
        AjustTo70percentScreen
        DoNotUpdate = AdjustManual
        enumBCSelectAdjustingNone = AdjustManual
        Ignor = AdjustManual
        NoAdjusting = AdjustManual
        NOADJUSTING_SM = AdjustManual
        None = AdjustManual
        noneAdjusting = AdjustManual
        NotAdjust = AdjustManual
        NotAdjusted = AdjustManual
        vlNone = AdjustManual
        Free = AdjustManual
        enuHierarchy = AdjustToOwner
        FormOwner = AdjustToOwner
        INHERIT = AdjustToOwner
        Center = AdjustToOwner
        Middle = AdjustToOwner
        acInitialDefaultPosition = AdjustToOwner
        asAdjustBranch = AdjustToOwner
        asAdjustEntireTree = AdjustToOwner
        ShowLabelLeft = AdjustToOwner
        acNEATDATAGRID = AdjustToOwner
        StartUp = AdjustToOwner
        ControlToLabel = AdjustToControl
        LabelToControl = AdjustToControl
        ControlTopLeft = AdjustToControl
        ControlWidth = AdjustToControl
        contWidth = AdjustToControl
        AdjustingControls = AdjustToControl
        Section40 = AdjustToControl
        AllColumnsWidth = AdjustToControl
        Norm = AdjustToControl
        ceHeightReducedByHeightControlToAdjusting = AdjustToControl
        BoxAndLabel = AdjustToControl
        bwTextBoxAndSymbolWithLabel = AdjustToControl
        AdjustingLabelTextBox = AdjustToControl
        LabelTextAndTextBoxRightMargin = AdjustToControl
        AdjustingToLabelRight = AdjustToControl
        AdjustFieldsEachOther = AdjustToControl
        Width = AdjustToControl
        AdjustWidth = AdjustToControl
        AutoWidth = AdjustToControl
        WidthAndHeight = AdjustToControl
        DialogWidthAdjusting = AdjustToControl
        AdjustHWidthWithSelChanged = AdjustToControl
        Увеличивать_Ширину = AdjustToTextboxAdvance
        FullAdjust = AdjustToTextboxAdvance
        Fill = AdjustToTextboxAdvance
        FillParent = AdjustToTextboxAdvance
        FullParent = AdjustToTextboxAdvance
        FittoContainer = AdjustToTextboxAdvance
        BottomFill = AdjustToTextboxAdvance
        BottomFull = AdjustToTextboxAdvance
        Half = AjustToHalfScreen
        sa50 = AjustToHalfScreen
        Horizontal = AjustToHalfHeight
        Vertical = AjustToHalfWidth
        bcAdjVertical = AjustToHalfWidth
        ControlToAdjusting = AdjustCustom
        acSouth = AdjustCustom
        Add = AdjustToTextbox
        Adjust_EndDesing = AdjustToTextbox
        AdjustTextBox = AdjustToTextbox
        byTextBox = AdjustToTextbox
        TextBox = AdjustToTextbox
        TextBoxRight = AdjustToTextbox
        AfterLabel = AdjustToTextbox
        YWithoutLabel = AdjustToTextbox
        Anchor = AdjustToTextbox
        AutoAdjust = AdjustToTextbox
        AutoSize = AdjustToTextbox
        BCBindingSource = AdjustToTextbox
        bcDock = AdjustToTextbox
        bcLeft = AdjustToTextbox
        BcShowButtonsAll = AdjustToTextbox
        Bottom = AdjustToTextbox
        BottomCenter = AdjustToTextbox
        BottomLeft = AdjustToTextbox
        BottomRight = AdjustToTextbox
        RightBottom = AdjustToTextbox
        RightDown = AdjustToTextbox
        RightAndBottom = AdjustToTextbox
        DownLabelRight = AdjustToTextbox
        Child = AdjustToTextbox
        ComboBox = AdjustToTextbox
        DataGridView = AdjustToTextbox
        [Default] = AdjustToTextbox
        DialogAdjusting = AdjustToTextbox
        DropDown = AdjustToTextbox
        DROPDOWNCOMBO = AdjustToTextbox
        DropDownRight = AdjustToTextbox
        eaText = AdjustToTextbox
        EnableControls = AdjustToTextbox
        [End] = AdjustToTextbox
        Equal = AdjustToTextbox
        Grid = AdjustToTextbox
        [Group] = AdjustToTextbox
        Kodas = AdjustToTextbox
        Left = AdjustToTextbox
        leftAdjusting = AdjustToTextbox
        LeftRight_Both = AdjustToTextbox
        Link = AdjustToTextbox
        LocalAdjust = AdjustToTextbox
        ObjectUIForceLoad = AdjustToTextbox
        ParentControlRightSiblingLeft = AdjustToTextbox
        PopupAdjusting = AdjustToTextbox
        Right = AdjustToTextbox
        Resize = AdjustToTextbox
        Resizing = AdjustToTextbox
        SelectAdjusting = AdjustToTextbox
        SelectAsCondition = AdjustToTextbox
        Selected = AdjustToTextbox
        SelectedThenListButtons = AdjustToTextbox
        SelectLeftTop = AdjustToTextbox
        SimpleMode = AdjustToTextbox
        Size = AdjustToTextbox
        Top = AdjustToTextbox
        Total = AdjustToTextbox
        VisibleInParenControl = AdjustToTextbox
        VisibleTrue = AdjustToTextbox
        Adjusting_Update_Field = AdjustToTextbox
        Adjusting_Update_Object = AdjustToTextbox
        AllowSelection = AdjustToTextbox
        AfterParentFormSizeChanged = AdjustToTextbox
        adjusting_360 = AdjustToTextbox
        AdjustRightBorder = AdjustToTextbox
        acTextLeftPosition = AdjustToTextbox
        All = AdjustToTextbox
        Both = AdjustToTextbox
    End Enum

    ''' <summary>
    ''' The default AdjustToOwner takes no placement branch in Load.
    ''' </summary>
    Private _Adjusting As enumBCSelectAdjusting = enumBCSelectAdjusting.AdjustToOwner

    Public Property Adjusting() As enumBCSelectAdjusting
        Get
            Return _Adjusting
        End Get
        Set(ByVal value As enumBCSelectAdjusting)
            _Adjusting = value
        End Set
    End Property


    ''' <summary>
    ''' Read only by the AdjustToControl mode.
    ''' </summary>
    Private _ControlToAdjusting As Control

    Public Property ControlToAdjusting As Control
        Get
            Return _ControlToAdjusting
        End Get
        Set(value As Control)
            _ControlToAdjusting = value
        End Set
    End Property


    ''' <summary>
    ''' Used only by the AdjustCustom mode, as absolute Left, Top, Width and Height.
    ''' </summary>
    Private _CustomSize As Rectangle

    Public Property CustomSize As Rectangle
        Get
            Return _CustomSize
        End Get
        Set(value As Rectangle)
            _CustomSize = value
        End Set
    End Property

    ''' <summary>
    ''' Passes through to the view, but Load and the node click handler also use it to choose
    ''' between single selection and checked multi-selection.
    ''' </summary>
    Public Property CheckBoxes() As Boolean
        Get
            Return BCSelectView.CheckBoxes
        End Get
        Set(ByVal value As Boolean)
            BCSelectView.CheckBoxes = value
        End Set
    End Property

    Public Property IsCanGroupCheck() As Boolean
        Get
            Return BCSelectView.IsCanGroupCheck
        End Get
        Set(ByVal value As Boolean)
            BCSelectView.IsCanGroupCheck = value
        End Set
    End Property

    Public Property IsCanItemCheck() As Boolean
        Get
            Return BCSelectView.IsCanItemCheck
        End Get
        Set(ByVal value As Boolean)
            BCSelectView.IsCanItemCheck = value
        End Set
    End Property

    ''' <summary>
    ''' Filled only in checkbox mode; it holds each checked node once, by reference, in the order
    ''' the nodes were checked.
    ''' </summary>
    Private _CheckedItems As New Collections.ObjectModel.Collection(Of BCTreeNode)

    Public ReadOnly Property CheckedItems() As Collections.ObjectModel.Collection(Of BCTreeNode)
        Get
            Return _CheckedItems
        End Get

    End Property

    ''' <summary>
    ''' Together with HierarchyStartOIDR, this turns on the hierarchy reload in the after-refresh
    ''' handler.
    ''' </summary>
    Public Property HierarchyShow As Boolean

    ''' <summary>
    ''' Must be at least 9 characters long, or the hierarchy reload is skipped.
    ''' </summary>
    Public Property HierarchyStartOIDR As String


    ''' <summary>
    ''' Empty means the default DO_Common_GetGroupHierarchy procedure, called with the table name
    ''' and start OIDR; otherwise the named procedure gets only the start OIDR.
    ''' </summary>
    Private _HierarchyCustomStoredProcedure As String = ""

    Public Property HierarchyCustomStoredProcedure As String
        Get
            Return _HierarchyCustomStoredProcedure
        End Get
        Set(value As String)
            _HierarchyCustomStoredProcedure = value
        End Set
    End Property


    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        mvarboolOK = True

        ' In single-select mode the Tag holds the row staged by a node click; checkbox mode never
        ' stages a row here.
        If Me.txtSelect.Tag Is Nothing = False Then

            mvarSelectedItem = CType(Me.txtSelect.Tag, DataRow)

        End If


        If mvarTextBox Is Nothing = False Then
            With mvarTextBox

                ' Cleared first, so Select with no row leaves the caller's box empty.
                .Text = String.Empty
                If mvarSelectedItem Is Nothing = False Then

                    ' Prefers a culture-specific preview column named Preview_ plus the culture
                    ' name, and falls back to plain Preview when the table lacks that column.
                    Dim str As String = String.Format("Preview_{0}", BCSystem.BCSettings.ApplicationSettings.CultureName)

                    If mvarSelectedItem.Table.Columns.Contains(str) = False Then
                        str = "Preview"
                    End If

                    .Text = CStr(mvarSelectedItem(str))

                End If

                ' Only a Nothing or String Tag is overwritten, with the row's OIDR or with an
                ' empty string when no row was chosen; a Tag of any other type is kept unchanged.
                If .Tag Is Nothing Then

                    If mvarSelectedItem Is Nothing = True Then
                        .Tag = String.Empty
                    Else
                        .Tag = mvarSelectedItem("OIDR")
                    End If

                ElseIf .Tag.GetType.Name = "String" Then

                    If mvarSelectedItem Is Nothing = True Then
                        .Tag = String.Empty
                    Else
                        .Tag = mvarSelectedItem("OIDR")
                    End If

                End If


            End With

        End If


        ' Setting DialogResult before Close makes ShowDialog return OK to the caller.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' NodeAdd, BeforeRefresh and NodeClick are raised with this form as sender; AfterRefresh
    ''' passes on the view's own sender.
    ''' </summary>
    Public Event BCTreeViewNodeAdd(ByVal sender As Object, ByVal e As ViewEventNodeArgs)
    Public Event BCTreeViewNodeClick(ByVal sender As Object, ByVal e As ViewEventNodeArgs)
    Public Event BCTreeViewBeforeRefresh(ByVal sender As Object, ByVal e As ViewEventRefreshArgs)
    Public Event BCTreeViewAfterRefresh(ByVal sender As Object, ByVal e As ViewEventRefreshArgs)

    Private Sub BCSelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Select Case _Adjusting
            Case enumBCSelectAdjusting.AdjustToTextbox  ' vyplni Hodnotu z vybraneho dokumentu do Textboxu
                ' If the text box is Nothing, AdjustToControl returns at once and only the clamps
                ' further down apply.
                AdjustToControl(mvarTextBox)

            Case enumBCSelectAdjusting.AdjustToControl
                AdjustToControl(_ControlToAdjusting)

            Case enumBCSelectAdjusting.AdjustToTextboxAdvance  ' vyplni Hodnotu z vybraneho dokumentu do Textboxu, pokusi sa roztiahnut a zarovnat do miesta Textboxu kolko je to mozne
                ' Returning here also skips the screen clamps and the click-mode flag at the end
                ' of Load.
                If mvarTextBox Is Nothing = True Then Exit Sub  ' Kontrola

                Me.StartPosition = FormStartPosition.Manual
                ' zrataj polohu formu tak aby sa s prekryval s Textboxom

                With mvarTextBox
                    If mvarParentControl Is Nothing = True Then
                        ' Without a parent control, the left edge follows the text box plus its
                        ' parent's GetOriginalLocationX offset and 7 extra pixels, and the width
                        ' matches the box.
                        Me.Left = .Left + GetOriginalLocationX(.Parent) + 7
                        Me.Width = .Width
                    Else
                        Me.Left = mvarParentControl.Left
                        Me.Width = mvarParentControl.Width
                    End If
                    ' Top lands below the box: its Top, plus the parent offset, the caption
                    ' height, 7 pixels and the box's own Height.
                    Me.Top = .Top + GetOriginalLocationY(.Parent) + SystemInformation.CaptionHeight + 7 + .Height

                    If mvarParentControl Is Nothing = True Then
                        Me.Height = .Parent.Height - .Top - .Height
                    Else
                        Me.Height = mvarParentControl.Height - GetOriginalLocationY(.Parent) - .Height

                    End If
                End With

                ' minimalna velkost
                If Me.Height < conMinHeight Then
                    Me.Height = conMinHeight
                End If

                ' kontrola ci zacina vscreen
                If Me.Height = conMinHeight Then
                    ' Only when the height was raised to the minimum is the form moved up rather
                    ' than shrunk. For example, Top 900 with minimum height 300 and a bound of
                    ' 1080 puts Top at 780.
                    If (Me.Top + Me.Height) > AllScreensHight Then
                        Me.Top = AllScreensHight - conMinHeight
                    End If
                End If

            Case enumBCSelectAdjusting.AdjustCustom
                ' The custom rectangle is applied as given; the clamps below still run.
                Me.Left = _CustomSize.Left
                Me.Top = _CustomSize.Top
                Me.Width = _CustomSize.Width
                Me.Height = _CustomSize.Height

            Case enumBCSelectAdjusting.AjustToFullscreen
                Me.Left = 0
                Me.Top = 0
                Me.Width = PrimaryScreensWidth
                Me.Height = PrimaryScreensHight

            Case enumBCSelectAdjusting.AjustToHalfHeight
                Me.Left = 0
                ' With a 1080-pixel-high primary screen, the height is 540 and Top is (1080-540)/4
                ' = 135, so the band sits in the upper part rather than centred.
                Me.Top = ((PrimaryScreensHight - (PrimaryScreensHight / 2)) / 4)
                Me.Width = PrimaryScreensWidth
                Me.Height = (PrimaryScreensHight / 2)

            Case enumBCSelectAdjusting.AjustToHalfWidth
                ' With a 1920-pixel-wide screen, Width is 960 and Left is (1920-960)/2 = 480,
                ' which centres the form horizontally.
                Me.Left = ((PrimaryScreensWidth - (PrimaryScreensWidth / 2)) / 2)
                Me.Top = 0
                Me.Width = CInt((PrimaryScreensWidth / 2))
                Me.Height = PrimaryScreensHight

            Case enumBCSelectAdjusting.AjustToHalfScreen
                ' On a 1920x1080 screen this gives Left 480, Top 135, Width 960 and Height 540;
                ' the Double results are converted to Integer on assignment.
                Me.Left = ((PrimaryScreensWidth - (PrimaryScreensWidth / 2)) / 2)
                Me.Top = ((PrimaryScreensHight - (PrimaryScreensHight / 2)) / 4)
                Me.Width = CInt((PrimaryScreensWidth / 2))
                Me.Height = CInt((PrimaryScreensHight / 2))

            Case enumBCSelectAdjusting.AjustTo70percentScreen
                ' Centred both ways: on 1920x1080, Width is 1344 and Height 756, with Left 288 and
                ' Top 162.
                Me.Left = ((PrimaryScreensWidth - (PrimaryScreensWidth * 0.7)) / 2)
                Me.Top = ((PrimaryScreensHight - (PrimaryScreensHight * 0.7)) / 2)
                Me.Width = CInt((PrimaryScreensWidth * 0.7))
                Me.Height = CInt((PrimaryScreensHight * 0.7))

        End Select

        ' minimalna velkost
        If Me.Width < conMinWidth Then
            ' The minimum width is applied before the screen-width cap, so the screen bound wins
            ' if the two conflict.
            Me.Width = conMinWidth
        End If

        ' kontrola ci zacina vscreen
        If (Me.Top + Me.Height) > AllScreensHight Then
            ' Here a bottom overflow shrinks the height rather than moving the form; the move-up
            ' rule only runs in the text box and control modes.
            Me.Height = AllScreensHight - Me.Top
        End If

        ' kontrola ci nie je siriy ako vsreen
        If Me.Width > AllScreensWidth Then
            Me.Width = AllScreensWidth
        End If

        ' kontrola ci zacina vscreen
        If (Me.Left + Me.Width) > AllScreensWidth Then
            ' The width is already capped at the bound, so shifting left keeps the whole form
            ' within the bound.
            Me.Left = AllScreensWidth - Me.Width
        End If


        'Kontrola ak je viewmode ClickNode tak zakaz select node
        If CheckBoxes = False Then
            ' Only in single-select mode is the view switched to raise click events instead of
            ' selecting nodes.
            BCSelectView.RaiseClickNodeEventInstedSelectNode = True
        End If


    End Sub


    ''' <summary>
    ''' Places the form directly below ctl, with the same left edge and width. The height fills what
    ''' is left of the parent, or of mvarParentControl when that is set. Unlike the advance mode, it
    ''' adds no caption or 7-pixel offsets.
    ''' </summary>
    Private Sub AdjustToControl(ByVal ctl As Control)
        If ctl Is Nothing = True Then Exit Sub  ' Kontrola

        Me.StartPosition = FormStartPosition.Manual
        ' zrataj polohu formu tak aby sa s prekryval s Textboxom

        With ctl
            Me.Left = .Left + GetOriginalLocationX(.Parent)
            Me.Top = .Top + GetOriginalLocationY(.Parent) + .Height
            Me.Width = .Width
            If mvarParentControl Is Nothing = True Then
                ' The space left below the control can be small or negative; the minimum height
                ' below corrects this.
                Me.Height = .Parent.Height - .Top - .Height
            Else
                Me.Height = mvarParentControl.Height - GetOriginalLocationY(.Parent) - .Height
            End If

        End With

        ' minimalna velkost
        If Me.Height < conMinHeight Then
            Me.Height = conMinHeight
        End If

        ' kontrola ci zacina vscreen
        If Me.Height = conMinHeight Then
            If (Me.Top + Me.Height) > AllScreensHight Then
                Me.Top = AllScreensHight - conMinHeight
            End If
        End If
    End Sub

    Private Sub BCSelectView_BCTreeViewAfterRefresh(ByVal sender As System.Object, ByVal e As ViewEventRefreshArgs) Handles BCSelectView.BCTreeViewAfterRefresh

        ' Acts only on a root refresh, a node without a row, with hierarchy requested and a start
        ' OIDR of 9 or more characters; in every other case it returns silently.
        If e.Node.Row Is Nothing = False Then
            Exit Sub
        End If

        If HierarchyShow = False Then  ' z parametru ci je volane zobrazovanie hierarchie
            Exit Sub
        End If

        If HierarchyStartOIDR Is Nothing Then
            Exit Sub
        End If

        If HierarchyStartOIDR.Length < 9 Then
            Exit Sub
        End If

        Dim result As BOResult
        If _HierarchyCustomStoredProcedure.Length = 0 Then
            ' Single quotes are doubled and each value is wrapped in quotes, building a literal
            ' argument list such as 'TableName','StartOIDR'.
            result = BCObjectUIO.BCMainUI.Properties("DO_Common_GetGroupHierarchy", String.Format("'{0}','{1}'", _BCObjectUIO.Fields.Table.TableName.Replace("'", "''"), HierarchyStartOIDR.Replace("'", "''")))
        Else
            result = BCObjectUIO.BCMainUI.Properties(_HierarchyCustomStoredProcedure, String.Format("'{0}'", HierarchyStartOIDR.Replace("'", "''")))
        End If

        ' On any error code the view keeps its current nodes and the outward event is not raised.
        If result.ErrCode <> enumErrors.eBONoError Then
            Exit Sub
        End If

        BCSelectView.RefreshNodes(result.Rows)

        Try
            ' The caller's event fires only after a successful hierarchy reload; exceptions from
            ' subscribers are caught and discarded.
            RaiseEvent BCTreeViewAfterRefresh(sender, e)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub BCSelectView_BCTreeViewBeforeRefresh(ByVal sender As System.Object, ByVal e As ViewEventRefreshArgs) Handles BCSelectView.BCTreeViewBeforeRefresh
        Try

            ' Subscriber exceptions are caught and discarded so a failing handler does not
            ' interrupt the refresh.
            RaiseEvent BCTreeViewBeforeRefresh(Me, e)
        Catch ex As Exception

        End Try


    End Sub

    Private Sub BCSelectView_BCTreeViewNodeAdd(ByVal sender As System.Object, ByVal e As ViewEventNodeArgs) Handles BCSelectView.BCTreeViewNodeAdd
        Try
            ' Subscriber exceptions are discarded here as well, so node loading continues.
            RaiseEvent BCTreeViewNodeAdd(Me, e)
        Catch ex As Exception

        End Try

    End Sub

    Private Sub BCSelectView_BCTreeViewNodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles BCSelectView.BCTreeViewNodeMouseClick

        ' The cast assumes every node in the view is a BCTreeNode; any other node type would throw
        ' here.
        Dim Node As BCTreeNode = CType(e.Node, BCTreeNode)

        ' Nodes without a row never raise BCTreeViewNodeClick, whether or not null selection is
        ' allowed.
        If Node.Row Is Nothing Then
            If boolAllowNull = True Then
                Me.txtSelect.Text = Node.Text
                btnSelect.Enabled = True
                txtSelect.Tag = Nothing
            End If

            Exit Sub
        End If

        Dim boolCancel As Boolean = False
        ' Subscribers can veto the click by setting args.Cancel.
        Dim args As New ViewEventNodeArgs()
        args.Sender = Me
        args.Node = Node
        args.Row = Node.Row

        Try
            RaiseEvent BCTreeViewNodeClick(Me, args)
        Catch ex As Exception

        End Try

        boolCancel = args.Cancel

        If boolCancel = True Then

            ' In single-select mode a veto clears the staged choice and disables Select; in
            ' checkbox mode the checked list and text stay as they were.
            If Node.TreeView.CheckBoxes = False Then
                Me.txtSelect.Text = String.Empty
                txtSelect.Tag = Nothing
                btnSelect.Enabled = False
            End If

            Exit Sub
        End If

        Dim columnName As String = String.Format("Preview_{0}", BCSystem.BCSettings.ApplicationSettings.CultureName)

        If Node.Row.Table.Columns.Contains(columnName) = False Then
            columnName = "Preview"
        End If

        If Node.TreeView.CheckBoxes = False Then
            Me.txtSelect.Text = CStr(Node.Row(columnName))
            ' Stages the row in txtSelect.Tag, where btnSelect_Click picks it up as SelectedItem.
            txtSelect.Tag = Node.Row
            btnSelect.Enabled = True
        Else


            If Node.Checked = True Then
                ' A reference check stops a node from being added twice when a checked node is
                ' clicked again.
                If _CheckedItems.Where(Function(it) it Is Node).Count > 0 Then
                    Exit Sub
                Else
                    _CheckedItems.Add(Node)
                End If

            Else
                _CheckedItems.Remove(Node)

            End If

            ' Rebuilds the text from all checked nodes. For example, previews A and B give "A;B;",
            ' with a trailing separator.
            Dim sb As New System.Text.StringBuilder

            For Each it As BCTreeNode In _CheckedItems
                sb.AppendFormat("{0};", it.Row(columnName))
            Next

            Me.txtSelect.Text = sb.ToString
            ' Select stays enabled only while at least one node is checked.
            btnSelect.Enabled = CheckedItems.Count > 0

        End If

    End Sub

    ''' <summary>
    ''' Minimum form height in pixels, enforced after placement in the text box and control modes.
    ''' </summary>
    Private Const conMinHeight As Integer = 300
    ''' <summary>
    ''' Minimum form width in pixels, applied to every mode except the early exit in
    ''' AdjustToTextboxAdvance.
    ''' </summary>
    Private Const conMinWidth As Integer = 200
End Class
