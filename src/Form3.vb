''' <summary>
''' Lets the user view and change thirteen Boolean application settings through thirteen checkboxes,
''' one setting per box. Loading the form copies each stored setting into its box. Clicking Button3
''' copies each box back into the same setting, saves the settings and closes the form. Any
''' exception is shown in a warning message box, and the form stays open.
''' </summary>
Public Class Form3

    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Try
            My.Settings.競走馬出走時情報 = CheckBox1.Checked
            My.Settings.騎手最新情報 = CheckBox2.Checked
            My.Settings.過去レース出走表情報 = CheckBox3.Checked
            My.Settings.過去レース払戻金情報 = CheckBox4.Checked
            My.Settings.過去レース概要情報 = CheckBox5.Checked
            My.Settings.過去レース結果情報 = CheckBox6.Checked
            My.Settings.レース予想情報_馬番単位簡易 = CheckBox7.Checked
            My.Settings.レース予想情報_馬番単位詳細 = CheckBox8.Checked
            My.Settings.レース予想情報_枠番単位 = CheckBox9.Checked
            My.Settings.レース予想購入馬券情報 = CheckBox10.Checked
            My.Settings.レース予想回収情報_馬券毎 = CheckBox11.Checked
            My.Settings.レース予想回収情報_レース毎 = CheckBox12.Checked
            My.Settings.レース予想回収情報_レース投票方法毎 = CheckBox13.Checked

            ' Save runs only after all thirteen assignments, so if one of them throws, both Save
            ' and Close are skipped.
            My.Settings.Save()

            Me.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub

    Private Sub Form3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The box-to-setting pairing here must match the one in Button3_Click_1, or a box
            ' would show one setting and write another.
            CheckBox1.Checked = My.Settings.競走馬出走時情報
            CheckBox2.Checked = My.Settings.騎手最新情報
            CheckBox3.Checked = My.Settings.過去レース出走表情報
            CheckBox4.Checked = My.Settings.過去レース払戻金情報
            CheckBox5.Checked = My.Settings.過去レース概要情報
            CheckBox6.Checked = My.Settings.過去レース結果情報

            CheckBox7.Checked = My.Settings.レース予想情報_馬番単位簡易
            CheckBox8.Checked = My.Settings.レース予想情報_馬番単位詳細
            CheckBox9.Checked = My.Settings.レース予想情報_枠番単位
            CheckBox10.Checked = My.Settings.レース予想購入馬券情報
            CheckBox11.Checked = My.Settings.レース予想回収情報_馬券毎
            CheckBox12.Checked = My.Settings.レース予想回収情報_レース毎
            CheckBox13.Checked = My.Settings.レース予想回収情報_レース投票方法毎

        Catch ex As Exception
            ' After a failure partway through, the later boxes keep their previous state, yet the
            ' form still opens.
            MessageBox.Show(ex.Message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
End Class
