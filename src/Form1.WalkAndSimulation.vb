' Walks nested URL lists one entry at a time and, separately, turns past-race tables into per-race
' index, ranking and bet tables. DoNext2UpdateCheck moves the deepest active cursor among
' currentIndex, currentIndex2 and currentIndex3, saves it to My.Settings and hands the next URL to
' DoUrl; it returns True only once userList is used up and both timers are stopped.
' DoNext2YosouKeisan goes through the races in the TargetFrom to TargetTo range in race-number
' order. For each race it fills a runner detail table with an index from GetSisuu, ranks runners
' and then frames by that index, and adds bet and payout rows when payout data exists, with each
' stage switched on by its own setting. Both methods show progress in the form title from
' currentIndex and maxCount, and the calculation writes its results through WriteDataTable2 and
' WriteXmlData2 only after the last race.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Advances the deepest list that is still active and starts loading its next URL. userList3 is
    ''' used while currentIndex2 is past -1, else userList2, else userList. Returns False as soon as
    ''' DoUrl has been called. Returns True only after userList is exhausted and the closing block
    ''' has run. An entry whose first comma field is empty is skipped by looping back to the label
    ''' instead of returning.
    ''' </summary>
    Private Function DoNext2UpdateCheck() As Boolean

    ' Each pass through this label moves exactly one cursor by one. The loop therefore ends either
    ' at a non-empty URL or when userList runs out.
    Donext2UpdateStart:

        'マルチでURLを拾ってる場合に中断されたところから始める用
        If currentIndex > -1 AndAlso currentIndex2 > -1 AndAlso userList3 IsNot Nothing Then
            ' currentIndex3 is not reset in this branch. The level-2 branch sets it to -1, so the
            ' first pass over a newly set userList3 reads entry 0.
            currentIndex3 += 1

            ConsoleWriteProcessTime2("URL3 " & currentIndex3)

            ' The cursor is saved right after it moves, so the stored value is the entry about to
            ' be loaded.
            My.Settings.currentIndex3 = currentIndex3
            My.Settings.Save()

            ' WriteUserInfo gets False on every step and True only once, in the closing block.
            WriteUserInfo(False)

            ' Example: with three entries and currentIndex3 moved to 3, this test fails and
            ' userList3 is cleared. The next pass then takes the level-2 branch if userList2 is
            ' still set.
            If userList3.Length > currentIndex3 Then

                'フォーム反映
                Me.Text = String.Format(ME_TEXT, currentIndex + 1, maxCount) & " [" & currentIndex2 + 1 & "/" & userList2.Length & "] [" & currentIndex3 + 1 & "/" & userList3.Length & "]"

                Ninsyou3()

                isStart = True

                ' Only the text before the first comma is used as the URL; a line with no comma is
                ' used whole. An entry such as ",x" gives an empty string and is skipped by the
                ' loop.
                readerUrl = userList3(currentIndex3).Split(","c)(0)
                If readerUrl <> "" Then
                    '読み込み開始
                    DoUrl(readerUrl)

                    ' False means a load has been started. Nothing further runs for this step.
                    Return False
                End If
            Else
                '最終レースだったらぬるい処理
                userList3 = Nothing
            End If

        ElseIf currentIndex > -1 AndAlso userList2 IsNot Nothing Then

            '2つめ
            currentIndex2 += 1
            ' Resetting currentIndex3 to -1 makes the next level-3 pass start at entry 0 of
            ' whatever userList3 is set then.
            currentIndex3 = -1

            ConsoleWriteProcessTime2("URL2 " & currentIndex2)

            My.Settings.currentIndex2 = currentIndex2
            My.Settings.Save()

            WriteUserInfo(False)

            If userList2.Length > currentIndex2 Then

                'フォーム反映
                Me.Text = String.Format(ME_TEXT, currentIndex + 1, maxCount) & " [" & currentIndex2 + 1 & "/" & userList2.Length & "]"

                Ninsyou3()

                isStart = True

                readerUrl = userList2(currentIndex2).Split(","c)(0)
                If readerUrl <> "" Then
                    '読み込み開始
                    DoUrl(readerUrl)

                    Return False
                End If
            Else
                '最終レースだったらぬるい処理
                userList2 = Nothing
            End If
        Else

            ' This branch runs when currentIndex is still -1 or no sub-list is set. After a reset
            ' to -1, its first pass moves to entry 0.
            currentIndex += 1
            ' Setting currentIndex2 back to -1 keeps the level-3 branch closed until level 2 has
            ' advanced again, even if userList3 is still set.
            currentIndex2 = -1

            ConsoleWriteProcessTime2("URL1 " & currentIndex)

            My.Settings.currentIndex = currentIndex
            My.Settings.Save()

            WriteUserInfo(False)

            ' When userList is exhausted, control goes straight to the closing block instead of
            ' looping. This is the only path that returns True.
            If userList.Length > currentIndex Then
                'フォーム反映
                Me.Text = String.Format(ME_TEXT, currentIndex + 1, maxCount)
                Ninsyou3()

                isStart = True

                readerUrl = userList(currentIndex).Split(","c)(0)
                If readerUrl <> "" Then
                    '読み込み開始
                    DoUrl(readerUrl)

                    Return False
                End If
            Else
                '最終レースだったらぬるい処理
                GoTo Donext2yosoukeisan
            End If

        End If

        ' Reached after an empty URL or an exhausted sub-list, so the next cursor is advanced in
        ' the same call.
        GoTo Donext2UpdateStart

    Donext2yosoukeisan:

        ' Disabling both timers stops their Tick events until something enables them again.
        Timer1.Enabled = False
        Timer2.Enabled = False

        ' Only currentIndex is reset in the settings. currentIndex2 and currentIndex3 keep their
        ' last saved values.
        My.Settings.currentIndex = -1
        My.Settings.Save()

        WriteUserInfo(True)

        Return True

    End Function

    ''' <summary>
    ''' Builds the prediction tables race by race, and each stage reads what the stage before it
    ''' added for the same race. The simple ranking reads the detail rows, the frame step reads the
    ''' simple rows, and the bets read both ranked tables. Parse failures and other exceptions are
    ''' rethrown up to the outer Catch, which logs them. The run then stops there without calling
    ''' the two writers.
    ''' </summary>
    Private Function DoNext2YosouKeisan() As Boolean

        ' Rows left in DataSet2 from an earlier run are removed before anything is computed.
        DataSetUtil.ClearAllTableRows(DataSet2)

        ' keisanList and the four cumulative counters start fresh on every run, before
        ' GetKeisansikiList is called.
        keisanList = New ArrayList

        'ラクした時用
        decRuikeiKounyuuKaisuu = 0
        decRuikeiGoukeiKingaku = 0
        intRuikeiYosouCount = 0
        intRuikeiAtariCount = 0

        Try

            GetKeisansikiList()

            'レースをループ
            Dim fromDay As String = My.Settings.TargetFrom.ToString("yyyyMMdd")
            ' The upper bound is the day after TargetTo and is exclusive, compared as text against
            ' レース番号. A race number whose text begins with TargetTo's yyyyMMdd sorts above that
            ' eight-digit prefix alone and below the next day's prefix, so the whole last day is
            ' included.
            Dim toDay As String = My.Settings.TargetTo.AddDays(1).ToString("yyyyMMdd")
            ' Sorting by レース番号 ascending fixes the processing order, and index counts races from 1
            ' in that order.
            Using dv As New DataView(過去レース概要情報, "レース番号 >= '" & fromDay & "' AND レース番号 < '" & toDay & "'", "レース番号 ASC", DataViewRowState.CurrentRows)

                Dim index As Integer = 0

                For Each drv As DataRowView In dv
                    index += 1

                    ConsoleWriteProcessTime2("レース予想情報_レース単位_計算 START " & index)

                    ' Columns 0, 2, 3 and 4 of the overview row are copied into every output row
                    ' made for this race.
                    Dim currentRaceBango As String = drv(0).ToString
                    Dim currentRaceDate As String = drv(2).ToString
                    Dim currentRaceKeibajyou As String = drv(3).ToString
                    Dim currentRaceName As String = drv(4).ToString
                    Dim raceSkip As Boolean = False

                    ' NGRaceList is split on carriage returns only, and Trim then removes the line
                    ' feed of a CRLF pair. Blank entries are ignored because Contains with an
                    ' empty string would match every race name.
                    For Each race As String In NGRaceList.Split(ControlChars.Cr)
                        Dim ngRace As String = race.Trim
                        If Not String.IsNullOrEmpty(ngRace) AndAlso currentRaceName.Contains(ngRace) Then
                            raceSkip = True
                            Exit For
                        End If
                    Next

                    If raceSkip = True Then
                        ' A race that is skipped jumps past every stage, including the title
                        ' update below.
                        GoTo NEXT_NEXT
                    End If


                    ' index also counts skipped races, so the bracket shows the position within
                    ' dv.Count, not among the races actually processed.
                    Me.Text = String.Format(ME_TEXT, currentIndex + 1, maxCount) & " [" & index & "/" & dv.Count & "]"
                    ' DoEvents lets queued window messages, such as the repaint for the new title,
                    ' run during this long loop.
                    System.Windows.Forms.Application.DoEvents()

                    Try

                        If My.Settings.レース予想情報_馬番単位詳細 = True Then
                            ' Runners come from 競走馬出走時情報 for this race. Columns 2 to 7 are
                            ' converted with Parse, so a non-numeric value there throws, and the
                            ' rethrowing handlers end the whole run.
                            Using dv2 As New DataView(競走馬出走時情報, "レース番号 = '" & currentRaceBango & "'", "", DataViewRowState.CurrentRows)

                                For Each drv2 As DataRowView In dv2

                                    Dim currentName As String = drv2(1).ToString
                                    Dim currentNenrei As Integer = Integer.Parse(drv2(2))
                                    Dim currentGender As String = drv2(3).ToString
                                    Dim currentSyoukin As Decimal = Decimal.Parse(drv2(4))
                                    Dim currentSyussouCount As Integer = Integer.Parse(drv2(5))
                                    Dim currentSyouritsu As Double = Double.Parse(drv2(6))
                                    Dim currentRentairitsu As Double = Double.Parse(drv2(7))

                                    ' The jockey figures default to 0. They keep that value when
                                    ' no 騎手最新情報 row matches the jockey name, or when no past entry
                                    ' supplies a name to look up.
                                    Dim kisyuSyussouCount As Integer = 0
                                    Dim kisyuSyouritsu As Double = 0
                                    Dim kisyuRentairitsu As Double = 0

                                    Dim currentJockeyName As String = ""
                                    Dim currentWakuban As String = ""
                                    Dim currentUmaban As String = ""

                                    Try

                                        Using dv3 As New DataView(過去レース出走表情報, _
                                                                  "レース番号 = '" & currentRaceBango & "'" & _
                                                                  " AND 馬名 = '" & currentName & "'", _
                                                                  "", DataViewRowState.CurrentRows)

                                            ' With no past entry for this horse in this race, the
                                            ' jockey name, 枠番 and 馬番 stay empty, and the
                                            ' empty 馬番 later gives an index of 0. When several
                                            ' rows match, only the first is used.
                                            If dv3.Count > 0 Then
                                                currentJockeyName = dv3(0)(2).ToString
                                                currentWakuban = dv3(0)(3).ToString
                                                currentUmaban = dv3(0)(4).ToString

                                                Try

                                                    ' Only the first matching jockey row is read. Its
                                                    ' columns 1 to 3 become kisyuSyussouCount,
                                                    ' kisyuSyouritsu and kisyuRentairitsu for GetSisuu.
                                                    Using dv4 As New DataView(騎手最新情報, "騎手名 = '" & currentJockeyName & "'", "", DataViewRowState.CurrentRows)

                                                        If dv4.Count > 0 Then
                                                            Dim dr4 As DataRow = dv4(0).Row
                                                            kisyuSyussouCount = Integer.Parse(dr4(1))
                                                            kisyuSyouritsu = Double.Parse(dr4(2))
                                                            kisyuRentairitsu = Double.Parse(dr4(3))
                                                        End If

                                                    End Using
                                                Catch ex As Exception
                                                    ' Every handler in this method logs through
                                                    ' DebugUtil.CatchException and rethrows. An error
                                                    ' deep inside is therefore logged once at each
                                                    ' enclosing level before it reaches the outer Catch.
                                                    DebugUtil.CatchException(ex)
                                                    Throw ex
                                                Finally
                                                End Try


                                            End If

                                        End Using
                                    Catch ex As Exception
                                        DebugUtil.CatchException(ex)
                                        Throw ex
                                    Finally
                                    End Try

                                    'ここでレースの出走感が発生している場合
                                    Dim currentSisuu As Double

                                    ' Runners whose 馬番 is not numeric still get a detail row,
                                    ' with index 0 and empty rank columns. The ranking step below
                                    ' skips them by the same IsNumeric test.
                                    If Not IsNumeric(currentUmaban) Then
                                        'ここで気まぐれで回収率を小さくしたい場合は 0 じゃないものをいれる
                                        currentSisuu = 0
                                    Else
                                        '算式を出してしまう
                                        currentSisuu = Me.GetSisuu(currentSyoukin, _
                                                                   currentNenrei, _
                                                                   currentSyussouCount, _
                                                                   currentSyouritsu, _
                                                                   currentRentairitsu, _
                                                                   kisyuSyussouCount, _
                                                                   kisyuSyouritsu, _
                                                                   kisyuRentairitsu)
                                    End If

                                    ' The detail row stores the index in column 17, which the
                                    ' ranking step reads back. It also stores two empty strings in
                                    ' columns 18 and 19, which that step overwrites with the
                                    ' ranks.
                                    ConsoleWriteProcessTime("レース予想情報_馬番単位詳細 START " & currentRaceBango & " " & currentUmaban)
                                    レース予想情報_馬番単位詳細.Rows.Add(currentRaceBango, _
                                                                         currentRaceDate, _
                                                                         currentRaceKeibajyou, _
                                                                         currentRaceName, _
                                                                         currentWakuban, _
                                                                         currentUmaban, _
                                                                         currentName, _
                                                                         currentNenrei, _
                                                                         currentGender, _
                                                                         currentSyoukin, _
                                                                         currentSyussouCount, _
                                                                         currentSyouritsu, _
                                                                         currentRentairitsu, _
                                                                         currentJockeyName, _
                                                                         kisyuSyussouCount, _
                                                                         kisyuSyouritsu, _
                                                                         kisyuRentairitsu, _
                                                                         currentSisuu, _
                                                                         "", _
                                                                         "")
                                    ConsoleWriteProcessTime("レース予想情報_馬番単位詳細 END")

                                Next

                            End Using

                        End If

                    Catch ex As Exception
                        DebugUtil.CatchException(ex)
                        Throw ex
                    Finally
                    End Try

                    ' previousSisuu holds the index of the previously ranked entry, and NaN means there
                    ' is none yet. It is set back to NaN before the frame ranking.
                    Dim previousSisuu As Double = Double.NaN

                    Try

                        'レース予想情報_馬番単位
                        If My.Settings.レース予想情報_馬番単位簡易 = True Then
                            ' Ranks this race's detail rows by 指数, highest first. Only runners
                            ' that receive a pickup or axis rank produce a simple row.
                            Using dv2 As New DataView(レース予想情報_馬番単位詳細, "レース番号 = '" & currentRaceBango & "'", "指数 DESC", DataViewRowState.CurrentRows)

                                Dim count As Integer = 0

                                For Each drv2 As DataRowView In dv2

                                    Dim currentWakuban As String = drv2(4).ToString
                                    Dim currentUmaban As String = drv2(5).ToString

                                    '指数が出走取消とか中止だったらさいしょからskip
                                    If Not IsNumeric(currentUmaban) Then
                                        GoTo NEXT_UNSHOU
                                    End If

                                    ' count includes only runners with a numeric 馬番, so a
                                    ' scratched runner does not use up a rank.
                                    count += 1

                                    Dim sisuu As Double = CDbl(drv2(17).ToString)

                                    Dim pickupRank As String = ""    'それ以上の指数の連中は 2 になる
                                    Dim jikuRank As String = ""    'それ以上の指数の連中は 2 になる

                                    ' Ranks are the position by index. With UmabanPickupCount 3
                                    ' and UmabanJikuCount 1, the top runner gets "1" in both
                                    ' columns, and the second and third get only the pickup ranks
                                    ' "2" and "3". The runner just beyond a limit also gets its rank
                                    ' when the previous index is within UmabanYuragiRate percent of
                                    ' its own. The integer count becomes the rank text through
                                    ' implicit conversion.
                                    If count <= My.Settings.UmabanPickupCount Then
                                        pickupRank = count
                                    ElseIf count - 1 <= My.Settings.UmabanPickupCount AndAlso _
                                        Not Double.IsNaN(previousSisuu) AndAlso _
                                        previousSisuu <= sisuu * (My.Settings.UmabanYuragiRate + 100) / 100 Then
                                        ' Example: with a limit of 3 and a rate of 5, a fourth
                                        ' runner at 100 after a third at 104 gets "4", since 104
                                        ' is at most 105. A fifth runner can never qualify through
                                        ' this branch, because its count - 1 is 4.
                                        pickupRank = count
                                    End If

                                    If count <= My.Settings.UmabanJikuCount Then
                                        jikuRank = count
                                    ElseIf count - 1 <= My.Settings.UmabanJikuCount AndAlso _
                                        Not Double.IsNaN(previousSisuu) AndAlso _
                                        previousSisuu <= sisuu * (My.Settings.UmabanYuragiRate + 100) / 100 Then
                                        jikuRank = count
                                    End If

                                    If pickupRank = "" AndAlso _
                                        jikuRank = "" Then
                                        ' The loop stops at the first runner with neither rank.
                                        ' Every later runner has a higher count, so it fails both
                                        ' the limit test and the count - 1 test as well.
                                        Exit For
                                    End If

                                    ' Because of the exit above, every runner that reaches this
                                    ' line has a rank. previousSisuu therefore always refers to
                                    ' the last ranked runner.
                                    previousSisuu = sisuu

                                    ' The ranks are also written back into the detail row, so the
                                    ' detail table carries the same pickup and axis ranks as the
                                    ' simple table.
                                    drv2.Row(18) = pickupRank
                                    drv2.Row(19) = jikuRank

                                    ConsoleWriteProcessTime("レース予想情報_馬番単位簡易 START " & currentRaceBango & " " & currentUmaban)
                                    レース予想情報_馬番単位簡易.Rows.Add(currentRaceBango, _
                                                                         currentRaceDate, _
                                                                         currentRaceKeibajyou, _
                                                                         currentRaceName, _
                                                                         currentWakuban, _
                                                                         currentUmaban, _
                                                                         sisuu, _
                                                                         pickupRank, _
                                                                         jikuRank)
                                    ConsoleWriteProcessTime("レース予想情報_馬番単位簡易 END")

