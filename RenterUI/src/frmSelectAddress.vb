' Shows a dialog listing the addresses of the object in BCObjectUIO, lets the user add, edit or
' delete them, and returns the chosen one in ReturnObject. On load, the OIDR prefix picks the user
' or firm stored procedure, and FillAddresses uses it to rebuild the list, with the owner's own
' address in bold at the top. Edits and deletes refresh the list afterwards. btnSave sets boolOK,
' loads the selected item's Tag into ReturnObject and closes. BCObjectUIO must be assigned before
' the form loads.
Imports BCSystem2007
Imports DalriVan

Public Class frmSelectAddress
    Public BCObjectUIO As BCObjectUIO
    Private StoredProc As String
    Private boolFirm As Boolean
    Public ReturnObject As BCObjectUIO

    Private Sub frmSelectAddress_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = BCObjectUIO.Preview
        ' An OIDR with this prefix takes the user branch, and any other OIDR is treated as a firm.
        If BCObjectUIO.OIDR.StartsWith("O0001402") Then
            StoredProc = "GetUserAddresses"
            boolFirm = False
        Else
            StoredProc = "GetFirmAddresses"
            boolFirm = True
        End If

        FillAddresses()

    End Sub


    ''' <summary>
    ''' Columns are added only on the first call. SelectedOIDR, when given, reselects the matching
    ''' row, for example the object just created or edited.
    ''' </summary>
    Private Sub FillAddresses(Optional ByVal SelectedOIDR As String = "")
        lvwAddresses.Items.Clear()
        With lvwAddresses
            If .Columns.Count = 0 Then
                .AddColumn("Adresas", "Adresas", HorizontalAlignment.Left, 280)
                .AddColumn("Email", "El. paštas", HorizontalAlignment.Left, 170)
            End If

        End With
        ' Single quotes in the OIDR are doubled and the value is wrapped in quotes, so it goes to
        ' the stored procedure as one string literal.
        Dim Res As DalriVan.BOResult = BCObjectUIO.Properties(StoredProc, String.Format("'{0}'", BCObjectUIO.OIDR.Replace("'", "''")))
        Dim dtNew As DataTable = Res.Ds.Tables(0)
        ' The main address is added before the stored rows so it always appears first.
        AddMainAddress()
        For Each dr As DataRow In dtNew.Rows
            ' Row text is built as "Street col10-Room, Region", where the middle value comes from
            ' column index 10 rather than a named column.
            With lvwAddresses.Items.Add(String.Format("{0} {1}-{2}, {3}", dr.Item("Street"), dr.Item(10), dr.Item("Room"), dr.Item("Region")))
                .SubItems.Add(dr.Item("Email").ToString)
                .Selected = SelectedOIDR = dr.Item("OIDR")
                ' The Tag holds the row's OIDR, which edit, delete and save use to load the
                ' object.
                .Tag = dr.Item("OIDR")
            End With
        Next
        lvwAddresses.Select()

    End Sub


    Private Sub mnuAddAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAddAddress.Click
        EditAddress()
    End Sub

    ''' <summary>
    ''' An empty OIDR requests a new object through a fixed OIDR; otherwise the given address is
    ''' loaded. boolFirm decides which address UIO type it is cast to, and the owner's ID is passed
    ''' to the form.
    ''' </summary>
    Private Sub EditAddress(Optional ByVal OIDR As String = "")
        Dim ObjectUIO As BCSystem2007.BCObjectUIO
        If boolFirm Then
            If OIDR.Length = 0 Then
                ObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0002000", False)
            Else
                ObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(OIDR, False)
            End If
            DirectCast(ObjectUIO, BCCommonUI.FirmAddressUIO).ShowNewAddressForm(BCObjectUIO.Fields("ID"))
        Else
            If OIDR.Length = 0 Then
                ObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp("O0002600", False)
            Else
                ObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(OIDR, False)
            End If
            DirectCast(ObjectUIO, BCCommonUI.UserAddressesUIO).ShowNewAddressForm(BCObjectUIO.Fields("ID"))
        End If

        ' Refreshes the list and reselects the address that was just created or edited.
        FillAddresses(ObjectUIO.OIDR)
    End Sub

    ''' <summary>
    ''' Users keep the main address in Address and firms keep it in Street. If it is empty, no row
    ''' is added.
    ''' </summary>
    Private Sub AddMainAddress()
        Dim Address As String = String.Empty
        If Not boolFirm Then
            Address = BCObjectUIO.Fields("Address").ToString
        Else
            Address = BCObjectUIO.Fields("Street").ToString
        End If


        If Address.Length = 0 Then Exit Sub

        With lvwAddresses.Items.Add(Address)
            ' Bold text marks this row so MouseUp can disable edit and delete for it.
            .Font = New Font(.Font, FontStyle.Bold)
            .SubItems.Add(BCObjectUIO.Fields("EMail").ToString)
            .Tag = BCObjectUIO.OIDR
        End With
    End Sub

    Private Sub mnuEditAddress_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditAddress.Click
        EditAddress(lvwAddresses.SelectedItems.Item(0).Tag)
    End Sub


    Private Sub lvwAddresses_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwAddresses.MouseUp
        ' Edit and delete are enabled only for a selected, tagged, non-bold row, which excludes
        ' the owner's main address.
        mnuEditAddress.Enabled = lvwAddresses.SelectedItems.Count > 0 AndAlso lvwAddresses.SelectedItems(0).Tag IsNot Nothing AndAlso Not lvwAddresses.SelectedItems(0).Font.Bold
        mnuDeleteAddress.Enabled = mnuEditAddress.Enabled
    End Sub

    Private Sub mnuDeleteAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteAddress.Click
        Dim BCO As BCSystem2007.BCObjectUIO = BCObjectUIO.BCMainUI.GetObjectUIOtemp(lvwAddresses.SelectedItems(0).Tag, False)
        If BCO IsNot Nothing AndAlso BCO.DeleteBCObject(True).ErrCode = 0 Then
            FillAddresses()
            ' After the refill nothing is selected, so Save stays off until SelectedIndexChanged
            ' turns it back on.
            btnSave.Enabled = False
        End If
    End Sub

    Private Sub lvwAddresses_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAddresses.SelectedIndexChanged
        btnSave.Enabled = True
    End Sub


    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If lvwAddresses.SelectedItems.Count = 0 Then Exit Sub
        boolOK = True
        ReturnObject = BCObjectUIO.BCMainUI.GetObjectUIOtemp(lvwAddresses.SelectedItems(0).Tag, False)
        Close()
    End Sub
End Class
