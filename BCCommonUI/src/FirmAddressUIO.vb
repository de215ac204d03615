''' <summary>
''' Builds a fresh FirmAddressUIO from the current object and opens it in a frmFirmProperty dialog.
''' GetBCObject copies OID, takes the supplied OIDR or falls back to OID, and reads the object. It
''' returns Nothing when an OIDR longer than eight characters reads no Fields. ShowNewAddressForm
''' binds Me to the dialog grid and stamps FirmID. It picks the caption by OIDR length: a fixed
''' new-address text under nine characters, otherwise Preview.
''' </summary>
Public Class FirmAddressUIO
    Inherits BCSystem2007.BCObjectUIO

    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim BOL As New FirmAddressUIO
        With BOL
            .OID = Me.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
            BOL.Read(boolWithoutDependedSources)
            If BOL.OIDR.Length > 8 AndAlso BOL.Fields Is Nothing Then Return Nothing
        End With
        Return BOL
    End Function

    Public Sub ShowNewAddressForm(ByVal ObjectID As Integer)
        Using frmGenRef As New frmFirmProperty()
        With frmGenRef
            If Me.OIDR.Length < 9 Then
                frmGenRef.Text = My.Resources.cap_TEXT_NewAddress
            Else
                frmGenRef.Text = Me.Preview
            End If
            frmGenRef.BCGrid.BCObjectUIO = Me
            frmGenRef.BCGrid.BCObjectUIO.Fields("FirmID") = ObjectID
            .ShowDialog()
        End With
        End Using
    End Sub
End Class
