Imports mshtml

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Handles one loaded page and then moves the crawl on. It picks a parser by URL prefix, fills
    ''' the link lists or the data tables, and calls DoNext2. Any failure goes to W01, which steps
    ''' one index back before DoNext2 runs. A page that is not from the site goes to ErrLbl01, which
    ''' keeps the indexes as they are.
    ''' </summary>
    Private Sub DoNext3()

        Dim doc As HTMLDocument = Nothing
        Dim url As String = Nothing
        Dim text_ As String = Nothing
        Dim title As String = Nothing

        'フォームの取得
        Dim frm As HTMLFormElement = Nothing

        Dim hc As IHTMLElementCollection = Nothing
        Dim metaTitle As String = "このページは表示できません"

        Try

            ' Nothing is parsed while Button1 is enabled. Finally still sets Timer1.Enabled back
            ' to True on this path.
            If Button1.Enabled Then
                Exit Sub
            End If

            doc = WebBrowser1.Document.DomDocument

            Application.DoEvents()

            title = doc.title

            ' The browser's own error page jumps to W01, so the index steps back rather than
            ' forward.
            If title.Contains(metaTitle) Then

                GoTo W01

            End If

            ' A title without the site name goes to ErrLbl01, so the index is not rolled back.
            If title.Contains("南関東4競馬場") = False Then

                GoTo ErrLbl01

            End If

            url = doc.url

            text_ = ""
            If doc.body IsNot Nothing Then
                text_ = doc.body.innerText
            End If

            If text_.Contains("指定された URL は存在しません") Then

                GoTo ErrLbl01

            End If

            If url.StartsWith("http://www.nankankeiba.com/kis_list/") Then

                Try

                    Dim startsStr As String = "http://www.nankankeiba.com/kis_info/"

                    ' The list is reset to one empty element. The first link found overwrites it.
                    ' If no link matches, the list stays as that single "".
                    ReDim userList2(0)
                    userList2(0) = ""

                    hc = doc.getElementsByTagName("a")

                    Dim url2 As String = ""

                    For Each ha As HTMLAnchorElement In hc

                        Dim href As String = ha.href

                        ' url2 holds only the last link added. This drops runs of the same link in
                        ' a row, but not a link that comes back later.
                        If href IsNot Nothing AndAlso href.StartsWith(startsStr) AndAlso href.Equals(url2) = False Then

                            If userList2(0) <> "" Then
                                ReDim Preserve userList2(userList2.Length)
                            End If
                            userList2(userList2.Length - 1) = href
                            url2 = href

                        End If

                    Next

                Catch ex As Exception
                    DebugUtil.CatchException(ex)
                    GoTo W01

                Finally

                End Try

            ElseIf url.StartsWith("http://www.nankankeiba.com/kis_info/") Then

                Try
                    '騎手最新情報

                    If My.Settings.騎手最新情報 Then

                        Dim Hp As IHTMLElement = doc.getElementById("tl-prof")

                        Dim Kishu_Name As String = Hp.innerText
                        Kishu_Name = Kishu_Name.Replace("　", "").Replace(" ", "").Trim()

                        Dim S As String = doc.body.innerHTML

                        ' 11 is the length of "<td>生涯</td>", so the Substring starts just after
                        ' that cell. If the marker is missing, Q is -1 and the text starts at
                        ' index 10.
                        Dim Q As Integer = S.IndexOf("<td>生涯</td>", StringComparison.CurrentCultureIgnoreCase)
                        S = S.Substring(Q + 11).Trim()

                        Q = S.IndexOf("</tr>", StringComparison.CurrentCultureIgnoreCase)
                        S = S.Substring(0, Q).Trim()

                        ' Lines are split on carriage returns. Indexes 4 to 6 must hold the total,
                        ' win rate and 連対率 cells. A shorter row throws and ends at W01.
                        Dim C() As String = S.Split(Chr(13))

                        Dim s_総数 As String = C(4).Trim().Replace("<TD>", "").Replace("</TD>", "")
                        Dim s_勝率 As String = C(5).Trim().Replace("<TD>", "").Replace("</TD>", "")
                        Dim s_連対率 As String = C(6).Trim().Replace("<TD>", "").Replace("</TD>", "")

                        Dim d_総数 As Integer = Integer.Parse(s_総数)
                        Dim d_勝率 As Double = Double.Parse(s_勝率)
                        Dim d_連対率 As Double = Double.Parse(s_連対率)

                        ConsoleWriteProcessTime("騎手最新情報 START")
                        騎手最新情報.Rows.Add(Kishu_Name, d_総数, d_勝率, d_連対率, DateTime.Now.ToString())
                        ConsoleWriteProcessTime("騎手最新情報 END")

                    End If

                Catch ex As Exception
                    DebugUtil.CatchException(ex)
                    GoTo W01

                Finally

                End Try

            ElseIf url.StartsWith("http://www.nankankeiba.com/kako/") Then

                Try

                    ' Builds the program prefix from the current URL. Example: ".../kako/X.do"
                    ' becomes ".../program/X".
                    Dim searchUrl1 As String = url.Replace(".do", "").Replace("kako", "program")

                    ReDim userList2(0)
                    userList2(0) = ""

                    hc = doc.getElementsByTagName("a")

                    Dim myTable As DataTable = New DataTable("table1")
                    myTable.Columns.Add("url")

                    Dim a002001 As String = ""
                    ' Only ids longer than 8 characters set a lower bound. An empty or short
                    ' pastGetRaceId lets every link through.
                    If pastGetRaceId.Length > 8 Then
                        a002001 = pastGetRaceId.Substring(0, 8)
                    End If

                    For Each ha As HTMLAnchorElement In hc

                        Dim href1 As String = ha.href

                        If href1 IsNot Nothing AndAlso href1.StartsWith(searchUrl1) AndAlso href1.StartsWith(url) = False Then

                            Dim a002002 As String = href1
                            a002002 = a002002.Remove(0, a002002.LastIndexOf("/") + 1).Replace(".do", "").Trim()

                            ' Ids are compared as strings, so this ordering works only while ids
                            ' have the same width. Links that sort below the bound are skipped.
                            If a002001 <> "" AndAlso a002002 < a002001 Then
                                Continue For
                            End If

                            myTable.Rows.Add(href1)

                        End If

                    Next

                    Try
                        ' Sorting by url makes the pages visit in ascending order. With zero rows
                        ' the ReDim gives an upper bound of -1, which leaves an empty array.
                        Using dataView2 As New DataView(myTable, "", "url ASC", DataViewRowState.CurrentRows)
                            ReDim Preserve userList2(myTable.Rows.Count - 1)
                            Dim i3 As Integer = 0
                            For Each arr3 As DataRowView In dataView2
                                userList2(i3) = arr3(0)
                                i3 += 1
                            Next
                        End Using
                    Catch ex As Exception
                        DebugUtil.CatchException(ex)
                        Throw ex
                    Finally
                    End Try

                Catch ex As Exception
                    DebugUtil.CatchException(ex)
                    GoTo W01

                Finally

                End Try

            ElseIf url.StartsWith("http://www.nankankeiba.com/calendar/000000.do") Then

                Try

                    Dim searchUrl1 = "http://www.nankankeiba.com/program/"

                    ReDim userList2(0)
                    userList2(0) = ""

                    hc = doc.getElementsByTagName("a")

                    Dim myTable As DataTable = New DataTable("table1")
                    myTable.Columns.Add("url")

                    ' Column 0 of the first row, sorted by レース番号 descending, is the highest race
                    ' stored so far. Its first 8 characters become the lower bound for program
                    ' links below. On an empty table, or if the lookup fails, the bound stays ""
                    ' and nothing is filtered.
                    pastGetRaceId = ""
                    If 過去レース概要情報.Rows.Count > 0 Then

                        Try
                            Using dataView As New DataView(過去レース概要情報, "", "レース番号 DESC", DataViewRowState.CurrentRows)
                                pastGetRaceId = dataView(0)(0).ToString()
                            End Using
                        Catch ex As Exception
                            DebugUtil.CatchException(ex)
                        Finally
                        End Try

                    End If

                    Dim a002001 As String = ""
                    If pastGetRaceId.Length > 8 Then
                        a002001 = pastGetRaceId.Substring(0, 8)
                    End If

                    For Each ha As HTMLAnchorElement In hc

                        Dim href1 As String = ha.href

                        If href1 IsNot Nothing AndAlso href1.StartsWith(searchUrl1) AndAlso href1.StartsWith(url) = False Then

                            Dim a002002 As String = href1
                            a002002 = a002002.Remove(0, a002002.LastIndexOf("/") + 1).Replace(".do", "").Trim()

                            If a002001 <> "" AndAlso a002002 < a002001 Then
                                Continue For
                            End If

                            myTable.Rows.Add(href1)

                        End If

                    Next

                    Try
                        Using dataView2 As New DataView(myTable, "", "url ASC", DataViewRowState.CurrentRows)
                            ReDim Preserve userList2(myTable.Rows.Count - 1)
                            Dim i3 As Integer = 0
                            For Each arr3 As DataRowView In dataView2
                                userList2(i3) = arr3(0)
                                i3 += 1
                            Next
                        End Using
                    Catch ex As Exception
                        DebugUtil.CatchException(ex)
                        Throw ex
                    Finally
                    End Try

                Catch ex As Exception
                    DebugUtil.CatchException(ex)
                    GoTo W01

                Finally

                End Try

            ElseIf url.StartsWith("http://www.nankankeiba.com/program/") Then

                Try

                    Dim searchUrl1 As String = "http://www.nankankeiba.com/race_info/"
                    Dim searchUrl2 As String = "http://www.nankankeiba.com/result/"

                    ReDim userList3(0)
                    userList3(0) = ""

                    hc = doc.getElementsByTagName("a")

                    Dim myTable As DataTable = New DataTable("table1")
                    myTable.Columns.Add("url")

                    For Each ha As HTMLAnchorElement In hc

                        Dim href1 As String = ha.href

                        If href1 IsNot Nothing Then
                            If href1.StartsWith(searchUrl1) OrElse href1.StartsWith(searchUrl2) Then
                                myTable.Rows.Add(href1)
                            End If
                        End If

                    Next

                    Try
                        ' There is no sort and no duplicate removal here. userList3 keeps document
                        ' order, and a link that appears twice is queued twice.
                        Using dataView2 As New DataView(myTable, "", "", DataViewRowState.CurrentRows)
                            ReDim Preserve userList3(myTable.Rows.Count - 1)
                            Dim i3 As Integer = 0
                            For Each arr3 As DataRowView In dataView2
                                userList3(i3) = arr3(0)
                                i3 += 1
                            Next
                        End Using
                    Catch ex As Exception
                        DebugUtil.CatchException(ex)
                        Throw ex
                    Finally
                    End Try

                Catch ex As Exception
                    DebugUtil.CatchException(ex)
                    GoTo W01

                Finally

                End Try


            ElseIf url.StartsWith("http://www.nankankeiba.com/race_info/") Then

                Try
                    '過去レース概要情報
                    If My.Settings.過去レース概要情報 Then

                        ' raceId is the last path segment of the URL without ".do". Example:
                        ' ".../race_info/ABC.do" gives "ABC".
                        Dim A01() As String = url.Replace(".do", "").Split("/")
                        Dim raceId As String = A01(A01.Length - 1)

                        RemoveLatestRow(raceId)

                        Dim S01 As String = doc.body.innerHTML

                        Dim Q01 As Integer

                        Dim startStr As String = "<SPAN class=tx-small>"

                        Q01 = S01.IndexOf(startStr, StringComparison.CurrentCultureIgnoreCase)
                        S01 = S01.Substring(Q01 + startStr.Length).Trim()

                        Q01 = S01.IndexOf("</SPAN>", StringComparison.CurrentCultureIgnoreCase)
                        S01 = S01.Substring(0, Q01).Trim()

                        Dim l001 As String = S01

                        ' Keeps the text up to and including the first "月". Example: "3月15日" gives
                        ' "3月". Without "月", IndexOf returns -1 and the result is "".
                        Dim l002 As String = l001.Substring(0, l001.IndexOf("月", StringComparison.CurrentCultureIgnoreCase) + 1)

                        S01 = doc.body.innerHTML
                        startStr = "<SPAN class=" & Chr(34) & "tx-mid tx-bold tx-gray01" & Chr(34) & ">"

                        Q01 = S01.IndexOf(startStr, StringComparison.CurrentCultureIgnoreCase)
                        S01 = S01.Substring(Q01 + startStr.Length).Trim()

                        Q01 = S01.IndexOf("</SPAN>", StringComparison.CurrentCultureIgnoreCase)
                        S01 = S01.Substring(0, Q01).Trim()

                        ' ChrW(12288) is the full-width space (U+3000). Element 1 is the text
                        ' after the first full-width space.
                        Dim A022() As String = S01.Split(ChrW(12288))

                        Dim l004 As String = A022(1).Trim()

                        S01 = doc.body.innerHTML
                        startStr = "<SPAN class=race-name>"

                        Q01 = S01.IndexOf(startStr, StringComparison.CurrentCultureIgnoreCase)
                        S01 = S01.Substring(Q01 + startStr.Length).Trim()

                        Q01 = S01.IndexOf("</SPAN>", StringComparison.CurrentCultureIgnoreCase)
                        S01 = S01.Substring(0, Q01).Trim()

                        Dim l005 As String = S01

                        S01 = doc.body.innerHTML
                        startStr = "<SPAN class=tx-gray01>"

                        Q01 = S01.IndexOf(startStr, StringComparison.CurrentCultureIgnoreCase)
                        S01 = S01.Substring(Q01 + startStr.Length).Trim()

                        Q01 = S01.IndexOf("</SPAN>", StringComparison.CurrentCultureIgnoreCase)
                        S01 = S01.Substring(0, Q01).Trim()

                        Dim l006 As String = S01

                        ' Segment 0 holds the text before the first full-width space. Segments 1
                        ' to 5 are the prizes for places 1 to 5. With fewer than six segments the
                        ' indexing throws and the page ends at W01.
                        Dim A008() As String = S01.Split(ChrW(12288))

                        ' Each prize drops its first two characters, then the commas and "円".
                        ' Example: "XX1,200,000円" parses as 1200000.
                        Dim s1着賞金 As String = A008(1).Remove(0, 2).Replace(",", "").Replace("円", "")
                        Dim s2着賞金 As String = A008(2).Remove(0, 2).Replace(",", "").Replace("円", "")
                        Dim s3着賞金 As String = A008(3).Remove(0, 2).Replace(",", "").Replace("円", "")
                        Dim s4着賞金 As String = A008(4).Remove(0, 2).Replace(",", "").Replace("円", "")
                        Dim s5着賞金 As String = A008(5).Remove(0, 2).Replace(",", "").Replace("円", "")

                        Dim d1着賞金 As Decimal = Decimal.Parse(s1着賞金)
                        Dim d2着賞金 As Decimal = Decimal.Parse(s2着賞金)
                        Dim d3着賞金 As Decimal = Decimal.Parse(s3着賞金)
                        Dim d4着賞金 As Decimal = Decimal.Parse(s4着賞金)
                        Dim d5着賞金 As Decimal = Decimal.Parse(s5着賞金)

                        ConsoleWriteProcessTime("過去レース概要情報 START " + raceId)
                        過去レース概要情報.Rows.Add(raceId, l002, l001, l004, l005, d1着賞金, d2着賞金, d3着賞金, d4着賞金, d5着賞金, DateTime.Now.ToString())
                        ConsoleWriteProcessTime("過去レース概要情報 END")

                        If My.Settings.過去レース出走表情報 Then

                            S01 = doc.body.innerHTML
                            startStr = "summary=簡易出走表>"

                            Q01 = S01.IndexOf(startStr, StringComparison.CurrentCultureIgnoreCase)
                            S01 = S01.Substring(Q01 + startStr.Length).Trim()

                            Q01 = S01.IndexOf("</TABLE>", StringComparison.CurrentCultureIgnoreCase)
                            S01 = S01.Substring(0, Q01).Trim()

                            Dim S02 As String = S01

                            Dim l021 As String = ""
