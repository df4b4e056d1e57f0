' Startup tests drive a Session through ribbon callbacks, with Dialogs answering the forms those
' callbacks show. A fresh add-in must resolve every callback its buttons name. The field buttons
' must turn on once fields exist, and a second session must get the fields back by opening the
' saved template.
Imports Xunit

Public Class StartTests
    <Fact>
    Public Sub HostLoadsTheRibbonAndEveryCallbackIsARibbonMethod()
        Dim session As New Session()
        ' A fresh add-in holds an array with one Nothing slot, not an empty array.
        Assert.Equal(New Field() {Nothing}, session.AddIn.docArray)
        For Each button In session.Buttons
            For Each attribute In {"onAction", "getImage", "getEnabled"}
                Dim name As String = button.Attribute(attribute)?.Value
                ' A missing attribute gives Nothing, which equals "" in VB, so only named
                ' callbacks are looked up; the id and name label any failure.
                If name <> "" Then Assert.True(GetType(Ribbon).GetMethod(name)?.IsPublic, button.@id & " " & name)
            Next
            If button.@getImage <> "" Then Assert.IsType(Of stdole.StdPicture)(session.Callback(button.@id, "getImage"))
        Next
    End Sub

    <Fact>
    Public Sub FieldButtonsAreEnabledOnceATemplateHasFieldsAndOpenLoadsThem()
        Dim session As New Session()
        Dim fieldButtons As String() = {"editCmd", "previewCmd", "newRef"}
        Assert.All(fieldButtons, Sub(id) Assert.False(session.Callback(id, "getEnabled")))
        session.SaveAsTemplate()
        session.AddField("Name")
        ' A message of spaces leaves no row after the field in the part.
        Using dialogs As New Dialogs()
            dialogs.Expect(Of helpText)(Sub(form)
                                            form.txtMandatoryMessage.Text = " "
                                            form.cmdOK.PerformClick()
                                        End Sub)
            session.Callback("helpCmd")
        End Using
        ' Invalidated may hold other ids, but it must include each field button.
        Assert.Subset(New HashSet(Of String)(session.Invalidated), New HashSet(Of String)(fieldButtons))
        Assert.All(fieldButtons, Sub(id) Assert.True(session.Callback(id, "getEnabled")))
        Dim path As String = session.SaveTemplate()

        ' A separate session opens the saved file, so the captions can only come from the template
        ' itself.
        Dim later As New Session()
        later.Word.Documents.Open(path)
        Assert.True(later.Callback("openCmd", "getEnabled"))
        Assert.Equal({"Name"}, later.Captions())
    End Sub
End Class
