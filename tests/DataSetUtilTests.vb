Imports System.IO
Imports KeibaYosouTool

Public Class DataSetUtilTests
    Inherits ProgramTest

    <Fact>
    Public Sub CsvQuotesTextKeepsIdsAsTextCutsIndexesAndSkipsEmptyTables()
        Using f As New Form1
            AddSampleRace(f)
            f.レース予想情報_馬番単位簡易.Rows.Add("199804012001", "1998年4月1日", "大井", "テスト特別", "3", "3", 12.3456, "1", "1")
            ' With False nothing is written for 過去レース概要情報 even though it holds a race; True writes
            ' it.
            DataSetUtil.WriteDataTable(f.DataSet1, False)
            Assert.False(File.Exists(Path.Combine(Dir, "過去レース概要情報.csv")))
            DataSetUtil.WriteDataTable(f.DataSet1, True)
            DataSetUtil.WriteDataTable(f.DataSet2, True)
        End Using
        Dim sjis As Text.Encoding = Text.Encoding.GetEncoding("Shift-JIS")
        Dim summary As String() = File.ReadAllLines(Path.Combine(Dir, "過去レース概要情報.csv"), sjis)
        Assert.Equal("""レース番号"",""年月"",""日付"",""開催競馬場"",""レース名"",""賞金 1着"",""賞金 2着"",""賞金 3着"",""賞金 4着"",""賞金 5着"",""データ取得日時""", summary(0))
        ' Text fields are quoted and numbers are bare. The empty データ取得日時 becomes "", and the race
        ' id carries a leading apostrophe inside its quotes so it stays text.
        Assert.Equal("""'199804012001"",""1998年4月"",""1998年4月1日"",""大井"",""テスト特別"",1000000,400000,250000,150000,100000,""""", summary(1))
        ' 12.3456 comes out with one decimal place, as 12.3.
        Assert.EndsWith(",12.3,""1"",""1""", File.ReadAllLines(Path.Combine(Dir, "レース予想情報_馬番単位簡易.csv"), sjis)(1))
        ' Only レース予想情報_馬番単位簡易 got a row in DataSet2, so its empty tables get no file.
        Assert.False(File.Exists(Path.Combine(Dir, "レース予想回収情報_馬券毎.csv")))
    End Sub

    <Fact>
    Public Sub XmlIsWrittenOnlyWhenAskedOrSetAndReadsBack()
        Using f As New Form1, g As New Form1
            AddSampleRace(f)
            DataSetUtil.WriteXmlData(f.DataSet1, "PastDataList.xml", False)
            Assert.False(File.Exists(Path.Combine(Dir, "PastDataList.xml")))
            ' IsWriteXml makes the write happen even with the third argument False.
            Settings.IsWriteXml = True
            DataSetUtil.WriteXmlData(f.DataSet1, "PastDataList.xml", False)
            ' g starts empty, so its 13 payout rows can only come back from the file.
            DataSetUtil.ReadXmlData(g.DataSet1, "PastDataList.xml")
            Assert.Equal(13, g.過去レース払戻金情報.Rows.Count)
            Assert.Equal(3220D, g.過去レース払戻金情報.Compute("SUM(金額)", "組番 IN ('3', '1', '1-3', '3-1')"))
        End Using
    End Sub

    <Fact>
    Public Sub RemoveLatestRowDropsOneRaceFromEveryTable()
        Using f As New Form1
            AddSampleRace(f)
            AddSampleRace(f, "199804012002")
            DataSetUtil.RemoveLatestRow(f.DataSet1, "レース番号", "199804012001", False)
            For Each table As DataTable In {f.過去レース概要情報, f.競走馬出走時情報, f.過去レース出走表情報, f.過去レース払戻金情報}
                ' NotEmpty keeps Assert.All from passing on a table that was emptied completely.
                Assert.NotEmpty(table.Select())
                Assert.All(table.Select(), Sub(r) Assert.Equal("199804012002", r("レース番号")))
            Next
            ' 騎手最新情報 is left with its 6 rows after the removal.
            Assert.Equal(6, f.騎手最新情報.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub BackupIsCopiedOncePerInterval()
        Settings.BackupHour = 1
        Using f As New Form1
            AddSampleRace(f)
            DataSetUtil.WriteXmlData(f.DataSet1, "PastDataList.xml", True)
            ' The first write with True leaves exactly one PastDataList.xml.*.old backup and sets
            ' PastBackupDate1 to about now.
            Dim backups As String() = Directory.GetFiles(Dir, "PastDataList.xml.*.old")
            Assert.Single(backups)
            Assert.True(Settings.PastBackupDate1 > DateTime.Now.AddMinutes(-1))
            File.Delete(backups(0))
            ' Within the one-hour BackupHour interval a second write makes no new backup, even
            ' though the earlier one was deleted.
            DataSetUtil.WriteXmlData(f.DataSet1, "PastDataList.xml", True)
            Assert.Empty(Directory.GetFiles(Dir, "PastDataList.xml.*.old"))
        End Using
    End Sub

End Class
