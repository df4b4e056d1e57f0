' A dialog that edits the title and entry list of a Word drop-down content control linked to one
' field. The constructor loads the field caption and the control's current entries into the form.
' The add, edit, delete, up and down handlers change only the cmbItems list. The document is not
' touched until cmdDone_Click passes its checks and then writes the entries to the control and the
' title to Globals.ThisAddIn.docArray(ind).
Imports Microsoft.Office.Tools.Word
Imports Microsoft.Office.Tools.Word.Extensions
Imports Word = Microsoft.Office.Interop.Word
Imports Microsoft.Office.Core
Imports System.Windows.Forms
Public Class editDropDown
    Private itArray() As String
    Private cCtrl As Microsoft.Office.Interop.Word.ContentControl
    ''' <summary>
    ''' This is the field's slot in docArray, which cmdDone_Click uses to store the new caption.
    ''' </summary>
    Dim ind As Integer
    ''' <summary>
    ''' nameExist uses this so that the field's own unchanged caption does not count as a clash.
    ''' </summary>
    Dim origName As String

    ''' <summary>
    ''' Lists the entries of the field's drop-down control; index is the field's slot in docArray.
    ''' </summary>
    Public Sub New(ByVal item As Field, ByVal index As Integer)
        InitializeComponent()
        ind = index
        origName = item.caption
        txtDropTitle.Text = item.caption
        ' When no control is found, the list starts empty.
        cCtrl = ControlCheck.getControl(item.id)
        If cCtrl IsNot Nothing Then
            For Each entry As Microsoft.Office.Interop.Word.ContentControlListEntry In cCtrl.DropdownListEntries
                cmbItems.Items.Add(entry.Text)
            Next
        End If
        Me.TopMost = True
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        If itemTxt.Text <> "" Then
            For i As Integer = 0 To cmbItems.Items.Count - 1
                ' This is an exact text match, so names that differ only in letter case are both
                ' accepted.
                If itemTxt.Text = Me.cmbItems.Items(i) Then
                    MsgBox("An item with the same name already exist, please choose a different name!")
                    Me.itemTxt.Focus()
                    Exit Sub
                End If
            Next
            Me.cmbItems.Items.Add(itemTxt.Text)
            itemTxt.Text = ""
            ' The new item is selected so that the edit, delete and move buttons act on it next.
            cmbItems.SelectedIndex = cmbItems.Items.Count - 1
            itemTxt.Focus()
        End If
    End Sub

    Private Sub cmbEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbEdit.Click
        If cmbItems.SelectedIndex >= 0 Then
' The prompt repeats until the name is unique or blank, and a blank answer leaves the item
' unchanged.
RedoInput:
            Dim inName As String = InputBox("Drop Down List Item Name:", "Enter Item Name:", cmbItems.SelectedItem)
            If inName <> "" Then
                For i As Integer = 0 To cmbItems.Items.Count - 1
                    ' The selected item's own text is let through, so keeping a name unchanged is
                    ' accepted.
                    If inName = cmbItems.Items(i) And inName <> cmbItems.SelectedItem Then
                        MsgBox("An item with the same name already exist, please choose a different name!")
                        GoTo RedoInput
                    End If
                Next
                cmbItems.Items(cmbItems.SelectedIndex) = inName
            End If
        End If
    End Sub
    Private Sub cmbDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDelete.Click
        If cmbItems.SelectedIndex >= 0 Then
            cmbItems.Items.RemoveAt(cmbItems.SelectedIndex)
            ' Selection moves to the last item, or becomes -1 once the list is empty.
            cmbItems.SelectedIndex = cmbItems.Items.Count - 1
        End If
    End Sub
    Private Sub cmbUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbUp.Click
        Dim ind As Integer
        ind = cmbItems.SelectedIndex
        ' The selected item swaps with the one above it. For example, with A,B,C and index 2
        ' selected, the list becomes A,C,B and the selection becomes 1.
        If cmbItems.SelectedIndex > 0 Then
            Dim strA As String = cmbItems.Items(ind - 1)
            cmbItems.Items(ind - 1) = cmbItems.Items(ind)
            cmbItems.Items(ind) = strA
            cmbItems.SelectedIndex = cmbItems.SelectedIndex - 1
        End If
    End Sub

    Private Sub cmbDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbDown.Click
        Dim ind As Integer
        ind = cmbItems.SelectedIndex
        ' The last item cannot move down, and nothing happens when no item is selected.
        If cmbItems.SelectedIndex >= 0 And cmbItems.SelectedIndex <> cmbItems.Items.Count - 1 Then
            Dim strA As String = cmbItems.Items(ind + 1)
            cmbItems.Items(ind + 1) = cmbItems.Items(ind)
            cmbItems.Items(ind) = strA
            cmbItems.SelectedIndex = cmbItems.SelectedIndex + 1
        End If
    End Sub

    Private Sub cmdDone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDone.Click
        If cmbItems.Items.Count < 2 Then
            MsgBox("Please add 2 or more drop down list items!")
            cmbItems.Focus()
            Exit Sub
        End If
        If txtDropTitle.Text = "" Then
            MsgBox("Please enter drop down list title!")
            txtDropTitle.Focus()
            Exit Sub
        End If
        If nameExist(txtDropTitle.Text) Then
            MsgBox("Field name already exist, please choose a different name!")
            txtDropTitle.Focus()
            Exit Sub
        End If
        If Not cCtrl Is Nothing Then
            ' The control's entries are rebuilt in list order, and each entry uses the item text
            ' as both its text and its value.
            cCtrl.DropdownListEntries.Clear()
            For k As Integer = 0 To cmbItems.Items.Count - 1
                cCtrl.DropdownListEntries.Add(cmbItems.Items(k), cmbItems.Items(k))
            Next
            Globals.ThisAddIn.Application.ActiveWindow.Selection.MoveRight(Word.WdUnits.wdCharacter, 1)
            ' The caption is stored in docArray first and then copied to the control title, so
            ' both match.
            Globals.ThisAddIn.docArray(ind).caption = txtDropTitle.Text
            cCtrl.Title = Globals.ThisAddIn.docArray(ind).caption
            Me.Close()
        End If
    End Sub

    Private Sub formBlirVist(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        txtDropTitle.Focus()
    End Sub

    Private Function nameExist(ByVal name As String) As Boolean
        ' Returns True when a scanned entry has the same caption as name, unless that caption
        ' equals origName.
        For i As Integer = 0 To UBound(Globals.ThisAddIn.docArray) - 1
            If Globals.ThisAddIn.docArray(i).caption = name And Globals.ThisAddIn.docArray(i).caption <> origName Then
                Return True
            End If
        Next
        Return False
    End Function

    Private Sub cmbItems_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbItems.DoubleClick
        ' Double-clicking an item opens the same rename prompt as the edit button.
        Call cmbEdit_Click(sender, e)
    End Sub
End Class
