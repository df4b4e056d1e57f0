Imports Xunit

Public Class StartTests
    <Fact>
    Public Sub HostLoadsTheRibbonAndEveryCallbackIsARibbonMethod()
        Dim session As New Session()
        Assert.Equal({""}, session.AddIn.docArray.Select(Function(f) "" & If(f Is Nothing, "", "field")))
        For Each button In session.Buttons
            For Each attribute In {"onAction", "getImage", "getEnabled"}
                Dim name As String = button.Attribute(attribute)?.Value
                If name <> "" Then Assert.True(GetType(Ribbon).GetMethod(name)?.IsPublic, button.@id & " " & name)
            Next
            If button.@getImage <> "" Then Assert.IsType(Of stdole.StdPicture)(session.Callback(button.@id, "getImage"))
        Next
    End Sub
End Class
