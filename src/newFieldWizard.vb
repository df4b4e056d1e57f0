' Walks the user through a tabbed wizard that defines a new field (caption, type, type-specific
' settings and whether it is obligatory) and then inserts a matching Word content control at the
' current selection. Next and Back route between tab pages according to feltType, which the type
' buttons set together with contType. The date page's language and format lists stay index-aligned
' with landArr and fArr. Finishing records a Field in the add-in's docArray and refreshes ribbon
' controls. Finishing and cancelling both reprotect a protected document before the form closes.
Imports Microsoft.Office.Interop.Word

Public Class newFieldWizard

    ''' <summary>
    ''' Chosen field type: 0 is text, 1 is drop-down list and 2 is date. It picks the page Next and
    ''' Back go to and the type string insertField stores.
    ''' </summary>
    Private feltType As Integer
    ''' <summary>
    ''' Content control type passed to ContentControls.Add in insertField, set together with
    ''' feltType by the type buttons.
    ''' </summary>
    Dim contType As WdContentControlType
    Dim lcidArr(3) As Integer
    Dim d() As String = Nothing
    Public datoFormat As String
    Dim dateIndex As Integer
    Dim dateList() As String
    Dim dL() As String
    Dim cultArr() As System.Globalization.CultureInfo
    Dim theDato As Date
    Dim bgColor As Drawing.Color
    ''' <summary>
    ''' Drop-down entries parsed on the items page. It starts with one slot because the parser fills
    ''' the last slot and grows the array from there.
    ''' </summary>
    Dim items(0) As String
    ''' <summary>
    ''' Hex LCID strings, where index k matches entry k of cmdDateLanguage. The language handler and
    ''' insertField both look up the culture by the combo index.
    ''' </summary>
    Dim landArr() As String
    ''' <summary>
    ''' Format strings for the selected language, where index i matches entry i of listFormats.
    ''' </summary>
    Dim fArr() As String

    Private Declare Function GetUserDefaultLCID Lib "kernel32" () As Integer


    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization code after InitializeComponent().
        wizard.TabIndex = 0
        cmdBack.Enabled = False
        ' Index 0 also triggers the height handler, so the preview box starts at its one-line
        ' height of 21.
        cmbLinjer.SelectedIndex = 0
        ' Fills the language combo, whose selection change in turn fills the format list. The date
        ' page is therefore ready before it is ever shown.
        initFormats()
        ' Ten numbered lines, so resizing the preview box shows how many lines the chosen height
        ' will display.
        txtPreviewHeight.Text = "1" & vbCrLf & "2" & vbCrLf & "3" & vbCrLf & "4" & vbCrLf & "5" & vbCrLf & "6" & vbCrLf & "7" & vbCrLf & "8" & vbCrLf & "9" & vbCrLf & "10"
        Me.TopMost = True
        txtLedetekst.Focus()
    End Sub


    Private Sub initFormats()
        Dim info As System.Globalization.CultureInfo = Nothing
        Dim defaultIndex As Integer = 0
        ' Word language IDs are Windows LCIDs, so this can be compared directly with
        ' CultureInfo.LCID below.
        Dim defLcid As Integer = Globals.ThisAddIn.Application.ActiveWindow.Selection.LanguageID
        Dim k As Integer
        landArr = getLocalAPIS.getLocales()
        For k = 0 To UBound(landArr) - 1
            ' Each entry is parsed as hexadecimal, for example "1A" gives 26, and the result is
            ' looked up as a culture by LCID.
            info = System.Globalization.CultureInfo.GetCultureInfo(Integer.Parse(landArr(k), System.Globalization.NumberStyles.HexNumber))
            If info.LCID = defLcid Then
                defaultIndex = k
            End If
            cmdDateLanguage.Items.Add(info.DisplayName)
        Next
        ' Defaults to the language at the cursor. If no entry matches, the first language is used.
        ' Setting the index raises SelectedIndexChanged, which loads the formats.
        cmdDateLanguage.SelectedIndex = defaultIndex
        info = Nothing
    End Sub

    Private Sub cmdDateLanguage_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmdDateLanguage.SelectedIndexChanged
        Dim info As System.Globalization.CultureInfo = Nothing
        info = System.Globalization.CultureInfo.GetCultureInfo(Integer.Parse(landArr(cmdDateLanguage.SelectedIndex), System.Globalization.NumberStyles.HexNumber))
        ' Day and month are both 1, so this date parses the same whether the current culture reads
        ' it as month/day or day/month.
        Dim datoen As Date = CDate("01/01/2010")
        listFormats.Items.Clear()

        fArr = getLocalAPIS.getFormats(info.LCID)
        Dim i As Integer
        For i = 0 To UBound(fArr) - 1
            ' Each format is shown as it renders the sample date in the chosen culture. The user
            ' therefore picks from examples, while fArr keeps the underlying pattern at the same
            ' index.
            listFormats.Items.Add(datoen.ToString(fArr(i), info))
        Next
        listFormats.SelectedIndex = 0
        ' Selecting index 0 already syncs the text box through listFormats_SelectedIndexChanged_1,
        ' and this assignment sets the same value.
        txtDateFormat.Text = fArr(listFormats.SelectedIndex)

    End Sub

    ''' <summary>
    ''' Removes one element by shifting the later elements left and shrinking by one. For example,
    ''' removing index 1 from {a, b, c} gives {a, c}, and removing the only element of a one-slot
    ''' array gives an empty array.
    ''' </summary>
    Sub ArrayRemoveItem(Of T)(ByRef ItemArray As T(), ByVal ItemElement As Integer)

        Dim x As Long

        If Not IsArray(ItemArray) Then
            Err.Raise(13, , "Type Mismatch")
            Exit Sub
        End If

        Dim UB As Long
        Dim LB As Long
        UB = UBound(ItemArray)
        LB = LBound(ItemArray)

        'If ItemElement is outside bounds of array
        If ItemElement < LB Or ItemElement > UB Then
            Err.Raise(9, , "Subscript out of Range")
            Exit Sub
        End If

        'Shift all elements above Item to the left
        For x = ItemElement To (UB - 1)
            ItemArray(x) = ItemArray(x + 1)
        Next x

        'Resize Array
        'If Not erase then preserve
        On Error GoTo itemError
        ' Any failure in the resize is re-raised by itemError with the same error number and a new
        ' message.
        ReDim Preserve ItemArray(UB - 1)
        Exit Sub

