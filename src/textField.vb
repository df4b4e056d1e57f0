''' <summary>
''' Field subtype that adds a public defText string to the base Field.
''' </summary>
Public Class textField
    Inherits Field
    Public defText As String
End Class
