''' <summary>
''' The legacy host's part, no more: it drives NetHosting.WrapperSyroLix2008 as that COM host does and
''' shows each view the wrapper hands over (FormToDesktop) in a NetHostingVisualElement.BCDesktop.
''' Command line: /S&lt;server&gt; &lt;database&gt; /M&lt;modules folder&gt; /U&lt;user&gt; /P&lt;password&gt;, /X&lt;command&gt;
''' (typed at start, any number).
''' </summary>
Public Module Program

    <STAThread()>
    Public Sub Main(ByVal args() As String)
        Application.EnableVisualStyles()
        Dim Settings As New List(Of KeyValuePair(Of String, String))
        Dim Commands As New List(Of String)
        For Each arg As String In args
            Select Case Left(arg, 2).ToUpper
                Case "/S" : Settings.Add(New KeyValuePair(Of String, String)("ServerName", arg.Substring(2)))
                Case "/M" : Settings.Add(New KeyValuePair(Of String, String)("ModulesRootPath", arg.Substring(2)))
                Case "/U" : Settings.Add(New KeyValuePair(Of String, String)("User", arg.Substring(2)))
                Case "/P" : Settings.Add(New KeyValuePair(Of String, String)("Password", arg.Substring(2)))
                Case "/X" : Commands.Add(arg.Substring(2))
                Case Else : Settings.Add(New KeyValuePair(Of String, String)("Database", arg))
            End Select
        Next
        Dim Window As New HostWindow
        Window.Show()
        ' A refused log-in (the licence check) ends the try, as in BCHost.
        If Window.Start(Settings).Length > 0 Then Return
        For Each Command As String In Commands
            Window.Run(Command)
        Next
        Application.Run(Window)
    End Sub

End Module
