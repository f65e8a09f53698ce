' Startup, licensing and the start/pause control of the main form. On load the form reads its
' settings and command line, checks the license key and counts trial launches. It then waits for
' 実行/再開, or starts at once when run with /a. Starting calls DoProcess: ReadUserInfo loads DataSet1
' from PastDataList.xml once and builds userList, the list of pages to fetch, and DoNext2 runs the
' update-check and prediction stages before closing the form. Button1.Enabled doubles as the
' paused flag that DoNext2 tests, so OnOff is the only switch between running and paused.
Imports System.Text
Imports System.IO
Imports mshtml
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

#Region "メンバー変数"


    '処理件数最大値
    '繰り返し回数

#End Region

#Region ""

    ''' <summary>
    ''' Starting goes through OnOff so the buttons are switched before DoProcess runs.
    ''' </summary>
    Private Sub Button1_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        OnOff(True)
    End Sub

    ''' <summary>
    ''' Only re-enables Button1; DoNext2 sees that and stops at its next call.
    ''' </summary>
    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        OnOff(False)
    End Sub

    Private Sub Form1_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Keeps Panel1 sized to the form, 65 pixels shorter than the form's outer height.
        Panel1.Height = Me.Height - 65
    End Sub

    ''' <summary>
    ''' Runs only once, while isFirstFileRead is still True, so pausing and resuming does not reload
    ''' the XML or rebuild userList.
    ''' </summary>
    Private Sub ReadUserInfo()

        If Not isFirstFileRead Then
            Return
        End If

        isFirstFileRead = False

        '前準備
        '-----------------------
        '対象期間を設定
        If My.Settings.TargetFrom = DateTime.MinValue Then
            ' A setting that was never saved holds DateTime.MinValue, so both ends of the target
            ' period default to today.
            My.Settings.TargetFrom = DateTime.Today
        End If
        If My.Settings.TargetTo = DateTime.MinValue Then
            My.Settings.TargetTo = DateTime.Today
        End If

        Try
            ' Clearing first keeps rows from an earlier load from mixing with the file contents;
            ' if the read fails the tables stay empty and the run goes on.
            DataSet1.Clear()

            '保存した情報を読み込む
            ReadXmlData()
        Catch ex As Exception
            MessageBox.Show("PastDataList.xml が見つからないか、読み込みに失敗しました。")
        End Try

        Try
            ' With CheckUpdate off, userList and maxCount are left as they were.
            If My.Settings.CheckUpdate Then

                ' Emptying a table here forces it to be fetched again, because the code below only
                ' queues pages for empty tables or for months after the last completed race.
                If My.Settings.ReGetKisyu Then
                    騎手最新情報.Rows.Clear()
                End If

                If My.Settings.ReGetUma Then
                    過去レース概要情報.Rows.Clear()
                    過去レース結果情報.Rows.Clear()
                    過去レース出走表情報.Rows.Clear()
                    過去レース払戻金情報.Rows.Clear()

                    競走馬出走時情報.Rows.Clear()
                End If

                isFirstFileRead = False

                '読み込みを行う
                If 騎手最新情報.Rows.Count = 0 Then
                    ' The four jockey list pages are queued only when the jockey table is empty.
                    userList = {"http://www.nankankeiba.com/kis_list/urawa.do",
                                "http://www.nankankeiba.com/kis_list/funabasi.do",
                                "http://www.nankankeiba.com/kis_list/ooi.do",
                                "http://www.nankankeiba.com/kis_list/kawasaki.do"}
                Else
                    ' A single empty slot, which the first month URL below overwrites instead of
                    ' appending.
                    userList = {""}
                End If

                '過去分を整理する
                'レース情報の「レース番号」は yyyyMMddPPRR の形式なので、最新のレース情報から現在のレース番号に経過した分について処理する
                Dim dtYear As Integer
                Dim nowDateTime = DateTime.Now
                Dim yearnum = nowDateTime.Year
                dtYear = 1998
                Dim dtMonth As Integer = 1

                ' Stays empty unless a race with results is found below, which sends the scan back
                ' to April 1998.
                pastGetRaceId = ""
                'まず前回の起動でどこまで終わったかを調べる
                If 過去レース概要情報.Rows.Count > 0 Then
                    Try
                        ' Race numbers start with yyyyMMdd, so a descending string sort lists the
                        ' newest races first.
                        Using raceListView As DataView = New DataView(過去レース概要情報, "", "レース番号 DESC", DataViewRowState.CurrentRows)
                            For Each rowView As DataRowView In raceListView
                                Dim raceId = rowView.Item(0).ToString
                                Try
                                    ' A race counts as finished only if it also has rows in the
                                    ' results table; the first such race in descending order is
                                    ' the latest completed one.
                                    Using raceRowView As DataView = New System.Data.DataView(過去レース結果情報, "レース番号 = '" & raceId & "'", "", DataViewRowState.CurrentRows)
                                        If raceRowView.Count > 0 Then
                                            pastGetRaceId = raceId
                                            Exit For
                                        End If
                                    End Using
                                Catch ex As Exception
                                    DebugUtil.CatchException(ex)
                                    ' The rethrow leaves the loop; the outer handler logs it and
                                    ' the start date falls back to April 1998.
                                    Throw ex
                                Finally
                                End Try
                            Next
                        End Using
                    Catch ex As Exception
                        DebugUtil.CatchException(ex)
                    End Try

                    ' For example 202403150512 gives dtYear 2024 and dtMonth 3; anything of six
                    ' characters or fewer, including the empty string, falls back to April 1998.
                    If pastGetRaceId.Length > 6 Then
                        dtYear = Integer.Parse(pastGetRaceId.Substring(0, 4))
                        dtMonth = Integer.Parse(pastGetRaceId.Substring(4, 2))
                    Else
                        dtYear = 1998
                        dtMonth = 4
                    End If

                Else
                    dtYear = 1998
                    dtMonth = 4
                End If

                ' Months run from the month of the last completed race, inclusive, up to the
                ' current month. From 2024/03 with today in February 2025 this queues ten pages
                ' for 2024 and two for 2025.
                For year As Integer = dtYear To yearnum

                    Dim startMonth As Integer
                    If (year = dtYear) Then
                        startMonth = dtMonth
                    Else
                        startMonth = 1
                    End If

                    Dim endMonth As Integer
                    If year = System.DateTime.Now.Year Then
                        endMonth = System.DateTime.Now.Month
                    Else
                        endMonth = 12
                    End If

                    For month As Integer = startMonth To endMonth
                        ' The array grows by one only when its last slot is already used, so the
                        ' empty placeholder from above is reused once.
                        If userList(userList.Length - 1) <> "" Then
                            ReDim Preserve userList(userList.Length)
                        End If
                        ' The month is padded to two digits, so year 2024 and month 3 give the
                        ' page name 202403.
                        userList(userList.Length - 1) = "http://www.nankankeiba.com/kako/" & year & month.ToString.PadLeft(2, "0"c) & ".do"
                    Next
                Next

                '当月分も調べる
                ReDim Preserve userList(userList.Length)
                ' The calendar page is always queued last, after every archive month.
                userList(userList.Length - 1) = "http://www.nankankeiba.com/calendar/000000.do"

                '取得件数を取得する
                maxCount = userList.GetLongLength(0)

            End If
        Catch ex As Exception
            DebugUtil.CatchException(ex)
        End Try


        Try
            ' Surrounding the trimmed text with line breaks makes every entry, the first and last
            ' included, sit between two line breaks.
            NGRaceList = vbCrLf & System.IO.File.ReadAllText(Application.StartupPath & "\NGRace.txt", TEXT_ENCODING).Trim & vbCrLf
        Catch ex As Exception
            MessageBox.Show("NGRace.txt が見つからないか、読み込みに失敗しました。")
        End Try

    End Sub

    '情報を保存する
    Private Sub WriteUserInfo(Optional isWrite As Boolean = False)
        ' XML is written before the data tables; an exception in either is only logged, so a
        ' failed XML write skips the table write.
        Try

            WriteXmlData(isWrite)

            WriteDataTable(isWrite)

        Catch ex As Exception
            DebugUtil.CatchException(ex)
        End Try
    End Sub

    '現在のテーブルのデータテーブル表示時点からの経過時間を出力する
    Private Sub ConsoleWriteProcessTime2(Optional label As String = "")
        ' Both timing helpers only pass the label on to DataSetUtil.
        DataSetUtil.ConsoleWriteProcessTime2(label)
    End Sub

    '現在のデータテーブルの表示時点からの経過時間を出力する
    Private Sub ConsoleWriteProcessTime(Optional label As String = "")
        DataSetUtil.ConsoleWriteProcessTime(label)
    End Sub

    Private Sub ReadXmlData()
        ' DataSet1 and DataSet2 are kept in separate files, PastDataList.xml and
        ' PastDataList2.xml.
        DataSetUtil.ReadXmlData(DataSet1, "PastDataList.xml")
    End Sub
    Private Sub ReadXmlData2()
        DataSetUtil.ReadXmlData(DataSet2, "PastDataList2.xml")
    End Sub

    Private Sub WriteXmlData(Optional ByVal isWriteXml As Boolean = False)
        DataSetUtil.WriteXmlData(DataSet1, "PastDataList.xml", isWriteXml)
    End Sub

    Private Sub WriteXmlData2(Optional ByVal isWriteXml As Boolean = False)
        DataSetUtil.WriteXmlData(DataSet2, "PastDataList2.xml", isWriteXml)
    End Sub
    '情報を書き込む
    Private Sub WriteDataTable(Optional isWriteCSV As Boolean = False)

        DataSetUtil.WriteDataTable(DataSet1, isWriteCSV)

    End Sub

    Private Sub WriteDataTable2(Optional isWriteCSV As Boolean = False)

        DataSetUtil.WriteDataTable(DataSet2, isWriteCSV)

    End Sub
    Private Sub RemoveLatestRow(ByVal raceId As String)

        DataSetUtil.RemoveLatestRow(DataSet1, "レース番号", raceId, False)

    End Sub

    ' str : ライセンスキー
    ' str2 : CPU情報
    Private Function Ninsyou(ByVal str As String, ByVal str2 As String) As Boolean
        ' A blank key fails at once; a key that is not exactly 32 characters also fails before any
        ' decryption.
        If String.IsNullOrEmpty(str.Trim) Then
            Return False
        End If


        If str.Length <> 32 Then
            Return False
        End If

        ' The characters are copied before str2 is extended, so the reversed part below holds only
        ' the original text.
        Dim ct As Char() = str2.ToCharArray()


        ' The passphrase is str2, then KEY_VALUE, then str2 reversed: for str2 19800102 it is
        ' 19800102 followed by KEY_VALUE followed by 20100891.
        str2 = str2 & KEY_VALUE

        For t As Integer = ct.Length - 1 To 0 Step -1
            str2 = str2 & ct(t)
        Next

        Dim d As String = EncryptUtil.DecryptString(str, str2)

        ' The key is valid only if it decrypts to exactly AN_VALUE.
        Return d = AN_VALUE
    End Function

    Private Function NinsyouCheck()
        Dim key = My.Settings.Code
        ' Year, then month and day padded to two digits: 1980, 1, 2 gives 19800102.
        Dim sn = My.Settings.birthdayYear.ToString() & My.Settings.birthdayMonth.ToString().PadLeft(2, "0"c) & My.Settings.birthdayDay.ToString().PadLeft(2, "0"c)
        Return Ninsyou(key, sn)
    End Function

    Private Sub Ninsyou2()
        Try

            ' count rises before each dialog; the fourth failed check ends the loop, so the user
            ' gets at most three tries.
            Dim count As Integer = 0

            Dim ret As Boolean = True

            While NinsyouCheck() = False
                ret = True

                count = count + 1

                If count > 3 Then
                    ret = False
                    Exit While
                End If

                FormLicense.LabelText.Text = "ライセンスキーを入力してください。[ " & count & "回目]"
                FormLicense.ShowDialog()

                ' Leaving the dialog with an empty code ends the loop at once as a failure.
                If String.IsNullOrEmpty(My.Settings.Code) Then
                    ret = False
                    Exit While
                End If
            End While

            If Not ret Then
                ' GetKKType returns 10 only after ten trial launches have been counted, and then
                ' the form closes instead of starting.
                If Me.GetKKType() >= 10 Then
                    MessageBox.Show("ライセンスキーが違います。起動回数の上限に達しましたので終了します。", "メッセージ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Me.Close()
                    Return
                End If

                ' Each unlicensed launch moves the stored counter one step further.
                Me.AddKKType()

                MessageBox.Show("ライセンスキーが違います。試用版として起動します。", "メッセージ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' DoNext2 checks for this title suffix to apply the trial limit.
                Me.Text = Me.Text + " 【試用版】"


            Else
                ' A valid key resets the trial counter.
                My.Settings.KKType = ""
            End If

            ' Saved here so that the counter change holds even if the process ends early.
            My.Settings.Save()
        Catch ex As Exception
            MessageBox.Show("起動処理でエラーが発生しました。アプリケーションを終了します。" & vbCrLf & ex.Message, "エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Application.Exit()
        End Try
    End Sub

    Private Sub Ninsyou3()
        Try
            If NinsyouCheck() = False Then
                '画面が閉じている場合は表示しない
                If WebBrowser1.IsDisposed Then
                    Return
                End If
                ' Any error while showing the dialog is swallowed, so this check never stops the
                ' program.
                FormLicenseSleep.ShowDialog()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Function Ninsyou4()
        Try
            If NinsyouCheck() = False Then
                MessageBox.Show("試用版の使用回数制限に達しました。処理を終了します。", "メッセージ", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Application.Exit is called and False returned, so the caller can also stop its
                ' own work.
                Application.Exit()
                Return False
            End If

            Return True
        Catch ex As Exception
            Application.Exit()

            Return False
        End Try
    End Function

    Private Function GetKKType() As Integer
        ' The counter is stored as the name of a KidouKaisuuType member; each name maps to one
        ' step from 0 to 9.
        Dim sVal = My.Settings.KKType

        If sVal = "" Then
            Return 0
        End If

        If sVal = KidouKaisuuType.efwjlkwej.ToString() Then
            Return 0
        ElseIf sVal = KidouKaisuuType.gjgvrjljls.ToString() Then
            Return 1
        ElseIf sVal = KidouKaisuuType.vwreoijwer.ToString() Then
            Return 2
        ElseIf sVal = KidouKaisuuType.iewfwernvfknvk.ToString() Then
            Return 3
        ElseIf sVal = KidouKaisuuType.vcnoerwvnoewrho.ToString() Then
            Return 4
        ElseIf sVal = KidouKaisuuType.wenjfnhwoefn.ToString() Then
            Return 5
        ElseIf sVal = KidouKaisuuType.werjlwerj.ToString() Then
            Return 6
        ElseIf sVal = KidouKaisuuType.efwenflew.ToString() Then
            Return 7
        ElseIf sVal = KidouKaisuuType.uierfknkn.ToString() Then
            Return 8
        ElseIf sVal = KidouKaisuuType.fjoejwfj.ToString() Then
            Return 9
        Else
            ' Any other text, including the uefnenn name that AddKKType writes after the ninth
            ' step, counts as the limit 10.
            Return 10
        End If

    End Function

    Private Sub AddKKType()
        Dim sVal = My.Settings.KKType

        If sVal = "" Then
            ' An empty setting moves straight to step 1, the same as from step 0.
            My.Settings.KKType = KidouKaisuuType.gjgvrjljls.ToString()
        ElseIf sVal = KidouKaisuuType.efwjlkwej.ToString() Then
            My.Settings.KKType = KidouKaisuuType.gjgvrjljls.ToString()
        ElseIf sVal = KidouKaisuuType.gjgvrjljls.ToString() Then
            My.Settings.KKType = KidouKaisuuType.vwreoijwer.ToString()
        ElseIf sVal = KidouKaisuuType.vwreoijwer.ToString() Then
            My.Settings.KKType = KidouKaisuuType.iewfwernvfknvk.ToString()
        ElseIf sVal = KidouKaisuuType.iewfwernvfknvk.ToString() Then
            My.Settings.KKType = KidouKaisuuType.vcnoerwvnoewrho.ToString()
        ElseIf sVal = KidouKaisuuType.vcnoerwvnoewrho.ToString() Then
            My.Settings.KKType = KidouKaisuuType.wenjfnhwoefn.ToString()
        ElseIf sVal = KidouKaisuuType.wenjfnhwoefn.ToString() Then
            My.Settings.KKType = KidouKaisuuType.werjlwerj.ToString()
        ElseIf sVal = KidouKaisuuType.werjlwerj.ToString() Then
            My.Settings.KKType = KidouKaisuuType.efwenflew.ToString()
        ElseIf sVal = KidouKaisuuType.efwenflew.ToString() Then
            My.Settings.KKType = KidouKaisuuType.uierfknkn.ToString()
        ElseIf sVal = KidouKaisuuType.uierfknkn.ToString() Then
            My.Settings.KKType = KidouKaisuuType.fjoejwfj.ToString()
        ElseIf sVal = KidouKaisuuType.fjoejwfj.ToString() Then
            ' After the ninth step the value stays at uefnenn, so further calls keep GetKKType at
            ' 10.
            My.Settings.KKType = KidouKaisuuType.uefnenn.ToString()
        Else
            My.Settings.KKType = KidouKaisuuType.uefnenn.ToString()
        End If

    End Sub

    '画面読込時の処理
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' Settings are keyed by the program folder, so copies in different folders keep
            ' separate settings.
            My.Settings.SettingsKey = Application.StartupPath
            My.Settings.Save()

            ToolListUtil.WriteToolListFilePath(True)

            Try

                '初期化
                My.Settings.AutoKidou = False
                ' Auto start is reset on each launch and is turned on only when the first argument
                ' is exactly /a.
                If My.Application.CommandLineArgs.Count > 0 Then
                    If My.Application.CommandLineArgs(0) = "/a" Then
                        My.Settings.AutoKidou = True
                    End If
                End If

            Catch ex As Exception

            End Try

            Me.Text = PRODUCT_NAME

            Ninsyou2()

            ' When the trial limit is reached Ninsyou2 has already asked the form to close; auto
            ' start is cleared so the run below does not begin.
            If Me.GetKKType() >= 10 Then
                My.Settings.AutoKidou = False
            End If


            ' {0} and {1} are left as placeholders for the progress numbers shown in the title.
            ME_TEXT = Me.Text & " [ {0}/{1} ]"

            ' Starts in the paused state: Button1 enabled and Button2 disabled.
            Me.OnOff(False)

            Button1.Text = "実行/再開"
            Button2.Text = "一時中止"

            ' The intervals are set again in OnOff each time a run starts, so settings changed in
            ' between take effect.
            Timer1.Interval = My.Settings.DocumentReloadTimer
            Timer2.Interval = My.Settings.DocumentReadTimer
            WebBrowser1.ScriptErrorsSuppressed = True


            My.Settings.DebugMode = True

            Me.Height = Me.Height + 50


            ' Goes through OnOff, so an auto start switches the buttons the same way a click does.
            If Me.IsAutoKidou Then
                Me.OnOff(True)
            End If
        Catch ex As Exception
            DebugUtil.CatchException(ex)
        End Try
    End Sub

    '画面表示後の処理
    Private Sub Form1_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown

        ' Focus on the start button lets Enter begin a run.
        Me.Button1.Focus()
    End Sub

    '画面クローズ時の処理
    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' A failed save is only logged, so closing goes on.
            My.Settings.Save()
        Catch ex As Exception
            DebugUtil.CatchException(ex)
        End Try
    End Sub

    '自動で起動する場合はTrue
    Private Function IsAutoKidou() As Boolean

        Try
            ' Returns the AutoKidou setting, which Form1_Load sets from the command line and
            ' clears when the trial limit is reached.
            If My.Settings.AutoKidou Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception

        End Try

    End Function


    '開始停止
    Private Sub OnOff(ByVal flg As Boolean)

        Try
            If flg Then
                ' Button1 disabled marks the state as running; DoNext2 checks it before each step.
                Button1.Enabled = False
                Button2.Enabled = True
                Timer1.Interval = My.Settings.DocumentReloadTimer
                Timer2.Interval = My.Settings.DocumentReadTimer

                ' Called last, so the running state is set before any work starts.
                DoProcess()

            Else
                Button1.Enabled = True
                Button2.Enabled = False
            End If
        Catch ex As Exception
            DebugUtil.CatchException(ex)
        End Try

    End Sub

    '初期処理
    Private Sub DoProcess()

        'データセットのリセット
        ReadUserInfo()

        ' DataSet2 is emptied on every start, while DataSet1 keeps what ReadUserInfo loaded the
        ' first time.
        DataSetUtil.ClearAllTableRows(DataSet2)

        '処理の繰り返し
        Me.DoNext2()

    End Sub


    Private Sub DoNext2()
        Try

            Const MENU_LIMIT As Integer = 9

            ' Returns when paused, which is how 一時中止 stops the work.
            If Button1.Enabled Then
                Return
            End If

            ' At the tenth item the license is checked again; an unlicensed run ends there with
            ' the application exiting.
            If currentIndex = MENU_LIMIT AndAlso Not Me.Ninsyou4() Then
                Return
            End If

            ' Past that item a trial run is told its limit is reached and the form closes.
            If currentIndex > MENU_LIMIT AndAlso Me.Text.Contains("【試用版】") Then
                MessageBox.Show("試用版の使用回数制限に達しました。処理を終了します。")
                Me.Close()

                Exit Sub
            End If

            ThreadUtil.GCCollect()

            ' Each stage returns False to end this pass without closing the form; the prediction
            ' stage runs only after the update check returns True.
            If Not Me.DoNext2UpdateCheck() Then
                Return
            End If

            If Not Me.DoNext2YosouKeisan() Then
                Return
            End If

            ' Reached only when both stages report True; the form closes after the optional
            ' message.
            ToolListUtil.WriteToolListFilePath(False)

            If My.Settings.ShowProcessEndMessage Then
                MessageBox.Show("処理が終了しました。")
            End If
            Me.Close()


            Return
        Catch ex As Exception
            DebugUtil.CatchException(ex)
            ' After an error the run is paused as 一時中止 pauses it, so an error that repeats
            ' does not call DoNext2 again and again; 実行/再開 resumes it.
            OnOff(False)
        Finally
        End Try
    End Sub

#End Region
End Class
