Public Class Form4

    ' コンボボックスを２度選択した場合を考慮
    Dim pastSelectedIndex As Integer = 0

    ''' <summary>
    ''' OK ボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        Try
            ' This only commits the in-memory tables; nothing here writes them to storage.
            If Not AcceptChanges() Then                 ' コミット
                Exit Sub
            End If
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' キャンセル ボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        Try
            If Not RejectChanges() Then                 ' ロールバック
                Exit Sub
            End If
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' コンボボックスの初期化
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitComboDate()
        Try
            ComboBox2.Items.Clear()
            ' The blank first entry means "no year restriction"; the month box uses the same rule.
            ComboBox2.Items.Add("")
            For year As Integer = 1998 To Date.Now.Year
                ComboBox2.Items.Add(year & "年")
            Next

            ComboBox3.Items.Clear()
            ComboBox3.Items.Add("")
            For mon As Integer = 1 To 12
                ComboBox3.Items.Add(mon & "月")
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' ロード時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Form4_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The caller must bind a DataSet to DataGridView1.DataSource before the form loads;
            ' the designer's DataSet1 is replaced by it.
            DataSet1 = DataGridView1.DataSource

            ' Only a DataSet with this name opens the read-only result mode with year and month
            ' filters; any other name opens the editable mode.
            If DataSet1.DataSetName = "予想結果データ" Then             ' 画面の状態を表示に変更
                Button1.Visible = False
                Button3.Visible = False
                Button2.Text = "閉じる"
                DataGridView1.AllowUserToAddRows = False
                DataGridView1.AllowUserToDeleteRows = False
                DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
                ComboBox2.Visible = True
                ComboBox3.Visible = True
                InitComboDate()                                         ' コンボボックス初期化
                SetRowFilter()                                          ' 表示対象としない行を取り除く
            Else
                Button1.Visible = True
                Button3.Visible = True
                Button2.Text = "キャンセル"
                DataGridView1.AllowUserToAddRows = True
                DataGridView1.AllowUserToDeleteRows = True
                DataGridView1.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystrokeOrF2
                ComboBox2.Visible = False
                ComboBox3.Visible = False
            End If

            ComboBox1.Items.Clear()                                     ' コンボボックス（直近・過去）
            For Each dtb As DataTable In DataSet1.Tables
                ' Marking the loaded rows unchanged makes them the baseline, so Cancel's
                ' RejectChanges rolls back only edits made in this window.
                dtb.AcceptChanges()                                     ' コミット
                ComboBox1.Items.Add(dtb.TableName)
            Next
            ' This throws when the DataSet has no tables. Setting the index raises
            ' ComboBox1_SelectedIndexChanged, which binds the first table.
            ComboBox1.SelectedIndex = 0

        Catch ex As Exception
            MessageBox.Show(ex.Message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' コミット
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function AcceptChanges() As Boolean
        Try
            DataSet1 = DataGridView1.DataSource
            For Each dtb As DataTable In DataSet1.Tables
                dtb.AcceptChanges()
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' ロールバック
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function RejectChanges() As Boolean
        Try
            For Each dtb As DataTable In DataSet1.Tables
                dtb.RejectChanges()
            Next
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' 更新ボタン押下
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        Try
            If Not AcceptChanges() Then                 ' コミット
                Exit Sub
            End If
            MessageBox.Show("更新しました", "情報", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' コンボボックス選択時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox1.SelectedIndexChanged
        Try
            Try
                ' In result mode the DataSource has been replaced by a DataView, which has no
                ' member of that name, so SetRowFilter binds the table's view instead. Mono keeps
                ' a failed DataMember and shows no rows after it, so none is tried there.
                If Not ComboBox2.Visible Then DataGridView1.DataMember = ComboBox1.SelectedItem
            Catch ex As Exception
            End Try

            SetRowFilter()
            pastSelectedIndex = ComboBox1.SelectedIndex                     ' 前回選択インデックスの更新

        Catch ex As Exception
            MessageBox.Show(ex.Message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' 属性列の設定（累計）
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetCellValueRuikei()
        Dim dtb As DataTable = DataSet1.Tables.Item(ComboBox1.SelectedItem)
        If dtb.TableName.StartsWith("レース予想回収情報_レース") Then
            ' DataTabl から対象となる列を取得
            Dim strColKey As String = ""
            Dim strColVal As String = ""
            ' Columns are matched by prefix, and the loop stops once both are found. If either
            ' prefix is missing, the lookups below fail on an empty column name.
            For Each dct As DataColumn In dtb.Columns
                Dim colName As String = dct.ColumnName
                If colName.StartsWith("購入金額") Then
                    strColKey = colName
                ElseIf colName.StartsWith("配当金額") Then
                    strColVal = colName
                End If
                If strColVal <> "" AndAlso strColKey <> "" Then Exit For
            Next

            Dim ruisekiKey As Decimal = 0
            Dim ruisekiVal As Decimal = 0
            Dim ruisekiRate As Double = 0
            Dim ruisekiHitRate As Double = 0
            Dim ruisekiBuyCount As Decimal = 0
            Dim ruisekiHitCount As Decimal = 0

            ' The totals follow the filtered and sorted DefaultView, so each row holds the sum of
            ' the visible rows up to it.
            For Each drw As DataRowView In dtb.DefaultView
                Dim row As DataRow = drw.Row
                Dim nowKey As Decimal = Decimal.Parse(row(strColKey))          ' 購入金額
                Dim nowVal As Decimal = Decimal.Parse(row(strColVal))          ' 配当金額
                Dim nowRate As Double = Double.Parse(row("回収率"))            ' 回収率
                Dim nowHitRate As Double = Double.Parse(row("的中率"))         ' 的中率
                Dim nowBuyCount As Decimal = Decimal.Parse(row("購入回数"))    ' 購入回数
                Dim nowHitCount As Decimal = Decimal.Parse(row("的中回数"))    ' 的中回数

                ruisekiKey = ruisekiKey + nowKey
                ruisekiVal = ruisekiVal + nowVal
                ruisekiBuyCount = ruisekiBuyCount + nowBuyCount
                ruisekiHitCount = ruisekiHitCount + nowHitCount

                ' While the total stake or count is still zero (bet types not bought), the rate is
                ' 0, as in Form1. For example, stakes 1000 then 2000 with payouts 0 then 4500 give
                ' 4500 / 3000 * 100 = 150 on the second row.
                ruisekiRate = If(ruisekiKey = 0, 0, (ruisekiVal / ruisekiKey) * 100)
                ruisekiHitRate = If(ruisekiBuyCount = 0, 0, (ruisekiHitCount / ruisekiBuyCount) * 100)

                ' These writes mark the rows as modified. The close button calls RejectChanges,
                ' which discards them, so totals are rebuilt each time the filter changes.
                row("累計購入金額") = ruisekiKey
                row("累計配当金額") = ruisekiVal
                row("累計回収率") = ruisekiRate
                row("累計的中率") = ruisekiHitRate
                row("累計購入回数") = ruisekiBuyCount
                row("累計的中回数") = ruisekiHitCount
            Next
        End If
    End Sub

    ''' <summary>
    ''' 表示対象としない行を取り除く
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetRowFilter()
        ' Only result mode shows the year box, so edit mode never filters or computes totals.
        If Not ComboBox2.Visible Then Exit Sub

        Dim rowFilter As String = ""
        If ComboBox2.SelectedItem <> "" Then rowFilter = rowFilter + ComboBox2.SelectedItem
        If ComboBox3.SelectedItem <> "" Then rowFilter = If(rowFilter = "", "年", rowFilter) + ComboBox3.SelectedItem
        ' The two selections are joined as text. For example, "2010年" and "5月" give "日付 LIKE
        ' '%2010年5月%'", "1月" alone gives '%年1月%' so that 11月 does not match, and both left
        ' blank show every row.
        If rowFilter <> "" Then rowFilter = "日付 LIKE '%" & rowFilter & "%'"

        ' SelectedItem is Nothing until ComboBox1 has been filled and selected.
        If String.IsNullOrEmpty(ComboBox1.SelectedItem) Then Exit Sub

        'ComboBox1.SelectedItemの値を選択中のテーブルとする
        DataSet1.Tables.Item(ComboBox1.SelectedItem).DefaultView.RowFilter = rowFilter
        ' The grid is bound to the filtered view, so what it shows matches the rows the totals run
        ' over.
        DataGridView1.DataSource = DataSet1.Tables.Item(ComboBox1.SelectedItem).DefaultView

        SetCellValueRuikei()                                            ' 属性列設定（累計）
    End Sub

    ''' <summary>
    ''' コンボボックス（年）選択時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        Try
            SetRowFilter()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    ''' <summary>
    ''' コンボボックス（月）選択時の処理
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        Try
            SetRowFilter()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
End Class
