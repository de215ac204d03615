''' <summary>
''' A user control for editing one DataRow's debit and credit accounts, each with its own address
''' list. FillAccounts loads both account combos from the BCObjectUIO "GetAccountList" property, so
''' BCObjectUIO must be set first. FillAccountAndClearAddresses then selects the Row's AccountD and
''' AccountC and resets every address item, so Row must be set before it runs. Picking an account
''' writes its code back to the Row and raises ValueChanged through ValidateInput. All of this is
''' suppressed while boolChanging is True, which is its starting value. BRDetailType switches the
''' layout between showing the currency panels and a template mode with checkable address lists.
''' </summary>
Public Class ucBRCommonDetails
    ''' <summary>
    ''' Starts True, so the combo and validation handlers ignore changes until a caller clears it,
    ''' for example after filling the controls in code.
    ''' </summary>
    Protected Friend boolChanging As Boolean = True

    ''' <summary>
    ''' Created in Load from lvwAddrC's font, so it stays Nothing before Load and in design mode.
    ''' </summary>
    Protected Friend FontBold As Font

    Public Event ItemClick(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs)
    Public Event ItemDoubleClick(ByVal sender As Object, ByVal e As BCBaseViews.BCListViewEventArgs)

    Private _BRDetailType As enumBRDetailType = enumBRDetailType.enumBR
    Public Property BRDetailType() As enumBRDetailType
        Get
            Return _BRDetailType
        End Get
        Set(ByVal value As enumBRDetailType)
            ' Because the default is enumBR, setting enumBR first changes no layout, and the
            ' designer layout stays in place.
            If _BRDetailType = value Then
                Exit Property
            End If
            _BRDetailType = value
            ' Template mode moves the address panels up to where the currency panels start and
            ' stretches them to one pixel above the bottom of gbDebet. The credit panel copies the
            ' debit panel's geometry.
            If _BRDetailType = enumBRDetailType.enumBRTemplate Then
                pnlCurD.Visible = False
                pnlCurC.Visible = False
                pnlAddrD.Top = pnlCurD.Top
                pnlAddrD.Height = gbDebet.Height - pnlAddrD.Top - 1
                pnlAddrC.Top = pnlAddrD.Top
                pnlAddrC.Height = pnlAddrD.Height
                lvwAddrD.CheckBoxes = True
                lvwAddrC.CheckBoxes = True
            Else
                pnlCurD.Visible = True
                pnlCurC.Visible = True
                ' For example, if pnlCurD.Top is 10 and its Height is 40, the address panels start
                ' at 51 and get a height of gbDebet.Height - 52.
                pnlAddrD.Top = pnlCurD.Top + pnlCurD.Height + 1
                pnlAddrD.Height = gbDebet.Height - pnlAddrD.Top - 1
                pnlAddrC.Top = pnlAddrD.Top
                pnlAddrC.Height = pnlAddrD.Height
                lvwAddrD.CheckBoxes = False
                lvwAddrC.CheckBoxes = False
            End If
            Me.Invalidate()
        End Set
    End Property

    Protected Friend _BCObjectUIO As BCSystem2007.BCObjectUIO
    Public Overridable Property BCObjectUIO() As BCSystem2007.BCObjectUIO
        Get
            Return _BCObjectUIO
        End Get
        Set(ByVal value As BCSystem2007.BCObjectUIO)
            _BCObjectUIO = value
        End Set
    End Property

    Protected Friend _Row As DataRow
    Public Property Row() As DataRow
        Get
            Return _Row
        End Get
        Set(ByVal value As DataRow)
            _Row = value
        End Set
    End Property

    Private boolUseUnknownAccountInDebt As Boolean = False
    Public Property UseUnknownAccountInDebt() As Boolean
        Get
            Return boolUseUnknownAccountInDebt
        End Get
        Set(ByVal value As Boolean)
            boolUseUnknownAccountInDebt = value
        End Set
    End Property

    Private boolUseUnknownAccountInCredit As Boolean = False
    Public Property UseUnknownAccountInCredit() As Boolean
        Get
            Return boolUseUnknownAccountInCredit
        End Get
        Set(ByVal value As Boolean)
            boolUseUnknownAccountInCredit = value
        End Set
    End Property

    Private Sub ucBRDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.DesignMode Then
            Exit Sub
        End If
        FontBold = New Font(lvwAddrC.Font, FontStyle.Bold)
    End Sub

    Protected Friend Sub FillAccounts()
        Dim obRow As DataRow
        cmbAccountD.Items.Clear()
        cmbAccountC.Items.Clear()
        ' Index 0 of both combos is always this initial-rest entry. Account rows follow it.
        cmbAccountD.Items.Add(My.Resources.ucBRCommonDetails_InitialRest)
        cmbAccountC.Items.Add(My.Resources.ucBRCommonDetails_InitialRest)

        Dim ObjResult As DalriVan.BOResult = BCObjectUIO.Properties("GetAccountList")
        ' On error both combos keep only the initial-rest entry.
        If ObjResult.ErrCode <> 0 Then
            BCSystem2007.BCMainUI.MessageError(ObjResult.ErrDescription)
            Exit Sub
        End If
        For Each obRow In ObjResult.Ds.Tables(0).Rows
            ' Items read "Account Name". The code is later recovered as the text before the first
            ' space.
            cmbAccountD.Items.Add(String.Format("{0} {1}", obRow("Account"), obRow("Name")))
            cmbAccountC.Items.Add(String.Format("{0} {1}", obRow("Account"), obRow("Name")))
        Next
        ObjResult = Nothing

        ' The unknown-account entry goes last and only in template mode. The two UseUnknownAccount
        ' flags must be set before this call.
        If _BRDetailType = enumBRDetailType.enumBRTemplate Then
            If boolUseUnknownAccountInDebt Then
                cmbAccountD.Items.Add(My.Resources.ucBRCommonDetails_UnknownAccount)
            End If
            If boolUseUnknownAccountInCredit Then
                cmbAccountC.Items.Add(My.Resources.ucBRCommonDetails_UnknownAccount)
            End If
        End If
    End Sub


    Protected Friend Sub FillAccountAndClearAddresses()
        Dim lviItemD As ListViewItem
        Dim lviItemC As ListViewItem
        Dim i As Integer

        If Me.DesignMode Then
            Exit Sub
        End If

        ' FindString returns the first item that starts with the given text, ignoring case. It
        ' returns -1 when nothing matches, which leaves the combo with no selection.
        cmbAccountD.SelectedIndex = cmbAccountD.FindString(CStr(_Row("AccountD")))
        cmbAccountD.SelectionLength = 0
        cmbAccountC.SelectedIndex = cmbAccountC.FindString(CStr(_Row("AccountC")))
        cmbAccountC.SelectionLength = 0

        ' Both lists are indexed by the same i, so lvwAddrC needs at least as many items as
        ' lvwAddrD. Each item is unchecked, its second column and Tag are cleared, and it gets the
        ' regular font.
        For i = 0 To lvwAddrD.Items.Count - 1
            lviItemD = lvwAddrD.Items(i)
            lviItemD.Checked = False
            lviItemD.SubItems(1).Text = String.Empty
            lviItemD.SubItems(1).Tag = Nothing
            lviItemD.Font = lvwAddrC.Font
            lviItemD = Nothing

            lviItemC = lvwAddrC.Items(i)
            lviItemC.Checked = False
            lviItemC.SubItems(1).Text = String.Empty
            lviItemC.SubItems(1).Tag = Nothing
            lviItemC.Font = lvwAddrC.Font
            lviItemC = Nothing
        Next i
    End Sub

    Private Sub ucBRDetails_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        With lvwAddrD
            ' The second column fills the rest of the width, minus 30 pixels. For example, a width
            ' of 300 with a first column of 100 gives 170.
            .Columns(1).Width = .Width - 30 - .Columns(0).Width
        End With

        With lvwAddrC
            .Columns(1).Width = .Width - 30 - .Columns(0).Width
        End With
    End Sub

    Private Sub cmbAccount_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAccountD.LostFocus, cmbAccountC.LostFocus
        ' This is a late-bound call on Object, so it needs Option Strict Off. It removes the text
        ' highlight when focus leaves.
        sender.SelectionLength = 0
    End Sub
    Private Sub cmbAccount_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbAccountD.SelectedIndexChanged, cmbAccountC.SelectedIndexChanged
        If Me.boolChanging Then Exit Sub
        If sender.Equals(cmbAccountD) Then
            ' Stores only the account code. For example, "4000 Sales" becomes "4000".
            _Row("AccountD") = cmbAccountD.Text.Substring(0, cmbAccountD.Text.IndexOf(" "))
        Else
            _Row("AccountC") = cmbAccountC.Text.Substring(0, cmbAccountC.Text.IndexOf(" "))
        End If
        ValidateInput(sender, e)
    End Sub
    Public Event ValueChanged(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' ValueChanged is raised only outside programmatic changes and only when both combos have a
    ''' selection.
    ''' </summary>
    Protected Friend Sub ValidateInput(Optional ByVal sender As Object = Nothing, Optional ByVal e As System.EventArgs = Nothing)
        If Me.boolChanging Then
            Exit Sub
        End If
        If cmbAccountD.SelectedIndex < 0 OrElse cmbAccountC.SelectedIndex < 0 Then
            Exit Sub
        End If
        RaiseEvent ValueChanged(sender, e)
    End Sub
End Class

''' <summary>
''' What the details control edits: a BR line (currencies shown) or a template line.
''' </summary>
Public Enum enumBRDetailType
    enumBR
    enumBRTemplate
End Enum
