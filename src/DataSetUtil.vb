Imports System.Text

Public Class DataSetUtil
    ''' <summary>
    ''' Shift-JIS is used for the timing logs and for every CSV chunk written by this class.
    ''' </summary>
    Private Shared ReadOnly TEXT_ENCODING As System.Text.Encoding = System.Text.Encoding.GetEncoding("Shift-JIS")

    ''' <summary>
    ''' These hold the tick stamp of the previous log line for two independent timers. The value -1
    ''' means there is no earlier line yet, so the first entry shows an elapsed value of 0.
    ''' </summary>
    Private Shared pastTicks As Long = -1
    Private Shared pastTicks2 As Long = -1

    ''' <summary>
    ''' This second timer has its own file and its own state field, so it can measure a span that
    ''' overlaps the first timer's without resetting that timer's baseline.
    ''' </summary>
    Friend Shared Sub ConsoleWriteProcessTime2(Optional ByVal label As String = "")
        pastTicks2 = ConsoleWriteProcessTime(pastTicks2, "ProcessTimeCheck2.txt", label)
    End Sub

    Friend Shared Sub ConsoleWriteProcessTime(Optional ByVal label As String = "")
        pastTicks = ConsoleWriteProcessTime(pastTicks, "ProcessTimeCheck.txt", label)
    End Sub

    ''' <summary>
    ''' Writes one timestamped line and returns the current ticks, which the caller stores as the
    ''' next baseline. The elapsed field counts ticks since the previous call on the same timer; for
    ''' example, 0.25 s later it reads &lt;0002500000&gt;. When DebugMode2 is off, nothing is
    ''' written and 0 is returned.
    ''' </summary>
    Private Shared Function ConsoleWriteProcessTime(ByRef pastTicks As Long, ByVal fileName As String, Optional ByVal label As String = "") As Long
        If My.Settings.DebugMode2 = False Then
            Return Nothing
        End If

        Try
            ' DoEvents runs pending window messages here and again after the write, so the UI
            ' keeps responding and its handlers may run while logging.
            Application.DoEvents()

            Dim processTime As DateTime = DateTime.Now
            Dim ms As Integer = processTime.Millisecond
            Dim ticks As Long = processTime.Ticks
            Dim pastTimeTicks As Long
            If pastTicks = -1 Then
                pastTimeTicks = 0
            Else
                pastTimeTicks = ticks - pastTicks
            End If
            ' The line holds the date and time, then three-digit milliseconds, then the elapsed
            ' ticks padded to ten digits in angle brackets, then the label.
            Dim labelStr As String = _
                 String.Concat( _
                    DateTime.Now.ToString("yyyy/MM/dd HH:mm:ss:"), _
                    ms.ToString().PadLeft(3, "0"c), " <", _
                    pastTimeTicks.ToString().PadLeft(10, "0"c), "> ", _
                    label, vbNewLine)


            ' A failed append is ignored, but the baseline still advances, so the next line
            ' measures from this call.
            Try
                System.IO.File.AppendAllText(Application.StartupPath & "\" & fileName, labelStr, TEXT_ENCODING)
            Catch ex As Exception
            End Try
            pastTicks = ticks
            Application.DoEvents()

        Catch ex As Exception
            DebugUtil.CatchException(ex)
        Finally

        End Try

        Return pastTicks

    End Function


    ''' <summary>
    ''' Commits pending edits in every table, so rows become Unchanged and deleted rows are removed
    ''' before the data is saved. Each table is also timed separately in the log.
    ''' </summary>
    Private Shared Sub DataTableAcceptChanges(ByVal ds As DataSet)
        ConsoleWriteProcessTime("DataTableAcceptChanges START")
        For Each dt As DataTable In ds.Tables
            Dim tableName As String = dt.TableName
            ConsoleWriteProcessTime(tableName & " START")
            dt.AcceptChanges()
            ConsoleWriteProcessTime(tableName & " END")
        Next
        ConsoleWriteProcessTime("DataTableAcceptChanges END")
    End Sub

    Private Sub ReadXmlDataSub2(ByVal ds As DataSet, ByVal fileName As String)

        Dim formatter As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = Nothing
        Try
            formatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()

            Using fs1 As New System.IO.FileStream(Application.StartupPath & "\" & fileName, System.IO.FileMode.OpenOrCreate)
                Try
                    fs1.Seek(0, System.IO.SeekOrigin.Begin)
                    ds.RemotingFormat = System.Data.SerializationFormat.Binary

                    ds.Merge(DirectCast(formatter.Deserialize(fs1), System.Data.DataSet))
                    Exit Try
                Catch ex As Exception
                    DebugUtil.CatchException(ex)
                Finally
                    fs1.Seek(0, System.IO.SeekOrigin.Begin)
                End Try
            End Using


        Catch ex As Exception
            DebugUtil.CatchException(ex)
        Finally
            formatter = Nothing

            Application.DoEvents()
        End Try

    End Sub

    ''' <summary>
    ''' Loads the file from the application folder into ds. Any failure goes to CatchException and
    ''' is not rethrown, so the caller continues with whatever ds now holds.
    ''' </summary>
    Private Shared Sub ReadXmlDataSub1(ByVal ds As DataSet, ByVal fileName As String)

        Try
            ds.ReadXml(Application.StartupPath & "\" & fileName)

        Catch ex As Exception
            DebugUtil.CatchException(ex)
        End Try

    End Sub

    ''' <summary>
    ''' This public entry point delegates to the ReadXml-based loader.
    ''' </summary>
    Friend Shared Sub ReadXmlData(ByVal ds As DataSet, ByVal fileName As String)
        ReadXmlDataSub1(ds, fileName)
    End Sub

    Private Shared Sub WriteXmlDataSub2(ByVal ds As DataSet, ByVal fileName As String, Optional ByVal isWriteXml As Boolean = False)
        If isWriteXml = False AndAlso My.Settings.IsWriteXml = False Then
            Exit Sub
        End If


        Dim formatter As System.Runtime.Serialization.Formatters.Binary.BinaryFormatter = Nothing
        Try
            System.IO.File.Delete(Application.StartupPath & "\" & fileName)

            formatter = New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()

            Using fs1 As New System.IO.FileStream(Application.StartupPath & "\" & fileName, System.IO.FileMode.CreateNew)
                Try
                    ds.RemotingFormat = System.Data.SerializationFormat.Binary
                    fs1.Seek(0, System.IO.SeekOrigin.Begin)
                    formatter.Serialize(fs1, ds)
                    Exit Try
                Catch ex As Exception
                    DebugUtil.CatchException(ex)
                Finally
                    fs1.Seek(0, System.IO.SeekOrigin.Begin)
                End Try
            End Using


        Catch ex As Exception
            DebugUtil.CatchException(ex)
        Finally
            formatter = Nothing

            Application.DoEvents()
        End Try
    End Sub

    ''' <summary>
    ''' Saves ds as XML in the application folder only when the caller forces it or the IsWriteXml
    ''' setting is on. After saving, it may copy the new file to a timestamped backup.
    ''' </summary>
    Private Shared Sub WriteXmlDataSub1(ByVal ds As DataSet, ByVal fileName As String, Optional ByVal isWriteXml As Boolean = False)

        If isWriteXml = False AndAlso My.Settings.IsWriteXml = False Then
            Exit Sub
        End If

        ' Changes are accepted first, so the saved file matches the committed state and the
        ' DataSet has no pending changes afterwards.
        Try
            '更新されているデータテーブルの更新を中止する
            DataTableAcceptChanges(ds)

            ConsoleWriteProcessTime("WriteXmlData START")

            Dim filepath As String = Application.StartupPath & "\" & fileName

            Application.DoEvents()
            ds.WriteXml(filepath)
            ConsoleWriteProcessTime("WriteXmlData END")

            'バックアップする
            If My.Settings.BackupHour > 0 Then
                ' A backup is due once BackupHour hours have passed since the stored backup time
                ' for this file. For example, with BackupHour 6 and a last backup at 08:00, a save
                ' at 13:00 skips the backup and a save at 14:05 copies the file.
                Dim curr As DateTime = DateTime.Now
                Dim backupDate As DateTime = DateTime.MinValue
                Try
                    ' Only the two listed file names have a stored backup time. For any other
                    ' name, Exit Sub ends the whole method, so no backup is made.
                    Select Case fileName
                        Case "PastDataList.xml"
                            backupDate = My.Settings.PastBackupDate1
                        Case "PastDataList2.xml"
                            backupDate = My.Settings.PastBackupDate2
                        Case Else
                            Exit Sub
                    End Select
                Catch ex As Exception
                    DebugUtil.CatchException(ex)
                End Try

                backupDate = backupDate.AddHours(My.Settings.BackupHour)
                If backupDate < curr Then

                    ConsoleWriteProcessTime("WriteXmlData Backup START")

                    ' The copy is taken after WriteXml, so it holds the data just saved. The stamp
                    ' is only minute-precise and Copy overwrites, so two backups within the same
                    ' minute leave one file.
                    Dim backupPath As String = Application.StartupPath & "\" & fileName & "." & curr.ToString("yyyyMMddHHmm") & ".old"
                    Try
                        If System.IO.File.Exists(filepath) Then
                            System.IO.File.Copy(filepath, backupPath, True)
                            Application.DoEvents()
                        End If
                    Catch ex As Exception
                        DebugUtil.CatchException(ex)
                    End Try

                    ' The backup time is stored even when the copy failed, so the next attempt
                    ' waits another BackupHour hours.
                    Try
                        Select Case fileName
                            Case "PastDataList.xml"
                                My.Settings.PastBackupDate1 = curr
                                My.Settings.Save()
                                Application.DoEvents()
                            Case "PastDataList2.xml"
                                My.Settings.PastBackupDate2 = curr
                                My.Settings.Save()
                                Application.DoEvents()
                            Case Else
                                Exit Sub
                        End Select
                    Catch ex As Exception
                        DebugUtil.CatchException(ex)
                    End Try

                    ConsoleWriteProcessTime("WriteXmlData Backup END")
                End If
            End If

        Catch ex As Exception
            DebugUtil.CatchException(ex)
        End Try
    End Sub

    Friend Shared Sub WriteXmlData(ByVal ds As DataSet, ByVal fileName As String, Optional ByVal isWriteXml As Boolean = False)
        WriteXmlDataSub1(ds, fileName, isWriteXml)
    End Sub

    ''' <summary>
    ''' Writes one CSV per table, named after the table, when the caller forces it or IsWriteCSV is
    ''' on. As with XML, changes are accepted first.
    ''' </summary>
    Friend Shared Sub WriteDataTable(ByVal ds As DataSet, Optional ByVal isWriteCSV As Boolean = False)

        If isWriteCSV = False AndAlso My.Settings.IsWriteCSV = False Then
            Exit Sub
        End If

        '更新されているデータテーブルの更新を中止する
        DataTableAcceptChanges(ds)

        ConsoleWriteProcessTime("WriteCSVData START")
        For Each dt As DataTable In ds.Tables
            Dim tableName As String = dt.TableName
            ConsoleWriteProcessTime(tableName & " START")
            WriteDataTable(dt)
            ConsoleWriteProcessTime(tableName & " END")
        Next
        ConsoleWriteProcessTime("WriteCSVData END")

    End Sub

    ''' <summary>
    ''' The old CSV is deleted before the checks, so a table with no rows or no name ends with no
    ''' file at all. Otherwise, rows are built in memory and appended to the file in pieces.
    ''' </summary>
    Private Shared Sub WriteDataTable(ByVal dt As DataTable)
        Dim filepath As String = Application.StartupPath & "\" & dt.TableName & ".csv"

        Try
            System.IO.File.Delete(filepath)
        Catch ex As Exception
        End Try

        Try

            '読み込むDataTableが無かったらキャンセル
            If Not dt Is Nothing Then
                If dt.Rows.Count = 0 Then
                    Exit Sub
                End If

                If dt.TableName <> "" Then
                Else
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

            ' 出力するための文字列を準備する
            Dim str As New System.Text.StringBuilder

            ' 全カラムのカラム名を出力する
            For Each column As DataColumn In dt.Columns
                ' Each column name is quoted and followed by a comma, and the last comma is
                ' stripped below.
                str.Append("""").Append(column.ColumnName).Append(""",")
            Next
            str.Remove(str.Length - 1, 1).AppendLine()

            ' すべてのセルの内容を出力する

            For Each row As DataRow In dt.Rows
                For Each column As DataColumn In dt.Columns
                    ' String cells are quoted, with embedded quotes doubled, so ab"c becomes
                    ' "ab""c". The two named columns also get an apostrophe just inside the
                    ' opening quote.
                    If column.DataType.Equals(GetType(String)) Then
                        '文字列の場合

                        If column.ColumnName = "レース番号" _
                         OrElse column.ColumnName = "組番" Then

                            str.Append("""'").Append(row(column).ToString.Replace("""", """""")).Append(""",")
                        Else
                            str.Append("""").Append(row(column).ToString.Replace("""", """""")).Append(""",")
                        End If
                    ElseIf column.ColumnName = "指数" Then
                        ' This column is written unquoted and cut to one digit after the decimal
                        ' point. In "12.345" the dot is at index 2, so Substring(0, 4) keeps
                        ' "12.3"; a value without a dot is written whole.
                        Dim s As String = CType(row(column), String)
                        Dim i As Integer = s.IndexOf(".")
                        If i > -1 Then
                            s = s.Substring(0, i + 2)
                        End If
                        str.Append(s).Append(",")
                    Else
                        '文字列以外
                        str.Append(row(column)).Append(",")

                    End If
                Next column
                str.Remove(str.Length - 1, 1).AppendLine()

                ' Once the buffer passes 10,000,000 characters, it is appended to the file and
                ' emptied, which bounds memory for large tables. Because the file was deleted
                ' first, the appended pieces together form the complete CSV.
                If str.Length > 10000000 Then
                    '保存
                    WriteTextFile(filepath, str)
                    str.Remove(0, str.Length)
                End If

            Next row

            ' Appends any rows left over after the last flush.
            If str.Length > 0 Then
                WriteTextFile(filepath, str)
            End If

        Catch ex As Exception
            DebugUtil.CatchException(ex)
        Finally
            ThreadUtil.GCCollect()
        End Try
    End Sub

    ''' <summary>
    ''' Appends the builder in slices of at most 10,000,000 characters, removing each slice from the
    ''' caller's builder in place. Writing the final remainder ends the loop.
    ''' </summary>
    Private Shared Sub WriteTextFile(ByVal fileName As String, ByVal strData As StringBuilder)
        ThreadUtil.GCCollect()
        Do While (True)
            If strData.Length > 10000000 Then
                Dim c(10000000 - 1) As Char
                strData.CopyTo(0, c, 0, 10000000)
                System.IO.File.AppendAllText(fileName, New String(c), TEXT_ENCODING)
                strData = strData.Remove(0, 10000000)
            Else
                System.IO.File.AppendAllText(fileName, strData.ToString, TEXT_ENCODING)
                Exit Do
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Despite its name, this deletes every row matching the filter. It does so in each table that
    ''' has the column and at least one row.
    ''' </summary>
    Friend Shared Sub RemoveLatestRow(ByVal ds As DataSet, ByVal columnName As String, ByVal columnValue As String, Optional ByVal isLike As Boolean = False)

        For Each dt As DataTable In ds.Tables
            If dt.Columns.Contains(columnName) Then
                If dt.Rows.Count > 0 Then
                    RemoveLatestRow(dt, columnName, columnValue, isLike)
                End If
            End If
        Next
    End Sub

    Private Shared Sub RemoveLatestRow(ByVal dt As DataTable, ByVal columnName As String, ByVal columnValue As String, Optional ByVal isLike As Boolean = False)

        Try

            '読み込むDataTableが無かったらキャンセル
            If Not dt Is Nothing Then
                If dt.Rows.Count = 0 Then
                    Exit Sub
                End If

                If dt.TableName <> "" Then
                Else
                    Exit Sub
                End If
            Else
                Exit Sub
            End If

            If dt.Rows.Count > 0 Then
                Dim dv As DataView = Nothing
                Try
                    dv = dt.DefaultView

                    If isLike = False Then
                        ' This uses an exact match or a substring LIKE match. Single quotes in the
                        ' value are doubled, so it's becomes 'it''s'.
                        dv.RowFilter = columnName & " = '" & Replace(columnValue, "'", "''") & "'"
                    Else
                        dv.RowFilter = columnName & " LIKE '%" & Replace(columnValue, "'", "''") & "%'"
                    End If

                    For Each drv As DataRowView In dv
                        drv.Row.Delete()
                    Next
                    ' AcceptChanges turns the deletions into actual removals from the table.
                    dv.Table.AcceptChanges()

                    Exit Sub

                Catch ex As Exception
                    DebugUtil.CatchException(ex)
                Finally
                    ' The filter is cleared even after an error, so the table's shared DefaultView
                    ' is not left filtered for later users.
                    If Not dv Is Nothing Then
                        dv.RowFilter = ""
                    End If
                    dv = Nothing
                End Try
            End If
        Catch ex As Exception
            DebugUtil.CatchException(ex)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Removes the rows of each table directly, so they are not marked as deleted first.
    ''' </summary>
    Friend Shared Sub ClearAllTableRows(ByVal ds As DataSet)
        For Each dt As DataTable In ds.Tables
            dt.Rows.Clear()
        Next
    End Sub

End Class
