Imports KeibaYosouTool

Public Class LicenceTests
    Inherits ProgramTest

    ''' <summary>Job: a first start with a blank key opens the main window as the trial.</summary>
    <Fact>
    Public Sub BlankKeyStartsTrial()
        ' The answerer runs for every modal dialog the start opens. It fills the licence dialog's
        ' TextBox1 with an empty key and clicks Button1. Any other dialog is closed unanswered.
        ' Answered records each handled dialog as type name and caption, in the order they were
        ' handled.
        Using answerer As New DialogAnswerer(Sub(d)
                                                 If TypeOf d Is FormLicense Then
                                                     DirectCast(d, FormLicense).TextBox1.Text = ""
                                                     DirectCast(d, FormLicense).Button1.PerformClick()
                                                 End If
                                             End Sub), f As New Form1
            f.Show()
            Assert.EndsWith(" 【試用版】", f.Text)
            ' A blank key gives exactly one licence prompt and then one message box, in that
            ' order, before the window is left showing.
            Assert.Equal({"FormLicense:ライセンス認証", "MessageBoxForm:メッセージ"}, answerer.Answered)
            Assert.Equal({"実行/再開", "一時中止", "設定変更", "ヘルプ", "データファイル出力", "CSVファイル出力", "データ修正", "シミュレーション結果表示"},
                         {f.Button1.Text, f.Button2.Text, f.Button3.Text, f.Button4.Text, f.Button6.Text, f.Button5.Text, f.Button7.Text, f.Button8.Text})
            ' After one trial start, the count that GetKKType returns is 1.
            Assert.Equal(1, CallPrivate(f, "GetKKType"))
        End Using
    End Sub

    <Fact>
    Public Sub BlankShortAndWrongKeysAreRefused()
        Using f As New Form1
            ' CallPrivate matches overloads by the runtime types of the arguments, so both
            ' arguments are passed as strings. Ninsyou refuses each key here: an empty one, 31
            ' characters, 32 'A's, and 32 characters that are not base64.
            Assert.False(CallPrivate(f, "Ninsyou", "", "19800101"))
            Assert.False(CallPrivate(f, "Ninsyou", New String("A"c, 31), "19800101"))
            Assert.False(CallPrivate(f, "Ninsyou", New String("A"c, 32), "19800101"))
            Assert.False(CallPrivate(f, "Ninsyou", "not base64 but thirty-two chars!", "19800101"))
        End Using
    End Sub

    <Fact>
    Public Sub WrongKeyIsAskedForThreeTimesThenTrial()
        ' The stored key is the 32-'A' key that Ninsyou refuses. The answerer clicks Button1
        ' without editing the text box, so each prompt submits that key.
        Settings.Code = New String("A"c, 32)
        Using answerer As New DialogAnswerer(Sub(d)
                                                 If TypeOf d Is FormLicense Then DirectCast(d, FormLicense).Button1.PerformClick()
                                             End Sub), f As New Form1
            f.Show()
            ' After three refused prompts the start falls back to the trial.
            Assert.Equal(3, answerer.Answered.FindAll(Function(a) a.StartsWith("FormLicense")).Count)
            Assert.EndsWith(" 【試用版】", f.Text)
        End Using
    End Sub

    <Fact>
    Public Sub TrialCounterStepsAndRefusesTheEleventhStart()
        Using f As New Form1
            ' Each AddKKType raises GetKKType by one, from 1 up to 10. The eleventh call leaves it
            ' at 10.
            For i As Integer = 1 To 10
                CallPrivate(f, "AddKKType")
                Assert.Equal(i, CallPrivate(f, "GetKKType"))
            Next
            CallPrivate(f, "AddKKType")
            Assert.Equal(10, CallPrivate(f, "GetKKType"))
        End Using
        ' The settings are saved before a fresh Form1 is built. On that form a trial start must
        ' end with the window either disposed or hidden.
        Settings.Save()
        Using f As New Form1
            StartTrial(f)
            Assert.True(f.IsDisposed OrElse Not f.Visible)
        End Using
    End Sub

End Class