' A GoTo to this label from inside the cell loop restarts the While. S02 has already moved past
' the current row, so that row is dropped and parsing goes on with the next one.
LBL01:
                            While True

                                Dim S001 As String = S02
                                Dim Q001 As Integer = S001.IndexOf("<TR ", StringComparison.CurrentCultureIgnoreCase)
                                If Q001 = -1 Then
                                    Exit While
                                End If

                                ' S02 moves one character past the found "<TR", so the next
                                ' IndexOf finds the following row. S001 skips 4 characters, the
                                ' length of "<TR ".
                                S02 = S02.Substring(Q001 + 1).Trim()
                                S001 = S001.Substring(Q001 + 4).Trim()

                                ' The row is cut at "</TR>" before the header check, so only this
                                ' row's text is tested, as in the result table.
                                Q001 = S001.IndexOf("</TR>", StringComparison.CurrentCultureIgnoreCase)
                                S001 = S001.Substring(0, Q001).Trim()

                                If S001.Contains("馬番") Then
                                    Continue While
                                End If
                                If S001.Contains("馬名") Then
                                    Continue While
                                End If

                                ' Cells are split on carriage returns. Element 0 is the text
                                ' before the first cell. This is why the column indexes below
                                ' start at 1.
                                Dim A009() As String = S001.Split(Chr(13))

                                Dim l008 As String = ""
                                Dim startStr1 As String = ""

                                For i As Integer = 0 To A009.Length - 1
                                    l008 = A009(i)
                                    startStr1 = "<TD"
                                    Q001 = l008.IndexOf(startStr1, StringComparison.CurrentCultureIgnoreCase)
                                    If Q001 = -1 Then
                                        Continue For
                                    End If
                                    l008 = l008.Substring(Q001 + startStr1.Length).Trim()
                                    startStr1 = ">"
                                    Q001 = l008.IndexOf(startStr1, StringComparison.CurrentCultureIgnoreCase)
                                    If Q001 = -1 Then
                                        Continue For
                                    End If
                                    l008 = l008.Substring(Q001 + startStr1.Length).Trim()
                                    Q001 = l008.IndexOf("</TD>", StringComparison.CurrentCultureIgnoreCase)
                                    Try
                                        ' A cell without "</TD>" gives Q001 = -1 and the Substring
                                        ' throws. The Try turns that into an empty cell instead of
                                        ' ending the page.
                                        l008 = l008.Substring(0, Q001).Trim(Chr(62))
                                    Catch ex As Exception
                                        l008 = ""
                                    End Try
                                    If l008.Contains("馬番") Then
                                        GoTo LBL01
                                    End If
                                    If l008.Contains("馬名") Then
                                        GoTo LBL01
                                    End If
                                    A009(i) = l008
                                Next

                                Dim 馬名 As String
                                Dim 取消除外 As String
                                Dim 馬番 As String
                                Dim 馬名ＵＲＬ As String

                                ' A 10-cell row carries an extra leading cell, kept in l021. A
                                ' 9-cell row lacks that cell and reuses l021 from the last 10-cell
                                ' row, because l021 is declared outside the loop. Rows of any
                                ' other size are skipped.
                                If A009.Length = 10 Then

                                    l021 = A009(1)
                                    取消除外 = A009(2)
                                    馬名 = A009(3)
                                    馬名ＵＲＬ = A009(6)
                                    馬番 = A009(4)

                                ElseIf A009.Length = 9 Then

                                    取消除外 = A009(1)
                                    馬名 = A009(2)
                                    馬名ＵＲＬ = A009(5)
                                    馬番 = A009(3)

                                Else
                                    Continue While
                                End If

                                If 取消除外.Contains("除外") Then
                                    取消除外 = "除外"
                                ElseIf 取消除外.Contains("取消") Then
                                    取消除外 = "取消"
                                End If

                                ''枠番
                                l008 = 馬番
                                startStr1 = "<"
                                Q001 = l008.IndexOf(startStr1, StringComparison.CurrentCultureIgnoreCase)
                                If Q001 = -1 Then
                                    Continue While
                                End If
                                l008 = l008.Substring(0, Q001).Trim()

                                ' The first character is the frame number and the rest is the
                                ' horse number. Example: "312" gives 枠番2 "3" and 馬番2 12. A
                                ' non-numeric rest throws and ends the page at W01.
                                Dim 枠番2 As String = l008.Substring(0, 1)
                                l008 = l008.Remove(0, 1)
                                馬番 = l008
                                Dim 馬番2 As Integer = Integer.Parse(馬番)

                                l008 = 馬名
                                startStr1 = ">"
                                Q001 = l008.IndexOf(startStr1, StringComparison.CurrentCultureIgnoreCase)
                                If Q001 = -1 Then
                                    Continue While
                                End If

                                l008 = l008.Substring(Q001 + startStr1.Length).Trim()
                                Q001 = l008.IndexOf("<", StringComparison.CurrentCultureIgnoreCase)
                                l008 = l008.Substring(0, Q001).Trim(Chr(0))
                                馬名 = l008

                                l008 = 馬名ＵＲＬ
                                startStr1 = ">"
                                Q001 = l008.IndexOf(startStr1, StringComparison.CurrentCultureIgnoreCase)
                                If Q001 = -1 Then
                                    Continue While
                                End If

                                l008 = l008.Substring(Q001 + startStr1.Length).Trim()
                                Q001 = l008.IndexOf("<", StringComparison.CurrentCultureIgnoreCase)
                                l008 = l008.Substring(0, Q001).Trim(Chr(0))
                                ' Removes the △ and ▲ marks, then everything up to and including
                                ' "]". Example: "[X] Name" becomes "Name".
                                l008 = l008.Replace("△", "").Replace("▲", "").Trim()

                                startStr1 = "]"
                                Q001 = l008.IndexOf(startStr1, StringComparison.CurrentCultureIgnoreCase)
                                If Q001 > -1 Then
                                    l008 = l008.Substring(Q001 + startStr1.Length).Trim()
                                End If
                                馬名ＵＲＬ = l008

                                ConsoleWriteProcessTime("過去レース出走表情報 START " + 取消除外)
                                過去レース出走表情報.Rows.Add(raceId, 馬名, 馬名ＵＲＬ, l021, 取消除外, DateTime.Now.ToString())
                                ConsoleWriteProcessTime("過去レース出走表情報 END")

                                If My.Settings.競走馬出走時情報 Then

                                    ' Nothing for a Decimal is 0, so the prize sum starts at zero.
                                    Dim 過去獲得賞金 As Decimal = Nothing
                                    Dim 過去出走回数 As Integer = 0
                                    Dim 過去勝率 As Double = 0
                                    Dim 過去連対率 As Double = 0

                                    Dim 過去勝利数 As Integer = 0
                                    Dim 過去連対数 As Integer = 0

                                    If 過去レース結果情報.Rows.Count > 0 Then

                                        Try
                                            ' Quotes are doubled to escape them in the RowFilter
                                            ' expression. Only results whose レース番号 sorts below the
                                            ' first 8 characters of this raceId are counted, and
                                            ' only for this 馬名.
                                            Using dataView2 As New DataView(過去レース結果情報,
    "レース番号 < '" & raceId.Substring(0, 8).Replace("'", "''") & "' AND 馬名 = '" & 馬名.Replace("'", "''") & "'", "", DataViewRowState.CurrentRows)

                                                For Each dr As DataRowView In dataView2

                                                    Dim レース番号 As String = dr("レース番号").ToString()

                                                    Dim 馬番_ As String

                                                    Try
                                                        Using dataView3 As New DataView(過去レース出走表情報,
    "レース番号 = '" & レース番号.Replace("'", "''") & "' AND 馬名 = '" & 馬名.Replace("'", "''") & "'", "", DataViewRowState.CurrentRows)
                                                            ' A result whose 出走表 row has a non-numeric 馬番 is
                                                            ' left out of every count. A result with no 出走表 row
                                                            ' is still counted.
                                                            If dataView3.Count > 0 Then
                                                                馬番_ = dataView3(0)("馬番").ToString()
                                                                If IsNumeric(馬番_) Then
                                                                Else
                                                                    Continue For
                                                                End If
                                                            Else
                                                                GoTo LBL02
                                                            End If
