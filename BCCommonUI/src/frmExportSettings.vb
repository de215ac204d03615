''' <summary>
''' Lets the user choose the office program used for exports. The combo gets three AvailableProgram
''' entries, and the stored choice from ExportUIO.SelectedProgramID is selected. Choosing a program
''' that is not installed refills the list, which goes back to the stored choice, and hides the
''' buttons. Save stores the selected index in the user's settings, and Cancel refills the list.
''' </summary>
Public Class frmExportSettings
    Inherits BCViews.BCBaseUC

    Private Class AvailableProgram
        Private _IsAvailable As Boolean
        Private _ID As Integer
        Public Name As String
        ''' <summary>
        ''' The combo shows this text: the name, plus the not-installed resource text unless the ID
        ''' is 0 or the program is available. An unavailable OpenOffice shows as "OpenOffice"
        ''' followed by that text.
        ''' </summary>
        Public Overrides Function ToString() As String
            Dim strAvailable As String = My.Resources.con_TXT_ProgrammNotInstalled

            If (ID = 0) OrElse IsAvailable Then
                strAvailable = String.Empty
            End If
            Return String.Format("{0}{1}", Name, strAvailable)
        End Function
        Public Property IsAvailable() As Boolean
            Get
                Return _IsAvailable
            End Get
            Set(ByVal value As Boolean)
                _IsAvailable = value
            End Set
        End Property

        Public Property ID() As Integer
            Get
                Return _ID
            End Get
            Set(ByVal value As Integer)
                _ID = value
            End Set
        End Property
    End Class

    Private Sub frmExportSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        FIllAvailableProgram()
    End Sub

    Private Sub FIllAvailableProgram()
        boolChanging = True

        ' The stored ID is used directly as a list index. This works because IDs 0 to 2 match the
        ' positions of the entries added below.
        Dim SelectedProgramIndex As Integer = ExportUIO.SelectedProgramID()

        cmbAvailablePrograms.Items.Clear()
        cmbAvailablePrograms.Items.Add(New AvailableProgram() With {.ID = 0, .Name = "Nenustatyta"})
        cmbAvailablePrograms.Items.Add(New AvailableProgram() With {.ID = 1, .Name = "MS Office", .IsAvailable = ExportUIO.IsAvailableMSOffice})
        cmbAvailablePrograms.Items.Add(New AvailableProgram() With {.ID = 2, .Name = "OpenOffice", .IsAvailable = ExportUIO.IsAvailableOpenOffice})

        ' Setting SelectedIndex raises SelectedValueChanged, and boolChanging makes that handler
        ' return without changing the buttons.
        cmbAvailablePrograms.SelectedIndex = SelectedProgramIndex

        boolChanging = False
    End Sub

    Private Sub cmbAvailablePrograms_SelectedValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbAvailablePrograms.SelectedValueChanged
        If boolChanging Then
            Return
        End If

        Dim TheVal As AvailableProgram = DirectCast(cmbAvailablePrograms.SelectedItem, AvailableProgram)
        ' The ID 0 entry is always accepted, whatever its IsAvailable value.
        If TheVal.ID <> 0 Then
            If Not TheVal.IsAvailable Then
                FIllAvailableProgram()
                Me.ShowButtons(False)
                Return
            End If
        End If

        Me.ShowButtons(True)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        FIllAvailableProgram()
        ShowButtons(False)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' The index is saved rather than the ID. The two are equal because the entry positions
        ' match the IDs.
        BCSystem2007.BCSystem.BCSettings.SaveBCSettings("ExportDocument", "SelectedlProgram", cmbAvailablePrograms.SelectedIndex.ToString, DalriVan.IBCSettings.conSaveSettings.User)

        Me.ShowButtons(False)
    End Sub

End Class
