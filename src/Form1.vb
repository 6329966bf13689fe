Imports System.IO
Imports System
Imports System.IO.Compression
''' <summary>
''' Form that applies a prepared update. It uses three timers in sequence: Timer1 steps through the
''' install in stages, Timer3 pauses that sequence partway through, and Timer2 shows the finished
''' state. Label6 doubles as both the visible progress value and the stage counter.
''' </summary>
Public Class Form1

    ''' <summary>
    ''' Returns True only when another process with this executable's name started earlier than this
    ''' one. For example, if two copies are running, the newer one gets True and closes, while the
    ''' older one gets False and continues.
    ''' </summary>
    Private Function AlreadyRunning() As Boolean
        'Check to see if the app is already running.

        Dim curProcess As Process = Process.GetCurrentProcess()
        Dim curProcessName As String = curProcess.ProcessName

        Dim RunningProcesses() As Process = Process.GetProcessesByName(curProcessName)

        ' The list includes the current process itself, so a length of 1 means no other copy is
        ' running.
        If RunningProcesses.Length = 1 Then
            Return False
        Else
            Dim i As Integer
            For i = 0 To RunningProcesses.Length - 1
                ' The current process never matches its own entry, because its StartTime is not
                ' earlier than itself.
                If RunningProcesses(i).StartTime < curProcess.StartTime Then
                    Return True
                End If
            Next
            Return False
        End If

    End Function
    ' unzip constants  
    Dim inputZip As String = "C:\ProgramData\Quick Screen Security\UPDATE\Update.zip"
    Dim outputFolder As String = "C:\ProgramData\Quick Screen Security\UPDATE\Update"
    ' shell application object  
    Dim shObj As Object = CreateObject("Shell.Application")

    Private Sub Form1_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        If AlreadyRunning() = True Then
            ' Returning here stops the update from starting when another copy is already running.
            Me.Close()
            Exit Sub
        End If


        If System.IO.File.Exists("C:\ProgramData\Quick Screen Security\updated.txt") Then
            ' Clearing the flag here means that Timer3 later waits for a new updated.txt rather
            ' than one left over from an earlier run.
            System.IO.File.Delete("C:\ProgramData\Quick Screen Security\updated.txt")
        Else

        End If

        ' New-version.txt is what marks that an update is pending. Without it, the form exits at
        ' once.
        If System.IO.File.Exists("C:\ProgramData\Quick Screen Security\UPDATE\New-version.txt") Then
            Timer1.Start()
            Label4.Text = System.IO.File.ReadAllText("C:\ProgramData\Quick Screen Security\UPDATE\New-version.txt")
            Label3.Text = System.IO.File.ReadAllText("C:\ProgramData\Quick Screen Security\UPDATE\Old-version.txt")
            If System.IO.Directory.Exists("C:\ProgramData\Quick Screen Security\UPDATE\Update") Then
                Try
                    Dim deleteFolder As String = "C:\ProgramData\Quick Screen Security\UPDATE\Update"
                    ' Any previous extraction is removed so that UnZip writes into an empty
                    ' folder. Failures are swallowed, and the update carries on anyway.
                    System.IO.Directory.Delete(deleteFolder, True)

                Catch ex As Exception
                End Try
            End If
        Else
            Application.Exit()
            Exit Sub
        End If


    End Sub

    ''' <summary>
    ''' Extracts Update.zip by treating both the archive and the target folder as Shell namespaces
    ''' and copying the archive's items across.
    ''' </summary>
    Sub UnZip()
        ' make sure outputFolder exists  
        System.IO.Directory.CreateDirectory(outputFolder)
        Dim destFolder As Object = shObj.NameSpace(outputFolder)
        Dim sourceFile As Object = shObj.NameSpace(inputZip)
        ' We can CopyHere if you want dialogs or HideFromDialogs to get rid of dialogs    
        ' http://msdn.microsoft.com/en-us/library/bb787866(VS.85).aspx  
        destFolder.CopyHere(sourceFile.Items, 4)
    End Sub

    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer1.Tick
        ' Label6.Text works as a numeric counter through VB's implicit string-to-number
        ' conversion. For example, "9" + 1 gives 10, which displays as "10". Each tick advances
        ' the counter by one, and only exact values trigger a stage.
        Label6.Text += 1
        If Label6.Text = 10 Then
            Dim killprocessForget As String
            killprocessForget = "taskkill /f /im QSS-SQForget.exe"
            ' Shell returns without waiting, so all the taskkill commands are launched back to
            ' back. /f forces each named program to terminate.
            Shell(killprocessForget)
            Dim killprocessUnauthorize As String
            killprocessUnauthorize = "taskkill /f /im QSS-Unauthorize_USER.exe"
            Shell(killprocessUnauthorize)
            Dim killprocesslockscreenblack As String
            ' Image names that contain spaces are wrapped in doubled quotes so taskkill receives
            ' them quoted.
            killprocesslockscreenblack = "taskkill /f /im ""QSS - LockscreenBlack.exe"""
            Shell(killprocesslockscreenblack)
            Dim killprocesslockscreenmain As String
            killprocesslockscreenmain = "taskkill /f /im ""QSS - LockscreenMain.exe"""
            Shell(killprocesslockscreenmain)
            Dim killprocessmainmenu As String
            killprocessmainmenu = "taskkill /f /im ""QSS - MainMenu.exe"""
            Shell(killprocessmainmenu)
            Dim killprocessautostart As String
            killprocessautostart = "taskkill /f /im QSS_AutoStart.exe"
            Shell(killprocessautostart)
            Dim killprocessdevicedetection As String
            killprocessdevicedetection = "taskkill /f /im QSS_DeviceDetection.exe"
            Shell(killprocessdevicedetection)
            Dim killprocessuninstall As String
            killprocessuninstall = "taskkill /f /im QSS_Uninstall-Secure.exe"
            Shell(killprocessuninstall)
            Dim killprocesswebcam As String
            killprocesswebcam = "taskkill /f /im QSS_WebCam.exe"
            Shell(killprocesswebcam)
            Dim killprocessupdatercheck As String
            killprocessupdatercheck = "taskkill /f /im QSS_Updater_Checker.exe"
            Shell(killprocessupdatercheck)
            Dim killprocessWelcome As String
            killprocessWelcome = "taskkill /f /im QSS-Welcome.exe"
            Shell(killprocessWelcome)
        End If
        If Label6.Text = 20 Then
            If System.IO.File.Exists("C:\ProgramData\Quick Screen Security\updated.txt") Then
                ' The flag is deleted again just before extraction, so only a file created after
                ' this point can release Timer3.
                System.IO.File.Delete("C:\ProgramData\Quick Screen Security\updated.txt")
            Else

            End If
            Call UnZip()

        End If
        If Label6.Text = 40 Then
            Dim pathinstaller As String = "C:\ProgramData\Quick Screen Security\application\QSS_PreviousVersionUpgrader\QSS_PreviousVersionUpgrader.exe"

            Process.Start(pathinstaller)
        End If
        If Label6.Text = 60 Then
            'settings_data/data_classic.txt
            Dim fileNamethemes As String = "C:\ProgramData\Quick Screen Security\settings_data\data_classic.txt"
            Dim texttheme As String = "classic_theme_selected"
            ' These three settings files are overwritten on every update.
            IO.File.WriteAllText(fileNamethemes, texttheme)

            Dim fileNamedefaultwallpaper As String = "C:\ProgramData\Quick Screen Security\settings_data\wall_default.txt"
            Dim textdefaultwallpaper As String = "default_wallpaper_selected"
            IO.File.WriteAllText(fileNamedefaultwallpaper, textdefaultwallpaper)

            Dim fileNamewelcomestartup As String = "C:\ProgramData\Quick Screen Security\settings_data\data_WelcomeScreen.txt"
            Dim textwelcomestartup As String = "WelcomeScreen_startup"
            IO.File.WriteAllText(fileNamewelcomestartup, textwelcomestartup)

            ' auto_unlock.txt is written only if it is missing, so an existing copy is left as it
            ' is.
            If System.IO.File.Exists("C:\ProgramData\Quick Screen Security\settings_data\auto_unlock.txt") Then
            Else
                Dim fileNameautounlock As String = "C:\ProgramData\Quick Screen Security\settings_data\auto_unlock.txt"
                Dim textautounlock As String = "auto-unlock-activited!"
                IO.File.WriteAllText(fileNameautounlock, textautounlock)
            End If
        End If
        If Label6.Text = 78 Then
            ' Copies the extracted files over the install root, overwriting any existing ones.
            My.Computer.FileSystem.CopyDirectory("C:\ProgramData\Quick Screen Security\UPDATE\Update", "C:\ProgramData\Quick Screen Security", True)
            Label6.Text = 78
            ' Timer1 pauses here until Timer3 sees updated.txt. Timer3 then resumes the counter at
            ' 80, so the value 79 never occurs and the next stage fires two ticks later, at 82.
            Timer1.Stop()
            Timer3.Start()
        End If

        If Label6.Text = 82 Then
            Dim pathinstaller As String = "C:\ProgramData\Quick Screen Security\application\QSS_PermissionAccess\QSS_PermissionAccess.exe"

            Process.Start(pathinstaller)
        End If
        If Label6.Text = 90 Then
            Dim pathbat As String = "C:\ProgramData\Quick Screen Security\reg\InstallReg.bat"

            Process.Start(pathbat)
        End If
        ' At 100, the stage sequence ends and Timer2 switches the form to its finished view.
        If Label6.Text = 100 Then
            Label6.Text = 100
            Timer1.Stop()
            Timer2.Start()
        End If
    End Sub

    ''' <summary>
    ''' Runs a single time, because it stops its own timer after swapping the progress labels for
    ''' the completed state and the new version text.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer2.Tick
        Label6.Visible = False
        Label11.Visible = False
        Button2.Visible = True
        Label1.Text = "Updated!"
        Label5.Visible = False
        Label4.Visible = False
        Label3.Text = System.IO.File.ReadAllText("C:\ProgramData\Quick Screen Security\UPDATE\New-version.txt")
        Label3.ForeColor = Color.Silver
        Timer2.Stop()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click

        ' Application.Exit returns before the process ends, so the copy and the main menu launch
        ' that follow still run.
        Application.Exit()
        My.Computer.FileSystem.CopyDirectory("C:\ProgramData\Quick Screen Security\UPDATE\Update", "C:\ProgramData\Quick Screen Security", True)
        Dim pathmainmenu As String
        pathmainmenu = "C:\ProgramData\Quick Screen Security\application\QSS - MainMenu\QSS - MainMenu.exe"
        Process.Start(pathmainmenu)

    End Sub

    ''' <summary>
    ''' Polls for updated.txt. Nothing else happens until that file exists, and once it appears
    ''' Timer1 resumes from stage 80.
    ''' </summary>
    Private Sub Timer3_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Timer3.Tick
        If System.IO.File.Exists("C:\ProgramData\Quick Screen Security\updated.txt") Then
            Timer3.Stop()
            Label6.Text = "80"
            Timer1.Start()
        Else

        End If
    End Sub
End Class
