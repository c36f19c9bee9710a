' Stand-in for umodel.exe, the outside model viewer (a renderer, not rebuilt here).
' It reads the arguments as UmodelGUI passes them: [-meshes] -path="<game folder>" <package>,
' looks for the package's file under the game folder, and reports what it would open on its
' output and in umodel.log in its current folder. A package that is not found exits with 1.
Imports System
Imports System.IO

Module Program

    Function Main(ByVal args As String()) As Integer
        Dim meshesOnly As Boolean = False
        Dim gamePath As String = "."
        Dim package As String = Nothing
        For Each arg As String In args
            If arg = "-meshes" Then
                meshesOnly = True
            ElseIf arg.StartsWith("-path=") Then
                gamePath = arg.Substring("-path=".Length)
            Else
                package = arg
            End If
        Next
        Dim report As String
        Dim found As String() = New String() {}
        If package IsNot Nothing AndAlso Directory.Exists(gamePath) Then
            found = Directory.GetFiles(gamePath, package & ".*", SearchOption.AllDirectories)
        End If
        If found.Length = 0 Then
            report = "Package " & package & " not found under " & gamePath
        ElseIf meshesOnly Then
            report = "Opening " & found(0) & ": meshes only"
        Else
            report = "Opening " & found(0) & ": everything"
        End If
        Console.WriteLine(report)
        ' A plain name puts the log in the current folder: the program's own folder is not reliable here.
        File.AppendAllText("umodel.log", report & Environment.NewLine)
        Return If(found.Length = 0, 1, 0)
    End Function

End Module
