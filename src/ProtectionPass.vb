' Asks for a password and tries it directly on the active Word document, either protecting it for
' form-field entry or removing protection, depending on the flag given to the constructor. OK
' closes the dialog only after that attempt succeeds, leaving the entered text and a cleared
' cancel flag in documentProtectionHandling's shared fields. Cancel sets that flag and closes
' without touching the document.
Imports Microsoft.Office.Interop

Public Class ProtectionPass

    Public passString As String
    Public protectBol As Boolean

    Public Sub New(ByVal protect As Boolean)
        InitializeComponent() 'init

        protectBol = protect

        Me.txtDocProt.Focus()

    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        ' A passing test has already applied the protection change, so nothing further is done to
        ' the document here.
        If testPassword(txtDocProt.Text, protectBol) = False Then
            MsgBox("Wrong password!")
            txtDocProt.Focus()
        Else
            documentProtectionHandling.passordVar = txtDocProt.Text
            documentProtectionHandling.cancel = False
            Me.Close()
        End If

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        documentProtectionHandling.cancel = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' Any exception means that the password did not protect or unprotect the document: error 5485
    ''' is a wrong password, any other one a failure of its own.
    ''' </summary>
    Private Function testPassword(ByVal passWrd As Object, ByVal protect As Boolean) As Boolean
        Dim oProtection As Boolean
        If protect = True Then
            Try
                Globals.ThisAddIn.Application.ActiveDocument.Protect(Type:=Word.WdProtectionType.wdAllowOnlyFormFields, Password:=passWrd)
                oProtection = True
            Catch ex As Exception
                If Err.Number = 5485 Then
                    oProtection = False
                Else
                    Return False
                End If
            End Try
            ' oProtection becomes True only when the call returns without raising, so both catch
            ' paths yield False.
            Return oProtection
        Else
            Try
                Globals.ThisAddIn.Application.ActiveDocument.Unprotect(Password:=passWrd)
                oProtection = True
            Catch ex As Exception
                If Err.Number = 5485 Then
                    oProtection = False
                Else
                    Return False
                End If
            End Try
            Return oProtection
        End If
    End Function

    ''' <summary>
    ''' Focus set in the constructor happens before the form is visible, so it is repeated once the
    ''' form is shown.
    ''' </summary>
    Private Sub formBlirVist(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.txtDocProt.Focus()
    End Sub

End Class
