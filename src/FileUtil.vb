''' <summary>
''' Empties a directory tree by recursing into each subdirectory before deleting the files at each
''' level. Any file or subfolder that fails is skipped, the folders themselves are kept, and a null
''' or empty path does nothing.
''' </summary>
Friend Class FileUtil

    Friend Shared Sub DeleteFile(ByVal basePath As String)


        If String.IsNullOrEmpty(basePath) Then
            Exit Sub
        End If


        Dim arrayDir() As String = System.IO.Directory.GetDirectories(basePath)
        For Each dir As String In arrayDir
            Try
                DeleteFile(dir)
            Catch ex As Exception
            End Try
        Next

        Dim arrayFILE() As String = System.IO.Directory.GetFiles(basePath)
        For Each fileName As String In arrayFILE
            Try
                System.IO.File.Delete(fileName)
            Catch ex As Exception
            End Try
        Next
    End Sub

End Class
