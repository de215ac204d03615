''' <summary>
''' Common helpers. Shared, so callers use them as BCFunctions.X, through BCMainUI.BCFunctions or
''' with Imports BCSystem2007.BCFunctions. Rounding and month bounds come from DalriVan.Extensions.
''' </summary>
Public Class BCFunctions

    Public Shared Function Round(ByVal value As Double, ByVal DecimalPlaces As Integer) As Decimal
        Return DalriVan.Extensions.Round(value, DecimalPlaces)
    End Function

    Public Shared Function DateFirstDay(ByVal value As Date) As Date
        Return DalriVan.Extensions.ToFirstDateOfMounth(value)
    End Function

    Public Shared Function DateLastDay(ByVal value As Date) As Date
        Return DalriVan.Extensions.ToLastDateOfMounth(value)
    End Function

    ''' <summary>
    ''' A DBNull or Nothing date gives an empty string.
    ''' </summary>
    Public Shared Function DateToShortDateString(ByVal value As Object) As String
        If value Is Nothing OrElse IsDBNull(value) Then Return String.Empty
        Return DalriVan.Extensions.ToShortDateString(CDate(value))
    End Function

    ''' <summary>
    ''' A date for quoted SQL text, as yyyyMMdd (read alike under any server date format).
    ''' </summary>
    Public Shared Function DateToUniversalDateString(ByVal value As Date) As String
        Return value.ToString("yyyyMMdd")
    End Function

    Public Shared Function NullToILong(ByVal value As Object) As Long
        If value Is Nothing OrElse IsDBNull(value) Then Return 0
        Return CLng(value)
    End Function

    Public Shared Function NullToInt(ByVal value As Object) As Integer
        If value Is Nothing OrElse IsDBNull(value) Then Return 0
        Return CInt(value)
    End Function

    Public Shared Function NullToDec(ByVal value As Object) As Decimal
        If value Is Nothing OrElse IsDBNull(value) Then Return 0
        Return CDec(value)
    End Function

    ''' <summary>
    ''' The file's bytes, as stored in a Content column.
    ''' </summary>
    Public Shared Function GetFileImage(ByVal FileName As String) As Byte()
        Return IO.File.ReadAllBytes(FileName)
    End Function

    ''' <summary>
    ''' Writes stored content (bytes, or text) to the file; True once written.
    ''' </summary>
    Public Shared Function SaveImageToDisk(ByVal FileName As String, ByVal Content As Object) As Boolean
        If TypeOf Content Is String Then IO.File.WriteAllText(FileName, CStr(Content)) Else IO.File.WriteAllBytes(FileName, CType(Content, Byte()))
        Return True
    End Function

    ''' <summary>
    ''' Opens the file with the program the system associates with it.
    ''' </summary>
    Public Shared Sub ShowFile(ByVal FileName As String)
        Process.Start(FileName)
    End Sub

    ''' <summary>
    ''' Writes stored content (bytes, or text) to a temporary file of that name and opens it. By
    ''' default the file is made read-only, as a copy whose edits are not stored back.
    ''' </summary>
    Public Shared Sub ShowFileImage(ByVal Content As Object, ByVal FileName As String, Optional ByVal boolReadOnly As Boolean = True)
        Dim FilePath As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetFileName(FileName))
        If IO.File.Exists(FilePath) Then IO.File.SetAttributes(FilePath, IO.FileAttributes.Normal)
        If TypeOf Content Is String Then
            IO.File.WriteAllText(FilePath, CStr(Content))
        Else
            IO.File.WriteAllBytes(FilePath, CType(Content, Byte()))
        End If
        If boolReadOnly Then IO.File.SetAttributes(FilePath, IO.FileAttributes.ReadOnly)
        ShowFile(FilePath)
    End Sub

    ''' <summary>
    ''' One part of an auto number, by mask key: "Date" (in DateFormat, else yyMMdd), "UserPrefix"
    ''' (the given one, else UserPref of the user row), "AutoNumber" (padded by the zero template,
    ''' e.g. "0000" gives 0042) and "Prefix". Other keys give an empty part.
    ''' </summary>
    Public Shared Function GetAutoNumberValue(ByVal Key As String, ByVal AutoNumber As Long, ByVal Prefix As String, ByVal ANDate As Date, ByVal UserRow As DataRow, ByVal UserPrefix As String, ByVal ANTemplate As String, ByVal ANDateFormat As String) As String
        Select Case Key
            Case "Date"
                If String.IsNullOrEmpty(ANDateFormat) Then ANDateFormat = "yyMMdd"
                Return ANDate.ToString(ANDateFormat)
            Case "UserPrefix"
                If Not String.IsNullOrEmpty(UserPrefix) Then Return UserPrefix
                If UserRow Is Nothing Then Return "??"
                Return UserRow.Item("UserPref").ToString
            Case "AutoNumber"
                Return AutoNumber.ToString(ANTemplate)
            Case "Prefix"
                Return Prefix
            Case Else
                Return String.Empty
        End Select
    End Function

End Class
