' Builds a vertical list of editable document properties for the DocumentsUIO it is given, with
' one caption label and one editor for each matching row of the DocumentPropertyItems table.
' Assigning DocumentUIO rebuilds everything: the old controls are disposed, and a new document is
' first seeded with its group's property template. Each row then gets either a free-text box or a
' selector. The editors keep their DataRow in Tag, so edits are written straight back into its
' Info column and reported through PropertyChanged. Selector changes also update the BROper store
' when one exists.
Imports BCSystem2007

Public Class ucDocumentProperties



#Region "Class"
    Private Const conCaptionLeft As Integer = 3
    Private Const conControlHight As Integer = 20
    Private Const conControlGap As Integer = 3
    Private Const conScrollBarWith As Integer = 10
    Private Const conButtonSize As Integer = 21


    Public Event Inicialized As InicializedEventHandler
    Public Delegate Sub InicializedEventHandler(ByVal sender As Object, ByVal e As System.EventArgs)

    Private _DocumentUIO As DocumentsUIO

    <System.ComponentModel.Browsable(False)> _
    Public Property DocumentUIO() As DocumentsUIO
        Get
            Return _DocumentUIO
        End Get
        Set(ByVal Value As DocumentsUIO)
            _DocumentUIO = Value
            ' Every assignment, even of the same object, rebuilds the whole control set.
            setupProperies()
        End Set
    End Property
    Private intCaptionWith As Int32 = 150

    <System.ComponentModel.Category("BC Properties"), System.ComponentModel.Description("ширина надписи слева")> _
    Public Property CaptionWidth() As Integer
        Get
            Return intCaptionWith
        End Get
        Set(ByVal Value As Integer)
            intCaptionWith = Value
            intContlolLeft = mvarLeftMargin + intCaptionWith + conScrollBarWith
        End Set
    End Property
    Private mvarLeftMargin As Integer = 3
    ''' <summary>
    ''' Editors start at this offset, which both setters recompute as left margin plus caption width
    ''' plus scroll bar width; with the defaults that is 3 + 150 + 10 = 163.
    ''' </summary>
    Private intContlolLeft As Integer = mvarLeftMargin + intCaptionWith + conScrollBarWith

    <System.ComponentModel.Category("BC Properties")> _
    <System.ComponentModel.Description("отступ слева")> _
    Public Property LeftMargin() As Integer
        Get
            Return mvarLeftMargin
        End Get
        Set(ByVal Value As Integer)
            mvarLeftMargin = Value
            intContlolLeft = mvarLeftMargin + intCaptionWith + conScrollBarWith
        End Set
    End Property
