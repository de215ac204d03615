''' <summary>
''' Starts the core once per test run as BCHost does. The arguments parser drops every "/", so the
''' modules folder is given as "." with the test assemblies' folder as the current directory.
''' </summary>
Friend Module TestCore
    Private _MainUI As BCSystem2007.BCMainUI

    Friend Function MainUI() As BCSystem2007.BCMainUI
        If _MainUI Is Nothing Then
            Environment.CurrentDirectory = IO.Path.GetDirectoryName(GetType(TestCore).Assembly.Location)
            _MainUI = BCHost.Program.StartCore({"/S127.0.0.1", "/M.", "BC"})
        End If
        Return _MainUI
    End Function
End Module
