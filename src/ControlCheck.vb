Imports Microsoft.Office.Interop.Word

''' <summary>
''' Keeps docArray in step with the document: a field whose content control was deleted there is
''' dropped from the list.
''' </summary>
Public Class ControlCheck
    Public isEmpty As Boolean

    Public Sub removeDeletedControls()
        Dim fields As New List(Of Field)
        For i = 0 To UBound(Globals.ThisAddIn.docArray) - 1
            If getControl(Globals.ThisAddIn.docArray(i).id) IsNot Nothing Then fields.Add(Globals.ThisAddIn.docArray(i))
        Next
        isEmpty = fields.Count = 0
        ' The spare last slot stays.
        fields.Add(Nothing)
        Globals.ThisAddIn.docArray = fields.ToArray()
    End Sub

    ''' <summary>The active document's content control with that ID; Nothing when it is gone.</summary>
    Public Shared Function getControl(ByVal id As String) As ContentControl
        For Each cCtrl As ContentControl In Globals.ThisAddIn.Application.ActiveDocument.ContentControls
            If cCtrl.ID = id Then Return cCtrl
        Next
        Return Nothing
    End Function
End Class
