Option Strict Off
Option Explicit On 

Module Module_Main

    ' the program's own folder, where the dialogs start
    Public AppPath As String

    ' Starts a new project, or opens the project file named on the command line
    Public Sub Main(ByVal Args() As String)
        AppPath = Application.StartupPath
        Dim Project As New P_Project
        Project.File = New Class_File
        If Args.Length Then
            Project.File.FileName = Args(0)
            ' LoadFile has shown its message on failure; a new project of that name follows, so
            ' that Save Project writes it there.
            If Not Project.File.LoadFile() Then Project.File.NewFile()
        Else
            Project.File.FileName = "Untitled.WPP"
            Project.File.NewFile()
        End If
        Application.Run(Project)
    End Sub

End Module
