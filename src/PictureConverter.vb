''' <summary>
''' Turns the ribbon's icons and images into the OLE pictures that getImage hands to Office.
''' </summary>
Friend Class PictureConverter
    Public Shared Function IconToPictureDisp(ByVal icon As Icon) As stdole.IPictureDisp
        Return ImageToPictureDisp(icon.ToBitmap())
    End Function

    Public Shared Function ImageToPictureDisp(ByVal image As Image) As stdole.IPictureDisp
        Return New stdole.StdPicture(image)
    End Function
End Class
