' Builds a combined history table. The base FillHistory walks every history type except the
' all-history value, asks GetInstanceType for a matching object, calls that object's FillHistory
' and merges the resulting tables into the first one. The shared BCObjectUIO and ParentForm
' properties hold one value for all instances, so they are set once and read from anywhere.
Imports System.Windows.Forms
Imports BCSystem2007


Public Class BaseHistory
   Public Enum enumHistoryType
       enumAllHistory
       enumRenterClient
       enumRenterArea
       enumInvoice
   End Enum
   Public Shared Property BCObjectUIO() As BCSystem2007.BCObjectUIO
       Get
           Return mvarBCObjectUIO
       End Get
       Set(ByVal value As BCSystem2007.BCObjectUIO)
           mvarBCObjectUIO = value
       End Set
   End Property
   Private Shared mvarBCObjectUIO As BCSystem2007.BCObjectUIO

   Public Shared Property ParentForm() As frmHistoryCenter
       Get
           Return mvarParentForm
       End Get
       Set(ByVal value As frmHistoryCenter)
           mvarParentForm = value
       End Set
   End Property
   Private Shared mvarParentForm As frmHistoryCenter

   Protected mvarID As Integer

   Public Overridable Function FillHistory() As DataTable
       ' The upper bound enumInvoice - 1 gives one slot per specific type: value 1 fills slot 0,
       ' value 2 fills slot 1 and value 3 fills slot 2.
       Dim dtArray(enumHistoryType.enumInvoice - 1) As DataTable 'Kintamasis, kuriame saugosim visas lenteles

       Dim i As Integer
       For Each i In System.Enum.GetValues(enumHistoryType.enumAllHistory.GetType)
           If i > 0 Then
               dtArray(i - 1) = GetInstanceType(i).FillHistory()
           End If
       Next

       ' Rows of slot 1 and up are merged into slot 0, so the table returned is the client history
       ' table, now holding every type's rows.
       For i = 1 To dtArray.Length - 1
           dtArray(0).Merge(dtArray(i))
       Next

       Return dtArray(0)

   End Function

   Public Overridable Function ucControl() As UserControl
       Return Nothing
   End Function

   Public ReadOnly Property ID() As enumHistoryType
       Get
           Return CType(mvarID, enumHistoryType)
       End Get
   End Property


   ''' <summary>
   ''' Type numbers outside the enum yield Nothing.
   ''' </summary>
   Shared Function GetInstanceType(ByVal TypeID As Integer) As BaseHistory
       Select Case TypeID
           Case enumHistoryType.enumAllHistory
               Return New BaseHistory
           Case enumHistoryType.enumRenterClient
               Return New HistoryClientParam
           Case enumHistoryType.enumRenterArea
               Return New HistoryAreaParam
           Case enumHistoryType.enumInvoice
               Return New HistoryInvoiceParam
           Case Else
               Return Nothing
       End Select
   End Function

End Class
