Imports System.IO

' The Project tab: the project name, Save Project and Save As ...
Public Class Project_Test

    <Fact> Public Sub SaveAndSaveAs()
        Dim dir As String = NewFolder()
        Dim panel As P_Control = Open(dir, "", {0.5}, Nothing, NewTask("t"))
        Dim saved As New Class_File

        ' The name goes to the main window's title when the box loses focus.
        panel.TextBox1.Text = "Renamed"
        Raise(panel.TextBox1, "OnLostFocus", EventArgs.Empty)
        Assert.Equal("Renamed", panel.Project.Text)

        panel.Button2.PerformClick()
        saved.FileName = Path.Combine(dir, "p.WPP")
        Assert.True(saved.LoadFile())
        Assert.Equal("Renamed", saved.ProjectName)
        Assert.Equal({0.5}, saved.g)
        Assert.Null(saved.h)
        Assert.Equal("t", CType(saved.Task(0), Class_File.TaskType).Caption)

        ' Save As: the chosen path becomes the caption, and the project is written there.
        saved.FileName = Path.Combine(dir, "other.WPP")
        AnswerFile(panel.SaveFileDialog1, saved.FileName)
        panel.Button3.PerformClick()
        Assert.Equal(saved.FileName, panel.Text)
        Assert.True(saved.LoadFile())
        Assert.Equal("Renamed", saved.ProjectName)
        panel.Project.Close()
    End Sub

End Class
