''' <summary>
''' Contributes no members of its own to the frmRenterDiscount class.
''' </summary>
Public Class frmRenterDiscount

End Class
