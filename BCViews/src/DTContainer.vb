' Hosts the desktop's open objects as pages of the DTtab tab control, with one page per object
' key, and provides the context menus, drag-and-drop, clipboard copy and busy indicator around
' them. AddObject opens a form under the key taken from the event args or from the form's
' BCObjectUIO. RemoveObject asks the form whether it may close and then activates the page that
' was shown before. DTtab_Selected keeps SelectedTabKey and PreviousTabKey current for that step.
' The MainUI setter must run first: it applies security to the menus, and the menu and drop
' handlers call back through _MainUI.
Imports DalriVan
Imports System.ComponentModel

Public Class DTContainer


#Region "Security Section - begin"

    Private Const conSecChat As String = "CConversation"
    Private Const conSecAdmin As String = "CAdmin"

#End Region


    Private _MainUI As BCSystem2007.BCMainUI
    Public WriteOnly Property imgListExt() As ImageList
        Set(ByVal value As ImageList)
            DTtab.ImageList = value
        End Set
    End Property

    Public WriteOnly Property MainUI() As BCSystem2007.BCMainUI
        Set(ByVal value As BCSystem2007.BCMainUI)
            _MainUI = value
            ' The registration and update menu items are only visible to users with the
            ' conSecAdmin permission.
            If (Not value.BCSecurity.IsPermission(conSecAdmin, "")) Then
                mnuRegistrate.Visible = False
                mnuUpdate.Visible = False
            End If

            lblUnregisteredCompany.Visible = Not BCSystem2007.BCMainUI.IsCompanyRegistered(False)

            ' This runs last and raises SideViewBehaviorChange, so handlers attached before MainUI
            ' is set receive the stored behaviour.
            InicializeSideViewBehavior()
        End Set
    End Property

