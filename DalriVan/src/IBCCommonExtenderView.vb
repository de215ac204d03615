''' <summary>
''' Extends a named view by supplying its filter control, a filling delegate and a parameter string
''' built from filter values, and by adding or removing its list-view columns.
''' </summary>
Public Interface IBCCommonExtenderView

  Function GetFilterControl(ByVal ViewName As String) As System.Windows.Forms.UserControl

  Function GetFillingDelegate(ByVal ViewName As String) As Object
  Function GetParameters(ByVal ViewName As String, ByVal ViewFilters As Object) As String

  Sub AddColumns(ByVal ViewName As String, ByVal ListView As Object)
  Sub RemoveColumns(ByVal ViewName As String, ByVal ListView As Object)
End Interface
