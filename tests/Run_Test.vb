Imports System.IO

' "Do task(s)!": P_Working's one-direction and two-direction tasks, data output and Cancel
Public Class Run_Test

    Private Function Grey(ByVal v As Integer) As Color
        Return Color.FromArgb(v, v, v)
    End Function

    ' Opens a project whose picture's brightness at (x, y) is v(x, y), on the Function tab
    Private Function OpenRun(ByVal w As Integer, ByVal h As Integer, ByVal v As Func(Of Integer, Integer, Integer), ByVal g() As Double, ByVal hn() As Double, ByVal ParamArray tasks() As Class_File.TaskType) As P_Control
        Dim dir As String = NewFolder()
        Dim panel As P_Control = Open(dir, MakeBmp(Path.Combine(dir, "p.bmp"), w, h, v), g, hn, tasks)
        panel.TabControl1.SelectedTab = panel.TabPage4
        Return panel
    End Function

    <Fact> Public Sub OneDirectionTasksChain()
        ' g(n) = 1 copies, h(n) = -0.5, 0.5 differences; each task reads the one before.
        Dim t1 As Class_File.TaskType = NewTask("half x") : t1.GH = True : t1.HV = True : t1.Half = True
        Dim t2 As Class_File.TaskType = NewTask("half y") : t2.GH = True : t2.Half = True : t2.Line = True : t2.BGQ = 50
        Dim t3 As Class_File.TaskType = NewTask("bw") : t3.HV = True : t3.ConvertZero = True : t3.BW = True : t3.BWValue = 10
        Dim t4 As Class_File.TaskType = NewTask("hue") : t4.GH = True : t4.HV = True : t4.Hue = 200 : t4.Saturation = 200
        Dim panel As P_Control = OpenRun(8, 6, Function(x, y) 20 * x + 10 * y, {1}, {-0.5, 0.5}, t1, t2, t3, t4)

        Dim pics() As Form_Picture = Run(panel)
        Assert.Equal({"half x", "half y", "bw", "hue"}, pics.Select(Function(p) p.Text))
        Assert.Equal({New Size(4, 6), New Size(4, 3), New Size(4, 3), New Size(4, 3)}, pics.Select(Function(p) p.PictureBox1.Image.Size))
        Assert.True(pics.All(Function(p) p.Visible))
        ' x kept every second column: 40 x + 10 y
        Assert.Equal(Grey(60), Pixel(pics(0), 1, 2))
        ' every second row, 40 x + 20 y stretched from 0..160 to 0..255, at half detail
        Assert.Equal(Grey(48), Pixel(pics(1), 1, 1))
        ' differences 20, and -60 at the wrapped edge made 0, then black and white at 10
        Assert.Equal(Grey(255), Pixel(pics(2), 0, 0))
        Assert.Equal(Grey(0), Pixel(pics(2), 3, 0))
        ' white in hue 200 at saturation 200
        Assert.Equal(Color.FromArgb(55, 188, 255), Pixel(pics(3), 0, 0))
        Assert.Equal(Color.FromArgb(0, 0, 0), Pixel(pics(3), 3, 0))
        Assert.True(panel.Enabled)
        panel.Project.Close()
    End Sub

    <Fact> Public Sub LineStretchesFromTheMinimum()
        ' differences 15, 15 and -30 at the wrapped edge, stretched from -30..15 to 0..255
        Dim t As Class_File.TaskType = NewTask("l") : t.HV = True : t.Line = True
        Dim panel As P_Control = OpenRun(3, 2, Function(x, y) 30 * x, Nothing, {-0.5, 0.5}, t)
        Dim pics() As Form_Picture = Run(panel)
        Assert.Equal(Grey(255), Pixel(pics(0), 0, 1))
        Assert.Equal(Grey(0), Pixel(pics(0), 2, 1))
        panel.Project.Close()
    End Sub

    <Fact> Public Sub NoCoefficients()
        Dim t As Class_File.TaskType = NewTask("t") : t.GH = True
        Dim panel As P_Control = OpenRun(3, 2, Function(x, y) 0, Nothing, {1}, t)
        AnswerMsg()
        Assert.Empty(Run(panel))
        Assert.Equal("Cannot apply the g(n) or h(n).", Msg)
        Assert.True(panel.Enabled)
        Assert.Empty(panel.Project.MdiChildren.OfType(Of P_Working))
        panel.Project.Close()
    End Sub

    <Fact> Public Sub NoPicture()
        Dim panel As P_Control = Open(NewFolder(), "", Nothing, {1}, NewTask("t"))
        panel.TabControl1.SelectedTab = panel.TabPage4
        AnswerMsg()
        Assert.Empty(Run(panel))
        Assert.Equal("No picture loaded.", Msg)
        Assert.True(panel.Enabled)
        panel.Project.Close()
    End Sub

    Private Function Lit(ByVal pic As Form_Picture) As Integer
        For x As Integer = 0 To pic.PictureBox1.Image.Width - 1
            For y As Integer = 0 To pic.PictureBox1.Image.Height - 1
                If Pixel(pic, x, y) <> Grey(0) Then Lit += 1
            Next
        Next
    End Function

    <Fact> Public Sub TwoDirectionEdges()
        Dim t As Class_File.TaskType = NewTask("s") : t.SD = True : t.Line = True
        Dim panel As P_Control = OpenRun(8, 8, Function(x, y) If(x > 2 And x < 6 And y > 2 And y < 6, 250, 0), Nothing, {-0.5, 0.5}, t)

        Dim pics() As Form_Picture = Run(panel)
        Assert.Equal({"s Horizontal h(n)", "s Vertical h(n)", "s Wf", "s Af (arctan)", "s Final: Edge Pick-up"}, pics.Select(Function(p) p.Text))
        Assert.True(Lit(pics(4)) > 0)
        ' Hori -125..125 stretched to 0..255 puts 0 at mid grey.
        Assert.Equal(Grey(127), Pixel(pics(0), 0, 0))
        ' The angle lies in the quadrant of the two module values: Hori 0 and Vert -125 give
        ' -pi/2, Hori and Vert -125 give 5pi/4, whose shade is clamped to 255.
        Assert.Equal(Grey(64), Pixel(pics(3), 3, 5))
        Assert.Equal(Grey(255), Pixel(pics(3), 5, 5))

        ' No edge chain is as long as 100 pixels, so TV 100 drops them all.
        t.TV = 100
        panel.Project.File.Task(0) = t
        pics = Run(panel)
        Assert.Equal(5, pics.Length)
        Assert.True(Lit(pics(2)) > 0)
        Assert.Equal(0, Lit(pics(4)))
        panel.Project.Close()
    End Sub

    <Fact> Public Sub DataFileAppendsBlocks()
        Dim data As String = Path.Combine(NewFolder(), "data.txt")
        Dim t As Class_File.TaskType = NewTask("d") : t.HV = True : t.File = data
        Dim panel As P_Control = OpenRun(3, 2, Function(x, y) 30 * x, Nothing, {-0.5, 0.5}, t)
        Run(panel)
        Run(panel)

        Dim lines() As String = File.ReadAllLines(data)
        Assert.Equal(2, lines.Count(Function(l) l.StartsWith("Data output by Wavelet Pro - ")))
        Dim block() As String = lines.SkipWhile(Function(l) Not l.StartsWith("Task Caption")).Take(12).ToArray
        Assert.Equal({"Task Caption: d", "Task: h(n) Horizontal", "Size: 3*2"}, block.Take(3))
        ' the raw values, x outer and y inner, with a blank line after each x
        Assert.Equal({"15", "15", "", "15", "15", "", "-30", "-30", ""}, block.Skip(3).Select(Function(l) If(l = "", "", Math.Round(Val(l), 3).ToString)))
        panel.Project.Close()
    End Sub

    <Fact> Public Sub CancelShowsWhatWasFinished()
        Dim panel As P_Control = OpenRun(150, 100, Function(x, y) x, Nothing, {1}, NewTask("first"), NewTask("second"), NewTask("third"))
        Answer("P_Working", Sub(fm As P_Working) fm.Button1.PerformClick(), Function(fm As P_Working) fm.Label1.Text = "second")

        Dim pics() As Form_Picture = Run(panel)
        Assert.Equal({"first"}, pics.Select(Function(p) p.Text))
        Assert.True(pics(0).Visible)
        Assert.Empty(panel.Project.MdiChildren.OfType(Of P_Working))
        Assert.True(panel.Enabled)
        panel.Project.Close()
    End Sub

    <Fact> Public Sub SecondRunAndNewPicture()
        Dim panel As P_Control = OpenRun(4, 3, Function(x, y) 10 * x, Nothing, {1}, NewTask("a"), NewTask("b"))
        Dim first() As Form_Picture = Run(panel)
        Dim second() As Form_Picture = Run(panel)
        Assert.Equal(2, second.Length)
        Assert.True(first.All(Function(p) p.IsDisposed))
        Assert.True(second.All(Function(p) p.Visible))

        ' Loading another picture closes the results; the next run filters the new picture.
        Dim other As String = MakeBmp(Path.Combine(Path.GetDirectoryName(panel.Text), "o.bmp"), 6, 5, Function(x, y) 90)
        panel.TabControl1.SelectedTab = panel.TabPage1
        AnswerFile(panel.OpenFileDialog1, other)
        panel.Button1.PerformClick()
        Assert.True(second.All(Function(p) p.IsDisposed))
        Assert.Empty(panel.Project.MakePicture)
        panel.TabControl1.SelectedTab = panel.TabPage4
        Dim third() As Form_Picture = Run(panel)
        Assert.Equal(New Size(6, 5), third(1).PictureBox1.Image.Size)
        Assert.Equal(Grey(90), Pixel(third(1), 5, 4))
        panel.Project.Close()
    End Sub

End Class
