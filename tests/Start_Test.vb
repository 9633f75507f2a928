Imports System.IO
Imports Wavelet_Pro

' The start: a new project, or a project file named on the command line, in the main window
Public Class Start_Test

    <Fact> Public Sub OpenProjectFillsPanel()
        Dim dir As String = NewFolder()
        Dim f As New Class_File
        f.FileName = Path.Combine(dir, "a.WPP")
        f.ProjectName = "Edges"
        f.PictureName = MakePicture(Path.Combine(dir, "p.bmp"), 4, 3, Function(x, y) 10 * x)
        f.g = {0.25, -0.75}
        f.h = {-0.5, 0.5}
        Dim t1, t2 As Class_File.TaskType
        t1.Caption = "first" : t1.BGQ = 100 : t1.HV = True : t1.File = ""
        t2.Caption = "second" : t2.BGQ = 50 : t2.SD = True : t2.File = "out.txt"
        f.Task.Add(t1) : f.Task.Add(t2)
        Assert.True(f.SaveFile())

        Dim panel As P_Control = Nothing, width As Integer
        ' The panel shows once the main window has opened the project; its Close ends the program.
        Answer("P_Control", Sub(fm)
                                panel = fm
                                width = panel.Project.OpenPicture.PictureBox1.Image.Width
                                panel.Button4.PerformClick()
                            End Sub)
        Module_Main.Main({f.FileName})

        Assert.Equal("Edges", panel.TextBox1.Text)
        Assert.Equal(f.FileName, panel.Text)
        Assert.Equal(f.PictureName, panel.TextBox2.Text)
        Assert.Equal({"0.25", "-0.75"}, panel.ListBox1.Items.Cast(Of Object).Select(Function(o) CStr(o)))
        Assert.Equal({"-0.5", "0.5"}, panel.ListBox2.Items.Cast(Of Object).Select(Function(o) CStr(o)))
        Assert.Equal({"first", "second"}, panel.ListBox3.Items.Cast(Of String))
        Assert.Equal("Edges", panel.Project.Text)
        Assert.Equal(4, width)
    End Sub

End Class
