' Turns a formula kept in My.Settings.Keisansiki into a token list, evaluates that list with the
' values passed in for its named variables, and adds rows to the レース予想購入馬券情報 table.
' GetKeisansikiList fills the form's keisanList once. Each GetSisuu call works on a clone of
' keisanList, so evaluation never changes the shared token list. Evaluation reduces innermost
' brackets first by recursion, then × and ÷, then ＋ and －, each left to right. The three
' AddRowBakenKounyuu* builders turn selected rows into single numbers, pairs or triples and pass
' each one to AddRowBakenKounyuu, which skips combinations already present.
Imports System.Data.OleDb
Imports System.Runtime.InteropServices

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' In a copy of keisanList, each token that names one of the eight variables is replaced with
    ''' the matching argument. The list-based overload then reduces the copy to one value. Tokens
    ''' that match no case, such as literal numbers and operators, stay as text. GetKeisansikiList
    ''' must have filled keisanList first.
    ''' </summary>
    Private Function GetSisuu(decUmaSyoukin As Decimal, intUmaNenrei As Integer, intUmaSyussouCount As Integer, dblUmaSyouritsu As Double, dblUmaRentairitsu As Double, intKisyuSyussouCount As Integer, dblKisyuSyouritsu As Double, dblKisyuRentairitsu As Double) As Double

        ' The clone keeps keisanList as the template for the next call, because evaluation
        ' overwrites and removes items in the list it is given.
        Dim list As ArrayList = DirectCast(keisanList.Clone, ArrayList)

        For i As Integer = 0 To list.Count - 1
            Dim strItem As String = list(i).ToString

            Select Case strItem
                Case "獲得賞金"
                    list(i) = decUmaSyoukin
                    DataSetUtil.ConsoleWriteProcessTime("獲得賞金 " & list(i))
                Case "年齢"
                    list(i) = intUmaNenrei
                    DataSetUtil.ConsoleWriteProcessTime("年齢 " & list(i))
                Case "出走回数"
                    list(i) = intUmaSyussouCount
                    DataSetUtil.ConsoleWriteProcessTime("出走回数 " & list(i))
                Case "勝率"
                    list(i) = dblUmaSyouritsu
                    DataSetUtil.ConsoleWriteProcessTime("勝率 " & list(i))
                Case "連対率"
                    list(i) = dblUmaRentairitsu
                    DataSetUtil.ConsoleWriteProcessTime("連対率　" & list(i))
                Case "騎手出走回数"
                    list(i) = intKisyuSyussouCount
                    DataSetUtil.ConsoleWriteProcessTime("騎手出走回数 " & list(i))
                Case "騎手勝率"
                    list(i) = dblKisyuSyouritsu
                    DataSetUtil.ConsoleWriteProcessTime("騎手勝率 " & list(i))
                Case "騎手連対率"
                    list(i) = dblKisyuRentairitsu
                    DataSetUtil.ConsoleWriteProcessTime("騎手連対率 " & list(i))
            End Select
        Next


        ' The list is passed ByRef and shrinks in place. After evaluation it holds only the
        ' result, which is stored at index 0 and returned as Double.
        list(0) = GetSisuu(list, decUmaSyoukin, intUmaNenrei, intUmaSyussouCount, dblUmaSyouritsu, dblUmaRentairitsu, intKisyuSyussouCount, dblKisyuSyouritsu, dblKisyuRentairitsu)

        Return list(0)
    End Function

    ''' <summary>
    ''' Reduces a token list in place to one value in three passes: bracket groups, then × and ÷,
    ''' then ＋ and －. Each pass restarts its scan from the front after every single reduction, so
    ''' operators of equal rank apply left to right. For [2, ＋, 3, ×, 4] the second pass gives [2,
    ''' ＋, 12] and the third gives [14]. The value arguments are only handed on to the recursive
    ''' call for bracket contents.
    ''' </summary>
    Private Function GetSisuu(ByRef list As ArrayList, decUmaSyoukin As Decimal, intUmaNenrei As Integer, intUmaSyussouCount As Integer, dblUmaSyouritsu As Double, dblUmaRentairitsu As Double, intKisyuSyussouCount As Integer, dblKisyuSyouritsu As Double, dblKisyuRentairitsu As Double) As Double

        ' isDo tells DebugSisuuList whether to print. It starts True so the input is logged once,
        ' and it is set True again only after a reduction, so each changed list is printed once.
        Dim isDo As Boolean = True
        While True
            DebugSisuuList(list, isDo)
            isDo = False

            Dim open1 As Integer = -1
            Dim close1 As Integer = -1

            ' Each （ resets open1 and clears close1, and close1 keeps only the first ） after it.
            ' The result is the last opening bracket and its nearest closing one, which is always
            ' an innermost pair with no brackets between.
            For i As Integer = 0 To list.Count - 1
                Dim strItem As String = list(i).ToString

                Select Case strItem
                    Case "（" : open1 = i : close1 = -1
                    Case "）" : If close1 = -1 Then close1 = i
                End Select
            Next

            ' An opening bracket with no closing one after it stops evaluation with an exception.
            ' A ） with no （ anywhere stays in the list as an ordinary token.
            If open1 > -1 Then
                If close1 > -1 Then

                    Dim subList As New ArrayList

                    ' Only the tokens strictly between the brackets are copied, so the recursive
                    ' call sees a bracket-free list such as b ＋ c.
                    For i As Integer = open1 + 1 To close1 - 1
                        Try
                            subList.Add(list(i))
                        Catch ex As Exception
                            DebugUtil.CatchException(ex)
                            Throw ex
                        End Try
                    Next

                    subList(0) = GetSisuu(subList, decUmaSyoukin, intUmaNenrei, intUmaSyussouCount, dblUmaSyouritsu, dblUmaRentairitsu, intKisyuSyussouCount, dblKisyuSyouritsu, dblKisyuRentairitsu)

                    ' Removing from the highest index down keeps the lower indices valid. For [a,
                    ' ×, （, b, ＋, c, ）] with open1 2 and close1 6, indices 6 to 3 go, and the （ at
                    ' 2 is then overwritten with the bracket's value, giving [a, ×, value].
                    For i As Integer = close1 To open1 + 1 Step -1
                        list.RemoveAt(i)
                    Next
                    list(open1) = subList(0)

                    isDo = True
                    Continue While
                Else
                    'エラー
                    Throw New Exception("括弧の入力形式に誤りがあります")
                End If
            Else
                Exit While
            End If
        End While


        ' Each scan applies the first × or ÷ it meets to its neighbours, puts the result where the
        ' left operand was, deletes the operator and the right operand, and then rescans. The pass
        ' ends when a full scan finds none.
        While True
            DebugSisuuList(list, isDo)
            isDo = False
            For i As Integer = 0 To list.Count - 1
                Dim strItem As String = list(i).ToString

                Select Case strItem
                    Case "×"
                        DataSetUtil.ConsoleWriteProcessTime(list(i - 1) & "×" & list(i + 1))
                        ' The operands are Object values, so late binding works out the product
                        ' and reads numeric text such as "2" as a number. Removing i + 1 before i
                        ' keeps index i on the operator when it is removed.
                        list(i - 1) = list(i - 1) * list(i + 1)
                        list.RemoveAt(i + 1)
                        list.RemoveAt(i)
                        DataSetUtil.ConsoleWriteProcessTime("＝" & list(i - 1))
                        isDo = True
                        Continue While
                    Case "÷"
                        DataSetUtil.ConsoleWriteProcessTime(list(i - 1) & "÷" & list(i + 1))
                        list(i - 1) = list(i - 1) / list(i + 1)
                        list.RemoveAt(i + 1)
                        list.RemoveAt(i)
                        DataSetUtil.ConsoleWriteProcessTime("＝" & list(i - 1))
                        isDo = True
                        Continue While
                End Select
            Next
            Exit While
        End While

        ' Uses the same scheme as the pass above for ＋ and －. It runs only after every × and ÷ is
        ' gone, which gives them lower precedence: 10 － 2 ＋ 3 becomes 8 ＋ 3 and then 11.
        While True
            DebugSisuuList(list, isDo)
            isDo = False
            For i As Integer = 0 To list.Count - 1
                Dim strItem As String = list(i).ToString

                Select Case strItem
                    Case "＋"
                        DataSetUtil.ConsoleWriteProcessTime(list(i - 1) & "＋" & list(i + 1))
                        ' Numbers written in the formula are still text here, and + on two texts
                        ' would join them ("1＋1" gives "11"), so both sides are taken as numbers.
                        list(i - 1) = CDbl(list(i - 1)) + CDbl(list(i + 1))
                        list.RemoveAt(i + 1)
                        list.RemoveAt(i)
                        DataSetUtil.ConsoleWriteProcessTime("＝" & list(i - 1))
                        isDo = True
                        Continue While
                    Case "－"
                        DataSetUtil.ConsoleWriteProcessTime(list(i - 1) & "－" & list(i + 1))
                        list(i - 1) = list(i - 1) - list(i + 1)
                        list.RemoveAt(i + 1)
                        list.RemoveAt(i)
                        DataSetUtil.ConsoleWriteProcessTime("＝" & list(i - 1))
                        isDo = True
                        Continue While
                End Select
            Next
            Exit While
        End While

        DataSetUtil.ConsoleWriteProcessTime("小計計算 " & list(0))
        ' For a well-formed formula only one token remains here, and the caller also stores this
        ' value back into its own list.
        Return list(0)

    End Function

    ''' <summary>
    ''' Prints the tokens joined by single spaces, but only when the list exists and isDo is True.
    ''' The For Each converts each item to String, so numbers print in their default text form.
    ''' </summary>
    Private Sub DebugSisuuList(list As ArrayList, isDo As Boolean)
        If Not list Is Nothing Then
            If isDo Then
                Dim strList As String = ""
                For Each val As String In list
                    strList += val + " "
                Next
                DataSetUtil.ConsoleWriteProcessTime(strList.Trim)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Splits the formula into operand and symbol tokens and appends them to keisanList. It never
    ''' clears keisanList, so a second call adds a second copy after the first. It returns True in
    ''' every case.
    ''' </summary>
    Private Function GetKeisansikiList() As Boolean
        Dim strKeisansiki As String = My.Settings.Keisansiki.Trim
        ' ASCII operators and brackets are mapped to full-width forms first. The tokenizer below
        ' and the evaluation in GetSisuu then only need to recognise one form of each symbol.
        strKeisansiki = strKeisansiki.Replace("+", "＋")
        strKeisansiki = strKeisansiki.Replace("-", "－")
        strKeisansiki = strKeisansiki.Replace("*", "×")
        strKeisansiki = strKeisansiki.Replace("/", "÷")

        strKeisansiki = strKeisansiki.Replace("(", "（")
        strKeisansiki = strKeisansiki.Replace(")", "）")

        Dim close1 As Integer = -1

        ' Each round finds the earliest of the six symbols. close1 takes the smallest index that
        ' IndexOf did not report as -1, and stays -1 when none remain.
        While True
            close1 = -1
            Dim plus As Integer = strKeisansiki.IndexOf("＋")
            If plus > -1 Then
                If close1 = -1 OrElse close1 > plus Then
                    close1 = plus
                End If
            End If
            Dim minus As Integer = strKeisansiki.IndexOf("－")
            If minus > -1 Then
                If close1 = -1 OrElse close1 > minus Then
                    close1 = minus
                End If
            End If
            Dim multiply As Integer = strKeisansiki.IndexOf("×")
            If multiply > -1 Then
                If close1 = -1 OrElse close1 > multiply Then
                    close1 = multiply
                End If
            End If
            Dim divide As Integer = strKeisansiki.IndexOf("÷")
            If divide > -1 Then
                If close1 = -1 OrElse close1 > divide Then
                    close1 = divide
                End If
            End If
            Dim bracketopen As Integer = strKeisansiki.IndexOf("（")
            If bracketopen > -1 Then
                If close1 = -1 OrElse close1 > bracketopen Then
                    close1 = bracketopen
                End If
            End If
            Dim bracketclose As Integer = strKeisansiki.IndexOf("）")
            If bracketclose > -1 Then
                If close1 = -1 OrElse close1 > bracketclose Then
                    close1 = bracketclose
                End If
            End If

            ' Text before the symbol, trimmed, becomes an operand token if it is not empty, and
            ' the symbol becomes its own token. 獲得賞金×2＋（勝率－0.1） yields 獲得賞金, ×, 2, ＋, （, 勝率, －,
            ' 0.1, ）, and the empty text between ＋ and （ is skipped.
            If close1 > -1 Then
                Dim val1 As String = strKeisansiki.Substring(0, close1).Trim
                Dim val2 As String = strKeisansiki.Substring(close1, 1).Trim

                If val1 <> "" Then
                    keisanList.Add(val1)
                End If
                If val2 <> "" Then
                    keisanList.Add(val2)
                End If

                strKeisansiki = strKeisansiki.Substring(close1 + 1).Trim
            Else
                ' With no symbols left, any remaining text is the last operand. An empty remainder
                ' means the formula was empty or ended with a symbol.
                If strKeisansiki = "" Then
                    Exit While
                Else
                    keisanList.Add(strKeisansiki)
                    Exit While
                End If
            End If
        End While

        For Each lst As String In keisanList
            DataSetUtil.ConsoleWriteProcessTime(lst)
        Next

        Return True
    End Function
    ''' <summary>
    ''' Builds three-number combinations from one number in a row of dv and two different numbers
    ''' from rows of dv2, with all three distinct. The number is read from column 5 when isUmaban is
    ''' True and from column 4 otherwise. Integer.Parse throws FormatException on a cell that is not
    ''' an integer.
    ''' </summary>
    Private Sub AddRowBakenKounyuuBox3(ByVal dv As DataView, ByVal dv2 As DataView, ByVal raceId As String, ByVal strDate As String, ByVal strPlace As String, ByVal strRaceName As String, ByVal strBunrui As String, ByVal isUmaban As Boolean, ByVal isTan As Boolean)
        Dim iTani As Integer
        If isUmaban Then
            iTani = 5
        Else
            iTani = 4
        End If
        For Each drv As DataRowView In dv
            Dim kumiban As Integer = Integer.Parse(drv(iTani).ToString)
            For Each drv2 As DataRowView In dv2
                Dim kumiban2 As Integer = Integer.Parse(drv2(iTani).ToString)
                If kumiban <> kumiban2 Then
                    ' dv2 is walked twice, so every ordered pair of its rows is tried. With dv {1}
                    ' and dv2 {1, 2, 3}, the candidates are 1,2,3 and 1,3,2.
                    For Each drv3 As DataRowView In dv2
                        Dim kumiban3 As Integer = Integer.Parse(drv3(iTani).ToString)
                        If kumiban <> kumiban3 AndAlso kumiban2 <> kumiban3 Then
                            Dim strKumiban As String
                            ' When isTan is False, three compare-and-swap steps sort the numbers
                            ' ascending. Every ordering of the same numbers then gives one string,
                            ' and AddRowBakenKounyuu drops the repeats. For 5,3,1 the steps give
                            ' 5,1,3, then 1,5,3, then 1,3,5.
                            If isTan = False Then
                                Dim i1 As Integer = kumiban
                                Dim i2 As Integer = kumiban2
                                Dim i3 As Integer = kumiban3
                                If i2 > i3 Then
                                    Dim it As Integer = i3
                                    i3 = i2
                                    i2 = it
                                End If
                                If i1 > i2 Then
                                    Dim it As Integer = i2
                                    i2 = i1
                                    i1 = it
                                End If
                                If i2 > i3 Then
                                    Dim it As Integer = i3
                                    i3 = i2
                                    i2 = it
                                End If

                                strKumiban = i1 & "-" & i2 & "-" & i3
                            Else
                                ' Order is kept as drawn, so 1-2-3 and 1-3-2 become separate rows.
                                strKumiban = kumiban & "-" & kumiban2 & "-" & kumiban3
                            End If
                            AddRowBakenKounyuu(raceId, strDate, strPlace, strRaceName, strBunrui, strKumiban)
                        End If
                    Next
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Builds pairs from one number in dv and a different number in dv2, read from the same column
    ''' as in AddRowBakenKounyuuBox3. When isTan is False the smaller number goes first, so dv {5}
    ''' with dv2 {2} gives 2-5. When isTan is True the dv number always comes first.
    ''' </summary>
    Private Sub AddRowBakenKounyuuBox(ByVal dv As DataView, ByVal dv2 As DataView, ByVal raceId As String, ByVal strDate As String, ByVal strPlace As String, ByVal strRaceName As String, ByVal strBunrui As String, ByVal isUmaban As Boolean, ByVal isTan As Boolean)
        Dim iTani As Integer
        If isUmaban Then
            iTani = 5
        Else
            iTani = 4
        End If
        For Each drv As DataRowView In dv
            Dim kumiban As Integer = Integer.Parse(drv(iTani).ToString)
            For Each drv2 As DataRowView In dv2
                Dim kumiban2 As Integer = Integer.Parse(drv2(iTani).ToString)
                If kumiban <> kumiban2 Then
                    Dim strKumiban As String
                    If isTan = False Then
                        If kumiban <= kumiban2 Then
                            strKumiban = kumiban & "-" & kumiban2
                        Else
                            strKumiban = kumiban2 & "-" & kumiban
                        End If
                    Else
                        strKumiban = kumiban & "-" & kumiban2
                    End If
                    AddRowBakenKounyuu(raceId, strDate, strPlace, strRaceName, strBunrui, strKumiban)
                End If
            Next
        Next
    End Sub
    ''' <summary>
    ''' Adds one row for each row of dv, using that row's column 5 or column 4 text directly as the
    ''' combination, with no parsing or reordering.
    ''' </summary>
    Private Sub AddRowBakenKounyuuSingle(ByVal dv As DataView, ByVal raceId As String, ByVal strDate As String, ByVal strPlace As String, ByVal strRaceName As String, ByVal strBunrui As String, ByVal isUmaban As Boolean)
        Dim iTani As Integer
        If isUmaban Then
            iTani = 5
        Else
            iTani = 4
        End If
        Dim strKumiban As String
        For Each drv As DataRowView In dv
            strKumiban = drv(iTani).ToString
            AddRowBakenKounyuu(raceId, strDate, strPlace, strRaceName, strBunrui, strKumiban)
        Next
    End Sub
    ''' <summary>
    ''' Adds one row unless a current row already has the same レース番号, 分類 and 組番. The date, place and
    ''' race name do not count toward the match.
    ''' </summary>
    Private Sub AddRowBakenKounyuu(ByVal raceId As String, ByVal strDate As String, ByVal strPlace As String, ByVal strRaceName As String, ByVal strBunrui As String, ByVal strKumiban As String)
        Try
            ' Each value sits inside single quotes in the row filter and is compared as text. A
            ' combination must therefore be written exactly the same way, such as 1-2-3, to be
            ' found as a duplicate.
            Using dv As New DataView(レース予想購入馬券情報, "レース番号 = '" & EscapeFilterValue(raceId) & "' AND 分類 = '" & EscapeFilterValue(strBunrui) & "' AND 組番 = '" & EscapeFilterValue(strKumiban) & "'", "", DataViewRowState.CurrentRows)
                If dv.Count > 0 Then
                    Return
                End If
            End Using
        Catch ex As Exception
            DebugUtil.CatchException(ex)
            Throw ex
        Finally

        End Try

        ' Rows.Add takes its values by position, so they fill the table's columns in the order of
        ' this method's parameters.
        ConsoleWriteProcessTime("レース予想購入馬券情報 START " + raceId + " " + strBunrui + " " + strKumiban)
        レース予想購入馬券情報.Rows.Add(raceId, strDate, strPlace, strRaceName, strBunrui, strKumiban)
        ConsoleWriteProcessTime("レース予想購入馬券情報 END")

    End Sub

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted filter literal: a'b becomes
    ''' a''b, which the filter reads back as a'b. Nothing is returned as Nothing, and concatenating
    ''' Nothing into the filter adds empty text.
    ''' </summary>
    Private Shared Function EscapeFilterValue(ByVal value As String) As String
        If value Is Nothing Then
            Return value
        End If
        Return value.Replace("'", "''")
    End Function

End Class
