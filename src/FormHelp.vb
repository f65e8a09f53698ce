''' <summary>
''' Help window: on load it fills TextBox1 with the usage text for the main window's buttons, the
''' settings window and the 馬指数計算式 syntax, and Button1 closes it.
''' </summary>
Public Class FormHelp

    Private Sub FormHelp_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Each array element is one line, joined with CRLF. HelpNamesTheFormulaNames checks that
        ' the eight formula names and シミュレーション結果表示 appear here, so changing one of them breaks
        ' that test.
        TextBox1.Text = String.Join(vbCrLf, New String() { _
            "【メイン画面のボタン】", _
            "・実行/再開：「レース情報の更新をチェックする」がオンの時は騎手・レース・結果・払戻金の情報をサイトから取得し、", _
            "　その後シミュレーションを行い、結果を PastDataList2.xml と CSV ファイルに出力して終了します。一時中止した所から再開します。", _
            "・一時中止：取得を一時中止します。", _
            "・設定変更：処理待ち時間、対象期間、馬指数計算式、ピックアップ頭数、購入する馬券などを設定します。", _
            "・ヘルプ：この画面を表示します。", _
            "・データファイル出力：取得したレース情報を PastDataList.xml に、シミュレーション結果を PastDataList2.xml に出力します。", _
            "・CSVファイル出力：各テーブルを「テーブル名.csv」に出力します。", _
            "・データ修正：取得したレース情報を表で修正します（OK・更新で確定、キャンセルで取消）。", _
            "・シミュレーション結果表示：シミュレーション結果を年・月で絞り込んで表示し、累計を計算します。", _
            "", _
            "【設定画面】", _
            "・処理履歴クリア：取得の途中経過をクリアします。", _
            "・データファイル出力設定（デバッグ用）：取得・計算・出力するテーブルを選びます。", _
            "", _
            "【馬指数計算式】", _
            "次の名前と数値を ＋ － × ÷ と括弧（ ）でつないで書きます。× ÷ は ＋ － より先に計算します。", _
            "獲得賞金、年齢、出走回数、勝率、連対率、騎手出走回数、騎手勝率、騎手連対率", _
            "例：獲得賞金÷10000＋（勝率＋騎手勝率）×100"})
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

End Class
