Imports System.IO
Imports System.Windows.Forms
Imports Xunit

' The tests change the current folder and windir, which Main reads when it is made.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Main as the program makes and shows it, in a temporary current folder and Windows folder,
''' with a game folder whose Animations folder holds two packages and one other file.
''' </summary>
Public Class MainTests
    Implements IDisposable

    ''' <summary>
    ''' Every test gets its own random temporary folder, because xUnit builds a new instance of the
    ''' class for each test, so the constructor and Dispose run around every test.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    ''' <summary>
    ''' This is set as windir in the constructor, and the load test expects msvcr71.dll to be
    ''' written here.
    ''' </summary>
    Private ReadOnly Windows As String = Path.Combine(Folder, "windows")
    ''' <summary>
    ''' The game folder whose Animations folder the tests expect to be listed as " Hero" and "
    ''' Weapons", with a leading space and without readme.txt.
    ''' </summary>
    Private ReadOnly Game As String = Path.Combine(Folder, "game")
    ''' <summary>
    ''' Holds every Main that ShowMain makes, so Dispose can close them all and AnswerDialogs can
    ''' tell them apart from dialogs.
    ''' </summary>
    Private ReadOnly Forms As New List(Of Form)

    Public Sub New()
        Directory.CreateDirectory(Windows)
        Directory.CreateDirectory(Path.Combine(Game, "Animations"))
        ' Empty files are enough, because the tests check only names and the viewer looks a
        ' package up by file name alone.
        For Each name As String In {"Weapons.ukx", "Hero.ukx", "readme.txt"}
            File.WriteAllText(Path.Combine(Game, "Animations", name), "")
        Next
        Environment.CurrentDirectory = Folder
        Environment.SetEnvironmentVariable("windir", Windows)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each form As Form In Forms
            form.Dispose()
        Next
        ' The current folder is moved out of Folder first so that the recursive delete can remove
        ' Folder along with everything the forms and the viewer wrote there.
        Environment.CurrentDirectory = Path.GetTempPath()
        Directory.Delete(Folder, True)
    End Sub

    ''' <summary>
    ''' The preference is written before the form is made, since the tests expect Main to read
    ''' my.pref then. Passing Nothing leaves any earlier my.pref in place, which the restart case
    ''' relies on.
    ''' </summary>
    Private Function ShowMain(Optional ByVal pref As String = Nothing) As Main
        If pref IsNot Nothing Then File.WriteAllText(Path.Combine(Folder, "my.pref"), pref)
        Dim form As New Main()
        Forms.Add(form)
        form.Show()
        Return form
    End Function

    Private Shared Function Items(ByVal form As Main) As String()
        ' Sorting makes the tests independent of the order in which the form adds packages.
        Return form.ComboBox.Items.Cast(Of String)().OrderBy(Function(item) item).ToArray()
    End Function

    ''' <summary>
    ''' Set once the timer has answered a dialog, so a test can check that a dialog really opened.
    ''' </summary>
    Private Answered As Boolean

    ''' <summary>Answers each dialog that opens over the main windows, until disposed.</summary>
    Private Function AnswerDialogs(ByVal result As DialogResult) As Timer
        ' A Windows Forms timer ticks on the UI thread, so it keeps running inside a dialog's
        ' modal loop. The Using block around it stops it.
        Dim answer As New Timer With {.Interval = 200}
        AddHandler answer.Tick, Sub()
                                    ' The open forms are copied to an array first, because setting
                                    ' DialogResult closes a modal dialog and that changes the
                                    ' collection during the loop.
                                    For Each open As Form In Application.OpenForms.Cast(Of Form)().ToArray()
                                        If Not Forms.Contains(open) Then
                                            open.DialogResult = result
                                            Answered = True
                                        End If
                                    Next
                                End Sub
        answer.Start()
        Return answer
    End Function

    <Fact>
    Public Sub LoadWritesMissingFilesFromResourcesAndKeepsExistingOnes()
        ' A marker file checks that files already present are kept, while the absent umodel.exe
        ' and msvcr71.dll must match the resource bytes exactly.
        File.WriteAllText(Path.Combine(Folder, "SDL.dll"), "already here")
        ShowMain()
        Assert.Equal(Global.UmodelGUI.My.Resources.umodel, File.ReadAllBytes(Path.Combine(Folder, "umodel.exe")))
        Assert.Equal(Global.UmodelGUI.My.Resources.msvcr71, File.ReadAllBytes(Path.Combine(Windows, "msvcr71.dll")))
        Assert.Equal("already here", File.ReadAllText(Path.Combine(Folder, "SDL.dll")))
    End Sub

    <Fact>
    Public Sub UmodelThatCannotBeWrittenIsShownAndKeepsViewModelOff()
        ' A folder of that name makes the write fail.
        Directory.CreateDirectory(Path.Combine(Folder, "umodel.exe"))
        ' The timer starts before ShowMain, since the error dialog is expected while the form
        ' loads.
        Using answer As Timer = AnswerDialogs(DialogResult.OK)
            Dim form As Main = ShowMain(Game)
            ' Selecting a package would normally turn Lancer on, but it must stay off when
            ' umodel.exe could not be written.
            form.ComboBox.SelectedIndex = 0
            Assert.False(form.Lancer.Enabled)
        End Using
        Assert.True(Answered)
    End Sub

    <Fact>
    Public Sub RememberedFolderFillsListOrTellsItIsWrong()
        Assert.Equal({" Hero", " Weapons"}, Items(ShowMain(Game)))
        ' Folder exists but is not a game folder, so the message is expected even though the path
        ' is real.
        Dim wrong As Main = ShowMain(Folder)
        Assert.Equal("Le chemin spécifié n'est pas bon", wrong.Label.Text)
        Assert.Empty(wrong.ComboBox.Items)
    End Sub

    <Fact>
    Public Sub CheminSavesTheAnsweredFolderAndCancelKeepsIt()
        Dim form As Main = ShowMain()
        ' Presetting SelectedPath plays the user's choice, which the OK answer then accepts.
        form.FolderBrowserDialog.SelectedPath = Game
        Using answer As Timer = AnswerDialogs(DialogResult.OK)
            form.Chemin.PerformClick()
        End Using
        Assert.Equal(Game, File.ReadAllText(Path.Combine(Folder, "my.pref")))
        Assert.Equal({" Hero", " Weapons"}, Items(form))
        ' After a restart, cancelling the dialog keeps the remembered folder.
        Dim restarted As Main = ShowMain()
        Using answer As Timer = AnswerDialogs(DialogResult.Cancel)
            restarted.Chemin.PerformClick()
        End Using
        Assert.Equal(Game, File.ReadAllText(Path.Combine(Folder, "my.pref")))
        Assert.Equal({" Hero", " Weapons"}, Items(restarted))
    End Sub

    <Fact>
    Public Sub SelectingPackageEnablesViewModelAndMeshesOnly()
        Dim form As Main = ShowMain(Game)
        Assert.False(form.Lancer.Enabled)
        form.ComboBox.SelectedIndex = 0
        Assert.True(form.Lancer.Enabled)
        Assert.True(form.MeshesButton.Enabled)
    End Sub

    <Fact>
    Public Sub ViewModelStartsViewerOnPackageWithOrWithoutMeshesOnly()
        Dim form As Main = ShowMain(Game)
        form.ComboBox.SelectedItem = " Weapons"
        Dim log As String = Path.Combine(Folder, "umodel.log")
        Dim expected As String = Path.Combine(Game, "Animations", "Weapons.ukx")
        ' The viewer runs as its own process and appends one line per run to umodel.log. The first
        ' line shows that meshes-only is expected to be checked by default.
        form.Lancer.PerformClick()
        Assert.Equal({"Opening " & expected & ": meshes only"}, LogLines(log, 1))
        Assert.Equal(100, form.ProgressBar.Value)
        form.MeshesButton.Checked = False
        form.Lancer.PerformClick()
        ' The second run appends to the log, so its line is at index 1.
        Assert.Equal("Opening " & expected & ": everything", LogLines(log, 2)(1))
    End Sub

    ''' <summary>Waits for the viewer, started apart, to have written count lines.</summary>
    Private Shared Function LogLines(ByVal log As String, ByVal count As Integer) As String()
        ' After 30 seconds it returns whatever lines exist, so the assertion fails on them instead
        ' of hanging.
        Dim deadline As Date = Date.Now.AddSeconds(30)
        Do
            Dim lines As String() = If(File.Exists(log), File.ReadAllLines(log), New String() {})
            If lines.Length >= count OrElse Date.Now > deadline Then Return lines
            Threading.Thread.Sleep(100)
        Loop
    End Function

End Class
