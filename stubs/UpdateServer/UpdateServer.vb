' Stand-in for the maker's update server, which cannot be had: it answers HTTP requests on this
' machine with the files of a folder (update.xml with currentVersion and url, and the zip that url
' names). The add-in reaches it as its proxy through the http_proxy setting, so the addresses in
' the add-in's code stay as they are.
Imports System.IO
Imports System.Net

Public Module UpdateServer
    ''' <summary>UpdateServer.exe folder port</summary>
    Public Sub Main(ByVal args As String())
        Dim listener As HttpListener = Start(args(1))
        Console.WriteLine("Serving " & args(0) & " on port " & args(1))
        Serve(listener, args(0))
    End Sub

    Public Function Start(ByVal port As Integer) As HttpListener
        Dim listener As New HttpListener()
        listener.Prefixes.Add("http://*:" & port & "/")
        listener.Start()
        Return listener
    End Function

    ''' <summary>
    ''' Answers each request on a thread of its own, so that a client that stops reading holds up no
    ''' other, until the listener is stopped.
    ''' </summary>
    Public Sub Serve(ByVal listener As HttpListener, ByVal folder As String)
        Do While listener.IsListening
            Dim context As HttpListenerContext
            Try
                context = listener.GetContext()
            Catch ex As HttpListenerException
                Exit Do
            End Try
            Threading.ThreadPool.QueueUserWorkItem(Sub(request) Answer(request, folder), context)
        Loop
    End Sub

    ''' <summary>Answers with the file of the folder that the last part of the path names, or with 404.</summary>
    Private Sub Answer(ByVal context As HttpListenerContext, ByVal folder As String)
        Dim file As String = Path.Combine(folder, Path.GetFileName(context.Request.Url.AbsolutePath))
        Try
            If IO.File.Exists(file) Then
                Dim data As Byte() = IO.File.ReadAllBytes(file)
                context.Response.ContentLength64 = data.Length
                context.Response.OutputStream.Write(data, 0, data.Length)
            Else
                context.Response.StatusCode = 404
            End If
            context.Response.Close()
        Catch ex As IOException
            ' The client went away: that answer ends, the server goes on.
            context.Response.Abort()
        End Try
    End Sub
End Module