LBL02:

                                                        End Using
                                                    Catch ex As Exception
                                                        DebugUtil.CatchException(ex)
                                                    Finally
                                                    End Try

                                                    Dim 着順 As String = dr("着順").ToString()
                                                    Dim 連対 As String = dr("連対").ToString()
                                                    ' The ToString value converts implicitly to Decimal.
                                                    ' A value that is not numeric throws, the whole
                                                    ' horse's history is dropped, and the row below is
                                                    ' added with whatever was summed so far.
                                                    Dim 獲得賞金 As Decimal = dr("獲得賞金").ToString()

                                                    If 着順 = "1" Then
                                                        過去勝利数 += 1
                                                    End If
                                                    If 連対 = "1" Then
                                                        過去連対数 += 1
                                                    End If
                                                    過去獲得賞金 += 獲得賞金
                                                    過去出走回数 += 1

                                                Next

                                                ' Rows skipped above can leave 過去出走回数 at 0. In
                                                ' Visual Basic, "/" on integers gives a Double, so
                                                ' 0/0 is NaN and is reset to 0 below. Example: 3
                                                ' wins in 10 starts gives 0.3.
                                                If dataView2.Count > 0 Then

                                                    過去勝率 = 過去勝利数 / 過去出走回数
                                                    過去連対率 = 過去連対数 / 過去出走回数

                                                    If Double.IsNaN(過去勝率) Then
                                                        過去勝率 = 0
                                                    End If

                                                    If Double.IsNaN(過去連対率) Then
                                                        過去連対率 = 0
                                                    End If

                                                End If

                                            End Using

                                        Catch ex As Exception
                                            DebugUtil.CatchException(ex)
                                        Finally
                                        End Try

                                    End If

                                    ConsoleWriteProcessTime("競走馬出走時情報 START " + 取消除外)
                                    競走馬出走時情報.Rows.Add(raceId, 馬名, 馬番2, 枠番2, 過去獲得賞金, 過去出走回数, 過去勝率, 過去連対率, DateTime.Now.ToString())
                                    ConsoleWriteProcessTime("競走馬出走時情報 END")

                                End If

                            End While

                        End If

                    End If

                Catch ex As Exception
                    ' Rows already added for this race, such as the 概要 row or earlier runners,
                    ' stay in the tables when a later step fails here.
                    DebugUtil.CatchException(ex)
                    GoTo W01

                Finally

                End Try

            ElseIf url.StartsWith("http://www.nankankeiba.com/result/") Then

                Try

                    Dim A01() As String = url.Replace(".do", "").Split("/")
                    Dim raceId As String = A01(A01.Length - 1)

                    Dim S01 As String = doc.body.innerHTML

                    Dim Q01 As Integer

                    If My.Settings.過去レース結果情報 Then

                        Dim l001 As String = ""

                        'レース賞金
                        Dim startStr As String = "<SPAN class=tx-gray01>"

                        Q01 = S01.IndexOf(startStr, StringComparison.CurrentCultureIgnoreCase)
                        S01 = S01.Substring(Q01 + startStr.Length).Trim()

                        Q01 = S01.IndexOf("</SPAN>", StringComparison.CurrentCultureIgnoreCase)
                        S01 = S01.Substring(0, Q01).Trim()

                        Dim l005 As String = S01

                        ' Same prize layout as on the race_info page. Segment 0 is not a prize,
                        ' and each prize drops a two-character prefix.
                        Dim A008() As String = S01.Split(ChrW(12288))

                        Dim s1着賞金 As String = A008(1).Remove(0, 2).Replace(",", "").Replace("円", "")
                        Dim s2着賞金 As String = A008(2).Remove(0, 2).Replace(",", "").Replace("円", "")
                        Dim s3着賞金 As String = A008(3).Remove(0, 2).Replace(",", "").Replace("円", "")
                        Dim s4着賞金 As String = A008(4).Remove(0, 2).Replace(",", "").Replace("円", "")
                        Dim s5着賞金 As String = A008(5).Remove(0, 2).Replace(",", "").Replace("円", "")

                        Dim d1着賞金 As Decimal = Decimal.Parse(s1着賞金)
                        Dim d2着賞金 As Decimal = Decimal.Parse(s2着賞金)
                        Dim d3着賞金 As Decimal = Decimal.Parse(s3着賞金)
                        Dim d4着賞金 As Decimal = Decimal.Parse(s4着賞金)
                        Dim d5着賞金 As Decimal = Decimal.Parse(s5着賞金)

                        S01 = doc.body.innerHTML
                        startStr = "summary=レース結果"

                        Q01 = S01.IndexOf(startStr, StringComparison.CurrentCultureIgnoreCase)
                        S01 = S01.Substring(Q01 + startStr.Length).Trim()

                        Q01 = S01.IndexOf("</TABLE>", StringComparison.CurrentCultureIgnoreCase)
                        S01 = S01.Substring(0, Q01).Trim()

                        Dim S02 As String = S01

                        Dim l007 As String = ""

                        While True

                            Dim S001 As String = S02
                            Dim Q001 As Integer = S001.IndexOf("<TR ", StringComparison.CurrentCultureIgnoreCase)
                            If Q001 = -1 Then
                                Exit While
                            End If

                            S02 = S02.Substring(Q001 + 1).Trim()
                            S001 = S001.Substring(Q001 + 4).Trim()

                            ' Here the header check runs after the row is cut at "</TR>", so only
                            ' this row's text is tested.
                            Q001 = S001.IndexOf("</TR>", StringComparison.CurrentCultureIgnoreCase)
                            S001 = S001.Substring(0, Q001).Trim()

                            If S001.Contains("馬番") Then
                                Continue While
                            End If
                            If S001.Contains("馬名") Then
                                Continue While
                            End If

                            Dim A009() As String = S001.Split(Chr(13))

                            For i As Integer = 0 To A009.Length - 1
                                Dim l008 As String = A009(i)
                                Dim startStr1 As String = "<TD"
                                Q001 = l008.IndexOf(startStr1, StringComparison.CurrentCultureIgnoreCase)
                                If Q001 = -1 Then
                                    Continue For
                                End If
                                l008 = l008.Substring(Q001 + startStr1.Length).Trim()
                                startStr1 = ">"
                                Q001 = l008.IndexOf(startStr1, StringComparison.CurrentCultureIgnoreCase)
                                If Q001 = -1 Then
                                    Continue For
                                End If
                                l008 = l008.Substring(Q001 + startStr1.Length).Trim()
                                Q001 = l008.IndexOf("</TD>", StringComparison.CurrentCultureIgnoreCase)
                                ' Unlike the race card, a cell without "</TD>" throws here and
                                ' ends the page at W01. Result rows already added remain.
                                l008 = l008.Substring(0, Q001).Trim(Chr(62))
                                A009(i) = l008
                            Next

                            Dim 獲得賞金 As Decimal = 0

                            ' Only rows that split into exactly 16 parts are taken as result rows.
                            ' Other rows are skipped.
                            If A009.Length = 16 Then

                                Dim 着順 As String = A009(1)
                                ' A "同着" placing takes the placing of the row before it, kept in
                                ' l007 across rows. That way both horses get the same 着順 and the
                                ' same prize.
                                If 着順 = "同着" Then
                                    着順 = l007
                                Else
                                    l007 = 着順
                                End If

                                Dim 連対 As String
                                ' Only places 1 and 2 count as 連対. Prizes exist for places 1 to 5.
                                ' Any other value, including non-numeric placings, gets 連対 "0" and
                                ' a prize of 0.
                                Select Case 着順
                                    Case "1"
                                        連対 = "1"
                                        獲得賞金 = d1着賞金
                                    Case "2"
                                        連対 = "1"
                                        獲得賞金 = d2着賞金
                                    Case "3"
                                        連対 = "0"
                                        獲得賞金 = d3着賞金
                                    Case "4"
                                        連対 = "0"
                                        獲得賞金 = d4着賞金
                                    Case "5"
                                        連対 = "0"
                                        獲得賞金 = d5着賞金
                                    Case Else
                                        連対 = "0"
                                        獲得賞金 = 0
                                End Select

                                Dim 馬番 As String = A009(2)
                                Dim 取消除外 As String = A009(3)
                                Dim 馬名ＵＲＬ As String = A009(4)
                                Dim 枠番 As String = A009(9)

                                If 取消除外.Contains("除外") Then
                                    取消除外 = "除外"
                                ElseIf 取消除外.Contains("取消") Then
                                    取消除外 = "取消"
                                End If

                                l001 = 馬名ＵＲＬ
                                Dim startStr1 As String = ">"
                                Q001 = l001.IndexOf(startStr1, StringComparison.CurrentCultureIgnoreCase)
                                ' The row is stored only when both the 馬名ＵＲＬ cell and the 枠番 cell
                                ' contain markup with ">". Otherwise the horse is silently left
                                ' out.
                                If Q001 <> -1 Then

                                    l001 = l001.Substring(Q001 + startStr1.Length).Trim()
                                    Q001 = l001.IndexOf("<", StringComparison.CurrentCultureIgnoreCase)
                                    l001 = l001.Substring(0, Q001).Trim(Chr(0))
                                    馬名ＵＲＬ = l001

                                    l001 = 枠番
                                    startStr1 = ">"
                                    Q001 = l001.IndexOf(startStr1, StringComparison.CurrentCultureIgnoreCase)
                                    If Q001 <> -1 Then

                                        l001 = l001.Substring(Q001 + startStr1.Length).Trim()
                                        Q001 = l001.IndexOf("<", StringComparison.CurrentCultureIgnoreCase)
                                        l001 = l001.Substring(0, Q001).Trim(Chr(0))
                                        l001 = l001.Replace("△", "").Replace("▲", "").Trim()

                                        startStr1 = "]"
                                        Q001 = l001.IndexOf(startStr1, StringComparison.CurrentCultureIgnoreCase)
                                        If Q001 > -1 Then
                                            l001 = l001.Substring(Q001 + startStr1.Length).Trim()
                                        End If
                                        枠番 = l001

                                        ConsoleWriteProcessTime("過去レース結果情報 START " + 取消除外)
                                        過去レース結果情報.Rows.Add(raceId, 馬名ＵＲＬ, 着順, 連対, 獲得賞金, 枠番, 馬番, 取消除外, DateTime.Now.ToString())
                                        ConsoleWriteProcessTime("過去レース結果情報 END")

                                    End If

                                End If

                            End If

                        End While

                    End If

                    If My.Settings.過去レース払戻金情報 Then

                        '馬単（、馬連を除く）
                        S01 = doc.body.innerHTML
                        ' The search starts after the header row of this table and stops at its
                        ' first "</TABLE>". If the marker is missing, IndexOf returns -1 and the
                        ' scan starts near the top of the body.
                        Dim startStr As String = "<TH scope=col colSpan=3>馬単</TH></TR>"

                        Q01 = S01.IndexOf(startStr, StringComparison.CurrentCultureIgnoreCase)
                        S01 = S01.Substring(Q01 + startStr.Length).Trim()

                        Q01 = S01.IndexOf("</TABLE>", StringComparison.CurrentCultureIgnoreCase)
                        S01 = S01.Substring(0, Q01).Trim()

                        Dim S02 As String = S01

                        While True

                            Dim S001 As String = S02
                            ' Payout rows are found by "<TR jQuery". 10 is the length of that
                            ' marker.
                            Dim Q001 As Integer = S001.IndexOf("<TR jQuery", StringComparison.CurrentCultureIgnoreCase)
                            If Q001 = -1 Then
                                Exit While
                            End If

                            S02 = S02.Substring(Q001 + 1).Trim()
                            S001 = S001.Substring(Q001 + 10).Trim()

                            Q001 = S001.IndexOf("</TR>", StringComparison.CurrentCultureIgnoreCase)
                            S001 = S001.Substring(0, Q001).Trim()

                            Dim A009() As String = S001.Split(Chr(13))

                            For i As Integer = 0 To A009.Length - 1
                                Dim l008 As String = A009(i)
                                Dim startStr1 As String = "<TD"
                                Q001 = l008.IndexOf(startStr1, StringComparison.CurrentCultureIgnoreCase)
                                If Q001 = -1 Then
                                    Continue For
                                End If
                                l008 = l008.Substring(Q001 + startStr1.Length).Trim()
                                startStr1 = ">"
                                Q001 = l008.IndexOf(startStr1, StringComparison.CurrentCultureIgnoreCase)
                                If Q001 = -1 Then
                                    Continue For
                                End If
                                l008 = l008.Substring(Q001 + startStr1.Length).Trim()
                                Q001 = l008.IndexOf("</TD>", StringComparison.CurrentCultureIgnoreCase)
                                l008 = l008.Substring(0, Q001).Trim(Chr(62))
                                A009(i) = l008
                            Next

                            Dim l0015 As String = ""
                            Dim l006 As String
                            Dim l007 As String
                            Dim d1_3 As Decimal

                            ' A 19-part row holds six bet types, three cells each: combination,
                            ' payout, and a third cell stored as is. Rows of other sizes are
                            ' skipped.
                            If A009.Length = 19 Then

                                For i As Integer = 1 To 18 Step 3
                                    Select Case i
                                        Case 1
                                            l0015 = "単勝"
                                        Case 4
                                            l0015 = "複勝"
                                        Case 7
                                            l0015 = "枠複"
                                        Case 10
                                            l0015 = "普通馬複"
                                        Case 13
                                            l0015 = "枠単"
                                        Case 16
                                            l0015 = "馬単"
                                    End Select

                                    l006 = A009(i)
                                    ' "-" marks a bet type with no payout for this race, so no row
                                    ' is written.
                                    If l006 <> "-" Then

                                        ' The string converts implicitly to Decimal after removing
                                        ' commas and "円". A non-numeric payout throws, and the
                                        ' remaining bet types on the page are lost. Rows already
                                        ' added stay.
                                        d1_3 = A009(i + 1).Replace(",", "").Replace("円", "")
                                        l007 = A009(i + 2)

                                        ConsoleWriteProcessTime("過去レース払戻金情報 START " + l0015)
                                        過去レース払戻金情報.Rows.Add(raceId, l0015, l006, d1_3, l007, DateTime.Now.ToString())
                                        ConsoleWriteProcessTime("過去レース払戻金情報 END")

                                    End If
                                Next

                            End If

                        End While

                        '三連単、ワイド
                        S01 = doc.body.innerHTML
                        startStr = "<TH scope=col width=200 colSpan=3>備考</TH>"

                        Q01 = S01.IndexOf(startStr, StringComparison.CurrentCultureIgnoreCase)
                        S01 = S01.Substring(Q01 + startStr.Length).Trim()

                        Q01 = S01.IndexOf("</TABLE>", StringComparison.CurrentCultureIgnoreCase)
                        S01 = S01.Substring(0, Q01).Trim()

                        S02 = S01

                        While True

                            Dim S001 As String = S02
                            Dim Q001 As Integer = S001.IndexOf("<TR jQuery", StringComparison.CurrentCultureIgnoreCase)
                            If Q001 = -1 Then
                                Exit While
                            End If

                            S02 = S02.Substring(Q001 + 1).Trim()
                            S001 = S001.Substring(Q001 + 10).Trim()

                            Q001 = S001.IndexOf("</TR>", StringComparison.CurrentCultureIgnoreCase)
                            S001 = S001.Substring(0, Q001).Trim()

                            Dim A009() As String = S001.Split(Chr(13))

                            For i As Integer = 0 To A009.Length - 1
                                Dim l008 As String = A009(i)
                                Dim startStr1 As String = "<TD"
                                Q001 = l008.IndexOf(startStr1, StringComparison.CurrentCultureIgnoreCase)
                                If Q001 = -1 Then
                                    Continue For
                                End If
                                l008 = l008.Substring(Q001 + startStr1.Length).Trim()
                                startStr1 = ">"
                                Q001 = l008.IndexOf(startStr1, StringComparison.CurrentCultureIgnoreCase)
                                If Q001 = -1 Then
                                    Continue For
                                End If
                                l008 = l008.Substring(Q001 + startStr1.Length).Trim()
                                Q001 = l008.IndexOf("</TD>", StringComparison.CurrentCultureIgnoreCase)
                                l008 = l008.Substring(0, Q001).Trim(Chr(62))
                                A009(i) = l008
                            Next

                            Dim l0015 As String = ""
                            Dim l006 As String
                            Dim l007 As String
                            Dim d1_3 As Decimal

                            ' The second table uses the same three-cell groups for three bet
                            ' types. So a full row splits into 10 parts.
                            If A009.Length = 10 Then

                                For i As Integer = 1 To 9 Step 3
                                    Select Case i
                                        Case 1
                                            l0015 = "ワイド"
                                        Case 4
                                            l0015 = "三連複"
                                        Case 7
                                            l0015 = "三連単"
                                    End Select

                                    l006 = A009(i)
                                    If l006 <> "-" Then

                                        d1_3 = A009(i + 1).Replace(",", "").Replace("円", "")
                                        l007 = A009(i + 2)

                                        ConsoleWriteProcessTime("過去レース払戻金情報 START " + l0015)
                                        過去レース払戻金情報.Rows.Add(raceId, l0015, l006, d1_3, l007, DateTime.Now.ToString())
                                        ConsoleWriteProcessTime("過去レース払戻金情報 END")

                                    End If
                                Next

                            End If

                        End While

                    End If


                Catch ex As Exception
                    DebugUtil.CatchException(ex)
                    GoTo W01

                End Try

            End If

            ' Runs only after a branch finishes without error. Exit Sub then keeps the success
            ' path from falling into W01 and rolling back an index.
            DoNext2()

            Exit Sub

        Catch ex As Exception
            DebugUtil.CatchException(ex)
            GoTo W01

        Finally
            ' This runs on every way out of the Try: Exit Sub, each GoTo W01 or ErrLbl01, and the
            ' early exit when Button1 is enabled. So Timer1 is always re-enabled, even on the
            ' paths that then call DoNext2 again below.
            Timer1.Enabled = True

        End Try

' Steps back the innermost list index still in use, checked in the order currentIndex3, then
' currentIndex2, then currentIndex. A value of -1 means that level is not in use.
W01:
        If currentIndex3 = -1 Then
            If currentIndex2 = -1 Then
                currentIndex -= 1
            Else
                currentIndex2 -= 1
            End If
        Else
            currentIndex3 -= 1
        End If

        ' The step back can push an index below -1. Clamping keeps every index at -1 or above.
        If currentIndex < -1 Then
            currentIndex = -1
        End If

        If currentIndex2 < -1 Then
            currentIndex2 = -1
        End If

        If currentIndex3 < -1 Then
            currentIndex3 = -1
        End If

' A page that is not from the site, or reports a missing URL, jumps here. It skips the step back
' and goes straight to DoNext2.
ErrLbl01:
        Application.DoEvents()

        DoNext2()

    End Sub


End Class
