Option Strict Off
Option Explicit On 

Public Class Task_Add

    ' the project's task list, and the listbox whose item i is the caption of T(i)
    Friend T As ArrayList
    Friend L As ListBox

    ' Fill the controls: from the selected task to modify, or with the defaults of a new task
    Friend Sub Init()
        Dim tt As Class_File.TaskType
        If Button2.Text = "Modify" Then
            tt = T(L.SelectedIndex)
        Else
            tt.Caption = "Task " & (T.Count + 1)
            ' P_Working multiplies by BGQ / 100, so 100 keeps the detail as it is.
            tt.BGQ = 100
            tt.BWValue = 128
        End If
        TextBox1.Text = tt.Caption
        NumericUpDown1.Value = tt.IZ
        CheckBox1.Checked = tt.GH
        CheckBox2.Checked = tt.HV
        CheckBox3.Checked = tt.SD
        CheckBox4.Checked = tt.Half
        CheckBox5.Checked = tt.Line
        CheckBox6.Checked = tt.ConvertZero
        CheckBox7.Checked = tt.BW
        NumericUpDown2.Value = tt.BWValue
        NumericUpDown3.Value = tt.BGQ
        NumericUpDown4.Value = tt.Hue
        NumericUpDown5.Value = tt.Saturation
        NumericUpDown6.Value = tt.TV
        TextBox2.Text = tt.File
    End Sub

    ' Add the task, or replace the selected one, in both lists
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim tt As Class_File.TaskType
        tt.Caption = TextBox1.Text
        tt.IZ = NumericUpDown1.Value
        tt.GH = CheckBox1.Checked
        tt.HV = CheckBox2.Checked
        tt.SD = CheckBox3.Checked
        tt.Half = CheckBox4.Checked
        tt.Line = CheckBox5.Checked
        tt.ConvertZero = CheckBox6.Checked
        tt.BW = CheckBox7.Checked
        tt.BWValue = NumericUpDown2.Value
        tt.BGQ = NumericUpDown3.Value
        tt.Hue = NumericUpDown4.Value
        tt.Saturation = NumericUpDown5.Value
        tt.TV = NumericUpDown6.Value
        tt.File = TextBox2.Text
        If Button2.Text = "Modify" Then
            Dim I As Integer = L.SelectedIndex
            T(I) = tt
            L.Items(I) = tt.Caption
        Else
            T.Add(tt)
            L.Items.Add(tt.Caption)
        End If
        Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Close()
    End Sub

End Class
