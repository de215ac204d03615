''' <summary>
''' Contract for extra settings pages: a tab name, owning settings form, change event.
''' </summary>
Public Interface IAdditionalSettings

    Property TabName() As String

    Property ControlParentForm() As frmReport3Settings

    Event PropertyChanged(ByVal sender As Object, ByVal e As EventArgs)


End Interface
