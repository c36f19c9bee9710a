Imports System.IO
Imports Xunit

Public Class StartTests

    <Fact>
    Public Sub ProgramStartsThroughSplashScreenToMainWindow()
        Dim folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(folder)
        ' Starts the built UmodelGUI.exe under mono as a separate process, as a real start would.
        ' The path is quoted in case it contains spaces.
        Dim start As New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "UmodelGUI.exe") & """") With {
            .WorkingDirectory = folder, .UseShellExecute = False, .RedirectStandardError = True}
        ' windir points into the temporary folder, so msvcr71.dll goes there.
        start.EnvironmentVariables("windir") = folder
        Dim program As Process = Process.Start(start)
        Try
            ' The main window's Load writes umodel.exe into the current folder.
            Dim deadline As Date = Date.Now.AddSeconds(60)
            ' Waiting ends when the file appears, when the program exits early, or after 60
            ' seconds.
            Do Until File.Exists(Path.Combine(folder, "umodel.exe")) OrElse program.HasExited OrElse Date.Now > deadline
                Threading.Thread.Sleep(200)
            Loop
            ' If the program has exited, its error output becomes the failure message.
            Assert.True(File.Exists(Path.Combine(folder, "umodel.exe")), If(program.HasExited, program.StandardError.ReadToEnd(), ""))
        Finally
            ' The window would otherwise keep running, so it is killed and waited for before its
            ' folder is deleted.
            If Not program.HasExited Then program.Kill()
            program.WaitForExit()
            Directory.Delete(folder, True)
        End Try
    End Sub

End Class
