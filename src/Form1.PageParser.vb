' Parses each page loaded into WebBrowser1 through the MSHTML document and plain string cuts on
' its innerHTML. Listing pages rebuild the userList2 or userList3 URL arrays from scratch. Data
' pages append rows to the form's DataTables, each one only when its My.Settings flag is on. State
' carries across pages: the calendar branch sets pastGetRaceId from the newest stored race, and
' the kako branch then uses it to skip older links. The race card branch sums earlier rows of
' 過去レース結果情報 and 過去レース出走表情報 for each horse. Apart from the early exit when Button1 is enabled,
' control leaves through DoNext2, and currentIndex, currentIndex2 and currentIndex3 change only on
' the failure path.
Imports mshtml

Partial Public Class Form1
    Inherits Form

    ''' <summary>
    ''' Handles one loaded page and then moves the crawl on. It picks a parser by URL prefix, fills
    ''' the link lists or the data tables, and calls DoNext2. Any failure goes to StepBack, which steps
    ''' one index back before DoNext2 runs. A page that is not from the site goes to NextPage, which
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
        ' The test below uses Contains, so any title that includes this text counts as the error
        ' page, not only an exact match.
        Dim metaTitle As String = "このページは表示できません"

        ' Each branch below has its own Try that sends failures to StepBack. This outer Try
        ' catches the rest, such as a null Document or title when no page is loaded.
        Try

            ' While Button1 is enabled the method returns here. Nothing is parsed, no index
            ' changes and DoNext2 is not called.
            If Button1.Enabled Then
                Exit Sub
            End If

            ' DomDocument gives the MSHTML HTMLDocument, whose title, url, body and
            ' getElementsByTagName are all that the branches below read.
            doc = WebBrowser1.Document.DomDocument

            ' Lets pending window messages run before the title is read.
            Application.DoEvents()

            title = doc.title

            ' The browser's own error page jumps to StepBack, so the index steps back rather than
            ' forward.
            If title.Contains(metaTitle) Then

                GoTo StepBack

            End If

            ' A title without the site name goes to NextPage, so the index is not rolled back.
            If title.Contains("南関東4競馬場") = False Then

                GoTo NextPage

            End If

            ' The branch below is chosen from the document's own url, not from the address that
            ' was requested.
            url = doc.url

            ' text_ stays empty when the body is missing, so the Contains check below is simply
            ' false and does not throw.
            text_ = ""
            If doc.body IsNot Nothing Then
                text_ = doc.body.innerText
            End If

            ' A not-found page goes to NextPage, so the indexes are kept and the crawl moves past
            ' it instead of retrying.
            If text_.Contains("指定された URL は存在しません") Then

                GoTo NextPage

            End If

            ' Collects the kis_info links into userList2 in page order. Only back-to-back
            ' duplicates are dropped, because url2 remembers just the last href kept.
            If url.StartsWith("http://www.nankankeiba.com/kis_list/") Then

                Try

                    Dim startsStr As String = "http://www.nankankeiba.com/kis_info/"

                    ' userList2 starts as one empty entry. That empty first slot is what the loop
                    ' tests to know nothing has been stored yet, and with no matching links it
                    ' stays that way.
                    ReDim userList2(0)
                    userList2(0) = ""

                    hc = doc.getElementsByTagName("a")

                    Dim url2 As String = ""

                    For Each ha As HTMLAnchorElement In hc

                        Dim href As String = ha.href

                        If href IsNot Nothing AndAlso href.StartsWith(startsStr) AndAlso href.Equals(url2) = False Then

                            ' The first match overwrites the empty slot, and each later match
                            ' grows the array by one and fills the new last slot. Example: hrefs
                            ' A, A, B, A give A, B, A.
                            If userList2(0) <> "" Then
                                ReDim Preserve userList2(userList2.Length)
                            End If
                            userList2(userList2.Length - 1) = href
                            url2 = href

                        End If

                    Next

                Catch ex As Exception
                    DebugUtil.CatchException(ex)
                    GoTo StepBack

                Finally

                End Try

            ElseIf url.StartsWith("http://www.nankankeiba.com/kis_info/") Then

                ' With the 騎手最新情報 setting off, the page is passed over and DoNext2 still runs, so
                ' the crawl does not stall.
                Try
                    '騎手最新情報

                    If My.Settings.騎手最新情報 Then

                        ' A page without the tl-prof element makes prof Nothing, and reading
                        ' innerText then throws and ends the page at StepBack.
                        Dim prof As IHTMLElement = doc.getElementById("tl-prof")

                        Dim Kishu_Name As String = prof.innerText
                        ' Both full-width and half-width spaces are removed, so a name shown in
                        ' two parts is stored as one word.
                        Kishu_Name = Kishu_Name.Replace("　", "").Replace(" ", "").Trim()

                        Dim html As String = doc.body.innerHTML

                        ' 11 is the length of "<td>生涯</td>", so the Substring starts just after
                        ' that cell. If the marker is missing, pos is -1 and the text starts at
                        ' index 10.
                        Dim pos As Integer = html.IndexOf("<td>生涯</td>", StringComparison.CurrentCultureIgnoreCase)
                        html = html.Substring(pos + 11).Trim()

                        ' The row ends at the first "</tr>". Without one, pos is -1, Substring(0,
                        ' -1) throws, and the page goes to StepBack.
                        pos = html.IndexOf("</tr>", StringComparison.CurrentCultureIgnoreCase)
                        html = html.Substring(0, pos).Trim()

                        ' Lines are split on carriage returns. Indexes 4 to 6 must hold the total,
                        ' win rate and 連対率 cells. A shorter row throws and ends at StepBack.
                        Dim cells() As String = html.Split(Chr(13))

                        ' Only upper-case <TD> and </TD> tags are removed, because Replace is
                        ' case-sensitive. Any other text left in a cell makes the Parse below
                        ' throw.
                        Dim s_総数 As String = cells(4).Trim().Replace("<TD>", "").Replace("</TD>", "")
                        Dim s_勝率 As String = cells(5).Trim().Replace("<TD>", "").Replace("</TD>", "")
                        Dim s_連対率 As String = cells(6).Trim().Replace("<TD>", "").Replace("</TD>", "")

                        ' Integer.Parse and Double.Parse use the current culture. Non-numeric text
                        ' throws, so no partial row is added for this jockey.
                        Dim d_総数 As Integer = Integer.Parse(s_総数)
                        Dim d_勝率 As Double = Double.Parse(s_勝率)
                        Dim d_連対率 As Double = Double.Parse(s_連対率)

                        ' Rows.Add fills columns by position, so 騎手最新情報 must have its columns in
                        ' this order: name, count, the two rates, then the time as a string.
                        ConsoleWriteProcessTime("騎手最新情報 START")
                        騎手最新情報.Rows.Add(Kishu_Name, d_総数, d_勝率, d_連対率, DateTime.Now.ToString())
                        ConsoleWriteProcessTime("騎手最新情報 END")

                    End If

                Catch ex As Exception
                    DebugUtil.CatchException(ex)
                    GoTo StepBack

                Finally

                End Try

            ElseIf url.StartsWith("http://www.nankankeiba.com/kako/") Then

                ' Builds userList2 from the race program links on a past-results page. Links
                ' sorting below the newest stored race are left out.
                Try

                    ' The link prefix is derived from this page's own url: ".do" is dropped and
                    ' every "kako" becomes "program". Example: ".../kako/X.do" becomes
                    ' ".../program/X", so only links on that stem are kept.
                    Dim searchUrl1 As String = url.Replace(".do", "").Replace("kako", "program")

                    ' userList2 is reset as in the list branch. The sort step below then resizes
                    ' it to the exact link count.
                    ReDim userList2(0)
                    userList2(0) = ""

                    hc = doc.getElementsByTagName("a")

                    ' A one-column DataTable is used only so that a DataView can sort the
                    ' collected links by their text.
                    Dim myTable As DataTable = New DataTable("table1")
                    myTable.Columns.Add("url")

                    ' lowerBound is the first 8 characters of pastGetRaceId, which the calendar
                    ' branch sets. An id of 8 characters or fewer leaves lowerBound empty, and
                    ' then no link is filtered.
                    Dim lowerBound As String = ""
                    If pastGetRaceId.Length > 8 Then
                        lowerBound = pastGetRaceId.Substring(0, 8)
                    End If

                    For Each ha As HTMLAnchorElement In hc

                        Dim href1 As String = ha.href

                        ' The second test drops links that point back to this page itself.
                        If href1 IsNot Nothing AndAlso href1.StartsWith(searchUrl1) AndAlso href1.StartsWith(url) = False Then

                            Dim linkId As String = href1
                            ' The id is the text after the last slash with ".do" removed. Example:
                            ' a link ending "/1234567890.do" gives "1234567890".
                            linkId = linkId.Remove(0, linkId.LastIndexOf("/") + 1).Replace(".do", "").Trim()

                            ' This is a VB string comparison, not a numeric one. With lowerBound
                            ' "12345678", id "1234567699" sorts lower and is skipped, while
                            ' "1234567801" is kept. Any id that begins with the full prefix sorts
                            ' higher and is kept.
                            If lowerBound <> "" AndAlso linkId < lowerBound Then
                                Continue For
                            End If

                            myTable.Rows.Add(href1)

                        End If

                    Next

                    Try
                        ' The view sorts ascending by url text, and userList2 is resized to
                        ' exactly the row count before being filled in that order. With no rows,
                        ' ReDim Preserve to -1 leaves an empty array, not the single empty entry.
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
                        ' The rethrow hands the failure to the branch Catch, which logs it again
                        ' and goes to StepBack.
                        Throw ex
                    Finally
                    End Try

                Catch ex As Exception
                    DebugUtil.CatchException(ex)
                    GoTo StepBack

                Finally

                End Try

            ElseIf url.StartsWith("http://www.nankankeiba.com/calendar/000000.do") Then

                ' Same link collection as the kako branch, but with a fixed program prefix. It
                ' also recomputes pastGetRaceId first, which the kako branch later reads.
                Try

                    Dim searchUrl1 = "http://www.nankankeiba.com/program/"

                    ReDim userList2(0)
                    userList2(0) = ""

                    hc = doc.getElementsByTagName("a")

                    Dim myTable As DataTable = New DataTable("table1")
                    myTable.Columns.Add("url")

                    ' pastGetRaceId is reset on every calendar page, so it reflects only the rows
                    ' in 過去レース概要情報 at this moment.
                    pastGetRaceId = ""
                    If 過去レース概要情報.Rows.Count > 0 Then

                        Try
                            ' Sorting by レース番号 in descending order and taking column 0 of the
                            ' first row gives the largest stored race id, because the race_info
                            ' branch adds raceId as the first value. A failure is only logged, so
                            ' pastGetRaceId stays empty and the filter is off.
                            Using dataView As New DataView(過去レース概要情報, "", "レース番号 DESC", DataViewRowState.CurrentRows)
                                pastGetRaceId = dataView(0)(0).ToString()
                            End Using
                        Catch ex As Exception
                            DebugUtil.CatchException(ex)
                        Finally
                        End Try

                    End If

                    Dim lowerBound As String = ""
                    If pastGetRaceId.Length > 8 Then
                        lowerBound = pastGetRaceId.Substring(0, 8)
                    End If

                    For Each ha As HTMLAnchorElement In hc

                        Dim href1 As String = ha.href

                        ' Links are filtered and id-compared exactly as in the kako branch, using
                        ' the lowerBound just derived.
                        If href1 IsNot Nothing AndAlso href1.StartsWith(searchUrl1) AndAlso href1.StartsWith(url) = False Then

                            Dim linkId As String = href1
                            linkId = linkId.Remove(0, linkId.LastIndexOf("/") + 1).Replace(".do", "").Trim()

                            If lowerBound <> "" AndAlso linkId < lowerBound Then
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
                    GoTo StepBack

                Finally

                End Try

            ElseIf url.StartsWith("http://www.nankankeiba.com/program/") Then

                ' Collects race_info and result links into userList3, duplicates included. The
                ' DataView has no sort, so the links stay in page order.
                Try

                    Dim searchUrl1 As String = "http://www.nankankeiba.com/race_info/"
                    Dim searchUrl2 As String = "http://www.nankankeiba.com/result/"

                    ' userList3 is reset to one empty entry. It is resized to the link count
                    ' below, or to an empty array when no link matches.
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
                    GoTo StepBack

                Finally

                End Try


            ElseIf url.StartsWith("http://www.nankankeiba.com/race_info/") Then

                ' Gated by 過去レース概要情報. The race card rows and the per-horse statistics are nested
                ' inside, so they are written only when this flag is also on.
                Try
                    '過去レース概要情報
                    If My.Settings.過去レース概要情報 Then

                        ' raceId is the last path segment without ".do". Example:
                        ' ".../race_info/1234567890.do" gives "1234567890", the same id form the
                        ' link filters compare.
                        Dim urlParts() As String = url.Replace(".do", "").Split("/")
                        Dim raceId As String = urlParts(urlParts.Length - 1)

                        RemoveLatestRow(raceId)

                        Dim html As String = doc.body.innerHTML

                        Dim pos As Integer

                        Dim startStr As String = "<SPAN class=tx-small>"

                        ' Each field uses the same cut: find the start marker, drop everything
                        ' through it, then keep the text up to the next "</SPAN>". A missing
                        ' marker gives pos -1, so the cut starts at startStr.Length - 1 instead of
                        ' failing.
                        pos = html.IndexOf(startStr, StringComparison.CurrentCultureIgnoreCase)
                        html = html.Substring(pos + startStr.Length).Trim()

                        pos = html.IndexOf("</SPAN>", StringComparison.CurrentCultureIgnoreCase)
                        html = html.Substring(0, pos).Trim()

                        Dim 日付 As String = html

                        ' 年月 keeps 日付 up to and including the first 月. A date with no 月 gives
                        ' IndexOf -1, so Substring(0, 0) returns an empty string.
                        Dim 年月 As String = 日付.Substring(0, 日付.IndexOf("月", StringComparison.CurrentCultureIgnoreCase) + 1)

                        html = doc.body.innerHTML
                        ' Unlike the class markers around it, this one has quoted attribute values
                        ' built with Chr(34). The search ignores case but not quoting.
                        startStr = "<SPAN class=" & Chr(34) & "tx-mid tx-bold tx-gray01" & Chr(34) & ">"

                        pos = html.IndexOf(startStr, StringComparison.CurrentCultureIgnoreCase)
                        html = html.Substring(pos + startStr.Length).Trim()

                        pos = html.IndexOf("</SPAN>", StringComparison.CurrentCultureIgnoreCase)
                        html = html.Substring(0, pos).Trim()

                        ' The text is split on the full-width space (ChrW(12288)) and the second
                        ' piece is kept. Fewer than two pieces throws, and the page ends at
                        ' StepBack.
                        Dim placeParts() As String = html.Split(ChrW(12288))

                        Dim 開催競馬場 As String = placeParts(1).Trim()

                        html = doc.body.innerHTML
                        startStr = "<SPAN class=race-name>"

                        pos = html.IndexOf(startStr, StringComparison.CurrentCultureIgnoreCase)
                        html = html.Substring(pos + startStr.Length).Trim()

                        pos = html.IndexOf("</SPAN>", StringComparison.CurrentCultureIgnoreCase)
                        html = html.Substring(0, pos).Trim()

                        Dim レース名 As String = html

                        html = doc.body.innerHTML
                        startStr = "<SPAN class=tx-gray01>"

                        pos = html.IndexOf(startStr, StringComparison.CurrentCultureIgnoreCase)
                        html = html.Substring(pos + startStr.Length).Trim()

                        pos = html.IndexOf("</SPAN>", StringComparison.CurrentCultureIgnoreCase)
                        html = html.Substring(0, pos).Trim()

                        ' Segment 0 holds the text before the first full-width space. Segments 1
                        ' to 5 are the prizes for places 1 to 5. With fewer than six segments the
                        ' indexing throws and the page ends at StepBack.
                        Dim prizeParts() As String = html.Split(ChrW(12288))

                        ' Remove(0, 2) drops the first two characters of each piece, and then
                        ' commas and 円 are stripped. Example: a piece "ab1,234円" becomes "1234",
                        ' which Decimal.Parse reads as 1234.
                        Dim s1着賞金 As String = prizeParts(1).Remove(0, 2).Replace(",", "").Replace("円", "")
                        Dim s2着賞金 As String = prizeParts(2).Remove(0, 2).Replace(",", "").Replace("円", "")
                        Dim s3着賞金 As String = prizeParts(3).Remove(0, 2).Replace(",", "").Replace("円", "")
                        Dim s4着賞金 As String = prizeParts(4).Remove(0, 2).Replace(",", "").Replace("円", "")
                        Dim s5着賞金 As String = prizeParts(5).Remove(0, 2).Replace(",", "").Replace("円", "")

                        Dim d1着賞金 As Decimal = Decimal.Parse(s1着賞金)
                        Dim d2着賞金 As Decimal = Decimal.Parse(s2着賞金)
                        Dim d3着賞金 As Decimal = Decimal.Parse(s3着賞金)
                        Dim d4着賞金 As Decimal = Decimal.Parse(s4着賞金)
                        Dim d5着賞金 As Decimal = Decimal.Parse(s5着賞金)

                        ' raceId goes in first. The calendar branch relies on column 0 holding the
                        ' race id when it takes the newest race.
                        ConsoleWriteProcessTime("過去レース概要情報 START " + raceId)
                        過去レース概要情報.Rows.Add(raceId, 年月, 日付, 開催競馬場, レース名, d1着賞金, d2着賞金, d3着賞金, d4着賞金, d5着賞金, DateTime.Now.ToString())
                        ConsoleWriteProcessTime("過去レース概要情報 END")

                        ' Card rows depend on the 過去レース概要情報 flag as well as on their own flag, and
                        ' any failure inside still rolls back the whole page at StepBack.
                        If My.Settings.過去レース出走表情報 Then

                            html = doc.body.innerHTML
                            ' The cut keeps only the card table body, from just after this
                            ' attribute text up to the first "</TABLE>".
                            startStr = "summary=簡易出走表>"

                            pos = html.IndexOf(startStr, StringComparison.CurrentCultureIgnoreCase)
                            html = html.Substring(pos + startStr.Length).Trim()

                            pos = html.IndexOf("</TABLE>", StringComparison.CurrentCultureIgnoreCase)
                            html = html.Substring(0, pos).Trim()

                            Dim restHtml As String = html

                            ' Starts empty, so 9-cell rows that come before any 10-cell row store
                            ' an empty 枠番.
                            Dim 枠番 As String = ""
