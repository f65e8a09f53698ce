Namespace Util

    Friend Class ToolListUtil

        ''' <summary>
        ''' At start (True) writes this program's path into ToolList.txt beside the exe. At the end of
        ''' a run (False) starts the program set in 「処理終了時に起動するプログラムのファイルパス」, when
        ''' one is set.
        ''' </summary>
        Friend Shared Sub WriteToolListFilePath(ByVal isStart As Boolean)
            Try
                If isStart Then
                    System.IO.File.WriteAllText(Application.StartupPath & "\ToolList.txt", Application.ExecutablePath, System.Text.Encoding.GetEncoding("Shift-JIS"))
                ElseIf My.Settings.ProcessEndExe <> "" Then
                    System.Diagnostics.Process.Start(My.Settings.ProcessEndExe)
                End If
            Catch ex As Exception
                DebugUtil.CatchException(ex)
            End Try
        End Sub

    End Class

End Namespace
