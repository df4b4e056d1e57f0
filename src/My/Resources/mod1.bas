' The module the generated dialog box calls (mainFrm and ThisDocument's Document_New).
' Each box on mainFrm has the ID of its field's content control as Tag; a bold caption marks a
' field that must be filled.

Public Sub showBox()
    mainFrm.Show
End Sub

' From mainFrm's UserForm_Initialize: drop-down boxes get their content control's entries, date
' boxes today's date in the control's format.
Public Sub initLists()
    Dim box As Control
    Dim cc As ContentControl
    Dim entry As ContentControlListEntry
    For Each box In mainFrm.Controls
        Set cc = fieldControl(box.Tag)
        If Not cc Is Nothing Then
            If cc.Type = wdContentControlDropdownList Then
                For Each entry In cc.DropdownListEntries
                    box.AddItem entry.Text
                Next entry
            ElseIf cc.Type = wdContentControlDate Then
                box.Text = Format(Date, cc.DateDisplayFormat)
            End If
        End If
    Next box
End Sub

' From mainFrm's cmdOK_Click: refuses while a mandatory box is empty, else writes each box into
' its content control and into the controls that carry that control's title (reference fields).
Public Sub OK_Click()
    Dim box As Control
    Dim cc As ContentControl
    Dim target As ContentControl
    For Each box In mainFrm.Controls
        If Left(box.Name, 5) = "label" Then
            If box.Font.Bold And mainFrm.Controls("tf" & Mid(box.Name, 6)).Text = "" Then
                MsgBox mainFrm.mandatoryStr
                Exit Sub
            End If
        End If
    Next box
    For Each box In mainFrm.Controls
        Set cc = fieldControl(box.Tag)
        If Not cc Is Nothing Then
            For Each target In ActiveDocument.ContentControls
                If target.ID = cc.ID Or target.Title = cc.Title Then fillControl target, box.Text
            Next target
        End If
    Next box
    Unload mainFrm
End Sub

Private Function fieldControl(ByVal id As String) As ContentControl
    Dim cc As ContentControl
    If id = "" Then Exit Function
    For Each cc In ActiveDocument.ContentControls
        If cc.ID = id Then
            Set fieldControl = cc
            Exit Function
        End If
    Next cc
End Function

Private Sub fillControl(ByVal cc As ContentControl, ByVal value As String)
    Dim entry As ContentControlListEntry
    If cc.Type = wdContentControlDropdownList Then
        For Each entry In cc.DropdownListEntries
            If entry.Text = value Then entry.Select
        Next entry
    Else
        cc.Range.Text = value
    End If
End Sub
