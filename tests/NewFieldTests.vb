Imports Xunit
Imports Word = Microsoft.Office.Interop.Word

Public Class NewFieldTests
    <Fact>
    Public Sub NewFieldDialogSavesTheTemplateAndInsertsATextField()
        Dim session As New Session()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "docI-" & Guid.NewGuid().ToString("N") & ".dotm")
        Using dialogs As New Dialogs()
            dialogs.ChooseFile(path)
            dialogs.Expect(Of newField)(Sub(form)
                                            form.txtLedetekst.Text = "Name"
                                            form.cmbLinjer.SelectedIndex = 2
                                            form.txtDefault.Text = "N.N."
                                            form.cmdYes.Checked = True
                                            form.cmdOK.PerformClick()
                                        End Sub)
            session.Callback("newCmd")
        End Using
        Assert.True(IO.File.Exists(path))
        Assert.Equal(Word.WdSaveFormat.wdFormatXMLTemplateMacroEnabled, session.Doc.SaveFormat)
        Assert.Equal("mainFrm", session.Doc.VBProject.VBComponents.Item("mainFrm").Name)
        Assert.Equal({"Name"}, session.Captions())
        Dim field As Field = session.AddIn.docArray(0)
        Dim control As Word.ContentControl = session.Control("Name")
        Assert.Equal(control.ID, field.id)
        Assert.Equal(Word.WdContentControlType.wdContentControlText, control.Type)
        Assert.Equal({"text", "3", "N.N.", "True"}, {field.type, CStr(field.lines), field.defaultText, CStr(field.oblig)})
        Assert.True(session.Callback("editCmd", "getEnabled"))
    End Sub
End Class
