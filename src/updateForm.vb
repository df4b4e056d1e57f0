Imports System.IO
Imports System.Net


Public Class updateForm

#Region "Events"
    Public Event AmountDownloadedChanged(ByVal iNewProgress As Long)
    Public Event FileDownloadSizeObtained(ByVal iFileSize As Long)
    Public Event FileDownloadComplete()
    Public Event FileDownloadFailed(ByVal ex As Exception)
    Public Event DownloadCancelled()
#End Region

    'Used to determine if the URL contained a file name
    Dim mCurrentFile As String = String.Empty

    Dim FS As System.IO.FileStream = Nothing


    Public Sub New(ByVal versionPath As String)


        ' This call is required by the Windows Form Designer.
        InitializeComponent()


        ' Add any initialization after the InitializeComponent() call.
        vPath = versionPath
    End Sub

    Dim vPath As String

    ''<summary>
    ''Downloads a file from a URL with progress sent via an event
    ''</summary>
    ''<param name="url"></param>
    ''<remarks></remarks>
    Public Function downloadWithProgress(ByVal url As String) As Boolean

        Me.Show()

        Try
            mCurrentFile = GetFileName(url)

            Dim iByteSize As Integer
            Dim iDownloaded As Integer
            Dim byteBuffer As Byte()
            byteBuffer = New Byte(256) {}

            FS = New FileStream(vPath, FileMode.Create, FileAccess.Write)

            Dim DownloadRequest As WebRequest = WebRequest.Create(url)
            Dim DownloadResponse As WebResponse = DownloadRequest.GetResponse
            RaiseEvent FileDownloadSizeObtained(DownloadResponse.ContentLength)
            Dim Stream As System.IO.Stream = DownloadResponse.GetResponseStream

            Do
                If cancel = True Then
                    If MsgBox("Are you sure you want to cancel the update?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                        DownloadRequest.Abort()
                        RaiseEvent DownloadCancelled()
                        Return False
                    Else
                        cancel = False
                    End If
                End If

                iByteSize = Stream.Read(byteBuffer, 0, 256)
                FS.Write(byteBuffer, 0, iByteSize)
                iDownloaded = iDownloaded + iByteSize
                If 0 <= DownloadResponse.ContentLength And DownloadResponse.ContentLength < iDownloaded Then
                    RaiseEvent AmountDownloadedChanged(DownloadResponse.ContentLength)
                Else
                    RaiseEvent AmountDownloadedChanged(iDownloaded)
                End If

            Loop While Not iByteSize = 0

            Stream.Close()

            FS.Close()
            RaiseEvent FileDownloadComplete()
            Return True
        Catch ex As Exception
            If Not FS Is Nothing Then
                FS.Close()
                FS = Nothing
            End If
            RaiseEvent FileDownloadFailed(ex)
            Return False
        End Try


    End Function

    ''<summary>
    ''Parses URL to obtain file name
    ''</summary>
    ''<param name="URL"></param>
    ''<returns></returns>
    ''<remarks>Obtains the filename from the URL by searching for the last / in the url. If fails, returns the whole URL</remarks>
    Private Function GetFileName(ByVal URL As String) As String
        Try
            Return URL.Substring(URL.LastIndexOf("/") + 1)

        Catch ex As Exception
            Return URL
        End Try

    End Function
    Public cancel As Boolean = False
    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCancel.Click
        cancel = True
    End Sub

#Region "Download Events"

    ''<summary>
    ''Download started, file size obtained
    ''</summary>
    ''<param name="iFileSize">File size in bytes</param>
    ''<remarks></remarks>

    Private Sub Event_FileDownloadSizeObtained(ByVal iFileSize As Long) Handles Me.FileDownloadSizeObtained

        ProgBar.Value = 0
        ' A server that sends no length gives -1: the bar then only shows that the download goes on.
        If iFileSize < 0 Then
            ProgBar.Style = ProgressBarStyle.Marquee
        Else
            ProgBar.Maximum = Convert.ToInt32(iFileSize)
        End If

    End Sub

    ''<summary>
    ''File download completed
    ''</summary>
    ''<remarks></remarks>
    Private Sub Event_FileDownloadComplete() Handles Me.FileDownloadComplete
        'update progress bar

        ProgBar.Value = ProgBar.Maximum
        FS.Close()


        Me.Close()

    End Sub

    ''<summary>
    ''File download failed
    ''</summary>
    ''<param name="ex">Thrown exception</param>
    ''<remarks></remarks>
    Private Sub Event_FileDownloadFailed(ByVal ex As Exception) Handles Me.FileDownloadFailed
        MessageBox.Show("An error has occured during download: " & ex.Message)
    End Sub

    Private Sub Event_DownloadCancelled() Handles Me.DownloadCancelled
        FS.Close()

        Me.Close()
        Try
            System.IO.File.Delete(vPath)
        Catch ex As Exception

        End Try


    End Sub

    ''<summary>
    ''Progress has been made
    ''</summary>
    ''<param name="iNewProgress">Current number of bytes downloaded</param>
    ''<remarks></remarks>
    Private Sub Event_AmountDownloadedChanged(ByVal iNewProgress As Long) Handles Me.AmountDownloadedChanged

        If ProgBar.Style = ProgressBarStyle.Marquee Then
            lblProgress.Text = FormatFileSize(iNewProgress) & " downloaded"
        Else
            ProgBar.Value = Convert.ToInt32(iNewProgress)
            lblProgress.Text = FormatFileSize(iNewProgress) & " of " & FormatFileSize(ProgBar.Maximum) & " downloaded"
        End If
        Me.Text = "Downloading update..."
        System.Windows.Forms.Application.DoEvents()

    End Sub
#End Region
    ''<summary>
    ''Makes file sizes easier to read
    ''</summary>
    ''<param name="Size">Number of bytes</param>
    ''<returns></returns>
    Public Shared Function FormatFileSize(ByVal Size As Long) As String
        Try
            Dim KiloByte As Integer = 1024
            Dim MegaByte As Integer = KiloByte * KiloByte
            ' Return size of file in kilobytes.
            If Size < KiloByte Then
                Return Size.ToString("D") & " bytes"
            Else
                Dim tSize As Double = Size / KiloByte
                If tSize < 1000 Then
                    Return (Size / KiloByte).ToString("N") & "KB"
                ElseIf tSize < 1000000 Then '1 million
                    Return (Size / (MegaByte)).ToString("N") & "MB"
                ElseIf tSize < 10000000 Then
                    Return (Size / (MegaByte) / KiloByte).ToString("N") & "GB"
                End If
            End If
        Catch ex As Exception
            Return Size.ToString()
        End Try
    End Function

End Class
