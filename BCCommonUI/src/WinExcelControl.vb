' Hosts a running Excel instance inside this Windows Forms user control by making Excel's main
' window a child of the control's handle through user32 calls. LoadWorkbook starts or reuses
' Excel, opens or creates a workbook, disables some command bars, trims the system menu, then
' reparents and sizes the window; ResizeExcel keeps it fitted whenever the control resizes. Save
' writes the workbook as .xlsx and hands back a separate copy, while CloseControl closes the
' workbook without saving and quits Excel. The deactivateevents flag is raised around these steps
' so that OnClose does not cancel closes that the control itself starts.
Imports System.Runtime.InteropServices
Imports BCBaseViews
Imports System.Threading
Imports System.Globalization
Imports System.IO
Imports BCSystem2007

Public Class WinExcelControl
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' MF_BYPOSITION Or MF_REMOVE is &amp;H400 Or &amp;H1000 = &amp;H1400, the literal flag passed
    ''' to RemoveMenu in LoadWorkbook.
    ''' </summary>
    Private Const MF_BYPOSITION As Integer = &H400
    Private Const MF_REMOVE As Integer = &H1000

    Private Const SWP_DRAWFRAME As Integer = &H20
    Private Const SWP_NOMOVE As Integer = &H2
    Private Const SWP_NOSIZE As Integer = &H1
    Private Const SWP_NOZORDER As Integer = &H4

    <DllImport("user32.dll")> Public Shared Function FindWindow(ByVal strclassName As String, ByVal strWindowName As String) As Int32
    End Function

    <DllImport("user32.dll")> Private Shared Function SetParent(ByVal hWndChild As Int32, ByVal hWndNewParent As Int32) As Int32
    End Function
    <DllImport("user32.dll")> Private Shared Function SetWindowPos(ByVal hWnd As Int32, ByVal hWndInsertAfter As Int32, ByVal X As Int32, ByVal Y As Int32, ByVal cx As Int32, ByVal cy As Int32, ByVal uFlags As UInt32) As Boolean
    End Function
    <DllImport("user32.dll")> Private Shared Function MoveWindow(ByVal hWnd As Int32, ByVal X As Int32, ByVal Y As Int32, ByVal nWidth As Int32, ByVal nHeight As Int32, ByVal bRepaint As Boolean) As Boolean
    End Function
    <DllImport("user32.dll")> Private Shared Function DrawMenuBar(ByVal hWnd As Int32) As Int32
    End Function
    <DllImport("user32.dll")> Private Shared Function GetMenuItemCount(ByVal hMenu As Integer) As Integer
    End Function
    <DllImport("user32.dll")> Private Shared Function GetSystemMenu(ByVal hWnd As Integer, _
 ByVal bRevert As Boolean) As Integer
    End Function
    <DllImport("user32.dll")> Private Shared Function RemoveMenu(ByVal hMenu As Integer, _
ByVal nPosition As Integer, ByVal wFlags As Integer) As Integer
    End Function
#Region "Globals"
    Dim deactivateevents As Boolean 'Ar action nereikia daryti
    ''' <summary>
    ''' Object-typed holders so that Nothing and False can be passed to COM parameters typed as
    ''' Object, as in Workbook.Close.
    ''' </summary>
    Dim parNothing As Object
    Dim parFalse As Object
    Public oldCulture As CultureInfo
    Public Const xlOpenXMLWorkbook As Microsoft.Office.Interop.Excel.XlFileFormat = Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook
    Public Const xlOpenXMLWorkbookMacroEnabled As Microsoft.Office.Interop.Excel.XlFileFormat = Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbookMacroEnabled
    Public Excel As Microsoft.Office.Interop.Excel.ApplicationClass = Nothing
    Public Workbook As Microsoft.Office.Interop.Excel.Workbook
    Public ExcelWnd As Int32 = 0
    Public filename As String = Nothing
    ''' <summary>
    ''' Captured once in the constructor from SystemInformation; ResizeExcel uses them to push
    ''' Excel's frame and caption outside the control's visible area.
    ''' </summary>
    Private borderWidth As Integer
    Private borderHeight As Integer
    Private captionHeight As Integer
    Private statusHeight As Integer
    Private isVisible As Boolean = True
