Imports System.IO
Imports System.IO.Compression

Public Class ZipSerializer

    Public Shared Sub ZipAndCopyFile(sourceFile As String, targetFile As String)
        Try
            Using originalFileStream = File.OpenRead(sourceFile), zipFileStream = File.OpenWrite(targetFile)
                ' leaveOpen True lets this inner Using flush the gzip data first; the outer Using
                ' then closes the file.
                Using zipStream = New GZipStream(zipFileStream, CompressionMode.Compress, True)
                    originalFileStream.CopyTo(zipStream)
                End Using
            End Using
        Catch ex As Exception
            ' Rethrow keeps the original stack trace, and the catch adds no handling.
            Throw
        End Try
    End Sub
End Class
