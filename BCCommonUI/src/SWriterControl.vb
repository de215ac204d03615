' Embeds an office suite Writer document window inside this WinForms control through the suite's
' COM automation bridge. Loading creates the service manager and desktop once, closes any earlier
' document, opens a blank or file-based document, takes the native handle of its container window
' and reparents it into the control with SetParent. OnResize then moves that window so its frame
' and caption fall outside the control's visible area. The methods share objServiceManager,
' Stardesktop, document and Wnd, so PreActivate must run before any property struct is built. Save
' exports the open document to a temporary docx file and returns that path.
Imports System.Runtime.InteropServices
Imports BCSystem2007

Public Class SWriterControl


    '
    ' iterface 
    '
    Public Declare Function FindWindow Lib "user32.dll" Alias "FindWindow" (ByVal strclassName As String, ByVal strWindowName As String) As Int32
    ''' <summary>
    ''' Turns the document's top-level window into a child of this control, so it is clipped to and
    ''' moves with the control.
    ''' </summary>
    Private Declare Function SetParent Lib "user32.dll" Alias "SetParent" (ByVal hWndChild As Int32, _
    ByVal hWndNewParent As Int32) As Int32

    Private Declare Function SetWindowPos Lib "user32.dll" Alias "SetWindowPos" _
    (ByVal hWnd As Integer, _
    ByVal hWndInsertAfter As Integer, _
    ByVal X As Integer, _
    ByVal Y As Integer, _
    ByVal cx As Integer, _
    ByVal cy As Integer, _
    ByVal uFlags As UInt32) As Boolean


    Private Declare Function MoveWindow Lib "user32.dll" _
   (ByVal hWnd As Integer, _
   ByVal X As Integer, _
   ByVal Y As Integer, _
   ByVal nWidth As Integer, _
   ByVal nHeight As Integer, _
   ByVal bRepaint As Boolean) As Boolean

    Private Declare Function DrawMenuBar Lib "user32.dll" _
           (ByVal hWnd As Integer) As Integer

    Private Declare Function GetMenuItemCount Lib "user32.dll" (ByVal hMenu As Integer) As Integer
    Private Declare Function GetSystemMenu Lib "user32.dll" _
       (ByVal hWnd As Integer, ByVal bRevert As Boolean) As Integer
    Private Declare Function RemoveMenu Lib "user32.dll" _
       (ByVal hMenu As Integer, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer

    Private Const MF_BYPOSITION = &H400
    Private Const MF_REMOVE = &H1000

    Private Const SWP_DRAWFRAME = &H20
    Private Const SWP_NOMOVE = &H2
    Private Const SWP_NOSIZE = &H1
    Private Const SWP_NOZORDER = &H4

    ''' <summary>
    ''' Created lazily by PreActivate and also used by both MakePropertyValue helpers, which fail
    ''' while it is Nothing.
    ''' </summary>
    Public objServiceManager As Object
    Public Stardesktop As Object
    ''' <summary>
    ''' Late-bound component. It is Nothing until a load succeeds and is cleared by CloseControl.
    ''' </summary>
    Public document
    Public Wnd As Integer = 0 'Openoffice OpusPage window id
    Public filename As String = Nothing 'dokumento pavadinimas bet koks
    Private tempDirPath As String = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData
    Private newTemplate As Boolean = False
    Private docType As Object = 0
    Private isVisible As Boolean = True

    Public Sub PreActivate()
        ' Only the first call connects. A failure is swallowed and leaves the field Nothing, so a
        ' later load fails inside its own Try, Wnd stays 0 and the "not found" message is shown.
        If objServiceManager Is Nothing Then '1.create the Service Managerw
            Try
                objServiceManager = CreateObject("com.sun.star.ServiceManager")
                '2.call createinstance to create the component and cast it to IDispatch
                Stardesktop = objServiceManager.createInstance("com.sun.star.frame.Desktop")
            Catch ex As Exception

            End Try
        End If
    End Sub

    Public Sub CloseControl()
        Try
            ' Errors from closing an absent or already closed document are ignored, and the
            ' reference is cleared either way.
            document.Close(True)
        Catch ex As Exception

        End Try
        document = Nothing
    End Sub

    Public Sub LoadXMLDocument(ByVal XML As Object)
        Try
            ' Opens a blank document first, so the XML is inserted into an empty range.
            LoadDocument("")
            document.Range().InsertXML(XML)
        Catch ex As Exception
            ' Late-bound calls often wrap the real error, so the inner exception is shown when
            ' present.
            BCMainUI.MessageError(String.Format("Klaida!{0}{0}{1}", vbCrLf, If(ex.InnerException, ex).ToString))
        End Try
    End Sub

    Public Sub LoadDocument(ExportUIO As ExportUIO)
        Try
            ' Stored docx bytes take priority. Plain Content only gets a warning and a blank
            ' document, and no content at all also gives a blank one.
            If Not ExportUIO.Fields.IsNull("ImageContent") Then
                Dim s = ExportUIO.PrepareContent(ExportUIO.Fields("ImageContent"), "docx", "")
                LoadDocument(s)
            ElseIf Not ExportUIO.Fields.IsNull("Content") Then
                BCMainUI.MessageError("Šis documentas nuskaitimas tik su MSWord!")
                LoadDocument("")
            Else
                LoadDocument("")
            End If
        Catch ex As Exception
            BCMainUI.MessageError(String.Format("Klaida!{0}{0}{1}", vbCrLf, ex.Message))
        End Try

    End Sub
    ''' <summary>
    ''' An empty name or a Nothing value leaves that field at its default. ("Hidden", False) sets
    ''' both, because a boxed False is not Nothing.
    ''' </summary>
    Private Function MakePropertyValue(Optional ByVal cName As String = "", Optional ByVal uValue As [Object] = Nothing) As Object
        Dim oStruct As Object

        oStruct = objServiceManager.Bridge_GetStruct("com.sun.star.beans.PropertyValue")
        If cName.Length > 0 Then oStruct.Name = cName
        If Not uValue Is Nothing Then oStruct.Value = uValue
        Return oStruct
    End Function

    Public Sub LoadDocument(ByVal t_filename As String)
        filename = t_filename
        PreActivate()
        Try
        Catch ex As Exception

        End Try
        If Not document Is Nothing Then
            Try
                document.Close(True)
            Catch ex As Exception

            End Try
            ' Clearing the handle forces the new document's window to be looked up below.
            Wnd = 0
        End If
        If Wnd = 0 Then ' is not search allready
            Dim cArgs() As Object
            ReDim cArgs(0)
            Try
                cArgs(0) = MakePropertyValue("Hidden", False)
                If t_filename.Length = 0 Then
                    ' An empty path opens a new Writer document from the factory URL in a new
                    ' frame. Otherwise the path is converted to a file URL first.
                    document = Stardesktop.loadComponentFromURL("private:factory/swriter", "_blank", 0, cArgs)
                Else
                    document = Stardesktop.loadComponentFromURL(ConvertPathToURL(t_filename), "_default", 0, cArgs)
                End If
                ' The handle is taken from the desktop's active frame, which is expected to be the
                ' one just opened.
                Dim ddocframe = Stardesktop.getActiveFrame
                Dim ddocwindow = ddocframe.GetContainerWindow
                Dim cArgs1 = New Object(-1) {}
                Wnd = ddocwindow.getWindowHandle(cArgs1, 1)

            Catch ex As Exception
            End Try
        End If
        ' Wnd is only looked up while it is 0. Once found, it is kept until a later load closes
        ' the previous document.
        If Wnd = 0 Then BCMainUI.MessageError("Can't set parent because ""Opusapp"" not found!") : Return

        SetParent(Wnd, Me.Handle.ToInt32)

        PrepareDocument()
        Try

            SetPosition()
            OnResize()
        Catch ex As Exception
            BCMainUI.MessageError(String.Format("Word activation error: {0}", ex.Message))
        End Try
        Try
        Catch ex As Exception

        End Try
        ' Hands focus back to the hosting container after embedding.
        Me.Parent.Focus()
    End Sub

    Private Shared Function ConvertPathToURL(strPath As String) As String
        Return "file:///" + strPath.Replace("\", "/").Replace(" ", "%20").Replace(":", "|")
    End Function
    Public Sub SetPosition()
        Try
            ' With NOMOVE, NOSIZE and NOZORDER set, the position, size and insert-after arguments
            ' are ignored, and only the frame is redrawn.
            SetWindowPos(Wnd, Me.Handle.ToInt32, 0, 0, Me.Bounds.Width, Me.Bounds.Height - 10, SWP_DRAWFRAME Or SWP_NOMOVE Or SWP_NOSIZE Or SWP_NOZORDER)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub PrepareDocument()
    End Sub

    Public Function Save() As String
        Dim args()
        Dim filename As String

        Try
            ReDim args(0)
            ' The filter name selects docx output for storeToURL.
            args(0) = MakePropertyValueN("FilterName", "MS Word 2007 XML")


            filename = ExportUIO.GetFileUniqueName("docx", "tmp", False)
            document.storeToURL(ConvertPathToURL(filename), args)

            Dim filenames = ConvertPathToURL(ExportUIO.GetFileUniqueName("docx", "tmp", False))
            document.storeToURL(filenames, args)
            ' The returned path is the first stored file. On any failure the user is told to retry
            ' and an empty string is returned.
            Save = filename
        Catch ex As Exception
            BCMainUI.MessageError(String.Format("Klaida įrašant SWriter dokumentą!{0}Bandykite dar kartą.{0}{1}", vbCrLf, ex.Message))
            Save = ""
        End Try
    End Function

    
    ''' <summary>
    ''' Unlike MakePropertyValue, this always sets both the name and the value.
    ''' </summary>
    Function MakePropertyValueN(ByVal cName, ByVal uValue) As Object
        Dim oStruct As Object
        oStruct = objServiceManager.Bridge_GetStruct("com.sun.star.beans.PropertyValue")
        oStruct.Name = cName
        oStruct.Value = uValue
        MakePropertyValueN = oStruct
    End Function


    Public Sub RestoreSWriter()
        Try
        Catch
        End Try

    End Sub

    ' Tuscia situacija

    '
    ' procedures
    '
    Private Sub OnResize()
        Dim bw As Integer = SystemInformation.Border3DSize.Width
        Dim bh As Integer = SystemInformation.Border3DSize.Height
        Dim ch As Integer = SystemInformation.CaptionHeight
        Dim ch2 As Integer = SystemInformation.ToolWindowCaptionHeight

        ' With 2 px borders and a 23 px caption, the window goes to (-6, -31) with size width+12
        ' by height+35. The caption and top border are hidden, and the right and bottom edges
        ' overhang by 6 and 4 px.
        MoveWindow(Wnd, -(3 * bw), -(4 * bh + ch), Me.Bounds.Width + 6 * bw, Me.Bounds.Height + ch + 6 * bh, True)
    End Sub

    ''' <summary>
    ''' Has the event-handler signature so it can be attached to events. It only forwards to the
    ''' layout routine.
    ''' </summary>
    Private Sub OnResize(ByVal sender As Object, ByVal e As System.EventArgs)
        OnResize()
    End Sub

    Public Sub RestoreCommandBars()
        Try

        Catch ex As Exception

        End Try
    End Sub
    ' Baigta tuscia situacija

    Public Event WordContextMenuAdded(ByVal sender As Object, ByVal e As ContextMenuAddedEventArgs)

    Private Sub AddContextMenu()
        Try

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Re-fits the embedded window each time the control changes size.
    ''' </summary>
    Private Sub SWriterControl_Resize(sender As System.Object, e As System.EventArgs) Handles MyBase.Resize
        OnResize()

    End Sub
End Class
