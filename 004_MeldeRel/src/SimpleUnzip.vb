' Extracts a zip archive into a directory and packs a directory into a zip archive with DotNetZip.
' The same password is set on each entry when reading and on the archive when writing.
Imports Ionic.Zip

Public Module SimpleUnzip

    Public Sub UnzipDirectory(ByVal ZipToUnpack As String, ByVal ExtractDirectory As String)
        Try
            Using zip As ZipFile = ZipFile.Read(ZipToUnpack)
                For Each e As ZipEntry In zip
                    e.Password = "ZIP_PASSWORD_PLACEHOLDER"
                    e.Extract(ExtractDirectory, ExtractExistingFileAction.OverwriteSilently)
                    ' Pauses 50 ms after each entry, so extraction time grows with the number of
                    ' entries.
                    System.Threading.Thread.Sleep(50)
                Next
            End Using
        Catch exc1 As Exception
            Throw
        End Try
    End Sub

    Public Sub ZipDirectory(ByVal directory As String, ByVal targetZip As String)
        Using zip As ZipFile = New ZipFile()
            zip.Password = "ZIP_PASSWORD_PLACEHOLDER"
            zip.AddDirectory(directory)
            zip.Save(targetZip)
        End Using
    End Sub


End Module
