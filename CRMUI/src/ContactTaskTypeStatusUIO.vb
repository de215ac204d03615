''' <summary>
''' Task type state (O3000500): one row of CRMContactStatusTypes. The states are edited in
''' ContactTaskTypeView through ContactTaskTypeStateAddView and saved with their task type;
''' this object reads one state by its OIDR.
''' </summary>
Public Class ContactTaskTypeStatusUIO
    Inherits BCSystem2007.BCObjectUIO

    Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
        Dim statusUIO As New ContactTaskTypeStatusUIO
        With statusUIO
            .OID = Me.OID
            If OIDR.Length > 0 Then
                .OIDR = OIDR
            Else
                .OIDR = Me.OID
            End If
            .Read(boolWithoutDependedSources)
            ' An OIDR longer than 8 characters that loads no fields yields Nothing.
            If .OIDR.Length > 8 AndAlso .Fields Is Nothing Then Return Nothing
        End With
        Return statusUIO
    End Function

End Class
