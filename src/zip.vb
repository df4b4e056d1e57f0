' Extracts a zip archive into a folder with SharpZipLib, reading entries one at a time from a
' ZipInputStream. Each entry name is first resolved by ResolveEntryPath; entries landing outside
' the folder are skipped, directory entries are created, and file entries are streamed out in
' chunks, creating parent folders as needed.
Imports System.IO
Imports ICSharpCode.SharpZipLib
Imports ICSharpCode.SharpZipLib.Zip

Module zip
    Public Sub ExtractArchive(ByVal zipFilename As String, ByVal ExtractDir As String)
        Dim fs As FileStream = Nothing
        Dim entry As ZipEntry
        Dim s As ZipInputStream = _
            New ZipInputStream(New System.IO.FileStream(zipFilename, IO.FileMode.Open, IO.FileAccess.Read))
        ' The streams are closed however extraction ends.
        Try
            entry = s.GetNextEntry

            Directory.CreateDirectory(ExtractDir)

            Do While Not entry Is Nothing
                Dim targetPath As String = ResolveEntryPath(ExtractDir, entry.Name)
                If targetPath Is Nothing Then
                    ' Entry resolves outside the extraction folder; skip it.
                ElseIf entry.IsDirectory = True Then
                    Directory.CreateDirectory(targetPath)
                Else
                    If Directory.Exists(Path.GetDirectoryName(targetPath)) = False Then
                        Directory.CreateDirectory(Path.GetDirectoryName(targetPath))
                    End If

                    fs = New FileStream(targetPath, FileMode.Create, FileAccess.Write)
                    Dim data(4096) As Byte
                    ' Read returns at most 4096 bytes per call; a return of 0 marks the end of the
                    ' current entry's data.
                    Dim lngth As Integer = s.Read(data, 0, 4096)

                    Do While lngth > 0
                        fs.Write(data, 0, lngth)
                        lngth = s.Read(data, 0, 4096)
                    Loop

                    ' Closed per entry; fs keeps referring to the last stream, which Finally
                    ' closes again.
                    fs.Close()
                End If

                ' A failure reading the next entry is raised to the caller. Files already written
                ' stay in place.
                entry = s.GetNextEntry
            Loop
        Finally
            If Not s Is Nothing Then
                s.Close()
            End If

            If Not fs Is Nothing Then
                fs.Close()
            End If
        End Try
    End Sub

    Private Function ResolveEntryPath(ByVal baseDir As String, ByVal entryName As String) As String
        ' Trailing separators are removed so "C:\out\" and "C:\out" compare equal.
        Dim basePath As String = Path.GetFullPath(baseDir).TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)
        Dim fullPath As String = Path.GetFullPath(baseDir & "\" & entryName)
        Dim trimmed As String = fullPath.TrimEnd(Path.DirectorySeparatorChar, Path.AltDirectorySeparatorChar)
        ' The separator appended before StartsWith keeps a sibling such as C:\outside from
        ' matching base C:\out. With base C:\out, entry "..\x.txt" resolves to C:\x.txt and yields
        ' Nothing, while "sub\x.txt" yields C:\out\sub\x.txt.
        If String.Equals(trimmed, basePath, StringComparison.OrdinalIgnoreCase) OrElse _
            fullPath.StartsWith(basePath & Path.DirectorySeparatorChar, StringComparison.OrdinalIgnoreCase) Then
            Return fullPath
        End If
        Return Nothing
    End Function
End Module
