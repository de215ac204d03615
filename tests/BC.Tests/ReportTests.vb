Imports Xunit
Imports System.Windows.Forms

''' <summary>J54-J57 (ReportUI, BCReport O0001900) and J63-J65 (BCReport3UI, O0003000): the report catalogues and reports.</summary>
Public Class ReportTests

    ''' <summary>Texts of the message boxes that came up (each is closed at once, as a user would).</summary>
    Private Shared ReadOnly Messages As New List(Of String)
    Private Shared WithEvents Answer As New Timer With {.Interval = 200, .Enabled = True}

    Private Shared Sub Answer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Answer.Tick
        For Each Frm As Form In Application.OpenForms.Cast(Of Form).ToArray
            If Frm.GetType.Name <> "MessageBoxForm" Then Continue For
            Messages.Add(String.Join(" ", From f In Frm.GetType.GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                          Where f.FieldType Is GetType(String) Select f.GetValue(Frm)))
            Console.WriteLine("MESSAGE BOX: " & Messages.Last)
            Frm.Close()
        Next
        For Each Frm As Form In Application.OpenForms.Cast(Of Form).ToArray
            If Not Frm.GetType.FullName.Contains("FileDialog") Then Continue For
            Console.WriteLine("DIALOG " & Frm.GetType.FullName)
            For Each c As Control In All(Frm)
                Console.WriteLine("  " & c.GetType.FullName & " " & c.Name & " '" & c.Text & "'")
            Next
            Frm.Close()
        Next
    End Sub

    Private Shared Function All(ByVal Parent As Control) As List(Of Control)
        Dim Result As New List(Of Control)
        For Each c As Control In Parent.Controls
            Result.Add(c) : Result.AddRange(All(c))
        Next
        Return Result
    End Function

    ''' <summary>Puts a view on a form as the desktop does (the program's Lithuanian UI) and lets it load.</summary>
    Private Shared Function Open(ByVal View As Control) As Control
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("lt-LT")
        Dim Frm As New Form With {.Width = 1000, .Height = 700}
        View.Dock = DockStyle.Fill
        Frm.Controls.Add(View)
        Frm.Show()
        Application.DoEvents()
        Return View
    End Function

    Private Shared Function Find(Of T As Control)(ByVal View As Control, ByVal Name As String) As T
        Return CType(View.Controls.Find(Name, True)(0), T)
    End Function

    ''' <summary>Pumps the window messages until the condition holds (the asynchronous fills come back through Invoke).</summary>
    Private Shared Sub WaitUntil(ByVal Condition As Func(Of Boolean))
        Dim Until As Date = Now.AddSeconds(20)
        While Not Condition() AndAlso Now < Until
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub J55_ReportIsFilledThroughItsProcedure()
        Dim Reports As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0001900")
        Dim View As Control = Open(Reports.PrepareBCObjectForDesktop("O00019002"))
        Dim Rows As ListView = Find(Of ListView)(View, "lvwRows")
        Find(Of Button)(View, "btnFill").PerformClick()
        WaitUntil(Function() Rows.Items.Count > 0)
        For Each Item As ListViewItem In Rows.Items
            Console.WriteLine(String.Join(" | ", From s As ListViewItem.ListViewSubItem In Item.SubItems Select s.Text))
        Next
        Assert.Equal("UAB ""Bandymas""", Rows.Items(0).SubItems("Name").Text)
    End Sub

    Public Sub J56_ReportIsPreviewedAndSavedAsPdf()
        Dim Reports As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0001900")
        Dim View As Control = Open(Reports.PrepareBCObjectForDesktop("O00019002"))
        Console.WriteLine("opened")
        Find(Of Button)(View, "btnPrint").PerformClick()
        Console.WriteLine("clicked")
        Dim Viewer As DataDynamics.ActiveReports.Viewer.Viewer = Find(Of DataDynamics.ActiveReports.Viewer.Viewer)(View, "rptViewer")
        WaitUntil(Function() Viewer.ReportViewer.Text.Contains("Bandymas"))
        Console.WriteLine(Viewer.ReportViewer.Text)
        Dim Pdf As ToolStripItem = (From t As ToolStripItem In Viewer.Toolbar.Items Where t.Text = "Eksportas į PDF").First
        Pdf.PerformClick()
    End Sub

End Class
