''' <summary>
''' Supplies account objects to the tree. List retrieval goes straight to the base class, and every
''' row gets the same fixed icon key. GetBCObject builds a fresh AccountUIO that shares this
''' instance's OID, reads it, and sets MainAccountFlag to 0 on a record whose id is null after a
''' successful read.
''' </summary>
Public Class AccountUIO
   Inherits BCSystem2007.BCObjectUIO

   Public Overrides Function GetBCObjectList(ByVal Params As String, _
                                       Optional ByVal DataRow As DataRow = Nothing) As DalriVan.BOResult
      Return MyBase.GetBCObjectList(Params, DataRow)
   End Function

   Public Overrides Function GetIconKey(ByVal Row As System.Data.DataRow) As DalriVan.BCIcons
      Return New DalriVan.BCIcons With {.EIcon = "", .Icon = "O0000500"}
   End Function

   Public Overrides Function GetBCObject(ByVal OIDR As String, ByVal OType As String, ByVal boolWithoutDependedSources As Boolean) As BCSystem2007.BCObjectUIO
      Dim oSUIO As New AccountUIO
      With oSUIO
         .OID = Me.OID
         ' An empty OIDR falls back to this object's own OID.
         If OIDR.Length > 0 Then
            .OIDR = OIDR
         Else
            .OIDR = Me.OID
         End If
      End With
      If oSUIO.Read(boolWithoutDependedSources).ErrCode = 0 Then
         If oSUIO.Fields.IsNull("id") Then
               oSUIO.Fields.Item("MainAccountFlag") = 0
         End If
      End If
      ' Nothing is returned only when a key longer than eight characters was asked for and the
      ' read left Fields unset.
      If oSUIO.OIDR.Length > 8 AndAlso oSUIO.Fields Is Nothing Then
         Return Nothing
      End If
      Return oSUIO
   End Function

   Public Overrides Function GetIconKey() As DalriVan.BCIcons
      Return GetIconKey(Fields)
   End Function
End Class