NEXT_UNSHOU:
                                Next

                            End Using

                        End If
                    Catch ex As Exception
                        DebugUtil.CatchException(ex)
                        Throw ex
                    Finally
                    End Try

                    'ピックアップで特定の枠同士の出走感が 1ちゃんまたは3番目にかぶってる場合はどうする？


                    'レース予想情報_枠番単位
                    If My.Settings.レース予想情報_枠番単位 = True Then

                        ' Frames 1 to 8 are averaged from the simple table, so only ranked runners
                        ' contribute, and a frame without any gets no row. Example: ranked runners
                        ' at 80 and 60 in frame 3 give frame 3 an index of 70.
                        For i As Integer = 1 To 8

                            Try

                                Using dv2 As New DataView(レース予想情報_馬番単位簡易, "レース番号 = '" & currentRaceBango & "'" & _
                                                                                        " AND 枠番 = '" & i & "'", _
                                                          "", DataViewRowState.CurrentRows)

                                    Dim sisuu As Double = 0

                                    If dv2.Count > 0 Then

                                        For Each drv2 As DataRowView In dv2
                                            Dim currentSisuu As Double = CDbl(drv2(6).ToString)
                                            sisuu += currentSisuu
                                        Next

                                        ' The division runs only inside the dv2.Count > 0 branch,
                                        ' so a frame with no ranked runner never divides by zero.
                                        sisuu = sisuu / dv2.Count

                                        ConsoleWriteProcessTime("レース予想情報_枠番単位 START " & currentRaceBango & " " & i)
                                        レース予想情報_枠番単位.Rows.Add(currentRaceBango, _
                                                                         currentRaceDate, _
                                                                         currentRaceKeibajyou, _
                                                                         currentRaceName, _
                                                                         i, _
                                                                         sisuu, _
                                                                         "", _
                                                                         "")
                                        ConsoleWriteProcessTime("レース予想情報_枠番単位 END")
                                    End If

                                End Using

                            Catch ex As Exception
                                DebugUtil.CatchException(ex)
                                Throw ex
                            Finally
                            End Try

                        Next

                        'レース予想情報_枠番単位
                        previousSisuu = Double.NaN

                        Try

                            ' This uses the same ranking rule as for runners, margin included, but
                            ' with the Wakuban settings. Ranks are written into the frame rows themselves, and no
                            ' separate table is filled.
                            Using dv2 As New DataView(レース予想情報_枠番単位, "レース番号 = '" & currentRaceBango & "'", "指数 DESC", DataViewRowState.CurrentRows)

                                Dim count As Integer = 0

                                For Each drv2 As DataRowView In dv2

                                    ' Unlike the runner ranking, every frame row uses up a rank,
                                    ' because frame rows have no 馬番 to test.
                                    count += 1

                                    Dim currentWaku As String = drv2(4).ToString
                                    Dim sisuu As Double = CDbl(drv2(5).ToString)

                                    Dim pickupRank As String = ""    'それ以上の指数の連中は 2 以上になる
                                    Dim jikuRank As String = ""    'それ以上の指数の連中は 2 以上になる

                                    If count <= My.Settings.WakubanPickupCount Then
                                        pickupRank = count
                                    ElseIf count - 1 <= My.Settings.WakubanPickupCount AndAlso _
                                        Not Double.IsNaN(previousSisuu) AndAlso _
                                        previousSisuu <= sisuu * (My.Settings.WakubanYuragiRate + 100) / 100 Then
                                        pickupRank = count
                                    End If

                                    If count <= My.Settings.WakubanJikuCount Then
                                        jikuRank = count
                                    ElseIf count - 1 <= My.Settings.WakubanJikuCount AndAlso _
                                        Not Double.IsNaN(previousSisuu) AndAlso _
                                        previousSisuu <= sisuu * (My.Settings.WakubanYuragiRate + 100) / 100 Then
                                        jikuRank = count
                                    End If

                                    If pickupRank = "" AndAlso _
                                        jikuRank = "" Then
                                        Exit For
                                    End If

                                    previousSisuu = sisuu

                                    ' The ranks fill columns 6 and 7 of the frame row, the two
                                    ' empty strings added when the row was created.
                                    drv2.Row(6) = pickupRank
                                    drv2.Row(7) = jikuRank

                                Next


                            End Using
                        Catch ex As Exception
                            DebugUtil.CatchException(ex)
                            Throw ex
                        Finally
                        End Try

                    End If

                    'レース単位でピックアップと軸流しをかけてみて
                    'ないような属性（枠同士の関係とか）がどのくるいなら
                    '有効っぽいかみたいなもんとってみるか

                    'レース予想購入馬券情報
                    If My.Settings.レース予想購入馬券情報 = True Then
                        Try

                            'この処理自体ナンセンス
                            'ザ・パーフェクトハイブリッドみたいなのがほしい

                            Using dv2 As New DataView(過去レース払戻金情報, "レース番号 = '" & currentRaceBango & "'", "分類 ASC", DataViewRowState.CurrentRows)

                                If dv2.Count > 0 Then
                                    Try

                                        ' dv3 holds runners that have a pickup rank, ordered by
                                        ' that rank. dv4, opened next, holds runners that have an
                                        ' axis rank. Box bets pass dv3 twice, while axis bets pass
                                        ' dv4 first and dv3 second.
                                        Using dv3 As New DataView(レース予想情報_馬番単位簡易, "レース番号 = '" & currentRaceBango & "' AND ピックアップ順位 <> ''", "ピックアップ順位 ASC", DataViewRowState.CurrentRows)
                                            Try
                                                Using dv4 As New DataView(レース予想情報_馬番単位簡易, "レース番号 = '" & currentRaceBango & "' AND 軸流し順位 <> ''", "軸流し順位 ASC", DataViewRowState.CurrentRows)

                                                    ' Each bet type has its own setting and runs in this
                                                    ' fixed order. The second-last argument is True for
                                                    ' runner bets and False for the frame bets further
                                                    ' down. The last argument is True only for 馬単, 三連単
                                                    ' and 枠単.
                                                    If My.Settings.Tan Then
                                                        '単勝
                                                        AddRowBakenKounyuuSingle(dv3, currentRaceBango, currentRaceDate, currentRaceKeibajyou, currentRaceName, "単勝", True)
                                                    End If

                                                    If My.Settings.Fuku Then
                                                        '複勝
                                                        AddRowBakenKounyuuSingle(dv3, currentRaceBango, currentRaceDate, currentRaceKeibajyou, currentRaceName, "複勝", True)
                                                    End If

                                                    If My.Settings.BoxFuku Then
                                                        '普通馬複
                                                        AddRowBakenKounyuuBox(dv3, dv3, currentRaceBango, currentRaceDate, currentRaceKeibajyou, currentRaceName, "普通馬複", True, False)
                                                    End If

                                                    If My.Settings.JikuFuku Then
                                                        '普通馬複軸流し
                                                        AddRowBakenKounyuuBox(dv4, dv3, currentRaceBango, currentRaceDate, currentRaceKeibajyou, currentRaceName, "普通馬複", True, False)
                                                    End If

                                                    If My.Settings.BoxTan Then
                                                        '馬単（馬複で計算）
                                                        AddRowBakenKounyuuBox(dv3, dv3, currentRaceBango, currentRaceDate, currentRaceKeibajyou, currentRaceName, "馬単", True, True)
                                                    End If

                                                    If My.Settings.JikuTan Then
                                                        '馬単（馬複で計算）
                                                        AddRowBakenKounyuuBox(dv4, dv3, currentRaceBango, currentRaceDate, currentRaceKeibajyou, currentRaceName, "馬単", True, True)
                                                    End If

                                                    If My.Settings.BoxWide Then
                                                        'ワイド
                                                        AddRowBakenKounyuuBox(dv3, dv3, currentRaceBango, currentRaceDate, currentRaceKeibajyou, currentRaceName, "ワイド", True, False)
                                                    End If

                                                    If My.Settings.JikuWide Then
                                                        'ワイド
                                                        AddRowBakenKounyuuBox(dv4, dv3, currentRaceBango, currentRaceDate, currentRaceKeibajyou, currentRaceName, "ワイド", True, False)
                                                    End If

                                                    If My.Settings.Box3Fuku Then
                                                        '三連複
                                                        AddRowBakenKounyuuBox3(dv3, dv3, currentRaceBango, currentRaceDate, currentRaceKeibajyou, currentRaceName, "三連複", True, False)
                                                    End If

                                                    If My.Settings.Jiku3Fuku Then
                                                        '三連複
                                                        AddRowBakenKounyuuBox3(dv4, dv3, currentRaceBango, currentRaceDate, currentRaceKeibajyou, currentRaceName, "三連複", True, False)
                                                    End If

                                                    If My.Settings.Box3Tan Then
                                                        '三連単
                                                        AddRowBakenKounyuuBox3(dv3, dv3, currentRaceBango, currentRaceDate, currentRaceKeibajyou, currentRaceName, "三連単", True, True)
                                                    End If

                                                    If My.Settings.Jiku3Tan Then
                                                        '三連単
                                                        AddRowBakenKounyuuBox3(dv4, dv3, currentRaceBango, currentRaceDate, currentRaceKeibajyou, currentRaceName, "三連単", True, True)
                                                    End If


                                                End Using
                                            Catch ex As Exception
                                                DebugUtil.CatchException(ex)
                                                Throw ex
                                            Finally
                                            End Try

                                        End Using
                                    Catch ex As Exception
                                        DebugUtil.CatchException(ex)
                                        Throw ex
                                    Finally
                                    End Try

                                    'レース予想情報_枠番単位

                                    Try

                                        ' Frame bets read the ranks that the frame ranking wrote
                                        ' into レース予想情報_枠番単位, using the same pickup and axis split
                                        ' as the runner bets.
                                        Using dv3 As New DataView(レース予想情報_枠番単位, "レース番号 = '" & currentRaceBango & "' AND ピックアップ順位 <> ''", "ピックアップ順位 ASC", DataViewRowState.CurrentRows)
                                            Try
                                                Using dv4 As New DataView(レース予想情報_枠番単位, "レース番号 = '" & currentRaceBango & "' AND 軸流し順位 <> ''", "軸流し順位 ASC", DataViewRowState.CurrentRows)

                                                    If My.Settings.BoxWakuFuku Then
                                                        '枠複
                                                        AddRowBakenKounyuuBox(dv3, dv3, currentRaceBango, currentRaceDate, currentRaceKeibajyou, currentRaceName, "枠複", False, False)
                                                    End If

                                                    If My.Settings.JikuWakuFuku Then
                                                        '枠複軸流し
                                                        AddRowBakenKounyuuBox(dv4, dv3, currentRaceBango, currentRaceDate, currentRaceKeibajyou, currentRaceName, "枠複", False, False)
                                                    End If

                                                    If My.Settings.BoxWakuTan Then
                                                        '枠単（馬複で計算）
                                                        AddRowBakenKounyuuBox(dv3, dv3, currentRaceBango, currentRaceDate, currentRaceKeibajyou, currentRaceName, "枠単", False, True)
                                                    End If

                                                    If My.Settings.JikuWakuTan Then
                                                        '枠単（馬複で計算）
                                                        AddRowBakenKounyuuBox(dv4, dv3, currentRaceBango, currentRaceDate, currentRaceKeibajyou, currentRaceName, "枠単", False, True)
                                                    End If

                                                End Using
                                            Catch ex As Exception
                                                DebugUtil.CatchException(ex)
                                                Throw ex
                                            Finally
                                            End Try

                                        End Using
                                    Catch ex As Exception
                                        DebugUtil.CatchException(ex)
                                        Throw ex
                                    Finally
                                    End Try

                                    ' Payout rows are added once per race, after all of its bet
                                    ' rows, and only for races that have payout data.
                                    AddRowBakenHaitou(currentRaceBango, currentRaceDate, currentRaceKeibajyou, currentRaceName)
                                End If

                            End Using
                        Catch ex As Exception
                            DebugUtil.CatchException(ex)
                            Throw ex
                        Finally
                        End Try
                    End If

                    'レース単位終
                    ConsoleWriteProcessTime2("レース予想情報_レース単位_計算 END")

                    'メモリ開放タイム

                    ThreadUtil.GCCollect()

' NEXT_NEXT sits after the ThreadUtil.GCCollect call, so skipped races do not trigger a
' collection.
NEXT_NEXT:
                Next

            End Using

            ' Both writes happen once, after the last race, and only when no exception has escaped
            ' the loop.
            WriteDataTable2(True)
            WriteXmlData2(True)

        Catch ex As Exception
            ' An exception from any stage is logged here and not rethrown. The method then returns
            ' True even though it stopped partway and wrote nothing.
            DebugUtil.CatchException(ex)

        Finally
            Try
            Catch ex As Exception
                DebugUtil.CatchException(ex)
            End Try
        End Try

        ' The result is True on every path, so a caller cannot tell from it whether the
        ' calculation completed.
        Return True

    End Function

End Class
