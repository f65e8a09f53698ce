''' <summary>
''' Asks for the licence key and the birthday it was issued for. OK stores them in the settings,
''' Cancel leaves them as they were; Form1.Ninsyou2 checks them.
''' </summary>
Public Class FormLicense

    Private Sub FormLicense_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            TextBox1.Text = My.Settings.Code
            ' A birthday never entered is 0 and stays at the designer's defaults.
            If My.Settings.birthdayYear > 0 Then
                NumericUpDown1.Value = My.Settings.birthdayYear
                NumericUpDown2.Value = My.Settings.birthdayMonth
                NumericUpDown3.Value = My.Settings.birthdayDay
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "警告", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        My.Settings.Code = TextBox1.Text
        My.Settings.birthdayYear = NumericUpDown1.Value
        My.Settings.birthdayMonth = NumericUpDown2.Value
        My.Settings.birthdayDay = NumericUpDown3.Value
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
