''' <summary>
''' Re-applies a form's localized resources at run time. Each ChangeFormLanguage overload builds a
''' ComponentResourceManager for the form's own type and passes it, with a culture, to
''' ApplyResourcesToControl. That method walks the control tree depth-first: first the control, then
''' its children (tab pages through their TabPages collection), then its context menu via
''' AddResourceToMenu. Both overloads do nothing in legacy interface mode or when given no form.
''' </summary>
Public Class BCGlobalization

    Public Shared Sub ChangeFormLanguage(ByVal Form As Windows.Forms.Control, ByVal Language As String)
        If RootBCSystem.IsLegacyInterface Then Exit Sub
        If Form Is Nothing Then Exit Sub
        ' An unknown culture name throws here, before any control is touched.
        Dim ci As New System.Globalization.CultureInfo(Language)
        Dim resources As New System.ComponentModel.ComponentResourceManager(Form.GetType())
        'first apply resources to the form itself
        ApplyResourcesToControl(Form, resources, ci)
    End Sub

    Public Shared Sub ChangeFormLanguage(ByVal Form As Windows.Forms.Control)
        If RootBCSystem.IsLegacyInterface Then Exit Sub
        ' With no culture given, the current UI culture is used, and nothing is applied when that
        ' culture is lt-LT.
        If System.Threading.Thread.CurrentThread.CurrentUICulture.ToString = "lt-LT" Then Exit Sub
        If Form Is Nothing Then Exit Sub
        Dim resources As New System.ComponentModel.ComponentResourceManager(Form.GetType())
        'first apply resources to the form itself
        ApplyResourcesToControl(Form, resources, System.Threading.Thread.CurrentThread.CurrentUICulture)
    End Sub

    ''' <summary>
    ''' ctl is typed Object, so Name and Controls are resolved late; the value passed in must expose
    ''' both.
    ''' </summary>
    Private Shared Sub ApplyResourcesToControl(ByVal ctl As Object, ByVal resources As System.ComponentModel.ComponentResourceManager, ByVal cLanguage As System.Globalization.CultureInfo)

        'apply resources to control itself
        resources.ApplyResources(ctl, ctl.Name, cLanguage)

        'recursive call to all child controls including tabpage and items inside context menus
        For Each ctlSub As Windows.Forms.Control In ctl.Controls
            ' An exception from one child, including a failed cast in the TabControl conversion
            ' below, is swallowed so the remaining siblings are still processed.
            Try
                If TypeOf ctlSub Is Windows.Forms.TabControl OrElse TypeName(ctlSub) = "BCTabControl" Then
                    resources.ApplyResources(ctlSub, ctlSub.Name, cLanguage)
                    'process tabpages
                    For Each tp As Windows.Forms.TabPage In CType(ctlSub, System.Windows.Forms.TabControl).TabPages
                        ApplyResourcesToControl(tp, resources, cLanguage)
                    Next
                Else
                    If TypeOf ctlSub Is Windows.Forms.Control Then
                        ApplyResourcesToControl(ctlSub, resources, cLanguage)
                    End If
                End If

            Catch ex As Exception

            End Try
        Next
        ' The menu is handled after the children, for every control reached by the recursion, tab
        ' pages included.
        AddResourceToMenu(ctl, resources, cLanguage)
    End Sub

    Private Shared Sub AddResourceToMenu(ByVal ctl As Windows.Forms.Control, ByVal resources As System.ComponentModel.ComponentResourceManager, ByVal cLanguage As System.Globalization.CultureInfo)
        ' Only the strip and its direct items get resources; items in submenus are not visited.
        If ctl.ContextMenuStrip Is Nothing Then Exit Sub
        resources.ApplyResources(ctl.ContextMenuStrip, ctl.ContextMenuStrip.Name, cLanguage)
        For i As Integer = 0 To ctl.ContextMenuStrip.Items.Count - 1
            Dim menuItem As Object = ctl.ContextMenuStrip.Items.Item(i)
            resources.ApplyResources(menuItem, menuItem.Name, cLanguage)
        Next
    End Sub
End Class

Public Class LoadAsyncEventArgs
    Inherits System.EventArgs
    Public Sub New()
        ForceBusyIndicator = False
    End Sub
    Public Property ForceBusyIndicator As Boolean
End Class
