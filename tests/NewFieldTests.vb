' Drives the add-in's New Field dialog, its wizard and their guards end to end through Session and
' Dialogs, and checks both the add-in's docArray and the content controls Word ends up with. Each
' test builds a fresh Session, queues the dialog steps and then presses a ribbon button with
' Callback, which returns only once every modal window it opened has been answered. Steps are
' queued before the button is pressed, in the order the windows will open, because the press
' blocks until they close. Disposing Dialogs at the end of each Using fails the test on any window
' that had no step or any step left unused.
Imports System.Globalization
Imports System.Windows.Forms
Imports Xunit
Imports Word = Microsoft.Office.Interop.Word

Public Class NewFieldTests
    <Fact>
    Public Sub NewFieldDialogSavesTheTemplateAndInsertsATextField()
        ' The document is blank and has never been saved, so the first new field has to save it as
        ' a template before the New Field dialog opens.
        Dim session As New Session()
        Dim path As String = Session.NewPath()
        Using dialogs As New Dialogs()
            ' The save dialog opens first, so its step is queued ahead of the newField step.
            dialogs.ChooseFile(path)
            dialogs.Expect(Of newField)(Sub(form)
                                            form.txtLedetekst.Text = "Name"
                                            ' The lines list is zero-based: SelectedIndex 2 is
                                            ' stored as 3 lines in the field checked below.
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
        ' The field record and the content control are tied together by the control's ID, so
        ' docArray(0) has to carry the ID of the control titled Name.
        Dim field As Field = session.AddIn.docArray(0)
        Dim control As Word.ContentControl = session.Control("Name")
        Assert.Equal(control.ID, field.id)
        Assert.Equal(Word.WdContentControlType.wdContentControlText, control.Type)
        ' Everything is compared as strings, so one assertion covers the type, the line count, the
        ' default text and the mandatory flag.
        Assert.Equal({"text", "3", "N.N.", "True"}, {field.type, CStr(field.lines), field.defaultText, CStr(field.oblig)})
    End Sub

    <Fact>
    Public Sub NewFieldDialogInsertsDropDownAndDateFieldsAtTheCursor()
        Dim session As New Session()
        ' The document is already a template, so newCmd opens no file dialog and only newField
        ' steps are queued.
        session.SaveAsTemplate()
        ' The position of locale 1033 in getLocales' hex list is the index the date dialog takes
        ' in cmdDateLanguage, and it is also what ends up in the control's Tag.
        Dim english As Integer = Array.IndexOf(GetLocalAPIS.getLocales(), Hex(1033))
        Using dialogs As New Dialogs()
            dialogs.Expect(Of newField)(Sub(form)
                                            form.txtLedetekst.Text = "Colour"
                                            form.RadioDrop.Checked = True
                                            form.txtDropItems.Text = "red" & vbCrLf & "green" & vbCrLf & "blue"
                                            form.cmdOK.PerformClick()
                                        End Sub)
            session.Callback("newCmd")
            dialogs.Expect(Of newField)(Sub(form)
                                            form.txtLedetekst.Text = "Due"
                                            form.RadioDate.Checked = True
                                            form.cmdDateLanguage.SelectedIndex = english
                                            ' A three-letter year is typed on purpose: the control
                                            ' has to end up with the four-letter form d.M.yyyy, as
                                            ' checked below.
                                            form.customDate.Text = "d.M.yyy"
                                            form.cmdOK.PerformClick()
                                        End Sub)
            session.Callback("newCmd")
        End Using
        Assert.Equal({"Colour", "Due"}, session.Captions())
        ' Content controls are listed in document order, so Colour before Due shows that the
        ' second field went in after the first, at the cursor.
        Assert.Equal({"Colour", "Due"}, session.Doc.ContentControls.Cast(Of Word.ContentControl)().Select(Function(c) c.Title))
        Dim colour As Word.ContentControl = session.Control("Colour")
        Assert.Equal(Word.WdContentControlType.wdContentControlDropdownList, colour.Type)
        Assert.Equal({"red", "green", "blue"}, colour.DropdownListEntries.Cast(Of Word.ContentControlListEntry)().Select(Function(e) e.Text))
        Dim due As Word.ContentControl = session.Control("Due")
        Assert.Equal({"d.M.yyyy", "1033", CStr(english)}, {due.DateDisplayFormat, CStr(due.DateDisplayLocale), due.Tag})
        ' Only the first two slots are compared, because Captions has already checked that the
        ' spare slot is empty.
        Assert.Equal({colour.ID, due.ID}, session.AddIn.docArray.Take(2).Select(Function(f) f.id))
    End Sub

    <Fact>
    Public Sub WizardInsertsTextDropDownAndDateFields()
        Dim session As New Session()
        session.SaveAsTemplate()
        Using dialogs As New Dialogs()
            ' The type buttons are clicked without a following Next. The last Next, after the
            ' mandatory choice, inserts the field.
            dialogs.Expect(Of newFieldWizard)(Sub(form)
                                                  form.txtLedetekst.Text = "Notes"
                                                  form.cmdNext.PerformClick()
                                                  form.typeText.PerformClick()
                                                  ' SelectedIndex 3 gives 4 lines, by the same
                                                  ' zero-based offset as in the dialog test.
                                                  form.cmbLinjer.SelectedIndex = 3
                                                  form.cmdNext.PerformClick()
                                                  form.txtDefault.Text = "none"
                                                  form.cmdNext.PerformClick()
                                                  form.cmdYes.Checked = True
                                                  form.cmdNext.PerformClick()
                                              End Sub)
            session.Callback("newCmdWizard")
            dialogs.Expect(Of newFieldWizard)(Sub(form)
                                                  form.txtLedetekst.Text = "Size"
                                                  form.cmdNext.PerformClick()
                                                  form.typeDropdown.PerformClick()
                                                  form.txtDropItems.Text = "S" & vbCrLf & "M" & vbCrLf & "L"
                                                  form.cmdNext.PerformClick()
                                                  ' A drop-down field needs two Next presses after its
                                                  ' items before the wizard closes.
                                                  form.cmdNext.PerformClick()
                                              End Sub)
            session.Callback("newCmdWizard")
            dialogs.Expect(Of newFieldWizard)(Sub(form)
                                                  form.txtLedetekst.Text = "Delivery"
                                                  form.cmdNext.PerformClick()
                                                  form.typeDate.PerformClick()
                                                  ' The assertion below finds the expected format by
                                                  ' the control's own locale, so the test does not
                                                  ' depend on which locale the wizard defaults to.
                                                  form.listFormats.SelectedIndex = 1
                                                  form.cmdNext.PerformClick()
                                                  form.cmdNext.PerformClick()
                                              End Sub)
            session.Callback("newCmdWizard")
        End Using
        Assert.Equal({"Notes", "Size", "Delivery"}, session.Captions())
        Dim notes As Field = session.AddIn.docArray(0)
        Assert.Equal({"text", "4", "none", "True"}, {notes.type, CStr(notes.lines), notes.defaultText, CStr(notes.oblig)})
        Assert.Equal(Word.WdContentControlType.wdContentControlText, session.Control("Notes").Type)
        Assert.Equal({"S", "M", "L"}, session.Control("Size").DropdownListEntries.Cast(Of Word.ContentControlListEntry)().Select(Function(e) e.Text))
        Dim delivery As Word.ContentControl = session.Control("Delivery")
        ' DateDisplayLocale is an LCID, so CultureInfo resolves it and getFormats is asked for the
        ' list of that locale.
        Dim culture As CultureInfo = CultureInfo.GetCultureInfo(delivery.DateDisplayLocale)
        Assert.Equal(GetLocalAPIS.getFormats(culture.LCID)(1), delivery.DateDisplayFormat)
        Assert.Equal({"text", "drop", "date"}, session.AddIn.docArray.Take(3).Select(Function(f) f.type))
        ' Invalidated collects each ID passed to InvalidateControl, and "*" for Invalidate. The
        ' three IDs have to be among them, whatever else was refreshed, so a bare Invalidate alone
        ' would not pass.
        Assert.Subset(New HashSet(Of String)(session.Invalidated), New HashSet(Of String)({"editCmd", "previewCmd", "newRef"}))
    End Sub

    <Fact>
    Public Sub WizardParsesTheListItemsAfreshOnEachNext()
        Dim session As New Session()
        session.SaveAsTemplate()
        Using dialogs As New Dialogs()
            dialogs.Expect(Of newFieldWizard)(Sub(form)
                                                  form.txtLedetekst.Text = "Size"
                                                  form.cmdNext.PerformClick()
                                                  form.typeDropdown.PerformClick()
                                                  ' The items page is passed twice with the same two
                                                  ' items. That must raise no message, which a second
                                                  ' parse added to the first would do, since the items
                                                  ' would then count as duplicates.
                                                  form.txtDropItems.Text = "S" & vbCrLf & "M"
                                                  form.cmdNext.PerformClick()
                                                  form.cmdBack.PerformClick()
                                                  form.cmdNext.PerformClick()
                                                  ' The step captures dialogs, so the messages so far
                                                  ' can be checked while the wizard is still open.
                                                  Assert.Empty(dialogs.Messages)
                                                  form.cmdBack.PerformClick()
                                                  ' The new list has to replace the old one, so only L
                                                  ' and XL may end up in the control.
                                                  form.txtDropItems.Text = "L" & vbCrLf & "XL"
                                                  form.cmdNext.PerformClick()
                                                  form.cmdNext.PerformClick()
                                              End Sub)
            session.Callback("newCmdWizard")
        End Using
        Assert.Equal({"L", "XL"}, session.Control("Size").DropdownListEntries.Cast(Of Word.ContentControlListEntry)().Select(Function(e) e.Text))
    End Sub

    <Fact>
    Public Sub BadInputIsRefusedWithItsMessageAndInsertsNothing()
        Dim session As New Session()
        session.SaveAsTemplate()
        ' Gives the document known text to compare at the end.
        session.Doc.Content.InsertXML("<t>Dear customer</t>")
        session.AddField("Name")
        ' The whole content is selected, so any field inserted by a refused attempt would land
        ' over it and show up in the final text and in the control count.
        session.Doc.Content.Select()
        Using dialogs As New Dialogs()
            dialogs.Expect(Of newField)(Sub(form)
                                            ' Each refused press raises a message box, which
                                            ' Dialogs answers with OK, and the dialog then stays
                                            ' open for the next try. The messages appear in the
                                            ' assertion below in this order.
                                            form.cmdOK.PerformClick()
                                            form.txtLedetekst.Text = "Name"
                                            form.cmdOK.PerformClick()
                                            form.txtLedetekst.Text = "Colour"
                                            form.RadioDrop.Checked = True
                                            form.txtDropItems.Text = "red"
                                            ' One item is too few for a drop-down. The next press
                                            ' repeats one item so that it hits the duplicate check
                                            ' instead.
                                            form.cmdOK.PerformClick()
                                            form.txtDropItems.Text = "red" & vbCrLf & "red"
                                            form.cmdOK.PerformClick()
                                            form.cmdCancel.PerformClick()
                                        End Sub)
            session.Callback("newCmd")
            dialogs.Expect(Of newFieldWizard)(Sub(form)
                                                  ' The wizard checks the caption on the first Next,
                                                  ' and it checks the items on the Next that leaves
                                                  ' the items page.
                                                  form.cmdNext.PerformClick()
                                                  form.txtLedetekst.Text = "Name"
                                                  form.cmdNext.PerformClick()
                                                  form.txtLedetekst.Text = "Colour"
                                                  form.cmdNext.PerformClick()
                                                  form.typeDropdown.PerformClick()
                                                  form.txtDropItems.Text = "red" & vbCrLf & "red"
                                                  form.cmdNext.PerformClick()
                                                  form.cmdCancel.PerformClick()
                                              End Sub)
            session.Callback("newCmdWizard")
            ' The wizard run has no too-few-items attempt, so it adds three messages to the
            ' dialog's four.
            Assert.Equal({"Please enter a caption!",
                          "Field name already exists, please choose a different name!",
                          "Please add 2 or more drop down list items!",
                          "Two or more drop down list items with the same name found!",
                          "Please enter a caption!",
                          "Field name already exists, please choose a different name!",
                          "Two or more drop down list items with the same name found!"}, dialogs.Messages)
        End Using
        ' Only the field added through AddField remains.
        Assert.Equal({"Name"}, session.Captions())
        Assert.Single(session.Doc.ContentControls.Cast(Of Word.ContentControl)())
        Assert.Equal("Dear customer", session.Doc.Content.Text)
    End Sub

    <Fact>
    Public Sub TheTrialAllowsFourFields()
        Dim session As New Session()
        session.SaveAsTemplate()
        ' Four fields fill the trial limit, so the fifth attempt, through either button, meets the
        ' limit.
        For Each caption In {"a", "b", "c", "d"}
            session.AddField(caption)
        Next
        ' No steps are queued here: if either button opened a window, Dispose would fail the test
        ' on it as unexpected.
        Using dialogs As New Dialogs()
            session.Callback("newCmd")
            session.Callback("newCmdWizard")
            ' Both buttons show the same limit message and nothing else.
            Dim trial As String = "Number of fields in Trial version are limited to 4." & vbCrLf & "Buy full version @ www.wordforms.example"
            Assert.Equal({trial, trial}, dialogs.Messages)
        End Using
        Assert.Equal({"a", "b", "c", "d"}, session.Captions())
    End Sub

    <Fact>
    Public Sub AProtectedDocumentAsksForItsPasswordAndIsProtectedAgain()
        Dim session As New Session()
        session.SaveAsTemplate()
        ' The protection allows only form fields and needs the password to be lifted.
        session.Doc.Protect(Word.WdProtectionType.wdAllowOnlyFormFields, Password:="secret")
        Using dialogs As New Dialogs()
            ' Cancelling the password window ends the job. No newField step is queued, so a New
            ' Field dialog opening here would count as unexpected.
            dialogs.Expect(Of ProtectionPass)(Sub(form) form.cmdCancel.PerformClick())
            session.Callback("newCmd")
            ' A wrong password gives a message and keeps the window open for another try.
            dialogs.Expect(Of ProtectionPass)(Sub(form)
                                                  form.txtDocProt.Text = "wrong"
                                                  form.cmdOK.PerformClick()
                                                  form.txtDocProt.Text = "secret"
                                                  form.cmdOK.PerformClick()
                                              End Sub)
            dialogs.Expect(Of newField)(Sub(form)
                                            form.txtLedetekst.Text = "Name"
                                            form.cmdOK.PerformClick()
                                        End Sub)
            session.Callback("newCmd")
            ' The wizard opens without a password window because the password given before is
            ' reused. Session empties documentProtectionHandling.passordVar at start, so no
            ' earlier test's password carries over.
            dialogs.Expect(Of newFieldWizard)(Sub(form) form.cmdCancel.PerformClick())
            session.Callback("newCmdWizard")
            Assert.Equal({"Wrong password!"}, dialogs.Messages)
        End Using
        Assert.Equal({"Name"}, session.Captions())
        ' After each job the document is protected again, with the same type and the same
        ' password, as the checks below show.
        Assert.Equal(Word.WdProtectionType.wdAllowOnlyFormFields, session.Doc.ProtectionType)
        ' Unprotect with the wrong password raising a COMException shows that the password is
        ' still secret and was not dropped.
        Assert.Throws(Of Runtime.InteropServices.COMException)(Sub() session.Doc.Unprotect("wrong"))
        session.Doc.Unprotect("secret")
    End Sub

    <Fact>
    Public Sub LocalesAndFormatsParseAndEndInTheSpareSlot()
        Dim locales As String() = GetLocalAPIS.getLocales()
        ' Both lists end in a null spare slot, like docArray, so only the entries before it are
        ' parsed.
        Assert.Null(locales.Last())
        Assert.Contains(Hex(1033), locales)
        For Each locale In locales.Take(locales.Length - 1)
            ' Each locale is an LCID in hex. Resolving it through CultureInfo fails the test on
            ' any entry that is not a valid culture.
            Dim formats As String() = GetLocalAPIS.getFormats(CultureInfo.GetCultureInfo(Integer.Parse(locale, NumberStyles.HexNumber)).LCID)
            Assert.Null(formats.Last())
            Assert.NotEmpty(formats.Take(formats.Length - 1))
        Next
        Assert.Contains("M/d/yyyy", GetLocalAPIS.getFormats(1033))
    End Sub
End Class
