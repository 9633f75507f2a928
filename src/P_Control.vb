' Edits the settings held in Project.File (project name, file name, picture path, two lists of
' numbers g and h, and a task list) and starts the work run on them. LoadSetting copies the file's
' values into the controls, and SaveSetting copies them back and calls SaveFile, so between those
' two calls the controls hold the working copy. The window caption doubles as the file name, and
' ListBox3 is kept index for index with Project.File.Task. Loading a picture replaces
' Project.OpenPicture and closes the windows in Project.MakePicture. The run button saves first,
' then hands Project to a P_Working window.
Imports System.Drawing.Imaging
Imports System.Drawing.Drawing2D

Public Class P_Control
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Must be set before LoadSetting or any button is used: most handlers read Project.File, and
    ''' LoadPicture makes Project the MDI parent of the picture window.
    ''' </summary>
    Friend Project As P_Project

    ''' <summary>
    ''' Fills every control from Project.File and, if a picture path is stored, opens that picture
    ''' too. Because it clears the lists first, calling it again reloads the form rather than
    ''' appending.
    ''' </summary>
    Friend Sub LoadSetting()

        Dim i As Class_File.TaskType

        ' Re-adding the four pages in a fixed order makes sure all of them are present, in this
        ' order, whatever pages the control held before.
        With TabControl1.TabPages
            .Clear()
            .Add(TabPage1)
            .Add(TabPage2)
            .Add(TabPage3)
            .Add(TabPage4)
        End With

        Dim tmpFile As Class_File = Project.File

        TextBox1.Text = tmpFile.ProjectName
        Text = tmpFile.FileName
        TextBox2.Text = tmpFile.PictureName

        ListBox1.Items.Clear()
        ListBox2.Items.Clear()
        ListBox3.Items.Clear()

        Try
            ' A g array that is Nothing throws here, and the empty Catch leaves ListBox1 empty; a
            ' nonzero Length counts as True.
            If tmpFile.g.Length Then
                For Each value As Double In tmpFile.g
                    ListBox1.Items.Add(value)
                Next
            End If
        Catch ex As Exception
        End Try
        Try
            If tmpFile.h.Length Then
                For Each value As Double In tmpFile.h
                    ListBox2.Items.Add(value)
                Next
            End If
        Catch ex As Exception
        End Try

        ' Task is not wrapped in a Try, so it has to exist even when it has no entries.
        If tmpFile.Task.Count Then
            For Each i In tmpFile.Task
                ListBox3.Items.Add(i.Caption)
            Next
        End If

        tmpFile = Nothing

        ' A picture that fails to load has its path cleared, so a later SaveSetting stores an
        ' empty picture name instead of the bad path.
        If TextBox2.Text <> "" Then
            If Not LoadPicture() Then TextBox2.Text = ""
        End If

    End Sub
    ''' <summary>
    ''' Writes the controls back into Project.File and saves it. The form caption becomes FileName,
    ''' so Save As must change Text before calling this.
    ''' </summary>
    Friend Sub SaveSetting()

        With Project.File
            .FileName = Text
            .ProjectName = TextBox1.Text
            .PictureName = TextBox2.Text

            Dim i As Integer

            ' Clearing first means an empty list is stored as Nothing and not as a zero-length
            ' array, which is the case LoadSetting's Catch handles.
            .g = Nothing : .h = Nothing
            If ListBox1.Items.Count Then
                ReDim .g(ListBox1.Items.Count - 1)
                For i = 0 To ListBox1.Items.Count - 1
                    ' List entries are Doubles after a file load but text after Add. Val turns
                    ' either into a Double, and text with no leading number becomes 0.
                    .g(i) = Val(ListBox1.Items(i))
                Next
            End If
            If ListBox2.Items.Count Then
                ReDim .h(ListBox2.Items.Count - 1)
                For i = 0 To ListBox2.Items.Count - 1
                    .h(i) = Val(ListBox2.Items(i))
                Next
            End If
            .SaveFile()
        End With

    End Sub


    ''' <summary>
    ''' The dialog opens on the current picture path. Pre_Scan is set whenever the dialog is not
    ''' cancelled, whether or not the picture then loads.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        With OpenFileDialog1
            .FileName = TextBox2.Text
            If .ShowDialog <> DialogResult.Cancel Then
                TextBox2.Text = .FileName
                If Not LoadPicture() Then TextBox2.Text = ""
                Project.Pre_Scan = True
            End If
        End With

    End Sub
    ''' <summary>
    ''' Returns True only when the bitmap loads. On failure it shows a message, and the new window
    ''' stays in Project.OpenPicture without being shown.
    ''' </summary>
    Private Function LoadPicture() As Boolean

        ' When there is no open picture window, or it has no image, the exception is swallowed and
        ' loading goes on.
        Try
            Project.OpenPicture.Close()
            ' Frees the old picture and the lock on its file.
            Project.OpenPicture.PictureBox1.Image.Dispose()
            Project.OpenPicture = Nothing
        Catch ex As Exception
        End Try

        Try
            ' If one child fails to close the loop stops, but the list is cleared below in either
            ' case.
            For Each child As Form_Picture In Project.MakePicture
                child.Close()
            Next
        Catch ex As Exception
        End Try
        Project.MakePicture.Clear()

        ' Each load builds a fresh window as an MDI child of Project instead of reusing the old
        ' one.
        Project.OpenPicture = New Form_Picture : Project.OpenPicture.MdiParent = Project
        Try
            ' The Bitmap constructor throws for a missing or unreadable file, and that exception
            ' lands in the Catch below.
            Project.OpenPicture.PictureBox1.Image = New Bitmap(TextBox2.Text)
            Application.DoEvents()
            If Project.OpenPicture.PictureBox1.Image Is Nothing Then
                MsgBox("Cannot load picture: " & TextBox2.Text, MsgBoxStyle.Critical)
                Return False
            End If
        Catch ex As Exception
            MsgBox("Cannot load picture: " & TextBox2.Text, MsgBoxStyle.Critical)
            Return False
        End Try

        ' The window is resized only after a picture has loaded, and before it shows: under Mono a
        ' picture box shrunk after it shows is not painted.
        Project.OpenPicture.ResizeWindow()
        Project.OpenPicture.Show()
        Return True

    End Function

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        SaveSetting()

    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        Project.Close()

    End Sub
    ''' <summary>
    ''' Save As: the chosen path becomes the caption, and SaveSetting then copies the caption into
    ''' FileName. Cancelling changes nothing.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        With SaveFileDialog1
            .FileName = Text
            If .ShowDialog <> DialogResult.Cancel Then
                Text = .FileName
                SaveSetting()
            End If
        End With

    End Sub

    ''' <summary>
    ''' Replaces ListBox1 with numbers read one per line from a text file, stored as Doubles.
    ''' </summary>
    Private Sub Button21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button21.Click

        Dim FileHandle As Integer = FreeFile()

        Try
            With OpenFileDialog2
                .FileName = ""
                If .ShowDialog <> DialogResult.Cancel Then
                    ' The list is cleared before the file opens, so if opening fails the list is
                    ' left empty.
                    ListBox1.Items.Clear()
                    FileOpen(FileHandle, .FileName, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
                    While Not EOF(FileHandle)
                        ' Val reads only the leading number with a period as the decimal mark. For
                        ' example "2.5 m" gives 2.5, "1,5" gives 1, and a blank or text line gives
                        ' 0.
                        ListBox1.Items.Add(Val(LineInput(FileHandle)))
                    End While
                    MsgBox("File loaded.")
                End If
            End With
        Catch ex As Exception
            MsgBox("Error in file loading.", MsgBoxStyle.Critical)
        Finally
            ' Runs on success, on error and on cancel, so the handle from FreeFile never stays
            ' open.
            FileClose(FileHandle)
        End Try

    End Sub
    ''' <summary>
    ''' Writes ListBox1 one value per line, overwriting the chosen file, in the same format Button21
    ''' reads back.
    ''' </summary>
    Private Sub Button22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button22.Click

        If ListBox1.Items.Count = 0 Then Return
        Dim FileHandle As Integer = FreeFile()

        Try
            With SaveFileDialog2
                .FileName = ""
                If .ShowDialog <> DialogResult.Cancel Then
                    FileOpen(FileHandle, .FileName, OpenMode.Output, OpenAccess.Write, OpenShare.LockWrite)
                    Dim tmp As Object
                    For Each tmp In ListBox1.Items
                        ' Val before formatting turns both Double and text entries into a number,
                        ' and the invariant culture always writes a period, so the file reads back
                        ' the same on any locale.
                        PrintLine(FileHandle, Val(tmp).ToString(Globalization.CultureInfo.InvariantCulture))
                    Next
                    MsgBox("File saved.")
                End If
            End With
        Catch ex As Exception
            MsgBox("Error in file saving.", MsgBoxStyle.Critical)
        Finally
            FileClose(FileHandle)
        End Try

    End Sub
    ''' <summary>
    ''' Moves the selected entry up one place and keeps it selected. With I = 3 the entry goes to
    ''' index 2. At I = 0 it is put back at 0, and with no selection (I = -1) Items(-1) throws and
    ''' nothing changes.
    ''' </summary>
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        Try
            Dim I As Integer = ListBox1.SelectedIndex
            ' The item is moved as it is, Double or text. Val in SaveSetting accepts both.
            Dim T As Object = ListBox1.Items(I)
            ListBox1.Items.RemoveAt(I)
            ListBox1.Items.Insert(IIf(I - 1 < 0, 0, I - 1), T)
            ListBox1.SelectedIndex = IIf(I - 1 < 0, 0, I - 1)
        Catch ex As Exception
        End Try

    End Sub
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click

        Try
            Dim I As Integer = ListBox1.SelectedIndex
            ' The last entry cannot move down. An empty list also exits here, because Count - 1
            ' and SelectedIndex are both -1.
            If I = ListBox1.Items.Count - 1 Then Exit Sub
            Dim T As Object = ListBox1.Items(I)
            ListBox1.Items.RemoveAt(I)
            ListBox1.Items.Insert(I + 1, T)
            ListBox1.SelectedIndex = I + 1
        Catch ex As Exception
        End Try

    End Sub
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click

        Try
            ' With no selection the index is -1, RemoveAt throws, and the list is left as it was.
            ListBox1.Items.RemoveAt(ListBox1.SelectedIndex)
        Catch ex As Exception
        End Try

    End Sub
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click

        ListBox1.Items.Clear()

    End Sub
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click

        ' The text is normalised through Val before it is added, so "1,000" is added as "1" and an
        ' empty box is added as "0".
        TextBox3.Text = Val(TextBox3.Text).ToString(Globalization.CultureInfo.InvariantCulture)
        If TextBox3.Text <> "" Then
            Dim index As Integer = 0
            Try
                ' The new entry goes just after the selection. With nothing selected (-1) it goes
                ' to the top at index 0.
                index = ListBox1.SelectedIndex + 1
                ListBox1.Items.Insert(index, TextBox3.Text)
            Catch ex As Exception
                ListBox1.Items.Add(TextBox3.Text)
            End Try
            ListBox1.SelectedIndex = index
            ' Clearing comes after the selection is set, because setting SelectedIndex runs
            ' ListBox1_SelectedIndexChanged, which fills TextBox3 with the new entry.
            TextBox3.Text = ""
        End If

    End Sub
    Private Sub Button26_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button26.Click

        Try
            ' Overwrites the selected entry with the box's value as a Double. With no selection it
            ' throws, and the box keeps its text.
            ListBox1.Items.Item(ListBox1.SelectedIndex) = Val(TextBox3.Text)
            TextBox3.Text = ""
        Catch ex As Exception
        End Try

    End Sub
    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged

        Try
            ' Shows the selected value in the edit box. When the list is cleared the index is -1
            ' and the box keeps its old text.
            TextBox3.Text = Val(ListBox1.Items(ListBox1.SelectedIndex)).ToString(Globalization.CultureInfo.InvariantCulture)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' The handlers from here to Button24 do the same jobs for ListBox2 and TextBox6 as the
    ''' ListBox1 handlers above (move, delete, clear, add, modify, load, save), and SaveSetting
    ''' turns ListBox2 into h.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click

        Try
            Dim I As Integer = ListBox2.SelectedIndex
            Dim T As Object = ListBox2.Items(I)
            ListBox2.Items.RemoveAt(I)
            ListBox2.Items.Insert(IIf(I - 1 < 0, 0, I - 1), T)
            ListBox2.SelectedIndex = IIf(I - 1 < 0, 0, I - 1)
        Catch ex As Exception
        End Try

    End Sub
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click

        Try
            Dim I As Integer = ListBox2.SelectedIndex
            If I = ListBox2.Items.Count - 1 Then Exit Sub
            Dim T As Object = ListBox2.Items(I)
            ListBox2.Items.RemoveAt(I)
            ListBox2.Items.Insert(I + 1, T)
            ListBox2.SelectedIndex = I + 1
        Catch ex As Exception
        End Try

    End Sub
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click

        Try
            ListBox2.Items.RemoveAt(ListBox2.SelectedIndex)
        Catch ex As Exception
        End Try

    End Sub
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click

        ListBox2.Items.Clear()

    End Sub
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click

        TextBox6.Text = Val(TextBox6.Text).ToString(Globalization.CultureInfo.InvariantCulture)
        If TextBox6.Text <> "" Then
            Dim index As Integer = 0
            Try
                index = ListBox2.SelectedIndex + 1
                ListBox2.Items.Insert(index, TextBox6.Text)
            Catch ex As Exception
                ListBox2.Items.Add(TextBox6.Text)
            End Try
            ListBox2.SelectedIndex = index
            TextBox6.Text = ""
        End If

    End Sub
    Private Sub Button27_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button27.Click

        Try
            ListBox2.Items.Item(ListBox2.SelectedIndex) = Val(TextBox6.Text)
            TextBox6.Text = ""
        Catch ex As Exception
        End Try

    End Sub
    Private Sub Button23_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button23.Click

        Dim FileHandle As Integer = FreeFile()

        Try
            With OpenFileDialog2
                .FileName = ""
                If .ShowDialog <> DialogResult.Cancel Then
                    ListBox2.Items.Clear()
                    FileOpen(FileHandle, .FileName, OpenMode.Input, OpenAccess.Read, OpenShare.Shared)
                    While Not EOF(FileHandle)
                        ListBox2.Items.Add(Val(LineInput(FileHandle)))
                    End While
                    MsgBox("File loaded.")
                End If
            End With
        Catch ex As Exception
            MsgBox("Error in file loading.", MsgBoxStyle.Critical)
        Finally
            FileClose(FileHandle)
        End Try

    End Sub
    Private Sub Button24_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button24.Click

        If ListBox2.Items.Count = 0 Then Return
        Dim FileHandle As Integer = FreeFile()

        Try
            With SaveFileDialog2
                .FileName = ""
                If .ShowDialog <> DialogResult.Cancel Then
                    FileOpen(FileHandle, .FileName, OpenMode.Output, OpenAccess.Write, OpenShare.LockWrite)
                    Dim tmp As Object
                    For Each tmp In ListBox2.Items
                        PrintLine(FileHandle, Val(tmp).ToString(Globalization.CultureInfo.InvariantCulture))
                    Next
                    MsgBox("File saved.")
                End If
            End With
        Catch ex As Exception
            MsgBox("Error in file saving.", MsgBoxStyle.Critical)
        Finally
            FileClose(FileHandle)
        End Try

    End Sub

    ''' <summary>
    ''' Moves a task up in both ListBox3 and Project.File.Task at the same index, so that entry i of
    ''' the list still shows the caption of Task(i).
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button15.Click

        Try
            Dim I As Integer = ListBox3.SelectedIndex
            Dim S As String = ListBox3.Items(I)
            Dim T As Class_File.TaskType = Project.File.Task(I)
            ListBox3.Items.RemoveAt(I)
            Project.File.Task.RemoveAt(I)
            ListBox3.Items.Insert(IIf(I - 1 < 0, 0, I - 1), S)
            Project.File.Task.Insert(IIf(I - 1 < 0, 0, I - 1), T)
            ListBox3.SelectedIndex = IIf(I - 1 < 0, 0, I - 1)
        Catch ex As Exception
        End Try

    End Sub
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click

        Try
            Dim I As Integer = ListBox3.SelectedIndex
            If I = ListBox3.Items.Count - 1 Then Exit Sub
            Dim S As String = ListBox3.Items(I)
            Dim T As Class_File.TaskType = Project.File.Task(I)
            ListBox3.Items.RemoveAt(I)
            Project.File.Task.RemoveAt(I)
            ListBox3.Items.Insert(I + 1, S)
            Project.File.Task.Insert(I + 1, T)
            ListBox3.SelectedIndex = I + 1
        Catch ex As Exception
        End Try

    End Sub
    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click

        Try
            ' The task is removed before the list entry, while SelectedIndex still points at the
            ' chosen item; removing the list entry first would move or clear the selection.
            Project.File.Task.RemoveAt(ListBox3.SelectedIndex)
            ListBox3.Items.RemoveAt(ListBox3.SelectedIndex)
        Catch ex As Exception
        End Try

    End Sub
    Private Sub Button16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button16.Click

        ' Clears both sides together to keep the list and Task aligned.
        ListBox3.Items.Clear()
        Project.File.Task.Clear()

    End Sub
    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click

        ' Task_Add is given the task collection and ListBox3 themselves, so any change it makes
        ' shows up here without copying back. T and L are set before Init runs.
        Dim fm As New Task_Add
        fm.T = Project.File.Task
        fm.L = ListBox3
        fm.Text = "Add Task"
        fm.Button2.Text = "Add"
        fm.Init()
        fm.ShowDialog(Me)

    End Sub
    Private Sub Button25_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button25.Click

        Try
            ' Modifying needs a selected task. Add has no such check.
            If ListBox3.SelectedIndex < 0 Then Exit Sub
        Catch ex As Exception
            Exit Sub
        End Try

        Dim fm As New Task_Add
        fm.T = Project.File.Task
        fm.L = ListBox3
        fm.Text = "Modify Task"
        fm.Button2.Text = "Modify"
        fm.Init()
        fm.ShowDialog(Me)

    End Sub

    ''' <summary>
    ''' Saves first so the work runs on the current settings, then closes the windows from the
    ''' previous run.
    ''' </summary>
    Private Sub Button20_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click

        SaveSetting()

        If Project.MakePicture.Count Then
            For Each child As Form_Picture In Project.MakePicture
                child.Close()
            Next
        End If
        Project.MakePicture.Clear()

        ' The form is disabled while StartWork runs and re-enabled as soon as it returns.
        Enabled = False

        Dim workWindow As New P_Working
        workWindow.Project = Project
        workWindow.MdiParent = Project
        workWindow.StartWork()

        Enabled = True

    End Sub

    ''' <summary>
    ''' The Project window's title follows the project name each time the box loses focus.
    ''' </summary>
    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus

        Project.Text = TextBox1.Text

    End Sub
    ''' <summary>
    ''' A double-click goes through Button25, so the same selection check applies.
    ''' </summary>
    Private Sub ListBox3_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox3.DoubleClick

        Button25.PerformClick()

    End Sub
    ''' <summary>
    ''' All four file dialogs start in AppPath.
    ''' </summary>
    Private Sub P_Control_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        OpenFileDialog1.InitialDirectory = AppPath
        OpenFileDialog2.InitialDirectory = AppPath
        SaveFileDialog1.InitialDirectory = AppPath
        SaveFileDialog2.InitialDirectory = AppPath

    End Sub

End Class