#End Region
#Region "Property"
    Private Sub setupProperies()
        ' Disposing a child removes it from Controls, so walking backwards keeps the remaining
        ' indexes valid.
        For i As Integer = Controls.Count - 1 To 0 Step -1
            Controls(i).Dispose()
        Next
        Controls.Clear()
        If _DocumentUIO Is Nothing Then
            ' With no document the control collapses to zero height and Inicialized is not raised.
            Height = 0
            Exit Sub
        End If

        ' Only a document without an ID gets the template rows, and prepareNewDocumentProperies
        ' also skips a table that already holds rows.
        If _DocumentUIO.Row.IsNull("ID") Then prepareNewDocumentProperies()

        Dim foundRows() As DataRow
        Dim dtDocumentPropertyItems As DataTable
        dtDocumentPropertyItems = _DocumentUIO.Ds.Tables("DocumentPropertyItems")
        ' Only INFO, BRDESTINATION*, TRANSPORTCARS and CONTRACTS rows are shown. They are ordered
        ' by SortOrder when that column exists and by ID otherwise.
        If dtDocumentPropertyItems.Columns.Contains("SortOrder") Then
            foundRows = _DocumentUIO.Ds.Tables("DocumentPropertyItems").Select(" DocumentPropertyTypeCode = 'INFO' OR DocumentPropertyTypeCode LIKE 'BRDESTINATION%' OR DocumentPropertyTypeCode = 'TRANSPORTCARS' OR DocumentPropertyTypeCode = 'CONTRACTS'", "SortOrder")
        Else
            foundRows = _DocumentUIO.Ds.Tables("DocumentPropertyItems").Select(" DocumentPropertyTypeCode = 'INFO' OR DocumentPropertyTypeCode LIKE 'BRDESTINATION%' OR DocumentPropertyTypeCode = 'TRANSPORTCARS' OR DocumentPropertyTypeCode = 'CONTRACTS'", "ID")
        End If
        For Each row As DataRow In foundRows
            AddNewLine(row)
        Next
        ' Each row adds two controls, each 20 pixels high with a 3-pixel gap, so three rows give 6
        ' / 2 * 23 + 3 = 72.
        Height = Controls.Count / 2 * 23 + 3
        RaiseEvent Inicialized(Me, New System.EventArgs)
    End Sub

    Private Sub prepareNewDocumentProperies()
        With _DocumentUIO.Ds.Tables("DocumentPropertyItems")
            If .Rows.Count > 0 Then Exit Sub

            ' The template rows carry SortOrder, so the column is added before copying to keep the
            ' order the group defines.
            If Not .Columns.Contains("SortOrder") Then .Columns.Add("SortOrder", GetType(Integer))

            Dim dt As DataTable = _DocumentUIO.DocumentGroup.Properties("GetGroupProperties", _DocumentUIO.DocumentGroup.OIDR).Table


            For Each row As DataRow In dt.Select("", "SortOrder")
                Dim r As DataRow = .Rows.Add

                r.Item("GUID") = Guid.NewGuid
                r.Item("sum") = 0
                r.Item("SumCurrency") = 0
                r.Item("DocumentGUID") = _DocumentUIO.Row.Item("GUID")
                r.Item("DocumentPropertyID") = row.Item("DocumentPropertyID")
                r.Item("DocumentPropertyName") = row.Item("DocumentPropertyName")
                r.Item("DocumentPropertyFixedValue") = row.Item("DocumentPropertyFixedValue")
                r.Item("DocumentPropertyTypeCode") = row.Item("DocumentPropertyTypeCode")
                r.Item("Footer") = row.Item("Footer")
                r.Item("SortOrder") = row.Item("SortOrder")
                ' Info starts as the property's fixed value, or an empty string when that is null,
                ' so it is not left null.
                r.Item("Info") = row.Item("DocumentPropertyFixedValue")
                If r.IsNull("Info") Then r.Item("Info") = String.Empty
            Next
        End With


    End Sub
