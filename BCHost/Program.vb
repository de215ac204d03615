''' <summary>
''' The start: creates the core from the command line (/S&lt;server&gt; /M&lt;modules folder&gt; &lt;database&gt;,
''' plus /U&lt;user&gt; /P&lt;password&gt; for the log-in), logs in, loads the modules and shows the desktop.
''' </summary>
Public Module Program

    <STAThread()>
    Public Sub Main(ByVal args() As String)
        Application.EnableVisualStyles()
        Dim UserName As String = Nothing
        Dim UserPassword As String = Nothing
        Dim CoreArgs As New List(Of String)
        For Each arg As String In args
            If arg.StartsWith("/U", StringComparison.OrdinalIgnoreCase) Then
                UserName = arg.Substring(2)
            ElseIf arg.StartsWith("/P", StringComparison.OrdinalIgnoreCase) Then
                UserPassword = arg.Substring(2)
            Else
                CoreArgs.Add(arg)
            End If
        Next
        Dim MainUI As BCSystem2007.BCMainUI = StartCore(CoreArgs.ToArray)

        If UserName Is Nothing Then UserName = InputBox("Vartotojas", "BC")
        If UserPassword Is Nothing Then UserPassword = InputBox("Slaptažodis", "BC")
        Dim Result As BCSystem2007.AuthorizeResult = MainUI.Authorize(UserName, UserPassword)
        If Result.ErrCode <> 0 Then
            MessageBox.Show(Result.ErrDescription, "BC", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        ' The modules' DllHeaders, behind the log-in: their registrations check the user's permissions.
        MainUI.Inicialize()
        Application.Run(New MainWindow(MainUI))
    End Sub

    ''' <summary>
    ''' Creates the core from the command line and gives it the image lists that the modules' icons go to
    ''' (Inicialize, after the log-in, loads the modules' DllHeaders).
    ''' </summary>
    Public Function StartCore(ByVal args() As String) As BCSystem2007.BCMainUI
        Dim BCSystem As New BCSystem2007.BCSystem(args)
        Dim MainUI As BCSystem2007.BCMainUI = BCSystem2007.BCSystem.MainUI
        MainUI.ImageList16 = New ImageList With {.ColorDepth = ColorDepth.Depth32Bit}
        MainUI.ImageList32 = New ImageList With {.ColorDepth = ColorDepth.Depth32Bit, .ImageSize = New Size(32, 32)}
        BCSystem2007.BCMainUI.IList16 = MainUI.ImageList16
        BCSystem2007.BCMainUI.IList32 = MainUI.ImageList32
        AddHandler MainUI.AddImageToContainer, AddressOf MainUI_AddImageToContainer
        Return MainUI
    End Function

    Private Sub MainUI_AddImageToContainer(ByVal Key As String, ByVal Image16 As Icon, ByVal Image32 As Icon)
        BCSystem2007.BCSystem.MainUI.ImageList16.Images.Add(Key, Image16)
        BCSystem2007.BCSystem.MainUI.ImageList32.Images.Add(Key, If(Image32, Image16))
    End Sub

End Module
