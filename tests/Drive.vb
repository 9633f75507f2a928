Imports System.IO
Imports System.Reflection

' Drives the program as a user does: opens a project as the start does, raises the events that
' the mouse and keyboard raise, and answers the modal windows from a timer of their own loop.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>
Module Drive

    ' text of the last message box answered
    Public Msg As String

    ' A new empty folder for a test's files
    Function NewFolder() As String
        NewFolder = Path.Combine(Path.GetTempPath(), "wp" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(NewFolder)
    End Function

    ' Writes a grey picture whose brightness at (x, y) is v(x, y)
    Function MakeBmp(ByVal file As String, ByVal w As Integer, ByVal h As Integer, ByVal v As Func(Of Integer, Integer, Integer)) As String
        Using bmp As New Bitmap(w, h)
            For x As Integer = 0 To w - 1
                For y As Integer = 0 To h - 1
                    bmp.SetPixel(x, y, Color.FromArgb(v(x, y), v(x, y), v(x, y)))
                Next
            Next
            bmp.Save(file, Imaging.ImageFormat.Bmp)
        End Using
        Return file
    End Function

    ' A task as Task_Add makes it with its defaults
    Function NewTask(ByVal caption As String) As Class_File.TaskType
        NewTask.Caption = caption
        NewTask.BGQ = 100
        NewTask.File = ""
    End Function

    ' Saves a project in dir with this picture, g(n), h(n) and tasks, and opens it as the start
    ' does; gives back its control panel
    Function Open(ByVal dir As String, ByVal picture As String, ByVal g() As Double, ByVal h() As Double, ByVal ParamArray tasks() As Class_File.TaskType) As P_Control
        Dim file As New Class_File
        file.FileName = Path.Combine(dir, "p.WPP")
        file.NewFile()
        file.PictureName = picture
        file.g = g
        file.h = h
        file.Task.AddRange(tasks)
        file.SaveFile()
        file.LoadFile()
        Dim project As New P_Project
        project.File = file
        project.Show()
        Return Panel(project)
    End Function

    ' Presses "Do task(s)!" and gives back the result pictures
    Function Run(ByVal panel As P_Control) As Form_Picture()
        panel.Button20.PerformClick()
        Return panel.Project.MakePicture.Cast(Of Form_Picture).ToArray
    End Function

    ' The colour of a picture window's pixel
    Function Pixel(ByVal pic As Form_Picture, ByVal x As Integer, ByVal y As Integer) As Color
        Return CType(pic.PictureBox1.Image, Bitmap).GetPixel(x, y)
    End Function

    ' The control panel of a main window
    Function Panel(ByVal project As Form) As P_Control
        Return project.MdiChildren.OfType(Of P_Control).First
    End Function

    ' Runs act on the first shown window whose class is named name, once ready says it may. A
    ' failing act closes the window, so that the test goes on to fail rather than wait.
    Sub Answer(ByVal name As String, ByVal act As Action(Of Form), Optional ByVal ready As Func(Of Form, Boolean) = Nothing)
        Dim tm As New Timer With {.Interval = 10}
        AddHandler tm.Tick, Sub()
                                For Each fm As Form In Application.OpenForms
                                    If fm.GetType.Name = name AndAlso fm.Visible AndAlso (ready Is Nothing OrElse ready(fm)) Then
                                        tm.Stop()
                                        Try
                                            act(fm)
                                        Catch ex As Exception
                                            fm.Close()
                                        End Try
                                        Exit For
                                    End If
                                Next
                            End Sub
        tm.Start()
    End Sub

    ' Closes the next message box, keeping its text in Msg
    Sub AnswerMsg()
        Msg = Nothing
        Answer("MessageBoxForm", Sub(fm)
                                     Msg = Field(fm, "msgbox_text")
                                     fm.Close()
                                 End Sub)
    End Sub

    ' Types name into the file dialog dlg and presses its Open or Save button. Mono's dialog makes
    ' thumbnails of the folder's pictures on a thread that deadlocks with an Open pressed while it
    ' works, so the dialog is given time first.
    Sub AnswerFile(ByVal dlg As FileDialog, ByVal name As String)
        Dim ticks As Integer = 0
        Answer("DialogForm", Sub(fm)
                                 Field(dlg, "fileNameComboBox").Text = name
                                 Field(dlg, "openSaveButton").PerformClick()
                             End Sub, Function(fm)
                                          ticks += 1
                                          Return ticks > 30
                                      End Function)
    End Sub

    ' Raises an event of a control the way the mouse or keyboard does, e.g. "OnLostFocus"
    Sub Raise(ByVal c As Control, ByVal onEvent As String, ByVal e As EventArgs)
        GetType(Control).GetMethod(onEvent, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    Private Function Field(ByVal o As Object, ByVal name As String) As Object
        Dim t As Type = o.GetType
        Do Until t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance) IsNot Nothing
            t = t.BaseType
        Loop
        Return t.GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(o)
    End Function

End Module
