Imports KeibaYosouTool

''' <summary>馬指数計算式: Form1's tokenizer and evaluator, and Form2's check of the formula.</summary>
Public Class FormulaTests
    Inherits ProgramTest

    Private Shared Function Evaluate(ByVal formula As String) As Double
        Settings.Keisansiki = formula
        Using f As New Form1
            ' GetKeisansikiList runs first so that GetSisuu evaluates the formula just put in
            ' Settings.Keisansiki.
            CallPrivate(f, "GetKeisansikiList")
            ' 獲得賞金, 年齢, 出走回数, 勝率, 連対率, 騎手出走回数, 騎手勝率, 騎手連対率
            Return CallPrivate(f, "GetSisuu", 100000D, 4, 10, 0.3, 0.5, 200, 0.1, 0.25)
        End Using
    End Function

    <Fact>
    Public Sub MultiplyAndDivideComeFirstThenLeftToRight()
        Assert.Equal(14.0, Evaluate("2＋3×4"))
        ' Left to right: 8÷4 = 2, then ×2 = 4, not 8÷8 = 1.
        Assert.Equal(4.0, Evaluate("8÷4×2"))
        ' 10－4 = 6, then －3 = 3, not 10－1 = 9.
        Assert.Equal(3.0, Evaluate("10－4－3"))
    End Sub

    <Fact>
    Public Sub BracketsAsciiSymbolsAndNamesAreEvaluated()
        Assert.Equal(20.0, Evaluate("(2+3)*4"))
        ' Inner bracket 2＋3 = 5, ×2 = 10, ＋1 = 11, then the outer ×2 = 22.
        Assert.Equal(22.0, Evaluate("（1＋（2＋3）×2）×2"))
        ' With the inputs above, 100000÷10000 = 10 and (0.3＋0.1)×100 = 40, total 50; the 6-digit
        ' precision absorbs the floating-point error of 0.3＋0.1.
        Assert.Equal(50.0, Evaluate("獲得賞金÷10000＋（勝率＋騎手勝率）×100"), 6)
        Assert.Equal(4.0 + 10 + 200 + 0.5 + 0.25, Evaluate("年齢+出走回数+騎手出走回数+連対率+騎手連対率"), 6)
    End Sub

    <Fact>
    Public Sub BrokenBracketIsRefused()
        Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Function() Evaluate("（2＋3"))
        Assert.Equal("括弧の入力形式に誤りがあります", ex.Message)
    End Sub

    <Fact>
    Public Sub SettingsCheckAcceptsOnlyFormulasTheRunCanEvaluate()
        Using answerer As New DialogAnswerer(), check As New Form2
            For Each formula As String In {Settings.Keisansiki, "（勝率＋1）×2", "2×（勝率）"}
                check.TextBox3.Text = formula
                Assert.True(CallPrivate(check, "GetSisuu"), formula)
            Next
            ' An unclosed bracket and a trailing ×, after a name or after a bracket, are each
            ' refused.
            For Each formula As String In {"（2＋3", "勝率×", "（勝率）×"}
                check.TextBox3.Text = formula
                Assert.False(CallPrivate(check, "GetSisuu"), formula)
            Next
            ' One dialog is answered for each refused formula and none for the accepted ones.
            Assert.Equal(3, answerer.Answered.Count)
        End Using
    End Sub

    <Fact>
    Public Sub SettingsDialogRefusesBadInputAndSavesNothing()
        Using answerer As New DialogAnswerer(), settingsForm As New Form2
            settingsForm.Show()
            settingsForm.NumericUpDown2.Value = 7
            settingsForm.DateTimePicker1.Value = New Date(2020, 2, 1)
            settingsForm.DateTimePicker2.Value = New Date(2020, 1, 1)
            settingsForm.Button1.PerformClick()
            settingsForm.DateTimePicker2.Value = New Date(2020, 3, 1)
            settingsForm.TextBox3.Text = " "
            settingsForm.Button1.PerformClick()
            settingsForm.TextBox3.Text = "勝率×"
            settingsForm.Button1.PerformClick()
            ' A start date after the end date, a blank formula and a formula ending in × each
            ' bring one 入力エラー message, and the window stays open.
            Assert.Equal({"MessageBoxForm:入力エラー", "MessageBoxForm:入力エラー", "MessageBoxForm:入力エラー"}, answerer.Answered)
            Assert.True(settingsForm.Visible)
        End Using
        Settings.Reload()
        ' Reload rereads the stored settings; UmabanPickupCount is still 3, so the 7 typed into
        ' NumericUpDown2 was never saved.
        Assert.Equal(3, Settings.UmabanPickupCount)
    End Sub

End Class
