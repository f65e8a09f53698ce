' Computes return and hit statistics for one race from the predicted bet purchases and the past
' payout records, and adds the results to three result tables according to user settings. Each
' purchased ticket of the race counts as a flat 100 per ticket under its bet type. Each ticket is
' matched against the payout table on race number, bet type and combination. A match adds the
' payout to per-type and per-race totals and writes a per-ticket row. Those totals then produce
' one row per bet type and one row for the race. Each of these rows holds this race's rates plus
' running totals that are not local and keep growing across calls.
Option Strict Off
Option Explicit On

Imports mshtml
Imports System.Text

Partial Public Class Form1

    Inherits System.Windows.Forms.Form

#Region "変数"

#End Region

#Region "DataTable"

#End Region

#Region "予想回収値計算 レース毎"

    ''' <summary>
    ''' raceId selects the rows from both source tables; strDate, strPlace and strRaceName are only
    ''' copied into output rows. The running totals updated in stages (3) and (4) are not reset
    ''' here, so calling this twice for the same race counts the race twice. The outer setting below
    ''' gates everything, so stages (3) and (4) run only when per-ticket recording is also on.
    ''' </summary>
    Private Sub AddRowBakenHaitou(ByVal raceId As String, ByVal strDate As String, ByVal strPlace As String, ByVal strRaceName As String)

        If My.Settings.レース予想回収情報_馬券毎 = True Then

            '================================================================
            'レース毎の予想回収値情報をレース予想回収情報_レース毎へ登録
            '================================================================

            Dim decRuikei As Decimal = 0

#Region "(1)レース毎の累計集計　初期化"

            ' intRuikei counts the race's hit tickets and decRuikei sums their payouts, across
            ' every bet type including any not in the nine cases below; stage (4) uses both.
            Dim intRuikei As Integer = 0

            ' Spend per bet type; each purchased ticket adds a flat 100, so each of these equals
            ' its count below times 100.
            Dim decRuikeiTanshou_KounyuuKingaku As Decimal = 0      '単勝購入金額
            Dim decRuikeiFukushou_KounyuuKingaku As Decimal = 0    '複勝購入金額
            Dim decRuikeiWakuhuku_KounyuuKingaku As Decimal = 0    '枠複購入金額
            Dim decRuikeiFutsuuumahuku_KounyuuKingaku As Decimal = 0  '普通馬複購入金額
            Dim decRuikeiWakutan_KounyuuKingaku As Decimal = 0      '枠単購入金額
            Dim decRuikeiUmatan_KounyuuKingaku As Decimal = 0    '馬単購入金額
            Dim decRuikeiWaido_KounyuuKingaku As Decimal = 0    'ワイド購入金額
            Dim decRuikeiSanrenhuku_KounyuuKingaku As Decimal = 0    '三連複購入金額
            Dim decRuikeiSanrentan_KounyuuKingaku As Decimal = 0    '三連単購入金額

            ' Tickets bought per bet type; stage (3) divides hit counts by these.
            Dim RuikeiTanshouKounyuuCnt As Integer = 0
            Dim RuikeiFukushouKounyuuCnt As Integer = 0
            Dim RuikeiWakuhukuKounyuuCnt As Integer = 0
            Dim RuikeiFutsuuumahukuKounyuuCnt As Integer = 0
            Dim RuikeiWakutanKounyuuCnt As Integer = 0
            Dim RuikeiUmatanKounyuuCnt As Integer = 0
            Dim RuikeiWaidoKounyuuCnt As Integer = 0
            Dim RuikeiSanrenhukuKounyuuCnt As Integer = 0
            Dim RuikeiSanrentanKounyuuCnt As Integer = 0

#End Region

