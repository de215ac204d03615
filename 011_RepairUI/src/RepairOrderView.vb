''' <summary>
''' Desktop view for one repair order. Its object is assigned through BCObjectUIO.
''' </summary>
Public Class RepairOrderView

    Public Sub New()

        MyBase.New()

        InitializeComponent()


    End Sub


End Class
