Imports KeibaYosouTool

''' <summary>Form1.DoNext2YosouKeisan on the sample race (index = prize sum, result 3-1-5).</summary>
Public Class SimulationTests
    Inherits ProgramTest

    ''' <summary>
    ''' Select with an empty filter takes every row, and the empty sort string adds no sort
    ''' expression. Each matching row's named column is turned into a string.
    ''' </summary>
    Private Shared Function Column(ByVal table As DataTable, ByVal name As String, Optional ByVal filter As String = "") As String()
        Return table.Select(filter, "").Select(Function(r) r(name).ToString()).ToArray()
    End Function

    <Fact>
    Public Sub RunnersAndFramesAreRankedByIndex()
        UseSampleSettings()
        Using f As New Form1
            AddSampleRace(f)
            Simulate(f)
            ' There is one row per runner, the scratched one included, and that runner's 指数 is 0.
            Assert.Equal(6, f.レース予想情報_馬番単位詳細.Rows.Count)
            Assert.Equal("0", f.レース予想情報_馬番単位詳細.Select("馬番 = '取消'")(0)("指数").ToString())
            ' Pickup 3 and axis 1 of the runners; the scratched runner takes no rank.
            Assert.Equal({"3", "1", "2"}, Column(f.レース予想情報_馬番単位簡易, "馬番"))
            Assert.Equal({"1", "2", "3"}, Column(f.レース予想情報_馬番単位簡易, "ピックアップ順位"))
            Assert.Equal({"1", "", ""}, Column(f.レース予想情報_馬番単位簡易, "軸流し順位"))
            ' A frame's index is the average of its ranked runners; pickup 2, axis 1.
            Assert.Equal({"1", "2", "3"}, Column(f.レース予想情報_枠番単位, "枠番"))
            Assert.Equal({"2", "", "1"}, Column(f.レース予想情報_枠番単位, "ピックアップ順位"))
            Assert.Equal({"", "", "1"}, Column(f.レース予想情報_枠番単位, "軸流し順位"))
        End Using
    End Sub

    <Fact>
    Public Sub EachBetTypeBuysItsCombinationsOnce()
        UseSampleSettings()
        Using f As New Form1
            AddSampleRace(f)
            Simulate(f)
            Dim bought As DataTable = f.レース予想購入馬券情報
            ' Each type's combinations are built from the three picked runners 3, 1, 2. 単勝 has 3,
            ' 普通馬複 has 3 unordered pairs, 馬単 has 6 ordered pairs, 三連複 has 1 triple and 三連単 has 6
            ' orders. The frame types take frames 3 and 1: 枠複 has 1 and 枠単 has 2.
            Assert.Equal({"3", "1", "2"}, Column(bought, "組番", "分類 = '単勝'"))
            Assert.Equal({"1-3", "2-3", "1-2"}, Column(bought, "組番", "分類 = '普通馬複'"))
            Assert.Equal({"3-1", "3-2", "1-3", "1-2", "2-3", "2-1"}, Column(bought, "組番", "分類 = '馬単'"))
            Assert.Equal({"1-2-3"}, Column(bought, "組番", "分類 = '三連複'"))
            Assert.Equal(6, bought.Select("分類 = '三連単'").Length)
            Assert.Equal({"1-3"}, Column(bought, "組番", "分類 = '枠複'"))
            Assert.Equal({"3-1", "1-3"}, Column(bought, "組番", "分類 = '枠単'"))
            ' The types asserted above add up to 22 rows, so the other 6 of the 28 belong to types
            ' not checked here.
            Assert.Equal(28, bought.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub PayoutsMatchedGiveRecoveryAndHitRates()
        UseSampleSettings()
        Using f As New Form1
            AddSampleRace(f)
            Simulate(f)
            ' Eight bought combinations match payout rows of the race.
            Assert.Equal({"単勝 3", "複勝 3", "複勝 1", "普通馬複 1-3", "馬単 3-1", "ワイド 1-3", "枠複 1-3", "枠単 3-1"},
                         f.レース予想回収情報_馬券毎.Select().Select(Function(r) r("分類") & " " & r("組番")).ToArray())
            Dim race As DataRow = f.レース予想回収情報_レース毎.Rows(0)
            ' The purchase is 28 bets × 100 = 2800. The payout is 250+120+150+500+900+200+400+700
            ' = 3220. Recovery is 3220 / 2800 × 100 = 115, and the hit rate is 8 of 28.
            Assert.Equal(2800D, race("購入金額（レース単位）"))
            Assert.Equal(3220D, race("配当金額（レース単位）"))
            Assert.Equal(115.0, CDbl(race("回収率")), 6)
            Assert.Equal(8 / 28 * 100, CDbl(race("的中率")), 6)
            Dim byType As DataRow() = f.レース予想回収情報_レース投票方法毎.Select()
            ' There are nine rows, one per 投票方法, and the first is 単勝. Three 単勝 bets cost 300, and
            ' the one hit (馬番 3) pays 250, which gives 83.3 recovery and a one-in-three hit rate.
            ' The ninth row has no hit.
            Assert.Equal(9, byType.Length)
            Assert.Equal("単勝", byType(0)("投票方法"))
            Assert.Equal(250 / 300 * 100, CDbl(byType(0)("回収率")), 6)
            Assert.Equal(100 / 3, CDbl(byType(0)("的中率")), 6)
            Assert.Equal(0.0, CDbl(byType(8)("回収率")))
        End Using
    End Sub

    <Fact>
    Public Sub RacesOutsideThePeriodOrInNGRaceAreSkipped()
        UseSampleSettings()
        Using f As New Form1
            AddSampleRace(f)
            ' With TargetTo widened, the second race falls inside the period, but its name
            ' contains 除外, which is the entry written to NGRaceList between line breaks. The third
            ' race is after TargetTo. Only the first race reaches the results.
            AddSampleRace(f, "199804022101", "除外特別")
            AddSampleRace(f, "199805012001")
            Settings.TargetTo = New Date(1998, 4, 30)
            SetPrivate(f, "NGRaceList", vbCrLf & "除外" & vbCrLf)
            CallPrivate(f, "DoNext2YosouKeisan")
            Assert.Equal({"199804012001"}, Column(f.レース予想回収情報_レース毎, "レース番号"))
        End Using
    End Sub

End Class
