' Stand-in for stdole's OLE pictures and fonts, which no registry serves: the picture a ribbon's
' getImage callback hands to Office, and the font of a control on a VBA form.
Namespace stdole

    Public Interface IPictureDisp
    End Interface

    Public Class StdPicture
        Implements IPictureDisp

        Public ReadOnly Image As System.Drawing.Image

        Public Sub New(ByVal image As System.Drawing.Image)
            Me.Image = image
        End Sub
    End Class

    Public Class StdFont
        Public Property Bold As Boolean
    End Class
End Namespace
