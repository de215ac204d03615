''' <summary>
''' Tab page that shows one hosted control next to an optional tool strip, inside a two-by-two table
''' that fills the page. The constructor builds the table. AddBCcontrol puts the control in the
''' stretching top-left cell and passes it to AddBCToolbox. AddBCToolbox builds the strip in the
''' right column, only for a control that exposes catalogues and only once. GetBCControl reads the
''' control back by position.
''' </summary>
Public Class BCTabPage
    Inherits TabPage
    Implements DalriVan.IBCTabPage

    Property Thumbnail As Image Implements DalriVan.IBCTabPage.Thumbnail

#Region " Declarations"
    Dim tlpPageContainer As TableLayoutPanel
    Dim tsTools As ToolStrip
#End Region

#Region "Construction"
    Sub New()
        MyBase.New()
        tlpPageContainer = New System.Windows.Forms.TableLayoutPanel()
        ' Column 0 takes all leftover width; the default second style auto-sizes, so the right
        ' column is only as wide as the tool strip.
        Dim mycolumnstyle As ColumnStyle = New ColumnStyle(SizeType.Percent, 100)
        tlpPageContainer.ColumnCount = 2
        tlpPageContainer.ColumnStyles.Add(mycolumnstyle)
        tlpPageContainer.ColumnStyles.Add(New ColumnStyle())
        tlpPageContainer.Dock = DockStyle.Fill
        tlpPageContainer.Location = New Point(0, 0)
        tlpPageContainer.Margin = New Padding(0)
        tlpPageContainer.Name = "tlpPageContainer"
        tlpPageContainer.RowCount = 2
        tlpPageContainer.RowStyles.Add(New RowStyle(SizeType.Percent, 100))
        tlpPageContainer.RowStyles.Add(New RowStyle())
        tlpPageContainer.Size = New Size(Me.Width, Me.Height)
        tlpPageContainer.TabIndex = 0
        Me.Controls.Add(tlpPageContainer)
        tlpPageContainer.PerformLayout()
    End Sub
#End Region

#Region "Public goddies"
    Public Sub AddBCcontrol(Control As Control)
        tlpPageContainer.Controls.Add(Control, 0, 0)
        AddBCToolbox(Control)
    End Sub

    Public Function GetBCControl() As Control
        ' Index 0 is the hosted control only because AddBCcontrol adds it before the strip; before
        ' any add, nothing is at that index.
        Return tlpPageContainer.Controls(0)
    End Function

    ' Sis vienas turbūt gali būti abstraktus arba interface declareinamas
    Public Sub AddBCToolbox(Control As Control)

        ' Once a strip exists, later controls never get their own, even if they expose catalogues.
        If tsTools IsNot Nothing Then Exit Sub
        Dim iControl As DalriVan.IDeskTopCatalogues = TryCast(Control, DalriVan.IDeskTopCatalogues)
        If iControl Is Nothing Then Exit Sub

        tsTools = New ToolStrip
        tsTools.AutoSize = False
        tsTools.CanOverflow = False
        tsTools.Dock = DockStyle.Right
        tsTools.GripStyle = ToolStripGripStyle.Hidden
        tsTools.Location = New Point(351, 0)
        tsTools.Name = "tsTools"
        tsTools.Size = New Size(277, 363)
        tsTools.Stretch = True
        tsTools.TabIndex = 1

        Dim collCatalogues As Collections.ObjectModel.Collection(Of String) = iControl.Catalogues
        ' A null or empty list skips the header items, but the empty strip is still placed in the
        ' table.
        If collCatalogues IsNot Nothing AndAlso collCatalogues.Count > 0 Then
            tsTools.Items.Add(New ToolStripSeparator)
            tsTools.Items.Add(New ToolStripLabel("Katalogai"))
            tsTools.Items.Add(New ToolStripSeparator)
        End If
        tlpPageContainer.Controls.Add(tsTools, 1, 0)
    End Sub
#End Region

#Region "Interface goodies"
    Public Shadows Property BCToolTipText As String Implements DalriVan.IBCTabPage.BCToolTipText
    Public Shadows Property Key As String Implements DalriVan.IBCTabPage.Key
#End Region

End Class
