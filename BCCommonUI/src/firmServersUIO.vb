''' <summary>
''' Returns a firmServersUIO read from the supplied OIDR, or from OID when that is empty. It gives
''' Nothing only when an OIDR longer than eight characters produced no Fields.
''' </summary>
Public Class firmServersUIO
    Inherits BCSystem2007.BCObjectUIO

    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim BOL As New firmServersUIO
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
End Class
