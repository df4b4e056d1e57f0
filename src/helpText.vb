''' <summary>
''' Lets the user edit the add-in's help title, help text and mandatory-field message. The values
''' are loaded from Globals.ThisAddIn when the form is built and written back only when OK is
''' clicked; Cancel and Reset leave them untouched. Enter confirms the form through OK except while
''' the help text box has focus.
''' </summary>
Public Class helpText

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        txtHelpText.Text = Globals.ThisAddIn.helpText
        txtHelpTitle.Text = Globals.ThisAddIn.helpTitle
        ' An empty stored message is shown as a two-line default, so the user sees which text will
        ' apply.
        If Globals.ThisAddIn.mandatoryStr = "" Then
            txtMandatoryMessage.Text = "Please fill out all mandatory fields!" & vbCrLf & "(caption in bold)"
        Else : txtMandatoryMessage.Text = Globals.ThisAddIn.mandatoryStr
        End If
        Me.TopMost = True
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click

        Globals.ThisAddIn.helpText = txtHelpText.Text
        Globals.ThisAddIn.helpTitle = txtHelpTitle.Text
        ' An empty message box stores a default instead, so after Reset and then OK the message is
        ' never empty.
        If txtMandatoryMessage.Text = "" Then
            Globals.ThisAddIn.mandatoryStr = "Please fill out all mandatory fields! (caption in bold)"
        Else
            Globals.ThisAddIn.mandatoryStr = txtMandatoryMessage.Text

        End If
        Me.Close()

    End Sub

    Private Sub helpText_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        If e.KeyCode = Keys.Enter Then

            txtHelpText.Text = txtHelpText.Text & vbCrLf

        End If

    End Sub

    Private Sub oppstart(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

        txtHelpTitle.Focus()

    End Sub

    ''' <summary>
    ''' Only the boxes are cleared; nothing is stored unless OK follows.
    ''' </summary>
    Private Sub cmdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReset.Click
        txtHelpText.Text = ""
        txtHelpTitle.Text = ""
        txtMandatoryMessage.Text = ""
    End Sub

    Private Sub txtHelpText_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHelpText.Enter

        'enter-key
        Me.AcceptButton = Nothing

    End Sub

    
    ''' <summary>
    ''' Restoring cmdOK here undoes the Enter handler, so Enter goes back to confirming the form
    ''' once focus leaves the help text box.
    ''' </summary>
    Private Sub txtHelpText_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtHelpText.Leave

        Me.AcceptButton = cmdOK

    End Sub
End Class
