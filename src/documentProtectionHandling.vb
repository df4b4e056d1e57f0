Imports Microsoft.Office.Interop.Word

''' <summary>
''' Lifts the active document's protection while the add-in changes it, and puts it back after with
''' the same password.
''' </summary>
Module documentProtectionHandling
    Public documentIsProtected As Boolean
    ''' <summary>True when the user gave up on the password, so the change must not go on.</summary>
    Public cancel As Boolean
    Public passordVar As String = ""

    Public Sub getCurrentProtectionState()
        documentIsProtected = Globals.ThisAddIn.Application.ActiveDocument.ProtectionType <> WdProtectionType.wdNoProtection
    End Sub

    ''' <summary>
    ''' Tries the password given last; when Word refuses it, ProtectionPass asks for it and sets
    ''' passordVar and cancel.
    ''' </summary>
    Public Sub unProtectDocument()
        cancel = True
        Try
            Globals.ThisAddIn.Application.ActiveDocument.Unprotect(Password:=passordVar)
            cancel = False
        Catch ex As Exception
            Dim passForm As New ProtectionPass(False)
            passForm.ShowDialog()
        End Try
    End Sub

    Public Sub protectDocument()
        Globals.ThisAddIn.Application.ActiveDocument.Protect(Type:=WdProtectionType.wdAllowOnlyFormFields, Password:=passordVar)
    End Sub
End Module
