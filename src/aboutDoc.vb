''' <summary>
''' Shows the about window and lets the user switch the license between trial and registered states.
''' Every activation reruns updateLabels, which reads My.Settings.Demo to choose the label text and
''' what the serial button offers. In trial mode that button opens a Registration dialog. When
''' registered, it asks for confirmation, sends the stored key through Registration's queryPlimus
''' and getPlimusStatus, then resets Demo and pKey in the settings and refreshes the labels. Link
''' labels and icons open web pages in the default browser.
''' </summary>
Public Class aboutDoc
    ''' <summary>
    ''' This runs on activation rather than only on load, so a key entered in the Registration
    ''' dialog shows up once this form regains focus.
    ''' </summary>
    Private Sub aboutDoc_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' Refresh registration status
        updateLabels()
    End Sub

    ''' <summary>
    ''' Demo True means trial and False means registered. The registered branch never touches
    ''' cmdSerial.Enabled, so the button keeps whatever enabled state it already had.
    ''' </summary>
    Private Sub updateLabels()
        ' Format the labels on form display according to registration status
        If My.Settings.Demo Then
            regLabel.Text = "Trial version."
            buyLabel.Visible = True
            supportLabel.Text = "For support, updates and full version, please visit:"
            cmdSerial.Text = "Enter Product Key..."
            cmdSerial.Enabled = True
            buyLabel.Visible = True
        Else
            regLabel.Text = "Registered version"
            supportLabel.Text = "For support and updates, please visit:"
            cmdSerial.Text = "Unregister .docInput"
            buyLabel.Visible = False
        End If
    End Sub

    Private Sub aboutDoc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Version.Text = "Version 1.1"
        Me.Copyright.Text = My.Application.Info.Copyright
        ' TopMost keeps this window above other application windows while it is open.
        Me.TopMost = True
    End Sub

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub cmdSerial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSerial.Click
        Dim frmReg As New Registration
        ' The DialogResult is stored as an Integer, and the comparison below works through
        ' implicit enum-to-integer conversion.
        Dim result As Integer = Nothing

        ' One button serves both roles, and the caption set in updateLabels tells the user which
        ' one applies.
        If My.Settings.Demo Then
            ' .dI is in Trial mode. Activate license
            frmReg.ShowDialog()
        Else
            ' .dI is already registered. De-activate license.
            result = MessageBox.Show("Are you sure you want to unregister .docInput on this computer?", "Unregister .docInput", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If result = DialogResult.Yes Then
                ' Unregister
                Dim response As String = frmReg.queryPlimus("UNREGISTER", My.Settings.pKey)
                ' The literal string "null" returned by queryPlimus is treated as a failed
                ' connection, and nothing is changed locally.
                If response <> "null" Then
                    Dim rStatus As String = frmReg.getPlimusStatus(response)
                    ' Only an empty status exits early and leaves the license active. Invalid,
                    ' expired, or unrecognized statuses fall through and still clear the local
                    ' license.
                    If rStatus = "SUCCESS" Then
                        MsgBox("The key was successfully unregistered!", MsgBoxStyle.Information)
                    ElseIf rStatus = "ERROR_INVALIDKEY" Then
                        MsgBox("The key is invalid!", MsgBoxStyle.OkOnly)
                    ElseIf rStatus = "ERROR_EXPIREDKEY" Then
                        MsgBox("The key has expired!", MsgBoxStyle.OkOnly)
                    ElseIf rStatus = "" Then
                        MsgBox("Could not connect to validation server. Make sure you are connected to the internet and try again. If the problem persists, contact us at www.wordforms.example/support", MsgBoxStyle.Exclamation)
                        Exit Sub
                    End If
                    ' Force the de-activation of license
                    My.Settings.Demo = True
                    ' Save writes Demo and pKey to the user settings, so the trial state also
                    ' holds after a restart.
                    My.Settings.pKey = ""
                    My.Settings.Save()
                    ' Update labels
                    updateLabels()
                Else
                    MsgBox("Could not connect to validation server. Make sure you are connected to the internet and try again. If the problem persists, contact us at www.wordforms.example/support", MsgBoxStyle.Exclamation)
                End If
            End If
        End If
        frmReg = Nothing
    End Sub

    Private Sub buyLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles buyLabel.LinkClicked
        System.Diagnostics.Process.Start("http://wordforms.example/")
    End Sub

    Private Sub webLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles webLabel.LinkClicked
        System.Diagnostics.Process.Start("http://wordforms.example")
    End Sub

    Private Sub privacyLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        System.Diagnostics.Process.Start("http://wordforms.example/privacy")
    End Sub

    Private Sub changeLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles changeLabel.LinkClicked
        System.Diagnostics.Process.Start("http://wordforms.example/changelog")
    End Sub

    Private Sub twitter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles twitter.Click
        ' Opens a share page in the default browser with a prefilled status message about the
        ' product.
        System.Diagnostics.Process.Start("http://twitter.com/home?status=.docInput - Word userforms made easy! www.wordforms.example")
    End Sub

    Private Sub twitter_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles twitter.MouseHover
    End Sub

    Private Sub facebook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles facebook.Click
        System.Diagnostics.Process.Start("http://www.facebook.com/sharer.php?u=www.wordforms.example&t=.docInput - Word userforms made easy! www.wordforms.example")
    End Sub
End Class