#End Region
    Public Sub New()
        MyBase.New()


        InitializeComponent()
        parNothing = Nothing
        parFalse = False
        borderWidth = SystemInformation.Border3DSize.Width
        borderHeight = SystemInformation.Border3DSize.Height
        captionHeight = SystemInformation.CaptionHeight
        statusHeight = SystemInformation.ToolWindowCaptionHeight
    End Sub


    Event WorkbookChanged()
    ''' <summary>
    ''' Creates the Excel application ahead of time; LoadWorkbook reuses the instance instead of
    ''' starting another while Excel is not Nothing.
    ''' </summary>
    Sub PreActivate()
        If Excel Is Nothing Then
            Excel = New Microsoft.Office.Interop.Excel.ApplicationClass
        End If
    End Sub
    Sub CloseControl()
        Try
            ' Raised first so that OnClose leaves Cancel unset for the close started here; if Quit
            ' throws, the flag stays True because the reset below is skipped.
            deactivateevents = True
            If Not Workbook Is Nothing Then
                Try
                    ' parFalse is the SaveChanges argument, so unsaved edits are discarded.
                    Workbook.Close(parFalse, parNothing, parNothing)
                Catch ex As Exception
                End Try
            End If
            If Not Excel Is Nothing Then
                Excel.Quit()
            End If
            deactivateevents = False
        Catch ex As Exception
            Dim dummy As String = ex.Message
        End Try
        Excel = Nothing
        ExcelWnd = 0
        Workbook = Nothing
        ' Dropping the references and collecting between message pumps lets the runtime release
        ' the COM references to Excel.
        Application.DoEvents()
        GC.Collect()
        Application.DoEvents()
    End Sub
    Private Sub OnClose(ByVal Doc As Microsoft.Office.Interop.Excel.Workbook, ByRef Cancel As Boolean)
        ' Closes started from inside Excel are refused unless the control has raised
        ' deactivateevents itself.
        If Not deactivateevents Then
            Cancel = True
        End If

    End Sub

    Private Sub OnOpenDoc(ByVal Doc As Microsoft.Office.Interop.Excel.Workbook)
        OnNewDoc(Doc)
    End Sub

    Private Sub OnNewDoc(ByVal Doc As Microsoft.Office.Interop.Excel.Workbook)
    End Sub

    Private Sub OnQuit()
    End Sub

    Private Sub OnWorkbookChanged()


    End Sub
    ReadOnly Property ActiveWorkbook() As Microsoft.Office.Interop.Excel.Worksheet
        Get
            Return Workbook.ActiveSheet()
        End Get
    End Property
    ''' <summary>
    ''' Opens a blank workbook, then assigns the XML to A1 using the XML-spreadsheet value type, so
    ''' the XML sets the sheet's content rather than being stored as text in one cell.
    ''' </summary>
    Sub LoadXMLWorkbook(ByVal XML As Object)
        Try
            Me.LoadWorkbook(String.Empty)
            Me.Workbook.ActiveSheet.Cells(1, 1).Value(Microsoft.Office.Interop.Excel.XlRangeValueDataType.xlRangeValueXMLSpreadsheet) = XML
        Catch ex As Exception
            MessageError(String.Format("Klaida!{0}{0}{1}", vbCrLf, If(ex.InnerException, ex).ToString))
        End Try
    End Sub
    Sub LoadWorkbook(ByVal ExportUIO As ExportUIO)
        Try
            ' ImageContent wins over Content: a binary workbook is written to an .xlsx file and
            ' opened; otherwise XML content is loaded; with neither, an empty workbook is created.
            If ExportUIO.Row.IsNull("ImageContent") = False Then
                Me.LoadWorkbook(ExportUIO.PrepareContent(ExportUIO.Fields("ImageContent"), "xlsx", ""))
            ElseIf ExportUIO.Row.IsNull("Content") = False Then
                Me.LoadXMLWorkbook(ExportUIO.Fields("Content"))
            Else
                Me.LoadWorkbook(String.Empty)
            End If
        Catch ex As Exception
            MessageInformation(ex.Message)
        End Try
    End Sub
    Sub LoadWorkbook(ByRef t_filename As String)

        deactivateevents = True
        filename = t_filename
        ' The culture is saved only when the thread is not already en-US or nothing is saved yet,
        ' so repeated loads never overwrite the saved culture with en-US; Save and ForceResize
        ' restore it later.
        If oldCulture Is Nothing OrElse Thread.CurrentThread.CurrentCulture.Name <> "en-US" Then
            oldCulture = Thread.CurrentThread.CurrentCulture
        End If
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        ' Start Excel and get Application object.
        If Excel Is Nothing Then
            Excel = New Microsoft.Office.Interop.Excel.ApplicationClass
        End If

        Try
            Excel.CommandBars.AdaptiveMenus = False
        Catch e As Exception
        End Try

        ' Any earlier workbook is closed without saving, because the control shows one workbook at
        ' a time.
        If Not Workbook Is Nothing Then
            Try
                Workbook.Close(parFalse, parNothing, parNothing)
            Catch ex As Exception
            End Try
        End If
        ExcelWnd = Excel.Hwnd


        ' With no window handle there is nothing to reparent, so events are re-enabled before
        ' leaving.
        If ExcelWnd = 0 Then
            deactivateevents = False
            MessageError("Can't set parent because ""XLMAIN"" not found!")
            Exit Sub
        End If
        ' Excel is made visible only after being moved off-screen at -1000,-1000 with a 100×100
        ' size, so it does not show as a top-level window before reparenting.
        SetExcelUnvisiblePosition(ExcelWnd)
        Excel.Visible = True
        Dim xlWSNew As String = ""
        Try
            If Excel Is Nothing OrElse Excel.Workbooks Is Nothing Then
                Throw New WordInstanceException
            Else
                ' An empty name creates a new single-sheet workbook and saves it at once under a
                ' unique temporary .xlsx name, so Save always has a file path to work with.
                If filename.Length = 0 Then
                    Workbook = Excel.Workbooks.Add(Type:=Microsoft.Office.Interop.Excel.XlWBATemplate.xlWBATWorksheet)
                    Workbook.Activate()
                    filename = ExportUIO.GetFileUniqueName("xlsx", "tmp", True)
                    Workbook.SaveAs(filename, xlOpenXMLWorkbook)
                Else
                    Workbook = Excel.Workbooks.Open(filename)
                End If
            End If
        Catch ex As Exception
            xlWSNew = ex.Message
        End Try

        ' If opening failed, an .xlsx file is copied to a fresh .xls name and opened again; each
        ' error message is appended to xlWSNew for the final report.
        If Workbook Is Nothing Then
            If filename.EndsWith(".xlsx") Then
                Try
                    Dim newfilename As String = ExportUIO.GetFileUniqueName("xls", "tmp", False)
                    File.Copy(filename, newfilename)
                    filename = newfilename
                    Workbook = Excel.Workbooks.Open(filename)
                Catch ex As Exception
                    xlWSNew = xlWSNew & vbCrLf.ToString() & vbCrLf.ToString() & ex.Message
                End Try
            End If

        End If
        If Workbook Is Nothing Then
            ' As a last resort the first workbook Excel already has open is used; the error is
            ' shown only when Excel has none.
            If Excel.Workbooks.Count > 0 Then
                Workbook = Excel.Workbooks.Item(1)
            Else
                MessageError(String.Format("Deja, šablono nuskaityti neįmanoma. Panaikinkite šabloną!{0},{1}", vbCrLf.ToString(), xlWSNew))
            End If
        End If

        If Workbook Is Nothing = False Then
            PrepareWorkbook()
        End If
        Try
            Dim hMenu As Integer
            Dim MenuItemCount As Integer


            hMenu = GetSystemMenu(ExcelWnd, False)
            ' The last eight items of Excel's system menu are removed by position, counting back
            ' from the end; with 10 items, positions 9 down to 2 go, leaving 0 and 1.
            If hMenu > 0 Then
                MenuItemCount = GetMenuItemCount(hMenu)
                RemoveMenu(hMenu, MenuItemCount - 1, &H1400)
                RemoveMenu(hMenu, MenuItemCount - 2, &H1400)
                RemoveMenu(hMenu, MenuItemCount - 3, &H1400)
                RemoveMenu(hMenu, MenuItemCount - 4, &H1400)
                RemoveMenu(hMenu, MenuItemCount - 5, &H1400)
                RemoveMenu(hMenu, MenuItemCount - 6, &H1400)
                RemoveMenu(hMenu, MenuItemCount - 7, &H1400)
                RemoveMenu(hMenu, MenuItemCount - 8, &H1400)
                DrawMenuBar(ExcelWnd)
            End If
        Catch
        End Try
        'Now tell Windows to make Excel child of ...
        Try
            Dim sh As IntPtr
            Dim sw As Integer
            sh = Me.Handle
            ' After reparenting, Excel is hidden while it is placed and sized, then shown, so it
            ' is never drawn at the wrong spot.
            sw = SetParent(ExcelWnd, sh.ToInt32())
            Excel.Visible = False
            SetExcelPosition()
            ResizeExcel()
            Excel.Visible = True
        Catch ex As TypeLoadException
            ' No user32 (Mono off Windows): Excel stays a window of its own, as Word does.
        Catch ex As Exception
            MessageError(String.Format("Excel activation error: {0}", ex.Message))
        End Try
        ' Focus goes back to the form hosting this control rather than staying with Excel.
        Me.Parent.Focus()
        deactivateevents = False
    End Sub

    Sub SetExcelUnvisiblePosition(ByVal ExcelWnd As Int32)
        Try
            ' Moves the window far off-screen and small; used before reparenting so Excel does not
            ' appear on screen.
            MoveWindow(ExcelWnd, -1000, -1000, 100, 100, True)
        Catch ex As Exception

        End Try
    End Sub

    Sub SetExcelPosition()
        Try
            ' With SWP_NOSIZE, SWP_NOMOVE and SWP_NOZORDER set, Windows ignores the position, size
            ' and insert-after arguments, so this call only redraws the frame; ResizeExcel does
            ' the actual sizing.
            SetWindowPos(ExcelWnd, Me.Handle.ToInt32, -3 * borderWidth, -4 * borderHeight - captionHeight, Me.Bounds.Width + 6 * borderWidth, Me.Bounds.Height + captionHeight + 6 * borderHeight, SWP_NOSIZE Or SWP_NOMOVE Or SWP_NOZORDER Or SWP_DRAWFRAME)
        Catch ex As Exception
            MessageInformation(ex.Message)
        End Try
    End Sub

    Private Sub PrepareWorkbook()
        Dim menus As Integer
        Try

        Catch ex As Exception

        End Try
        ' Disables the first two controls of the "Standard" bar and the whole "Menu Bar";
        ' RestoreCommandBars reverses exactly these changes. A failure on one bar is reported and
        ' the loop moves on to the next.
        menus = Excel.ActiveWindow.Application.CommandBars.Count
        For i As Integer = 1 To menus
            Try
                Dim st As String = Excel.ActiveWindow.Application.CommandBars.Item(i).Name
                If st = "Standard" Then
                    Dim c As Integer = Excel.ActiveWindow.Application.CommandBars.Item(i).Controls.Count
                    For j As Integer = 1 To 2
                        Excel.ActiveWindow.Application.CommandBars.Item(i).Controls.Item(j).Enabled = False
                    Next
                End If
                If st = "Menu Bar" Then
                    Excel.ActiveWindow.Application.CommandBars.Item(i).Enabled = False
                End If
                st = String.Empty
            Catch ex As Exception
                MessageError(ex.ToString)
            End Try
        Next

        AddContextMenu()
    End Sub
    Function Save() As String
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        Try
            ' A workbook already in an Open XML format is saved in place; any other format is
            ' saved again as .xlsx, taking a new temporary name when the current one ends in
            ' "xls".
            If Workbook.FileFormat() = Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbook OrElse Workbook.FileFormat() = Microsoft.Office.Interop.Excel.XlFileFormat.xlOpenXMLWorkbookMacroEnabled Then
                Workbook.Save()
            Else
                Try
                    If filename.EndsWith("xls") Then
                        filename = ExportUIO.GetFileUniqueName("xlsx", "tmp", False)
                    End If
                    Workbook.SaveAs(filename, xlOpenXMLWorkbook)
                Catch ex As Exception
                    MessageError(String.Format("Klaida įrašant Excel dokumentą(XML formatas)!{0}Bandykite dar kartą.{0}{1}", vbCrLf, ex.Message))
                    Thread.CurrentThread.CurrentCulture = oldCulture
                    Return String.Empty
                End Try
            End If
            ' The caller gets a separate copy, not the file Excel keeps open, under a name of its
            ' own (an open file that is not locked would be deleted). An empty string means the
            ' save failed.
            Dim newfilename As String = ExportUIO.GetFileUniqueName("xlsx", Path.GetFileNameWithoutExtension(filename) & "_", False)
            File.Copy(filename, newfilename)
            Thread.CurrentThread.CurrentCulture = oldCulture
            Return newfilename
        Catch ex As Exception
            MessageError(String.Format("Klaida įrašant Excel dokumentą!{0}Bandykite dar kartą.{0}{1}", vbCrLf, ex.Message))
            Thread.CurrentThread.CurrentCulture = oldCulture
            Return String.Empty
        End Try

    End Function
    ''' <summary>
    ''' Re-enables every command bar, not just the ones PrepareWorkbook disabled; errors on each bar
    ''' and on the whole call are swallowed.
    ''' </summary>
    Sub RestoreExcel()
        Dim i As Integer
        Try
            Dim menus As Integer
            menus = Excel.ActiveWindow.Application.CommandBars.Count
            For i = 1 To menus


                Try
                    Excel.ActiveWindow.Application.CommandBars.Item(i).Enabled = True
                Catch
                End Try
            Next i
        Catch
        End Try
    End Sub
    Sub ResizeExcel()
        Try
            ' Offsets the window up and left by its borders and caption and enlarges it to match,
            ' so only the client area shows inside the control. With border 2×2, caption 23 and an
            ' 800×600 control: x = -6, y = -8 - 23 = -31, width = 812, height = 600 + 23 + 12 =
            ' 635.
            MoveWindow(ExcelWnd, -3 * borderWidth, -4 * borderHeight - captionHeight, Me.Bounds.Width + 6 * borderWidth, Me.Bounds.Height + captionHeight + 6 * borderHeight, True)
        Catch ex As Exception
        End Try
    End Sub
    Private Sub OnResize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ResizeExcel()
    End Sub
    Sub ForceResize()
        Dim ow As Integer
        Thread.CurrentThread.CurrentCulture = New CultureInfo("en-US")
        Try
            ow = Me.Width()
            ' Shrinking to half the parent's width and then restoring the old width makes Excel
            ' resize twice, and each width change also raises Resize. The Double result is rounded
            ' to an Integer, so 1001 / 2 = 500.5 becomes 500.
            Me.Width() = Me.Parent.Width() / 2
            ResizeExcel()
            Me.Width() = ow
            Me.ResizeExcel()
        Catch ex As Exception
        End Try
        ' Restores the culture saved by LoadWorkbook, which ForceResize switched to en-US above.
        Thread.CurrentThread.CurrentCulture = oldCulture
    End Sub
    Sub RestoreCommandBars()
        Dim i As Integer
        Try

            Dim menus As Integer

            menus = Excel.ActiveWindow.Application.CommandBars.Count
            For i = 1 To menus
                Try
                    Dim st As String = Excel.ActiveWindow.Application.CommandBars.Item(i).Name
                    If st = "Standard" Then
                        Dim c As Integer = Excel.ActiveWindow.Application.CommandBars.Item(i).Controls.Count
                        For j As Integer = 1 To 2
                            Excel.ActiveWindow.Application.CommandBars.Item(i).Controls.Item(j).Enabled = True
                        Next
                    End If
                    If st = "Menu Bar" Then
                        Excel.ActiveWindow.Application.CommandBars.Item(i).Enabled = True
                    End If
                    st = String.Empty
                Catch ex As Exception
                    MessageError(ex.ToString)
                End Try
            Next
        Catch
        End Try
    End Sub
    Event ExcelContextMenuAdded(ByVal sender As Object, ByVal e As ContextMenuAddedEventArgs)
    ''' <summary>
    ''' Looks for a popup tagged INSERTTAGS on Excel's "cell" right-click bar and adds it at the end
    ''' only if it is missing, so loading again does not add duplicates. Temporary:=True keeps it
    ''' out of Excel's saved settings. Subscribers to ExcelContextMenuAdded get the bar and popup to
    ''' fill, and any error is swallowed.
    ''' </summary>
    Private Sub AddContextMenu()
        Dim cmd As Microsoft.Office.Core.CommandBarPopup
        Dim o_cmdbar As Microsoft.Office.Core.CommandBar
        Try
            o_cmdbar = Excel.ActiveWindow.Application.CommandBars("cell")
            cmd = TryCast(o_cmdbar.FindControl(Type:=Microsoft.Office.Core.MsoControlType.msoControlPopup, Id:=0, Tag:="INSERTTAGS"), Microsoft.Office.Core.CommandBarPopup)
            If cmd Is Nothing Then
                cmd = o_cmdbar.Controls.Add(Type:=Microsoft.Office.Core.MsoControlType.msoControlPopup, Temporary:=True, Before:=o_cmdbar.Controls.Count + 1)
                cmd.Caption = "Įterpti teksto kodus"
                cmd.BeginGroup = True
                cmd.Tag = "INSERTTAGS"
            End If
            RaiseEvent ExcelContextMenuAdded(Me, New ContextMenuAddedEventArgs With {.CommandBar = o_cmdbar, .CommandBarPopup = cmd})
        Catch ex As Exception

        End Try

    End Sub
#Region ""
    ''' <summary>
    ''' Clicking the editor-name label is a manual way to make Excel refit the control through
    ''' ForceResize.
    ''' </summary>
    Private Sub lblEditorName_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblEditorName.Click
        ForceResize()
    End Sub
#End Region

End Class
