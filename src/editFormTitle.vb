' A dialog that edits a title: OK stores the text in Globals.ThisAddIn.dlgTitle, while Cancel
' closes the dialog and leaves dlgTitle unchanged.
Imports Microsoft.Office.Tools.Word
Imports Microsoft.Office.Tools.Word.Extensions
Imports Word = Microsoft.Office.Interop.Word
Imports Microsoft.Office.Core
Imports System.Windows.Forms
Public Class editFormTitle
    Public Sub New(ByVal title As String)
        InitializeComponent()
        Me.txtLedetekst.Text = title
        Me.TopMost = True
    End Sub
    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub
    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Globals.ThisAddIn.dlgTitle = Me.txtLedetekst.Text
        Me.Close()
    End Sub

End Class