#Region "IDesktopContainer Interface"
    Public Sub RefreshObject(ByVal OIDR As String)
        If DTtab.TabPages.ContainsKey(OIDR) Then
            Dim TabPg As BCTabPage
            Dim BCForm As Object
            TabPg = DTtab.TabPages(OIDR)
            Try
                BCForm = TabPg.GetBCControl
                ' If the form's object key no longer matches the page key, the page is
                ' force-closed without asking the form and the same form is added again under its
                ' new key. Otherwise only the caption and icon are refreshed.
                If BCForm.BCObjectUIO.OIDR <> OIDR Then
                    RemoveObject(OIDR, True)
                    AddObject(New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = BCForm})
                Else
                    TabPg.Text = BCForm.BCObjectUIO.Preview
                    TabPg.ImageKey = BCForm.BCObjectUIO.GetIconKey.icon
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
    Public Sub ShowDeskTopObject(ByVal OIDR As String)
        DTtab.SelectTab(OIDR)
    End Sub
    Public Function GetDesktopObject(ByVal OIDR As String) As Object
        Dim BCForm As Object = Nothing
        Dim TabPg As BCTabPage
        If DTtab.TabPages.ContainsKey(OIDR) Then
            TabPg = DTtab.TabPages(OIDR)
            Try
                BCForm = TabPg.GetBCControl
            Catch ex As Exception

            End Try
        End If
        Return BCForm
    End Function
    Public Function AddObject(ByVal E As BCSystem2007.BCMainUI.BCDeskTopEventArgs) As Boolean
        Dim BCControl As Control
        Dim BCForm As Object
        BCControl = CType(E.Form, Control)
        BCForm = BCControl
        Dim FormIDGUID As String
        Dim IDesktopForm As IDesktopForm
        FormIDGUID = Guid.NewGuid.ToString
        IDesktopForm = TryCast(BCForm, IDesktopForm)
        If IDesktopForm IsNot Nothing Then
            ' A form that RefreshObject adds again still has the handlers of its first add.
            RemoveHandler IDesktopForm.BWorkerStart, AddressOf BWorkerStart
            RemoveHandler IDesktopForm.BWorkerComplete, AddressOf BWorkerComplete
            AddHandler IDesktopForm.BWorkerStart, AddressOf BWorkerStart
            AddHandler IDesktopForm.BWorkerComplete, AddressOf BWorkerComplete
        End If
        Try
            Dim OIDRparts() As String 'Objekto OIDR skeliamas pagal # požymį
            Dim OIDRvalues As String
            OIDRvalues = String.Empty
            ' The page key comes from the first of these that is not empty: the OIDR in the args,
            ' the object's OIDR, then the object's OID.
            If Not (E.OIDR Is Nothing) AndAlso (E.OIDR.Length > 0) Then
                OIDRvalues = E.OIDR
            ElseIf BCForm.BCObjectUIO.oidr.Length > 0 Then
                OIDRvalues = BCForm.BCObjectUIO.OIDR
            Else
                OIDRvalues = BCForm.BCObjectUIO.OID
            End If
            If (E.Preview.Length = 0) AndAlso (Not (BCForm.BCObjectUIO) Is Nothing) Then
                E.Preview = BCForm.BCObjectUIO.Preview
            End If
            ' Only the part before the first "#" becomes the key. For example, "ABC#12" gives
            ' "ABC", so every variant of the same main object shares one page.
            OIDRparts = OIDRvalues.Split("#")
            If OIDRparts.Length > 1 Then
                OIDRvalues = OIDRparts(0) 'Suformuojamas Pagrindinis objektas
            End If
            'Patikrinti ar kortelė jau atidaryta
            Dim TabPg As BCTabPage
            ' A page that is already open is shown instead of opening a second one. Cancel is set
            ' so the caller can tell the form was not placed.
            If DTtab.ContainsPage(OIDRvalues) Then
                ' Antras karta neatidaroma tai pati kortele
                TabPg = DTtab.TabPages(OIDRvalues)
                E.Cancel = True
                DTtab.SelectTab(OIDRvalues)
                TabPg.Invalidate()
                Return True
            End If
            'Prideti korteles TAB
            TabPg = New BCTabPage
            TabPg = DTtab.AddTabPage(OIDRvalues, E.Preview, "")
            ' The form is told the key it is filed under, which RefreshObject and RemoveObject
            ' later look up.
            If (Not IDesktopForm Is Nothing) Then IDesktopForm.FormID_OnDeskTop = OIDRvalues

            Try
                ' An icon lookup that fails leaves the page without an image but does not stop the
                ' add.
                If E.IconKey.Length > 0 Then
                    TabPg.ImageKey = E.IconKey
                Else
                    TabPg.ImageKey = BCForm.BCObjectUIO.GetIconKey.icon
                End If
            Catch ex As Exception

            End Try
            TabPg.Name = OIDRvalues
            TabPg.AddBCcontrol(BCControl)
            BCControl.Dock = DockStyle.Fill
            DTtab.SelectTab(OIDRvalues)
            TabPg.Invalidate()
            ' DoEvents lets the newly selected page handle its pending paint before the thumbnail
            ' is taken from it.
            System.Windows.Forms.Application.DoEvents()

            TabPg.Thumbnail = Catalogue.GetControlThumb(TabPg, 120)
        Catch ex As Exception
        End Try
    End Function
    Public Function RemoveObject(ByVal OIDR As String, Optional ByVal boolForce As Boolean = False) As Boolean
        If Not DTtab.ContainsPage(OIDR) Then Return False
        Dim TabPg As BCTabPage
        TabPg = DTtab.TabPages(OIDR)
        Return RemoveObject(CType(TabPg, TabPage), OIDR, boolForce)
    End Function
    ''' <summary>
    ''' Without boolForce the form is asked through QueryRemove and can veto the close. A form that
    ''' lacks QueryRemove, or whose call throws, is treated as agreeing.
    ''' </summary>
    Public Function RemoveObject(ByVal TabPage As TabPage, Optional ByVal OIDR As String = "", Optional ByVal boolForce As Boolean = False) As Boolean
        Dim TabIndex As Integer
        Dim boolOK As Boolean
        Dim BCForm As Object

        boolOK = True
        If Not boolForce Then
            Try
                BCForm = TryCast(TabPage, BCTabPage).GetBCControl
                boolOK = CBool(BCForm.QueryRemove)
            Catch ex As Exception
                boolOK = True
            End Try
        End If
        If Not boolOK Then Return False
        TabIndex = DTtab.TabPages.IndexOf(TabPage)
        ' PreviousTabKey is the page shown before the current one, so closing the current page
        ' returns to it. Otherwise the page to the left of the closed one is selected.
        If DTtab.ContainsPage(PreviousTabKey) Then 'If there is another tab before, simply activate it
            DTtab.SelectTab(PreviousTabKey)
        ElseIf TabIndex > 0 Then
            DTtab.SelectTab(TabIndex - 1)
        End If
        DTtab.RemoveTabPage(TabPage)
        Return True
    End Function
    Public Function RemoveAll() As Boolean
        ' The pages are copied to an array because removing them changes the collection. The first
        ' veto stops the loop and leaves the remaining pages open.
        For Each TabPg As TabPage In DTtab.TabPages.Cast(Of TabPage).ToArray
            ' Selecting the page first updates PreviousTabKey through DTtab_Selected, so
            ' RemoveObject returns to the page that was shown before it.
            DTtab.SelectedTab = TabPg
            If Not RemoveObject(TabPg) Then Return False
        Next TabPg
        Return True
    End Function
    Public Function GetBCObjectOIDR(ByVal TabIndex As Integer) As String
        Dim TabPg As BCTabPage
        Dim BCObjectUIO As Object
        Dim BCForm As Object
        Try
            ' The page is looked up by the index that DTtab_MouseUp stored in mnuCloseTab.Tag.
            TabPg = TryCast(DTtab.TabPages.Item(mnuCloseTab.Tag), BCTabPage)
            BCForm = TabPg.GetBCControl
            BCObjectUIO = BCForm.BCObjectUIO
            ' Keys shorter than 9 characters are reported as empty. The menu and drop code check
            ' for more than 8 characters in the same way.
            If BCObjectUIO.OIDR.Length < 9 Then
                Return String.Empty
            End If
            Return BCObjectUIO.OIDR
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    Public Function GetBCObjectOIDR(ByVal TabPage As TabPage) As String
        Try
            Dim TabPg As BCTabPage
            Dim BCObjectUIO As Object
            Dim BCForm As Object
            TabPg = TryCast(TabPage, BCTabPage)
            BCForm = TabPg.GetBCControl
            BCObjectUIO = BCForm.BCObjectUIO
            If BCObjectUIO.OIDR.Length < 9 Then
                Return String.Empty
            End If
            Return BCObjectUIO.OIDR
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function


