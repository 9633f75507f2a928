Imports System.IO

' The g(n) and h(n) tabs: their buttons, and Load and Save of a TXT file
Public Class Lists_Test

    ' Shows the tab, and gives back its list, its box and its buttons: Add, Modify, Move Up, Move
    ' Down, Remove, Clear, Load, Save
    Private Function Tab(ByVal panel As P_Control, ByVal list As String) As Object()
        panel.TabControl1.SelectedTab = If(list = "g", panel.TabPage2, panel.TabPage3)
        If list = "g" Then Return {panel.ListBox1, panel.TextBox3, panel.Button9, panel.Button26, panel.Button5, panel.Button6, panel.Button7, panel.Button8, panel.Button21, panel.Button22}
        Return {panel.ListBox2, panel.TextBox6, panel.Button10, panel.Button27, panel.Button11, panel.Button14, panel.Button13, panel.Button12, panel.Button23, panel.Button24}
    End Function

    Private Function Items(ByVal box As ListBox) As String()
        Return box.Items.Cast(Of Object).Select(Function(o) CStr(o)).ToArray
    End Function

    <Theory, InlineData("g"), InlineData("h")> Public Sub ListButtons(ByVal list As String)
        Dim panel As P_Control = Open(NewFolder(), "", Nothing, Nothing)
        Dim c() As Object = Tab(panel, list)
        Dim box As ListBox = c(0), text As TextBox = c(1)

        text.Text = "1" : c(2).PerformClick()
        text.Text = "2" : c(2).PerformClick()
        Assert.Equal({"1", "2"}, Items(box))
        Assert.Equal("", text.Text)
        ' A selected g(n) value is copied into the box; Add puts the new value below the selected
        ' one, and text that is no number adds 0.
        box.SelectedIndex = 0
        If list = "g" Then Assert.Equal("1", text.Text)
        text.Text = "abc" : c(2).PerformClick()
        Assert.Equal({"1", "0", "2"}, Items(box))
        text.Text = "-3.5" : c(3).PerformClick()
        Assert.Equal({"1", "-3.5", "2"}, Items(box))

        c(4).PerformClick()
        Assert.Equal({"-3.5", "1", "2"}, Items(box))
        c(4).PerformClick()
        Assert.Equal({"-3.5", "1", "2"}, Items(box))
        c(5).PerformClick()
        Assert.Equal({"1", "-3.5", "2"}, Items(box))
        box.SelectedIndex = 2 : c(5).PerformClick()
        Assert.Equal({"1", "-3.5", "2"}, Items(box))
        c(6).PerformClick()
        Assert.Equal({"1", "-3.5"}, Items(box))

        ' Saved values are numbers, whether the list holds text or numbers.
        panel.SaveSetting()
        Assert.Equal({1, -3.5}, If(list = "g", panel.Project.File.g, panel.Project.File.h))
        c(7).PerformClick()
        Assert.Empty(Items(box))
        panel.SaveSetting()
        Assert.Null(If(list = "g", panel.Project.File.g, panel.Project.File.h))
        panel.Project.Close()
    End Sub

    ' With a decimal comma in the locale, fractions keep their value when added, copied back,
    ' moved and saved.
    <Theory, InlineData("g"), InlineData("h")> Public Sub CommaLocaleKeepsFractions(ByVal list As String)
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Dim dir As String = NewFolder()
            Dim panel As P_Control = Open(dir, "", {0.25}, {0.25})
            Dim c() As Object = Tab(panel, list)
            Dim box As ListBox = c(0)
            box.SelectedIndex = 0
            c(1).Text = "0.5" : c(2).PerformClick()
            box.SelectedIndex = 0
            If list = "g" Then c(3).PerformClick() : box.SelectedIndex = 0
            c(5).PerformClick()
            panel.SaveSetting()
            Assert.Equal({0.5, 0.25}, If(list = "g", panel.Project.File.g, panel.Project.File.h))

            AnswerFile(panel.SaveFileDialog2, Path.Combine(dir, "out.txt"))
            AnswerMsg()
            c(9).PerformClick()
            Assert.Equal({0.5, 0.25}, File.ReadAllLines(Path.Combine(dir, "out.txt")).Select(Function(l) Val(l)))
            panel.Project.Close()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Theory, InlineData("g"), InlineData("h")> Public Sub LoadAndSaveText(ByVal list As String)
        Dim dir As String = NewFolder()
        Dim panel As P_Control = Open(dir, "", Nothing, Nothing)
        Dim c() As Object = Tab(panel, list)
        File.WriteAllText(Path.Combine(dir, "in.txt"), "0.25" & vbLf & vbLf & "abc" & vbLf & "-2" & vbLf)

        AnswerFile(panel.OpenFileDialog2, Path.Combine(dir, "in.txt"))
        AnswerMsg()
        c(8).PerformClick()
        Assert.Equal("File loaded.", Msg)
        Assert.Equal({"0.25", "0", "0", "-2"}, Items(c(0)))

        AnswerFile(panel.SaveFileDialog2, Path.Combine(dir, "out.txt"))
        AnswerMsg()
        c(9).PerformClick()
        Assert.Equal("File saved.", Msg)
        Assert.Equal({0.25, 0, 0, -2}, File.ReadAllLines(Path.Combine(dir, "out.txt")).Select(Function(l) Val(l)))
        panel.Project.Close()
    End Sub

End Class
