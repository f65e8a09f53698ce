Partial Class Form1
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.WebBrowser1 = New Stubs.WebBrowser
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.Panel11 = New System.Windows.Forms.Panel
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button7 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Timer2 = New System.Windows.Forms.Timer(Me.components)
        Me.DataSet1 = New System.Data.DataSet
        Me.競走馬出走時情報 = New System.Data.DataTable
        Me.DataColumn1 = New System.Data.DataColumn
        Me.DataColumn2 = New System.Data.DataColumn
        Me.DataColumn3 = New System.Data.DataColumn
        Me.DataColumn4 = New System.Data.DataColumn
        Me.DataColumn5 = New System.Data.DataColumn
        Me.DataColumn38 = New System.Data.DataColumn
        Me.DataColumn44 = New System.Data.DataColumn
        Me.DataColumn45 = New System.Data.DataColumn
        Me.DataColumn46 = New System.Data.DataColumn
        Me.騎手最新情報 = New System.Data.DataTable
        Me.DataColumn6 = New System.Data.DataColumn
        Me.DataColumn7 = New System.Data.DataColumn
        Me.DataColumn8 = New System.Data.DataColumn
        Me.DataColumn9 = New System.Data.DataColumn
        Me.DataColumn39 = New System.Data.DataColumn
        Me.過去レース概要情報 = New System.Data.DataTable
        Me.DataColumn10 = New System.Data.DataColumn
        Me.DataColumn11 = New System.Data.DataColumn
        Me.DataColumn12 = New System.Data.DataColumn
        Me.DataColumn13 = New System.Data.DataColumn
        Me.DataColumn14 = New System.Data.DataColumn
        Me.DataColumn15 = New System.Data.DataColumn
        Me.DataColumn16 = New System.Data.DataColumn
        Me.DataColumn17 = New System.Data.DataColumn
        Me.DataColumn18 = New System.Data.DataColumn
        Me.DataColumn19 = New System.Data.DataColumn
        Me.DataColumn40 = New System.Data.DataColumn
        Me.過去レース出走表情報 = New System.Data.DataTable
        Me.DataColumn20 = New System.Data.DataColumn
        Me.DataColumn21 = New System.Data.DataColumn
        Me.DataColumn22 = New System.Data.DataColumn
        Me.DataColumn23 = New System.Data.DataColumn
        Me.DataColumn24 = New System.Data.DataColumn
        Me.DataColumn41 = New System.Data.DataColumn
        Me.過去レース結果情報 = New System.Data.DataTable
        Me.DataColumn25 = New System.Data.DataColumn
        Me.DataColumn26 = New System.Data.DataColumn
        Me.DataColumn27 = New System.Data.DataColumn
        Me.DataColumn28 = New System.Data.DataColumn
        Me.DataColumn29 = New System.Data.DataColumn
        Me.DataColumn35 = New System.Data.DataColumn
        Me.DataColumn36 = New System.Data.DataColumn
        Me.DataColumn37 = New System.Data.DataColumn
        Me.DataColumn42 = New System.Data.DataColumn
        Me.過去レース払戻金情報 = New System.Data.DataTable
        Me.DataColumn30 = New System.Data.DataColumn
        Me.DataColumn31 = New System.Data.DataColumn
        Me.DataColumn32 = New System.Data.DataColumn
        Me.DataColumn33 = New System.Data.DataColumn
        Me.DataColumn34 = New System.Data.DataColumn
        Me.DataColumn43 = New System.Data.DataColumn
        Me.DataSet2 = New System.Data.DataSet
        Me.レース予想情報_馬番単位詳細 = New System.Data.DataTable
        Me.DataColumn47 = New System.Data.DataColumn
        Me.DataColumn48 = New System.Data.DataColumn
        Me.DataColumn50 = New System.Data.DataColumn
        Me.DataColumn51 = New System.Data.DataColumn
        Me.DataColumn52 = New System.Data.DataColumn
        Me.DataColumn53 = New System.Data.DataColumn
        Me.DataColumn54 = New System.Data.DataColumn
        Me.DataColumn55 = New System.Data.DataColumn
        Me.DataColumn56 = New System.Data.DataColumn
        Me.DataColumn57 = New System.Data.DataColumn
        Me.DataColumn58 = New System.Data.DataColumn
        Me.DataColumn59 = New System.Data.DataColumn
        Me.DataColumn60 = New System.Data.DataColumn
        Me.DataColumn61 = New System.Data.DataColumn
        Me.DataColumn62 = New System.Data.DataColumn
        Me.DataColumn63 = New System.Data.DataColumn
        Me.DataColumn64 = New System.Data.DataColumn
        Me.DataColumn65 = New System.Data.DataColumn
        Me.DataColumn49 = New System.Data.DataColumn
        Me.DataColumn107 = New System.Data.DataColumn
        Me.レース予想情報_馬番単位簡易 = New System.Data.DataTable
        Me.DataColumn66 = New System.Data.DataColumn
        Me.DataColumn67 = New System.Data.DataColumn
        Me.DataColumn68 = New System.Data.DataColumn
        Me.DataColumn69 = New System.Data.DataColumn
        Me.DataColumn70 = New System.Data.DataColumn
        Me.DataColumn71 = New System.Data.DataColumn
        Me.DataColumn72 = New System.Data.DataColumn
        Me.DataColumn73 = New System.Data.DataColumn
        Me.DataColumn108 = New System.Data.DataColumn
        Me.レース予想情報_枠番単位 = New System.Data.DataTable
        Me.DataColumn74 = New System.Data.DataColumn
        Me.DataColumn75 = New System.Data.DataColumn
        Me.DataColumn76 = New System.Data.DataColumn
        Me.DataColumn77 = New System.Data.DataColumn
        Me.DataColumn78 = New System.Data.DataColumn
        Me.DataColumn79 = New System.Data.DataColumn
        Me.DataColumn80 = New System.Data.DataColumn
        Me.DataColumn109 = New System.Data.DataColumn
        Me.レース予想購入馬券情報 = New System.Data.DataTable
        Me.DataColumn81 = New System.Data.DataColumn
        Me.DataColumn82 = New System.Data.DataColumn
        Me.DataColumn83 = New System.Data.DataColumn
        Me.DataColumn84 = New System.Data.DataColumn
        Me.DataColumn85 = New System.Data.DataColumn
        Me.DataColumn86 = New System.Data.DataColumn
        Me.レース予想回収情報_馬券毎 = New System.Data.DataTable
        Me.DataColumn87 = New System.Data.DataColumn
        Me.DataColumn88 = New System.Data.DataColumn
        Me.DataColumn89 = New System.Data.DataColumn
        Me.DataColumn90 = New System.Data.DataColumn
        Me.DataColumn91 = New System.Data.DataColumn
        Me.DataColumn92 = New System.Data.DataColumn
        Me.DataColumn93 = New System.Data.DataColumn
        Me.DataColumn94 = New System.Data.DataColumn
        Me.レース予想回収情報_レース毎 = New System.Data.DataTable
        Me.DataColumn95 = New System.Data.DataColumn
        Me.DataColumn96 = New System.Data.DataColumn
        Me.DataColumn97 = New System.Data.DataColumn
        Me.DataColumn98 = New System.Data.DataColumn
        Me.DataColumn99 = New System.Data.DataColumn
        Me.DataColumn100 = New System.Data.DataColumn
        Me.DataColumn101 = New System.Data.DataColumn
        Me.DataColumn102 = New System.Data.DataColumn
        Me.DataColumn103 = New System.Data.DataColumn
        Me.DataColumn104 = New System.Data.DataColumn
        Me.DataColumn105 = New System.Data.DataColumn
        Me.DataColumn106 = New System.Data.DataColumn
        Me.DataColumn110 = New System.Data.DataColumn
        Me.DataColumn111 = New System.Data.DataColumn
        Me.レース予想回収情報_レース投票方法毎 = New System.Data.DataTable
        Me.DataColumn112 = New System.Data.DataColumn
        Me.DataColumn113 = New System.Data.DataColumn
        Me.DataColumn114 = New System.Data.DataColumn
        Me.DataColumn115 = New System.Data.DataColumn
        Me.DataColumn116 = New System.Data.DataColumn
        Me.DataColumn117 = New System.Data.DataColumn
        Me.DataColumn118 = New System.Data.DataColumn
        Me.DataColumn119 = New System.Data.DataColumn
        Me.DataColumn120 = New System.Data.DataColumn
        Me.DataColumn121 = New System.Data.DataColumn
        Me.DataColumn122 = New System.Data.DataColumn
        Me.DataColumn123 = New System.Data.DataColumn
        Me.DataColumn124 = New System.Data.DataColumn
        Me.DataColumn125 = New System.Data.DataColumn
        Me.DataColumn126 = New System.Data.DataColumn
        Me.DataColumn127 = New System.Data.DataColumn
        Me.DataColumn128 = New System.Data.DataColumn
        Me.DataColumn129 = New System.Data.DataColumn
        Me.DataColumn130 = New System.Data.DataColumn
        Me.Panel1.SuspendLayout()
        Me.Panel11.SuspendLayout()
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.競走馬出走時情報, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.騎手最新情報, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.過去レース概要情報, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.過去レース出走表情報, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.過去レース結果情報, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.過去レース払戻金情報, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataSet2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.レース予想情報_馬番単位詳細, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.レース予想情報_馬番単位簡易, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.レース予想情報_枠番単位, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.レース予想購入馬券情報, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.レース予想回収情報_馬券毎, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.レース予想回収情報_レース毎, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.レース予想回収情報_レース投票方法毎, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.WebBrowser1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(775, 333)
        Me.Panel1.TabIndex = 1
        '
        'WebBrowser1
        '
        Me.WebBrowser1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.WebBrowser1.Location = New System.Drawing.Point(0, 0)
        Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
        Me.WebBrowser1.Name = "WebBrowser1"
        Me.WebBrowser1.Size = New System.Drawing.Size(775, 333)
        Me.WebBrowser1.TabIndex = 2
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Splitter1.Location = New System.Drawing.Point(0, 333)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(775, 3)
        Me.Splitter1.TabIndex = 3
        Me.Splitter1.TabStop = False
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.Button8)
        Me.Panel11.Controls.Add(Me.Button7)
        Me.Panel11.Controls.Add(Me.Button6)
        Me.Panel11.Controls.Add(Me.Button5)
        Me.Panel11.Controls.Add(Me.Button4)
        Me.Panel11.Controls.Add(Me.Button3)
        Me.Panel11.Controls.Add(Me.Button2)
        Me.Panel11.Controls.Add(Me.Button1)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel11.Location = New System.Drawing.Point(0, 336)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(775, 34)
        Me.Panel11.TabIndex = 14
        '
        'Button8
        '
        Me.Button8.Location = New System.Drawing.Point(470, 4)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(138, 23)
        Me.Button8.TabIndex = 23
        Me.Button8.Text = "シミュレーション結果表示"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(392, 4)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(72, 23)
        Me.Button7.TabIndex = 22
        Me.Button7.Text = "データ修正"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Location = New System.Drawing.Point(168, 4)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(110, 23)
        Me.Button6.TabIndex = 20
        Me.Button6.Text = "データファイル出力"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Location = New System.Drawing.Point(284, 4)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(102, 23)
        Me.Button5.TabIndex = 21
        Me.Button5.Text = "CSVファイル出力"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Location = New System.Drawing.Point(87, 4)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(75, 23)
        Me.Button4.TabIndex = 19
        Me.Button4.Text = "ヘルプ"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(6, 4)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(75, 23)
        Me.Button3.TabIndex = 18
        Me.Button3.Text = "設定変更"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(693, 4)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 17
        Me.Button2.Text = "OFF"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(612, 4)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "ON"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'DataSet1
        '
        Me.DataSet1.DataSetName = "過去戦績データ"
        Me.DataSet1.RemotingFormat = System.Data.SerializationFormat.Binary
        Me.DataSet1.Tables.AddRange(New System.Data.DataTable() {Me.競走馬出走時情報, Me.騎手最新情報, Me.過去レース概要情報, Me.過去レース出走表情報, Me.過去レース結果情報, Me.過去レース払戻金情報})
        '
        '競走馬出走時情報
        '
        Me.競走馬出走時情報.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn1, Me.DataColumn2, Me.DataColumn3, Me.DataColumn4, Me.DataColumn5, Me.DataColumn38, Me.DataColumn44, Me.DataColumn45, Me.DataColumn46})
        Me.競走馬出走時情報.RemotingFormat = System.Data.SerializationFormat.Binary
        Me.競走馬出走時情報.TableName = "競走馬出走時情報"
        '
        'DataColumn1
        '
        Me.DataColumn1.ColumnName = "レース番号"
        '
        'DataColumn2
        '
        Me.DataColumn2.ColumnName = "馬名"
        '
        'DataColumn3
        '
        Me.DataColumn3.ColumnName = "年齢"
        Me.DataColumn3.DataType = GetType(Integer)
        '
        'DataColumn4
        '
        Me.DataColumn4.ColumnName = "性別"
        '
        'DataColumn5
        '
        Me.DataColumn5.ColumnName = "賞金総額"
        Me.DataColumn5.DataType = GetType(Decimal)
        '
        'DataColumn38
        '
        Me.DataColumn38.ColumnName = "合計出走回数"
        Me.DataColumn38.DataType = GetType(Integer)
        '
        'DataColumn44
        '
        Me.DataColumn44.ColumnName = "勝率(生涯)"
        Me.DataColumn44.DataType = GetType(Double)
        '
        'DataColumn45
        '
        Me.DataColumn45.ColumnName = "連対率(生涯)"
        Me.DataColumn45.DataType = GetType(Double)
        '
        'DataColumn46
        '
        Me.DataColumn46.ColumnName = "データ取得日時"
        '
        '騎手最新情報
        '
        Me.騎手最新情報.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn6, Me.DataColumn7, Me.DataColumn8, Me.DataColumn9, Me.DataColumn39})
        Me.騎手最新情報.RemotingFormat = System.Data.SerializationFormat.Binary
        Me.騎手最新情報.TableName = "騎手最新情報"
        '
        'DataColumn6
        '
        Me.DataColumn6.ColumnName = "騎手名"
        '
        'DataColumn7
        '
        Me.DataColumn7.ColumnName = "合計出走回数"
        Me.DataColumn7.DataType = GetType(Integer)
        '
        'DataColumn8
        '
        Me.DataColumn8.ColumnName = "勝率(生涯)"
        Me.DataColumn8.DataType = GetType(Double)
        '
        'DataColumn9
        '
        Me.DataColumn9.ColumnName = "連対率(生涯)"
        Me.DataColumn9.DataType = GetType(Double)
        '
        'DataColumn39
        '
        Me.DataColumn39.ColumnName = "データ取得日時"
        '
        '過去レース概要情報
        '
        Me.過去レース概要情報.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn10, Me.DataColumn11, Me.DataColumn12, Me.DataColumn13, Me.DataColumn14, Me.DataColumn15, Me.DataColumn16, Me.DataColumn17, Me.DataColumn18, Me.DataColumn19, Me.DataColumn40})
        Me.過去レース概要情報.RemotingFormat = System.Data.SerializationFormat.Binary
        Me.過去レース概要情報.TableName = "過去レース概要情報"
        '
        'DataColumn10
        '
        Me.DataColumn10.ColumnName = "レース番号"
        '
        'DataColumn11
        '
        Me.DataColumn11.ColumnName = "年月"
        '
        'DataColumn12
        '
        Me.DataColumn12.ColumnName = "日付"
        '
        'DataColumn13
        '
        Me.DataColumn13.ColumnName = "開催競馬場"
        '
        'DataColumn14
        '
        Me.DataColumn14.ColumnName = "レース名"
        '
        'DataColumn15
        '
        Me.DataColumn15.ColumnName = "賞金 1着"
        Me.DataColumn15.DataType = GetType(Decimal)
        '
        'DataColumn16
        '
        Me.DataColumn16.ColumnName = "賞金 2着"
        Me.DataColumn16.DataType = GetType(Decimal)
        '
        'DataColumn17
        '
        Me.DataColumn17.ColumnName = "賞金 3着"
        Me.DataColumn17.DataType = GetType(Decimal)
        '
        'DataColumn18
        '
        Me.DataColumn18.ColumnName = "賞金 4着"
        Me.DataColumn18.DataType = GetType(Decimal)
        '
        'DataColumn19
        '
        Me.DataColumn19.ColumnName = "賞金 5着"
        Me.DataColumn19.DataType = GetType(Decimal)
        '
        'DataColumn40
        '
        Me.DataColumn40.ColumnName = "データ取得日時"
        '
        '過去レース出走表情報
        '
        Me.過去レース出走表情報.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn20, Me.DataColumn21, Me.DataColumn22, Me.DataColumn23, Me.DataColumn24, Me.DataColumn41})
        Me.過去レース出走表情報.RemotingFormat = System.Data.SerializationFormat.Binary
        Me.過去レース出走表情報.TableName = "過去レース出走表情報"
        '
        'DataColumn20
        '
        Me.DataColumn20.ColumnName = "レース番号"
        '
        'DataColumn21
        '
        Me.DataColumn21.ColumnName = "馬名"
        '
        'DataColumn22
        '
        Me.DataColumn22.ColumnName = "騎手名"
        '
        'DataColumn23
        '
        Me.DataColumn23.ColumnName = "枠番"
        '
        'DataColumn24
        '
        Me.DataColumn24.ColumnName = "馬番"
        '
        'DataColumn41
        '
        Me.DataColumn41.ColumnName = "データ取得日時"
        '
        '過去レース結果情報
        '
        Me.過去レース結果情報.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn25, Me.DataColumn26, Me.DataColumn27, Me.DataColumn28, Me.DataColumn29, Me.DataColumn35, Me.DataColumn36, Me.DataColumn37, Me.DataColumn42})
        Me.過去レース結果情報.RemotingFormat = System.Data.SerializationFormat.Binary
        Me.過去レース結果情報.TableName = "過去レース結果情報"
        '
        'DataColumn25
        '
        Me.DataColumn25.ColumnName = "レース番号"
        '
        'DataColumn26
        '
        Me.DataColumn26.ColumnName = "馬名"
        '
        'DataColumn27
        '
        Me.DataColumn27.ColumnName = "着順"
        '
        'DataColumn28
        '
        Me.DataColumn28.ColumnName = "連対"
        '
        'DataColumn29
        '
        Me.DataColumn29.ColumnName = "獲得賞金"
        Me.DataColumn29.DataType = GetType(Decimal)
        '
        'DataColumn35
        '
        Me.DataColumn35.ColumnName = "騎手名"
        '
        'DataColumn36
        '
        Me.DataColumn36.ColumnName = "枠番"
        '
        'DataColumn37
        '
        Me.DataColumn37.ColumnName = "馬番"
        '
        'DataColumn42
        '
        Me.DataColumn42.ColumnName = "データ取得日時"
        '
        '過去レース払戻金情報
        '
        Me.過去レース払戻金情報.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn30, Me.DataColumn31, Me.DataColumn32, Me.DataColumn33, Me.DataColumn34, Me.DataColumn43})
        Me.過去レース払戻金情報.RemotingFormat = System.Data.SerializationFormat.Binary
        Me.過去レース払戻金情報.TableName = "過去レース払戻金情報"
        '
        'DataColumn30
        '
        Me.DataColumn30.ColumnName = "レース番号"
        '
        'DataColumn31
        '
        Me.DataColumn31.ColumnName = "分類"
        '
        'DataColumn32
        '
        Me.DataColumn32.ColumnName = "組番"
        '
        'DataColumn33
        '
        Me.DataColumn33.ColumnName = "金額"
        Me.DataColumn33.DataType = GetType(Decimal)
        '
        'DataColumn34
        '
        Me.DataColumn34.ColumnName = "人気"
        '
        'DataColumn43
        '
        Me.DataColumn43.ColumnName = "データ取得日時"
        '
        'DataSet2
        '
        Me.DataSet2.DataSetName = "予想結果データ"
        Me.DataSet2.RemotingFormat = System.Data.SerializationFormat.Binary
        Me.DataSet2.Tables.AddRange(New System.Data.DataTable() {Me.レース予想情報_馬番単位詳細, Me.レース予想情報_馬番単位簡易, Me.レース予想情報_枠番単位, Me.レース予想購入馬券情報, Me.レース予想回収情報_馬券毎, Me.レース予想回収情報_レース毎, Me.レース予想回収情報_レース投票方法毎})
        '
        'レース予想情報_馬番単位詳細
        '
        Me.レース予想情報_馬番単位詳細.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn47, Me.DataColumn48, Me.DataColumn50, Me.DataColumn51, Me.DataColumn52, Me.DataColumn53, Me.DataColumn54, Me.DataColumn55, Me.DataColumn56, Me.DataColumn57, Me.DataColumn58, Me.DataColumn59, Me.DataColumn60, Me.DataColumn61, Me.DataColumn62, Me.DataColumn63, Me.DataColumn64, Me.DataColumn65, Me.DataColumn49, Me.DataColumn107})
        Me.レース予想情報_馬番単位詳細.RemotingFormat = System.Data.SerializationFormat.Binary
        Me.レース予想情報_馬番単位詳細.TableName = "レース予想情報_馬番単位詳細"
        '
        'DataColumn47
        '
        Me.DataColumn47.ColumnName = "レース番号"
        '
        'DataColumn48
        '
        Me.DataColumn48.ColumnName = "日付"
        '
        'DataColumn50
        '
        Me.DataColumn50.ColumnName = "開催競馬場"
        '
        'DataColumn51
        '
        Me.DataColumn51.ColumnName = "レース名"
        '
        'DataColumn52
        '
        Me.DataColumn52.ColumnName = "枠番"
        '
        'DataColumn53
        '
        Me.DataColumn53.ColumnName = "馬番"
        '
        'DataColumn54
        '
        Me.DataColumn54.ColumnName = "馬名"
        '
        'DataColumn55
        '
        Me.DataColumn55.ColumnName = "年齢"
        Me.DataColumn55.DataType = GetType(Integer)
        '
        'DataColumn56
        '
        Me.DataColumn56.ColumnName = "性別"
        '
        'DataColumn57
        '
        Me.DataColumn57.ColumnName = "競走馬賞金総額"
        Me.DataColumn57.DataType = GetType(Decimal)
        '
        'DataColumn58
        '
        Me.DataColumn58.ColumnName = "競走馬合計出走回数"
        Me.DataColumn58.DataType = GetType(Integer)
        '
        'DataColumn59
        '
        Me.DataColumn59.ColumnName = "競走馬勝率(生涯)"
        Me.DataColumn59.DataType = GetType(Double)
        '
        'DataColumn60
        '
        Me.DataColumn60.ColumnName = "競走馬連対率(生涯)"
        Me.DataColumn60.DataType = GetType(Double)
        '
        'DataColumn61
        '
        Me.DataColumn61.ColumnName = "騎手名"
        '
        'DataColumn62
        '
        Me.DataColumn62.ColumnName = "騎手合計出走回数"
        Me.DataColumn62.DataType = GetType(Integer)
        '
        'DataColumn63
        '
        Me.DataColumn63.ColumnName = "騎手勝率(生涯)"
        Me.DataColumn63.DataType = GetType(Double)
        '
        'DataColumn64
        '
        Me.DataColumn64.ColumnName = "騎手連対率(生涯)"
        Me.DataColumn64.DataType = GetType(Double)
        '
        'DataColumn65
        '
        Me.DataColumn65.ColumnName = "指数"
        Me.DataColumn65.DataType = GetType(Double)
        '
        'DataColumn49
        '
        Me.DataColumn49.ColumnName = "ピックアップ順位"
        '
        'DataColumn107
        '
        Me.DataColumn107.ColumnName = "軸流し順位"
        '
        'レース予想情報_馬番単位簡易
        '
        Me.レース予想情報_馬番単位簡易.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn66, Me.DataColumn67, Me.DataColumn68, Me.DataColumn69, Me.DataColumn70, Me.DataColumn71, Me.DataColumn72, Me.DataColumn73, Me.DataColumn108})
        Me.レース予想情報_馬番単位簡易.RemotingFormat = System.Data.SerializationFormat.Binary
        Me.レース予想情報_馬番単位簡易.TableName = "レース予想情報_馬番単位簡易"
        '
        'DataColumn66
        '
        Me.DataColumn66.ColumnName = "レース番号"
        '
        'DataColumn67
        '
        Me.DataColumn67.ColumnName = "日付"
        '
        'DataColumn68
        '
        Me.DataColumn68.ColumnName = "開催競馬場"
        '
        'DataColumn69
        '
        Me.DataColumn69.ColumnName = "レース名"
        '
        'DataColumn70
        '
        Me.DataColumn70.ColumnName = "枠番"
        '
        'DataColumn71
        '
        Me.DataColumn71.ColumnName = "馬番"
        '
        'DataColumn72
        '
        Me.DataColumn72.ColumnName = "指数"
        Me.DataColumn72.DataType = GetType(Double)
        '
        'DataColumn73
        '
        Me.DataColumn73.ColumnName = "ピックアップ順位"
        '
        'DataColumn108
        '
        Me.DataColumn108.ColumnName = "軸流し順位"
        '
        'レース予想情報_枠番単位
        '
        Me.レース予想情報_枠番単位.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn74, Me.DataColumn75, Me.DataColumn76, Me.DataColumn77, Me.DataColumn78, Me.DataColumn79, Me.DataColumn80, Me.DataColumn109})
        Me.レース予想情報_枠番単位.RemotingFormat = System.Data.SerializationFormat.Binary
        Me.レース予想情報_枠番単位.TableName = "レース予想情報_枠番単位"
        '
        'DataColumn74
        '
        Me.DataColumn74.ColumnName = "レース番号"
        '
        'DataColumn75
        '
        Me.DataColumn75.ColumnName = "日付"
        '
        'DataColumn76
        '
        Me.DataColumn76.ColumnName = "開催競馬場"
        '
        'DataColumn77
        '
        Me.DataColumn77.ColumnName = "レース名"
        '
        'DataColumn78
        '
        Me.DataColumn78.ColumnName = "枠番"
        '
        'DataColumn79
        '
        Me.DataColumn79.ColumnName = "指数"
        Me.DataColumn79.DataType = GetType(Double)
        '
        'DataColumn80
        '
        Me.DataColumn80.ColumnName = "ピックアップ順位"
        '
        'DataColumn109
        '
        Me.DataColumn109.ColumnName = "軸流し順位"
        '
        'レース予想購入馬券情報
        '
        Me.レース予想購入馬券情報.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn81, Me.DataColumn82, Me.DataColumn83, Me.DataColumn84, Me.DataColumn85, Me.DataColumn86})
        Me.レース予想購入馬券情報.RemotingFormat = System.Data.SerializationFormat.Binary
        Me.レース予想購入馬券情報.TableName = "レース予想購入馬券情報"
        '
        'DataColumn81
        '
        Me.DataColumn81.ColumnName = "レース番号"
        '
        'DataColumn82
        '
        Me.DataColumn82.ColumnName = "日付"
        '
        'DataColumn83
        '
        Me.DataColumn83.ColumnName = "開催競馬場"
        '
        'DataColumn84
        '
        Me.DataColumn84.ColumnName = "レース名"
        '
        'DataColumn85
        '
        Me.DataColumn85.ColumnName = "分類"
        '
        'DataColumn86
        '
        Me.DataColumn86.ColumnName = "組番"
        '
        'レース予想回収情報_馬券毎
        '
        Me.レース予想回収情報_馬券毎.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn87, Me.DataColumn88, Me.DataColumn89, Me.DataColumn90, Me.DataColumn91, Me.DataColumn92, Me.DataColumn93, Me.DataColumn94})
        Me.レース予想回収情報_馬券毎.RemotingFormat = System.Data.SerializationFormat.Binary
        Me.レース予想回収情報_馬券毎.TableName = "レース予想回収情報_馬券毎"
        '
        'DataColumn87
        '
        Me.DataColumn87.ColumnName = "レース番号"
        '
        'DataColumn88
        '
        Me.DataColumn88.ColumnName = "日付"
        '
        'DataColumn89
        '
        Me.DataColumn89.ColumnName = "開催競馬場"
        '
        'DataColumn90
        '
        Me.DataColumn90.ColumnName = "レース名"
        '
        'DataColumn91
        '
        Me.DataColumn91.ColumnName = "分類"
        '
        'DataColumn92
        '
        Me.DataColumn92.ColumnName = "組番"
        '
        'DataColumn93
        '
        Me.DataColumn93.ColumnName = "配当金額"
        Me.DataColumn93.DataType = GetType(Double)
        '
        'DataColumn94
        '
        Me.DataColumn94.ColumnName = "人気"
        '
        'レース予想回収情報_レース毎
        '
        Me.レース予想回収情報_レース毎.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn95, Me.DataColumn96, Me.DataColumn97, Me.DataColumn98, Me.DataColumn99, Me.DataColumn100, Me.DataColumn101, Me.DataColumn102, Me.DataColumn103, Me.DataColumn104, Me.DataColumn105, Me.DataColumn106, Me.DataColumn110, Me.DataColumn111, Me.DataColumn127, Me.DataColumn128})
        Me.レース予想回収情報_レース毎.RemotingFormat = System.Data.SerializationFormat.Binary
        Me.レース予想回収情報_レース毎.TableName = "レース予想回収情報_レース毎"
        '
        'DataColumn95
        '
        Me.DataColumn95.ColumnName = "レース番号"
        '
        'DataColumn96
        '
        Me.DataColumn96.ColumnName = "日付"
        '
        'DataColumn97
        '
        Me.DataColumn97.ColumnName = "開催競馬場"
        '
        'DataColumn98
        '
        Me.DataColumn98.ColumnName = "レース名"
        '
        'DataColumn99
        '
        Me.DataColumn99.ColumnName = "購入金額（レース単位）"
        Me.DataColumn99.DataType = GetType(Decimal)
        '
        'DataColumn100
        '
        Me.DataColumn100.ColumnName = "配当金額（レース単位）"
        Me.DataColumn100.DataType = GetType(Decimal)
        '
        'DataColumn101
        '
        Me.DataColumn101.ColumnName = "回収率"
        Me.DataColumn101.DataType = GetType(Double)
        '
        'DataColumn102
        '
        Me.DataColumn102.ColumnName = "的中率"
        Me.DataColumn102.DataType = GetType(Double)
        '
        'DataColumn103
        '
        Me.DataColumn103.ColumnName = "累計購入金額"
        Me.DataColumn103.DataType = GetType(Decimal)
        '
        'DataColumn104
        '
        Me.DataColumn104.ColumnName = "累計配当金額"
        Me.DataColumn104.DataType = GetType(Decimal)
        '
        'DataColumn105
        '
        Me.DataColumn105.ColumnName = "累計回収率"
        Me.DataColumn105.DataType = GetType(Double)
        '
        'DataColumn106
        '
        Me.DataColumn106.ColumnName = "累計的中率"
        Me.DataColumn106.DataType = GetType(Double)
        '
        'DataColumn110
        '
        Me.DataColumn110.ColumnName = "累計購入回数"
        Me.DataColumn110.DataType = GetType(Decimal)
        '
        'DataColumn111
        '
        Me.DataColumn111.ColumnName = "累計的中回数"
        Me.DataColumn111.DataType = GetType(Decimal)
        '
        'レース予想回収情報_レース投票方法毎
        '
        Me.レース予想回収情報_レース投票方法毎.Columns.AddRange(New System.Data.DataColumn() {Me.DataColumn112, Me.DataColumn113, Me.DataColumn114, Me.DataColumn115, Me.DataColumn116, Me.DataColumn117, Me.DataColumn118, Me.DataColumn119, Me.DataColumn120, Me.DataColumn121, Me.DataColumn122, Me.DataColumn123, Me.DataColumn124, Me.DataColumn125, Me.DataColumn126, Me.DataColumn129, Me.DataColumn130})
        Me.レース予想回収情報_レース投票方法毎.RemotingFormat = System.Data.SerializationFormat.Binary
        Me.レース予想回収情報_レース投票方法毎.TableName = "レース予想回収情報_レース投票方法毎"
        '
        'DataColumn112
        '
        Me.DataColumn112.ColumnName = "レース番号"
        '
        'DataColumn113
        '
        Me.DataColumn113.ColumnName = "日付"
        '
        'DataColumn114
        '
        Me.DataColumn114.ColumnName = "開催競馬場"
        '
        'DataColumn115
        '
        Me.DataColumn115.ColumnName = "レース名"
        '
        'DataColumn116
        '
        Me.DataColumn116.ColumnName = "投票方法"
        '
        'DataColumn117
        '
        Me.DataColumn117.ColumnName = "購入金額（投票方法単位）"
        Me.DataColumn117.DataType = GetType(Decimal)
        '
        'DataColumn118
        '
        Me.DataColumn118.ColumnName = "配当金額（投票方法単位）"
        '
        'DataColumn119
        '
        Me.DataColumn119.ColumnName = "回収率"
        Me.DataColumn119.DataType = GetType(Double)
        '
        'DataColumn120
        '
        Me.DataColumn120.ColumnName = "的中率"
        Me.DataColumn120.DataType = GetType(Double)
        '
        'DataColumn121
        '
        Me.DataColumn121.ColumnName = "累計購入金額"
        '
        'DataColumn122
        '
        Me.DataColumn122.ColumnName = "累計配当金額"
        '
        'DataColumn123
        '
        Me.DataColumn123.ColumnName = "累計回収率"
        Me.DataColumn123.DataType = GetType(Double)
        '
        'DataColumn124
        '
        Me.DataColumn124.ColumnName = "累計的中率"
        Me.DataColumn124.DataType = GetType(Double)
        '
        'DataColumn125
        '
        Me.DataColumn125.ColumnName = "累計購入回数"
        Me.DataColumn125.DataType = GetType(Double)
        '
        'DataColumn126
        '
        Me.DataColumn126.ColumnName = "累計的中回数"
        Me.DataColumn126.DataType = GetType(Double)
        '
        'DataColumn127
        '
        Me.DataColumn127.ColumnName = "購入回数"
        Me.DataColumn127.DataType = GetType(Decimal)
        '
        'DataColumn128
        '
        Me.DataColumn128.ColumnName = "的中回数"
        Me.DataColumn128.DataType = GetType(Decimal)
        '
        'DataColumn129
        '
        Me.DataColumn129.ColumnName = "購入回数"
        Me.DataColumn129.DataType = GetType(Decimal)
        '
        'DataColumn130
        '
        Me.DataColumn130.ColumnName = "的中回数"
        Me.DataColumn130.DataType = GetType(Decimal)
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(775, 370)
        Me.Controls.Add(Me.Panel11)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Panel1.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        CType(Me.DataSet1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.競走馬出走時情報, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.騎手最新情報, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.過去レース概要情報, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.過去レース出走表情報, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.過去レース結果情報, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.過去レース払戻金情報, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataSet2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.レース予想情報_馬番単位詳細, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.レース予想情報_馬番単位簡易, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.レース予想情報_枠番単位, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.レース予想購入馬券情報, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.レース予想回収情報_馬券毎, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.レース予想回収情報_レース毎, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.レース予想回収情報_レース投票方法毎, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
