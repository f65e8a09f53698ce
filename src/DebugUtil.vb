Imports System.IO

Friend Class DebugUtil

    ''' <summary>
    ''' Appends one line to debug_zzz.txt in the application folder and closes the writer in every
    ''' case. A failure is passed to CatchException.
    ''' </summary>
    Friend Shared Sub DebugWriter(ByVal str As String)
        Dim writer As StreamWriter = Nothing
        Try
            writer = File.AppendText(Application.StartupPath & "\debug_zzz.txt")
            writer.WriteLine(str)
            writer.Flush()
        Catch ex As Exception
            CatchException(ex)
        Finally
            If Not writer Is Nothing Then
                writer.Close()
                writer.Dispose()

                writer = Nothing
            End If
        End Try
    End Sub

    ''' <summary>
    ''' An exception of exactly type ObjectDisposedException is ignored. With ShowErrorMessage on,
    ''' the message is shown in a box, and in DebugMode the full exception is logged to debug.txt
    ''' first. Otherwise the error is only logged, with a timestamp and either the full text (in
    ''' DebugMode) or just the message.
    ''' </summary>
    Friend Shared Sub CatchException(ByVal ex As Exception)
        Dim writer As StreamWriter = Nothing
        Try

            If ex.GetType().Equals(GetType(ObjectDisposedException)) Then
                Exit Sub
            End If

            If My.Settings.ShowErrorMessage Then

                If My.Settings.DebugMode Then
                    writer = File.AppendText(Application.StartupPath & "\debug.txt")
                    writer.WriteLine(DateTime.Now.ToString)
                    writer.WriteLine(ex.ToString)
                    writer.Flush()
                End If
                MessageBox.Show(ex.Message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

                Exit Sub

            Else
                writer = File.AppendText(Application.StartupPath & "\debug.txt")
                writer.WriteLine(DateTime.Now.ToString)

                If My.Settings.DebugMode Then
                    writer.WriteLine(ex.ToString)
                Else
                    writer.WriteLine(ex.Message)
                End If
                writer.Flush()

                Exit Sub
            End If
        Catch ex2 As Exception
            ' If logging itself fails, that error is shown only while Form1 is alive and messages
            ' are enabled. It is never rethrown.
            If Form1.IsDisposed = False AndAlso My.Settings.ShowErrorMessage Then
                MessageBox.Show(ex2.Message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Finally
            If Not writer Is Nothing Then
                writer.Close()
                writer.Dispose()

                writer = Nothing
            End If

        End Try
    End Sub

End Class
