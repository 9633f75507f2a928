
' The Function tab's task list: Add and Modify through Task_Add, Move Up, Move Down, Remove, Clear
Public Class Tasks_Test

    ''' <summary>
    ''' Checks that the listbox and the project's task list hold the same captions in the same
    ''' order. Task_Add pairs items by index, so each call below also proves that the two lists stay
    ''' in step.
    ''' </summary>
    Private Function Captions(ByVal panel As P_Control) As String()
        Assert.Equal(panel.ListBox3.Items.Cast(Of String), panel.Project.File.Task.Cast(Of Class_File.TaskType).Select(Function(t) t.Caption))
        Return panel.ListBox3.Items.Cast(Of String).ToArray
    End Function

    <Fact> Public Sub AddAndModify()
        Dim panel As P_Control = Open(NewFolder(), "", Nothing, Nothing, NewTask("old"))
        panel.TabControl1.SelectedTab = panel.TabPage4

        Dim shown() As String = Nothing
        ' The answer is queued before the click, because Button19 shows Task_Add modally and the
        ' test goes on only once that window closes.
        Answer("Task_Add", Sub(fm As Task_Add)
                               shown = {fm.Text, fm.TextBox1.Text, fm.NumericUpDown3.Value.ToString}
                               fm.TextBox1.Text = "edges"
                               fm.CheckBox3.Checked = True
                               fm.NumericUpDown6.Value = 5
                               fm.TextBox2.Text = "out.txt"
                               fm.Button2.PerformClick()
                           End Sub)
        panel.Button19.PerformClick()
        ' "Task 2" comes from one existing task plus one, and 100 is the new-task default for
        ' detail.
        Assert.Equal({"Add Task", "Task 2", "100"}, shown)
        Assert.Equal({"old", "edges"}, Captions(panel))

        ' A double-click on the selected task modifies it; Cancel changes nothing.
        panel.ListBox3.SelectedIndex = 1
        ' Cancel, through Button1, closes the form that the double-click opened; the captions
        ' checked later show that neither list changed.
        Answer("Task_Add", Sub(fm As Task_Add) fm.Button1.PerformClick())
        Raise(panel.ListBox3, "OnDoubleClick", EventArgs.Empty)
        ' Button25 opens the form in Modify mode; True for CheckBox3 shows that Init copied the
        ' selected task.
        Answer("Task_Add", Sub(fm As Task_Add)
                               shown = {fm.Text, fm.TextBox1.Text, fm.CheckBox3.Checked.ToString}
                               fm.TextBox1.Text = "hue"
                               fm.NumericUpDown4.Value = 30
                               fm.Button2.PerformClick()
                           End Sub)
        panel.Button25.PerformClick()
        Assert.Equal({"Modify Task", "edges", "True"}, shown)
        Assert.Equal({"old", "hue"}, Captions(panel))

        ' Saved and opened again, the task keeps its values.
        panel.SaveSetting()
        ' panel.Text is the project's path. Loading it again shows that SaveSetting reached the
        ' file, and that TV 5, BGQ 100 and out.txt outlived a modify that changed only the caption
        ' and hue.
        Dim saved As New Class_File
        saved.FileName = panel.Text
        saved.LoadFile()
        Dim t As Class_File.TaskType = saved.Task(1)
        Assert.Equal({"hue", "True", "5", "30", "100", "out.txt"}, {t.Caption, t.SD.ToString, t.TV.ToString, t.Hue.ToString, t.BGQ.ToString, t.File})
        panel.Project.Close()
    End Sub

    <Fact> Public Sub MoveRemoveClear()
        Dim panel As P_Control = Open(NewFolder(), "", Nothing, Nothing, NewTask("a"), NewTask("b"), NewTask("c"))
        panel.TabControl1.SelectedTab = panel.TabPage4

        panel.ListBox3.SelectedIndex = 2
        ' Move Up swaps the selected "c" with the task above it.
        panel.Button15.PerformClick()
        Assert.Equal({"a", "c", "b"}, Captions(panel))
        panel.ListBox3.SelectedIndex = 0
        ' The top task cannot move up, so nothing changes.
        panel.Button15.PerformClick()
        Assert.Equal({"a", "c", "b"}, Captions(panel))
        ' Move Down swaps "a" at index 0 with "c" below it.
        panel.Button18.PerformClick()
        Assert.Equal({"c", "a", "b"}, Captions(panel))
        panel.ListBox3.SelectedIndex = 2
        ' The last task cannot move down.
        panel.Button18.PerformClick()
        Assert.Equal({"c", "a", "b"}, Captions(panel))
        ' Remove drops the selected task "b" from both lists.
        panel.Button17.PerformClick()
        Assert.Equal({"c", "a"}, Captions(panel))
        ' Clear empties both lists.
        panel.Button16.PerformClick()
        Assert.Empty(Captions(panel))
        panel.Project.Close()
    End Sub

End Class
