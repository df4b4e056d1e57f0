' Registers the product by sending the typed licence key to a remote validation service over
' HTTPS, reading the status element from the XML reply and showing a message for it. Only a
' SUCCESS status turns off demo mode, stores the key in user settings and closes the form; every
' other outcome keeps the form open. The query returns the text "null" when the download throws,
' and the parser returns the same text when the reply has no status element.
Imports System.Net
Imports System.IO
Imports System.Xml

Public Class Registration

    Dim ran As New Random
    Private pKey As Microsoft.Win32.RegistryKey
    Public Sub New()
        InitializeComponent() 'init

        ' Keeps the registration form above other windows while it is open.
        Me.TopMost = True

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim WebClient As New System.Net.WebClient

        Dim resultXML As String
        resultXML = queryPlimus("REGISTER", Me.txtKey.Text)

        ' The query method signals a failed download with the literal string "null", not Nothing.
        If resultXML <> "null" Then
            Dim status As String = getPlimusStatus(resultXML)
            If status = "ERROR_INVALIDKEY" Then
                MsgBox("Invalid key!")
            ElseIf status = "ERROR_EXPIREDKEY" Then
                MsgBox("The key you entered has expired!")
            ElseIf status = "ERROR_MAXCOUNT" Then
                MsgBox("This key has been registered the maximum number of times allowed. Contact us at www.product-help.example/support to re-activate .docInput.", MsgBoxStyle.Exclamation)
            ElseIf status = "SUCCESS" Then
                MessageBox.Show("The key is valid.", "Valid!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                My.Settings.Demo = False 'update settings
                My.Settings.pKey = Me.txtKey.Text
                ' Save persists both settings so the registered state outlives the session.
                My.Settings.Save()
                Me.Close()
                Exit Sub
            ElseIf status = "" Then
                MsgBox("Could not connect to validation server. Make sure you are connected to the internet and try again. If the problem persists, contact us at www.product-help.example/support", MsgBoxStyle.Exclamation)
            End If
            Me.txtKey.Focus()

        Else
            MsgBox("Could not connect to validation server. Make sure you are connected to the internet and try again. If the problem persists, contact us at www.product-help.example/support", MsgBoxStyle.Exclamation)
        End If

    End Sub

    Function queryPlimus(ByVal queryType As String, ByVal pKey As String) As String
        Dim WebClient As New System.Net.WebClient
        Dim resultXML As String
        Try
            ' The whole response body comes back as one string; any network or HTTP error is
            ' caught below.
            resultXML = WebClient.DownloadString("https://www.plimus.com/jsp/validateKey.jsp" _
                                                 & "?action=" & queryType & "&productId=" & "YOUR_PRODUCT_ID" & "&key=" & pKey)
        Catch ex As Exception
            Return "null"
        End Try

        Return resultXML
    End Function

    Function getPlimusStatus(ByVal xmlString As String) As String
        Dim rdr As New System.IO.StringReader(xmlString)
        Dim tr As System.Xml.XmlTextReader
        tr = New XmlTextReader(rdr)
        ' Ignoring the DTD and clearing the resolver stops the reader from processing a DOCTYPE or
        ' fetching outside resources named in the reply.
        tr.DtdProcessing = DtdProcessing.Ignore
        tr.XmlResolver = Nothing

        Dim status As String = ""

        While tr.Read()
            Select Case tr.NodeType
                Case XmlNodeType.Element
                    ' The first element named status in document order decides the result;
                    ' ReadString returns its text content, for example SUCCESS.
                    If tr.Name = "status" Then
                        status = tr.ReadString()
                        Return status
                    End If
                    Exit Select
                Case XmlNodeType.Text
                    Exit Select
                Case XmlNodeType.EndElement
                    Exit Select
            End Select
        End While

        ' Reached when the reply holds no status element.
        Return "null"
    End Function

End Class
