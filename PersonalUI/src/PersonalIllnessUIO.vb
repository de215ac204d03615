' Builds and loads a single personal illness record object on top of BCObjectUIO. GetBCObject
' creates a fresh instance, gives it an OIDR (the supplied one, or the caller's OID when empty)
' and calls Read on it. Read either does a plain base read or passes the base read a collection of
' depended sources, which PrepareDependedSources builds once and the instance caches for later
' reads.
Imports BCBaseViews
Imports DalriVan
Imports BCSystem2007
Public Class PersonalIllnessUIO : Inherits BCObjectUIO
#Region " BCObjectUIO Private Fields "
  '**********************************************************************
  ' Purpose: BCObjectUIO Private Fields and Properties
  '**********************************************************************
#Region " Private Members "

  ''' <summary>
  ''' Filled on the first Read that uses depended sources and reused by later reads of the same
  ''' instance; stays Nothing while only reads without depended sources are made.
  ''' </summary>
  Private colDependedSources As Collection

#End Region

#End Region

#Region " Component defined procedures "


  Public Overrides Function GetBCObjectList( _
            ByVal OIDR As String, _
            ByVal Params As String _
    ) As BOResult
    '**********************************************************************
    ' Purpose: Performs data request
    '**********************************************************************

  End Function

  Public Overrides Function GetBCObjectList( _
            ByVal Params As String, _
            Optional ByVal DataRow As DataRow = Nothing _
    ) As BOResult
    '*****************************************************************************
    ' Purpose: Gets list of Units
    ' Accepts: Params - See documentation
    ' Returns: BOResult object
    '   Errors: see documentation
    '*****************************************************************************

  End Function

  Public Overrides Function GetBCObject( _
            ByVal OIDR As String, _
            ByVal OType As String, _
            ByVal boolWithoutDependedSources As Boolean _
        ) As BCObjectUIO

    ' Inside the With block, bare OID is the calling instance's own OID, while .OID and .OIDR
    ' belong to the new object.
    Dim BCObjectUIO As New PersonalIllnessUIO
    With BCObjectUIO
      .OID = OID
      ' An empty OIDR falls back to the caller's OID, so the new object reads under that
      ' identifier.
      If OIDR.Length > 0 Then
        .OIDR = OIDR
      Else
        .OIDR = OID
      End If

      'Laiko nuoroda i save'o data row'ius ir jo paskutini id
      BCObjectUIO.Read(boolWithoutDependedSources)

      ' Read's BOResult is discarded, so a failed load shows only as missing Fields. An OIDR of up
      ' to 8 characters, such as a bare 8-character type code, is returned even without fields; a
      ' longer one, e.g. 10 characters after a record id is appended, yields Nothing when no row
      ' was loaded.
      If BCObjectUIO.OIDR.Length > 8 AndAlso BCObjectUIO.Fields Is Nothing Then Return Nothing
    End With
    Return BCObjectUIO
  End Function

  Public Overrides Function Read(Optional ByVal boolWithoutDependedSources As Boolean = False) As BOResult
    '*****************************************************************************
    ' Purpose: Reads data from Data Base
    ' Returns: BOResult object
    '   Errors: see documentation
    '*****************************************************************************
    If boolWithoutDependedSources Then
      ' Skips the depended-source collection entirely and leaves the cached field untouched.
      Return MyBase.Read()
    End If

    ' Built lazily, once per instance, and kept in the field so repeated reads reuse the same
    ' collection.
    If colDependedSources Is Nothing Then colDependedSources = PrepareDependedSources()
    Dim BOResult As BOResult = MyBase.Read(colDependedSources)
    If BOResult.ErrCode = 0 Then
    End If

    Return BOResult
  End Function

  Private Function PrepareDependedSources() As Collection
    '*****************************************************************************
    ' Purpose: Prepares Depended Sources
    '*****************************************************************************
    Dim colDependedSources As New Collection

    ' No sources are added, so the base read receives an empty collection.
    Return colDependedSources
  End Function

#End Region

End Class