#Region "(2)レース毎の累計集計　情報取得"

            'レース毎の種類毎の集計

            'レース毎の[単勝、複勝、枠複、普通馬複、枠単、馬単、ワイド、三連複、三連単]の払い戻し後の累計集計
            Dim decRaceTanshouGoukeiKingaku As Decimal = 0          '単勝所持金
            ' These per-type payout sums and the hit counts below rise only when a matching payout
            ' row is found; stage (3) divides them by the purchase figures.
            Dim decRaceFukushouGoukeiKingaku As Decimal = 0         '複勝所持金
            Dim decRaceWakuhukuGoukeiKingaku As Decimal = 0         '枠複所持金
            Dim decRaceFutsuuumahukuGoukeiKingaku As Decimal = 0    '普通馬複所持金
            Dim decRaceWakutanGoukeiKingaku As Decimal = 0          '枠単所持金
            Dim decRaceUmatanGoukeiKingaku As Decimal = 0           '馬単所持金
            Dim decRaceWaidoGoukeiKingaku As Decimal = 0            'ワイド所持金
            Dim decRaceSanrenhukuGoukeiKingaku As Decimal = 0       '三連複所持金
            Dim decRaceSanrentanGoukeiKingaku As Decimal = 0        '三連単所持金

            'レース毎の[単勝、複勝、枠複、普通馬複、枠単、馬単、ワイド、三連複、三連単]の回数、ヒット回数
            Dim intRaceTanshouAtariCnt As Integer = 0       '単勝的中回数
            Dim intRaceFukushouAtariCnt As Integer = 0      '複勝的中回数
            Dim intRaceWakuhukuAtariCnt As Integer = 0      '枠複的中回数
            Dim intRaceFutsuumahukuAtariCnt As Integer = 0  '普通馬複的中回数
            Dim intRaceWakutanAtariCnt As Integer = 0       '枠単的中回数
            Dim intRaceUmatanAtariCnt As Integer = 0        '馬単的中回数
            Dim intRaceWaidoAtariCnt As Integer = 0         'ワイド的中回数
            Dim intRaceSanrenhukuAtariCnt As Integer = 0    '三連複的中回数
            Dim intRaceSanrentanAtariCnt As Integer = 0     '三連単的中回数

            '-----------------------------------------------------------------------
            'レース毎の予想購入馬券情報を取得
            '-----------------------------------------------------------------------

            Try
                ' The filter selects every purchased ticket of the race. The view stays open to
                ' the end so that stage (4) can read dvBaken.Count. An empty view leaves all
                ' totals at zero, and the later rate divisions then fall into their catch blocks
                ' and give 0.
                Using dvBaken As New DataView(レース予想購入馬券情報, "レース番号 = '" & raceId & "'", "", DataViewRowState.CurrentRows)

                    For Each dataRv As DataRowView In dvBaken
                        ' Column 4 holds the bet type and column 5 the combination; both go as
                        ' text into the type switch and into the payout lookup filter.
                        Dim strBunrui As String = dataRv.Item(4).ToString
                        Dim strKumiban As String = dataRv.Item(5).ToString

                        ' A bet type outside these nine is neither counted nor charged here. It
                        ' still gets a payout lookup and still counts in dvBaken.Count in stage
                        ' (4).
                        Select Case strBunrui
                            Case "単勝" : RuikeiTanshouKounyuuCnt += 1 : decRuikeiTanshou_KounyuuKingaku += 100
                            Case "複勝" : RuikeiFukushouKounyuuCnt += 1 : decRuikeiFukushou_KounyuuKingaku += 100
                            Case "枠複" : RuikeiWakuhukuKounyuuCnt += 1 : decRuikeiWakuhuku_KounyuuKingaku += 100
                            Case "普通馬複" : RuikeiFutsuuumahukuKounyuuCnt += 1 : decRuikeiFutsuuumahuku_KounyuuKingaku += 100
                            Case "枠単" : RuikeiWakutanKounyuuCnt += 1 : decRuikeiWakutan_KounyuuKingaku += 100
                            Case "馬単" : RuikeiUmatanKounyuuCnt += 1 : decRuikeiUmatan_KounyuuKingaku += 100
                            Case "ワイド" : RuikeiWaidoKounyuuCnt += 1 : decRuikeiWaido_KounyuuKingaku += 100
                            Case "三連複" : RuikeiSanrenhukuKounyuuCnt += 1 : decRuikeiSanrenhuku_KounyuuKingaku += 100
                            Case "三連単" : RuikeiSanrentanKounyuuCnt += 1 : decRuikeiSanrentan_KounyuuKingaku += 100
                        End Select


                        Try
                            '-----------------------------------------------------------------------
                            'レース毎の払戻金情報を取得
                            '-----------------------------------------------------------------------
                            Using dv As New DataView(過去レース払戻金情報, "レース番号 = '" & raceId & "' AND 分類 = '" & strBunrui & "' AND 組番 = '" & strKumiban & "'", "", DataViewRowState.CurrentRows)
                                ' Only the first matching payout row is used. A combination bought
                                ' twice is matched twice, so its payout and hit count twice, in
                                ' step with being charged twice.
                                If dv.Count > 0 Then
                                    '払戻有り
                                    Dim decHaraimodoshiKingaku As Decimal = Decimal.Parse(dv(0).Item(3))
                                    ' Column 3 is parsed with Decimal.Parse, so non-numeric text
                                    ' throws and aborts the race through the catch below. Column 4
                                    ' is carried as text into the per-ticket row.
                                    Dim strNinki As String = dv(0).Item(4).ToString

                                    '所持金の出し入れ
                                    decRuikei += decHaraimodoshiKingaku

                                    '払戻金が有る = ヒットの為的中カウントアップ
                                    intRuikei += 1

                                    ' Routes the payout into the per-type sum and hit count that
                                    ' stage (3) reads; a type outside the nine adds only to
                                    ' decRuikei and intRuikei.
                                    Select Case strBunrui
                                        Case "単勝"
                                            decRaceTanshouGoukeiKingaku += decHaraimodoshiKingaku
                                            intRaceTanshouAtariCnt += 1
                                        Case "複勝"
                                            decRaceFukushouGoukeiKingaku += decHaraimodoshiKingaku
                                            intRaceFukushouAtariCnt += 1
                                        Case "枠複"
                                            decRaceWakuhukuGoukeiKingaku += decHaraimodoshiKingaku
                                            intRaceWakuhukuAtariCnt += 1
                                        Case "普通馬複"
                                            decRaceFutsuuumahukuGoukeiKingaku += decHaraimodoshiKingaku
                                            intRaceFutsuumahukuAtariCnt += 1
                                        Case "枠単"
                                            decRaceWakutanGoukeiKingaku += decHaraimodoshiKingaku
                                            intRaceWakutanAtariCnt += 1
                                        Case "馬単"
                                            decRaceUmatanGoukeiKingaku += decHaraimodoshiKingaku
                                            intRaceUmatanAtariCnt += 1
                                        Case "ワイド"
                                            decRaceWaidoGoukeiKingaku += decHaraimodoshiKingaku
                                            intRaceWaidoAtariCnt += 1
                                        Case "三連複"
                                            decRaceSanrenhukuGoukeiKingaku += decHaraimodoshiKingaku
                                            intRaceSanrenhukuAtariCnt += 1
                                        Case "三連単"
                                            decRaceSanrentanGoukeiKingaku += decHaraimodoshiKingaku
                                            intRaceSanrentanAtariCnt += 1
                                    End Select

                                    ' Only hit tickets get a per-ticket row: race details, bet
                                    ' type, combination, payout and the text from the payout row's
                                    ' column 4.
                                    ConsoleWriteProcessTime("レース予想回収情報_馬券毎 START " & raceId & " " & strBunrui & " " & strKumiban)

                                    '-----------------------------------------------------------------------
                                    'レース毎の予想回収値情報をレース予想回収情報_馬券毎へ登録
                                    '-----------------------------------------------------------------------
                                    Me.レース予想回収情報_馬券毎.Rows.Add(New Object() {raceId, strDate, strPlace, strRaceName _
                                                                                         , strBunrui, strKumiban _
                                                                                         , decHaraimodoshiKingaku, strNinki})
                                    ConsoleWriteProcessTime("レース予想回収情報_馬券毎 END")
                                End If

                            End Using

                        Catch ex As Exception
                            ' A failure in the lookup or row add goes to DebugUtil.CatchException
                            ' and is rethrown, which ends the loop. The outer handler reports it
                            ' again and rethrows to the caller, so the summary stages and the
                            ' writes at the end are skipped for this race.
                            DebugUtil.CatchException(ex)
                            Throw (ex)
                        Finally
                        End Try
                    Next

