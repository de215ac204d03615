' Shows an organization chart of staff nodes for the date in DatePreview, optionally rooted at the
' row in ClickedRow. Both public fields must be set before the form loads, because the load starts
' FillData and CreateParameters reads them. FillData fetches node rows once through GetNodeData,
' which fills title counts, normalizes codes and caches the rows with TitleCount above zero,
' sorted by code. LoadNodeStructure and LoadChildNodes then rebuild the chart from those cached
' rows.
Imports DalriVan
Imports BCSystem2007
Imports BCWPFControls

Public Class frmOrganizationChart
    Public DatePreview As Date
    Public ClickedRow As DataRow
    ''' <summary>
    ''' Filled only on the first FillData call; later calls reuse it and never refetch.
    ''' </summary>
    Private dtNodeData As DataTable
    ''' <summary>
    ''' Rows with TitleCount &gt; 0 sorted by NormalizedOwnCode; both the tree building and the
    ''' settings dialog read this.
    ''' </summary>
    Private arrNodeData() As DataRow

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

    Private Sub frmOrganizationChart_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblDatePreview.Text = DatePreview.ToShortDateString
        RunWorkerAsync(New delegateFillAsync(AddressOf FillData), Nothing, False)
    End Sub

    Private Sub btnFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFill.Click
        BWorker.RunWorkerAsync()
    End Sub

    Private Function GetNodeData() As Boolean
        ' The parameter string carries the clicked row's OIDR, or an empty value, plus the preview
        ' date.
        Dim result As BOResult = BCObjectUIO.Properties("GetStaffNodePreview", CreateParameters)
        If result.ErrCode <> 0 Then
            BCMainUI.MessageExclamation(result.ErrDescription)
            Return False
        End If
        dtNodeData = result.Table
        result = Nothing

        Try
            FillTitleCount(dtNodeData)
        Catch ex As Exception

        End Try

        '---Normalizuojami besideliai kodai

        For Each tmpr As DataRow In dtNodeData.Rows
            tmpr("NormalizedOwnCode") = Catalogue.GetNormalizedCode(tmpr("NormalizedOwnCode"))
        Next

        ' Only the last row of each ParentID/PersonalTitleID group gets a nonzero count, so each
        ' group shows up as a single node.
        arrNodeData = dtNodeData.Select("TitleCount > 0", "NormalizedOwnCode")

        Return True
    End Function

    Private Sub FillData()
        If dtNodeData Is Nothing Then
            ' If the fetch fails, dtNodeData stays Nothing and the chart is only cleared.
            GetNodeData()
        End If

        SetCursorWait()
        ' Input stays disabled while the chart is rebuilt.
        Me.Enabled = False

        BcOrganizationChart.Items.Clear()
        BcOrganizationChart.UpdateLayout()


        If Not dtNodeData Is Nothing Then
            If Not ClickedRow Is Nothing Then
                LoadNodeStructure(ClickedRow("Preview"))
            Else
                If Not BCObjectUIO.BCSettings.ApplicationSettings.MyCompanyInfo Is Nothing Then
                    LoadNodeStructure(BCObjectUIO.BCSettings.ApplicationSettings.MyCompanyInfo("Name").ToString)
                End If

            End If
        End If

        Me.Enabled = True
        SetCursorDefault()
    End Sub

    Private Function CreateParameters() As String
        If ClickedRow Is Nothing Then
            ' With no clicked row, the result looks like '','<date>'.
            Return String.Format("'','{0}'", DatePreview.ToShortDateString)
        End If
        Return String.Format("'{0}','{1}'", ClickedRow("OIDR"), DatePreview.ToShortDateString)
    End Function

    Private Sub LoadNodeStructure(ByVal rootNodePreview As String)
        Dim rootNode As Node

        rootNode = New Node(rootNodePreview, "", Nothing, Nothing)
        ' With no rows, the chart holds just the root caption.
        If arrNodeData.Length = 0 Then
            BcOrganizationChart.Items.Add(rootNode)
            Return
        End If
        ' After sorting, the first row has the shortest, top-level code, and its length is the
        ' prefix length. That row is not drawn itself; its children hang under the caption node.
        Dim BeforePrefixLength As Integer = arrNodeData(0)("NormalizedOwnCode").ToString.Length
        BcOrganizationChart.Items.Add(rootNode)
        LoadChildNodes(rootNode, BeforePrefixLength, arrNodeData(0)("NormalizedOwnCode"))

    End Sub

    Private Sub LoadChildNodes(ByVal ParentNode As Node, ByVal CodeLenth As Integer, ByVal NormalizedOwnCode As String)
        Dim tmpNode As Node
        Dim tmpName As String
        Dim tmpIconKey As String
        For Each tmpRow As DataRow In arrNodeData
            ' A child code is six characters longer than its parent's and starts with it. For a
            ' parent code of length 6, only 12-character codes with the same first 6 characters
            ' match. Rows without PrintIndication 1 are skipped along with their subtrees.
            If tmpRow("NormalizedOwnCode").ToString.Length = CodeLenth + 5 + 1 AndAlso _
               tmpRow("NormalizedOwnCode").ToString.Substring(0, CodeLenth) = NormalizedOwnCode AndAlso _
               tmpRow("PrintIndication") = 1 Then

                tmpName = tmpRow("Preview")
                If tmpRow("TitleCount") > 1 Then
                    ' A TitleCount of 3 gives the caption "Preview(3)".
                    tmpName &= String.Format("({0})", tmpRow("TitleCount").ToString)
                End If
                tmpIconKey = BCObjectUIO.GetIconKey(tmpRow("OType")).Icon
                tmpNode = New Node(tmpName, tmpRow("UserPreview").ToString, tmpRow, BCMainUI.ImageList32.Images(tmpIconKey).ToWFFImageSource)
                ParentNode.ChildNodes.Add(tmpNode)
                LoadChildNodes(tmpNode, CodeLenth + 6, tmpRow("NormalizedOwnCode").ToString)
            End If
        Next
    End Sub

    Private Sub FillTitleCount(ByVal dtNodeData As DataTable)
        ' The rows are sorted so that rows with the same ParentID and PersonalTitleID are
        ' adjacent. Only rows still at zero are counted.
        Dim arrrows() As DataRow = dtNodeData.Select("TitleCount = 0", "ParentID,PersonalTitleID")
        Dim tmpTitleCount As Integer
        Dim tmpPTitleID As Integer = 0
        Dim tmpParentID As Integer = 0
        Dim tmpPrevRow As DataRow

        tmpTitleCount = 0
        tmpParentID = 0
        tmpPTitleID = 0
        For Each tmpRow As DataRow In arrrows

            ' When the group changes, the finished count goes into the previous row, the last of
            ' its group. For rows (P1,T5),(P1,T5),(P2,T5), the second row gets 2, the third gets 1
            ' and the first keeps 0.
            If tmpRow("PersonalTitleID") <> tmpPTitleID OrElse tmpRow("ParentID") <> tmpParentID Then
                If tmpTitleCount > 0 Then
                    tmpPrevRow("TitleCount") = tmpTitleCount
                End If
                tmpTitleCount = 1
                tmpPTitleID = tmpRow("PersonalTitleID")
                tmpParentID = tmpRow("ParentID")

            Else
                tmpTitleCount += 1

            End If

            tmpPrevRow = tmpRow

        Next

        ' The loop never writes the final group's count, so it is written here.
        If tmpTitleCount > 0 Then
            tmpPrevRow("TitleCount") = tmpTitleCount
        End If

    End Sub

    Private Sub btnSettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSettings.Click
        ' Does nothing until node data has been loaded.
        If arrNodeData Is Nothing Then Exit Sub

        With New frmStaffChartPreviewSettings
            .arrNodeData = arrNodeData
            .ShowDialog()
        End With
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        BcOrganizationChart.Print("Spausdinimas")
    End Sub
End Class
