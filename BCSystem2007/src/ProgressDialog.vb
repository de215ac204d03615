''' <summary>
''' Declares a public class named ProgressDialog with an empty body.
''' </summary>
Public Class ProgressDialog

End Class
