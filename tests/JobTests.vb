Imports System.IO
Imports KeibaYosouTool

''' <summary>One test for each button of the main window, through Form1's own handlers.</summary>
Public Class JobTests
    Inherits ProgramTest

    ''' <summary>
    ''' With the update check off, Button1_Click_1 simulates from the written sample data, writes
    ''' PastDataList2.xml and the CSV files, then closes the main window.
    ''' </summary>
    <Fact>
    Public Sub RunWithoutUpdateCheckSimulatesWritesAndCloses()
        WriteSamplePastData()
        UseSampleSettings()
        Settings.CheckUpdate = False
        Using f As New Form1
            StartTrial(f)
            CallPrivate(f, "Button1_Click_1", f, EventArgs.Empty)
            ' The form is disposed by the run's own closing, before the Using block ends.
            Assert.True(f.IsDisposed)
        End Using
        Dim race As DataRow = ReadTable("PastDataList2.xml", "レース予想回収情報_レース毎").Rows(0)
        Assert.Equal("199804012001", race("レース番号"))
        ' The first race's 回収率 must come out as 115 with the sample settings.
        Assert.Equal(115.0, CDbl(race("回収率")), 6)
        Assert.True(File.Exists(Path.Combine(Dir, "レース予想購入馬券情報.csv")))
    End Sub

    ''' <summary>
    ''' The answerer is called for each dialog the main window opens, in order: Form2 first, then
    ''' Form3, which is opened from Form2's Button4 while Form2 is still open.
    ''' </summary>
    <Fact>
    Public Sub SettingsDialogAndItsOutputSettingsSave()
        Using answerer As New DialogAnswerer(Sub(d)
                                                 If TypeOf d Is Form2 Then
                                                     Dim settingsForm As Form2 = DirectCast(d, Form2)
                                                     Assert.Equal(Settings.Keisansiki, settingsForm.TextBox3.Text)
                                                     settingsForm.NumericUpDown2.Value = 5
                                                     settingsForm.TextBox3.Text = "勝率×100"
                                                     ' Button4 opens Form3 before Form2's Button1 saves,
                                                     ' so the answerer handles Form3 inside this branch.
                                                     settingsForm.Button4.PerformClick()
                                                     settingsForm.Button1.PerformClick()
                                                 ElseIf TypeOf d Is Form3 Then
                                                     ' CheckBox2 corresponds to Settings.騎手最新情報, which
                                                     ' reads back False after the save.
                                                     DirectCast(d, Form3).CheckBox2.Checked = False
                                                     DirectCast(d, Form3).Button3.PerformClick()
                                                 End If
                                             End Sub), f As New Form1
            CallPrivate(f, "Button3_Click", f, EventArgs.Empty)
            ' Answered records each dialog as type and caption, in the order the dialogs were
            ' opened.
            Assert.Equal({"Form2:設定変更", "Form3:データファイル出力設定"}, answerer.Answered)
        End Using
        ' Reload rereads what was saved, so these values show that both dialogs stored their
        ' changes.
        Settings.Reload()
        Assert.Equal(5, Settings.UmabanPickupCount)
        Assert.Equal("勝率×100", Settings.Keisansiki)
        Assert.False(Settings.騎手最新情報)
    End Sub

    <Fact>
    Public Sub HelpNamesTheFormulaNames()
        Dim help As String = Nothing
        ' The answerer copies FormHelp's text while the dialog is open.
        Using answerer As New DialogAnswerer(Sub(d) help = DirectCast(d, FormHelp).TextBox1.Text), f As New Form1
            CallPrivate(f, "Button4_Click", f, EventArgs.Empty)
        End Using
        For Each name As String In {"獲得賞金", "年齢", "出走回数", "勝率", "連対率", "騎手出走回数", "騎手勝率", "騎手連対率", "シミュレーション結果表示"}
            Assert.Contains(name, help)
        Next
    End Sub

    <Fact>
    Public Sub CsvOutputWritesTheStoredTables()
        WriteSamplePastData()
        Using f As New Form1
            CallPrivate(f, "Button5_Click", f, EventArgs.Empty)
        End Using
        Dim lines As String() = File.ReadAllLines(Path.Combine(Dir, "過去レース払戻金情報.csv"), Text.Encoding.GetEncoding("Shift-JIS"))
        ' A header plus 13 payout rows.
        Assert.Equal(14, lines.Length)
        ' Both the race id and the 組番 '3' get the apostrophe inside quotes, so ticket numbers stay
        ' text; 単勝 is quoted and the amount 250 is bare.
        Assert.StartsWith("""'199804012001"",""単勝"",""'3"",250,", lines(1))
    End Sub

    <Fact>
    Public Sub DataFileOutputWritesBothFiles()
        WriteSamplePastData()
        Using f As New Form1
            CallPrivate(f, "Button6_Click", f, EventArgs.Empty)
        End Using
        ' Button6 writes PastDataList.xml with all 6 競走馬出走時情報 rows, and writes PastDataList2.xml
        ' as well.
        Assert.Equal(6, ReadTable("PastDataList.xml", "競走馬出走時情報").Rows.Count)
        Assert.True(File.Exists(Path.Combine(Dir, "PastDataList2.xml")))
    End Sub

    <Fact>
    Public Sub DataEditSavesTheEditedRows()
        WriteSamplePastData()
        Dim editable As Boolean = False
        Using answerer As New DialogAnswerer(Sub(d)
                                                 Dim editor As Form4 = DirectCast(d, Form4)
                                                 ' In data-edit mode the OK button is shown and new
                                                 ' rows can be added.
                                                 editable = editor.Button1.Visible AndAlso editor.DataGridView1.AllowUserToAddRows
                                                 editor.DataSet1.Tables("過去レース概要情報").Rows(0)("レース名") = "修正特別"
                                                 ' Button1 confirms the edit, which must reach
                                                 ' PastDataList.xml on disk.
                                                 editor.Button1.PerformClick()
                                             End Sub), f As New Form1
            CallPrivate(f, "Button7_Click", f, EventArgs.Empty)
        End Using
        Assert.True(editable)
        Assert.Equal("修正特別", ReadTable("PastDataList.xml", "過去レース概要情報").Rows(0)("レース名"))
    End Sub

    ''' <summary>
    ''' A simulation of one sample race runs first; Button8 then opens its results in view mode: no
    ''' OK button, the year filter shown and no new rows.
    ''' </summary>
    <Fact>
    Public Sub ResultViewShowsTheSavedSimulationReadOnly()
        UseSampleSettings()
        Using f As New Form1
            AddSampleRace(f)
            Simulate(f)
        End Using
        Dim rows As Integer = -1
        Dim readOnlyView As Boolean = False
        Dim closed As Boolean = False
        Using answerer As New DialogAnswerer(Sub(d)
                                                 Dim viewer As Form4 = TryCast(d, Form4)
                                                 If viewer Is Nothing Then Return
                                                 readOnlyView = Not viewer.Button1.Visible AndAlso viewer.ComboBox2.Visible AndAlso Not viewer.DataGridView1.AllowUserToAddRows
                                                 viewer.ComboBox1.SelectedItem = "レース予想購入馬券情報"
                                                 ' The bought tickets of the one simulated race fill
                                                 ' 28 rows; with row adding off, no blank new row is
                                                 ' counted.
                                                 rows = viewer.DataGridView1.Rows.Count
                                                 viewer.Button2.PerformClick()
                                                 closed = Not viewer.Visible
                                             End Sub), f As New Form1
            CallPrivate(f, "Button8_Click", f, EventArgs.Empty)
            ' The viewer keeps the caption データ修正 in this mode too.
            Assert.Equal({"Form4:データ修正"}, answerer.Answered)
        End Using
        Assert.True(readOnlyView)
        Assert.Equal(28, rows)
        Assert.True(closed)
    End Sub

End Class