#End Region
#Region "Method"
    Private Sub AddNewLine(ByVal Row As DataRow)
        Dim L As New Windows.Forms.Label
        ' Rows are stacked by counting existing controls in pairs: with two rows already present
        ' (four controls), the new caption's top is 4 / 2 * 23 = 46.
        Dim intHeight As Integer = Controls.Count / 2 * 23
        With L
            .AutoSize = False
            .Location = New System.Drawing.Point(mvarLeftMargin, intHeight)
            .Name = "Label" & Controls.Count.ToString
            .Size = New System.Drawing.Size(intCaptionWith, conControlHight)
            .Margin = New Padding(0)
            .Text = Row("DocumentPropertyName").ToString
        End With

        Controls.Add(L)

        Height = intHeight + conControlHight

        ' INFO rows get a plain text box and stop here; every other type code falls through to a
        ' selector.
        If Row("DocumentPropertyTypeCode") = "INFO" Then
            Dim T As New BCBaseViews.BCTextBox
            With T
                .Location = New System.Drawing.Point(intContlolLeft, intHeight)
                .Name = "TextBox" & Controls.Count.ToString
                .TabIndex = Controls.Count
                Try
                    .MaxLength = 1000
                    .Text = Row("info").ToString
                    ' The editor fills the space right of the caption; in a 400-pixel control with
                    ' the default caption that is 400 - 150 - 10 = 240.
                    .Size = New System.Drawing.Size(Width - L.Width - conScrollBarWith, conControlHight)
                Catch ex As Exception

                End Try
                .Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
                .Tag = Row
            End With

            Controls.Add(T)

            AddHandler T.TextChanged, AddressOf PropertyTextChanged

            Exit Sub
        End If

        Dim strOIDR As String = String.Empty
        ' The type code picks a default object code for the selector, and any code not listed here
        ' falls to the last default.
        Select Case Row("DocumentPropertyTypeCode")
            Case "CONTRACTS"
                strOIDR = "O3010100"
            Case "TRANSPORTCARS"
                strOIDR = "O4000400"
            Case "BRDESTINATION2"
                strOIDR = "O0001615" 'pagal nutylejima pasirenkama pirma gautoju grupe
            Case Else
                strOIDR = "O0001601" 'pagal nutylejima pasirenkama pirma gavejo grupe
        End Select
        Dim foundRows() As DataRow = _DocumentUIO.AdditionalAddressee_GetFromBROper(strOIDR)
        Dim stTextValue As String = strOIDR

        ' An addressee already recorded in BROper for this code replaces the default with its
        ' FOIDR.
        If Not foundRows Is Nothing AndAlso foundRows.Length > 0 Then stTextValue = foundRows(0)("FOIDR").ToString

        Dim F As New BCViews.txtSelect
        With F
            .Location = New System.Drawing.Point(intContlolLeft - 1, intHeight)
            .TextBoxLeftMargin = 0
            .ShowLabel = False
            .Name = "txtSelect" & Controls.Count.ToString
            .Size = New System.Drawing.Size(Width - L.Width - conScrollBarWith, conControlHight)
            .TabIndex = Me.Controls.Count
            .Anchor = AnchorStyles.Left Or AnchorStyles.Top Or AnchorStyles.Right
            .BCObjectUIO = CType(_DocumentUIO.BCMainUI.GetObjectUIO(stTextValue), BCSystem2007.BCObjectUIO)
            ' The stored Info text is put into the box only when the value has eight characters,
            ' as each default code does.
            If stTextValue.Length = 8 Then
                .textBox.Text = Row("info").ToString
            End If
            .Adjusting = BCViews.BCSelect.enumBCSelectAdjusting.byTextBox

            ' Tag links the editor to its DataRow, and both change handlers read it back.
            .Tag = Row
            .Refresh()
        End With

        Controls.Add(F)

        AddHandler F.AfterSelect, AddressOf txtSelect_AfterSelect
        AddHandler F.BCTreeViewNodeClick, AddressOf txtSelect_BCTreeViewNodeClick
    End Sub

    Public Event PropertyChanged As PropertyChangedEventHandler
    Public Delegate Sub PropertyChangedEventHandler(ByVal sender As Object, ByVal e As DocPropertyEventArgs)
    Public Class DocPropertyEventArgs
        Inherits System.EventArgs
        Public Property row As DataRow
        Public Property newValue As String
    End Class

    Private Sub PropertyTextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim R As DataRow
        ' sender is late bound; this handler is attached only to the BCTextBox editors built for
        ' INFO rows.
        R = CType(sender.Tag, DataRow)
        R("Info") = sender.Text
        RaiseEvent PropertyChanged(sender, New ucDocumentProperties.DocPropertyEventArgs With {.row = R, .newValue = sender.Text})
    End Sub

    Private Sub txtSelect_AfterSelect(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim R As DataRow
        R = CType(sender.Tag, DataRow)
        With CType(sender, BCViews.txtSelect)
            R("Info") = .textBox.Text
            ' When BROper(False) returns Nothing, only the row and the event are updated. Clearing
            ' the selection removes the store entry by the selector's OID, and a selection adds it
            ' by its OIDR and text.
            If Not Me._DocumentUIO.BROper(False) Is Nothing Then
                If .SelectedRow Is Nothing Then
                    _DocumentUIO.BROper(False).RemoveBRPropertiesFromStore(.BCObjectUIO.OID)
                Else
                    _DocumentUIO.BROper(False).AddBRPropertiesToStore(.SelectedOIDR, .textBox.Text)
                End If
            End If
            RaiseEvent PropertyChanged(sender, New ucDocumentProperties.DocPropertyEventArgs With {.row = R, .newValue = CType(sender, BCViews.txtSelect).textBox.Text})

        End With
    End Sub

    Private Sub txtSelect_BCTreeViewNodeClick(ByVal sender As Object, ByVal e As BCViews.ViewEventNodeArgs)
        ' Blocks picking when the clicked node has no row, is flagged as a group with GroupFlag =
        ' 1, or has an OType containing "Group", so only non-group nodes can be selected.
        If e.Row Is Nothing OrElse _
            (e.Row.Table.Columns.Contains("GroupFlag") AndAlso e.Row("GroupFlag") = 1) OrElse _
            (e.Row.Table.Columns.Contains("OType") AndAlso e.Row("OType").ToString.Contains("Group")) Then
            e.Cancel = True
        End If
    End Sub
#End Region

End Class