#End Region

#Region "Language Section"
    Public Event CultureChange(cultureName As String)
    Private Sub cMenuLanguage_Click(sender As System.Object, _
            e As System.EventArgs) Handles mnuMainMenu.Click

    End Sub
    Private Sub EnglishToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEnglishToolStripMenuItem.Click, mnuLithuanianToolStripMenuItem.Click, mnuRussianToolStripMenuItem.Click
        ' Each language menu item carries its culture name in Tag. That name is checked in the
        ' menu and passed on through CultureChange.
        SetCheckedLanguage(sender.tag.ToString)
        RaiseEvent CultureChange(sender.tag)
    End Sub
    Private Sub SetCheckedLanguage(ByVal CultureName As String)
        Dim cMenuItem As Object
        For Each cMenuItem In mnuLanguage.DropDownItems
            Try
                ' Items in the drop-down with no Tag throw on ToString and are skipped by the
                ' Catch.
                If cMenuItem.Tag.ToString = CultureName Then
                    cMenuItem.Checked = True
                Else
                    cMenuItem.Checked = False
                End If
            Catch ex As Exception

            End Try

        Next cMenuItem
    End Sub
#End Region

#Region "Desktop Tab"
    Private boolFirstPass As Boolean = True
    Private tabArea As Rectangle
    Private tabTextArea As RectangleF

    ''' <summary>
    ''' Returns the first page whose header rectangle contains the point, or -1 when the click is
    ''' not on a header.
    ''' </summary>
    Private Function GetTabIndexByLocation(ByVal X As Integer, ByVal Y As Integer) As Integer
        Dim TabIndex As Integer
        For TabIndex = 0 To DTtab.TabPages.Count - 1
            If DTtab.GetTabRect(TabIndex).Contains(X, Y) Then
                Return TabIndex
            End If
        Next TabIndex
        Return -1
    End Function
    Private Sub DTtab_CloseTab(ByVal Index As Integer) Handles DTtab.CloseTab
        RemoveObject(DTtab.TabPages(Index))
    End Sub
    Private Sub DTtab_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DTtab.DragDrop
        Dim OIDR As String = CType(e.Data.GetData(GetType(String)), String)
        ' Only string drag data is accepted. Anything longer than 8 characters is handed to the
        ' main UI to be opened on the desktop.
        If OIDR Is Nothing Then Exit Sub
        If OIDR.Length > 8 Then
            _MainUI.PutBCObjectToDesktop(OIDR, False)
        End If
    End Sub
    Private Sub DTtab_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles DTtab.DragOver
        e.Effect = DragDropEffects.Copy
    End Sub
    Private Sub DTContainer_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
        e.Effect = DragDropEffects.Copy
    End Sub
    Protected Friend SelectedTabKey As String = ""
    Protected Friend PreviousTabKey As String = ""

    Private Sub DTtab_Selected(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles DTtab.Selected
        ' A null page clears both keys, so RemoveObject cannot reselect a page that no longer
        ' exists.
        If e.TabPage Is Nothing Then
            SelectedTabKey = String.Empty
            PreviousTabKey = String.Empty
            Exit Sub
        End If
        PreviousTabKey = SelectedTabKey
        With CType(e.TabPage, BCTabPage)
            SelectedTabKey = .Key
        End With
    End Sub
    Private Sub DTtab_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles DTtab.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            mnuCloseAll.Visible = True
            mnuObjectCopy.Visible = True
            mnuSeparator1.Visible = True
            mnuSeparator2.Visible = True
            mnuShow.Visible = False
            ' The change-password item is disabled when the current user name is "SA".
            mnuChangePasword.Enabled = If(BCSystem2007.BCSystem.BCSettings.UserSettings.Name <> "SA", True, False)
            ' On the first menu opening only, the language check marks are set from the
            ' application's culture setting.
            If boolFirstPass Then
                boolFirstPass = False
                SetCheckedLanguage(BCSystem2007.BCSystem.BCSettings.ApplicationSettings.CultureName)
            End If
            Dim TabIndex As Integer = GetTabIndexByLocation(e.X, e.Y)
            ' Both close items remember the clicked index, and their click handlers read it back.
            ' With -1 the tab-specific items are hidden.
            mnuCloseTab.Tag = TabIndex
            mnuCloseAllButNotThis.Tag = TabIndex
            mnuCloseTab.Visible = TabIndex >= 0
            mnuCloseAllButNotThis.Visible = If(TabIndex >= 0 AndAlso DTtab.TabPages.Count > 1, True, False)
            separatorClose.Visible = TabIndex >= 0
            mnuObjectCopy.Visible = TabIndex >= 0
            ' Copying is enabled only for a page whose object key passes the same length check as
            ' GetBCObjectOIDR.
            mnuObjectCopy.Enabled = If(TabIndex >= 0 AndAlso GetBCObjectOIDR(TabIndex).Length > 8, True, False)
            mnuMainMenu.Show(DTtab, DTtab.Location.X + e.X, DTtab.Location.Y + e.Y)
        End If
    End Sub
    Public Event MainMenuOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)

    Private Sub mnuMainMenu_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles mnuMainMenu.Opening
        RaiseEvent MainMenuOpening(sender, e)
    End Sub
    Private Sub DTContainer_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' A right-click on the empty container area hides the tab-specific items and offers to
            ' reopen an object copied to the clipboard.
            mnuCloseAll.Visible = False

            mnuCloseTab.Visible = False
            mnuCloseAllButNotThis.Visible = False
            mnuObjectCopy.Visible = False
            mnuSeparator1.Visible = False
            mnuSeparator2.Visible = False

            mnuShow.Visible = True
            mnuShow.Text = My.Resources.con_mnuShow
            mnuChangePasword.Enabled = If(BCSystem2007.BCSystem.BCSettings.UserSettings.Name <> "SA", True, False)
            mnuShow.Visible = False
            Dim ObjectCopyBuffer As String = My.Computer.Clipboard.GetText
            Dim ObjectCopySet() As String
            ' The clipboard text must be "key|preview" with at least 8 characters before the first
            ' pipe. For example, "ABCDEFGH|Invoice" has its pipe at index 8, so Tag becomes
            ' "ABCDEFGH" and the item shows "(Invoice)". Text without a pipe gives -1 and the item
            ' stays hidden.
            If ObjectCopyBuffer.IndexOf("|") > 7 Then 'OIDR|preview description
                ObjectCopySet = ObjectCopyBuffer.Split("|")
                mnuShow.Tag = ObjectCopySet(0)
                mnuShow.Text = My.Resources.con_mnuShow & String.Format(" ({0})", ObjectCopySet(1))
                mnuShow.Visible = True
                mnuShow.Enabled = True
            End If

            If boolFirstPass Then
                boolFirstPass = False
                SetCheckedLanguage(BCSystem2007.BCSystem.BCSettings.ApplicationSettings.CultureName)
            End If
            mnuMainMenu.Show(DTtab, DTtab.Location.X + e.X, DTtab.Location.Y + e.Y)
        End If
    End Sub
    Private Sub mnuCloseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCloseAll.Click
        RemoveAll()
    End Sub


    Private Sub mnuLayoutOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLayoutOrder.Click
        Dim frm As New frmLayoutsOrder
        frm.BCMainUI = _MainUI
        frm.ShowDialog()
        frm = Nothing
    End Sub
    Public Event UpdateDB()
    Private Sub mnuUpdate_Click(sender As System.Object, e As System.EventArgs) Handles mnuUpdate.Click
        RaiseEvent UpdateDB()
    End Sub
    Public Event Registrate()
    Private Sub mnuRegistrate_Click(sender As System.Object, e As System.EventArgs) Handles mnuRegistrate.Click
        RaiseEvent Registrate()
    End Sub

    Private Sub mnuCloseTab_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCloseTab.Click
        mnuCloseTab.Visible = False
        separatorClose.Visible = False

        Try
            DTtab.SelectedTab = DTtab.TabPages.Item(mnuCloseTab.Tag)
            RemoveObject(DTtab.TabPages.Item(mnuCloseTab.Tag))
        Catch ex As Exception

        End Try
    End Sub
    Private Sub mnuCloseAllButNotThis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCloseAllButNotThis.Click
        Try
            ' Pages are compared by object key. When the clicked page's key is shorter than 9
            ' characters, OIDRThis is empty, and every page whose key also reads as empty is kept
            ' too.
            Dim OIDRThis As String = GetBCObjectOIDR(mnuCloseAllButNotThis.Tag)
            For Each TabPg As TabPage In DTtab.TabPages.Cast(Of TabPage).ToArray
                If OIDRThis <> GetBCObjectOIDR(TabPg) Then
                    DTtab.SelectedTab = TabPg
                    ' A veto from any form stops closing the remaining pages.
                    If Not RemoveObject(TabPg) Then Exit For
                End If
            Next TabPg

        Catch ex As Exception
        End Try
    End Sub

    Private Sub mnuObjectCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuObjectCopy.Click
        Try
            ' The text written here is the same "key|preview" form that DTContainer_MouseUp reads
            ' back to offer mnuShow.
            Dim OIDRWithPreview As String = GetBCObjectOIDRWithPreview(CInt(mnuCloseTab.Tag))
            If OIDRWithPreview.Length < 9 Then Exit Sub
            My.Computer.Clipboard.Clear()
            My.Computer.Clipboard.SetText(OIDRWithPreview)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub mnuChangePasword_Click(sender As System.Object, e As System.EventArgs) Handles mnuChangePasword.Click
        Dim f As New Password
        With f
            .DialogMode = Password.enumPasswordDialogMode.enumModeOwnPassword
            .UserName = BCSystem2007.BCSystem.BCSettings.UserSettings.Name
            .BCSecurity = BCSystem2007.BCSystem.BCSecurity
            .ShowDialog()
        End With
    End Sub

    Private Function GetBCObjectOIDRWithPreview(ByVal TabIndex As Integer) As String
        Try
            Dim TabPg As BCTabPage
            Dim BCObjectUIO As Object
            Dim BCForm As Object
            TabPg = TryCast(DTtab.TabPages.Item(mnuCloseTab.Tag), BCTabPage)
            BCForm = TabPg.GetBCControl
            BCObjectUIO = BCForm.BCObjectUIO
            If BCObjectUIO.OIDR.Length < 9 Then
                Return String.Empty
            End If
            ' A pipe inside the preview ends up after the first one, so the reader still takes the
            ' key from the part before the first pipe.
            Return BCObjectUIO.OIDR + "|" + BCObjectUIO.Preview.ToString
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    Private Sub mnuShow_Click(sender As System.Object, e As System.EventArgs) Handles mnuShow.Click
        'Ieškoma ar Objektas egzistuoja ir ar reikia jo naujas rodinys
        Dim BCObjectUIO As BCSystem2007.BCObjectUIO
        Dim BCControl As Control
        Try
            ' The key stored by DTContainer_MouseUp is resolved through the main UI. The prepared
            ' control goes to AddObject, which shows an existing page instead of duplicating it.
            BCObjectUIO = _MainUI.GetObjectUIOtemp(mnuShow.Tag, False)
            BCControl = CType(BCObjectUIO.PrepareBCObjectForDesktop(mnuShow.Tag), Control)
            If Not (BCControl Is Nothing) Then
                AddObject(New BCSystem2007.BCMainUI.BCDeskTopEventArgs With {.Form = CType(BCControl, Object)})
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region


