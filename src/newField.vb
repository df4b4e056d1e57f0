' A dialog that collects a caption, a required flag and a field kind (text, date or drop-down
' list), then inserts a matching Word content control at the current selection and stores a new
' Field in the add-in's docArray. The three radio handlers set the shared type and contType fields
' and enable the inputs for that kind, and cmdOK_Click branches on those fields. For dates,
' initFormats fills the language list from hex locale codes, which triggers
' cmdDateLanguage_SelectedIndexChanged to fill the format previews and customDate. Both OK and
' Cancel re-protect the document on closing when documentIsProtected reports it as protected.
Option Explicit On

Imports System.Windows.Forms.MessageBox
Imports System.Globalization
Imports Word = Microsoft.Office.Interop.Word

Public Class newField

    ''' <summary>
    ''' Holds "text", "date" or "drop", set by the radio handlers; cmdOK_Click picks which content
    ''' control to add from it.
    ''' </summary>
    Dim type As String
    ''' <summary>
    ''' The Word control kind, set together with type in the same radio handler.
    ''' </summary>
    Dim contType As Word.WdContentControlType
    Dim d() As String = Nothing
    Public datoFormat As String
    Private dateIndex As Integer
    Dim dateList() As String
    Dim dL() As String
    Dim theDato As Date
    Dim bgColor As Color
    ''' <summary>
    ''' Locale identifiers as hex strings; an index in cmdDateLanguage is also an index into
    ''' landArr, because both are filled in the same loop.
    ''' </summary>
    Private landArr() As String
    ''' <summary>
    ''' Format patterns for the chosen locale; listFormats items line up with fArr by index.
    ''' </summary>
    Private fArr() As String

    Private Declare Function GetUserDefaultLCID Lib "kernel32" () As Integer

    Public Sub New()

        InitializeComponent() 'Windows Form Designer support

        ' txtDefault_KeyPress tests for index 0 of this list to decide whether Enter is allowed.
        cmbLinjer.SelectedIndex = 0
        Me.TopMost = True
        ' This grey marks inputs that are inactive until a radio choice turns them white.
        bgColor = Color.FromArgb(240, 240, 240)
        txtDropItems.BackColor = bgColor
        cmdDateLanguage.BackColor = bgColor
        customDate.BackColor = bgColor
        'hook lanboxen data i....

        initFormats()
        txtLedetekst.Focus()

    End Sub

    Private Sub initFormats()
        Dim cInfo As CultureInfo
        Dim wdLang As Integer
        Dim index As Integer = 0
        ' The Word language of the text at the cursor is compared with each locale's LCID, so the
        ' list opens on that language; with no match, index stays 0.
        wdLang = Globals.ThisAddIn.Application.ActiveWindow.Selection.LanguageID
        landArr = GetLocalAPIS.getLocales
        ' The loop runs to UBound - 1, so the last element of landArr is never listed.
        For i = 0 To UBound(landArr) - 1
            cInfo = CultureInfo.GetCultureInfo(Int32.Parse(landArr(i), System.Globalization.NumberStyles.HexNumber))
            If cInfo.LCID = wdLang Then index = i
            cmdDateLanguage.Items.Add(cInfo.DisplayName)

        Next i
        ' Setting SelectedIndex raises cmdDateLanguage_SelectedIndexChanged, which fills
        ' listFormats and customDate.
        cmdDateLanguage.SelectedIndex = index

        cInfo = Nothing
    End Sub

    ''' <summary>
    ''' Removes one element by shifting the later ones down and shrinking the array by one. For {a,
    ''' b, c} and index 1, the shift gives {a, c, c} and the ReDim gives {a, c}. It raises error 13
    ''' if the argument is not an array and error 9 if the index is outside its bounds.
    ''' </summary>
    Public Sub ArrayRemoveItem(Of T)(ByRef ItemArray As T(), ByVal ItemElement As Integer)
        If Not IsArray(ItemArray) Then
            Err.Raise(13, , "Type Mismatch")
            Exit Sub
        End If

        Dim UB, LB, i As Long
        UB = UBound(ItemArray)
        LB = LBound(ItemArray)

        If ItemElement < LB Or ItemElement > UB Then
            Err.Raise(9, , "Subscript out of Range")
            Exit Sub
        End If

        For i = ItemElement To UB - 1
            ItemArray(i) = ItemArray(i + 1)
        Next i

        On Error GoTo Err_Trap
        ' ReDim Preserve keeps the first UB elements and drops the last one, which is now a copy
        ' of its neighbour.
        ReDim Preserve ItemArray(UB - 1)

        Exit Sub

Err_Trap:
        Err.Raise(Err.Number, , "You must pass a resizable array to this function")
        Exit Sub
    End Sub
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' A caption is required because it becomes the control's Title and the key that nameExist
        ' checks.
        If txtLedetekst.Text = "" Then
            MsgBox("Please enter a caption!")
            txtLedetekst.Focus()
            Exit Sub
        End If

        'check for dublettefelt .. navn
        If nameExist(txtLedetekst.Text) Then
            MsgBox("Field name already exists, please choose a different name!")
            txtLedetekst.Focus()
            Exit Sub
        End If
        'vi tar en bokmerketype..
        Dim bM As Field
        Dim p As Integer
        Dim cInfo As CultureInfo
        Dim oldie As String
        Dim nn As Integer


        ' The Field is only built here; it reaches docArray after the drop-list checks below have
        ' passed.
        bM = New Field()
        With bM
            .caption = txtLedetekst.Text
            If type = "text" Then
                ' Only text fields take their line count from cmbLinjer; every other kind is
                ' stored with 1.
                .lines = cmbLinjer.Text
                .defaultText = txtDefault.Text
            Else
                .lines = 1
            End If

            .type = type
            .oblig = cmdYes.Checked
        End With

        ' A drop-down list is checked before the document or docArray is touched, so a refused
        ' list loses no selected text.
        Dim sArray() As String = Nothing
        If type = "drop" Then
            Dim s As String
            ReDim sArray(0)
            s = String.Join(vbCrLf, txtDropItems.Lines)

            ' InStr returns 0 once no carriage return is left, which ends the loop. Each pass
            ' stores the text before the break in the last slot and adds one empty slot, and the
            ' remainder fills that slot after the loop. Blank lines become empty entries.
            Do While InStr(s, vbCr)
                p = InStr(s, vbCr)
                sArray(UBound(sArray)) = Microsoft.VisualBasic.Left(s, p - 1)
                ' Skips the carriage return and the line feed after it, since the lines
                ' are joined with CRLF. For "a" CR LF "b", p is 2, Left gives
                ' "a", and Right keeps 4 - 2 - 1 = 1 character, "b".
                s = Microsoft.VisualBasic.Right(s, s.Length - p - 1)
                ReDim Preserve sArray(UBound(sArray) + 1)
            Loop

            sArray(UBound(sArray)) = s
            ' UBound 0 means the box held a single line, so only one entry exists.
            If UBound(sArray) < 1 Then
                MsgBox("Please add 2 or more drop down list items!")
                txtDropItems.Focus()
                Exit Sub
            End If

            ' Sorting a copy puts equal entries next to each other, so comparing each entry with
            ' the one before it finds every duplicate; the list keeps the order they were typed in.
            Dim sorted() As String = sArray.Clone()
            Array.Sort(sorted)
            oldie = sorted(0)
            For nn = 1 To UBound(sorted)
                If oldie = sorted(nn) Then
                    MsgBox("Two or more drop down list items with the same name found!")
                    txtDropItems.Focus()
                    Exit Sub
                Else
                    oldie = sorted(nn)
                End If
            Next
        End If

        ' docArray always keeps one spare slot at its end: the new Field fills it here, and the
        ' ReDim after the With block adds the next spare slot.
        Globals.ThisAddIn.docArray(UBound(Globals.ThisAddIn.docArray)) = bM
        With Globals.ThisAddIn.Application.ActiveWindow.Selection
            ' Inside an existing content control, the selection is moved one character right
            ' before the insert; otherwise any selected text is deleted first, so the control is
            ' added at an empty selection.
            If .ParentContentControl IsNot Nothing Then
                .MoveRight(Word.WdUnits.wdCharacter, 1)
            ElseIf Len(.Range.Text) Then
                .TypeBackspace()
            End If


            If bM.type = "text" Then
                ' After Add, the code reads the new control's Title, ID and settings through
                ' ParentContentControl, so it relies on the selection sitting inside the control
                ' just added.
                .Range.ContentControls.Add(contType)
                .ParentContentControl.Title = bM.caption
                ' bM.id keeps the ID that Word gave the new control.
                bM.id = .ParentContentControl.ID
                .ParentContentControl.MultiLine = True
                .MoveRight(Word.WdUnits.wdCharacter, 1)
            ElseIf bM.type = "date" Then
                .Range.ContentControls.Add(contType)
                .ParentContentControl.Title = bM.caption
                bM.id = .ParentContentControl.ID
                'rette inn mulige ytear y i dateformat!!
                If InStr(customDate.Text, "yyy") And Not InStr(customDate.Text, "yyyy") Then
                    Dim s As String
                    Dim pos As Integer
                    ' When this block runs, one extra y goes before the first y. For "dd.mm.yyy",
                    ' IndexOf finds it at 6, and the result is "dd.mm.yyyy".
                    s = customDate.Text
                    pos = s.IndexOf("y")
                    s = s.Insert(pos, "y")
                    customDate.Text = s
                End If
                ' The locale comes from landArr at the same index as the language box selection.
                cInfo = CultureInfo.GetCultureInfo(Int32.Parse(landArr(cmdDateLanguage.SelectedIndex), System.Globalization.NumberStyles.HexNumber))

                .ParentContentControl.DateDisplayLocale = cInfo.LCID
                ' The control's Tag stores the language list index, not the LCID.
                .ParentContentControl.Tag = cmdDateLanguage.SelectedIndex
                .ParentContentControl.DateDisplayFormat = customDate.Text
                Globals.ThisAddIn.dateFrmExist = True
                ' currentLangDate receives the visible preview text of the chosen format, not the
                ' pattern.
                Globals.ThisAddIn.currentLangDate = listFormats.Text
                .MoveRight(Word.WdUnits.wdCharacter, 1)

            ElseIf bM.type = "drop" Then
                .Range.ContentControls.Add(contType)
                .ParentContentControl.Title = bM.caption
                bM.id = .ParentContentControl.ID

                If .ParentContentControl IsNot Nothing Then
                    For k = 0 To UBound(sArray)
                        ' With this in force, entries that Word refuses to add are skipped instead
                        ' of ending the method.
                        On Error Resume Next
                        .ParentContentControl.DropdownListEntries.Add(sArray(k), sArray(k), 0)
                    Next k
                    .ParentContentControl.Title = bM.caption
                    .ParentContentControl.LockContentControl = False
                    .ParentContentControl.LockContents = False
                    .MoveRight(Word.WdUnits.wdCharacter, 1)
                End If
            End If

        End With
        ' Grows docArray by one, so a fresh spare slot follows the new field.
        ReDim Preserve Globals.ThisAddIn.docArray(UBound(Globals.ThisAddIn.docArray) + 1)
        bM = Nothing

        ' InvalidateControl makes the Office ribbon query these buttons' callbacks again, so their
        ' state reflects the new field.
        Globals.ThisAddIn.myRibbon.ribbon.InvalidateControl("editCmd")
        Globals.ThisAddIn.myRibbon.ribbon.InvalidateControl("previewCmd")
        Globals.ThisAddIn.myRibbon.ribbon.InvalidateControl("newRef")
        If documentProtectionHandling.documentIsProtected Then documentProtectionHandling.protectDocument()

        Me.Close()
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Cancel also restores protection, the same as OK, because either way the dialog is
        ' closing.
        If documentProtectionHandling.documentIsProtected Then documentProtectionHandling.protectDocument()
        Me.Close()

    End Sub

    Private Sub cmbDate_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

   
    Private Sub formBlirVist(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        txtLedetekst.Focus()
    End Sub

    ''' <summary>
    ''' Compares with = against every entry except the spare last slot and keeps scanning after a
    ''' match, so the result is True if any caption equals the name.
    ''' </summary>
    Private Function nameExist(ByVal name As String) As Boolean
        Dim i As Integer
        nameExist = False
        For i = 0 To UBound(Globals.ThisAddIn.docArray) - 1
            If Globals.ThisAddIn.docArray(i).caption = name Then
                nameExist = True
            End If
        Next i
    End Function

    Private Sub cmdDateLanguage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDateLanguage.SelectedIndexChanged
        Dim cInfo As CultureInfo

        ' The stored hex string is parsed back into an LCID to get the culture.
        cInfo = CultureInfo.GetCultureInfo(Int32.Parse(landArr(cmdDateLanguage.SelectedIndex), System.Globalization.NumberStyles.HexNumber))
        ' Day and month are both 1, so this string gives the same date whichever day/month order
        ' the current culture uses.
        Dim d As Date = CType("01/01/2010", Date)

        listFormats.Items.Clear()
        fArr = GetLocalAPIS.getFormats(cInfo.LCID)
        ' Each pattern is shown as the sample date rendered in the chosen culture; the last
        ' pattern in fArr is skipped by the UBound - 1 bound.
        For i = 0 To UBound(fArr) - 1
            listFormats.Items.Add(d.ToString(fArr(i), cInfo))
        Next i

        ' Selecting index 0 raises listFormats_SelectedIndexChanged_1, which already copies the
        ' pattern; the next line writes the same value again.
        listFormats.SelectedIndex = 0

        customDate.Text = fArr(listFormats.SelectedIndex)


    End Sub

    Private Sub listFormats_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles listFormats.KeyDown
        ' Every key press in the format list is marked handled.
        e.Handled = True
    End Sub

    Private Sub listFormats_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles listFormats.SelectedIndexChanged
        ' customDate receives the raw pattern behind the preview the user picked; the index maps
        ' into fArr because both were filled in the same order.
        customDate.Text = fArr(listFormats.SelectedIndex)
    End Sub

    Private Sub RadioDrop_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioDrop.CheckedChanged
        ' Switches the form to drop-down mode: only the item box and GroupBox2 take input, white
        ' marks the active box, and an open date help panel is closed.
        If RadioDrop.Enabled Then
            type = "drop"
            txtDropItems.Enabled = True
            cmbLinjer.Enabled = False
            contType = Word.WdContentControlType.wdContentControlDropdownList
            cmdDateLanguage.Enabled = False
            customDate.Enabled = False
            cmdDateHelp.Enabled = False
            txtDefault.Enabled = False
            GroupBox1.Enabled = False
            GroupBox2.Enabled = True
            GroupBox3.Enabled = False
            txtDropItems.BackColor = Color.White
            cmdDateLanguage.BackColor = bgColor
            customDate.BackColor = bgColor
            txtDefault.BackColor = bgColor
            cmbLinjer.BackColor = bgColor


            If dateFormats.Visible Then hideDateFormatHelper()

        End If

    End Sub

    Private Sub radioText_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles radioText.CheckedChanged
        ' Switches to text mode: the line count and default text become active, and an open date
        ' help panel is closed.
        If radioText.Enabled Then
            type = "text"
            txtDropItems.Enabled = False
            cmbLinjer.Enabled = True
            txtDefault.Enabled = True
            cmdDateLanguage.Enabled = False
            customDate.Enabled = False
            cmdDateHelp.Enabled = False
            GroupBox2.Enabled = False
            GroupBox3.Enabled = False
            GroupBox1.Enabled = True
            txtDropItems.BackColor = bgColor
            cmdDateLanguage.BackColor = bgColor
            customDate.BackColor = bgColor
            txtDefault.BackColor = Color.White
            cmbLinjer.BackColor = Color.White
            contType = Word.WdContentControlType.wdContentControlText

            If dateFormats.Visible Then hideDateFormatHelper()
        End If

    End Sub

    Private Sub RadioDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioDate.CheckedChanged
        ' Switches to date mode: the language and format inputs and the help button become active;
        ' the help panel is left as it is.
        If RadioDate.Enabled Then
            type = "date"
            cmbLinjer.Enabled = False
            txtDropItems.Enabled = False
            contType = Word.WdContentControlType.wdContentControlDate
            cmdDateLanguage.Enabled = True
            customDate.Enabled = True
            cmdDateHelp.Enabled = True
            GroupBox1.Enabled = False
            GroupBox2.Enabled = False
            GroupBox3.Enabled = True
            txtDropItems.BackColor = bgColor
            cmdDateLanguage.BackColor = Color.White
            customDate.BackColor = Color.White
            txtDefault.BackColor = bgColor
            cmbLinjer.BackColor = bgColor


        End If
    End Sub
    ''' <summary>
    ''' Appends each element of sourceArr to the end of dL, growing dL by one slot per element.
    ''' </summary>
    Public Sub ArrayMerge(ByVal sourceArr() As String)
        Dim i As Integer
        For i = 0 To UBound(sourceArr)
            ReDim Preserve dL(UBound(dL) + 1)
            dL(UBound(dL)) = sourceArr(i)
        Next i
    End Sub

    Private Sub customDate_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles customDate.KeyPress
        ' Typed uppercase Y and D are turned into lowercase, so "DD" arrives as "dd", matching the
        ' codes that the help text lists.
        If e.KeyChar = "Y" Then
            e.KeyChar = "y"
        ElseIf e.KeyChar = "D" Then
            e.KeyChar = "d"
        End If
    End Sub

    Private Sub customDate_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles customDate.KeyUp

    End Sub

    Private Sub cmdDateHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDateHelp.Click
        Dim s As String

        s = "date formats (local variations may occur):" & vbCrLf & vbCrLf _
        & "d (day)" & vbCrLf & _
        "d" & vbTab & "= 3" & vbTab & "(day of month)" & vbCrLf & _
        "dd" & vbTab & "= 03" & vbTab & "(day of month)" & vbCrLf & _
        "ddd" & vbTab & "= mon" & vbTab & "(weekday, short)" & vbCrLf & _
        "dddd" & vbTab & "= monday" & vbTab & "(weekday, long)" & vbCrLf & vbCrLf & _
        "m (month)" & vbCrLf & _
        "m" & vbTab & "= 8" & vbTab & "(month number)" & vbCrLf & _
        "mm" & vbTab & "= 08" & vbTab & "(month number)" & vbCrLf & _
        "mmm" & vbTab & "= aug" & vbTab & "(month, short)" & vbCrLf & _
        "mmmm" & vbTab & "= august" & vbTab & "(month, long)" & vbCrLf & vbCrLf & _
        "y (year)" & vbCrLf & _
        "yy" & vbTab & "= 09" & vbTab & "(year, short)" & vbCrLf & _
        "yyyy" & vbTab & "= 2009" & vbTab & "(year, long)" & vbCrLf & vbCrLf & _
        "use combinations of the codes above, in addition to spaces, commas, periods," & vbCrLf & _
        "slashes, hyphens and regular 'text' (with apostrophes or quotation marks)," & vbCrLf & _
        "to achieve the desired formats." & vbCrLf & vbCrLf & vbCrLf & _
        "examples:" & vbCrLf & vbCrLf & _
        "dd-mmm-yy = 03-aug-09" & vbCrLf & _
        "dddd, mmmm d, yyyy = monday, august 3, 2009" & vbCrLf & _
        "d 'of' mmmm = 3 of august"

        dateFormats.Text = s
        ' The button caption holds the panel state: "?" means closed. Widening the form to 685
        ' reveals the panel, and hideDateFormatHelper shrinks it back to 391.
        If cmdDateHelp.Text = "?" Then
            cmdDateHelp.Text = "<"
            Me.Width = 685
            dateFormats.Visible = True
        Else
            hideDateFormatHelper()
        End If


    End Sub

    Private Sub hideDateFormatHelper()
        cmdDateHelp.Text = "?"
        Me.Width = 391
        dateFormats.Visible = False
    End Sub

    Private Sub txtDropItems_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDropItems.Enter

        ' Without a default button, pressing Enter in the multi-line item box does not trigger OK;
        ' Leave restores it.
        Me.AcceptButton = Nothing
    End Sub

    Private Sub txtDropItems_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDropItems.Leave
        Me.AcceptButton = cmdOK
    End Sub

    Private Sub Label9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label9.Click
        ' These labels act as clickable captions for their radio buttons.
        radioText.Checked = True

    End Sub

    Private Sub Label10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label10.Click
        RadioDrop.Checked = True
    End Sub

    Private Sub Label11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label11.Click
        RadioDate.Checked = True
    End Sub


    Private Sub txtDefault_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDefault.Enter
        ' Same as the item box: Enter in the default text must not press OK while typing.
        Me.AcceptButton = Nothing
    End Sub

    Private Sub txtDefault_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDefault.Leave
        Me.AcceptButton = cmdOK
    End Sub

    Private Sub txtDropItems_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub txtDefault_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDefault.KeyPress
        ' When the first line-count entry is selected, a carriage return typed into the default
        ' text is swallowed.
        If e.KeyChar = vbCr AndAlso cmbLinjer.SelectedIndex = 0 Then
            e.Handled = True
        End If
    End Sub
End Class
