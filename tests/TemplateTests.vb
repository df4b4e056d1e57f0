' Template tests drive ribbon callbacks on a Session and check what they leave behind. They check
' the add-in's title and help values, the generated mainFrm form and mod1 module, the custom XML
' part in the docSpace namespace, the saved template and the documents Word keeps open. Dialogs
' queues answers for the forms and file prompts raised by a callback, and it records the messages
' shown. SetTitleAndHelp registers each Expect just before the callback that opens that form.
' ThreeFields supplies a session with three fields already added.
Imports Microsoft.Vbe.Interop
Imports Xunit
Imports Word = Microsoft.Office.Interop.Word

Public Class TemplateTests
    ''' <summary>
    ''' Reads the whole module at once and splits on CRLF, so each element is one code line in the
    ''' form the assertions list them.
    ''' </summary>
    Private Shared Function CodeLines(ByVal session As Session, ByVal component As String) As String()
        Dim code As CodeModule = session.Doc.VBProject.VBComponents.Item(component).CodeModule
        Return code.Lines(1, code.CountOfLines).Split({vbCrLf}, StringSplitOptions.None)
    End Function

    ''' <summary>
    ''' Callers that omit the last two arguments get texts containing &amp;, &lt; and &gt;, so the
    ''' stored values and the part also test escaping.
    ''' </summary>
    Private Shared Sub SetTitleAndHelp(ByVal session As Session, ByVal title As String, ByVal help As String,
                                       Optional ByVal helpTitle As String = "Q & A", Optional ByVal mandatory As String = "Fill <all>!")
        Using dialogs As New Dialogs()
            dialogs.Expect(Of editFormTitle)(Sub(form)
                                                 form.txtLedetekst.Text = title
                                                 form.cmdOK.PerformClick()
                                             End Sub)
            session.Callback("Button2")
            dialogs.Expect(Of helpText)(Sub(form)
                                            form.txtHelpTitle.Text = helpTitle
                                            form.txtHelpText.Text = help
                                            form.txtMandatoryMessage.Text = mandatory
                                            form.cmdOK.PerformClick()
                                        End Sub)
            session.Callback("helpCmd")
        End Using
    End Sub

    <Fact>
    Public Sub TitleAndHelpTextAreKeptCancelKeepsThemAndResetClearsTheBoxes()
        Dim session As New Session()
        SetTitleAndHelp(session, "Order", "Fill in the boxes.")
        ' The forms must reopen showing the stored values, and Cancel must throw away any edits.
        Using dialogs As New Dialogs()
            dialogs.Expect(Of editFormTitle)(Sub(form)
                                                 Assert.Equal("Order", form.txtLedetekst.Text)
                                                 form.txtLedetekst.Text = "Other"
                                                 form.cmdCancel.PerformClick()
                                             End Sub)
            session.Callback("Button2")
            dialogs.Expect(Of helpText)(Sub(form)
                                            Assert.Equal({"Q & A", "Fill in the boxes.", "Fill <all>!"}, {form.txtHelpTitle.Text, form.txtHelpText.Text, form.txtMandatoryMessage.Text})
                                            ' Reset only empties the boxes; the Cancel after it
                                            ' means the add-in still holds the old texts, checked
                                            ' after the Using block.
                                            form.cmdReset.PerformClick()
                                            Assert.Equal({"", "", ""}, {form.txtHelpTitle.Text, form.txtHelpText.Text, form.txtMandatoryMessage.Text})
                                            form.cmdCancel.PerformClick()
                                        End Sub)
            session.Callback("helpCmd")
        End Using
        With session.AddIn
            Assert.Equal({"Order", "Q & A", "Fill in the boxes.", "Fill <all>!"}, {.dlgTitle, .helpTitle, .helpText, .mandatoryStr})
        End With
    End Sub

    <Fact>
    Public Sub PreviewBuildsTheDialogBoxOnceAndRunsShowBox()
        Dim session As Session = Session.ThreeFields()
        SetTitleAndHelp(session, "Fruit & Veg", "Fill in <the> boxes.")
        ' Previewing twice must still yield one copy of each control and a single mod1, so a
        ' second preview rebuilds rather than adds.
        session.Callback("previewCmd")
        session.Callback("previewCmd")
        Dim form As Forms.UserForm = session.Doc.VBProject.VBComponents.Item("mainFrm").Designer
        Dim layout = From control As Forms.Control In form.Controls
                     Select String.Join(" ", control.Name, control.ProgID, control.Top, control.Height, control.Font.Bold, control.Tag)
        ' Field ids are generated, so they are read back and used as each input control's Tag.
        Dim ids As String() = session.AddIn.docArray.Take(3).Select(Function(f) f.id).ToArray()
        ' tf0 is 36 high and MultiLine because its field has three lines, as in the part below;
        ' tf1 and tf2 are one line at 17.25. The buttons sit at 122.25, three points under tf2's
        ' bottom at 102 + 17.25 = 119.25. Only label0 is bold.
        Assert.Equal({"tf0 Forms.TextBox.1 17 36 False " & ids(0), "label0 Forms.Label.1 6 12 True ",
                      "tf1 Forms.ComboBox.1 69 17.25 False " & ids(1), "label1 Forms.Label.1 57 12 False ",
                      "tf2 Forms.TextBox.1 102 17.25 False " & ids(2), "label2 Forms.Label.1 90 12 False ",
                      "cmdOK Forms.CommandButton.1 122.25 23 False ", "cmdCancel Forms.CommandButton.1 122.25 23 False ",
                      "helpTextFrame Forms.Frame.1 12 133.25 False ", "txtHelpText Forms.Textbox.1 6 111.25 False "}, layout)
        ' The label adds a colon to the caption, and tf2 shows the generated name of the date
        ' field.
        Assert.Equal({"Name:", "docInputDateField", "Fill in <the> boxes."}, {form.Controls("label0").Caption, form.Controls("tf2").Text, form.Controls("txtHelpText").Text})
        Assert.True(form.Controls("tf0").MultiLine)
        ' Preview code appends " [Unregistered version]" to the caption, and its cmdOK handler
        ' only shows a message; saving replaces that handler.
        Assert.Equal({"Public mandatoryStr as String", "Sub Userform_Initialize()", " mainFrm.Height = cmdOK.top + 48", " mainFrm.Width = 394.0",
                      " mainFrm.Caption = ""Fruit & Veg [Unregistered version]""", " mod1.initLists", "On Error Resume Next",
                      "If Len(mainFrm.Controls(""txtHelpText"").Name) > 0 Then txtHelpText.SetFocus", "txtHelpText.SelStart = 0",
                      "tf0.SetFocus", "mandatoryStr = ""Fill <all>!""", "End Sub",
                      "Private Sub tf0_Enter()", "cmdOK.Default = False", "End Sub",
                      "Private Sub tf0_Exit(ByVal Cancel As MSForms.ReturnBoolean)", "cmdOK.Default = True", "End Sub",
                      "Private Sub cmdCancel_Click()", "    mainFrm.hide", "    Unload mainFrm", "End sub",
                      "Private Sub cmdOK_Click()", "MsgBox(""UserForm is in preview mode"")", "End Sub"}, CodeLines(session, "mainFrm"))
        Assert.Single(session.Doc.VBProject.VBComponents.Cast(Of VBComponent)(), Function(c) c.Name = "mod1")
        Assert.Contains(CodeLines(session, "mod1"), Function(line) line.StartsWith("Public Sub OK_Click()"))
        ' SelectByNamespace is 1-based, so (1) is the first part in the docSpace namespace.
        Dim part As String = session.Doc.CustomXMLParts.SelectByNamespace("docSpace")(1).XML
        Assert.Contains("<caption>Name</caption><id>" & ids(0) & "</id><lines>3</lines><type>text</type><oblig>True</oblig>", part)
        ' The title goes into an attribute and the texts into elements, with &, < and > escaped as
        ' entities.
        Assert.Contains("<helpText title=""Q &amp; A"">Fill in &lt;the&gt; boxes.</helpText><formTitle>Fruit &amp; Veg</formTitle><mandatoryMessage>Fill &lt;all&gt;!</mandatoryMessage>", part)
    End Sub

    <Fact>
    Public Sub QuotesAndLineBreaksInTheTextsKeepTheDialogsCodeAndThePartWhole()
        Dim session As Session = Session.ThreeFields()
        ' Here the help text is empty, the help title holds quotes, and the mandatory message
        ' holds both quotes and a line feed.
        SetTitleAndHelp(session, "The ""Shop""", "", "Say ""hi""", "Please fill in:" & vbLf & "the ""customer"" name")
        session.Callback("previewCmd")
        Dim code As String() = CodeLines(session, "mainFrm")
        ' Quotes are doubled inside the generated string literal, so the VBA line still parses.
        Assert.Contains(" mainFrm.Caption = ""The """"Shop"""" [Unregistered version]""", code)
        ' The line feed becomes a space, which keeps the string literal on one code line.
        Assert.Contains("mandatoryStr = ""Please fill in: the """"customer"""" name""", code)
        Dim part = session.Doc.CustomXMLParts.SelectByNamespace("docSpace")(1)
        ' Attributes(1) is the helpText title attribute, and its quotes come back unescaped.
        Assert.Equal("Say ""hi""", part.SelectSingleNode("/ns0:docInput[1]/ns0:helpText[1]").Attributes(1).Text)
    End Sub

    <Fact>
    Public Sub PreviewWithoutFieldsSaysSo()
        Dim session As New Session()
        Using dialogs As New Dialogs()
            session.Callback("previewCmd")
            Assert.Equal({"Nothing To Preview!"}, dialogs.Messages)
        End Using
        ' With no fields, preview shows a message and adds neither a form nor a module.
        Assert.Equal(1, session.Doc.VBProject.VBComponents.Count)
    End Sub

    <Fact>
    Public Sub SaveWritesDocumentNewAndTheDialogsOkIntoTheTemplate()
        Dim session As Session = Session.ThreeFields()
        Dim path As String = session.SaveTemplate()
        ' The saved file is opened in a separate Word instance to check the format on disk.
        Dim saved As Word.Document = New Word.Application().Documents.Open(path)
        Assert.Equal(Word.WdSaveFormat.wdFormatXMLTemplateMacroEnabled, saved.SaveFormat)
        Assert.Equal({"Private Sub Document_New()", " mainFrm.Show", "End Sub"}, CodeLines(session, "ThisDocument"))
        Dim formCode As String() = CodeLines(session, "mainFrm")
        ' Saving swaps the preview message for a call to mod1.OK_Click in the last three lines.
        Assert.Equal({"Private Sub cmdOK_Click()", "    Call mod1.OK_Click", "End Sub"}, formCode.Skip(formCode.Length - 3))
        Assert.DoesNotContain("MsgBox(""UserForm is in preview mode"")", formCode)
        Assert.Equal(3, saved.ContentControls.Cast(Of Word.ContentControl)().Count())
        ' No help text was set here, so the count of 8 is the six field controls plus the two
        ' buttons, without the help frame and box from the preview layout.
        Assert.Equal(8, saved.VBProject.VBComponents.Item("mainFrm").Designer.Controls.Count)
    End Sub

    <Fact>
    Public Sub OpenGivesBackTheSavedFieldsAndRefusesOtherFiles()
        Dim session As New Session()
        session.SaveAsTemplate()
        For Each caption In {"A & B", "<x>", "Plain"}
            session.AddField(caption)
        Next
        SetTitleAndHelp(session, "Order", "Fill in the boxes.")
        Dim fields As String() = session.AddIn.docArray.Take(3).Select(Function(f) f.caption & "|" & f.id).ToArray()
        Dim path As String = session.SaveTemplate()
        Dim notes As String = IO.Path.ChangeExtension(Session.NewPath(), ".txt")
        IO.File.WriteAllText(notes, "just some notes")

        Dim later As New Session()
        ' With its document closed, the later session opens the template with no other document in
        ' Word.
        later.Doc.Close()
        Using dialogs As New Dialogs()
            ' The first openCmd takes the template. The second is answered with the notes file,
            ' refused with a message, and the prompt that follows is cancelled.
            dialogs.ChooseFile(path)
            later.Callback("openCmd")
            dialogs.ChooseFile(notes)
            dialogs.CancelFile()
            later.Callback("openCmd")
            Assert.Equal({notes & " is not a .docInput template, please choose a different file!"}, dialogs.Messages)
        End Using
        ' The refused file is not opened, so only the template remains.
        Assert.Equal(1, later.Word.Documents.Count)
        Assert.Equal(IO.Path.GetFileName(path), later.Doc.Name)
        With later.AddIn
            Assert.Equal({"Order", "Q & A", "Fill in the boxes.", "Fill <all>!"}, {.dlgTitle, .helpTitle, .helpText, .mandatoryStr})
        End With
        ' Captions and generated ids come back from the part unchanged.
        Assert.Equal(fields, later.AddIn.docArray.Take(3).Select(Function(f) f.caption & "|" & f.id))
        Assert.Equal({"A & B", "<x>", "Plain"}, later.Captions())
        ' A field added after opening goes after the loaded ones.
        later.AddField("Fourth")
        Assert.Equal({"A & B", "<x>", "Plain", "Fourth"}, later.Captions())
    End Sub

    <Fact>
    Public Sub CloseClosesTheTemplateWithoutSavingAndKeepsNothingOfIt()
        Dim session As New Session()
        Dim path As String = session.SaveAsTemplate()
        session.AddField("Name")
        SetTitleAndHelp(session, "Order", "Fill in the boxes.")
        ' Clearing first means only the ids invalidated by closing are compared below, in order.
        session.Invalidated.Clear()
        session.Callback("closeCmd")
        Assert.Equal(0, session.Word.Documents.Count)
        ' Closing resets the array to its fresh one-slot state and empties all four texts.
        Assert.Equal(New Field() {Nothing}, session.AddIn.docArray)
        With session.AddIn
            Assert.Equal({"", "", "", ""}, {.dlgTitle, .helpTitle, .helpText, .mandatoryStr})
        End With
        Assert.Equal({"editCmd", "previewCmd", "newRef"}, session.Invalidated)
        ' The field was added after the template was last saved, so an empty reopened file shows
        ' that closing did not save.
        Assert.Empty(session.Word.Documents.Open(path).ContentControls)
    End Sub

    <Fact>
    Public Sub TemplateNameShowsTheAttachedTemplate()
        Dim session As New Session()
        Using dialogs As New Dialogs()
            ' testCmd reports the attached template's file name: Normal.dotm before saving, the
            ' new template after.
            session.Callback("testCmd")
            Dim path As String = session.SaveAsTemplate()
            session.Callback("testCmd")
            Assert.Equal({"Normal.dotm", IO.Path.GetFileName(path)}, dialogs.Messages)
        End Using
    End Sub
End Class