#End Region

#Region "(3)レース投票方法毎の累計集計"

                    ' Per-type rows are written only when both this setting and the per-ticket
                    ' setting are on.
                    If My.Settings.レース予想回収情報_レース投票方法毎 = True Then

                        ' Fixed list and order, so each race adds exactly nine rows here,
                        ' including rows for types with no purchases.
                        Dim arrBunrui() As String = {"単勝", "複勝", "枠複", "普通馬複", "枠単", "馬単", "ワイド", "三連複", "三連単"}
                        For Each strBunrui As String In arrBunrui

                            ConsoleWriteProcessTime("レース予想回収情報_レース毎_計算処理 START " & raceId & " （" & strBunrui & "）")
                            'レース予想回収情報_レース投票方法毎を計算して取得

                            Dim decKounyuuKaisuu As Decimal = 0
                            Dim decKounyuuKingaku As Decimal = 0
                            Dim decMoto As Decimal = 0
                            Dim intAtariCount As Integer = 0

                            ' Picks this type's totals. Example: 2 単勝 tickets, one paying 350,
                            ' give decMoto 350, decKounyuuKingaku 200, decKounyuuKaisuu 2 and
                            ' intAtariCount 1.
                            Select Case strBunrui
                                Case "単勝" : decMoto = decRaceTanshouGoukeiKingaku : intAtariCount = intRaceTanshouAtariCnt : decKounyuuKaisuu = RuikeiTanshouKounyuuCnt : decKounyuuKingaku = decRuikeiTanshou_KounyuuKingaku
                                Case "複勝" : decMoto = decRaceFukushouGoukeiKingaku : intAtariCount = intRaceFukushouAtariCnt : decKounyuuKaisuu = RuikeiFukushouKounyuuCnt : decKounyuuKingaku = decRuikeiFukushou_KounyuuKingaku
                                Case "枠複" : decMoto = decRaceWakuhukuGoukeiKingaku : intAtariCount = intRaceWakuhukuAtariCnt : decKounyuuKaisuu = RuikeiWakuhukuKounyuuCnt : decKounyuuKingaku = decRuikeiWakuhuku_KounyuuKingaku
                                Case "普通馬複" : decMoto = decRaceFutsuuumahukuGoukeiKingaku : intAtariCount = intRaceFutsuumahukuAtariCnt : decKounyuuKaisuu = RuikeiFutsuuumahukuKounyuuCnt : decKounyuuKingaku = decRuikeiFutsuuumahuku_KounyuuKingaku
                                Case "枠単" : decMoto = decRaceWakutanGoukeiKingaku : intAtariCount = intRaceWakutanAtariCnt : decKounyuuKaisuu = RuikeiWakutanKounyuuCnt : decKounyuuKingaku = decRuikeiWakutan_KounyuuKingaku
                                Case "馬単" : decMoto = decRaceUmatanGoukeiKingaku : intAtariCount = intRaceUmatanAtariCnt : decKounyuuKaisuu = RuikeiUmatanKounyuuCnt : decKounyuuKingaku = decRuikeiUmatan_KounyuuKingaku
                                Case "ワイド" : decMoto = decRaceWaidoGoukeiKingaku : intAtariCount = intRaceWaidoAtariCnt : decKounyuuKaisuu = RuikeiWaidoKounyuuCnt : decKounyuuKingaku = decRuikeiWaido_KounyuuKingaku
                                Case "三連複" : decMoto = decRaceSanrenhukuGoukeiKingaku : intAtariCount = intRaceSanrenhukuAtariCnt : decKounyuuKaisuu = RuikeiSanrenhukuKounyuuCnt : decKounyuuKingaku = decRuikeiSanrenhuku_KounyuuKingaku
                                Case "三連単" : decMoto = decRaceSanrentanGoukeiKingaku : intAtariCount = intRaceSanrentanAtariCnt : decKounyuuKaisuu = RuikeiSanrentanKounyuuCnt : decKounyuuKingaku = decRuikeiSanrentan_KounyuuKingaku
                            End Select

                            'レース毎のその投票方法の回収率
                            Dim Kaisyuuritu2 As Double = 0
                            Try
                                ' Return rate in percent: 350 / 200 * 100 = 175. With no purchases
                                ' of this type, the Decimal division by zero throws and the catch
                                ' sets 0.
                                Kaisyuuritu2 = System.Convert.ToDouble(decMoto / (decKounyuuKingaku) * 100)
                                If Double.IsNaN(Kaisyuuritu2) Then Kaisyuuritu2 = 0

                            Catch ex As Exception
                                Kaisyuuritu2 = 0
                            End Try

                            'レース毎のその投票方法の的中率
                            Dim AtariKaritu2 As Double = 0
                            Try
                                ' Hit rate in percent: 1 / 2 * 100 = 50. One operand is Decimal,
                                ' so the division is done in Decimal, and zero purchases throw and
                                ' end up as 0.
                                AtariKaritu2 = System.Convert.ToDouble(intAtariCount / (decKounyuuKaisuu) * 100)
                                If Double.IsNaN(AtariKaritu2) Then AtariKaritu2 = 0
                            Catch ex As Exception
                                AtariKaritu2 = 0
                            End Try


                            ' These running totals are added for every type of every race, so they
                            ' mix all nine bet types together rather than tracking one type. They
                            ' are updated before the rates below so that the row includes this
                            ' type of this race.
                            decRuikeiKounyuuKaisuu2 += decKounyuuKaisuu
                            decRuikeiGoukeiKingaku2 += decMoto

                            intRuikeiYosouCount2 += decKounyuuKaisuu
                            intRuikeiAtariCount2 += intAtariCount

                            Dim Kaisyuuritu As Double = 0
                            Try
                                ' Cumulative return rate, rebuilding spend from the running ticket
                                ' count at 100 each. For example, 800 paid back on 10 tickets
                                ' gives 800 / (10 * 100) * 100 = 80.
                                Kaisyuuritu = System.Convert.ToDouble(decRuikeiGoukeiKingaku2 / (decRuikeiKounyuuKaisuu2 * 100) * 100)
                                If Double.IsNaN(Kaisyuuritu) Then Kaisyuuritu = 0
                            Catch ex As Exception
                                Kaisyuuritu = 0
                            End Try

                            Dim AtariKaritu As Double = 0
                            Try
                                ' Cumulative hit rate over all types so far; either a NaN result
                                ' or an exception yields 0.
                                AtariKaritu = intRuikeiAtariCount2 / intRuikeiYosouCount2 * 100
                                If Double.IsNaN(AtariKaritu) Then AtariKaritu = 0

                            Catch ex As Exception
                                AtariKaritu = 0
                            End Try

                            ConsoleWriteProcessTime("レース予想回収情報_レース毎_計算処理 END")
                            ' Row layout: race details and bet type, this race's spend, payout,
                            ' return rate and hit rate, then cumulative spend (count * 100),
                            ' cumulative payout, cumulative rates, cumulative ticket and hit
                            ' counts, and finally this race's ticket and hit counts.
                            ConsoleWriteProcessTime("レース予想回収情報_レース毎 START " & raceId & " （" & strBunrui & "）")

                            'レース予想回収情報_レース投票方法毎 登録
                            'レース毎の候補別累計　登録
                            Me.レース予想回収情報_レース投票方法毎.Rows.Add(New Object() {raceId, strDate, strPlace, strRaceName, strBunrui _
                                                             , decKounyuuKingaku, decMoto, Kaisyuuritu2, AtariKaritu2 _
                                                             , decRuikeiKounyuuKaisuu2 * 100, decRuikeiGoukeiKingaku2, Kaisyuuritu, AtariKaritu, intRuikeiYosouCount2, intRuikeiAtariCount2, decKounyuuKaisuu, intAtariCount})

                            ConsoleWriteProcessTime("レース予想回収情報_レース毎 END  （" & strBunrui & "）")
                        Next

                    End If

