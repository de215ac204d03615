''' <summary>
''' Reloads copies of this address object and opens a modal address dialog bound to it.
''' </summary>
Public Class UserAddressesUIO
    Inherits BCSystem2007.BCObjectUIO

    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim c As New UserAddressesUIO
        With c
            .OID = Me.OID
            ' An empty OIDR falls back to this object's OID.
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
            .Read(boolWithoutDependedSources)
            ' An OIDR over eight characters with no Fields after Read yields Nothing.
            If .OIDR.Length > 8 AndAlso .Fields Is Nothing Then
                Return Nothing
            End If

            Return c
        End With
    End Function

    Public Sub ShowNewAddressForm(ByVal ObjectID As Integer)
        With New PersonalAddressView
            ' Eight characters or fewer gets the new-address caption, otherwise Preview.
            If Me.OIDR.Length < 9 Then
                .Text = My.Resources.cap_TEXT_NewAddress
            Else
                .Text = Me.Preview
            End If
            .BcGrid.BCObjectUIO = Me
            ' Writes through the grid into this object's Fields, which must already exist.
            .BcGrid.BCObjectUIO.Fields.Item("User02ID") = ObjectID
            .ShowDialog()
            .Dispose()
        End With
    End Sub

End Class
