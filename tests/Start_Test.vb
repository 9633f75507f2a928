Imports System.IO

' The start: a project file named on the command line, or a new project, in the main window
Public Class Start_Test

    ' Starts the program with args and gives back its control panel once it shows; the panel's
    ' Close then ends the program, so Main returns
    Private Function Start(ByVal ParamArray args() As String) As P_Control
        Dim panel As P_Control = Nothing
        Answer("P_Control", Sub(fm)
                                panel = fm
                                If panel.Project.OpenPicture IsNot Nothing Then Width = panel.Project.OpenPicture.PictureBox1.Image.Width
                                panel.Button4.PerformClick()
                            End Sub)
        Module_Main.Main(args)
        Assert.True(panel.Project.Pre_Scan)
        Return panel
    End Function

    ' the width of the picture that the start opened
    Private Width As Integer

    <Fact> Public Sub OpenProjectFillsPanel()
        Dim dir As String = NewFolder()
        Dim f As New Class_File
        f.FileName = Path.Combine(dir, "a.WPP")
        f.ProjectName = "Edges"
        f.PictureName = MakeBmp(Path.Combine(dir, "p.bmp"), 4, 3, Function(x, y) 10 * x)
        f.g = {0.25, -0.75}
        f.h = {-0.5, 0.5}
        f.Task.Add(NewTask("first"))
        f.Task.Add(NewTask("second"))
        Assert.True(f.SaveFile())

        Dim panel As P_Control = Start(f.FileName)

        Assert.Equal("Edges", panel.TextBox1.Text)
        Assert.Equal(f.FileName, panel.Text)
        Assert.Equal(f.PictureName, panel.TextBox2.Text)
        Assert.Equal({"0.25", "-0.75"}, panel.ListBox1.Items.Cast(Of Object).Select(Function(o) CStr(o)))
        Assert.Equal({"-0.5", "0.5"}, panel.ListBox2.Items.Cast(Of Object).Select(Function(o) CStr(o)))
        Assert.Equal({"first", "second"}, panel.ListBox3.Items.Cast(Of String))
        Assert.Equal("Edges", panel.Project.Text)
        Assert.Equal(4, Width)
        Assert.True(panel.Project.IsDisposed)
    End Sub

    <Fact> Public Sub NewProjectAndMissingFile()
        Dim panel As P_Control = Start()
        Assert.Equal("Untitled.WPP", panel.Text)
        Assert.Equal("Untitled.WPP", panel.Project.Text)
        Assert.Equal(0, panel.ListBox1.Items.Count + panel.ListBox2.Items.Count + panel.ListBox3.Items.Count)

        ' A file that does not open gives its message, then a new project of that name.
        Dim missing As String = Path.Combine(NewFolder(), "missing.WPP")
        AnswerMsg()
        panel = Start(missing)
        Assert.Equal("Cannot open file: " & missing, Msg)
        Assert.Equal(missing, panel.Text)
        Assert.Equal(missing, panel.TextBox1.Text)
        Assert.Equal("", panel.TextBox2.Text)
    End Sub

End Class
