Imports System.IO
Imports System.Net
Imports KeibaYosouTool

''' <summary>The site stand-in (stubs/site), started once for the walk tests.</summary>
Public Class SiteFixture
    Implements IDisposable

    ''' <summary>
    ''' FreePort runs when the field is initialised, so the server's port is fixed before the
    ''' constructor runs.
    ''' </summary>
    Public ReadOnly Port As Integer = FreePort()
    Private ReadOnly server As Process
    Private ReadOnly lines As New List(Of String)

    Public Sub New()
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SiteStandIn.exe")
        ' SiteStandIn.exe runs under mono with the port as its argument. Its standard output is
        ' redirected, and each line it prints becomes a log line that Requests counts.
        server = Process.Start(New ProcessStartInfo("mono", """" & exe & """ " & Port) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        AddHandler server.OutputDataReceived, Sub(sender, e)
                                                  ' OutputDataReceived is raised on a thread other
                                                  ' than the test's, so lines is locked both here and
                                                  ' in Requests. A Nothing Data marks the end of the
                                                  ' stream and is skipped.
                                                  SyncLock lines
                                                      If e.Data IsNot Nothing Then lines.Add(e.Data)
                                                  End SyncLock
                                              End Sub
        server.BeginOutputReadLine()
        ' The constructor waits up to 30 seconds for the server's start-up line and does not fail
        ' if the line never appears.
        ProgramTest.PumpUntil(Function() Requests("site stand-in") > 0, 30)
    End Sub

    Public Shared Function FreePort() As Integer
        ' Binding to port 0 lets the system choose a free loopback port. The listener is stopped
        ' again so that the port can be bound by whoever uses it next.
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        FreePort = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
    End Function

    ''' <summary>How many requests (log lines) so far name this text.</summary>
    Public Function Requests(ByVal text As String) As Integer
        SyncLock lines
            ' The match is by substring, so a short text such as a host name counts every request
            ' line that contains it.
            Return lines.FindAll(Function(l) l.Contains(text)).Count
        End SyncLock
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' One server serves every test of the class, because the fixture is shared, and it is
        ' killed once at the end.
        server.Kill()
    End Sub

End Class

