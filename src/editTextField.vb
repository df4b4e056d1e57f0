' Dialog editing one field's caption, line count and default text. The constructor fills the
' controls and keeps the original caption and array index. OK checks that the caption is non-empty
' and unique, writes the values into docArray at that index and retitles the matching Word content
' control.
Imports System.Windows.Forms

Public Class editTextField
    Dim arrField As Field
    Dim arrIndex As Integer
    Dim origName As String
    Public Sub New(ByVal item As Field, index As Integer)
        InitializeComponent()
        txtLedetekst.Text = item.caption
        ' Kept so nameExist does not reject the field's own unchanged caption.
        origName = item.caption
        cmbLinjer.Text = item.lines.ToString
        txtDefault.Text = item.defaultText
        arrField = item
        arrIndex = index
        TopMost = True
    End Sub
    Private Sub cmdCancel_Click(sender As Object, e As EventArgs) Handles cmdCancel.Click
        arrField = Nothing
        Me.Close()
    End Sub
    Private Sub formBlirVist(sender As Object, e As EventArgs) Handles Me.Shown
        txtLedetekst.Focus()
    End Sub
    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        If txtLedetekst.Text = "" Then
            MsgBox("Please enter a caption!")
            txtLedetekst.Focus()
            Exit Sub
        End If
        If nameExist(txtLedetekst.Text) Then
            MsgBox("Field name already exists, please choose a different name!")
            txtLedetekst.Focus()
            Exit Sub
        End If
        With Globals.ThisAddIn.docArray(arrIndex)
            .caption = txtLedetekst.Text
            .lines = cmbLinjer.Text
            .defaultText = txtDefault.Text
        End With
        ' The content control is looked up by the id of the Field passed to the constructor; if
        ' none matches, only the array entry changes.
        Dim cCtrl As Microsoft.Office.Interop.Word.ContentControl = ControlCheck.getControl(arrField.id)
        If cCtrl IsNot Nothing Then cCtrl.Title = txtLedetekst.Text
        Me.Close()
    End Sub
    Private Function nameExist(name As String) As Boolean
        For index = 0 To UBound(Globals.ThisAddIn.docArray) - 1
            ' A match with the original caption is ignored, so saving an unchanged "Name" returns
            ' False even though an entry named "Name" exists.
            If Globals.ThisAddIn.docArray(index).caption = name And Globals.ThisAddIn.docArray(index).caption <> origName Then
                Return True
            End If
        Next
        Return False
    End Function
End Class
Public Class Field
    Public caption As String
    Public lines As Integer
    Public type As String
    Public id As String
    Public oblig As Boolean
    Public defaultText As String
End Class
