Imports Microsoft.Office
Imports System.IO.Packaging
Imports System.Windows.Forms
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports System.Collections.Generic
Imports System


Partial Public Class newReferenceField
    Private selectedIndex As Integer
    Private selectedItem As String
    Public Sub New()
        InitializeComponent() 'init
        'LOAD FIELDS INTO LIST

        oDoc = Globals.ThisAddIn.Application.ActiveDocument
        Me.fieldList.Items.Clear() 'sletter indholdet

        Dim aField() As Field 'Build array of plugin acceptable fields
        aField = Globals.ThisAddIn.docArray

        ' The loop stops at UBound - 1, so the last array element is never listed; a one-element
        ' array gives an empty list.
        For t As Integer = 0 To UBound(aField) - 1
            fieldList.Items.Add(aField(t).caption)
        Next
        ' Keeps the constructor from failing when the list is empty and index 0 does not exist.
        On Error Resume Next
        fieldList.SelectedIndex = 0
        AddHandler cmdOK.Click, AddressOf cmdOK_Click
    End Sub

    ''' <summary>
    ''' Tracks the latest selection for the caller; clearing the selection sets these to -1 and
    ''' Nothing.
    ''' </summary>
    Private Sub fieldList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fieldList.SelectedIndexChanged
        selectedIndex = fieldList.SelectedIndex
        selectedItem = fieldList.SelectedItem
    End Sub

    ''' <summary>
    ''' Puts at the cursor a text control titled with the chosen field's caption; the dialog box then
    ''' fills it with that field's value as well.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        With Globals.ThisAddIn.Application.ActiveWindow.Selection
            If .ParentContentControl IsNot Nothing Then .MoveRight(WdUnits.wdCharacter, 1)
            .Range.ContentControls.Add(WdContentControlType.wdContentControlText)
            .ParentContentControl.Title = selectedItem
            .MoveRight(WdUnits.wdCharacter, 1)
        End With
        Me.Close()
    End Sub

    Private oDoc As Word.Document
End Class
