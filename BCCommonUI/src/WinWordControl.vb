Imports System.IO
Imports Word = Microsoft.Office.Interop.Word

Public Class ValidDocumentException
    Inherits Exception
    Public Sub New()
        MyBase.New()
    End Sub

End Class

Public Class WordInstanceException
    Inherits Exception
    Public Sub New()
        MyBase.New()
    End Sub
End Class

Public Class DocumentInstanceException
    Inherits Exception
    Public Sub New()
        MyBase.New()
    End Sub
End Class

''' <summary>
''' Passes Word's Text command bar and the text-code popup to WordContextMenuAdded subscribers so
''' they can add items.
''' </summary>
Public Class ContextMenuAddedEventArgs
    Inherits EventArgs

    Dim _CommandBar As Microsoft.Office.Core.CommandBar

    Dim _CommandBarPopup As Microsoft.Office.Core.CommandBarPopup

    Public Property CommandBar() As Microsoft.Office.Core.CommandBar
        Get
            Return _CommandBar
        End Get
        Set(ByVal Value As Microsoft.Office.Core.CommandBar)
            _CommandBar = Value
        End Set
    End Property

    Public Property CommandBarPopup() As Microsoft.Office.Core.CommandBarPopup
        Get
            Return _CommandBarPopup
        End Get
        Set(ByVal Value As Microsoft.Office.Core.CommandBarPopup)
            _CommandBarPopup = Value
        End Set
    End Property

End Class

