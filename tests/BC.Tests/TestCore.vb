''' <summary>
''' Starts the core once per test run as BCHost does (core, log-in, modules). The arguments parser drops every
''' "/", so the modules folder is given as "." with the test assemblies' folder as the current directory.
''' </summary>
Friend Module TestCore
    ''' <summary>The database stand-in (stubs/BCSqlServer) with its settings' log-in.</summary>
    Friend Const ConnectionString As String = "Data Source=127.0.0.1;Initial Catalog=BC;User ID=sa;Password=bc;MultipleActiveResultSets=True"
    Private _MainUI As BCSystem2007.BCMainUI
    Private _Connection As SqlClient.SqlConnection

    Friend Function MainUI() As BCSystem2007.BCMainUI
        If _MainUI Is Nothing Then
            ' The program's own language: views apply other cultures' resources at load.
            Globalization.CultureInfo.DefaultThreadCurrentUICulture = New Globalization.CultureInfo("lt-LT")
            Environment.CurrentDirectory = IO.Path.GetDirectoryName(GetType(TestCore).Assembly.Location)
            _MainUI = BCHost.Program.StartCore({"/S127.0.0.1", "/M.", "BC"})
            ' As BCHost: the modules' DllHeaders after the log-in, as their registrations check the user's permissions.
            LogIn()
            _MainUI.Inicialize()
        End If
        Return _MainUI
    End Function

    Friend Function LoggedIn() As BCSystem2007.BCMainUI
        MainUI()
        LogIn()
        Return _MainUI
    End Function

    ''' <summary>
    ''' Behind the log-in, which the licence check refuses on the stand-in: the main connection that
    ''' Authorize would open, and the user's row that it reads.
    ''' </summary>
    Private Sub LogIn()
        If _Connection Is Nothing Then
            _Connection = New SqlClient.SqlConnection(ConnectionString)
            _Connection.Open()
        End If
        BCSystem2007.BCSystem.BCSettings.UserSettings.Name = "sa"
        BCSystem2007.BCMainUI.SetSQLConnection(_Connection, ConnectionString)
        BCSystem2007.BCSystem.BCSettings.UserSettings.Row = _MainUI.Properties("DOMain_GetUserInfo", "'sa'").Row
        ' The firm's row and its base currency, which Authorize reads before the licence check.
        With BCSystem2007.BCSystem.BCSettings.ApplicationSettings
            .MyCompanyInfo = _MainUI.Properties("BC_A_GetAuthorizedFirm").Row
            .BaseCurrency = .MyCompanyInfo("BaseCurrency").ToString
            .BaseCurrencyID = CInt(.MyCompanyInfo("BaseCurrencyID"))
        End With
    End Sub

    ''' <summary>Pumps the window messages until the condition holds (background fills come back through Invoke).</summary>
    Friend Sub WaitUntil(ByVal Condition As Func(Of Boolean), Optional ByVal Seconds As Integer = 20)
        Dim Until As Date = Now.AddSeconds(Seconds)
        While Not Condition() AndAlso Now < Until
            Application.DoEvents()
            Threading.Thread.Sleep(5)
        End While
        Application.DoEvents()
    End Sub

    ''' <summary>A control of a view by its name.</summary>
    Friend Function Find(Of T As Control)(ByVal Parent As Control, ByVal Name As String) As T
        Return CType(Parent.Controls.Find(Name, True)(0), T)
    End Function

    ''' <summary>New, pressed on a type card shown with the printing templates group O00050001, empties that selector.</summary>
    Friend Sub NewEmptiesThePrintingTemplatesGroup(ByVal View As Control)
        Dim Printing As BCViews.txtSelect = Find(Of BCViews.txtSelect)(View, "txtSTemplatesGroup")
        Xunit.Assert.Equal("O00050001", Printing.SelectedOIDR)
        Find(Of Button)(View, "btnNew").PerformClick()
        Xunit.Assert.Equal(String.Empty, Printing.SelectedOIDR)
    End Sub

    ''' <summary>The first node with the given text in a tree.</summary>
    Friend Function NodeByText(ByVal Nodes As TreeNodeCollection, ByVal Text As String) As TreeNode
        For Each Node As TreeNode In Nodes
            If Node.Text = Text Then Return Node
            Dim Child As TreeNode = NodeByText(Node.Nodes, Text)
            If Child IsNot Nothing Then Return Child
        Next
        Return Nothing
    End Function

    ''' <summary>A Word file with one paragraph of text.</summary>
    Friend Function WordFile(ByVal Text As String) As Byte()
        Using Stream As New IO.MemoryStream
            Using Doc = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Create(Stream, DocumentFormat.OpenXml.WordprocessingDocumentType.Document)
                Doc.AddMainDocumentPart().Document = New DocumentFormat.OpenXml.Wordprocessing.Document(New DocumentFormat.OpenXml.Wordprocessing.Body(
                    New DocumentFormat.OpenXml.Wordprocessing.Paragraph(New DocumentFormat.OpenXml.Wordprocessing.Run(New DocumentFormat.OpenXml.Wordprocessing.Text(Text)))))
            End Using
            Return Stream.ToArray
        End Using
    End Function

    ''' <summary>A Word template whose one table row holds Text.</summary>
    Friend Function WordTableFile(ByVal Text As String) As Byte()
        Using Stream As New IO.MemoryStream
            Using Doc = DocumentFormat.OpenXml.Packaging.WordprocessingDocument.Create(Stream, DocumentFormat.OpenXml.WordprocessingDocumentType.Document)
                Doc.AddMainDocumentPart().Document = New DocumentFormat.OpenXml.Wordprocessing.Document(New DocumentFormat.OpenXml.Wordprocessing.Body(
                    New DocumentFormat.OpenXml.Wordprocessing.Table(New DocumentFormat.OpenXml.Wordprocessing.TableRow(New DocumentFormat.OpenXml.Wordprocessing.TableCell(
                    New DocumentFormat.OpenXml.Wordprocessing.Paragraph(New DocumentFormat.OpenXml.Wordprocessing.Run(New DocumentFormat.OpenXml.Wordprocessing.Text(Text))))))))
            End Using
            Return Stream.ToArray
        End Using
    End Function

    ''' <summary>A Word template of the object type FOID, saved as "Naujas Word šablonas" saves one; returns its row in that
    ''' type's templates folder.</summary>
    Friend Function WordTemplate(ByVal FOID As String, ByVal Name As String, ByVal Content As Byte()) As DataRow
        Dim Export As BCSystem2007.BCObjectUIO = LoggedIn.GetObjectUI("O0005000")
        Dim Template As BCSystem2007.BCObjectUIO = Export.GetBCObject(String.Empty)
        With Template.Row
            .Item("FOID") = FOID : .Item("TYPE") = BCCommonUI.ExportUIO.conTypeWordTemplate : .Item("Name") = Name : .Item("ImageContent") = Content
        End With
        Xunit.Assert.Equal(0, Template.Save().ErrCode)
        Dim Folder As DataRow = Export.GetBCObjectList(FOID & "Templ").Table.Select("OIDR = 'O0005000T'")(0)
        Return Export.GetBCObjectList(CStr(Folder("OIDR")), Folder).Table.Select(String.Format("Preview = '{0}'", Name))(0)
    End Function
End Module
