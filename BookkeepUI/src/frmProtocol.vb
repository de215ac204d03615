''' <summary>
''' Shows the audit details of the business object held in BCObjectUIO, which must be set before the
''' form loads. The four labels are cleared and then filled with the creator, creation date, last
''' changer and correction date taken from its Fields. FillLog then defines date and user columns
''' and fills the list with the first table returned by the "GetBROperLog" property for the object's
''' OIDR.
''' </summary>
Public Class frmProtocol
    Inherits BCBaseViews.BCDialog
    Public BCObjectUIO As BCSystem2007.BCObjectUIO

    Private Sub frmProtocol_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lblUserCreatedName.Text = String.Empty
        lblCreateDateText.Text = String.Empty
        lblUpdateUserName.Text = String.Empty
        lblUpdateDateText.Text = String.Empty

        With BCObjectUIO.Fields

            lblUserCreatedName.Text = .Item("CreatedByUserName").ToString
            lblCreateDateText.Text = .Item("CreationDate").ToString
            lblUpdateUserName.Text = .Item("ChangedByUserName").ToString
            lblUpdateDateText.Text = .Item("CorrectionDate").ToString

        End With

        FillLog()

    End Sub

    Private Sub FillLog()
        With lvwBRLog
            .Columns.Clear()
            .AddColumn("Date", "Data", HorizontalAlignment.Left, 110, False, "")
            .AddColumn("User", "Vartotojas", HorizontalAlignment.Left, 185, True, "")
        End With
        lvwBRLog.FillRows(BCObjectUIO.Properties("GetBROperLog", BCObjectUIO.OIDR).Ds.Tables(0))
    End Sub

End Class
