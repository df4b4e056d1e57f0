' Collects a list of unique drop-down entries from the user and writes them into the Word content
' control that contains the current selection. Entries are added, edited, deleted and reordered in
' cmbItems. When Done is clicked, there must be at least two entries. The entries are then copied
' into itArray and added to the parent content control. The edited title is stored in docArray at
' the index passed to the constructor and is also set on the control. The form stays topmost and
' closes after Done whether or not a content control was found.
Imports Microsoft.Office.Interop
Public Class dropDown
    Dim itArray() As String
    ''' <summary>
    ''' ind is the position in Globals.ThisAddIn.docArray whose caption the Done handler overwrites
    ''' with the edited title.
    ''' </summary>
    Dim ind As Integer
    Public Sub New(ByVal item As Field, ByVal index As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ind = index
        ReDim Preserve itArray(0)
        txtDropTitle.Text = item.caption
        itemTxt.Focus()
        Me.TopMost = True
    End Sub
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim x As Integer
        ' Blank input is ignored without a message.
        If itemTxt.Text <> "" Then
            For x = 0 To cmbItems.Items.Count - 1
                If itemTxt.Text = cmbItems.Items(x) Then
                    MsgBox("An item with the same name already exist, please choose a different name!")
                    itemTxt.Focus()
                    Exit Sub
                End If
            Next
            cmbItems.Items.Add(itemTxt.Text)
            itemTxt.Text = ""
            ' Selects the entry that was just appended, which is at the last index.
            cmbItems.SelectedIndex = cmbItems.Items.Count - 1
            itemTxt.Focus()
        End If
    End Sub

    Private Sub cmbEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEdit.Click
        If cmbItems.SelectedIndex < 0 Then
            Exit Sub
        End If
        Dim editItem As String
        editItem = InputBox("Drop down list item text", "Enter item text:")
        If editItem = "" Then
            Exit Sub
        End If
        ' As in Add, no two entries may have the same text; the edited entry itself is no clash.
        For x As Integer = 0 To cmbItems.Items.Count - 1
            ' Example: with entries A, B, C and B selected, typing C is rejected, but typing B
            ' again is accepted and leaves B unchanged.
            If editItem = cmbItems.Items(x) And x <> cmbItems.SelectedIndex Then
                MsgBox("An item with the same name already exist, please choose a different name!")
                Exit Sub
            End If
        Next
        cmbItems.Items(cmbItems.SelectedIndex) = editItem
    End Sub

    Private Sub cmbDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDelete.Click
        If cmbItems.SelectedIndex < 0 Then
            Exit Sub
        End If
        cmbItems.Items.RemoveAt(cmbItems.SelectedIndex)
        ' After a removal the selection moves to the last remaining entry, not to a neighbour of
        ' the deleted one. When the list becomes empty, Count - 1 is -1, which clears the
        ' selection.
        cmbItems.SelectedIndex = cmbItems.Items.Count - 1
    End Sub

    Private Sub cmbUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbUp.Click
        Dim tmpInt As Integer
        Dim tmpStr As String
        tmpInt = cmbItems.SelectedIndex
        ' The value -1 means nothing is selected, and 0 is the top entry, so neither has an entry
        ' above it to swap with.
        If cmbItems.SelectedIndex <= 0 Then Exit Sub
        ' This swaps the selected entry with the one above it. For example, with index 2 selected,
        ' items 1 and 2 trade places and the selection follows to index 1.
        tmpStr = cmbItems.Items(tmpInt - 1)
        cmbItems.Items(tmpInt - 1) = cmbItems.Items(tmpInt)
        cmbItems.Items(tmpInt) = tmpStr
        cmbItems.SelectedIndex = cmbItems.SelectedIndex - 1
    End Sub

    Private Sub cmbDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDown.Click
        Dim tmpInt As Integer
        Dim tmpStr As String
        tmpInt = cmbItems.SelectedIndex
        ' This exits for the bottom entry and when nothing is selected.
        If tmpInt < 0 Or cmbItems.SelectedIndex = cmbItems.Items.Count - 1 Then Exit Sub
        tmpStr = cmbItems.Items(tmpInt + 1)
        cmbItems.Items(tmpInt + 1) = cmbItems.Items(tmpInt)
        cmbItems.Items(tmpInt) = tmpStr
        cmbItems.SelectedIndex = cmbItems.SelectedIndex + 1
    End Sub

    Private Sub cmdDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDone.Click
        Dim x As Integer
        Dim wsel As Word.Selection
        ' A list with fewer than two choices is refused, and the form stays open for more input.
        If cmbItems.Items.Count < 2 Then
            MsgBox("Please add 2 or more drop down list items!")
            cmbItems.Focus()
            Exit Sub
        End If
        ReDim itArray(cmbItems.Items.Count - 1)
        For x = 0 To cmbItems.Items.Count - 1
            itArray(x) = cmbItems.Items(x)
        Next
        wsel = Globals.ThisAddIn.Application.ActiveWindow.Selection
        ' If the selection is not inside a content control, nothing is written and the form still
        ' closes.
        If wsel.ParentContentControl IsNot Nothing Then
            For x = 0 To cmbItems.Items.Count - 1
                wsel.ParentContentControl.DropdownListEntries.Add(cmbItems.Items(x), cmbItems.Items(x), 0)
            Next
            Globals.ThisAddIn.docArray(ind).caption = txtDropTitle.Text
            wsel.ParentContentControl.Title = Globals.ThisAddIn.docArray(ind).caption
            ' Both locks are cleared, so the control can be deleted and its chosen entry can be
            ' changed afterward.
            wsel.ParentContentControl.LockContentControl = False
            wsel.ParentContentControl.LockContents = False
            wsel.MoveRight(Word.WdUnits.wdCharacter, 1)
        End If
        wsel = Nothing
        Me.Close()
    End Sub
End Class
