' Registers the transport layout, its car catalogue and the car object type with its icons,
' binding key O4000400 to the TransportCarUIO class in this assembly.
Imports BCSystem2007

Public Class DllHeader

    Inherits BCHeader

    Public Sub New()
    End Sub

    Public Overrides Sub Inicialize()

        AddBCObjectIcon("L40010011", My.Resources.Transport16)

        Dim L As BCLayoutDescription
        Dim C As BCCatalogueDescription
        L = AddLayout("L40010011", "L40010011", My.Resources.con_LayoutName, "CTransportLayout")
        ' The catalogue, the object it lists and the object's icons all share the key O4000400.
        C = L.AddCatalogue("O4000400", "O4000400", My.Resources.con_TransportCars, "CTransportCars", Nothing)
        C.AddObject("O4000400")
        C = Nothing
        AddBCObject(conMyDllName, "O4000400", My.Resources.con_TransportCars, "TransportCarUIO")
        AddBCObjectIcon("O4000400", My.Resources.TransportCar16, My.Resources.TransportCar32)
        L = Nothing
    End Sub

End Class
