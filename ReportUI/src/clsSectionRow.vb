' Holds the cells of one report row and creates or updates them through Cell. A cell given a key
' is stored under it, so a second Cell call with the same key rewrites the existing cell instead
' of adding another. Cells without a key are always appended. Count and Item read cells back by
' position or key.
Imports DataDynamics.ActiveReports
Imports DataDynamics.ActiveReports.Document
Imports Microsoft.VisualBasic
Imports BCSystem2007

<Serializable()> _
Public Class clsSectionRow
    Private mFields As New Collection
    Public ReadOnly Property Fields() As Collection
        Get
            Fields = mFields
        End Get
    End Property
    ''' <summary>
    ''' Default key meaning that no key was given. Cells that get it are added without a key, and
    ''' this value is never stored as their Key.
    ''' </summary>
    Private Const NO_KEY = "_NO_KEY"
    ''' <summary>
    ''' Limits the bad-parameter warning to its first occurrence for this row.
    ''' </summary>
    Private mInvalidFieldParameters As Boolean
    Public FontBold As Boolean = False
    Public BorderTop As Boolean = False
    Public BorderLeft As Boolean = False
    Public BorderRight As Boolean = False
    Public BorderBottom As Boolean = False
    Public RestoreIgnoredValues As Boolean = False
    Public Function Cell(ByVal Value As Object,
                         Optional ByVal Key As String = NO_KEY,
                         Optional ByVal Alignment As TextAlignment = TextAlignment.Left,
                         Optional ByVal FontSize As Byte = 0,
                         Optional ByVal FontBold As Boolean = False,
                         Optional ByVal BorderTop As Boolean = False,
                         Optional ByVal BorderLeft As Boolean = False,
                         Optional ByVal BorderRight As Boolean = False,
                         Optional ByVal BorderBottom As Boolean = False,
                         Optional ByVal Merge As Integer = 0) As clsRowField
        Dim strParameter As String = String.Empty
        ' Same rule as for column keys: a letter first, then at least one letter, digit or
        ' underscore. On failure an error is shown and Nothing is returned.
        If Key <> NO_KEY Then
            If Not Mid(Key, 1, 1) Like "[a-zA-Z]" OrElse Not Mid(Key, 2) Like "*[0-9_a-zA-Z]*" Then
                BCMainUI.MessageError("BCReport:Neleistina KEY reikšmė: " & Key)
                Return Nothing
            End If
        End If

        Dim lc As New clsRowField
        ' Reusing the stored cell keeps the settings Cell does not touch, such as italic,
        ' underline and colours, from the earlier call.
        If mFields.Contains(Key) Then
            lc = mFields.Item(Key)
        End If
        With lc
            .Value = Value
            .Alignment = Alignment
            If FontSize > 0 And FontSize < 6 OrElse FontSize > 14 Then
                strParameter &= vbCrLf & "FontSize = " & CStr(FontSize)
                .FontSize = 10
            Else
                .FontSize = FontSize
            End If
            .FontBold = FontBold
            .BorderTop = BorderTop
            .BorderLeft = BorderLeft
            .BorderRight = BorderRight
            .BorderBottom = BorderBottom
            .Merge = Merge

            If strParameter.Length > 0 And Not mInvalidFieldParameters Then
                mInvalidFieldParameters = True
                BCMainUI.MessageExclamation("BCReport:" & Key & vbCrLf & "Blogas parametras:" & strParameter)
            End If
            ' Unkeyed cells are stored without a key, so Contains(NO_KEY) stays False and each
            ' unkeyed call adds a new cell. If a keyed add fails, the Try reports it as an error
            ' and the cell is still returned.
            If Not mFields.Contains(Key) Then
                If Not Key = NO_KEY Then
                    .Key = Key
                    Try
                        mFields.Add(lc, key)
                    Catch ex As Exception
                        BCMainUI.MessageError("BCReport:" & ex.Message)
                    End Try
                Else
                    mFields.Add(lc)
                End If
            End If
            Cell = lc
            lc = Nothing
        End With
    End Function
    Public ReadOnly Property Count() As Long
        Get
            Count = mFields.Count
        End Get
    End Property

    Default Public ReadOnly Property Item(ByVal vntIndexKey As Object) As clsRowField
        Get
            Item = mFields.Item(vntIndexKey)
        End Get
    End Property
End Class
