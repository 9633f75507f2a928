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
    Function MakePicture(ByVal file As String, ByVal w As Integer, ByVal h As Integer, ByVal v As Func(Of Integer, Integer, Integer)) As String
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

    ' Opens the project as the start does, and gives back its control panel
    Function Open(ByVal file As Wavelet_Pro.Class_File) As Wavelet_Pro.P_Control
        Dim project As New Wavelet_Pro.P_Project
        project.File = file
        project.Show()
        Return Panel(project)
    End Function

    ' The control panel of a main window
    Function Panel(ByVal project As Form) As Wavelet_Pro.P_Control
        Return project.MdiChildren.OfType(Of Wavelet_Pro.P_Control).First
    End Function

    ' Runs act on the first shown window whose class is named name
    Sub Answer(ByVal name As String, ByVal act As Action(Of Form))
        Dim tm As New Timer With {.Interval = 20}
        AddHandler tm.Tick, Sub()
                                For Each fm As Form In Application.OpenForms
                                    If fm.GetType.Name = name AndAlso fm.Visible Then
                                        tm.Stop()
                                        act(fm)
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

    ' Types name into the file dialog dlg and presses its Open or Save button
    Sub AnswerFile(ByVal dlg As FileDialog, ByVal name As String)
        Answer("DialogForm", Sub(fm)
                                 Field(dlg, "fileNameComboBox").Text = name
                                 Field(dlg, "openSaveButton").PerformClick()
                             End Sub)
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