itemError:
        Err.Raise(Err.Number, , "You must pass a resizable array to this function")

    End Sub


    Private Sub txtDefault_Enter(sender As Object, e As EventArgs) Handles txtDefault.Enter
        ' Clearing AcceptButton lets Enter reach the default-text box instead of pressing Next.
        ' The Leave and LostFocus handlers restore it.
        AcceptButton = Nothing
    End Sub

    Private Sub txtDefault_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtDefault.KeyPress
        If e.KeyChar = vbCr Then
            ' Index 0 of the line-count combo is the single-line height, so Enter is swallowed to
            ' keep the default text on one line.
            If cmbLinjer.SelectedIndex = 0 Then
                e.Handled = True
            End If
        End If
    End Sub

    Private Sub cmdNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        Dim tabSelected As String = wizard.SelectedTab.Name()
        If tabSelected = wizard.TabPages.Item(0).Name() Then
            ' The caption is required and must differ from every caption already in docArray.
            ' Otherwise the user stays on the first page.
            If txtLedetekst.Text = "" Then
                MsgBox("Please enter a caption!")
                wizard.SelectedTab = wizard.TabPages(0)
                txtLedetekst.Focus()
            ElseIf nameExist(txtLedetekst.Text) Then
                MsgBox("Field name already exists, please choose a different name!")
                wizard.SelectedTab = wizard.TabPages(0)
                txtLedetekst.Focus()
            Else
                ' Next stays disabled on the type page until one of the type buttons enables it
                ' again.
                cmdNext.Enabled = False
                cmdBack.Enabled = True
                wizard.SelectedTab = wizard.TabPages(1)
            End If
        ElseIf tabSelected = wizard.TabPages.Item(1).Name() Then
            ' Routes to the settings page for the chosen type: 2 for line count, 4 for list items
            ' and 5 for date format.
            Select Case feltType
                Case 0
                    wizard.SelectedTab = wizard.TabPages(2)
                    cmbLinjer.Focus()
                Case 1
                    wizard.SelectedTab = wizard.TabPages(4)
                    txtDropItems.Focus()
                Case 2
                    wizard.SelectedTab = wizard.TabPages(5)
            End Select
        ElseIf tabSelected = wizard.TabPages.Item(2).Name() Then
            wizard.SelectedTab = wizard.TabPages(3)
            txtDefault.Focus()
        ElseIf tabSelected = wizard.TabPages.Item(3).Name() Then
            wizard.SelectedTab = wizard.TabPages(6)
            cmdNo.Focus()
            cmdNext.Text = "Finish"
        ElseIf tabSelected = wizard.TabPages.Item(4).Name() Then
            Dim s As String = String.Join(vbCrLf, txtDropItems.Lines)
            Dim x As Integer
            ' Each click parses the text again from an empty list.
            ReDim items(0)
            ' Splits on the CRLF the lines are joined with. For "a" CR LF "b", x is 2, Left gives
            ' "a" and Right keeps 4 - 2 - 1 = 1 character, "b".
            Do While InStr(s, vbCr) <> 0
                x = InStr(s, vbCr)
                items(UBound(items)) = Strings.Left(s, x - 1)
                s = Strings.Right(s, s.Length - x - 1)
                ReDim Preserve items(UBound(items) + 1)
            Loop
            items(UBound(items)) = s
            ' A single item leaves UBound at 0, so at least two lines are needed to pass.
            If UBound(items) < 1 Then
                MsgBox("Please add 2 or more drop down list items!")
                txtDropItems.Focus()
                Exit Sub
            End If
            ' arr is a copy, so sorting it leaves items, and the list entries, in the order typed.
            Dim arr() As String = items.Clone()
            Array.Sort(arr)
            ' After sorting, duplicates are adjacent, so comparing each entry with the previous
            ' one finds them. For example, {"b", "a", "b"} sorts to {"a", "b", "b"} and the check
            ' stops at index 2.
            Dim x1 As String = arr(0)
            Dim x2 As Integer
            For x2 = 1 To UBound(arr)
                If x1 = arr(x2) Then
                    MsgBox("Two or more drop down list items with the same name found!")
                    txtDropItems.Focus()
                    Exit Sub
                End If
                x1 = arr(x2)
            Next
            wizard.SelectedTab = wizard.TabPages(6)
            cmdNext.Text = "Finish"
        ElseIf tabSelected = wizard.TabPages.Item(5).Name() Then
            cmdNo.Focus()
            wizard.SelectedTab = wizard.TabPages(6)
            cmdNext.Text = "Finish"
        ElseIf tabSelected = wizard.TabPages.Item(6).Name() Then
            insertField()
        End If
    End Sub

    Private Sub formBlirVist(sender As Object, e As EventArgs) Handles MyBase.Shown
        txtLedetekst.Focus() : End Sub

    Private Function nameExist(name As String) As Boolean
        Dim i As Integer
        ' Stops before the last slot, which is the spare entry insertField fills for the field now
        ' being defined.
        For i = 0 To UBound(Globals.ThisAddIn.docArray) - 1
            If Globals.ThisAddIn.docArray(i).caption = name Then Return True
        Next
        Return False
    End Function

    Sub insertField()
        Dim feltet As New Field
        With feltet
            .caption = txtLedetekst.Text
            If feltType = 0 Then
                ' The selected line count is taken from the combo text. Other types always get one
                ' line.
                .lines = cmbLinjer.Text
                .defaultText = txtDefault.Text
            Else
                .lines = 1
            End If
            Select Case feltType
                Case 0
                    .type = "text"
                Case 1
                    .type = "drop"
                Case 2
                    .type = "date"
            End Select
            .oblig = cmdYes.Checked
        End With
        Globals.ThisAddIn.docArray(UBound(Globals.ThisAddIn.docArray)) = feltet

        '** default felt erstatta med content control ** '
        With Globals.ThisAddIn.Application.ActiveWindow.Selection
            ' Steps past an existing content control so the new one is not placed inside it.
            ' Otherwise any selected text is deleted and the control replaces it.
            If .ParentContentControl IsNot Nothing Then
                .MoveRight(WdUnits.wdCharacter, 1)
            Else
                If Len(.Range.Text) <> 0 Then
                    .TypeBackspace()
                End If
            End If
            If feltet.type = "text" Then
                ' Each branch relies on the selection lying inside the newly added control, so
                ' ParentContentControl is that control when the title and ID are read.
                .Range.ContentControls.Add(contType)
                .ParentContentControl.Title = feltet.caption
                feltet.id = .ParentContentControl.ID
                .ParentContentControl.MultiLine = True
                .MoveRight(WdUnits.wdCharacter, 1)
            ElseIf feltet.type = "date" Then
                .Range.ContentControls.Add(contType)
                .ParentContentControl.Title = feltet.caption
                feltet.id = .ParentContentControl.ID
                ' The culture is resolved from landArr at the combo index, the same lookup the
                ' language handler uses.
                Dim info As System.Globalization.CultureInfo = System.Globalization.CultureInfo.GetCultureInfo(Integer.Parse(landArr(cmdDateLanguage.SelectedIndex), System.Globalization.NumberStyles.HexNumber))
                .ParentContentControl.DateDisplayLocale = info.LCID
                ' Stores the language combo index on the control itself.
                .ParentContentControl.Tag = cmdDateLanguage.SelectedIndex
                ' Uses the text box rather than the list, so a pattern the user edited by hand is
                ' applied as typed.
                .ParentContentControl.DateDisplayFormat = txtDateFormat.Text
                Globals.ThisAddIn.dateFrmExist = True
                Globals.ThisAddIn.currentLangDate = listFormats.Text
                .MoveRight(WdUnits.wdCharacter, 1)
            ElseIf feltet.type = "drop" Then
                .Range.ContentControls.Add(contType)
                .ParentContentControl.Title = feltet.caption
                feltet.id = .ParentContentControl.ID

                If .ParentContentControl IsNot Nothing Then
                    Dim i As Integer
                    For i = 0 To (UBound(items))
                        ' Errors from adding an entry are ignored and the loop carries on with the
                        ' next item. Entries are added with the same text and value, at 1-based
                        ' positions in the order typed.
                        On Error Resume Next
                        .ParentContentControl.DropdownListEntries.Add(items(i), items(i), i + 1)
                    Next
                    .ParentContentControl.Title = feltet.caption
                    .ParentContentControl.LockContentControl = False
                    .ParentContentControl.LockContents = False
                    .MoveRight(WdUnits.wdCharacter, 1)
                End If
            End If

        End With
        ReDim Preserve Globals.ThisAddIn.docArray(UBound(Globals.ThisAddIn.docArray) + 1)
        feltet = Nothing
        ' Invalidating makes Word call these ribbon controls' callbacks again, so their state
        ' reflects the new field.
        Globals.ThisAddIn.myRibbon.ribbon.InvalidateControl("editCmd")
        Globals.ThisAddIn.myRibbon.ribbon.InvalidateControl("previewCmd")
        Globals.ThisAddIn.myRibbon.ribbon.InvalidateControl("newRef")
        If documentProtectionHandling.documentIsProtected Then documentProtectionHandling.protectDocument()
        Me.Close()
    End Sub

    Private Sub cmdBack_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        With wizard
            Dim tabSelected As String = wizard.SelectedTab.Name()
            ' From the last page, Back returns to the settings page for the chosen type and
            ' restores the Next caption.
            If tabSelected = wizard.TabPages.Item(6).Name() Then
                Select Case feltType
                    Case 0
                        .SelectedTab = .TabPages(3)
                        txtDefault.Focus()
                    Case 1
                        .SelectedTab = .TabPages(4)
                        txtDropItems.Focus()
                    Case 2
                        .SelectedTab = .TabPages(5)
                End Select
                cmdNext.Text = "Next"
            ElseIf tabSelected = wizard.TabPages.Item(5).Name() Then
                .SelectedTab = .TabPages(1)
                ' Returning to the type page disables Next until a type button is clicked again.
                cmdNext.Enabled = False
            ElseIf tabSelected = wizard.TabPages.Item(4).Name() Then
                cmdNext.Enabled = False
                .SelectedTab = .TabPages(1)
            ElseIf tabSelected = wizard.TabPages.Item(3).Name() Then
                .SelectedTab = .TabPages(2)
            ElseIf tabSelected = wizard.TabPages.Item(2).Name() Then
                .SelectedTab = .TabPages(1)
                cmdNext.Enabled = False
            ElseIf tabSelected = wizard.TabPages.Item(1).Name() Then
                .SelectedTab = .TabPages(0)
                txtLedetekst.Focus()
                ' Back to the first page, where there is nothing further back and Next must be
                ' usable again.
                cmdBack.Enabled = False
                cmdNext.Enabled = True
            End If
        End With
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Closes without touching docArray, so no field is recorded, but a protected document is
        ' reprotected as on finish.
        If documentProtectionHandling.documentIsProtected Then documentProtectionHandling.protectDocument()
        Me.Close()
    End Sub

    Private Sub txtDefault_Leave(sender As Object, e As EventArgs) Handles txtDefault.Leave
        AcceptButton = cmdNext
    End Sub

    Private Sub txtDateFormat_KeyPress(sender As Object, e As System.Windows.Forms.KeyPressEventArgs) Handles txtDateFormat.KeyPress
        ' Lowercase y and d are the year and day specifiers in .NET and Word date formats, so
        ' typed uppercase Y and D are converted.
        If (e.KeyChar = "Y") Then e.KeyChar = "y" Else If (e.KeyChar = "D") Then e.KeyChar = "d"
    End Sub

    Private Sub txtDateFormat_KeyUp(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtDateFormat.KeyUp
    End Sub

    Private Sub listFormats_SelectedIndexChanged_1(sender As Object, e As EventArgs) Handles listFormats.SelectedIndexChanged
        ' The list index maps directly to fArr because the list entries were added in fArr order.
        txtDateFormat.Text = fArr(listFormats.SelectedIndex)
    End Sub

    Private Sub typeDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles typeDate.Click
        ' Each type button sets both type variables and jumps straight to that type's settings
        ' page.
        feltType = 2
        contType = WdContentControlType.wdContentControlDate
        cmdNext.Enabled = True
        wizard.SelectedTab = wizard.TabPages(5)
    End Sub

    Private Sub typeDropdown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles typeDropdown.Click
        feltType = 1
        contType = WdContentControlType.wdContentControlDropdownList
        cmdNext.Enabled = True
        wizard.SelectedTab = wizard.TabPages(4)
    End Sub

    Private Sub typeText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles typeText.Click
        feltType = 0
        contType = WdContentControlType.wdContentControlText
        cmdNext.Enabled = True
        wizard.SelectedTab = wizard.TabPages(2)
    End Sub


    Private Sub cmbLinjer_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLinjer.SelectedIndexChanged
        If cmbLinjer.SelectedIndex <> 0 Then
            ' Each extra line adds 13 pixels to the 21-pixel single-line height. For example,
            ' index 2 gives 21 + 26 = 47.
            txtPreviewHeight.Height = 21 + (13 * cmbLinjer.SelectedIndex)
        Else
            txtPreviewHeight.Height = 21
        End If
    End Sub

    Private Sub txtPreviewHeight_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPreviewHeight.KeyPress
        ' Swallowing every key keeps the numbered preview read-only.
        e.Handled = True

    End Sub

    Private Sub txtPreviewHeight_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPreviewHeight.TextChanged

    End Sub

    Private Sub txtDefault_LostFocus(sender As Object, e As EventArgs) Handles txtDefault.LostFocus
        AcceptButton = cmdNext
    End Sub

    Private Sub txtDropItems_Enter(sender As Object, e As EventArgs) Handles txtDropItems.Enter
        ' Clears AcceptButton so Enter starts a new list line. Each line becomes one drop-down
        ' entry.
        AcceptButton = Nothing
    End Sub

    Private Sub txtDropItems_LostFocus(sender As Object, e As EventArgs) Handles txtDropItems.LostFocus
        AcceptButton = cmdNext
    End Sub
End Class
