' Extends the WinForms tree view so that nodes can carry a DataRow and take their text from its
' preview columns. A refresh request from any node is raised again as one tree-level event.
' Turning checkboxes on through BCCheckBoxes switches to owner-drawn text, and DrawNode then
' decides for each node whether its checkbox stays, clearing it with a Win32 set-item message when
' it should not. A busy indicator can be attached and shown over the tree, and it must be assigned
' before StartBusyIndicator or StopBusyIndicator runs.
Imports System.Runtime.InteropServices

<System.Diagnostics.DebuggerStepThrough()> _
Public Class BCTreeView
    Inherits System.Windows.Forms.TreeView

    ''' <summary>
    ''' Stays Nothing until the BusyIndicator property is assigned, and both Start and Stop
    ''' dereference it, so it must be set first.
    ''' </summary>
    Private _BusyIndicator As BusyIndicator
    ''' <summary>
    ''' Sequential layout mirrors the native TVITEM, so field order and types must match it exactly
    ''' or the control reads the wrong offsets.
    ''' </summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
    Public Structure TVITEM
        Public mask As Integer
        Public hItem As System.IntPtr
        Public state As Integer
        Public stateMask As Integer
        <MarshalAs(UnmanagedType.LPTStr)> Public lpszText As String
        Public cchTextMax As Integer
        Public iImage As Integer
        Public iSelectedImage As Integer
        Public cChildren As Integer
        Public lParam As System.IntPtr
    End Structure

    ''' <summary>
    ''' TVIF_STATE in mask makes the control read only state and stateMask, and TVIS_STATEIMAGEMASK
    ''' selects the bits holding the state image index, which is the image that draws a node's
    ''' checkbox.
    ''' </summary>
    Public Const TVIF_STATE As Integer = 8
    Public Const TVIS_STATEIMAGEMASK As Integer = &HF000
    Public Const TV_FIRST As Integer = &H1100
    Public Const TVM_SETITEM As Integer = TV_FIRST + 63

    ''' <summary>
    ''' Runs the parameterless constructor first, then registers with the container so the container
    ''' disposes this control along with its other components.
    ''' </summary>
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()
        If container IsNot Nothing Then
            container.Add(Me)
        End If

    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    'Component overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Component Designer.
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Component Designer.
    ' It can be modified using the Component Designer.  Do not modify it
    ' using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub

#Region " Events "

    ''' <summary>
    ''' Raised when a node created by AddBCNode calls NodeRefresh; sender is that node and e is
    ''' Nothing.
    ''' </summary>
    Public Event BCNodeRefresh(ByVal sender As Object, ByVal e As System.EventArgs)

#End Region

    ''' <summary>
    ''' Adds the node under ParentNode, or at root when none is given; a Nothing row returns Nothing
    ''' and adds no node. The text comes from a preview column chosen by culture, can be prefixed by
    ''' Preview0, and is copied to the tooltip.
    ''' </summary>
    Public Function AddBCNode(ByVal Row As DataRow, Optional ByVal ParentNode As TreeNode = Nothing, Optional ByVal IsMainNode As Boolean = False) As BCTreeNode
        If Row Is Nothing Then Return Nothing
        Dim TreeNode As New BCTreeNode
        ' This wiring is what lets NodeRefresh on the node surface as this tree's BCNodeRefresh.
        AddHandler TreeNode.BCNodeRefresh, AddressOf RaiseEventBCNodeRefresh

        With TreeNode
            .Row = Row
            .Key = String.Empty
            .IsMainNode = IsMainNode

            ' For any culture other than lt-LT, a column named Preview_ plus the culture name is
            ' preferred when the table has it, so en-US uses Preview_en-US if present and
            ' otherwise falls back to Preview, which must then exist or the row lookup throws.
            Dim cValueMember As String = "Preview"
            If BCSystem2007.BCSystem.BCSettings.ApplicationSettings.CultureName <> "lt-LT" Then

                Dim cValueMemberLang As String = String.Format("Preview_{0}", BCSystem2007.BCSystem.BCSettings.ApplicationSettings.CultureName)
                If Row.Table.Columns.Contains(cValueMemberLang) Then
                    cValueMember = cValueMemberLang
                End If
            End If

            ' A non-empty Preview0 is prepended with a space, so Preview0 A12 and a preview of
            ' Pump give the text A12 Pump.
            If Row.Table.Columns.Contains("Preview0") _
                AndAlso Row("Preview0").ToString.Length > 0 Then

                .Text = String.Format("{0} {1}", Row("Preview0").ToString, Row(cValueMember).ToString)
            Else

                .Text = Row(cValueMember).ToString
            End If

            .ToolTipText = .Text
        End With

        If ParentNode Is Nothing Then
            Me.Nodes.Add(TreeNode)

        Else
            ParentNode.Nodes.Add(TreeNode)
        End If

        Return TreeNode
    End Function

    ''' <summary>
    ''' Unlike the row-only overload, this one always reads the Preview column, ignores culture and
    ''' Preview0, and sets no tooltip.
    ''' </summary>
    Public Function AddBCNode(ByVal Key As String, ByVal Row As DataRow, Optional ByVal ParentNode As TreeNode = Nothing, Optional ByVal IsMainNode As Boolean = False, Optional ByVal ExpandImage As String = "") As BCTreeNode
        If Row Is Nothing Then Return Nothing
        Dim TreeNode As New BCTreeNode
        AddHandler TreeNode.BCNodeRefresh, AddressOf RaiseEventBCNodeRefresh

        With TreeNode
            .Row = Row
            .Key = Key
            .IsMainNode = IsMainNode
            .ExpandImage = ExpandImage
            .Text = Row("Preview").ToString
        End With

        If ParentNode Is Nothing Then
            Me.Nodes.Add(TreeNode)

        Else
            ParentNode.Nodes.Add(TreeNode)
        End If

        Return TreeNode
    End Function

    ''' <summary>
    ''' Adds a node with no row, always at root level; with BCCheckBoxes on, DrawNode hides its
    ''' checkbox because it is at level 0.
    ''' </summary>
    Public Function AddBCNode(ByVal Key As String, ByVal Text As String, Optional ByVal IsMainNode As Boolean = False, Optional ByVal ExpandImage As String = "") As BCTreeNode
        Dim TreeNode As New BCTreeNode
        AddHandler TreeNode.BCNodeRefresh, AddressOf RaiseEventBCNodeRefresh

        With TreeNode
            .Key = Key
            .ExpandImage = ExpandImage
            .IsMainNode = IsMainNode
            .Text = Text
        End With

        Me.Nodes.Add(TreeNode)

        Return TreeNode
    End Function

    Private Sub RaiseEventBCNodeRefresh(ByVal sender As Object, ByVal e As System.EventArgs)
        RaiseEvent BCNodeRefresh(sender, e)
    End Sub

    ''' <summary>
    ''' Left and Top are in the parent's coordinates, so the indicator must share the tree's parent
    ''' to land over it. With a tree 200 wide and the indicator held at 35 by its own Resize
    ''' handler, (200 - 35) / 2 = 82.5, which converts to 82 under VB's round-half-to-even.
    ''' </summary>
    Public Sub StartBusyIndicator()
        Me._BusyIndicator.Left = Me.Left + (Me.Width - Me._BusyIndicator.Width) / 2
        Me._BusyIndicator.Top = Me.Top + 5
        Me._BusyIndicator.WPFBusyIndicator.Visibility = Windows.Visibility.Visible
        Me._BusyIndicator.Visible = True
    End Sub

    Public Sub StopBusyIndicator()
        Me._BusyIndicator.WPFBusyIndicator.Visibility = Windows.Visibility.Hidden
        Me._BusyIndicator.Visible = False
    End Sub

    ''' <summary>
    ''' Assigning an indicator hides it, matches it to the tree's BackColor and raises it above its
    ''' siblings, so it starts hidden and covers the tree once started.
    ''' </summary>
    Friend Property BusyIndicator() As BusyIndicator
        Get
            Return Me._BusyIndicator
        End Get
        Set(ByVal value As BusyIndicator)
            Me._BusyIndicator = value
            Me.BusyIndicator.WPFBusyIndicator.Visibility = Windows.Visibility.Hidden
            Me.BusyIndicator.Visible = False
            Me._BusyIndicator.BackColor = Me.BackColor
            Me._BusyIndicator.BringToFront()
        End Set
    End Property

    ''' <summary>
    ''' Read only by DrawNode: IsCanGroupCheck governs rows marked as groups and IsCanItemCheck
    ''' governs the other rows.
    ''' </summary>
    Public Property IsCanGroupCheck() As Boolean = True
    Public Property IsCanItemCheck() As Boolean = True

    ''' <summary>
    ''' True switches to OwnerDrawText so that DrawNode runs and can hide checkboxes node by node,
    ''' while false restores normal drawing.
    ''' </summary>
    Public Property BCCheckBoxes() As Boolean
        Get
            Return MyBase.CheckBoxes
        End Get
        Set(ByVal value As Boolean)
            MyBase.CheckBoxes = value
            If value Then
                MyBase.DrawMode = Windows.Forms.TreeViewDrawMode.OwnerDrawText
            Else
                MyBase.DrawMode = Windows.Forms.TreeViewDrawMode.Normal
            End If
        End Set
    End Property

    Dim tagFont As New Font("Helvetica", 8, FontStyle.Bold)

    ''' <summary>
    ''' Default drawing keeps the checkbox, while HideCheckBox clears it and paints the text itself.
    ''' The checks run in this order: checkboxes off, level 0, no row or not a BCTreeNode,
    ''' GroupFlag, OType, then the item rule.
    ''' </summary>
    Private Sub BCTreeView_DrawNode(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawTreeNodeEventArgs) Handles Me.DrawNode
        Dim oBCTreeNode As BCTreeNode

        If CheckBoxes = False Then
            e.DrawDefault = True
            Exit Sub
        End If

        ' Root-level nodes always lose their checkbox, whatever their row holds.
        If e.Node.Level = 0 Then
            HideCheckBox(e)
            Exit Sub
        End If

        If TypeOf e.Node Is BCTreeNode Then
            oBCTreeNode = TryCast(e.Node, BCTreeNode)
            If oBCTreeNode.Row Is Nothing Then
                e.DrawDefault = True
                Exit Sub
            End If
            Try
                ' GroupFlag equal to 1 marks a group before OType is looked at; any other
                ' GroupFlag value still lets OType mark the row as a group.
                If oBCTreeNode.Row.Table.Columns.Contains("GroupFlag") Then
                    If oBCTreeNode.Row("GroupFlag") = 1 Then
                        If IsCanGroupCheck Then
                            e.DrawDefault = True
                            Exit Sub
                        End If

                        HideCheckBox(e)
                        Exit Sub
                    End If
                End If
                If oBCTreeNode.Row.Table.Columns.Contains("OType") Then
                    If oBCTreeNode.Row("OType").ToString = "Group" Then
                        If IsCanGroupCheck Then
                            e.DrawDefault = True
                            Exit Sub
                        End If

                        HideCheckBox(e)
                        Exit Sub
                    End If
                End If

                If IsCanItemCheck = False Then HideCheckBox(e) : Exit Sub

                e.DrawDefault = True

            Catch ex As Exception
                ' An exception while reading or comparing the flag columns falls back to default
                ' drawing, so the checkbox remains.
                e.DrawDefault = True
            End Try
        Else
            e.DrawDefault = True
        End If


    End Sub


    ''' <summary>
    ''' DrawDefault stays false on this path, so once the checkbox is cleared the node text has to
    ''' be painted by hand below.
    ''' </summary>
    Private Sub HideCheckBox(ByVal e As System.Windows.Forms.DrawTreeNodeEventArgs)
        ' Hides the checkbox for this node by setting the
        ' state of the TVITEM to zero.

        Dim tvi As New TVITEM()
        Dim tn As TreeNode = e.Node

        tvi.hItem = tn.Handle
        tvi.mask = TVIF_STATE
        tvi.stateMask = TVIS_STATEIMAGEMASK
        tvi.state = 0
        ' The struct is copied into unmanaged memory because SendMessage takes lParam as a raw
        ' pointer; freeing it right after is possible because SendMessage returns only when the
        ' message has been handled.
        Dim lparam As IntPtr = Marshal.AllocHGlobal(Marshal.SizeOf(tvi))
        Marshal.StructureToPtr(tvi, lparam, False)
        SendMessage(Me.Handle, TVM_SETITEM, System.IntPtr.Zero, lparam)
        Marshal.FreeHGlobal(lparam)

        Dim nodeFont As System.Drawing.Font = e.Node.NodeFont
        If nodeFont Is Nothing Then nodeFont = Me.Font
        ' Text is painted in black two pixels left of the given bounds, in the node's font or else
        ' the tree's.
        e.Graphics.DrawString(e.Node.Text, nodeFont, System.Drawing.Brushes.Black, e.Bounds.Left - 2, e.Bounds.Top)

    End Sub

    ''' <summary>
    ''' The left edge stays put and the right edge grows by the tag width. For example, bounds at X
    ''' 10 and width 50 with a tag width of 20 are offset to X 20, then inflated by 10 on each side
    ''' to X 10 and width 70.
    ''' </summary>
    Private Function NodeBounds(ByVal node As TreeNode) As Rectangle
        ' Set the return value to the normal node bounds.
        Dim bounds As Rectangle = node.Bounds
        If node.Tag IsNot Nothing Then
            ' Retrieve a Graphics object from the TreeView handle
            ' and use it to calculate the display width of the tag.
            Dim g As Graphics = Me.CreateGraphics()
            ' The measured tag width gets 6 pixels of padding, and halving with integer division
            ' means an odd width such as 21 widens the bounds by only 20.
            Dim tagWidth As Integer = CInt(g.MeasureString(node.Tag.ToString(), tagFont).Width) + 6


            ' Adjust the node bounds using the calculated value.
            bounds.Offset(tagWidth \ 2, 0)
            bounds = Rectangle.Inflate(bounds, tagWidth \ 2, 0)
            g.Dispose()
        End If

        Return bounds

    End Function 'NodeBounds
    <System.Runtime.InteropServices.DllImport("user32.dll")> _
    Private Shared Function SendMessage(ByVal hWnd As IntPtr, ByVal Msg As UInt32, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr
    End Function

End Class

''' <summary>
''' Tree node carrying a DataRow, a Key and image names, plus an event that AddBCNode wires to the
''' owning tree.
''' </summary>
Public Class BCTreeNode
    Inherits TreeNode

    Public Row As DataRow
    Public Key As String
    Public IsMainNode As Boolean
    Public ExpandImage As String = ""
    Public StandardImage As String = ""

    Protected Friend Event BCNodeRefresh(ByVal sender As Object, ByVal e As System.EventArgs)

    Public Overloads Sub Expand()
        MyBase.Expand()
    End Sub

    Public Overloads Sub Collapse()
        MyBase.Collapse()
    End Sub

    Public Sub New()

    End Sub

    ''' <summary>
    ''' The owning tree raises this again as its BCNodeRefresh with the node as sender; on a node
    ''' not built by AddBCNode no handler is attached.
    ''' </summary>
    Public Sub NodeRefresh()
        RaiseEvent BCNodeRefresh(Me, Nothing)
    End Sub

End Class

Public Class ViewEventRefreshArgs
    Inherits System.EventArgs
    Private _Sender As Object
    Private _TreeView As BCTreeView
    Private _Node As BCTreeNode
    Private _Params As String = ""
    Private _Row As DataRow
    Private _IsMainNodeRefresh As Boolean = False

    Public Property Sender() As Object
        Get
            Return _Sender
        End Get
        Set(ByVal Value As Object)
            _Sender = Value
        End Set
    End Property
    Public Property TreeView() As BCTreeView
        Get
            Return _TreeView
        End Get
        Set(ByVal Value As BCTreeView)
            _TreeView = Value
        End Set
    End Property
    Public Property Node() As BCTreeNode
        Get
            Return _Node
        End Get
        Set(ByVal Value As BCTreeNode)
            _Node = Value
        End Set
    End Property
    Public Property Params() As String
        Get
            Return _Params
        End Get
        Set(ByVal Value As String)
            _Params = Value
        End Set
    End Property
    ''' <summary>
    ''' An explicitly set row wins; otherwise the node's row is returned, or Nothing when neither is
    ''' set.
    ''' </summary>
    Public Property Row As DataRow
        Get
            If _Row Is Nothing AndAlso (Not Me.Node Is Nothing) Then
                Return Me.Node.Row
            End If
            Return _Row
        End Get
        Set(ByVal Value As DataRow)
            _Row = Value
        End Set
    End Property
    Public Property IsMainNodeRefresh As Boolean
        Get
            Return _IsMainNodeRefresh
        End Get
        Set(ByVal Value As Boolean)
            _IsMainNodeRefresh = Value
        End Set
    End Property
End Class

Public Class ViewEventNodeArgs
    Inherits System.EventArgs
    Private _Sender As Object
    Private _TreeView As BCTreeView
    Private _Node As BCTreeNode
    Private _Cancel As Boolean = False
    Private _Row As DataRow

    Public Property Sender() As Object
        Get
            Return _Sender
        End Get
        Set(ByVal Value As Object)
            _Sender = Value
        End Set
    End Property

    Public Property TreeView() As BCTreeView
        Get
            Return _TreeView
        End Get
        Set(ByVal Value As BCTreeView)
            _TreeView = Value
        End Set
    End Property
    Public Property Node() As BCTreeNode
        Get
            Return _Node
        End Get
        Set(ByVal Value As BCTreeNode)
            _Node = Value
        End Set
    End Property
    Public Property Cancel() As Boolean
        Get
            Return _Cancel
        End Get
        Set(ByVal Value As Boolean)
            _Cancel = Value
        End Set
    End Property
    Public Property Row As DataRow
        Get
            If _Row Is Nothing AndAlso (Not Me.Node Is Nothing) Then
                Return Me.Node.Row
            End If
            Return _Row
        End Get
        Set(ByVal Value As DataRow)
            _Row = Value
        End Set
    End Property
End Class
