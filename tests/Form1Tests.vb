<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class Form1Tests
    Private Const LogName As String = "LANチェック結果.txt"
    Private Const SuccessLine As String = "^\d{12} 127\.0\.0\.1へのping 成功$"

    ' Fills the window as a user does, with 127.0.0.1 every interval minutes into the given folder.
    Private Shared Function Filled(folder As String, Optional interval As String = "1") As Form1
        ' Show comes before filling the boxes because Load copies the saved settings into them, as
        ' LoadFillsBoxesFromSettings checks; filling first would let Load overwrite the typed
        ' values.
        Dim form As New Form1()
        form.Show()
        form.TextBox_pingあて先.Text = "127.0.0.1"
        form.TextBox2.Text = interval
        form.TextBox_outpass.Text = folder
        Return form
    End Function

    ' Fills the window with 127.0.0.1 every minute into the given folder, and presses 実行.
    Private Shared Function Run実行(folder As String) As Form1
        Dim form As Form1 = Filled(folder)
        form.Button1.PerformClick()
        Return form
    End Function

    Friend Shared Function NewFolder() As String
        ' A random name under the temp folder gives each test its own empty folder, which the
        ' empty-folder check in 実行RefusesBadIntervalOrMissingFolderAndStaysOpen relies on.
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ' Raises Timer1's Tick as a minute's end would.
    Private Shared Sub Tick(form As Form1)
        ' OnTick is protected, so reflection is used to run Timer1's Tick handlers at once on this
        ' thread instead of waiting for the interval.
        GetType(Timer).GetMethod("OnTick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form.Timer1, {EventArgs.Empty})
    End Sub

    ' Presses the button named button on the next message box that press brings up, and returns its title.
    Private Shared Function Answer(form As Form1, button As String, press As Action) As String
        Dim question As String = Nothing
        ' The poller is a Forms timer, so its Tick can run on this thread while press is still
        ' inside a modal message box; every 200 ms it looks for a window other than form that has
        ' a control whose text is button.
        Dim waiter As New Timer() With {.Interval = 200}
        AddHandler waiter.Tick, Sub()
                                    For Each box As Form In Application.OpenForms
                                        For Each control As Control In box.Controls
                                            If box IsNot form AndAlso control.Text = button Then
                                                ' Stopping before the click keeps the poller from
                                                ' pressing a second box.
                                                waiter.Stop()
                                                question = box.Text
                                                CType(control, Button).PerformClick()
                                                Return
                                            End If
                                        Next
                                    Next
                                End Sub
        waiter.Start()
        press()
        ' If no matching box ever appeared, question stays Nothing and the caller's assertion
        ' fails.
        waiter.Dispose()
        Return question
    End Function

    <Fact>
    Public Sub 実行SavesSettingsWritesFirstCheckAndStartsTimer()
        Dim folder As String = NewFolder()
        Using form As Form1 = Run実行(folder)
            ' Reload drops the in-memory values and reads the stored ones, so this checks that 実行
            ' saved the settings.
            My.Settings.Reload()
            Assert.Equal({"127.0.0.1", "1", folder}, {My.Settings.pingあて先, My.Settings.確認間隔, My.Settings.確認結果保存フォルダパス})
            ' Exactly one line proves 実行 checks once straight away, before any tick.
            Assert.Matches(SuccessLine, Assert.Single(File.ReadAllLines(Path.Combine(folder, LogName))))
            Assert.False(form.Visible)
            Assert.True(form.Timer1.Enabled)
            ' An interval of "1" minute becomes 1 × 60000 = 60000 ms.
            Assert.Equal(60000, form.Timer1.Interval)
        End Using
    End Sub

    <Fact>
    Public Sub 実行RefusesBadIntervalOrMissingFolderAndStaysOpen()
        Dim folder As String = NewFolder()
        ' The three cases are a non-numeric interval, a zero interval and a folder that does not
        ' exist; each must raise the 入力確認 box.
        For Each boxes As String() In {New String() {folder, "abc"}, New String() {folder, "0"}, New String() {Path.Combine(folder, "missing"), "1"}}
            Using form As Form1 = Filled(boxes(0), boxes(1))
                Assert.Equal("入力確認", Answer(form, "OK", AddressOf form.Button1.PerformClick))
                Assert.True(form.Visible)
                Assert.False(form.Timer1.Enabled)
            End Using
        Next
        ' No refused case may create the log or the missing subfolder.
        Assert.Empty(Directory.GetFileSystemEntries(folder))
    End Sub

    <Fact>
    Public Sub TickAppendsToLogThatAlreadyExists()
        Dim folder As String = NewFolder()
        File.WriteAllText(Path.Combine(folder, LogName), "earlier" & vbCrLf)
        Using form As Form1 = Run実行(folder)
            Tick(form)
            Dim lines As String() = File.ReadAllLines(Path.Combine(folder, LogName))
            ' The lines are the earlier text, the line that 実行 writes and the line from the tick,
            ' so three lines show that both writes appended.
            Assert.Equal(3, lines.Length)
            Assert.Equal("earlier", lines(0))
            Assert.Matches(SuccessLine, lines(2))
        End Using
    End Sub

    <Fact>
    Public Sub TickWrites失敗WhenTargetDoesNotAnswerOrResolve()
        ' Only in the private network namespace that the README's test command makes, where lo is all there is.
        Assert.Single(Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces())
        Dim folder As String = NewFolder()
        Using form As Form1 = Run実行(folder)
            File.WriteAllText("/proc/sys/net/ipv4/icmp_echo_ignore_all", "1")
            Try
                Tick(form)
            Finally
                File.WriteAllText("/proc/sys/net/ipv4/icmp_echo_ignore_all", "0")
            End Try
            ' A name under the reserved invalid top-level domain never resolves.
            form.TextBox_pingあて先.Text = "name.invalid"
            Tick(form)
            Dim lines As String() = File.ReadAllLines(Path.Combine(folder, LogName))
            Assert.Matches("^\d{12} 127\.0\.0\.1へのping 失敗$", lines(1))
            Assert.Matches("^\d{12} name\.invalidへのping 失敗$", lines(2))
        End Using
    End Sub

    <Fact>
    Public Sub LoadFillsBoxesFromSettings()
        ' These values are set only in memory before the form exists, so Load must read them from
        ' My.Settings.
        My.Settings.pingあて先 = "127.0.0.1"
        My.Settings.確認間隔 = "5"
        My.Settings.確認結果保存フォルダパス = "/tmp/saved"
        Using form As New Form1()
            form.Show()
            Assert.Equal({"127.0.0.1", "5", "/tmp/saved"}, {form.TextBox_pingあて先.Text, form.TextBox2.Text, form.TextBox_outpass.Text})
        End Using
    End Sub

    <Fact>
    Public Sub 終了AsksAndExitsOnlyOnYes()
        Using form As Form1 = Run実行(NewFolder())
            Dim closing As Integer = 0
            ' Counting FormClosing shows whether the window was really closed.
            AddHandler form.FormClosing, Sub() closing += 1
            Assert.Equal("終了確認", Answer(form, "No", AddressOf form.終了ToolStripMenuItem.PerformClick))
            Assert.True(form.Timer1.Enabled)
            Assert.Equal(0, closing)
            Answer(form, "Yes", AddressOf form.終了ToolStripMenuItem.PerformClick)
            Assert.False(form.Timer1.Enabled)
            Assert.Equal(1, closing)
        End Using
    End Sub
End Class

Public Class FirstLaunchTests
    <Fact>
    Public Sub FirstLaunchClears初回起動AndKeepsDefaults()
        Dim home As String = Form1Tests.NewFolder()
        ' The built program runs as its own process under mono, so its first launch really
        ' happens.
        Dim start As New ProcessStartInfo("mono", Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "LAN.exe")) With {.UseShellExecute = False}
        ' The child gets a fresh folder as XDG_DATA_HOME, and the loop below expects user.config
        ' to appear somewhere beneath it.
        start.EnvironmentVariables("XDG_DATA_HOME") = home
        Dim saved As New Xml.XmlDocument()
        Dim deadline As DateTime = Now.AddSeconds(30)
        Using program As Process = Process.Start(start)
            Do
                Threading.Thread.Sleep(200)
                Try
                    saved.Load(Directory.GetFiles(home, "user.config", SearchOption.AllDirectories).Single())
                    Exit Do
                Catch ex As Exception When Not program.HasExited AndAlso Now < deadline
                End Try
            Loop
            program.Kill()
        End Using
        ' The XPath finds the value element of the setting with the given name, so a name missing
        ' from the file gives Nothing and a NullReferenceException.
        Dim value As Func(Of String, String) = Function(name) saved.SelectSingleNode("//setting[@name='" & name & "']/value").InnerText
        Assert.Equal("False", value("初回起動"))
        Assert.Equal({"192.168.1.1", "60", "C:\!!20151116test"}, {value("pingあて先"), value("確認間隔"), value("確認結果保存フォルダパス")})
    End Sub
End Class