Partial Public Class WinWordControl
    Inherits System.Windows.Forms.UserControl

    <System.Runtime.InteropServices.DllImport("user32.dll")> Public Shared Function FindWindow(ByVal strclassName As String, ByVal strWindowName As String) As Integer
    End Function 'FindWindow

    <System.Runtime.InteropServices.DllImport("user32.dll")> Private Shared Function SetParent(ByVal hWndChild As Integer, ByVal hWndNewParent As Integer) As Integer
    End Function 'SetParent
    ' Description:
    ' Changes the size, position, and Z order of a child, pop-up, or top-level window. These windows are ordered according to their appearance on the screen
    ' Parameters:
    ' hWnd 
    ' Handle to the window. 
    ' hWndInsertAfter 
    ' Handle to the window to precede the positioned window in the Z order. This parameter must be a window handle or one of the following values.
    ' X 
    ' Specifies the new position of the left side of the window. 
    ' Y 
    ' Specifies the new position of the top of the window. 
    ' cx 
    ' Specifies the new width of the window. 
    ' cy 
    ' Specifies the new height of the window. 
    ' uFlags 
    ' Specifies the window size and position. This parameter can be one or more of the values listed below. 
    <System.Runtime.InteropServices.DllImport("user32.dll")> Private Shared Function SetWindowPos(ByVal hWnd As Integer, ByVal hWndInsertAfter As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal uFlags As UInteger) As Boolean
    End Function 'SetWindowPos


    <System.Runtime.InteropServices.DllImport("user32.dll")> Private Shared Function MoveWindow(ByVal hWnd As Integer, ByVal X As Integer, ByVal Y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal bRepaint As Boolean) As Boolean
    End Function 'MoveWindow
    <System.Runtime.InteropServices.DllImport("user32.dll")> Private Shared Function DrawMenuBar(ByVal hWnd As Integer) As Integer
    End Function 'DrawMenuBar

    <System.Runtime.InteropServices.DllImport("user32.dll")> Private Shared Function GetMenuItemCount(ByVal hMenu As Integer) As Integer
    End Function 'GetMenuItemCount

    <System.Runtime.InteropServices.DllImport("user32.dll")> Private Shared Function GetSystemMenu(ByVal hWnd As Integer, ByVal bRevert As Boolean) As Integer
    End Function 'GetSystemMenu

    <System.Runtime.InteropServices.DllImport("user32.dll")> Private Shared Function RemoveMenu(ByVal hMenu As Integer, ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer
    End Function 'RemoveMenu
    Const MF_BYPOSITION As Integer = &H400

    Const MF_REMOVE As Integer = &H1000


    Const SWP_DRAWFRAME As Integer = 32
    Const SWP_NOMOVE As Integer = 2
    Const SWP_NOSIZE As Integer = 1
    Const SWP_NOZORDER As Integer = 4

    Public Event DocumentChanged()

    Public ReadOnly Property ActiveDocument() As Word.Document
        Get
            Return document
        End Get
    End Property

    Public document As Word.Document

    Public wd As Word.ApplicationClass = Nothing
    Public wordWnd As Integer = 0
    Public filename As String = Nothing

    Private deactivateevents As Boolean = False

    Dim tempDirPath As String = My.Computer.FileSystem.SpecialDirectories.AllUsersApplicationData
    Dim borderWidth As Integer = SystemInformation.Border3DSize.Width
    Dim borderHeight As Integer = SystemInformation.Border3DSize.Height
    Dim captionHeight As Integer = SystemInformation.CaptionHeight
    Dim statusHeight As Integer = SystemInformation.ToolWindowCaptionHeight
    Dim newTemplate As Boolean = False
    Dim docType As Object = 0
    Dim isVisible As Boolean = True

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

    Public Sub PreActivate()
        'Activate Word
        If wd Is Nothing Then
            ' Word is started only once, and later calls reuse the same instance.
            wd = New Word.ApplicationClass()
        End If
    End Sub

    'Close the control
    Public Sub CloseControl()
        Dim missing As Object = Nothing
        Dim [false] As Object = False
        Try
            ' This must be set before Close so OnClose lets the close go through. If Close or Quit
            ' throws, the flag stays True.
            deactivateevents = True

            If document IsNot Nothing Then
                document.Close(missing, missing, missing)
            End If
            If wd IsNot Nothing Then
                wd.Quit([false], missing, missing)
            End If
            deactivateevents = False
        Catch e As Exception
            Dim s As String = e.Message
        End Try

        wd = Nothing
        wordWnd = 0
        document = Nothing

        wd = Nothing
        wordWnd = 0
        document = Nothing
        ' Dropping the references and then collecting lets the runtime release the COM wrappers
        ' that keep Word alive. DoEvents on both sides lets pending window messages run.
        System.Windows.Forms.Application.DoEvents()
        System.GC.Collect()
        System.Windows.Forms.Application.DoEvents()

    End Sub

    ' This event is raised when a document is closed.
    Private Sub OnClose(ByVal doc As Word.Document, ByRef cancel As Boolean)
        ' Cancels every close unless deactivateevents is set. CloseControl sets it only around its
        ' own Close and Quit calls.
        If (Not deactivateevents) Then
            cancel = True
        End If
    End Sub


    ' This event is raised when a document is opened.
    Private Sub OnOpenDoc(ByVal doc As Word.Document)
        OnNewDoc(doc)
    End Sub

    ' This event is raised when a document is created.
    Private Sub OnNewDoc(ByVal doc As Word.Document)
    End Sub

    ' This event is raised when Microsoft Word is closed.
    Private Sub OnQuit()
    End Sub

    ' This event is raised when the document is changed.
    Private Sub OnDocumentChanged()
    End Sub

    ''' <summary>
    ''' Opens the file in Word; an empty name gives a new document, saved at once to a temporary .docx so that filename
    ''' always names a file (as WinExcelControl.LoadWorkbook does). Written from its callers.
    ''' </summary>
    Public Sub LoadDocument(ByVal t_filename As String)
        filename = t_filename
        PreActivate()
        deactivateevents = True
        If document IsNot Nothing Then document.Close()
        deactivateevents = False
        If filename.Length = 0 Then
            document = wd.Documents.Add()
            filename = ExportUIO.GetFileUniqueName("docx", "tmp", True)
            document.SaveAs(filename, 12)
        Else
            document = wd.Documents.Open(filename)
        End If
        wd.Visible = isVisible
        PrepareDocument()
    End Sub

    Public Sub LoadXMLDocument(XML As Object)
        Try
            ' InsertXML works on the document set by this call, so that call must come first.
            LoadDocument(String.Empty)
            document.Range.InsertXML(CStr(XML))
        Catch ex As Exception
            BCSystem2007.BCMainUI.MessageError(String.Format("Klaida!{0}{0}{1}", vbNewLine, If(ex.InnerException, ex).ToString))
        End Try

    End Sub

    Public Sub LoadDocument(ExportUIO As ExportUIO)
        Try
            ' ImageContent, stored as .docx, takes precedence over Content. With neither present,
            ' a blank document is loaded.
            If Not ExportUIO.Row.IsNull("ImageContent") Then
                LoadDocument(ExportUIO.PrepareContent(ExportUIO.Fields("ImageContent"), "docx", ""))
            ElseIf Not ExportUIO.Row.IsNull("Content") Then
                If ExportUIO.Row("TYPE").ToString.EndsWith("RTF") Then
                    LoadDocument(ExportUIO.PrepareContent(ExportUIO.Fields("Content").ToString, "rtf", ""))
                    ' The row is retyped from RTF to WORD because the content will be saved back
                    ' as .docx.
                    ExportUIO.Row("TYPE") = ExportUIO.Row("TYPE").ToString.Replace("RTF", "WORD")
                Else
                    ' Non-RTF Content is treated as Word XML.
                    LoadXMLDocument(ExportUIO.Fields("Content"))
                End If
            Else
                LoadDocument(String.Empty)
            End If
        Catch ex As Exception
            BCSystem2007.BCMainUI.MessageInformation(ex.Message)
        End Try

    End Sub

    ' Set the positions of the word application to the control rectangle.
    Public Sub SetWordPosition()
        Try
            ' With SWP_NOMOVE and SWP_NOSIZE set, the position and size arguments are ignored, and
            ' SWP_NOZORDER makes the insert-after handle ignored too. Only SWP_DRAWFRAME takes
            ' effect, so this call just redraws Word's frame.
            SetWindowPos(wordWnd, Me.Handle.ToInt32(), -3 * borderWidth, -4 * borderHeight - captionHeight, Me.Bounds.Width + 6 * borderWidth, Me.Bounds.Height + captionHeight + 6 * borderHeight, SWP_NOZORDER Or SWP_DRAWFRAME Or SWP_NOMOVE Or SWP_NOSIZE)
        Catch ex As Exception
            BCSystem2007.BCMainUI.MessageInformation(ex.Message)
        End Try
    End Sub

    Private Sub PrepareDocument()
        Try
            ' Failures here are ignored so that command bar setup and the context menu still run.
            wd.ActiveWindow.DisplayRightRuler = False
            wd.ActiveWindow.DisplayScreenTips = False
            wd.ActiveWindow.DisplayVerticalRuler = False
        Catch ex As Exception
        End Try
        Dim count As Integer = wd.ActiveWindow.Application.CommandBars.Count
        For i As Integer = 1 To count
            Try
                Dim name As String = (wd.ActiveWindow.Application.CommandBars(i).Name)
                ' Disables the first two Standard controls and the whole Menu Bar.
                ' RestoreCommandBars re-enables exactly the same items, so the two must be changed
                ' together. A failure on one bar is reported and the loop goes on.
                If name = "Standard" Then
                    Dim controlcount As Integer = (wd.ActiveWindow.Application.CommandBars(i).Controls.Count)
                    For j As Integer = 1 To 2
                        wd.ActiveWindow.Application.CommandBars(i).Controls(j).Enabled = False
                    Next
                End If
                If name = "Menu Bar" Then
                    wd.ActiveWindow.Application.CommandBars(i).Enabled = False
                End If
                name = String.Empty
            Catch ex As Exception
                BCSystem2007.BCMainUI.MessageError(ex.ToString)
            End Try
        Next

        AddContextMenu()
    End Sub

    'Save the document and return the path of a copy in the .docx format.
    Public Function Save() As String
        Try
            ' Word's SaveFormat values 12 and 13 are the .docx and .docm formats, so those
            ' documents are saved in place. Any other format is converted by SaveAs to 12, which
            ' is .docx.
            If document.SaveFormat = 12 OrElse document.SaveFormat = 13 Then
                document.Save()
            Else
                Try
                    ' RTF and .doc sources get a new .docx temp name so the converted file does
                    ' not overwrite the source. A filename of Nothing throws here and is reported
                    ' by the inner handler.
                    If filename.EndsWith("rtf") OrElse filename.EndsWith("doc") Then
                        filename = ExportUIO.GetFileUniqueName("docx", "tmp", False)
                    End If
                    document.SaveAs(filename, 12)
                Catch ex As Exception
                    BCSystem2007.BCMainUI.MessageError(String.Format("Klaida įrašant Word dokumentą(XML formatas)!{0}Bandykite dar kartą.{0}{1}", vbNewLine, ex.Message))
                    Return String.Empty
                End Try
            End If
            ' The caller gets a separate copy rather than the file Word keeps open, under a name of
            ' its own: where the open file is not locked, GetFileUniqueName would delete it and give
            ' its name back. An empty string is returned on any failure.
            Dim DocPath As String = ExportUIO.GetFileUniqueName("docx", Path.GetFileNameWithoutExtension(filename) & "_", False)
            File.Copy(filename, DocPath)
            Return DocPath
        Catch ex As Exception
            BCSystem2007.BCMainUI.MessageError(String.Format("Klaida įrašant Word dokumentą!{0}Bandykite dar kartą.{0}{1}", vbNewLine, ex.Message))
            Return String.Empty
        End Try


    End Function 'Save

    Public Sub RestoreWord()
        Try
            Dim count As Integer = wd.ActiveWindow.Application.CommandBars.Count
            For i As Integer = 1 To count
                Try
                    wd.ActiveWindow.Application.CommandBars(i).Enabled = True
                Catch
                End Try
            Next
        Catch
        End Try

    End Sub

    'Resize the application window
    Public Sub ResizeWord()
        Try
            ' Word's window is made larger than the control and shifted up and left, so its border
            ' and caption fall outside the visible area. For example, with 2-pixel 3D borders, a
            ' caption height of 23 and a 440x336 control, the window goes to (-6, -31) with size
            ' 452x371.
            MoveWindow(wordWnd, -3 * borderWidth, -4 * borderHeight - captionHeight, Me.Bounds.Width + 6 * borderWidth, Me.Bounds.Height + captionHeight + 6 * borderHeight, True)
        Catch ex As Exception

        End Try
    End Sub

    'Event handler for resizing this control
    Private Sub OnResize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ResizeWord()
    End Sub

    'Force Word to resize
    Public Sub ForceResize()
        Try
            Dim width As Integer = Me.Width
            ' The width is halved and then restored so the size really changes and Word relayouts.
            ' If there is no Parent, the exception is swallowed and nothing resizes.
            Me.Width = CInt((Me.Parent.Width / 2))
            ResizeWord()
            Me.Width = width
            ResizeWord()
        Catch ex As Exception
        End Try
    End Sub

    Public Sub RestoreCommandBars()
        Try
            Dim count As Integer = wd.ActiveWindow.Application.CommandBars.Count
            For i As Integer = 1 To count
                Try
                    Dim name As String = (wd.ActiveWindow.Application.CommandBars(i).Name)
                    If name = "Standard" Then
                        Dim controlcount As Integer = (wd.ActiveWindow.Application.CommandBars(i).Controls.Count)
                        For j As Integer = 1 To 2
                            wd.ActiveWindow.Application.CommandBars(i).Controls(j).Enabled = True
                        Next
                    End If
                    If name = "Menu Bar" Then
                        wd.ActiveWindow.Application.CommandBars(i).Enabled = True
                    End If
                    name = String.Empty
                Catch ex As Exception
                    BCSystem2007.BCMainUI.MessageError(ex.ToString)
                End Try
            Next
        Catch
        End Try
    End Sub

    'Raised when the context menu for inserting text codes has been added.
    Public Event WordContextMenuAdded(ByVal sender As Object, ByVal e As ContextMenuAddedEventArgs)

    'Add the context menu for inserting text codes
    Private Sub AddContextMenu()
        Try

            Dim txtBar As Microsoft.Office.Core.CommandBar = wd.ActiveWindow.Application.CommandBars("Text")

            ' The popup is found by its INSERTTAGS tag, so repeated calls reuse it instead of
            ' adding duplicates. The Tag set below must match this search.
            Dim cmExpandText As Microsoft.Office.Core.CommandBarPopup = _
            TryCast(txtBar.FindControl( _
            Microsoft.Office.Core.MsoControlType.msoControlPopup, _
            0, "INSERTTAGS", System.Reflection.Missing.Value, _
            System.Reflection.Missing.Value), _
            Microsoft.Office.Core.CommandBarPopup)

            If cmExpandText Is Nothing Then
                cmExpandText = CType(txtBar.Controls.Add( _
                Microsoft.Office.Core.MsoControlType.msoControlPopup, _
                System.Reflection.Missing.Value, _
                System.Reflection.Missing.Value, _
                txtBar.Controls.Count + 1, True), _
                Microsoft.Office.Core.CommandBarPopup)
                cmExpandText.Caption = "Įterpti teksto kodus"
                cmExpandText.BeginGroup = True
                cmExpandText.Tag = "INSERTTAGS"
            End If
            Dim arg As New ContextMenuAddedEventArgs
            arg.CommandBar = txtBar
            arg.CommandBarPopup = cmExpandText
            ' This is raised whether the popup is new or reused, so subscribers must be able to
            ' handle an already-filled popup. If the Text bar cannot be found, the exception is
            ' swallowed and no event is raised.
            RaiseEvent WordContextMenuAdded(Me, arg)

        Catch ex As Exception

        End Try
    End Sub

    Private Sub lblEditorName_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblEditorName.Click
        ' Clicking the label gives a manual way to make Word refit the control.
        ForceResize()
    End Sub

End Class