#Region "Busy Indicator Events"
    ''' <summary>
    ''' Forms added by AddObject raise BWorkerStart and BWorkerComplete around their background
    ''' work, which switches the busy indicator on and off.
    ''' </summary>
    Private Sub BWorkerStart(ByVal Sender As Object, ByVal e As System.EventArgs)
        StartBusyIndicator()
    End Sub

    Private Sub BWorkerComplete(ByVal Sender As Object, ByVal e As System.EventArgs)
        StopBusyIndicator()
    End Sub

    ''' <summary>
    ''' The indicator dialog runs on its own STA thread because ShowDialog blocks and Windows Forms
    ''' needs STA. The loop keeps this UI thread pumping until that thread has made the indicator, so that
    ''' StopBusyIndicator finds it to close even when the job ends before it is shown.
    ''' Under Mono it is shown on this UI thread instead (see below).
    ''' </summary>
    Public Sub StartBusyIndicator()
        Me.Enabled = False
        ' Mono's X11 driver keeps one window state for all threads: a second UI thread's paints race with this one's
        ' ("Collection was modified" in Hwnd.AddInvalidArea) and end the program. Not modal, so the load goes on.
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            Indicator = New frmBusyIndicator
            Indicator.Show()
            Return
        End If
        _BusyIndicatoThread = New System.Threading.Thread(AddressOf ShowBCSplashScreen)
        _BusyIndicatoThread.SetApartmentState(Threading.ApartmentState.STA)
        _BusyIndicatoThread.Start()
        System.Windows.Forms.Application.DoEvents()
        ' A completion handled by DoEvents may have cleared the field, or the thread may have ended already.
        While _BusyIndicatoThread IsNot Nothing AndAlso _BusyIndicatoThread.IsAlive AndAlso Indicator Is Nothing
            System.Windows.Forms.Application.DoEvents()
        End While
    End Sub
    Public Sub StopBusyIndicator()
        ' If the indicator was never created, IndicatorClose throws on Nothing and the Catch
        ' ignores it. The container is re-enabled either way.
        Me.Enabled = True
        Try
            Indicator.IndicatorClose()
            Indicator = Nothing
            System.Windows.Forms.Application.DoEvents()
        Catch ex As Exception

        End Try
        System.Windows.Forms.Application.DoEvents()
        ' Under Mono this field is already Nothing. Clearing it also ends the wait loop in
        ' StartBusyIndicator if a completion arrives during its DoEvents.
        _BusyIndicatoThread = Nothing
    End Sub

    Private _BusyIndicatoThread As Threading.Thread
    Private Indicator As frmBusyIndicator
    Private Sub ShowBCSplashScreen()
        ' Shown through a local: StopBusyIndicator may clear the field before ShowDialog.
        Dim Dialog As New frmBusyIndicator
        Indicator = Dialog
        Dialog.ShowDialog()
    End Sub
