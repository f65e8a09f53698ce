' Runs a timed page-by-page browsing loop and the form's buttons. DoUrl arms Timer1 and navigates.
' A completed page swaps Timer1 for Timer2, and whichever timer ticks first disables itself and
' calls DoNext3. Timer1's tick also stops the load. The buttons open dialogs, save data after
' ReadUserInfo, or show DataSet1 or DataSet2 in a Form4 grid. Every handler passes exceptions to
' DebugUtil.CatchException.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Private Enum KidouKaisuuType
        ''' <summary>
        ''' Values run from 0 for efwjlkwej to 10 for uefnenn.
        ''' </summary>
        efwjlkwej = 0

        gjgvrjljls

        vwreoijwer

        iewfwernvfknvk

        vcnoerwvnoewrho

        wenjfnhwoefn

        werjlwerj

        efwenflew

        uierfknkn

        fjoejwfj

        uefnenn
    End Enum
    Private Sub DoUrl(ByVal strUrl As String)
        ' Timer1 is armed before the Uri is built, so its tick still calls DoNext3 even when
        ' parsing throws or the browser is gone. Nothing here catches the exception, so it reaches
        ' the caller.
        Me.Timer1.Enabled = True
        Dim myuri As New Uri(strUrl)
        If Not (WebBrowser1 Is Nothing) AndAlso Not (WebBrowser1.IsDisposed()) Then
            WebBrowser1.Navigate(myuri)
        End If
    End Sub

    Private Sub WebBrowser1_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles WebBrowser1.DocumentCompleted

        Try
            ' The page has loaded, so the fallback is stopped and Timer2 alone runs the next step.
            ' DoUrl arms Timer1 again for the next page.
            Timer1.Stop()
            Me.Timer2.Enabled = True
        Catch ex As Exception
            DebugUtil.CatchException(ex)
        Finally
        End Try
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Try
            Form2.ShowDialog()
        Catch ex As Exception
            DebugUtil.CatchException(ex)
        End Try
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        Try
            FormHelp.ShowDialog()
        Catch ex As Exception
            DebugUtil.CatchException(ex)
        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            ' Timer1 only ticks if DocumentCompleted never stopped it, so the unfinished load is
            ' abandoned before moving on.
            WebBrowser1.Stop()
            Timer1.Enabled = False
            DoNext3()
        Catch ex As Exception
            DebugUtil.CatchException(ex)
        End Try
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        Try
            ' Disabling first makes Timer2 fire once per completed page rather than repeatedly.
            Timer2.Enabled = False
            DoNext3()
        Catch ex As Exception
            DebugUtil.CatchException(ex)
        End Try
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Try
            ' User info is read before both writes, in the same order as in Button6 and Button7.
            Me.ReadUserInfo()
            WriteDataTable(True)
            WriteDataTable2(True)
        Catch ex As Exception
            DebugUtil.CatchException(ex)
        End Try
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Try
            Me.ReadUserInfo()
            WriteXmlData(True)
            WriteXmlData2(True)
        Catch ex As Exception
            DebugUtil.CatchException(ex)
        End Try
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Try
            Me.ReadUserInfo()
            Dim kakomadeDataForm As New Form4
            ' Binding between BeginInit and EndInit lets the grid set itself up once with the new
            ' source.
            CType(kakomadeDataForm.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
            kakomadeDataForm.DataGridView1.DataSource = DataSet1
            CType(kakomadeDataForm.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
            kakomadeDataForm.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is released here.
            kakomadeDataForm.Dispose()
            ' The write runs after the dialog closes, so edits made to DataSet1 through the grid
            ' are included.
            WriteXmlData(True)
        Catch ex As Exception
            DebugUtil.CatchException(ex)
        End Try
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Try
            ' The XML is loaded only when the table is empty, so rows already in memory are shown
            ' as they are.
            If レース予想情報_枠番単位.Rows.Count = 0 Then
                Try
                    ' Clearing first stops loaded rows from being added to leftovers from an
                    ' earlier partial load.
                    DataSet2.Clear()
                    ReadXmlData2()
                Catch ex As Exception
                    MessageBox.Show("PastDataList2.xml が見つからないか、読み込みに失敗しました。")
                    ' On a failed load the grid is not shown at all.
                    Return
                End Try
            End If
            Dim kakomadeDataForm As New Form4
            CType(kakomadeDataForm.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
            kakomadeDataForm.DataGridView1.DataSource = DataSet2
            CType(kakomadeDataForm.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
            kakomadeDataForm.ShowDialog()
            kakomadeDataForm.Dispose()
        Catch ex As Exception
            DebugUtil.CatchException(ex)
        End Try
    End Sub

End Class
