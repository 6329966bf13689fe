' Each test starts the updater as a user does, through run.sh, in a folder of its own that stands for
' drive C:. The tests of one class run one after another, so no two updaters run at once.
Public Class UpdaterTests
    ''' <summary>
    ''' Root climbs four directories from the test binary's folder to where run.sh and the stubs
    ''' directory live; Start and PendingUpdate build their paths from it.
    ''' </summary>
    Private Shared ReadOnly Root As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "../../../.."))
    ''' <summary>
    ''' Callers append names straight after the trailing backslash and combine the result under a
    ''' test folder, so each test's C: drive is its own temporary folder.
    ''' </summary>
    Private Const INSTALL As String = "C:\ProgramData\Quick Screen Security\"

    Private Shared Function Start(ByVal folder As String) As Process
        ' The folder is quoted so a path with spaces reaches run.sh as one argument, and standard
        ' output is redirected so tests can read what the updater prints.
        Dim info As New ProcessStartInfo(Path.Combine(Root, "run.sh"), """" & folder & """") With {.RedirectStandardOutput = True}
        Return Process.Start(info)
    End Function

    ' A folder that holds a pending update, laid out as the suite leaves it.
    Private Shared Function PendingUpdate() As String
        ' Each call gets a fresh temporary folder, so tests share no files, and the script is
        ' awaited so callers see its finished layout.
        Dim folder As String = Directory.CreateTempSubdirectory().FullName
        Process.Start(Path.Combine(Root, "stubs/pending-update.sh"), """" & folder & """").WaitForExit()
        Return folder
    End Function

    ''' <summary>
    ''' The condition is checked before any timing, so one that already holds returns True at once;
    ''' otherwise it is polled every 200 ms until more than the given seconds pass.
    ''' </summary>
    Private Shared Function WaitFor(ByVal condition As Func(Of Boolean), ByVal seconds As Integer) As Boolean
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Do Until condition()
            If watch.Elapsed.TotalSeconds > seconds Then Return False
            Threading.Thread.Sleep(200)
        Loop
        Return True
    End Function

    Private Shared Function Xdotool(ByVal arguments As String) As String
        ' Output is read to the end before waiting, and trimming drops the trailing newline, so a
        ' search that finds nothing yields "".
        Using tool As Process = Process.Start(New ProcessStartInfo("xdotool", arguments) With {.RedirectStandardOutput = True})
            Dim output As String = tool.StandardOutput.ReadToEnd()
            tool.WaitForExit()
            Return output.Trim()
        End Using
    End Function

    ' Clicks where the Close button stands. The window is larger here than its design size, so the place
    ' comes from its geometry: the button's centre is at 593, 288 of the 665 x 318 design.
    Private Shared Sub ClickClose(ByVal window As String)
        ' With --shell, xdotool prints KEY=VALUE lines; each becomes a dictionary entry, giving
        ' WIDTH and HEIGHT as integers.
        Dim geometry As Dictionary(Of String, Integer) = Xdotool("getwindowgeometry --shell " & window).Split(vbLf) _
            .Select(Function(line) line.Split("="c)).ToDictionary(Function(pair) pair(0), Function(pair) CInt(pair(1)))
        ' Integer division scales the design point: a 1330 x 636 window gives 1330*593\665 = 1186
        ' and 636*288\318 = 576.
        Xdotool($"mousemove --window {window} {geometry("WIDTH") * 593 \ 665} {geometry("HEIGHT") * 288 \ 318} click 1")
    End Sub

    <Fact>
    Public Sub WithoutPendingUpdateEndsAtOnce()
        Dim folder As String = Directory.CreateTempSubdirectory().FullName
        Using updater As Process = Start(folder)
            Try
                ' An empty output shows that nothing was started or ended, and the Finally kills
                ' the updater if an assertion fails first.
                Assert.True(updater.WaitForExit(10000), "the updater did not end by itself")
                Assert.Equal(0, updater.ExitCode)
                Assert.Equal("", updater.StandardOutput.ReadToEnd())
            Finally
                If Not updater.HasExited Then updater.Kill()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub PendingUpdateRunsToTheEndAloneAndCloseStartsMainMenu()
        Dim folder As String = PendingUpdate()
        ' at maps an install-relative name into this test's folder.
        Dim at As Func(Of String, String) = Function(name) Path.Combine(folder, INSTALL & name)
        Dim update As String = at("UPDATE\Update")
        ' Stale files are planted so the test can check that the updater clears them before its
        ' window shows.
        File.WriteAllText(at("updated.txt"), "stale")
        Directory.CreateDirectory(update)
        File.WriteAllText(update & "/old.txt", "")
        Dim output As New Text.StringBuilder()
        Using updater As Process = Start(folder)
            ' Lines arrive on another thread, so appends are locked.
            AddHandler updater.OutputDataReceived, Sub(sender, e)
                                                       SyncLock output
                                                           output.AppendLine(e.Data)
                                                       End SyncLock
                                                   End Sub
            updater.BeginOutputReadLine()
            Try
                Dim window As String = ""
                Assert.True(WaitFor(Function()
                                        ' The anchors match the title exactly, and window keeps
                                        ' the id for the Close clicks.
                                        window = Xdotool("search --onlyvisible --name ^QSS-Updater$")
                                        Return window <> ""
                                    End Function, 20), "no window opened")
                Assert.False(File.Exists(at("updated.txt")), "a stale updated.txt stayed")
                Assert.False(File.Exists(update & "/old.txt"), "an old Update folder stayed")

                ' One updater at a time: a second one, started past 20 %, closes and leaves the update alone.
                Assert.True(WaitFor(Function() Directory.Exists(update & "/application"), 20))
                Using second As Process = Start(folder)
                    Dim ended As Boolean = second.WaitForExit(10000)
                    ' The second updater is killed before the assertion so a hung one does not
                    ' outlive a failure.
                    If Not ended Then second.Kill()
                    Assert.True(ended, "a second updater did not close")
                End Using
                Assert.True(Directory.Exists(update & "/application"), "the second updater removed the update")

                ' Close shows 2 s after 100 %; it is clicked until the updater ends.
                Assert.True(WaitFor(Function()
                                        ' Clicks made before Close shows do no harm; each round
                                        ' waits up to a second and retries for up to 60 s.
                                        ClickClose(window)
                                        Return updater.WaitForExit(1000)
                                    End Function, 60), "Close did not end the updater")
                ' Waiting without a timeout also lets the asynchronous output reader finish, so
                ' output is complete below.
                updater.WaitForExit()
                Assert.Equal(0, updater.ExitCode)
            Finally
                If Not updater.HasExited Then updater.Kill()
            End Try
        End Using

        Dim lines As String() = output.ToString().Split(Environment.NewLine)
        ' Substring(17) removes the 17 characters of "taskkill: ending ", and ordinal sorting puts
        ' the names in the order of the expected list.
        Dim killed As String() = lines.Where(Function(line) line.StartsWith("taskkill: ending ")).Select(Function(line) line.Substring(17)).Order(StringComparer.Ordinal).ToArray()
        Assert.Equal({"QSS - LockscreenBlack.exe", "QSS - LockscreenMain.exe", "QSS - MainMenu.exe", "QSS-SQForget.exe",
                      "QSS-Unauthorize_USER.exe", "QSS-Welcome.exe", "QSS_AutoStart.exe", "QSS_DeviceDetection.exe",
                      "QSS_Uninstall-Secure.exe", "QSS_Updater_Checker.exe", "QSS_WebCam.exe"}, killed)
        For Each program As String In {"QSS_PreviousVersionUpgrader.exe", "QSS_PermissionAccess.exe", "InstallReg.bat", "QSS - MainMenu.exe"}
            ' Contains on the array compares whole lines, so each start must be printed exactly.
            Assert.Contains("started: " & program, lines)
        Next
        Assert.Equal("2.0.0.0", File.ReadAllText(update & "/application/QSS - MainMenu/version.txt"))
        ' The same version in the Update folder and the install folder shows the update was copied
        ' into place.
        Assert.Equal("2.0.0.0", File.ReadAllText(Path.Combine(folder, INSTALL.TrimEnd("\"c)) & "/application/QSS - MainMenu/version.txt"))
        Assert.Equal("classic_theme_selected", File.ReadAllText(at("settings_data\data_classic.txt")))
        Assert.Equal("default_wallpaper_selected", File.ReadAllText(at("settings_data\wall_default.txt")))
        Assert.Equal("WelcomeScreen_startup", File.ReadAllText(at("settings_data\data_WelcomeScreen.txt")))
        Assert.Equal("auto-unlock-activited!", File.ReadAllText(at("settings_data\auto_unlock.txt")))
    End Sub

    <Fact>
    Public Sub AutoUnlockThatIsThereKeepsItsContent()
        Dim folder As String = PendingUpdate()
        Dim autoUnlock As String = Path.Combine(folder, INSTALL & "settings_data\auto_unlock.txt")
        ' The preset "off" lets the test see whether the updater overwrites an existing value.
        File.WriteAllText(autoUnlock, "off")
        Using updater As Process = Start(folder)
            Try
                Assert.True(WaitFor(Function() File.Exists(Path.Combine(folder, INSTALL & "settings_data\data_WelcomeScreen.txt")), 40))
                ' data_WelcomeScreen.txt marks the settings step, and the extra second gives any
                ' later write to auto_unlock.txt time to happen.
                Threading.Thread.Sleep(1000)
                Assert.Equal("off", File.ReadAllText(autoUnlock))
            Finally
                ' The updater is always killed here, since this test never clicks Close.
                updater.Kill()
                updater.WaitForExit()
            End Try
        End Using
    End Sub
End Class
