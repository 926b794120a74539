' Converts between .NET images or icons and the COM IPictureDisp used by Office. It inherits
' AxHost only to reach that class's protected shared conversion methods.
Imports stdole
Imports System.Drawing
Imports System.Windows.Forms


Public Class clsPictureConverter
    Inherits AxHost

    ''' <summary>
    ''' The constructor is private, so no instance is ever created. AxHost's constructor requires a
    ''' class id string, which is empty here.
    ''' </summary>
    Private Sub New()
        MyBase.New(String.Empty)
    End Sub


    Public Shared Function ImageToPictureDisp(ByVal image As Image) As IPictureDisp

        Return CType(GetIPictureDispFromPicture(image), IPictureDisp)

    End Function


    Public Shared Function IconToPictureDisp(ByVal icon As Icon) As IPictureDisp

        Return ImageToPictureDisp(icon.ToBitmap())

    End Function


    Public Shared Function PictureDispToImage(ByVal picture As IPictureDisp) As Image

        Return GetPictureFromIPicture(picture)

    End Function


End Class
