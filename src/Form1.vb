Public Class Form1
    ''' <summary>
    ''' Each check builds this in three steps: データ作成 writes the stamp and target, 成功追加 or 失敗追加 adds
    ''' the result, and 書き込み writes the line.
    ''' </summary>
    Dim strLineData As String   '出力データ
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'Dbファイルから設定値読み込み
        Me.TextBox_pingあて先.Text = My.Settings.pingあて先
        Me.TextBox2.Text = My.Settings.確認間隔
        Me.TextBox_outpass.Text = My.Settings.確認結果保存フォルダパス
    End Sub
    Private Sub LANチェック()
        Dim objPing As New System.Net.NetworkInformation.Ping
        Dim objPingReply As System.Net.NetworkInformation.PingReply
        'pingチェック実行
        ' A target that cannot be resolved, or a network error, raises here; it counts as 失敗.
        Try
            objPingReply = objPing.Send(TextBox_pingあて先.Text)
        Catch ex As Exception
            objPingReply = Nothing
        End Try
        データ作成()
        If objPingReply IsNot Nothing AndAlso objPingReply.Status = System.Net.NetworkInformation.IPStatus.Success Then
            成功追加()
        Else
            失敗追加()
        End If
        objPing.Dispose()
        '結果をファイルに書き込み
        書き込み()
    End Sub

    Private Sub 終了ToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles 終了ToolStripMenuItem.Click
        Dim result As New DialogResult
        '終了処理
        result = MessageBox.Show("LANチェックを終了しますか？", _
                                "終了確認", _
                                MessageBoxButtons.YesNo, _
                                MessageBoxIcon.Information)
        Select Case result
            Case DialogResult.Yes
                Timer1.Stop()
                ' Mono's Application.Exit leaves the form undisposed, and a tray icon still shown
                ' is then removed by the finalizer, which crashes or hangs the exit.
                NotifyIcon1.Visible = False
                Application.Exit()
                Exit Sub
            Case DialogResult.No
                Exit Sub
        End Select
    End Sub

    Private Sub データ作成()
        '記録データ作成
        Dim d As DateTime
        d = Now()   'DATEtime型の現在の時刻を取得
        ' The stamp is twelve digits, yyyyMMddHHmm, with no seconds, so two checks in the same
        ' minute get the same stamp.
        strLineData = d.Year.ToString & d.Month.ToString.PadLeft(2, "0") & d.Day.ToString.PadLeft(2, "0") '年月日
        strLineData = strLineData & d.Hour.ToString.PadLeft(2, "0") & d.Minute.ToString.PadLeft(2, "0") '時間
        strLineData = strLineData & " " & TextBox_pingあて先.Text & "へのping "
    End Sub
    Private Sub 成功追加()
        strLineData = strLineData & "成功"
    End Sub
    Private Sub 失敗追加()
        strLineData = strLineData & "失敗"
    End Sub
    Private Sub 書き込み()
        ' Append mode keeps earlier lines. The folder must already exist, because only the file is
        ' ever created.
        Dim writer As New System.IO.StreamWriter(TextBox_outpass.Text & "\LANチェック結果.txt", True, System.Text.Encoding.UTF8)
        'StreamWriterオブジェクトのWriteLineメソッドを使用して出力
        writer.WriteLine(strLineData)
        'Closeメソッドを呼び出して終了
        writer.Close()
    End Sub
    Private Sub 出力ファイル確認作成()
        ' CreateText would empty an existing log, so it is called only when the file is missing.
        If Not System.IO.File.Exists(TextBox_outpass.Text & "\LANチェック結果.txt") Then
            createfile()
        End If
    End Sub
    Private Sub createfile()
        Dim writer As System.IO.StreamWriter = System.IO.File.CreateText(TextBox_outpass.Text & "\LANチェック結果.txt")
        writer.Close()
    End Sub

    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick
        LANチェック()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Checked before the window hides: more than 35,791 minutes overflows Integer in milliseconds,
        ' and the folder must already exist, because only the file is ever created.
        Dim 間隔 As Integer
        If Not Integer.TryParse(Me.TextBox2.Text, 間隔) OrElse 間隔 < 1 OrElse 間隔 > 35791 _
            OrElse Not System.IO.Directory.Exists(Me.TextBox_outpass.Text) Then
            MessageBox.Show("確認間隔は1～35791(分)、確認結果保存フォルダパスは作成済みのフォルダを入力してください。", _
                            "入力確認", _
                            MessageBoxButtons.OK, _
                            MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        My.Settings.pingあて先 = Me.TextBox_pingあて先.Text
        My.Settings.確認間隔 = Me.TextBox2.Text
        My.Settings.確認結果保存フォルダパス = Me.TextBox_outpass.Text
        My.Settings.Save()      'Dbファイルへ保存
        Me.Hide()               '非表示
        出力ファイル確認作成()   'ファイルがなければ作成
        ' The timer first fires after one full interval, so the first check runs here straight
        ' away.
        LANチェック()           '初回チェック
        ' Minutes to milliseconds, so 60 gives 3,600,000.
        Timer1.Interval = 間隔 * 60 * 1000
        Timer1.Start()          '2回目から
    End Sub
End Class
