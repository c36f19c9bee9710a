''' <summary>
''' Unpacks UModel.exe and two libraries from resources, remembers a chosen game folder in my.pref,
''' and lists the .ukx packages in its Animations subfolder. Picking a package enables the launch
''' button, which starts UModel on that folder and package. Startup and the folder button both call
''' ComboFill, and Path must be set before it runs.
''' </summary>
Public Class Main

    Dim Path As String
    Dim Animations As String
    Dim Meshes As String ' Réponse à savoir si les meshes ou tout est Extraits
    ''' <summary>
    ''' These paths are resolved against the current directory when the form is built, so starting
    ''' from another working folder reads and writes the files there.
    ''' </summary>
    Dim Umodel As String = My.Computer.FileSystem.CurrentDirectory & "\umodel.exe" ' Chemin du programme
    Dim SDL As String = My.Computer.FileSystem.CurrentDirectory & "\SDL.dll"
    Dim MsVCr71 As String = Environment.GetEnvironmentVariable("windir") & "\msvcr71.dll"
    Dim Pref As String = My.Computer.FileSystem.CurrentDirectory & "\my.pref"

    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Each file is written only when missing; a failed write is tried again on the next start,
        ' and is shown for UModel.exe, without which View Model stays off.
        If Not My.Computer.FileSystem.FileExists(Umodel) = True Then
            ' Ecriture de UModel.exe
            Try
                My.Computer.FileSystem.WriteAllBytes(Umodel, My.Resources.umodel, False)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
        If Not My.Computer.FileSystem.FileExists(MsVCr71) = True Then
            ' Ecriture de msvcr71.dll
            Try
                My.Computer.FileSystem.WriteAllBytes(MsVCr71, My.Resources.msvcr71, False)
            Catch ex As Exception
            End Try
        End If
        If Not My.Computer.FileSystem.FileExists(SDL) = True Then
            ' Ecriture de SDL.dll
            Try
                My.Computer.FileSystem.WriteAllBytes(SDL, My.Resources.SDL, False)
            Catch ex As Exception
            End Try
        End If
        If My.Computer.FileSystem.FileExists(Pref) = True Then
            ' my.pref holds only the folder path as plain text, as written by Chemin_Click.
            Path = My.Computer.FileSystem.ReadAllText(Pref)
            FolderBrowserDialog.SelectedPath = Path
            ComboFill()
        End If
    End Sub

    Private Sub Chemin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Chemin.Click
        ComboBox.Enabled = False
        Lancer.Enabled = False
        MeshesButton.Enabled = False
        ProgressBar.Visible = True
        ProgressBar.Value = 15
        FolderBrowserDialog.ShowDialog()
        ' On cancel the dialog keeps its previous SelectedPath, so ComboFill reruns on the old
        ' folder.
        Path = FolderBrowserDialog.SelectedPath()
        Try
            My.Computer.FileSystem.WriteAllText(Pref, Path, False)
        Catch ex As Exception
        End Try
        ComboFill()
    End Sub

    Private Sub Lancer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Lancer.Click
        If MeshesButton.Checked() = True Then
            Meshes = " -meshes "
        Else
            Meshes = " "    ' un espace pour être sur
        End If
        Shell("""" + Umodel + """" + Meshes + "-path=""" + Path + """" + ComboBox.SelectedItem)
        ' Shell returns without waiting, so 100 means UModel was started, not finished.
        ProgressBar.Value = 100
    End Sub

    Private Sub ComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ComboBox.SelectedIndexChanged
        ProgressBar.Value = 45
        ' Launch stays off unless UModel.exe was written or already present.
        Lancer.Enabled = My.Computer.FileSystem.FileExists(Umodel)
        MeshesButton.Enabled = True
    End Sub

    Private Function ComboFill()

        Dim ukxName As String

        Animations = Path + "\Animations\"
        If My.Computer.FileSystem.DirectoryExists(Animations) = True Then
            Label.Text = Path
            'Ajout de items dans la combobox
            ComboBox.Items.Clear()
            For Each ukxName In My.Computer.FileSystem.GetFiles(Animations, FileIO.SearchOption.SearchTopLevelOnly, "*.ukx")
                ' For C:\Game\Animations\Foo.ukx, removing the Animations prefix gives "Foo.ukx",
                ' dropping four characters gives "Foo", and the space gives " Foo".
                ukxName = ukxName.Substring(Animations.Length())
                ukxName = ukxName.Substring(0, ukxName.Length() - 4)
                ukxName = " " + ukxName
                ComboBox.Items.Add(ukxName)
            Next ukxName
            ProgressBar.Visible = True
            ProgressBar.Value = 30
            ComboBox.Enabled = True
        Else
            ' The list is not cleared here, and after Chemin_Click the combo and launch controls
            ' stay disabled.
            Label.Text = "Le chemin spécifié n'est pas bon"
            ProgressBar.Visible = False
        End If
        ' The return value is always 0 and is ignored by callers.
        Return 0
    End Function
End Class
