' Modal form hosting a late-bound user control that fills its client area. Assigning BCObjectFrm
' docks the control, titles the form from its BCObjectUIO Preview, and gives the control this form
' so it can call CloseModalDialog. On close, BCObjectUIO is kept only if CloseModalDialog received
' True.
Imports DalriVan

Public Class frmBCObjectModal
    Public BCObjectUIO As BCObjectUIO
    ''' <summary>
    ''' Typed Object, so BCObjectUIO, QueryRemove and clsCloseModalDialog resolve at run time.
    ''' </summary>
    Private WithEvents mvarBCBaseUC As Object

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Property BCObjectFrm() As UserControl
        Get
            Return mvarBCBaseUC
        End Get
        Set(ByVal Value As UserControl)
            mvarBCBaseUC = Value
            If mvarBCBaseUC Is Nothing Then Exit Property

            BCObjectUIO = CType(mvarBCBaseUC.BCObjectUIO, BCObjectUIO)
            Me.Text = BCObjectUIO.Preview

            MyBase.Controls.Add(mvarBCBaseUC)
            mvarBCBaseUC.Dock = DockStyle.Fill
            Text = BCObjectUIO.Preview
            mvarBCBaseUC.clsCloseModalDialog = Me
        End Set
    End Property

    Private boolCloseOK As Boolean
    Public Sub CloseModalDialog(ByVal boolOK As Boolean)
        boolCloseOK = boolOK
        Me.Close()
    End Sub

    Private Sub frmBCObjectModal_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            If Not mvarBCBaseUC.QueryRemove Then
            End If
        Catch ex As Exception
        End Try
        If Not boolCloseOK Then
            BCObjectUIO = Nothing
        End If
    End Sub

End Class
