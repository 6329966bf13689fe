' Each test starts the updater as a user does, through run.sh, in a folder of its own that stands for
' drive C:. The tests of one class run one after another, so no two updaters run at once.
Public Class UpdaterTests
    Private Shared ReadOnly Root As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "../../../.."))

    Private Shared Function Start(ByVal folder As String) As Process
        Dim info As New ProcessStartInfo(Path.Combine(Root, "run.sh"), """" & folder & """") With {.RedirectStandardOutput = True}
        Return Process.Start(info)
    End Function

    <Fact>
    Public Sub WithoutPendingUpdateEndsAtOnce()
        Dim folder As String = Directory.CreateTempSubdirectory().FullName
        Using updater As Process = Start(folder)
            Try
                Assert.True(updater.WaitForExit(10000), "the updater did not end by itself")
                Assert.Equal(0, updater.ExitCode)
                Assert.Equal("", updater.StandardOutput.ReadToEnd())
            Finally
                If Not updater.HasExited Then updater.Kill()
            End Try
        End Using
    End Sub
End Class