#End Region

#Region "Side View Section"
    Private Sub InicializeSideViewBehavior()
        Dim SideViewBehavior As enumBCSideItemMenuBehavior = enumBCSideItemMenuBehavior.MenuList
        ' The setting is stored per user under "SideViewBehavior" plus the upper-cased user name;
        ' for the user "jonas" the key is "SideViewBehaviorJONAS". Val turns the stored text, or
        ' the default "1", into the enum value.
        SideViewBehavior = CType(Val(BCSystem2007.BCSystem.BCSettings.GetBCSettings("UserInterface", "SideViewBehavior" + BCSystem2007.BCSystem.BCSettings.UserSettings.Name.ToUpper, "1", IBCSettings.conSaveSettings.enuFromEnviroment_Default)), enumBCSideItemMenuBehavior)
        ' Exactly one of the two menu items is checked. Any value other than MenuList checks the
        ' list-view item.
        mnuSideViewBehavior_Menu.Checked = SideViewBehavior = enumBCSideItemMenuBehavior.MenuList
        mnuSideViewBehavior_ListView.Checked = Not mnuSideViewBehavior_Menu.Checked
        RaiseEvent SideViewBehaviorChange(SideViewBehavior)
    End Sub
    Public Event SideViewBehaviorChange(NewSideViewBehavior As enumBCSideItemMenuBehavior)

    Private Sub mnuSideViewBehavior_ListView_Click(sender As System.Object, e As System.EventArgs) Handles mnuSideViewBehavior_ListView.Click
        SaveSideViewBehavior(enumBCSideItemMenuBehavior.ShiftDownListView)
    End Sub

    Private Sub mnuSideViewBehavior_Menu_Click(sender As System.Object, e As System.EventArgs) Handles mnuSideViewBehavior_Menu.Click
        SaveSideViewBehavior(enumBCSideItemMenuBehavior.MenuList)
    End Sub

    Private Sub SaveSideViewBehavior(ByVal NewSideViewBehavior As enumBCSideItemMenuBehavior)
        ' The enum's integer value is stored as text, which InicializeSideViewBehavior reads back
        ' with Val on the next start.
        Dim NewSideViewBehaviorName As String = CInt(NewSideViewBehavior).ToString()
        mnuSideViewBehavior_Menu.Checked = NewSideViewBehavior = enumBCSideItemMenuBehavior.MenuList
        mnuSideViewBehavior_ListView.Checked = Not mnuSideViewBehavior_Menu.Checked
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("UserInterface", "SideViewBehavior" + BCSystem2007.BCSystem.BCSettings.UserSettings.Name.ToUpper, NewSideViewBehaviorName, DalriVan.IBCSettings.conSaveSettings.enuFromEnviroment_Default)
        RaiseEvent SideViewBehaviorChange(NewSideViewBehavior)
    End Sub
#End Region
End Class