' A GoTo to this label from inside the cell loop restarts the While. restHtml has already moved past
' the current row, so that row is dropped and parsing goes on with the next one.
NextRow:
                            While True

                                Dim rowHtml As String = restHtml
                                ' Only "<TR " with a trailing space is matched, so a bare "<TR>"
                                ' tag does not start a row.
                                Dim rowPos As Integer = rowHtml.IndexOf("<TR ", StringComparison.CurrentCultureIgnoreCase)
                                If rowPos = -1 Then
                                    Exit While
                                End If

                                ' restHtml moves one character past the found "<TR", so the next
                                ' IndexOf finds the following row. rowHtml skips 4 characters, the
                                ' length of "<TR ".
                                restHtml = restHtml.Substring(rowPos + 1).Trim()
                                rowHtml = rowHtml.Substring(rowPos + 4).Trim()

                                ' The row is cut at "</TR>" before the header check, so only this
                                ' row's text is tested, as in the result table.
                                rowPos = rowHtml.IndexOf("</TR>", StringComparison.CurrentCultureIgnoreCase)
                                rowHtml = rowHtml.Substring(0, rowPos).Trim()

                                ' Header rows are recognised by their text and skipped before any
                                ' cell is split.
                                If rowHtml.Contains("馬番") Then
                                    Continue While
                                End If
                                If rowHtml.Contains("馬名") Then
                                    Continue While
                                End If

                                ' Splitting on carriage returns gives one piece per line. The
                                ' layouts below read from index 1, so piece 0, the text before the
                                ' first line break, is never read.
                                Dim cells() As String = rowHtml.Split(Chr(13))

                                Dim cell As String = ""
                                Dim startStr1 As String = ""

                                ' Each piece keeps only the text after its first "<TD" and the
                                ' next ">". Pieces without both are left as they are in cells.
                                For i As Integer = 0 To cells.Length - 1
                                    cell = cells(i)
                                    startStr1 = "<TD"
                                    rowPos = cell.IndexOf(startStr1, StringComparison.CurrentCultureIgnoreCase)
                                    If rowPos = -1 Then
                                        Continue For
                                    End If
                                    cell = cell.Substring(rowPos + startStr1.Length).Trim()
                                    startStr1 = ">"
                                    rowPos = cell.IndexOf(startStr1, StringComparison.CurrentCultureIgnoreCase)
                                    If rowPos = -1 Then
                                        Continue For
                                    End If
                                    cell = cell.Substring(rowPos + startStr1.Length).Trim()
                                    rowPos = cell.IndexOf("</TD>", StringComparison.CurrentCultureIgnoreCase)
                                    Try
                                        ' A cell without "</TD>" gives rowPos = -1 and the Substring
                                        ' throws. The Try turns that into an empty cell instead of
                                        ' ending the page.
                                        cell = cell.Substring(0, rowPos).Trim(Chr(62))
                                    Catch ex As Exception
                                        cell = ""
                                    End Try
                                    If cell.Contains("馬番") Then
                                        GoTo NextRow
                                    End If
                                    If cell.Contains("馬名") Then
                                        GoTo NextRow
                                    End If
                                    cells(i) = cell
                                Next

                                Dim 馬名 As String
                                Dim 馬番 As String
                                Dim 性齢 As String
                                Dim 騎手名 As String

                                ' A 10-cell row carries an extra leading cell, kept in 枠番. A
                                ' 9-cell row lacks that cell and reuses 枠番 from the last 10-cell
                                ' row, because 枠番 is declared outside the loop. Rows of any
                                ' other size are skipped.
                                If cells.Length = 10 Then

                                    枠番 = cells(1)
                                    馬番 = cells(2)
                                    馬名 = cells(3)
                                    騎手名 = cells(6)
                                    性齢 = cells(4)

                                ElseIf cells.Length = 9 Then

                                    馬番 = cells(1)
                                    馬名 = cells(2)
                                    騎手名 = cells(5)
                                    性齢 = cells(3)

                                Else
                                    Continue While
                                End If

                                ' A number cell containing 除外 or 取消 is reduced to just that word.
                                ' The history lookup below tests IsNumeric on this stored value.
                                If 馬番.Contains("除外") Then
                                    馬番 = "除外"
                                ElseIf 馬番.Contains("取消") Then
                                    馬番 = "取消"
                                End If

                                ''性齢
                                cell = 性齢
                                ' Only the text before the first "<" is kept. A cell with no "<"
                                ' skips the whole horse, so no card or statistics row is added for
                                ' it.
                                startStr1 = "<"
                                rowPos = cell.IndexOf(startStr1, StringComparison.CurrentCultureIgnoreCase)
                                If rowPos = -1 Then
                                    Continue While
                                End If
                                cell = cell.Substring(0, rowPos).Trim()

                                ' The first character is the sex and the rest is the age.
                                ' Example: "牡4" gives 性別 "牡" and 年齢 4. A non-numeric rest
                                ' throws and ends the page at StepBack.
                                Dim 性別 As String = cell.Substring(0, 1)
                                cell = cell.Remove(0, 1)
                                Dim 年齢 As Integer = Integer.Parse(cell)

                                ' The name is the text between the first ">" and the next "<", so
                                ' the cell must wrap the name in a tag. With no "<" after it,
                                ' Substring(0, -1) throws and the page ends at StepBack.
                                cell = 馬名
                                startStr1 = ">"
                                rowPos = cell.IndexOf(startStr1, StringComparison.CurrentCultureIgnoreCase)
                                If rowPos = -1 Then
                                    Continue While
                                End If

                                cell = cell.Substring(rowPos + startStr1.Length).Trim()
                                rowPos = cell.IndexOf("<", StringComparison.CurrentCultureIgnoreCase)
                                cell = cell.Substring(0, rowPos).Trim(Chr(0))
                                馬名 = cell

                                cell = 騎手名
                                startStr1 = ">"
                                rowPos = cell.IndexOf(startStr1, StringComparison.CurrentCultureIgnoreCase)
                                If rowPos = -1 Then
                                    Continue While
                                End If

                                cell = cell.Substring(rowPos + startStr1.Length).Trim()
                                rowPos = cell.IndexOf("<", StringComparison.CurrentCultureIgnoreCase)
                                cell = cell.Substring(0, rowPos).Trim(Chr(0))
                                ' The △ and ▲ marks are removed first. Then, when a "]" is
                                ' present, only what follows it is kept. Example: "▲[x]name" gives
                                ' "name".
                                cell = cell.Replace("△", "").Replace("▲", "").Trim()

                                startStr1 = "]"
                                rowPos = cell.IndexOf(startStr1, StringComparison.CurrentCultureIgnoreCase)
                                If rowPos > -1 Then
                                    cell = cell.Substring(rowPos + startStr1.Length).Trim()
                                End If
                                騎手名 = cell

                                ' The column order is raceId, 馬名, 騎手名, 枠番, 馬番, time. The history
                                ' lookup below finds a horse's 馬番 here by レース番号 and 馬名.
                                ConsoleWriteProcessTime("過去レース出走表情報 START " + 馬番)
                                過去レース出走表情報.Rows.Add(raceId, 馬名, 騎手名, 枠番, 馬番, DateTime.Now.ToString())
                                ConsoleWriteProcessTime("過去レース出走表情報 END")

                                If My.Settings.競走馬出走時情報 Then

                                    ' Decimal = Nothing is zero, so the prize sum starts at 0.
                                    Dim 過去獲得賞金 As Decimal = Nothing
                                    Dim 過去出走回数 As Integer = 0
                                    Dim 過去勝率 As Double = 0
                                    Dim 過去連対率 As Double = 0

                                    Dim 過去勝利数 As Integer = 0
                                    Dim 過去連対数 As Integer = 0

                                    ' With no stored results, every statistic stays 0, but the
                                    ' 競走馬出走時情報 row is still added.
                                    If 過去レース結果情報.Rows.Count > 0 Then

                                        Try
                                            ' Counts this horse's results whose レース番号 sorts below
                                            ' the first 8 characters of raceId. A race sharing
                                            ' that 8-character prefix, this one included, is not
                                            ' counted. Quotes are doubled so a name with an
                                            ' apostrophe keeps the filter valid. A raceId shorter
                                            ' than 8 throws, is only logged, and the statistics
                                            ' stay 0.
                                            Using dataView2 As New DataView(過去レース結果情報,
    "レース番号 < '" & raceId.Substring(0, 8).Replace("'", "''") & "' AND 馬名 = '" & 馬名.Replace("'", "''") & "'", "", DataViewRowState.CurrentRows)

                                                For Each dr As DataRowView In dataView2

                                                    Dim レース番号 As String = dr("レース番号").ToString()

                                                    Dim 馬番_ As String

                                                    Try
                                                        ' The earlier race is looked up on the card table by
                                                        ' race and name. A non-numeric stored 馬番, such as 除外
                                                        ' or 取消, drops that race from the counts. With no
                                                        ' card row the race is counted.
                                                        Using dataView3 As New DataView(過去レース出走表情報,
    "レース番号 = '" & レース番号.Replace("'", "''") & "' AND 馬名 = '" & 馬名.Replace("'", "''") & "'", "", DataViewRowState.CurrentRows)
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
                                                        ' A failed lookup is only logged, and the race is
                                                        ' then counted like any other.
                                                        DebugUtil.CatchException(ex)
                                                    Finally
                                                    End Try

                                                    Dim 着順 As String = dr("着順").ToString()
                                                    Dim 連対 As String = dr("連対").ToString()
                                                    ' The column value is turned into text and then
                                                    ' implicitly converted to Decimal. Text that cannot
                                                    ' convert throws, and the whole statistics block
                                                    ' falls back to zeros.
                                                    Dim 獲得賞金 As Decimal = dr("獲得賞金").ToString()

                                                    ' 着順 and 連対 are compared as text, matching the "1"
                                                    ' and "0" strings the result branch stores.
                                                    If 着順 = "1" Then
                                                        過去勝利数 += 1
                                                    End If
                                                    If 連対 = "1" Then
                                                        過去連対数 += 1
                                                    End If
                                                    過去獲得賞金 += 獲得賞金
                                                    過去出走回数 += 1

                                                Next

                                                ' dataView2.Count counts every matching row, while
                                                ' 過去出走回数 leaves out skipped races. If every match
                                                ' was skipped, 0 / 0 gives NaN, which the checks
                                                ' below turn into 0. Example: 5 counted races with 1
                                                ' win and 2 連対 give 0.2 and 0.4.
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

                                    ' The row holds raceId, name, age, sex, then the summed prize,
                                    ' count and two rates, in that column order.
                                    ConsoleWriteProcessTime("競走馬出走時情報 START " + 馬番)
                                    競走馬出走時情報.Rows.Add(raceId, 馬名, 年齢, 性別, 過去獲得賞金, 過去出走回数, 過去勝率, 過去連対率, DateTime.Now.ToString())
                                    ConsoleWriteProcessTime("競走馬出走時情報 END")

                                End If

                            End While

                        End If

                    End If

                Catch ex As Exception
                    DebugUtil.CatchException(ex)
                    GoTo StepBack

                Finally

                End Try

            ElseIf url.StartsWith("http://www.nankankeiba.com/result/") Then

                ' Results and payouts have separate flags. Each section re-reads the full body, so
                ' one section's cuts do not affect the other.
                Try

                    Dim urlParts() As String = url.Replace(".do", "").Split("/")
                    Dim raceId As String = urlParts(urlParts.Length - 1)

                    Dim html As String = doc.body.innerHTML

                    Dim pos As Integer

                    If My.Settings.過去レース結果情報 Then

                        Dim cellText As String = ""

                        'レース賞金
                        Dim startStr As String = "<SPAN class=tx-gray01>"

                        ' The prizes are read exactly as on the race card page, then given to each
                        ' horse below by its placing.
                        pos = html.IndexOf(startStr, StringComparison.CurrentCultureIgnoreCase)
                        html = html.Substring(pos + startStr.Length).Trim()

                        pos = html.IndexOf("</SPAN>", StringComparison.CurrentCultureIgnoreCase)
                        html = html.Substring(0, pos).Trim()

                        Dim prizeParts() As String = html.Split(ChrW(12288))

                        Dim s1着賞金 As String = prizeParts(1).Remove(0, 2).Replace(",", "").Replace("円", "")
                        Dim s2着賞金 As String = prizeParts(2).Remove(0, 2).Replace(",", "").Replace("円", "")
                        Dim s3着賞金 As String = prizeParts(3).Remove(0, 2).Replace(",", "").Replace("円", "")
                        Dim s4着賞金 As String = prizeParts(4).Remove(0, 2).Replace(",", "").Replace("円", "")
                        Dim s5着賞金 As String = prizeParts(5).Remove(0, 2).Replace(",", "").Replace("円", "")

                        Dim d1着賞金 As Decimal = Decimal.Parse(s1着賞金)
                        Dim d2着賞金 As Decimal = Decimal.Parse(s2着賞金)
                        Dim d3着賞金 As Decimal = Decimal.Parse(s3着賞金)
                        Dim d4着賞金 As Decimal = Decimal.Parse(s4着賞金)
                        Dim d5着賞金 As Decimal = Decimal.Parse(s5着賞金)

                        html = doc.body.innerHTML
                        ' The marker has no closing ">", so the cut begins inside the table tag.
                        ' The loop below still starts at the first "<TR " after it.
                        startStr = "summary=レース結果"

                        pos = html.IndexOf(startStr, StringComparison.CurrentCultureIgnoreCase)
                        html = html.Substring(pos + startStr.Length).Trim()

                        pos = html.IndexOf("</TABLE>", StringComparison.CurrentCultureIgnoreCase)
                        html = html.Substring(0, pos).Trim()

                        Dim restHtml As String = html

                        Dim 前着順 As String = ""

                        While True

                            Dim rowHtml As String = restHtml
                            Dim rowPos As Integer = rowHtml.IndexOf("<TR ", StringComparison.CurrentCultureIgnoreCase)
                            If rowPos = -1 Then
                                Exit While
                            End If

                            ' Rows are stepped through as on the race card: restHtml moves one
                            ' character past each "<TR " and the row is cut at "</TR>".
                            restHtml = restHtml.Substring(rowPos + 1).Trim()
                            rowHtml = rowHtml.Substring(rowPos + 4).Trim()

                            rowPos = rowHtml.IndexOf("</TR>", StringComparison.CurrentCultureIgnoreCase)
                            rowHtml = rowHtml.Substring(0, rowPos).Trim()

                            If rowHtml.Contains("馬番") Then
                                Continue While
                            End If
                            If rowHtml.Contains("馬名") Then
                                Continue While
                            End If

                            Dim cells() As String = rowHtml.Split(Chr(13))

                            For i As Integer = 0 To cells.Length - 1
                                Dim cell As String = cells(i)
                                Dim startStr1 As String = "<TD"
                                rowPos = cell.IndexOf(startStr1, StringComparison.CurrentCultureIgnoreCase)
                                If rowPos = -1 Then
                                    Continue For
                                End If
                                cell = cell.Substring(rowPos + startStr1.Length).Trim()
                                startStr1 = ">"
                                rowPos = cell.IndexOf(startStr1, StringComparison.CurrentCultureIgnoreCase)
                                If rowPos = -1 Then
                                    Continue For
                                End If
                                cell = cell.Substring(rowPos + startStr1.Length).Trim()
                                rowPos = cell.IndexOf("</TD>", StringComparison.CurrentCultureIgnoreCase)
                                ' Unlike the race card, a cell without "</TD>" throws here and
                                ' ends the page at StepBack. Result rows already added remain.
                                cell = cell.Substring(0, rowPos).Trim(Chr(62))
                                cells(i) = cell
                            Next

                            Dim 獲得賞金 As Decimal = 0

                            ' Only rows with exactly 16 pieces are treated as result rows. Any
                            ' other size is ignored without an error.
                            If cells.Length = 16 Then

                                Dim 着順 As String = cells(1)
                                ' A "同着" placing takes the placing of the row before it, kept in
                                ' 前着順 across rows. That way both horses get the same 着順 and the
                                ' same prize.
                                If 着順 = "同着" Then
                                    着順 = 前着順
                                Else
                                    前着順 = 着順
                                End If

                                Dim 連対 As String
                                ' Placings "1" and "2" get 連対 "1", and places 1 to 5 get the
                                ' matching prize. Example: 着順 "3" gives 連対 "0" and d3着賞金. Any
                                ' other placing text gives 0.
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

                                ' Fixed positions for the 16-piece layout: 2 is 枠番, 3 is 馬番, 4 is
                                ' 馬名 and 9 is 騎手名.
                                Dim 枠番 As String = cells(2)
                                Dim 馬番 As String = cells(3)
                                Dim 馬名 As String = cells(4)
                                Dim 騎手名 As String = cells(9)

                                If 馬番.Contains("除外") Then
                                    馬番 = "除外"
                                ElseIf 馬番.Contains("取消") Then
                                    馬番 = "取消"
                                End If

                                cellText = 馬名
                                Dim startStr1 As String = ">"
                                rowPos = cellText.IndexOf(startStr1, StringComparison.CurrentCultureIgnoreCase)
                                ' The row is stored only when both the 馬名 cell and the 騎手名 cell
                                ' contain markup with ">". Otherwise the horse is silently left
                                ' out.
                                If rowPos <> -1 Then

                                    ' Name extraction works as on the race card. A ">" with no "<"
                                    ' after it throws here and ends the page at StepBack.
                                    cellText = cellText.Substring(rowPos + startStr1.Length).Trim()
                                    rowPos = cellText.IndexOf("<", StringComparison.CurrentCultureIgnoreCase)
                                    cellText = cellText.Substring(0, rowPos).Trim(Chr(0))
                                    馬名 = cellText

                                    cellText = 騎手名
                                    startStr1 = ">"
                                    rowPos = cellText.IndexOf(startStr1, StringComparison.CurrentCultureIgnoreCase)
                                    If rowPos <> -1 Then

                                        cellText = cellText.Substring(rowPos + startStr1.Length).Trim()
                                        rowPos = cellText.IndexOf("<", StringComparison.CurrentCultureIgnoreCase)
                                        cellText = cellText.Substring(0, rowPos).Trim(Chr(0))
                                        ' Marks are removed and a "[...]" prefix is dropped as on
                                        ' the race card, so a jockey name matches across both
                                        ' tables.
                                        cellText = cellText.Replace("△", "").Replace("▲", "").Trim()

                                        startStr1 = "]"
                                        rowPos = cellText.IndexOf(startStr1, StringComparison.CurrentCultureIgnoreCase)
                                        If rowPos > -1 Then
                                            cellText = cellText.Substring(rowPos + startStr1.Length).Trim()
                                        End If
                                        騎手名 = cellText

                                        ' Columns go raceId, 馬名, 着順, 連対, 獲得賞金, 騎手名, 枠番, 馬番, time.
                                        ' The race card branch reads レース番号, 馬名, 着順, 連対 and 獲得賞金 by
                                        ' name.
                                        ConsoleWriteProcessTime("過去レース結果情報 START " + 馬番)
                                        過去レース結果情報.Rows.Add(raceId, 馬名, 着順, 連対, 獲得賞金, 騎手名, 枠番, 馬番, DateTime.Now.ToString())
                                        ConsoleWriteProcessTime("過去レース結果情報 END")

                                    End If

                                End If

                            End If

                        End While

                    End If

                    ' Two payout tables are read one after the other, each cut from a fresh copy
                    ' of the body.
                    If My.Settings.過去レース払戻金情報 Then

                        '馬単（、馬連を除く）
                        html = doc.body.innerHTML
                        ' The cut starts just after this header row. A missing marker gives pos
                        ' -1, and the cut then starts at startStr.Length - 1.
                        Dim startStr As String = "<TH scope=col colSpan=3>馬単</TH></TR>"

                        pos = html.IndexOf(startStr, StringComparison.CurrentCultureIgnoreCase)
                        html = html.Substring(pos + startStr.Length).Trim()

                        pos = html.IndexOf("</TABLE>", StringComparison.CurrentCultureIgnoreCase)
                        html = html.Substring(0, pos).Trim()

                        Dim restHtml As String = html

                        While True

                            Dim rowHtml As String = restHtml
                            ' Payout rows are found by "<TR jQuery", and 10 characters, the length
                            ' of that text, are skipped. restHtml moves on by one character, as in
                            ' the other tables.
                            Dim rowPos As Integer = rowHtml.IndexOf("<TR jQuery", StringComparison.CurrentCultureIgnoreCase)
                            If rowPos = -1 Then
                                Exit While
                            End If

                            restHtml = restHtml.Substring(rowPos + 1).Trim()
                            rowHtml = rowHtml.Substring(rowPos + 10).Trim()

                            rowPos = rowHtml.IndexOf("</TR>", StringComparison.CurrentCultureIgnoreCase)
                            rowHtml = rowHtml.Substring(0, rowPos).Trim()

                            Dim cells() As String = rowHtml.Split(Chr(13))

                            For i As Integer = 0 To cells.Length - 1
                                Dim cell As String = cells(i)
                                Dim startStr1 As String = "<TD"
                                rowPos = cell.IndexOf(startStr1, StringComparison.CurrentCultureIgnoreCase)
                                If rowPos = -1 Then
                                    Continue For
                                End If
                                cell = cell.Substring(rowPos + startStr1.Length).Trim()
                                startStr1 = ">"
                                rowPos = cell.IndexOf(startStr1, StringComparison.CurrentCultureIgnoreCase)
                                If rowPos = -1 Then
                                    Continue For
                                End If
                                cell = cell.Substring(rowPos + startStr1.Length).Trim()
                                rowPos = cell.IndexOf("</TD>", StringComparison.CurrentCultureIgnoreCase)
                                ' Unlike the race card, a cell without "</TD>" throws here and
                                ' ends the page at StepBack, keeping rows already added.
                                cell = cell.Substring(0, rowPos).Trim(Chr(62))
                                cells(i) = cell
                            Next

                            Dim 分類 As String = ""
                            Dim 組番 As String
                            Dim 人気 As String
                            Dim 金額 As Decimal

                            ' A 19-piece row holds six groups of three, starting at index 1:
                            ' combination, amount, popularity. Example: i = 7 reads pieces 7, 8
                            ' and 9 as 枠複.
                            If cells.Length = 19 Then

                                For i As Integer = 1 To 18 Step 3
                                    Select Case i
                                        Case 1
                                            分類 = "単勝"
                                        Case 4
                                            分類 = "複勝"
                                        Case 7
                                            分類 = "枠複"
                                        Case 10
                                            分類 = "普通馬複"
                                        Case 13
                                            分類 = "枠単"
                                        Case 16
                                            分類 = "馬単"
                                    End Select

                                    組番 = cells(i)
                                    ' A combination of "-" means no payout for that kind, so no
                                    ' row is added.
                                    If 組番 <> "-" Then

                                        金額 = cells(i + 1).Replace(",", "").Replace("円", "")
                                        人気 = cells(i + 2)

                                        ConsoleWriteProcessTime("過去レース払戻金情報 START " + 分類)
                                        過去レース払戻金情報.Rows.Add(raceId, 分類, 組番, 金額, 人気, DateTime.Now.ToString())
                                        ConsoleWriteProcessTime("過去レース払戻金情報 END")

                                    End If
                                Next

                            End If

                        End While

                        '三連単、ワイド
                        html = doc.body.innerHTML
                        ' The second table starts after the 備考 header cell, cut to its "</TABLE>"
                        ' as before.
                        startStr = "<TH scope=col width=200 colSpan=3>備考</TH>"

                        pos = html.IndexOf(startStr, StringComparison.CurrentCultureIgnoreCase)
                        html = html.Substring(pos + startStr.Length).Trim()

                        pos = html.IndexOf("</TABLE>", StringComparison.CurrentCultureIgnoreCase)
                        html = html.Substring(0, pos).Trim()

                        restHtml = html

                        While True

                            Dim rowHtml As String = restHtml
                            Dim rowPos As Integer = rowHtml.IndexOf("<TR jQuery", StringComparison.CurrentCultureIgnoreCase)
                            If rowPos = -1 Then
                                Exit While
                            End If

                            restHtml = restHtml.Substring(rowPos + 1).Trim()
                            rowHtml = rowHtml.Substring(rowPos + 10).Trim()

                            rowPos = rowHtml.IndexOf("</TR>", StringComparison.CurrentCultureIgnoreCase)
                            rowHtml = rowHtml.Substring(0, rowPos).Trim()

                            Dim cells() As String = rowHtml.Split(Chr(13))

                            For i As Integer = 0 To cells.Length - 1
                                Dim cell As String = cells(i)
                                Dim startStr1 As String = "<TD"
                                rowPos = cell.IndexOf(startStr1, StringComparison.CurrentCultureIgnoreCase)
                                If rowPos = -1 Then
                                    Continue For
                                End If
                                cell = cell.Substring(rowPos + startStr1.Length).Trim()
                                startStr1 = ">"
                                rowPos = cell.IndexOf(startStr1, StringComparison.CurrentCultureIgnoreCase)
                                If rowPos = -1 Then
                                    Continue For
                                End If
                                cell = cell.Substring(rowPos + startStr1.Length).Trim()
                                rowPos = cell.IndexOf("</TD>", StringComparison.CurrentCultureIgnoreCase)
                                cell = cell.Substring(0, rowPos).Trim(Chr(62))
                                cells(i) = cell
                            Next

                            Dim 分類 As String = ""
                            Dim 組番 As String
                            Dim 人気 As String
                            Dim 金額 As Decimal

                            ' A 10-piece row holds three groups of three from index 1. Example: i
                            ' = 4 reads pieces 4, 5 and 6 as 三連複.
                            If cells.Length = 10 Then

                                For i As Integer = 1 To 9 Step 3
                                    Select Case i
                                        Case 1
                                            分類 = "ワイド"
                                        Case 4
                                            分類 = "三連複"
                                        Case 7
                                            分類 = "三連単"
                                    End Select

                                    組番 = cells(i)
                                    If 組番 <> "-" Then

                                        金額 = cells(i + 1).Replace(",", "").Replace("円", "")
                                        人気 = cells(i + 2)

                                        ConsoleWriteProcessTime("過去レース払戻金情報 START " + 分類)
                                        過去レース払戻金情報.Rows.Add(raceId, 分類, 組番, 金額, 人気, DateTime.Now.ToString())
                                        ConsoleWriteProcessTime("過去レース払戻金情報 END")

                                    End If
                                Next

                            End If

                        End While

                    End If


                Catch ex As Exception
                    ' Rows added before the failure stay in their tables. Only the crawl index
                    ' steps back.
                    DebugUtil.CatchException(ex)
                    GoTo StepBack

                End Try

            End If

            ' Runs only after a branch finishes without error. Exit Sub then keeps the success
            ' path from falling into StepBack and rolling back an index.
            DoNext2()

            Exit Sub

        Catch ex As Exception
            ' The outer Catch catches anything the branch Trys do not, such as a missing document
            ' or title, and steps back the same way.
            DebugUtil.CatchException(ex)
            GoTo StepBack

        Finally
            ' This runs on every way out of the Try: Exit Sub, each GoTo StepBack or NextPage, and the
            ' early exit when Button1 is enabled. So Timer1 is always re-enabled, even on the
            ' paths that then call DoNext2 again below.
            Timer1.Enabled = True

        End Try

' Steps back the deepest index not at -1, which the code treats as an unused level. Example:
' currentIndex 2, currentIndex2 5, currentIndex3 4 becomes currentIndex3 3. With currentIndex3 at
' -1, currentIndex2 drops instead.
StepBack:
        If currentIndex3 = -1 Then
            If currentIndex2 = -1 Then
                currentIndex -= 1
            Else
                currentIndex2 -= 1
            End If
        Else
            currentIndex3 -= 1
        End If

        ' The clamps keep every index at -1 or above. Example: all three at -1 makes currentIndex
        ' -2, and this resets it to -1.
        If currentIndex < -1 Then
            currentIndex = -1
        End If

        If currentIndex2 < -1 Then
            currentIndex2 = -1
        End If

        If currentIndex3 < -1 Then
            currentIndex3 = -1
        End If

' StepBack falls through into this label, so the failure and skip paths share the same ending.
NextPage:
        Application.DoEvents()

        ' Called after any index change, so DoNext2 sees the stepped-back value.
        DoNext2()

    End Sub


End Class
