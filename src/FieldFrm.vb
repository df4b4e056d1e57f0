' Lets the author manage the fields held in Globals.ThisAddIn.docArray. A list box shows their
' captions, and buttons reorder, edit, delete or mark them obligatory while keeping the document's
' content controls in step. List row i is docArray(i), and initFrm rebuilds the list from the
' array after every change, reselecting a given row. The selectedIndex field, refreshed on each
' list selection, is what the move, edit and delete handlers use to address the array. The
' document is unprotected when the form is built and may be protected again on close.
Imports Microsoft.Office.Interop.Word
Partial Public Class FieldFrm
    Dim selectedIndex As Integer
    Dim selectedItem As String
    Dim index As Integer
    ''' <summary>
    ''' Captured once at construction, so setView acts on the document that was active when the form
    ''' opened.
    ''' </summary>
    Dim oDoc As Microsoft.Office.Interop.Word.Document

    Public Sub New()
        MyBase.New()
        InitializeComponent()
        oDoc = Globals.ThisAddIn.Application.ActiveDocument
        ' Unprotected up front so the handlers below can select and delete content controls;
        ' FieldFrm_FormClosed reapplies protection.
        If Globals.ThisAddIn.Application.ActiveDocument.ProtectionType <> Microsoft.Office.Interop.Word.WdProtectionType.wdNoProtection Then
            Call docI.documentProtectionHandling.unProtectDocument()
        End If
        AddHandler fieldList.SelectedIndexChanged, AddressOf fieldList_SelectedIndexChanged
        AddHandler editCmd.Click, AddressOf editCmd_Click
        AddHandler deleteCmd.Click, AddressOf deleteCmd_Click
        AddHandler deleteAll.Click, AddressOf deleteAll_Click
    End Sub

    ''' <summary>
    ''' Stops at the first content control whose Title matches exactly; a document without controls
    ''' yields False.
    ''' </summary>
    Private Function controlExists(ByVal title As String) As Boolean
        Dim oField As ContentControl, bExists As Boolean
        bExists = False
        For Each oField In Globals.ThisAddIn.Application.ActiveDocument.ContentControls
            If oField.Title = title Then
                bExists = True
                Exit For
            End If
        Next
        controlExists = bExists

    End Function

    Public Sub Form_Activate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        'Fill the forms list-box with field captions
        'Highlight selected index

        If selectedIndex <> 0 Then
            ' Both branches pass selectedIndex, so each activation, such as after an edit dialog
            ' closes, redraws the list and restores the previous row.
            initFrm(selectedIndex)
        Else
            initFrm(0)
        End If
    End Sub
    ''' <summary>
    ''' Shifts every element after ItemElement down one place, then drops the last slot, keeping
    ''' order. Removing element 1 from a(0..3) copies a(2) to 1 and a(3) to 2, leaving a(0..2). An
    ''' index outside LBound..UBound raises error 9 with the array untouched.
    ''' </summary>
    Public Sub ArrayRemoveItem(Of T)(ByRef ItemArray As T(), ByVal ItemElement As Integer)

        If Not IsArray(ItemArray) Then
            Err.Raise(13, , "Type Mismatch")
            Exit Sub
        End If

        If ItemElement < LBound(ItemArray) Or _
            ItemElement > UBound(ItemArray) Then
            Err.Raise(9, , "Subscript out of Range")
            Exit Sub
        End If


        'Operation starts here
        Dim i As Long 'a temp variable
        For i = ItemElement To UBound(ItemArray) - 1 'loop through the array and move all items down one

            ItemArray(i) = ItemArray(i + 1)

        Next

        'set sub-value of the highest item to nothing
        'next line can error if the array is static and can't be resized
        On Error GoTo NotDynamicError
        ' A failed resize is rethrown under the same error number with the message below.
        ReDim Preserve ItemArray(UBound(ItemArray) - 1)

        Exit Sub
NotDynamicError:
        Err.Raise(Err.Number, , "You must pass a resizable array to this function")
        Exit Sub

    End Sub

    Sub listDblClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fieldList.DoubleClick
        setView()
        editCmd_Click(sender, e)
    End Sub

    Private Sub upCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles upCmd.Click
        'Change index number of selected item with next upper item
        If fieldList.SelectedIndex <= 0 Then
        Else
            Dim tmpField As Field
            ' Swaps the field with its predecessor, then rebuilds the list one row up so the
            ' selection follows the moved field.
            tmpField = Globals.ThisAddIn.docArray(selectedIndex - 1)
            Globals.ThisAddIn.docArray(selectedIndex - 1) = Globals.ThisAddIn.docArray(selectedIndex)
            Globals.ThisAddIn.docArray(selectedIndex) = tmpField
            initFrm(fieldList.SelectedIndex - 1)
        End If

    End Sub

    Private Sub downCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles downCmd.Click
        'Change index number of selected item with next lower item
        If fieldList.SelectedIndex >= 0 And fieldList.SelectedIndex < fieldList.Items.Count - 1 Then
            Dim tmpField As Field
            ' The check keeps selectedIndex + 1 within the listed rows; the selection then follows
            ' the field one row down.
            tmpField = Globals.ThisAddIn.docArray(selectedIndex + 1)
            Globals.ThisAddIn.docArray(selectedIndex + 1) = Globals.ThisAddIn.docArray(selectedIndex)
            Globals.ThisAddIn.docArray(selectedIndex) = tmpField
            initFrm(fieldList.SelectedIndex + 1)
        End If
    End Sub

    Private Sub closeCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closeCmd.Click
        fieldList.Items.Clear()
        setView()
        Me.Close()
    End Sub

    Public Sub initFrm(ByVal index As Integer)
        Dim i As Integer

        setView()

        fieldList.Items.Clear()
        ' Only entries 0 to UBound - 1 are listed, so the last slot of docArray never appears and
        ' an array with UBound 0 shows an empty list.
        For i = 0 To UBound(Globals.ThisAddIn.docArray) - 1
            fieldList.Items.Add(Globals.ThisAddIn.docArray(i).caption)
        Next
        ' An index past the end, as after deleting the last row or all fields, raises an error
        ' that is ignored.
        On Error Resume Next
        fieldList.SelectedIndex = index
    End Sub
    Private Sub setView()
        ' Reassigns the view type until Word reports print view rather than setting it once.
        Do While oDoc.ActiveWindow.View.Type <> WdViewType.wdPrintView
            oDoc.ActiveWindow.View.Type = WdViewType.wdPrintView
        Loop
    End Sub

    Private Sub cmdYes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdYes.CheckedChanged
        ' Runs on checking and unchecking alike, so the selected field's oblig mirrors cmdYes.
        If fieldList.SelectedIndex < 0 Then Exit Sub
        If cmdYes.Checked = True Then
            Globals.ThisAddIn.docArray(fieldList.SelectedIndex).oblig = True
        Else
            Globals.ThisAddIn.docArray(fieldList.SelectedIndex).oblig = False
        End If
    End Sub

    Private Sub FieldFrm_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Reprotects only when documentProtectionHandling.documentIsProtected is True.
        If documentProtectionHandling.documentIsProtected = True Then
            Call docI.documentProtectionHandling.protectDocument()
        End If
    End Sub

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click
        cmdNo.Checked = True
    End Sub

    Private Sub Label4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label4.Click
        cmdYes.Checked = True
    End Sub

    Private Sub fieldList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Cached because the move, edit and delete handlers index docArray with this field rather
        ' than rereading the list.
        selectedIndex = fieldList.SelectedIndex
        selectedItem = fieldList.SelectedItem
        If selectedIndex < 0 Then Exit Sub
        If Globals.ThisAddIn.docArray(selectedIndex).oblig Then
            cmdYes.Checked = True
        Else
            cmdNo.Checked = True
        End If
        ' Selects the field's content control, so the author sees which one it is.
        Dim cCtrl As ContentControl = ControlCheck.getControl(Globals.ThisAddIn.docArray(selectedIndex).id)
        If cCtrl IsNot Nothing Then cCtrl.Range.Select()
    End Sub

    Private Sub editCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If fieldList.SelectedIndex < 0 Then Exit Sub
        Dim item As Field = Globals.ThisAddIn.docArray(selectedIndex)
        Dim editForm As System.Windows.Forms.Form
        ' The field's type string picks the editor: "drop" and "date" have their own forms, and
        ' any other value gets the text editor. Each receives the field and its array position and
        ' runs modally.
        Select Case item.type
            Case "drop"
                editForm = New editDropDown(item, selectedIndex)
            Case "date"
                editForm = New editDateField(item, selectedIndex)
            Case Else
                editForm = New editTextField(item, selectedIndex)
        End Select
        editForm.ShowDialog()
    End Sub

    Private Sub deleteCmd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If fieldList.SelectedIndex < 0 Then Exit Sub
        ' Delete(True) removes the control together with its contents. A field whose control is
        ' not found still leaves docArray.
        Dim cCtrl As ContentControl = ControlCheck.getControl(Globals.ThisAddIn.docArray(selectedIndex).id)
        If cCtrl IsNot Nothing Then cCtrl.Delete(True)
        ArrayRemoveItem(Globals.ThisAddIn.docArray, selectedIndex)
        ' Relisting at the same position selects the field that moved into the deleted one's
        ' place.
        fieldsDeleted(selectedIndex)
    End Sub

    Private Sub deleteAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim cCtrl As ContentControl
        ' Deletes every listed field's control, then ReDim leaves docArray with only its unlisted
        ' slot, so the list comes back empty.
        For i = 0 To UBound(Globals.ThisAddIn.docArray) - 1
            cCtrl = ControlCheck.getControl(Globals.ThisAddIn.docArray(i).id)
            If cCtrl IsNot Nothing Then cCtrl.Delete(True)
        Next
        ReDim Globals.ThisAddIn.docArray(0)
        fieldsDeleted(0)
    End Sub

    Private Sub fieldsDeleted(ByVal index As Integer)
        initFrm(index)
        ' Makes the ribbon requery these controls so they reflect the changed field list.
        Globals.ThisAddIn.myRibbon.ribbon.InvalidateControl("editCmd")
        Globals.ThisAddIn.myRibbon.ribbon.InvalidateControl("previewCmd")
        Globals.ThisAddIn.myRibbon.ribbon.InvalidateControl("newRef")
    End Sub
End Class
