' A search dialog that takes a search string, offers earlier searches in a drop-down and reports
' how it was closed. On Load it reads the saved history for the owning object's OID as one
' delimited string and fills the combo box. On OK it cleans the entered text, puts it first in the
' history, drops repeats, caps the length and saves it back. Callers set BCObjectUIO and
' ShowCheckBoxes before the form loads, then read PressOk, FindString and the checkbox values
' after it closes.
Imports DalriVan
Imports BCSystem2007
Imports System.Text
Public Class BCFind
    Public PressOk As Boolean
    Public BCObjectUIO As BCObjectUIO
    Public ShowCheckBoxes As Boolean = True
    Private mvarFindString As String
    Private arrFind() As String
    ''' <summary>
    ''' The history is stored as one string with this character between entries, so it is removed
    ''' from new entries before saving.
    ''' </summary>
    Private Const conDelimeter As Char = "|"c
    ''' <summary>
    ''' With 7, the save loop looks at no more than 6 stored entries, so the saved history holds the
    ''' new string plus at most 6 older ones.
    ''' </summary>
    Private Const iMaxHistoryCount As Integer = 7

    Public ReadOnly Property CheckBox1() As CheckBox
        Get
            CheckBox1 = chkActive
        End Get
    End Property
    ''' <summary>
    ''' Gives the checkbox state as 1 or 0 for callers that need a number.
    ''' </summary>
    Public ReadOnly Property CheckBox1ToInt() As Integer
        Get
            If chkActive.Checked = True Then
                CheckBox1ToInt = 1
            Else
                CheckBox1ToInt = 0
            End If
        End Get
    End Property

    Public ReadOnly Property CheckBox2() As CheckBox
        Get
            CheckBox2 = chkNotActive
        End Get
    End Property
    Public ReadOnly Property CheckBox2ToInt() As Integer
        Get
            If chkNotActive.Checked = True Then
                CheckBox2ToInt = 1
            Else
                CheckBox2ToInt = 0
            End If
        End Get
    End Property


    Public ReadOnly Property FindCaption() As Label
        Get
            FindCaption = lblCaption
        End Get
    End Property

    Public Property FindString() As String
        Get
            FindString = mvarFindString
        End Get
        Set(ByVal value As String)
            mvarFindString = value
        End Set
    End Property

    Private Sub BCFind_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        chkActive.Visible = ShowCheckBoxes
        chkNotActive.Visible = ShowCheckBoxes

        ' The history is keyed by BCObjectUIO.OID, so without an owner nothing is loaded and
        ' arrFind stays Nothing.
        If BCObjectUIO Is Nothing Then Exit Sub

        Dim mvarTmp As String
        ' This local hides the field, so loading the history never changes FindString.
        Dim mvarFindString As String

        mvarTmp = BCSystem.BCSettings.GetBCSettings(BCObjectUIO.OID, "FindHistory", "", IBCSettings.conSaveSettings.BCUserSettings)
        If mvarTmp.Length > 0 Then
            arrFind = mvarTmp.Split(conDelimeter)

            For Each mvarFindString In arrFind
                If mvarFindString.Length > 0 Then
                    cmbSearchLine.Items.Add(mvarFindString)
                End If
            Next mvarFindString

            ' Saved text always ends with the delimiter, so one entry "abc|" splits into two
            ' elements and is still preselected.
            If arrFind.GetUpperBound(0) > 0 Then
                cmbSearchLine.Text = arrFind(0)
            End If
        End If


    End Sub

    Private Sub cmbSearchLine_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSearchLine.TextChanged
        ' Keeps OK disabled while the search line is empty.
        btnOk.Enabled = (cmbSearchLine.Text.Length > 0)
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If cmbSearchLine.Text.Length > 0 Then
            PressOk = True


            Dim mvarTmp As String
            Dim sbHistory As New StringBuilder
            Dim mvarCnt As Integer

            mvarCnt = 0
            'padedam AtrinktÄ¯ stringÄ…
            mvarFindString = cmbSearchLine.Text.Replace("'", "")
            mvarFindString = mvarFindString.Replace("|", "")
            sbHistory.Append(mvarFindString)
            sbHistory.Append(conDelimeter)

            'atliekam Search String Istorija'
            If Not arrFind Is Nothing Then
                For Each mvarTmp In arrFind
                    ' An earlier copy of the new string is skipped, so a repeated search moves to
                    ' the front and is not duplicated.
                    If Not mvarTmp = mvarFindString Then
                        If mvarTmp.Length > 0 Then
                            sbHistory.Append(mvarTmp)
                            sbHistory.Append(conDelimeter)
                        End If
                    End If

                    mvarCnt += 1
                    If mvarCnt >= iMaxHistoryCount - 1 Then
                        Exit For
                    End If
                Next mvarTmp
            End If

            'Išsaugom šios formos Search String istoriją 
            If Not BCObjectUIO Is Nothing Then
                BCObjectUIO.BCSettings.SaveBCSettings(BCObjectUIO.OID, "FindHistory", sbHistory.ToString, IBCSettings.conSaveSettings.BCUserSettings)
            End If
        End If

        ' The dialog closes as OK even with empty text, but only a non-empty entry sets PressOk
        ' and saves the history.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
