<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.NumericUpDown1 = New System.Windows.Forms.NumericUpDown
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.CheckBox7 = New System.Windows.Forms.CheckBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.ckbJikuWakuRen = New System.Windows.Forms.CheckBox
        Me.ckbJikuWide = New System.Windows.Forms.CheckBox
        Me.ckbJikuWakuTan = New System.Windows.Forms.CheckBox
        Me.ckbJiku3Tan = New System.Windows.Forms.CheckBox
        Me.ckbJiku3Ren = New System.Windows.Forms.CheckBox
        Me.ckbJikuTan = New System.Windows.Forms.CheckBox
        Me.ckbJikuRen = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.ckbBoxWakuRen = New System.Windows.Forms.CheckBox
        Me.ckbBoxWide = New System.Windows.Forms.CheckBox
        Me.ckbBoxWakuTan = New System.Windows.Forms.CheckBox
        Me.ckbBox3Tan = New System.Windows.Forms.CheckBox
        Me.ckbBox3Ren = New System.Windows.Forms.CheckBox
        Me.ckbBoxTan = New System.Windows.Forms.CheckBox
        Me.ckbBoxRen = New System.Windows.Forms.CheckBox
        Me.ckbFuku = New System.Windows.Forms.CheckBox
        Me.ckbTan = New System.Windows.Forms.CheckBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.CheckBox8 = New System.Windows.Forms.CheckBox
        Me.NumericUpDown6 = New System.Windows.Forms.NumericUpDown
        Me.Label10 = New System.Windows.Forms.Label
        Me.NumericUpDown7 = New System.Windows.Forms.NumericUpDown
        Me.Label11 = New System.Windows.Forms.Label
        Me.NumericUpDown8 = New System.Windows.Forms.NumericUpDown
        Me.Label12 = New System.Windows.Forms.Label
        Me.CheckBox6 = New System.Windows.Forms.CheckBox
        Me.CheckBox3 = New System.Windows.Forms.CheckBox
        Me.CheckBox2 = New System.Windows.Forms.CheckBox
        Me.NumericUpDown4 = New System.Windows.Forms.NumericUpDown
        Me.Label7 = New System.Windows.Forms.Label
        Me.NumericUpDown3 = New System.Windows.Forms.NumericUpDown
        Me.Label6 = New System.Windows.Forms.Label
        Me.NumericUpDown2 = New System.Windows.Forms.NumericUpDown
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker
        Me.Label8 = New System.Windows.Forms.Label
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.NumericUpDown5 = New System.Windows.Forms.NumericUpDown
        Me.Label4 = New System.Windows.Forms.Label
        Me.CheckBox4 = New System.Windows.Forms.CheckBox
        Me.CheckBox5 = New System.Windows.Forms.CheckBox
        Me.Button4 = New System.Windows.Forms.Button
        Me.NumericUpDown9 = New System.Windows.Forms.NumericUpDown
        Me.Label13 = New System.Windows.Forms.Label
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.NumericUpDown6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDown9, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button2.Location = New System.Drawing.Point(406, 557)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 23)
        Me.Button2.TabIndex = 12
        Me.Button2.Text = "キャンセル"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Location = New System.Drawing.Point(325, 557)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 23)
        Me.Button1.TabIndex = 11
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 400)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 12)
        Me.Label1.TabIndex = 134
        Me.Label1.Text = "処理待ち時間"
        '
        'NumericUpDown1
        '
        Me.NumericUpDown1.Location = New System.Drawing.Point(101, 398)
        Me.NumericUpDown1.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.NumericUpDown1.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown1.Name = "NumericUpDown1"
        Me.NumericUpDown1.Size = New System.Drawing.Size(100, 19)
        Me.NumericUpDown1.TabIndex = 135
        Me.NumericUpDown1.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'CheckBox1
        '
        Me.CheckBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(11, 458)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(190, 16)
        Me.CheckBox1.TabIndex = 136
        Me.CheckBox1.Text = "処理終了時にメッセージを表示する"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.Location = New System.Drawing.Point(11, 526)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(460, 19)
        Me.TextBox1.TabIndex = 137
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 508)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(225, 12)
        Me.Label2.TabIndex = 138
        Me.Label2.Text = "処理終了時に起動するプログラムのファイルパス"
        '
        'CheckBox7
        '
        Me.CheckBox7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBox7.AutoSize = True
        Me.CheckBox7.Location = New System.Drawing.Point(11, 480)
        Me.CheckBox7.Name = "CheckBox7"
        Me.CheckBox7.Size = New System.Drawing.Size(148, 16)
        Me.CheckBox7.TabIndex = 150
        Me.CheckBox7.Text = "エラーメッセージを表示する"
        Me.CheckBox7.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.Location = New System.Drawing.Point(234, 557)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(85, 23)
        Me.Button3.TabIndex = 153
        Me.Button3.Text = "処理履歴クリア"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.GroupBox3)
        Me.GroupBox2.Controls.Add(Me.ckbFuku)
        Me.GroupBox2.Controls.Add(Me.ckbTan)
        Me.GroupBox2.Location = New System.Drawing.Point(13, 234)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(461, 147)
        Me.GroupBox2.TabIndex = 163
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "シミュレーション購入馬券選択"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.ckbJikuWakuRen)
        Me.GroupBox4.Controls.Add(Me.ckbJikuWide)
        Me.GroupBox4.Controls.Add(Me.ckbJikuWakuTan)
        Me.GroupBox4.Controls.Add(Me.ckbJiku3Tan)
        Me.GroupBox4.Controls.Add(Me.ckbJiku3Ren)
        Me.GroupBox4.Controls.Add(Me.ckbJikuTan)
        Me.GroupBox4.Controls.Add(Me.ckbJikuRen)
        Me.GroupBox4.Location = New System.Drawing.Point(4, 89)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(398, 43)
        Me.GroupBox4.TabIndex = 156
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "軸流し"
        '
        'ckbJikuWakuRen
        '
        Me.ckbJikuWakuRen.AutoSize = True
        Me.ckbJikuWakuRen.Location = New System.Drawing.Point(341, 18)
        Me.ckbJikuWakuRen.Name = "ckbJikuWakuRen"
        Me.ckbJikuWakuRen.Size = New System.Drawing.Size(48, 16)
        Me.ckbJikuWakuRen.TabIndex = 144
        Me.ckbJikuWakuRen.Text = "枠連"
        Me.ckbJikuWakuRen.UseVisualStyleBackColor = True
        '
        'ckbJikuWide
        '
        Me.ckbJikuWide.AutoSize = True
        Me.ckbJikuWide.Location = New System.Drawing.Point(230, 18)
        Me.ckbJikuWide.Name = "ckbJikuWide"
        Me.ckbJikuWide.Size = New System.Drawing.Size(51, 16)
        Me.ckbJikuWide.TabIndex = 143
        Me.ckbJikuWide.Text = "ワイド"
        Me.ckbJikuWide.UseVisualStyleBackColor = True
        '
        'ckbJikuWakuTan
        '
        Me.ckbJikuWakuTan.AutoSize = True
        Me.ckbJikuWakuTan.Location = New System.Drawing.Point(286, 18)
        Me.ckbJikuWakuTan.Name = "ckbJikuWakuTan"
        Me.ckbJikuWakuTan.Size = New System.Drawing.Size(48, 16)
        Me.ckbJikuWakuTan.TabIndex = 142
        Me.ckbJikuWakuTan.Text = "枠単"
        Me.ckbJikuWakuTan.UseVisualStyleBackColor = True
        '
        'ckbJiku3Tan
        '
        Me.ckbJiku3Tan.AutoSize = True
        Me.ckbJiku3Tan.Location = New System.Drawing.Point(115, 18)
        Me.ckbJiku3Tan.Name = "ckbJiku3Tan"
        Me.ckbJiku3Tan.Size = New System.Drawing.Size(54, 16)
        Me.ckbJiku3Tan.TabIndex = 141
        Me.ckbJiku3Tan.Text = "3連単"
        Me.ckbJiku3Tan.UseVisualStyleBackColor = True
        '
        'ckbJiku3Ren
        '
        Me.ckbJiku3Ren.AutoSize = True
        Me.ckbJiku3Ren.Location = New System.Drawing.Point(170, 18)
        Me.ckbJiku3Ren.Name = "ckbJiku3Ren"
        Me.ckbJiku3Ren.Size = New System.Drawing.Size(54, 16)
        Me.ckbJiku3Ren.TabIndex = 140
        Me.ckbJiku3Ren.Text = "3連複"
        Me.ckbJiku3Ren.UseVisualStyleBackColor = True
        '
        'ckbJikuTan
        '
        Me.ckbJikuTan.AutoSize = True
        Me.ckbJikuTan.Location = New System.Drawing.Point(6, 18)
        Me.ckbJikuTan.Name = "ckbJikuTan"
        Me.ckbJikuTan.Size = New System.Drawing.Size(48, 16)
        Me.ckbJikuTan.TabIndex = 139
        Me.ckbJikuTan.Text = "馬単"
        Me.ckbJikuTan.UseVisualStyleBackColor = True
        '
        'ckbJikuRen
        '
        Me.ckbJikuRen.AutoSize = True
        Me.ckbJikuRen.Location = New System.Drawing.Point(61, 18)
        Me.ckbJikuRen.Name = "ckbJikuRen"
        Me.ckbJikuRen.Size = New System.Drawing.Size(48, 16)
        Me.ckbJikuRen.TabIndex = 138
        Me.ckbJikuRen.Text = "馬連"
        Me.ckbJikuRen.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.ckbBoxWakuRen)
        Me.GroupBox3.Controls.Add(Me.ckbBoxWide)
        Me.GroupBox3.Controls.Add(Me.ckbBoxWakuTan)
        Me.GroupBox3.Controls.Add(Me.ckbBox3Tan)
        Me.GroupBox3.Controls.Add(Me.ckbBox3Ren)
        Me.GroupBox3.Controls.Add(Me.ckbBoxTan)
        Me.GroupBox3.Controls.Add(Me.ckbBoxRen)
        Me.GroupBox3.Location = New System.Drawing.Point(4, 40)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(398, 43)
        Me.GroupBox3.TabIndex = 155
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "BOX"
        '
        'ckbBoxWakuRen
        '
        Me.ckbBoxWakuRen.AutoSize = True
        Me.ckbBoxWakuRen.Location = New System.Drawing.Point(341, 18)
        Me.ckbBoxWakuRen.Name = "ckbBoxWakuRen"
        Me.ckbBoxWakuRen.Size = New System.Drawing.Size(48, 16)
        Me.ckbBoxWakuRen.TabIndex = 144
        Me.ckbBoxWakuRen.Text = "枠連"
        Me.ckbBoxWakuRen.UseVisualStyleBackColor = True
        '
        'ckbBoxWide
        '
        Me.ckbBoxWide.AutoSize = True
        Me.ckbBoxWide.Location = New System.Drawing.Point(230, 18)
        Me.ckbBoxWide.Name = "ckbBoxWide"
        Me.ckbBoxWide.Size = New System.Drawing.Size(51, 16)
        Me.ckbBoxWide.TabIndex = 143
        Me.ckbBoxWide.Text = "ワイド"
        Me.ckbBoxWide.UseVisualStyleBackColor = True
        '
        'ckbBoxWakuTan
        '
        Me.ckbBoxWakuTan.AutoSize = True
        Me.ckbBoxWakuTan.Location = New System.Drawing.Point(286, 18)
        Me.ckbBoxWakuTan.Name = "ckbBoxWakuTan"
        Me.ckbBoxWakuTan.Size = New System.Drawing.Size(48, 16)
        Me.ckbBoxWakuTan.TabIndex = 142
        Me.ckbBoxWakuTan.Text = "枠単"
        Me.ckbBoxWakuTan.UseVisualStyleBackColor = True
        '
        'ckbBox3Tan
        '
        Me.ckbBox3Tan.AutoSize = True
        Me.ckbBox3Tan.Location = New System.Drawing.Point(115, 18)
        Me.ckbBox3Tan.Name = "ckbBox3Tan"
        Me.ckbBox3Tan.Size = New System.Drawing.Size(54, 16)
        Me.ckbBox3Tan.TabIndex = 141
        Me.ckbBox3Tan.Text = "3連単"
        Me.ckbBox3Tan.UseVisualStyleBackColor = True
        '
        'ckbBox3Ren
        '
        Me.ckbBox3Ren.AutoSize = True
        Me.ckbBox3Ren.Location = New System.Drawing.Point(170, 18)
        Me.ckbBox3Ren.Name = "ckbBox3Ren"
        Me.ckbBox3Ren.Size = New System.Drawing.Size(54, 16)
        Me.ckbBox3Ren.TabIndex = 140
        Me.ckbBox3Ren.Text = "3連複"
        Me.ckbBox3Ren.UseVisualStyleBackColor = True
        '
        'ckbBoxTan
        '
        Me.ckbBoxTan.AutoSize = True
        Me.ckbBoxTan.Location = New System.Drawing.Point(6, 18)
        Me.ckbBoxTan.Name = "ckbBoxTan"
        Me.ckbBoxTan.Size = New System.Drawing.Size(48, 16)
        Me.ckbBoxTan.TabIndex = 139
        Me.ckbBoxTan.Text = "馬単"
        Me.ckbBoxTan.UseVisualStyleBackColor = True
        '
        'ckbBoxRen
        '
        Me.ckbBoxRen.AutoSize = True
        Me.ckbBoxRen.Location = New System.Drawing.Point(61, 18)
        Me.ckbBoxRen.Name = "ckbBoxRen"
        Me.ckbBoxRen.Size = New System.Drawing.Size(48, 16)
        Me.ckbBoxRen.TabIndex = 138
        Me.ckbBoxRen.Text = "馬連"
        Me.ckbBoxRen.UseVisualStyleBackColor = True
        '
        'ckbFuku
        '
        Me.ckbFuku.AutoSize = True
        Me.ckbFuku.Location = New System.Drawing.Point(65, 18)
        Me.ckbFuku.Name = "ckbFuku"
        Me.ckbFuku.Size = New System.Drawing.Size(48, 16)
        Me.ckbFuku.TabIndex = 138
        Me.ckbFuku.Text = "複勝"
        Me.ckbFuku.UseVisualStyleBackColor = True
        '
        'ckbTan
        '
        Me.ckbTan.AutoSize = True
        Me.ckbTan.Location = New System.Drawing.Point(10, 18)
        Me.ckbTan.Name = "ckbTan"
        Me.ckbTan.Size = New System.Drawing.Size(48, 16)
        Me.ckbTan.TabIndex = 137
        Me.ckbTan.Text = "単勝"
        Me.ckbTan.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox5.Controls.Add(Me.CheckBox8)
        Me.GroupBox5.Controls.Add(Me.NumericUpDown6)
        Me.GroupBox5.Controls.Add(Me.Label10)
        Me.GroupBox5.Controls.Add(Me.NumericUpDown7)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.NumericUpDown8)
        Me.GroupBox5.Controls.Add(Me.Label12)
        Me.GroupBox5.Controls.Add(Me.CheckBox6)
        Me.GroupBox5.Controls.Add(Me.CheckBox3)
        Me.GroupBox5.Controls.Add(Me.CheckBox2)
        Me.GroupBox5.Controls.Add(Me.NumericUpDown4)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.NumericUpDown3)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Controls.Add(Me.NumericUpDown2)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.TextBox3)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.DateTimePicker2)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox5.Location = New System.Drawing.Point(13, 12)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(461, 216)
        Me.GroupBox5.TabIndex = 164
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "シミュレーション設定"
        '
        'CheckBox8
        '
        Me.CheckBox8.AutoSize = True
        Me.CheckBox8.Location = New System.Drawing.Point(193, 161)
        Me.CheckBox8.Name = "CheckBox8"
        Me.CheckBox8.Size = New System.Drawing.Size(142, 16)
        Me.CheckBox8.TabIndex = 182
        Me.CheckBox8.Text = "処理時間ログを出力する"
        Me.CheckBox8.UseVisualStyleBackColor = True
        '
        'NumericUpDown6
        '
        Me.NumericUpDown6.Location = New System.Drawing.Point(393, 126)
        Me.NumericUpDown6.Name = "NumericUpDown6"
        Me.NumericUpDown6.Size = New System.Drawing.Size(51, 19)
        Me.NumericUpDown6.TabIndex = 181
        Me.NumericUpDown6.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(318, 128)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(69, 12)
        Me.Label10.TabIndex = 180
        Me.Label10.Text = "枠番ゆらぎ％"
        '
        'NumericUpDown7
        '
        Me.NumericUpDown7.Location = New System.Drawing.Point(264, 126)
        Me.NumericUpDown7.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NumericUpDown7.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown7.Name = "NumericUpDown7"
        Me.NumericUpDown7.Size = New System.Drawing.Size(40, 19)
        Me.NumericUpDown7.TabIndex = 179
        Me.NumericUpDown7.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'Label11
        '
        Me.Label11.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(172, 128)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(86, 12)
        Me.Label11.TabIndex = 178
        Me.Label11.Text = "枠番軸流し頭数"
        '
        'NumericUpDown8
        '
        Me.NumericUpDown8.Location = New System.Drawing.Point(119, 126)
        Me.NumericUpDown8.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NumericUpDown8.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown8.Name = "NumericUpDown8"
        Me.NumericUpDown8.Size = New System.Drawing.Size(40, 19)
        Me.NumericUpDown8.TabIndex = 177
        Me.NumericUpDown8.Value = New Decimal(New Integer() {8, 0, 0, 0})
        '
        'Label12
        '
        Me.Label12.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(7, 128)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(102, 12)
        Me.Label12.TabIndex = 176
        Me.Label12.Text = "枠番ピックアップ頭数"
        '
        'CheckBox6
        '
        Me.CheckBox6.AutoSize = True
        Me.CheckBox6.Location = New System.Drawing.Point(9, 161)
        Me.CheckBox6.Name = "CheckBox6"
        Me.CheckBox6.Size = New System.Drawing.Size(169, 16)
        Me.CheckBox6.TabIndex = 175
        Me.CheckBox6.Text = "レース情報の更新をチェックする"
        Me.CheckBox6.UseVisualStyleBackColor = True
        '
        'CheckBox3
        '
        Me.CheckBox3.AutoSize = True
        Me.CheckBox3.Location = New System.Drawing.Point(193, 183)
        Me.CheckBox3.Name = "CheckBox3"
        Me.CheckBox3.Size = New System.Drawing.Size(173, 16)
        Me.CheckBox3.TabIndex = 174
        Me.CheckBox3.Text = "競走馬データを常に再取得する"
        Me.CheckBox3.UseVisualStyleBackColor = True
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.Location = New System.Drawing.Point(9, 183)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.Size = New System.Drawing.Size(161, 16)
        Me.CheckBox2.TabIndex = 173
        Me.CheckBox2.Text = "騎手データを常に再取得する"
        Me.CheckBox2.UseVisualStyleBackColor = True
        '
        'NumericUpDown4
        '
        Me.NumericUpDown4.Location = New System.Drawing.Point(393, 97)
        Me.NumericUpDown4.Name = "NumericUpDown4"
        Me.NumericUpDown4.Size = New System.Drawing.Size(51, 19)
        Me.NumericUpDown4.TabIndex = 172
        Me.NumericUpDown4.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(318, 99)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(69, 12)
        Me.Label7.TabIndex = 171
        Me.Label7.Text = "馬番ゆらぎ％"
        '
        'NumericUpDown3
        '
        Me.NumericUpDown3.Location = New System.Drawing.Point(264, 97)
        Me.NumericUpDown3.Maximum = New Decimal(New Integer() {18, 0, 0, 0})
        Me.NumericUpDown3.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown3.Name = "NumericUpDown3"
        Me.NumericUpDown3.Size = New System.Drawing.Size(40, 19)
        Me.NumericUpDown3.TabIndex = 170
        Me.NumericUpDown3.Value = New Decimal(New Integer() {18, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(172, 99)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(86, 12)
        Me.Label6.TabIndex = 169
        Me.Label6.Text = "馬番軸流し頭数"
        '
        'NumericUpDown2
        '
        Me.NumericUpDown2.Location = New System.Drawing.Point(119, 97)
        Me.NumericUpDown2.Maximum = New Decimal(New Integer() {18, 0, 0, 0})
        Me.NumericUpDown2.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown2.Name = "NumericUpDown2"
        Me.NumericUpDown2.Size = New System.Drawing.Size(40, 19)
        Me.NumericUpDown2.TabIndex = 168
        Me.NumericUpDown2.Value = New Decimal(New Integer() {18, 0, 0, 0})
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(7, 99)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(102, 12)
        Me.Label5.TabIndex = 167
        Me.Label5.Text = "馬番ピックアップ頭数"
        '
        'Label3
        '
        Me.Label3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 49)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(77, 12)
        Me.Label3.TabIndex = 166
        Me.Label3.Text = "馬指数計算式"
        '
        'TextBox3
        '
        Me.TextBox3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox3.Location = New System.Drawing.Point(6, 67)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(449, 19)
        Me.TextBox3.TabIndex = 165
        '
        'Label9
        '
        Me.Label9.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(7, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 12)
        Me.Label9.TabIndex = 161
        Me.Label9.Text = "対象期間"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.Location = New System.Drawing.Point(208, 21)
        Me.DateTimePicker2.MinDate = New Date(1998, 1, 1, 0, 0, 0, 0)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(113, 19)
        Me.DateTimePicker2.TabIndex = 160
        '
        'Label8
        '
        Me.Label8.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(185, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(17, 12)
        Me.Label8.TabIndex = 159
        Me.Label8.Text = "～"
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.Location = New System.Drawing.Point(66, 21)
        Me.DateTimePicker1.MinDate = New Date(1998, 1, 1, 0, 0, 0, 0)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(113, 19)
        Me.DateTimePicker1.TabIndex = 0
        '
        'NumericUpDown5
        '
        Me.NumericUpDown5.Location = New System.Drawing.Point(315, 398)
        Me.NumericUpDown5.Maximum = New Decimal(New Integer() {99999999, 0, 0, 0})
        Me.NumericUpDown5.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDown5.Name = "NumericUpDown5"
        Me.NumericUpDown5.Size = New System.Drawing.Size(100, 19)
        Me.NumericUpDown5.TabIndex = 166
        Me.NumericUpDown5.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(219, 400)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 12)
        Me.Label4.TabIndex = 165
        Me.Label4.Text = "再読込待機時間"
        '
        'CheckBox4
        '
        Me.CheckBox4.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBox4.AutoSize = True
        Me.CheckBox4.Location = New System.Drawing.Point(223, 480)
        Me.CheckBox4.Name = "CheckBox4"
        Me.CheckBox4.Size = New System.Drawing.Size(154, 16)
        Me.CheckBox4.TabIndex = 168
        Me.CheckBox4.Text = "CSVファイルを常に出力する"
        Me.CheckBox4.UseVisualStyleBackColor = True
        '
        'CheckBox5
        '
        Me.CheckBox5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckBox5.AutoSize = True
        Me.CheckBox5.Location = New System.Drawing.Point(223, 458)
        Me.CheckBox5.Name = "CheckBox5"
        Me.CheckBox5.Size = New System.Drawing.Size(211, 16)
        Me.CheckBox5.TabIndex = 169
        Me.CheckBox5.Text = "レース情報データファイルを常に出力する"
        Me.CheckBox5.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button4.Location = New System.Drawing.Point(11, 557)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(190, 23)
        Me.Button4.TabIndex = 170
        Me.Button4.Text = "データファイル出力設定（デバッグ用）"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'NumericUpDown9
        '
        Me.NumericUpDown9.Location = New System.Drawing.Point(162, 423)
        Me.NumericUpDown9.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.NumericUpDown9.Name = "NumericUpDown9"
        Me.NumericUpDown9.Size = New System.Drawing.Size(39, 19)
        Me.NumericUpDown9.TabIndex = 172
        Me.NumericUpDown9.Value = New Decimal(New Integer() {123, 0, 0, 0})
        '
        'Label13
        '
        Me.Label13.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(11, 425)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(145, 12)
        Me.Label13.TabIndex = 171
        Me.Label13.Text = "バックアップ間隔（単位：時間）"
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(486, 583)
        Me.Controls.Add(Me.NumericUpDown9)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.CheckBox5)
        Me.Controls.Add(Me.CheckBox4)
        Me.Controls.Add(Me.NumericUpDown5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.CheckBox7)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.NumericUpDown1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "Form2"
        Me.Text = "設定変更"
        CType(Me.NumericUpDown1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.NumericUpDown6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDown9, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown1 As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CheckBox7 As System.Windows.Forms.CheckBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents ckbFuku As System.Windows.Forms.CheckBox
    Friend WithEvents ckbTan As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents ckbBoxTan As System.Windows.Forms.CheckBox
    Friend WithEvents ckbBoxRen As System.Windows.Forms.CheckBox
    Friend WithEvents ckbBox3Tan As System.Windows.Forms.CheckBox
    Friend WithEvents ckbBox3Ren As System.Windows.Forms.CheckBox
    Friend WithEvents ckbBoxWakuRen As System.Windows.Forms.CheckBox
    Friend WithEvents ckbBoxWide As System.Windows.Forms.CheckBox
    Friend WithEvents ckbBoxWakuTan As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents ckbJikuWakuRen As System.Windows.Forms.CheckBox
    Friend WithEvents ckbJikuWide As System.Windows.Forms.CheckBox
    Friend WithEvents ckbJikuWakuTan As System.Windows.Forms.CheckBox
    Friend WithEvents ckbJiku3Tan As System.Windows.Forms.CheckBox
    Friend WithEvents ckbJiku3Ren As System.Windows.Forms.CheckBox
    Friend WithEvents ckbJikuTan As System.Windows.Forms.CheckBox
    Friend WithEvents ckbJikuRen As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown4 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown3 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown2 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents NumericUpDown5 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents NumericUpDown6 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown7 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents NumericUpDown8 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents CheckBox8 As System.Windows.Forms.CheckBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents NumericUpDown9 As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label13 As System.Windows.Forms.Label
End Class
