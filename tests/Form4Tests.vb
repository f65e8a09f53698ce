Imports KeibaYosouTool

Public Class Form4Tests
    Inherits ProgramTest

    ''' <summary>Five races' results: April 1 and 2, May 1 and November 1 of 1998, January 5 of 1999.</summary>
    Private Shared Sub AddRaceResults(ByVal f As Form1)
        ' The columns are レース番号, 日付, amount bought, amount paid, purchases and hits; the 累計
        ' assertions below add these up.
        For Each race As Object() In {New Object() {"199804012001", "1998年4月1日", 1000D, 0D, 10D, 0D},
                                      New Object() {"199804022101", "1998年4月2日", 2000D, 4500D, 20D, 3D},
                                      New Object() {"199805012001", "1998年5月1日", 1000D, 500D, 10D, 1D},
                                      New Object() {"199811012001", "1998年11月1日", 1000D, 0D, 10D, 0D},
                                      New Object() {"199901052001", "1999年1月5日", 1000D, 0D, 10D, 0D}}
            ' Rows.Add fills columns by position, so the zeros sit between the amount paid and the
            ' two counts.
            f.レース予想回収情報_レース毎.Rows.Add(race(0), race(1), "大井", "特別", race(2), race(3), 0, 0, 0, 0, 0, 0, 0, 0, race(4), race(5))
        Next
    End Sub

    <Fact>
    Public Sub ResultFilterByYearAndMonthTotalsTheShownRows()
        Using f As New Form1, viewer As New Form4
            AddRaceResults(f)
            viewer.DataGridView1.DataSource = f.DataSet2
            viewer.Show()
            viewer.ComboBox1.SelectedItem = "レース予想回収情報_レース毎"
            Dim table As DataTable = f.レース予想回収情報_レース毎
            ' Unfiltered, the third row (May 1) carries the running totals of the first three:
            ' 1000＋2000＋1000 = 4000 bought and 0＋4500＋500 = 5000 paid.
            Assert.Equal({4000D, 5000D}, {table.Rows(2)("累計購入金額"), table.Rows(2)("累計配当金額")})
            viewer.ComboBox2.SelectedItem = "1998年"
            viewer.ComboBox3.SelectedItem = "4月"
            Assert.Equal(2, viewer.DataGridView1.Rows.Count)
            ' Filtered to April 1998, the totals restart over the two shown rows: 3000 bought,
            ' 4500 paid, 4500÷3000×100 = 150, 10＋20 = 30 purchases and 3 hits.
            Assert.Equal({3000D, 4500D, 150.0, 30D, 3D}, {table.Rows(1)("累計購入金額"), table.Rows(1)("累計配当金額"), table.Rows(1)("累計回収率"), table.Rows(1)("累計購入回数"), table.Rows(1)("累計的中回数")})
            ' 累計的中率 is 3÷30×100 = 10.
            Assert.Equal(10.0, CDbl(table.Rows(1)("累計的中率")))
            viewer.ComboBox2.SelectedItem = ""
            ' An empty year with 1月 matches January of any year, which here is only 1999年1月5日.
            viewer.ComboBox3.SelectedItem = "1月"
            Assert.Equal("1999年1月5日", viewer.DataGridView1.Rows.Cast(Of DataGridViewRow).Single().Cells("日付").Value)
        End Using
    End Sub

    <Fact>
    Public Sub EditCancelRollsTheEditBack()
        Using f As New Form1, editor As New Form4
            AddSampleRace(f)
            editor.DataGridView1.DataSource = f.DataSet1
            editor.Show()
            f.過去レース概要情報.Rows(0)("レース名") = "修正特別"
            ' The edit was made to the bound table while the editor was open; Button2 rolls it
            ' back to the earlier value.
            editor.Button2.PerformClick()
            Assert.Equal("テスト特別", f.過去レース概要情報.Rows(0)("レース名"))
        End Using
    End Sub

End Class