#End Region

#Region "(4)レース毎の累計集計"

                    ' Race-level summary over all tickets regardless of type, gated by its own
                    ' setting inside the per-ticket one.
                    If My.Settings.レース予想回収情報_レース毎 = True Then

                        ConsoleWriteProcessTime("レース予想回収情報_レース毎_計算処理 START " & raceId)

                        'レース毎の投票方法に関わらず、回収率
                        Dim decKounyuuKaisuu As Decimal
                        Dim decKounyuuKingaku As Decimal
                        ' Every ticket of the race counts here, including types outside the nine.
                        ' Spend is the flat 100 per ticket, so 3 tickets give 300.
                        decKounyuuKaisuu = New Decimal(dvBaken.Count) '購入回数（回）
                        decKounyuuKingaku = New Decimal(dvBaken.Count * 100) '購入金額（円）

                        'レース毎の回収率
                        Dim Kaisyuuritu2 As Double = 0
                        Try
                            ' Race return rate from all hit payouts: 350 paid on 300 spent gives
                            ' about 116.67. No tickets makes the Decimal division throw and the
                            ' rate 0.
                            Kaisyuuritu2 = System.Convert.ToDouble(decRuikei / (decKounyuuKingaku) * 100)
                            If Double.IsNaN(Kaisyuuritu2) Then Kaisyuuritu2 = 0

                        Catch ex As Exception
                            Kaisyuuritu2 = 0
                        End Try

                        'レース毎の的中率
                        Dim AtariKaritu2 As Double = 0
                        Try
                            ' Race hit rate: 1 hit out of 3 tickets gives about 33.33.
                            AtariKaritu2 = System.Convert.ToDouble(intRuikei / (decKounyuuKaisuu) * 100)
                            If Double.IsNaN(AtariKaritu2) Then AtariKaritu2 = 0

                        Catch ex As Exception
                            AtariKaritu2 = 0
                        End Try

                        ' Race-level running totals, separate from the per-type ones in stage (3).
                        ' They are updated before the cumulative rates so that this race is
                        ' included.
                        decRuikeiKounyuuKaisuu += decKounyuuKaisuu
                        decRuikeiGoukeiKingaku += decRuikei

                        intRuikeiYosouCount += dvBaken.Count
                        intRuikeiAtariCount += intRuikei

                        'レース毎の累計回収率
                        Dim Kaisyuuritu As Double = 0
                        Try
                            ' Same formula as the cumulative rate in stage (3): total payout
                            ' divided by total tickets times 100, then as a percent.
                            Kaisyuuritu = System.Convert.ToDouble(decRuikeiGoukeiKingaku / (decRuikeiKounyuuKaisuu * 100) * 100)
                            If Double.IsNaN(Kaisyuuritu) Then Kaisyuuritu = 0

                        Catch ex As Exception
                            Kaisyuuritu = 0
                        End Try

                        'レース毎の累計的中率
                        Dim AtariKaritu As Double = 0
                        Try
                            AtariKaritu = intRuikeiAtariCount / intRuikeiYosouCount * 100
                            If Double.IsNaN(AtariKaritu) Then AtariKaritu = 0

                        Catch ex As Exception
                            AtariKaritu = 0
                        End Try

                        ConsoleWriteProcessTime("レース予想回収情報_レース毎_計算処理 END")

                        'レース予想回収情報_レース毎 登録
                        ConsoleWriteProcessTime("レース予想回収情報_レース毎 START " & raceId)
                        ' Row layout mirrors the per-type table without the bet type column, using
                        ' race-wide spend, payout and hit counts.
                        Me.レース予想回収情報_レース毎.Rows.Add(New Object() {raceId, strDate, strPlace, strRaceName _
                                                             , decKounyuuKingaku, decRuikei, Kaisyuuritu2, AtariKaritu2 _
                                                             , decRuikeiKounyuuKaisuu * 100, decRuikeiGoukeiKingaku, Kaisyuuritu, AtariKaritu, intRuikeiYosouCount, intRuikeiAtariCount, decKounyuuKaisuu, intRuikei})
                        ConsoleWriteProcessTime("レース予想回収情報_レース毎 END")

                    End If

#End Region

                    ' Called once per race after all of its rows are added, while the purchase
                    ' view is still open. An exception from these calls also reaches the outer
                    ' handler.
                    WriteDataTable2(False)
                    WriteXmlData2(False)

                End Using

            Catch ex As Exception
                ' Reports the error to DebugUtil.CatchException and rethrows, so a failure in any
                ' stage reaches the caller. Rows already added for this race remain in the tables.
                DebugUtil.CatchException(ex)
                Throw (ex)
            Finally
            End Try

        End If

    End Sub

#End Region

End Class
