Imports System.Windows.Forms
Imports Xunit
Imports Word = Microsoft.Office.Interop.Word

Public Class EditFieldTests
    Private Shared Function Entries(ByVal control As Word.ContentControl) As String()
        ' Reads a drop-down control's entries as their texts, in list order, so they can be
        ' compared with an expected array.
        Return control.DropdownListEntries.Cast(Of Word.ContentControlListEntry)().Select(Function(e) e.Text).ToArray()
    End Function

    ''' <summary>Edit Fields opens the editor of the field at that place, then closes.</summary>
    Private Shared Sub ExpectEditorOf(ByVal dialogs As Dialogs, ByVal index As Integer)
        ' Selecting the row and pressing editCmd opens that field's editor, whose handler the
        ' caller queues next. closeCmd then ends FieldFrm.
        dialogs.Expect(Of FieldFrm)(Sub(form)
                                        form.fieldList.SelectedIndex = index
                                        form.editCmd.PerformClick()
                                        form.closeCmd.PerformClick()
                                    End Sub)
    End Sub

    <Fact>
    Public Sub FieldListShowsSelectsMarksAndReordersFields()
        Dim session As Session = Session.ThreeFields()
        Using dialogs As New Dialogs()
            dialogs.Expect(Of FieldFrm)(Sub(form)
                                            Assert.Equal({"Name", "Colour", "Due"}, form.fieldList.Items.Cast(Of String)())
                                            ' Selecting a row moves Word's selection into that
                                            ' field's control and sets the mandatory option from
                                            ' the field's flag.
                                            form.fieldList.SelectedIndex = 0
                                            Assert.True(form.cmdYes.Checked)
                                            Assert.Equal("Name", session.Doc.ActiveWindow.Selection.ParentContentControl.Title)
                                            form.fieldList.SelectedIndex = 1
                                            Assert.True(form.cmdNo.Checked)
                                            Assert.Equal("Colour", session.Doc.ActiveWindow.Selection.ParentContentControl.Title)
                                            ' Trace: Colour becomes mandatory and Name optional.
                                            ' Up on Due gives Name, Due, Colour, with Due now
                                            ' selected at 1. Down on Name then gives Due, Name,
                                            ' Colour, with oblig False, False, True.
                                            form.cmdYes.Checked = True
                                            form.fieldList.SelectedIndex = 0
                                            form.cmdNo.Checked = True
                                            form.fieldList.SelectedIndex = 2
                                            form.upCmd.PerformClick()
                                            Assert.Equal(1, form.fieldList.SelectedIndex)
                                            form.fieldList.SelectedIndex = 0
                                            form.downCmd.PerformClick()
                                            form.closeCmd.PerformClick()
                                        End Sub)
            session.Callback("editCmd")
        End Using
        Assert.Equal({"Due", "Name", "Colour"}, session.Captions())
        ' docArray keeps a spare Nothing slot after the fields, so only the first three are
        ' compared.
        Assert.Equal({False, False, True}, session.AddIn.docArray.Take(3).Select(Function(f) f.oblig))
    End Sub

    <Fact>
    Public Sub EditTextFieldChangesCaptionLinesAndDefaultText()
        Dim session As Session = Session.ThreeFields()
        ' The id is kept to prove that editing changes the caption but not the identity. The
        ' control found under its new title must carry that same ID.
        Dim id As String = session.AddIn.docArray(0).id
        Using dialogs As New Dialogs()
            ExpectEditorOf(dialogs, 0)
            dialogs.Expect(Of editTextField)(Sub(form)
                                                 Assert.Equal("Name", form.txtLedetekst.Text)
                                                 form.txtLedetekst.Text = "Full name"
                                                 ' The line count is typed as text into cmbLinjer and
                                                 ' read back as field.lines.
                                                 form.cmbLinjer.Text = "2"
                                                 form.txtDefault.Text = "N.N."
                                                 form.cmdOK.PerformClick()
                                             End Sub)
            session.Callback("editCmd")
        End Using
        Dim field As Field = session.AddIn.docArray(0)
        Assert.Equal({"Full name", "2", "N.N.", id}, {field.caption, CStr(field.lines), field.defaultText, field.id})
        Assert.Equal(id, session.Control("Full name").ID)
    End Sub

    <Fact>
    Public Sub EditDropDownReplacesTheEntriesAndTheTitle()
        Dim session As Session = Session.ThreeFields()
        Using dialogs As New Dialogs()
            ExpectEditorOf(dialogs, 1)
            dialogs.Expect(Of editDropDown)(Sub(form)
                                                Assert.Equal({"green", "red"}, form.cmbItems.Items.Cast(Of String)())
                                                ' Nothing is selected yet: these change nothing.
                                                form.cmbUp.PerformClick()
                                                form.cmbDown.PerformClick()
                                                form.cmbDelete.PerformClick()
                                                ' Add selects the new item, as the result shows.
                                                ' green, red, blue becomes green, blue, red after
                                                ' Up. Deleting green gives blue, red, and Down on
                                                ' blue gives red, blue.
                                                form.itemTxt.Text = "blue"
                                                form.cmdAdd.PerformClick()
                                                form.cmbUp.PerformClick()
                                                form.cmbItems.SelectedIndex = 0
                                                form.cmbDelete.PerformClick()
                                                form.cmbItems.SelectedIndex = 0
                                                form.cmbDown.PerformClick()
                                                form.txtDropTitle.Text = "Shade"
                                                form.cmdDone.PerformClick()
                                            End Sub)
            session.Callback("editCmd")
        End Using
        Assert.Equal("Shade", session.AddIn.docArray(1).caption)
        Assert.Equal({"red", "blue"}, Entries(session.Control("Shade")))
    End Sub

    <Fact>
    Public Sub DoubleClickEditsTheDateFieldsLanguageAndFormat()
        Dim session As Session = Session.ThreeFields()
        ' The position of locale 1033, given as its hex string, in getLocales. It is used as the
        ' language combo's index, which the control's Tag later stores.
        Dim english As Integer = Array.IndexOf(GetLocalAPIS.getLocales(), Hex(1033))
        Using dialogs As New Dialogs()
            dialogs.Expect(Of FieldFrm)(Sub(form)
                                            form.fieldList.SelectedIndex = 2
                                            ' Calling the double-click handler directly opens the
                                            ' selected field's editor, just as editCmd does.
                                            form.listDblClick(form.fieldList, EventArgs.Empty)
                                            form.closeCmd.PerformClick()
                                        End Sub)
            dialogs.Expect(Of editDateField)(Sub(form)
                                                 ' The language combo starts at 0, and the custom
                                                 ' format box shows the control's current display
                                                 ' format.
                                                 Assert.Equal(0, form.cmdDateLanguage.SelectedIndex)
                                                 Assert.Equal(session.Control("Due").DateDisplayFormat, form.customDate.Text)
                                                 form.txtLedetekst.Text = "Due date"
                                                 form.cmdDateLanguage.SelectedIndex = english
                                                 form.listFormats.SelectedIndex = 1
                                                 form.cmdOK.PerformClick()
                                             End Sub)
            session.Callback("editCmd")
        End Using
        Dim due As Word.ContentControl = session.Control("Due date")
        ' listFormats index 1 picks the second format that getFormats gives for 1033. The control
        ' takes that format, locale 1033, and the language index as its Tag.
        Assert.Equal({GetLocalAPIS.getFormats(1033)(1), "1033", CStr(english)}, {due.DateDisplayFormat, CStr(due.DateDisplayLocale), due.Tag})
        Assert.Equal("Due date", session.AddIn.docArray(2).caption)
    End Sub

    <Fact>
    Public Sub EditDialogsRefuseBadInputAndChangeNothing()
        Dim session As Session = Session.ThreeFields()
        Using dialogs As New Dialogs()
            dialogs.Expect(Of FieldFrm)(Sub(form)
                                            form.fieldList.SelectedIndex = 0
                                            form.editCmd.PerformClick()
                                            form.fieldList.SelectedIndex = 1
                                            form.editCmd.PerformClick()
                                            form.closeCmd.PerformClick()
                                        End Sub)
            dialogs.Expect(Of editTextField)(Sub(form)
                                                 ' An empty caption, then the caption of another
                                                 ' field (Due), are each refused with a message.
                                                 ' Cancel leaves Name as it was.
                                                 form.txtLedetekst.Text = ""
                                                 form.cmdOK.PerformClick()
                                                 form.txtLedetekst.Text = "Due"
                                                 form.cmdOK.PerformClick()
                                                 form.cmdCancel.PerformClick()
                                             End Sub)
            dialogs.Expect(Of editDropDown)(Sub(form)
                                                ' red already exists, so Add is refused. Deleting
                                                ' green changes only the form, because closing the
                                                ' window, not pressing Done, leaves the control with
                                                ' green and red.
                                                form.itemTxt.Text = "red"
                                                form.cmdAdd.PerformClick()
                                                form.cmbItems.SelectedIndex = 0
                                                form.cmbDelete.PerformClick()
                                                form.Close()
                                            End Sub)
            session.Callback("editCmd")
            Assert.Equal({"Please enter a caption!",
                          "Field name already exists, please choose a different name!",
                          "An item with the same name already exist, please choose a different name!"}, dialogs.Messages)
        End Using
        Assert.Equal({"Name", "Colour", "Due"}, session.Captions())
        Assert.Equal({"green", "red"}, Entries(session.Control("Colour")))
    End Sub

    <Fact>
    Public Sub EditDropDownStaysOpenWithItsEditsWhileDoneIsRefused()
        Dim session As Session = Session.ThreeFields()
        Using dialogs As New Dialogs()
            ExpectEditorOf(dialogs, 1)
            dialogs.Expect(Of editDropDown)(Sub(form)
                                                ' Trace: deleting green leaves one item, so Done is
                                                ' refused. After blue is added, an empty title and
                                                ' then the existing title Name are refused too.
                                                ' DialogResult stays None, so the form stays open
                                                ' with red, blue until Shade is accepted.
                                                form.cmbItems.SelectedIndex = 0
                                                form.cmbDelete.PerformClick()
                                                form.cmdDone.PerformClick()
                                                form.itemTxt.Text = "blue"
                                                form.cmdAdd.PerformClick()
                                                form.txtDropTitle.Text = ""
                                                form.cmdDone.PerformClick()
                                                form.txtDropTitle.Text = "Name"
                                                form.cmdDone.PerformClick()
                                                Assert.Equal(DialogResult.None, form.DialogResult)
                                                form.txtDropTitle.Text = "Shade"
                                                form.cmdDone.PerformClick()
                                            End Sub)
            session.Callback("editCmd")
            Assert.Equal({"Please add 2 or more drop down list items!",
                          "Please enter drop down list title!",
                          "Field name already exist, please choose a different name!"}, dialogs.Messages)
        End Using
        Assert.Equal("Shade", session.AddIn.docArray(1).caption)
        Assert.Equal({"red", "blue"}, Entries(session.Control("Shade")))
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheFieldAndItsControlAndKeepsTheSpareSlot()
        Dim session As Session = Session.ThreeFields()
        Using dialogs As New Dialogs()
            dialogs.Expect(Of FieldFrm)(Sub(form)
                                            form.fieldList.SelectedIndex = 1
                                            ' Deleting Colour takes it out of the list, docArray
                                            ' and the document at once, while FieldFrm is still
                                            ' open.
                                            form.deleteCmd.PerformClick()
                                            Assert.Equal({"Name", "Due"}, form.fieldList.Items.Cast(Of String)())
                                            Assert.Equal({"Name", "Due"}, session.Captions())
                                            Assert.Equal({"Name", "Due"}, session.Doc.ContentControls.Cast(Of Word.ContentControl)().Select(Function(c) c.Title))
                                            ' deleteAll empties everything except one Nothing slot
                                            ' in docArray. With no fields left, the editCmd
                                            ' button's getEnabled callback returns False.
                                            form.deleteAll.PerformClick()
                                            form.closeCmd.PerformClick()
                                        End Sub)
            session.Callback("editCmd")
        End Using
        Assert.Equal(New Field() {Nothing}, session.AddIn.docArray)
        Assert.Empty(session.Doc.ContentControls)
        Assert.False(session.Callback("editCmd", "getEnabled"))
    End Sub

    <Fact>
    Public Sub FieldsWhoseControlWasDeletedAreDropped()
        Dim session As Session = Session.ThreeFields()
        ' Delete(True) removes the Colour control and its contents behind the add-in's back, and
        ' opening the list drops that field. Deleting the other two controls leaves nothing, so
        ' the next two callbacks only show a message each.
        session.Control("Colour").Delete(True)
        Using dialogs As New Dialogs()
            dialogs.Expect(Of FieldFrm)(Sub(form)
                                            Assert.Equal({"Name", "Due"}, form.fieldList.Items.Cast(Of String)())
                                            form.closeCmd.PerformClick()
                                        End Sub)
            session.Callback("editCmd")
            Assert.Equal({"Name", "Due"}, session.Captions())
            session.Control("Name").Delete()
            session.Control("Due").Delete()
            session.Callback("editCmd")
            session.Callback("newRef")
            Assert.Equal({"Nothing to edit!", "No fields to reference!"}, dialogs.Messages)
        End Using
        Assert.Equal(New Field() {Nothing}, session.AddIn.docArray)
    End Sub

    <Fact>
    Public Sub NewReferenceInsertsATextControlTitledWithTheField()
        Dim session As Session = Session.ThreeFields()
        ' A copy of docArray made beforehand, to show that adding a reference changes no field
        ' record.
        Dim fields As Field() = session.AddIn.docArray.ToArray()
        Using dialogs As New Dialogs()
            dialogs.Expect(Of newReferenceField)(Sub(form)
                                                     Assert.Equal({"Name", "Colour", "Due"}, form.fieldList.Items.Cast(Of String)())
                                                     form.fieldList.SelectedIndex = 1
                                                     form.cmdOK.PerformClick()
                                                 End Sub)
            session.Callback("newRef")
        End Using
        ' The reference is a fourth, plain-text control that takes the chosen field's title,
        ' placed after the three fields' controls.
        Assert.Equal({"Name", "Colour", "Due", "Colour"}, session.Doc.ContentControls.Cast(Of Word.ContentControl)().Select(Function(c) c.Title))
        Assert.Equal(Word.WdContentControlType.wdContentControlText, session.Doc.ContentControls.Cast(Of Word.ContentControl)().Last().Type)
        Assert.Equal(fields, session.AddIn.docArray)
    End Sub
End Class
