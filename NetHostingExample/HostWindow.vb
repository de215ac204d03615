Imports NetHosting
Imports NetHostingVisualElement

''' <summary>
''' The host's window: a tab per object on the desktop (each a BCDesktop), the log of calls, answers and
''' events, and a line where a wrapper entry point is typed with its arguments, e.g.
''' PutBCObjectToDesktop O40004001 or ShowBCSelect O4000400 "Automobiliai" "" "" "".
''' </summary>
Public Class HostWindow
    Inherits Form

    Private WithEvents Wrapper As New WrapperSyroLix2008
    Private ReadOnly Desktop As New TabControl With {.Dock = DockStyle.Fill}
    Private ReadOnly Log As New TextBox With {.Dock = DockStyle.Bottom, .Multiline = True, .Height = 150, .ScrollBars = ScrollBars.Vertical, .ReadOnly = True}
    Private WithEvents CommandLine As New TextBox With {.Dock = DockStyle.Bottom}
    Private Icons As Integer

    Public Sub New()
        Text = "NetHosting example"
        Size = New Size(1024, 700)
        Controls.Add(Desktop)
        Controls.Add(CommandLine)
        Controls.Add(Log)
        ' The host's main form, which the modules show their dialogs and wait cursor on.
        BCSystem2007.BCMainUI.BCInterface = Me
    End Sub

    ''' <summary>
    ''' The host's start: settings, the two initialise phases, the log-in. The licence check in
    ''' ConnectToSource stays in force: its answer (empty when logged in) is returned.
    ''' </summary>
    Public Function Start(ByVal Settings As List(Of KeyValuePair(Of String, String))) As String
        For Each Setting In Settings
            Wrapper.SetBCSetting(Setting.Key, Setting.Value)
        Next
        Write("InicializeBegin", Wrapper.InicializeBegin())
        Write("InicializeEnd", Wrapper.InicializeEnd())
        Write("icons", Icons)
        Dim Answer As String = Wrapper.ConnectToSource()
        Write("ConnectToSource", Answer)
        Return Answer
    End Function

    ''' <summary>A typed command: the entry point's name and its arguments (quoted where they hold spaces).</summary>
    Public Sub Run(ByVal Command As String)
        Try
            Dim Parser As New FileIO.TextFieldParser(New IO.StringReader(Command)) With {.HasFieldsEnclosedInQuotes = True}
            Parser.SetDelimiters(" ")
            Dim Words() As String = Parser.ReadFields
            Write(Command, CallByName(Wrapper, Words(0), CallType.Method, Words.Skip(1).Cast(Of Object).ToArray))
        Catch ex As Exception
            Write(Command, ex.Message)
        End Try
    End Sub

    Private Sub CommandLine_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles CommandLine.KeyDown
        If e.KeyCode <> Keys.Enter Then Return
        Run(CommandLine.Text)
        CommandLine.Clear()
    End Sub

    Private Sub Write(ByVal What As String, ByVal Answer As Object)
        Log.AppendText(String.Format("{0} -> {1}{2}", What, Answer, vbCrLf))
        Console.WriteLine("{0} -> {1}", What, Answer)
    End Sub

    ''' <summary>Every object this host opens is a .NET one.</summary>
    Private Sub Wrapper_IsInicializedNETObject(ByVal OIDR As String, ByRef IsInicializedNETObject As Boolean) Handles Wrapper.IsInicializedNETObject
        IsInicializedNETObject = True
    End Sub

    ''' <summary>A new tab with a BCDesktop given the wrapper, which docks the wrapper's FormToDesktop.</summary>
    Private Sub Wrapper_AddBCObjectToDesktop(ByVal OIDR As String, ByVal OType As String, ByVal Preview As String) Handles Wrapper.AddBCObjectToDesktop
        Write("AddBCObjectToDesktop", String.Join(" | ", OIDR, OType, Preview))
        If Wrapper.FormToDesktop Is Nothing Then Return
        Dim Page As New TabPage(If(Preview.Length > 0, Preview, OIDR)) With {.Name = OIDR}
        Dim View As New BCDesktop With {.Dock = DockStyle.Fill}
        Page.Controls.Add(View)
        Desktop.TabPages.Add(Page)
        View.WrapperSyroLix2008 = Wrapper
        Desktop.SelectedTab = Page
    End Sub

    Private Sub Wrapper_RemoveBCObjectFromDesktop(ByVal OIDR As String, ByVal Force As Boolean) Handles Wrapper.RemoveBCObjectFromDesktop
        Write("RemoveBCObjectFromDesktop", OIDR)
        Dim Page As TabPage = Desktop.TabPages(OIDR)
        If Page IsNot Nothing AndAlso (Force OrElse CType(Page.Controls(0), BCDesktop).QueryRemove) Then Desktop.TabPages.Remove(Page)
    End Sub

    Private Sub Wrapper_RefreshObjectOnDesktop(ByVal OIDR As String) Handles Wrapper.RefreshObjectOnDesktop
        Write("RefreshObjectOnDesktop", OIDR)
    End Sub

    Private Sub Wrapper_FormLoaded(ByVal OIDR As String) Handles Wrapper.FormLoaded
        Write("FormLoaded", OIDR)
    End Sub

    ''' <summary>The host keeps the pictures in its own image lists; here they are only counted.</summary>
    Private Sub Wrapper_AddPictureToImageList(ByVal Key As String, ByVal Image16 As stdole.IPictureDisp, ByVal Image32 As stdole.IPictureDisp) Handles Wrapper.AddPictureToImageList
        Icons += 1
    End Sub

End Class
