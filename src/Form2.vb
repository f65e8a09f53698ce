''' <summary>
''' Edits the program's persisted settings: on load every control is filled from My.Settings, and
''' the OK button writes them all back and saves only after the inputs pass validation. The formula
''' check runs GetKeisansikiList to split the text into tokens in the keisanList field. GetSisuu
''' then evaluates a copy of those tokens with every input set to 1. Evaluation reduces innermost
''' brackets first, then × and ÷, then ＋ and －, each left to right. Any exception along that path is
''' shown as one format error and blocks the save.
''' </summary>
Public Class Form2

    ''' <summary>
    ''' Checks run in three steps before anything is persisted: date order, a non-empty formula,
    ''' then a trial evaluation of the formula. Any failure shows a message and returns, so stored
    ''' settings change only when all three pass.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Try
            ' Only the date parts are compared, so equal FROM and TO dates are accepted whatever
            ' their times.
            If (DateTimePicker1.Value.Date() > DateTimePicker2.Value.Date()) Then
                MessageBox.Show("[対象期間TO]は[対象期間FROM]以降の日付を入力してください", "入力エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            Dim keisansiki As String = TextBox3.Text.Trim()
            If (keisansiki = "") Then
                MessageBox.Show("[馬指数計算式]を入力してください", "入力エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If

            ' GetSisuu shows its own error message, so this branch only stops.
            If (GetSisuu() = False) Then
                Exit Sub
            End If

            My.Settings.DocumentReadTimer = NumericUpDown1.Value
            My.Settings.DocumentReloadTimer = NumericUpDown5.Value
            My.Settings.ShowProcessEndMessage = CheckBox1.Checked
            My.Settings.ShowErrorMessage = CheckBox7.Checked
            My.Settings.ProcessEndExe = TextBox1.Text
            My.Settings.TargetFrom = DateTimePicker1.Value.Date
            My.Settings.TargetTo = DateTimePicker2.Value.Date
            ' The formula is stored as typed, with any surrounding spaces; the trimmed copy above
            ' was only for validation.
            My.Settings.Keisansiki = TextBox3.Text
            My.Settings.UmabanPickupCount = NumericUpDown2.Value
            My.Settings.UmabanJikuCount = NumericUpDown3.Value
            My.Settings.UmabanYuragiRate = NumericUpDown4.Value
            My.Settings.WakubanPickupCount = NumericUpDown8.Value
            My.Settings.WakubanJikuCount = NumericUpDown7.Value
            My.Settings.WakubanYuragiRate = NumericUpDown6.Value
            My.Settings.BackupHour = NumericUpDown9.Value

            My.Settings.Tan = ckbTan.Checked
            My.Settings.Fuku = ckbFuku.Checked
            My.Settings.BoxTan = ckbBoxTan.Checked
            My.Settings.BoxFuku = ckbBoxRen.Checked
            My.Settings.Box3Tan = ckbBox3Tan.Checked
            My.Settings.Box3Fuku = ckbBox3Ren.Checked
            My.Settings.BoxWide = ckbBoxWide.Checked
            My.Settings.BoxWakuTan = ckbBoxWakuTan.Checked
            My.Settings.BoxWakuFuku = ckbBoxWakuRen.Checked
            My.Settings.JikuTan = ckbJikuTan.Checked
            My.Settings.JikuFuku = ckbJikuRen.Checked
            My.Settings.Jiku3Tan = ckbJiku3Tan.Checked
            My.Settings.Jiku3Fuku = ckbJiku3Ren.Checked
            My.Settings.JikuWide = ckbJikuWide.Checked
            My.Settings.JikuWakuTan = ckbJikuWakuTan.Checked
            My.Settings.JikuWakuFuku = ckbJikuWakuRen.Checked

            My.Settings.ReGetKisyu = CheckBox2.Checked
            My.Settings.ReGetUma = CheckBox3.Checked
            My.Settings.IsWriteCSV = CheckBox4.Checked
            My.Settings.IsWriteXml = CheckBox5.Checked
            My.Settings.CheckUpdate = CheckBox6.Checked

            My.Settings.DebugMode2 = CheckBox8.Checked

            ' Save writes every current setting, including currentIndex values reset by Button3
            ' earlier while this dialog was open.
            My.Settings.Save()

            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Closes without saving; edits in the controls are dropped because settings are written only
    ''' in Button1_Click.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' A DateTime setting that was never set holds the default date in year 1, which a
            ' DateTimePicker rejects as below its minimum, so today is substituted before the
            ' pickers are assigned.
            If (My.Settings.TargetFrom = Nothing) Then
                My.Settings.TargetFrom = Now.Date()
            End If
            If (My.Settings.TargetTo = Nothing) Then
                My.Settings.TargetTo = Now.Date()
            End If

            ' A stored value outside a NumericUpDown's Minimum to Maximum range throws, jumping to
            ' the catch and leaving every later control at its designer default.
            NumericUpDown1.Value = My.Settings.DocumentReadTimer
            NumericUpDown5.Value = My.Settings.DocumentReloadTimer
            CheckBox1.Checked = My.Settings.ShowProcessEndMessage
            CheckBox7.Checked = My.Settings.ShowErrorMessage
            TextBox1.Text = My.Settings.ProcessEndExe
            DateTimePicker1.Value = My.Settings.TargetFrom
            DateTimePicker2.Value = My.Settings.TargetTo
            TextBox3.Text = My.Settings.Keisansiki
            NumericUpDown2.Value = My.Settings.UmabanPickupCount
            NumericUpDown3.Value = My.Settings.UmabanJikuCount
            NumericUpDown4.Value = My.Settings.UmabanYuragiRate
            NumericUpDown8.Value = My.Settings.WakubanPickupCount
            NumericUpDown7.Value = My.Settings.WakubanJikuCount
            NumericUpDown6.Value = My.Settings.WakubanYuragiRate
            NumericUpDown9.Value = My.Settings.BackupHour

            ckbTan.Checked = My.Settings.Tan
            ckbFuku.Checked = My.Settings.Fuku
            ckbBoxTan.Checked = My.Settings.BoxTan
            ckbBoxRen.Checked = My.Settings.BoxFuku
            ckbBox3Tan.Checked = My.Settings.Box3Tan
            ckbBox3Ren.Checked = My.Settings.Box3Fuku
            ckbBoxWide.Checked = My.Settings.BoxWide
            ckbBoxWakuTan.Checked = My.Settings.BoxWakuTan
            ckbBoxWakuRen.Checked = My.Settings.BoxWakuFuku
            ckbJikuTan.Checked = My.Settings.JikuTan
            ckbJikuRen.Checked = My.Settings.JikuFuku
            ckbJiku3Tan.Checked = My.Settings.Jiku3Tan
            ckbJiku3Ren.Checked = My.Settings.Jiku3Fuku
            ckbJikuWide.Checked = My.Settings.JikuWide
            ckbJikuWakuTan.Checked = My.Settings.JikuWakuTan
            ckbJikuWakuRen.Checked = My.Settings.JikuWakuFuku

            CheckBox2.Checked = My.Settings.ReGetKisyu
            CheckBox3.Checked = My.Settings.ReGetUma
            CheckBox4.Checked = My.Settings.IsWriteCSV
            CheckBox5.Checked = My.Settings.IsWriteXml
            CheckBox6.Checked = My.Settings.CheckUpdate

            CheckBox8.Checked = My.Settings.DebugMode2
        Catch ex As Exception
            MessageBox.Show(ex.Message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            ' Both indexes become -1 in memory only; they reach disk when Button1_Click calls
            ' Save.
            My.Settings.currentIndex = -1
            My.Settings.currentIndex2 = -1
        Catch ex As Exception
            MessageBox.Show(ex.Message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    ''' <summary>
    ''' Token list of the formula built by GetKeisansikiList: operands (numeric text or the eight
    ''' term names) and the full-width symbols ＋ － × ÷ （ ）. It is only ever appended to, so it must
    ''' be replaced with a new list before each tokenizing.
    ''' </summary>
    Private keisanList As ArrayList

    ''' <summary>
    ''' Trial run that tokenizes the formula and evaluates it with every input set to 1. Any
    ''' exception, such as an unmatched bracket, a missing operand or a word that is not a term
    ''' name, becomes one format error and False. Only whether evaluation succeeds is checked, not
    ''' the resulting value.
    ''' </summary>
    Private Function GetSisuu() As Boolean
        Try
            keisanList = New ArrayList
            GetKeisansikiList()
            GetSisuu(1, 1, 1, 1, 1, 1, 1, 1)
            Return True
        Catch ex As Exception
            MessageBox.Show("[馬指数計算式]の入力形式に誤りがあります", "入力エラー", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    Private Function GetSisuu( _
            ByVal decUmaSyoukin As Decimal, _
            ByVal intUmaNenrei As Integer, _
            ByVal intUmaSyussouCount As Integer, _
            ByVal dblUmaSyouritsu As Double, _
            ByVal dblUmaRentairitsu As Double, _
            ByVal intKisyuSyussouCount As Integer, _
            ByVal dblKisyuSyouritsu As Double, _
            ByVal dblKisyuRentairitsu As Double _
         ) As Double

        ' Clone gives a shallow copy, so replacing items below leaves keisanList unchanged and
        ' reusable for the next evaluation.
        Dim copy As ArrayList = keisanList.Clone
        For item As Integer = 0 To copy.Count - 1
            Dim item2 As String = copy.Item(item).ToString
            ' A token equal to one of the eight term names becomes the matching argument; other
            ' tokens, such as numeric text, stay strings and are converted later by late-bound
            ' arithmetic.
            Select Case item2
                Case "獲得賞金"
                    copy.Item(item) = decUmaSyoukin
                Case "年齢"
                    copy.Item(item) = intUmaNenrei
                Case "出走回数"
                    copy.Item(item) = intUmaSyussouCount
                Case "勝率"
                    copy.Item(item) = dblUmaSyouritsu
                Case "連対率"
                    copy.Item(item) = dblUmaRentairitsu
                Case "騎手出走回数"
                    copy.Item(item) = intKisyuSyussouCount
                Case "騎手勝率"
                    copy.Item(item) = dblKisyuSyouritsu
                Case "騎手連対率"
                    copy.Item(item) = dblKisyuRentairitsu
            End Select
        Next

        copy.Item(0) = GetSisuu(copy, decUmaSyoukin, intUmaNenrei, intUmaSyussouCount, dblUmaSyouritsu, dblUmaRentairitsu, intKisyuSyussouCount, dblKisyuSyouritsu, dblKisyuRentairitsu)
        Return copy.Item(0)
    End Function

    ''' <summary>
    ''' Reduces list in place to a single value. It is ByRef and consumed by the reduction, so
    ''' callers pass a clone or a sublist rather than the field itself.
    ''' </summary>
    Private Function GetSisuu( _
            ByRef list As ArrayList, _
            ByVal decUmaSyoukin As Decimal, _
            ByVal intUmaNenrei As Integer, _
            ByVal intUmaSyussouCount As Integer, _
            ByVal dblUmaSyouritsu As Double, _
            ByVal dblUmaRentairitsu As Double, _
            ByVal intKisyuSyussouCount As Integer, _
            ByVal dblKisyuSyouritsu As Double, _
            ByVal dblKisyuRentairitsu As Double _
         ) As Double

        'カッコが無くなるまで再帰する
Start:
        Dim startItem As Integer = -1
        Dim endItem As Integer = -1
        'カッコの開始、もしくは終了ポジションをもとめる
        For item As Integer = 0 To list.Count - 1
            Dim item2 As String = list.Item(item).ToString
            ' The last （ wins and each one resets endItem, so the pair chosen is the last opening
            ' bracket with the first closing bracket after it, which contains no other bracket.
            ' For （1＋（2×3）） the pair is at indexes 3 and 7.
            Select Case item2
                Case "（"
                    startItem = item
                    endItem = -1
                Case "）"
                    If (endItem = -1) Then
                        endItem = item
                    End If
            End Select
        Next

        '開始のカッコがある
        If (0 <= startItem) Then
            '終了のカッコがある
            If (0 <= endItem) Then
                'カッコの間の数式で再帰する
                Dim keisanList As ArrayList = New ArrayList
                Dim item As Integer = 0
                ' In this branch keisanList is the local sublist declared above, not the field; it
                ' gets the tokens strictly between the brackets. Empty brackets leave it empty,
                ' and the recursive call then throws on Item(0).
                For i As Integer = startItem + 1 To endItem - 1
                    Try
                        keisanList.Add(list.Item(i))
                    Catch ex As Exception
                        Throw
                    End Try
                Next
                keisanList.Item(0) = GetSisuu(keisanList, decUmaSyoukin, intUmaNenrei, intUmaSyussouCount, dblUmaSyouritsu, dblUmaRentairitsu, intKisyuSyussouCount, dblKisyuSyouritsu, dblKisyuRentairitsu)

                ' Removes from the closing bracket back to just after the opening one, keeping the
                ' opening bracket's slot for the sub-result. Tracing （1＋（2×3））: indexes 7 to 4 go,
                ' 6 replaces the （ at 3 giving （1＋6）, and the next pass reduces that to 7.
                For i As Integer = endItem To startItem + 1 Step -1
                    If (i < list.Count) Then
                        list.RemoveAt(i)
                    End If
                Next

                If (startItem < list.Count) Then
                    list.Item(startItem) = keisanList.Item(0)
                Else
                    list.Add(keisanList.Item(0))
                End If

                '再帰
                GoTo Start

            Else
                'エラー
                Throw New Exception("括弧の入力形式に誤りがあります")
            End If
        End If

        ' Each pass folds the first × or ÷ into its left neighbour, drops the operator and right
        ' operand, and restarts the scan, so these apply left to right: 8÷2×2 gives 4, then 8. A
        ' leading or trailing operator puts item - 1 or item + 1 outside the list and throws.
        While True
            For item As Integer = 0 To list.Count - 1
                Dim item2 As String = list.Item(item).ToString
                Select Case item2
                    Case "×"
                        ' Operands are Objects, so * and / are late-bound: numeric text converts
                        ' to a number, while a word that matched no term name throws.
                        list.Item(item - 1) = list.Item(item - 1) * list.Item(item + 1)
                        list.RemoveAt(item + 1)
                        list.RemoveAt(item)
                        Continue While
                    Case "÷"
                        list.Item(item - 1) = list.Item(item - 1) / list.Item(item + 1)
                        list.RemoveAt(item + 1)
                        list.RemoveAt(item)
                        Continue While
                End Select
            Next
            Exit While
        End While

        ' Runs only once every × and ÷ is gone, which gives them precedence; 1＋2×3 arrives here as
        ' 1＋6.
        While True
            For item As Integer = 0 To list.Count - 1
                Dim item2 As String = list.Item(item).ToString
                Select Case item2
                    Case "＋"
                        ' Both sides are taken as numbers, as in Form1: + on two texts would join them.
                        list.Item(item - 1) = CDbl(list.Item(item - 1)) + CDbl(list.Item(item + 1))
                        list.RemoveAt(item + 1)
                        list.RemoveAt(item)
                        Continue While
                    Case "－"
                        ' Late-bound subtraction has no string meaning, so text operands are
                        ' converted to numbers without needing CDbl.
                        list.Item(item - 1) = list.Item(item - 1) - list.Item(item + 1)
                        list.RemoveAt(item + 1)
                        list.RemoveAt(item)
                        Continue While
                End Select
            Next
            Exit While
        End While

        ' After folding only one item remains; returning it as Double also converts a lone numeric
        ' text token, so a formula of just 2 yields 2.0.
        Return list.Item(0)
    End Function

    ''' <summary>
    ''' Appends the formula's tokens to keisanList after mapping half-width + - * / ( ) to the
    ''' full-width symbols the evaluator matches. Each pass finds the earliest symbol, adds the
    ''' trimmed text before it when not blank and then the symbol, and continues on the rest.
    ''' Leftover text becomes the final token, so 2*3+1 gives 2, ×, 3, ＋, 1.
    ''' </summary>
    Private Function GetKeisansikiList() As Boolean
        Dim keisanshiki As String = TextBox3.Text.Trim()
        keisanshiki = keisanshiki.Replace("+", "＋")
        keisanshiki = keisanshiki.Replace("-", "－")
        keisanshiki = keisanshiki.Replace("*", "×")
        keisanshiki = keisanshiki.Replace("/", "÷")
        keisanshiki = keisanshiki.Replace("(", "（")
        keisanshiki = keisanshiki.Replace(")", "）")
        Dim firstIndexOfKakko As Integer = -1
        While True
            ' Holds the earliest position among the six symbols, or stays -1 when none is left.
            firstIndexOfKakko = -1
            Dim index As Integer
            index = keisanshiki.IndexOf("＋")
            If (index > -1) Then
                If (firstIndexOfKakko = -1 OrElse index < firstIndexOfKakko) Then
                    firstIndexOfKakko = index
                End If
            End If
            index = keisanshiki.IndexOf("－")
            If (index > -1) Then
                If (firstIndexOfKakko = -1 OrElse index < firstIndexOfKakko) Then
                    firstIndexOfKakko = index
                End If
            End If
            index = keisanshiki.IndexOf("×")
            If (index > -1) Then
                If (firstIndexOfKakko = -1 OrElse index < firstIndexOfKakko) Then
                    firstIndexOfKakko = index
                End If
            End If
            index = keisanshiki.IndexOf("÷")
            If (index > -1) Then
                If (firstIndexOfKakko = -1 OrElse index < firstIndexOfKakko) Then
                    firstIndexOfKakko = index
                End If
            End If
            index = keisanshiki.IndexOf("（")
            If (index > -1) Then
                If (firstIndexOfKakko = -1 OrElse index < firstIndexOfKakko) Then
                    firstIndexOfKakko = index
                End If
            End If
            index = keisanshiki.IndexOf("）")
            If (index > -1) Then
                If (firstIndexOfKakko = -1 OrElse index < firstIndexOfKakko) Then
                    firstIndexOfKakko = index
                End If
            End If
            If (firstIndexOfKakko > -1) Then
                Dim str1 As String = keisanshiki.Substring(0, firstIndexOfKakko).Trim
                Dim str2 As String = keisanshiki.Substring(firstIndexOfKakko, 1).Trim
                If (str1 <> "") Then
                    keisanList.Add(str1)
                End If
                If (str2 <> "") Then
                    keisanList.Add(str2)
                End If

                ' Everything up to and including the symbol is consumed, so the text shrinks on
                ' every pass and the loop ends.
                keisanshiki = keisanshiki.Substring(firstIndexOfKakko + 1).Trim
            Else
                If (keisanshiki = "") Then
                    Exit While
                Else
                    keisanList.Add(keisanshiki)
                    Exit While
                End If
            End If
        End While
        ' Always returns True; malformed input surfaces only as exceptions during evaluation.
        Return True
    End Function

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Try
            ' Form3 is shown through its default instance as a modal dialog, so this form waits
            ' until it closes.
            Form3.ShowDialog()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub
End Class
