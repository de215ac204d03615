' Turns .NET images and fonts into OLE picture and font objects; inheriting AxHost is what lets
' these shared functions reach its protected conversion helpers, so callers never create an
' instance.
Imports System.Windows.Forms
Imports System.Drawing
Imports stdole
''' <summary>
''' Temporary container to simulate Query interface to conver IPicturedisp to .Picture Property
''' </summary>
Friend Class ImageConverter
    Inherits AxHost

    Public Sub New()
        MyBase.New("59EE46BA-677D-4d20-BF10-8D8067CB8B33")
    End Sub


    Public Shared Function ImageToStdPicture(ByVal Image As Image) As StdPicture
        If Image Is Nothing Then
            Return Nothing
        End If
        ' Unlike ImageToIPictureDisp, a failed cast here throws to the caller.
        Return DirectCast(AxHost.GetIPictureDispFromPicture(Image), StdPicture)
    End Function



    Public Shared Function ImageToIPictureDisp(ByVal Image As Image) As IPictureDisp
        If Image Is Nothing Then
            Return Nothing
        End If
        Dim rtn As IPictureDisp
        Try
            rtn = DirectCast(AxHost.GetIPictureDispFromPicture(Image), IPictureDisp)
        Catch ex As Exception
            ' Callers get Nothing both for a null image and for a failed conversion.
            rtn = Nothing
        End Try
        Return rtn
    End Function

    Public Shared Function ToOLEFont(ByVal f As System.Drawing.Font) As stdole.StdFont
        ' Both font functions share GetIFontFromFont and differ only in the COM interface they
        ' cast to.
        Return DirectCast(GetIFontFromFont(f), stdole.StdFont)
    End Function

    Public Shared Function ToOLE_IFontDisp(ByVal f As System.Drawing.Font) As stdole.IFontDisp
        Return DirectCast(GetIFontFromFont(f), stdole.IFontDisp)
    End Function
End Class
