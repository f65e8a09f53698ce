Imports System.IO
Imports System.Reflection
Imports KeibaYosouTool

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Base of every test: defaults in the settings, and the program's folder (Application.StartupPath,
''' which under the test host is the host's folder) holding NGRace.txt and none of the files the
''' program writes, before and after the test.
''' </summary>
Public MustInherit Class ProgramTest
    Implements IDisposable

    Protected Shared ReadOnly Dir As String = Application.StartupPath

    Protected Sub New()
        ' Mono resets only the values already loaded, so reading one loads them first.
        Dim loaded As String = Settings.Code
        Settings.Reset()
        CleanDir()
        File.WriteAllText(Path.Combine(Dir, "NGRace.txt"), "")
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            f.Dispose()
        Next
        CleanDir()
    End Sub

    Private Shared Sub CleanDir()
        For Each pattern As String In {"PastDataList*", "*.csv", "*.txt"}
            For Each f As String In Directory.GetFiles(Dir, pattern)
                File.Delete(f)
            Next
        Next
    End Sub

    Friend Shared ReadOnly Property Settings As Global.KeibaYosouTool.My.MySettings
        Get
            Return Global.KeibaYosouTool.My.MySettings.Default
        End Get
    End Property

    ''' <summary>Calls a private method of the program.</summary>
    Protected Shared Function CallPrivate(ByVal target As Object, ByVal name As String, ParamArray args As Object()) As Object
        Dim types As Type() = args.Select(Function(a) a.GetType()).ToArray()
        Dim method As MethodInfo = target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, types, Nothing)
        Try
            Return method.Invoke(target, args)
        Catch ex As TargetInvocationException
            Throw ex.InnerException
        End Try
    End Function

    Protected Shared Function GetPrivate(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(target)
    End Function

    Protected Shared Sub SetPrivate(ByVal target As Object, ByVal name As String, ByVal value As Object)
        target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(target, value)
    End Sub

    ''' <summary>Runs the message loop until the condition holds or the time is up.</summary>
    Friend Shared Function PumpUntil(ByVal condition As Func(Of Boolean), ByVal seconds As Integer) As Boolean
        Dim limit As DateTime = DateTime.Now.AddSeconds(seconds)
        While Not condition() AndAlso DateTime.Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        Return condition()
    End Function

    ''' <summary>Shows Form1 as a user starts it: the licence dialog answered with a blank key.</summary>
    Protected Shared Sub StartTrial(ByVal f As Form1)
        Using answerer As New DialogAnswerer(AddressOf BlankKey)
            f.Show()
        End Using
    End Sub

    Protected Shared Sub BlankKey(ByVal d As Form)
        If TypeOf d Is FormLicense Then
            DirectCast(d, FormLicense).TextBox1.Text = ""
            DirectCast(d, FormLicense).Button1.PerformClick()
        End If
    End Sub

    ''' <summary>Runs the simulation on the form's stored races, with an empty NGRace.txt.</summary>
    Protected Shared Sub Simulate(ByVal f As Form1)
        SetPrivate(f, "NGRaceList", vbCrLf & vbCrLf)
        CallPrivate(f, "DoNext2YosouKeisan")
    End Sub

    ''' <summary>Reads one table of a file the program wrote.</summary>
    Protected Shared Function ReadTable(ByVal fileName As String, ByVal table As String) As DataTable
        Dim ds As New DataSet()
        ds.ReadXml(Path.Combine(Dir, fileName))
        Return ds.Tables(table)
    End Function

    ''' <summary>
    ''' One race of 1998-04-01 as the walk stores it: six runners (馬番 6 取消), their jockeys, and the
    ''' payouts of 3-1-5. With the formula 獲得賞金 the index is the prize sum, so the order is 馬番 3, 1,
    ''' 2, 5, 4.
    ''' </summary>
    Protected Shared Sub AddSampleRace(ByVal f As Form1, Optional ByVal raceId As String = "199804012001", Optional ByVal raceName As String = "テスト特別")
        Dim day As String = raceId.Substring(0, 4) & "年" & CInt(raceId.Substring(4, 2)) & "月" & CInt(raceId.Substring(6, 2)) & "日"
        f.過去レース概要情報.Rows.Add(raceId, day.Substring(0, day.IndexOf("月") + 1), day, "大井", raceName, 1000000, 400000, 250000, 150000, 100000, "")
        ' 馬名, 枠番, 馬番, prize sum, jockey
        Dim runners As Object()() = {
            New Object() {"アオ", "1", "1", 50, "山田太郎"},
            New Object() {"アカ", "2", "2", 40, "佐藤一郎"},
            New Object() {"キイロ", "3", "3", 60, "鈴木次郎"},
            New Object() {"ミドリ", "4", "4", 10, "高橋三郎"},
            New Object() {"シロ", "5", "5", 30, "田中四郎"},
            New Object() {"クロ", "5", "取消", 90, "伊藤五郎"}}
        For Each r As Object() In runners
            f.競走馬出走時情報.Rows.Add(raceId, r(0), 4, "牡", r(3), 3, 0.2, 0.4, "")
            f.過去レース出走表情報.Rows.Add(raceId, r(0), r(4), r(1), r(2), "")
            If f.騎手最新情報.Select("騎手名 = '" & r(4) & "'").Length = 0 Then
                f.騎手最新情報.Rows.Add(r(4), 100, 0.1, 0.2, "")
            End If
        Next
        Dim payouts As String(,) = {{"単勝", "3", "250"}, {"複勝", "3", "120"}, {"複勝", "1", "150"}, {"複勝", "5", "200"},
                                    {"枠複", "1-3", "400"}, {"普通馬複", "1-3", "500"}, {"枠単", "3-1", "700"}, {"馬単", "3-1", "900"},
                                    {"ワイド", "1-3", "200"}, {"ワイド", "3-5", "300"}, {"ワイド", "1-5", "600"},
                                    {"三連複", "1-3-5", "1500"}, {"三連単", "3-1-5", "5000"}}
        For i As Integer = 0 To payouts.GetLength(0) - 1
            f.過去レース払戻金情報.Rows.Add(raceId, payouts(i, 0), payouts(i, 1), CDec(payouts(i, 2)), "1番人気", "")
        Next
    End Sub

    ''' <summary>Stores the sample race as PastDataList.xml, as a finished walk leaves it.</summary>
    Protected Shared Sub WriteSamplePastData()
        Using f As New Form1
            AddSampleRace(f)
            f.DataSet1.WriteXml(Path.Combine(Dir, "PastDataList.xml"))
        End Using
    End Sub

    ''' <summary>Settings of the sample: index = prize sum, the race's day in the period.</summary>
    Protected Shared Sub UseSampleSettings()
        Settings.Keisansiki = "獲得賞金"
        Settings.TargetFrom = New Date(1998, 4, 1)
        Settings.TargetTo = New Date(1998, 4, 1)
        Settings.WakubanPickupCount = 2
    End Sub

End Class

''' <summary>
''' Answers the modal dialogs (message boxes included) that a call opens, from a timer of the
''' dialog's own message loop: each is handed to answer, or closed.
''' </summary>
Public Class DialogAnswerer
    Implements IDisposable

    Private WithEvents timer As New Windows.Forms.Timer With {.Interval = 50}
    Private ReadOnly answer As Action(Of Form)
    Private ReadOnly answering As New HashSet(Of Form)
    Public ReadOnly Answered As New List(Of String)

    Public Sub New(Optional ByVal answer As Action(Of Form) = Nothing)
        Me.answer = answer
        timer.Start()
    End Sub

    Private Sub timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles timer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            ' Answered from the dialog's message loop, not from this tick, so the timer goes on
            ' ticking for a dialog that the answer opens.
            If f.Modal AndAlso f.Visible AndAlso answering.Add(f) Then
                f.BeginInvoke(New Action(Sub() Reply(f)))
            End If
        Next
    End Sub

    Private Sub Reply(ByVal f As Form)
        Answered.Add(f.GetType().Name & ":" & f.Text)
        If answer IsNot Nothing Then answer(f)
        If f.Visible Then f.Close()
        answering.Remove(f)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        timer.Dispose()
    End Sub

End Class
