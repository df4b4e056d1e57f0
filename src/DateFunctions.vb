''' <summary>
''' Declares two public parameterless procedures whose bodies do nothing when called.
''' </summary>
Module DateFunctions
    Public Sub countryIndexChanged()
    End Sub
    Public Sub formatIndexChanged()
    End Sub
End Module