''' <summary>実行/再開's walk: DoNext2 and DoNext3 driving the stand-in browser against the site stand-in.</summary>
Public Class WalkTests
    Inherits ProgramTest
    Implements IClassFixture(Of SiteFixture)

    Private ReadOnly site As SiteFixture

    Public Sub New(ByVal site As SiteFixture)
        Me.site = site
        ' Web requests go through the server on loopback as a proxy, so the site's URLs are
        ' answered by it. The short DocumentReadTimer keeps each page wait brief.
        WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", site.Port)
        Settings.DocumentReadTimer = 50
    End Sub

    ''' <summary>Starts the trial and hands the walk these top-level pages, as ReadUserInfo would.</summary>
    Private Shared Sub BeginWalk(ByVal f As Form1, ByVal ParamArray pages As String())
        ' These are the fields ReadUserInfo would set: userList as absolute URLs, and maxCount as
        ' a Long so the boxed value fits the field. Button1 is disabled as a click on it would
        ' leave it, and DoNext2 then starts the walk.
        StartTrial(f)
        SetPrivate(f, "userList", pages.Select(Function(p) "http://www.nankankeiba.com/" & p).ToArray())
        SetPrivate(f, "maxCount", CLng(pages.Length))
        SetPrivate(f, "NGRaceList", vbCrLf & vbCrLf)
        SetPrivate(f, "isFirstFileRead", False)
        f.Button1.Enabled = False
        CallPrivate(f, "DoNext2")
    End Sub

    ''' <summary>
    ''' Waits until the walk closes the window. DoNext3's Finally arms Timer1 again after the close;
    ''' the program ends there, but the test host goes on, so the timer is stopped.
    ''' </summary>
    Private Shared Function Closed(ByVal f As Form1, ByVal seconds As Integer) As Boolean
        ' The timer is stopped even when the wait times out.
        Closed = PumpUntil(Function() f.IsDisposed, seconds)
        f.Timer1.Stop()
    End Function

    ''' <summary>Runs the walk until it ends by closing the window; the trial's notices are closed.</summary>
    Private Shared Sub Walk(ByVal f As Form1, ByVal ParamArray pages As String())
        ' With no answer action, each modal dialog the walk opens is closed as soon as it is seen.
        Using answerer As New DialogAnswerer()
            BeginWalk(f, pages)
            Assert.True(Closed(f, 120))
        End Using
    End Sub

    <Fact>
    Public Sub WalkStoresThePagesSkipsMissingOnesAndRetriesFailedLoads()
        ' The server's log is shared by every test, so the counts are taken first and later
        ' compared as differences.
        Dim listed As Integer = site.Requests("kis_list/urawa.do")
        Dim missing As Integer = site.Requests("kako/199805.do")
        Using answerer As New DialogAnswerer(), f As New Form1
            ' The proxy points at a port no one listens on, so the first load fails and the
            ' browser shows its error page. Once the proxy is restored the walk retries, and the
            ' failed load never reaches the server.
            WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", SiteFixture.FreePort())
            BeginWalk(f, "kis_list/urawa.do", "kako/199804.do", "kako/199805.do", "calendar/000000.do")
            Assert.True(PumpUntil(Function() f.WebBrowser1.Document IsNot Nothing, 30))
            Assert.Equal("このページは表示できません", CType(f.WebBrowser1.Document.DomDocument, mshtml.HTMLDocument).title)
            WebRequest.DefaultWebProxy = New WebProxy("127.0.0.1", site.Port)
            Assert.True(Closed(f, 120))

            ' The list page reached the server once, which was the retry. The missing month page
            ' was requested once and not again.
            Assert.Equal(listed + 1, site.Requests("kis_list/urawa.do"))
            Assert.Equal(missing + 1, site.Requests("kako/199805.do"))
            Assert.Equal({"山田太郎", "1010", "0.119", "0.218"}, f.騎手最新情報.Rows(0).ItemArray.Take(4).Select(Function(v) v.ToString()))
            Assert.Equal(2, f.騎手最新情報.Rows.Count)
            Assert.Equal({"199804012001", "1998年4月", "1998年4月1日（水）", "大井", "春風特別", "1000000", "400000"},
                         f.過去レース概要情報.Rows(0).ItemArray.Take(7).Select(Function(v) v.ToString()))
            Assert.Equal(5, f.過去レース概要情報.Rows.Count)
            Dim winner As DataRow = f.過去レース結果情報.Select("レース番号 = '199804012001' AND 着順 = '1'")(0)
            Assert.Equal({"キンイロ", "1", "1000000", "3"}, {winner("馬名"), winner("連対"), winner("獲得賞金").ToString(), winner("馬番")})
            Assert.Equal("260", f.過去レース払戻金情報.Select("レース番号 = '199804012001' AND 分類 = '単勝'")(0)("金額").ToString())
            ' Thirteen payout rows are stored for the second race.
            Assert.Equal(13, f.過去レース払戻金情報.Select("レース番号 = '199804022101'").Length)
        End Using
        Assert.True(File.Exists(Path.Combine(Dir, "PastDataList2.xml")))
    End Sub

    <Fact>
    Public Sub PauseStopsTheWalkAndResumeFinishesIt()
        Using answerer As New DialogAnswerer(), f As New Form1
            BeginWalk(f, "kis_list/urawa.do", "kako/199805.do")
            Assert.True(PumpUntil(Function() f.騎手最新情報.Rows.Count > 0, 30))
            ' The pause handler is called directly with argument types that match its signature.
            ' After a one-second settle, no request may reach the server for two seconds.
            CallPrivate(f, "Button2_Click_1", f, EventArgs.Empty)
            PumpUntil(Function() False, 1)
            Dim requested As Integer = site.Requests("nankankeiba")
            PumpUntil(Function() False, 2)
            Assert.Equal(requested, site.Requests("nankankeiba"))
            Assert.False(f.Button2.Enabled)
            ' Resuming must finish the walk and make more requests.
            CallPrivate(f, "Button1_Click_1", f, EventArgs.Empty)
            Assert.True(Closed(f, 60))
            Assert.True(site.Requests("nankankeiba") > requested)
        End Using
    End Sub

    <Fact>
    Public Sub CardAndResultKeepScratchedRunnersSharedFramesDeadHeatsAndPaidBetsOnly()
        Using f As New Form1
            ' The card keeps all 8 runners, including one whose 馬番 is 取消. Its last row has 枠番 7
            ' and 馬番 8, so two runners share a frame.
            Walk(f, "race_info/199804012001.do", "result/199804012002.do")
            Dim card As DataTable = f.過去レース出走表情報
            Assert.Equal(8, card.Rows.Count)
            Assert.Equal("取消", card.Select("馬名 = 'ミドリヤマ'")(0)("馬番"))
            Assert.Equal({"佐藤一郎", "1", "1"}, {card.Rows(0)("騎手名"), card.Rows(0)("枠番"), card.Rows(0)("馬番")})
            Assert.Equal({"7", "8"}, {card.Rows(7)("枠番"), card.Rows(7)("馬番")})
            Assert.Equal(8, f.競走馬出走時情報.Rows.Count)
            Assert.Equal({"4", "牡"}, {f.競走馬出走時情報.Rows(0)("年齢").ToString(), f.競走馬出走時情報.Rows(0)("性別")})

            ' A dead heat stores two second places, and each one gets the full second-place prize
            ' of 400000.
            Dim second As DataRow() = f.過去レース結果情報.Select("着順 = '2'")
            Assert.Equal({"カゲロウ", "ツキアカリ"}, second.Select(Function(r) r("馬名")))
            Assert.All(second, Sub(r) Assert.Equal("400000", r("獲得賞金").ToString()))
            Assert.Equal("取消", f.過去レース結果情報.Select("馬名 = 'ハルカゼ'")(0)("着順"))
            ' Only paid 単勝 and 複勝 combinations are stored, in page order.
            Assert.Equal({"7", "7", "2", "5"}, f.過去レース払戻金情報.Select("分類 IN ('単勝', '複勝')").Select(Function(r) r("組番")))
            Assert.Equal(13, f.過去レース払戻金情報.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub EachPageIsTakenOnceWhenTheReloadTimeEqualsTheReadTime()
        ' When the read time and the reload time are both 1000 ms, the result page must still be
        ' requested only once.
        Settings.DocumentReadTimer = 1000
        Settings.DocumentReloadTimer = 1000
        Dim result As Integer = site.Requests("result/199804012002.do")
        Using f As New Form1
            Walk(f, "race_info/199804012001.do", "result/199804012002.do")
            Assert.Equal(8, f.過去レース出走表情報.Rows.Count)
            Assert.Equal(result + 1, site.Requests("result/199804012002.do"))
            Assert.Equal(8, f.過去レース結果情報.Rows.Count)
        End Using
    End Sub

    <Fact>
    Public Sub MonthAndCalendarPagesListOnlyDaysFromTheNewestStoredRace()
        Dim firstDay As Integer = site.Requests("program/1998040120.do")
        Dim secondDay As Integer = site.Requests("program/1998040221.do")
        Dim december As Integer = site.Requests("program/2026120120.do")
        Using f As New Form1
            AddSampleRace(f, "199804022102")
            ' The stored newest race sets where listing starts. The earlier day's program page
            ' must not be requested, the stored race's day is requested twice, and the calendar's
            ' day is requested once.
            SetPrivate(f, "pastGetRaceId", "199804022102")
            Walk(f, "kako/199804.do", "calendar/000000.do")
        End Using
        Assert.Equal(firstDay, site.Requests("program/1998040120.do"))
        Assert.Equal(secondDay + 2, site.Requests("program/1998040221.do"))
        Assert.Equal(december + 1, site.Requests("program/2026120120.do"))
    End Sub

    <Fact>
    Public Sub ResumeStartsAtTheMonthOfTheNewestRaceWithResults()
        Using f As New Form1
            ' The earlier race has results and the later one has none. Both are saved as
            ' PastDataList.xml for ReadUserInfo on a new form.
            AddSampleRace(f, "202611052102")
            f.過去レース結果情報.Rows.Add("202611052102", "キイロ", "1", "1", 1000000, "鈴木次郎", "3", "3", "")
            AddSampleRace(f, "202612012001")
            f.DataSet1.WriteXml(Path.Combine(Dir, "PastDataList.xml"))
        End Using
        Using f As New Form1
            CallPrivate(f, "ReadUserInfo")
            Dim list As String() = GetPrivate(f, "userList")
            ' ReadUserInfo lists one month page for each month from the month of the race with
            ' results up to the current month, and adds the calendar page last. For example, if
            ' today were month 1 of the following year, that gives 12 + 1 − 11 + 1 = 3 month pages
            ' plus the calendar.
            Dim months As Integer = (DateTime.Now.Year - 2026) * 12 + DateTime.Now.Month - 11 + 1
            Assert.Equal(months + 1, list.Length)
            Assert.Equal("http://www.nankankeiba.com/kako/202611.do", list(0))
            Assert.Equal("http://www.nankankeiba.com/calendar/000000.do", list(months))
            ' pastGetRaceId becomes the id of the race with results, not the id of the later race.
            Assert.Equal("202611052102", GetPrivate(f, "pastGetRaceId"))
        End Using
    End Sub

End Class
