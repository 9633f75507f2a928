''' <summary>
''' Turns the loaded picture into a series of filtered child pictures, one task at a time, while
''' reporting progress and allowing a cancel. StartWork fills the open picture's cc array with
''' per-pixel brightness when Project.Pre_Scan is set. For each task in Project.File.Task it then
''' either spreads the g or h coefficients into a filter and correlates it along rows or columns,
''' or, when tt.SD is set, runs six passes that end in a chain-based edge map. Each result goes
''' through SaveData, CheckLimit and scaling, is coloured by HSBToRGB, is added to
''' Project.MakePicture and becomes the input of the next task. Loops call DoEvents and poll
''' EndTask, which Button1_Click sets, and ShowPic then displays the finished pictures before the
''' form closes.
''' </summary>
Public Class P_Working
    Inherits System.Windows.Forms.Form

#Region " Windows 窗体设计器生成的代码 "

    Public Sub New()
        MyBase.New()

        '该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        '在 InitializeComponent() 调用之后添加任何初始化
    End Sub

#End Region

    ''' <summary>
    ''' One cell of the link grid built in step 5 of the SD passes. Head_i and Head_j hold the
    ''' coordinates of the pixel the chain started from, and Next_i and Next_j hold the next pixel
    ''' in the chain. Checked marks a pixel already placed in a chain, Foot marks the current last
    ''' pixel, and Head marks a start that step 6 walks from. A new array holds False and 0 in every
    ''' field, so an unvisited pixel reads as not checked and not a head.
    ''' </summary>
    Public Structure ChainNode
        Dim Head_i As Integer
        Dim Head_j As Integer
        Dim Foot As Boolean
        Dim Checked As Boolean
        Dim Head As Boolean
        Dim Next_i As Integer
        Dim Next_j As Integer
    End Structure

    ''' <summary>
    ''' Pixel coordinate pair that step 6 stores in an ArrayList for each pixel of a walked chain,
    ''' with x along the width and y along the height.
    ''' </summary>
    Public Structure xy
        Dim x As Integer
        Dim y As Integer
    End Structure

    ''' <summary>
    ''' Parent window that supplies the open picture, the task list in File, the Pre_Scan flag and
    ''' the MakePicture list that collects result windows; StartWork reads it at once, so it must be
    ''' set before StartWork is called.
    ''' </summary>
    Friend Project As P_Project

    ''' <summary>
    ''' Cancel flag set by Button1_Click. StartWork reads it after its DoEvents calls, so a cancel
    ''' takes effect at the next of these checks rather than at once.
    ''' </summary>
    Friend EndTask As Boolean = False

    ''' <summary>
    ''' Each exit path calls Me.Close. Each task reads TempPicture.cc using sizes taken from
    ''' TempPicture's image, so the input picture's cc array and image must have the same width and
    ''' height.
    ''' </summary>
    Friend Sub StartWork()
        Me.Text = "Working, please wait... Pre-scan picture file..."
        Label1.Text = "Pre-scanning picture file..."
        Me.Visible = True
        If EndTask Then
            Me.Close()
            Exit Sub
        End If
        ' Lets the form paint its caption and label before the long scan begins; without it the
        ' window would stay blank until the first DoEvents inside the loops.
        System.Windows.Forms.Application.DoEvents()
        ' With no picture loaded there is nothing to scan or filter.
        If Project.OpenPicture Is Nothing OrElse Project.OpenPicture.PictureBox1.Image Is Nothing Then
            MsgBox("No picture loaded.", MsgBoxStyle.Critical, Nothing)
            Me.Close()
            Exit Sub
        End If
        If Project.Pre_Scan Then
            ' The array is indexed (x, y) with the image's size, and each entry is brightness
            ' times 255, so it runs from 0 to 255. Example: a gray pixel (128, 128, 128) has
            ' brightness 128/255 and gives 128, while pure red has brightness 0.5 and gives 127.5.
            ReDim Project.OpenPicture.cc(Project.OpenPicture.PictureBox1.Image.Width - 1, Project.OpenPicture.PictureBox1.Image.Height - 1)
            P.Maximum = Project.OpenPicture.PictureBox1.Image.Width
            ' GetPixel is a Bitmap method, so the image is copied into a new Bitmap first and the
            ' displayed image is only read.
            Dim ScanBitmap As New Bitmap(Project.OpenPicture.PictureBox1.Image)
            Dim i, j As Integer
            For i = 0 To Project.OpenPicture.PictureBox1.Image.Width - 1
                ' P.Value advances once per column, matching P.Maximum set to the width.
                P.Value = i
                ' A cancel here closes without ShowPic and leaves Project.Pre_Scan True, so the
                ' partly filled array is scanned again on the next run.
                If EndTask Then
                    Me.Close()
                    Exit Sub
                End If
                System.Windows.Forms.Application.DoEvents()
                For j = 0 To Project.OpenPicture.PictureBox1.Image.Height - 1
                    Project.OpenPicture.cc(i, j) = ScanBitmap.GetPixel(i, j).GetBrightness * 255
                Next
            Next
            ' Clearing the flag lets later runs reuse the filled array instead of scanning the
            ' picture again.
            Project.Pre_Scan = False
        End If

        Label1.Text = "Pre-scanning done."

        ' t counts rows or columns finished in the current stage and is written to P.Value; m
        ' indexes filter taps.
        Dim t As Integer = 0, m As Integer

        ' TempPicture is the input of the current task; at the end of each task it is replaced by
        ' that task's output, so the tasks run as a pipeline in list order.
        Dim TempPicture As Form_Picture = Project.OpenPicture
        Dim TaskLeft As Integer = Project.File.Task.Count
        If Project.File.Task.Count <> 0 Then
            Dim TaskNo As Integer
            For TaskNo = 0 To Project.File.Task.Count - 1
                P.Value = 0
                ' Example: with 3 tasks left the caption ends "3 tasks left.", and with 1 it ends
                ' "1 task left.".
                Me.Text = "Working, please wait... " & Format(TaskLeft, "") & " task" & IIf(TaskLeft < 2, "", "s") & " left."
                System.Windows.Forms.Application.DoEvents()
                ' A cancel seen here leaves the task loop and still reaches ShowPic and Close
                ' after it.
                If EndTask Then Exit For
                Dim tt As Class_File.TaskType = Project.File.Task(TaskNo)
                Label1.Text = tt.Caption
                t = 0
                Dim g() As Double
                Dim Ans, MinAns, MaxAns As Double
                Dim j As Integer, k As Integer
                Dim pic As Form_Picture
                Try
                    If tt.GH Then
                        ' Builds the filter by spreading the coefficients 2 ^ tt.IZ apart with
                        ' zeros between them. Example: three coefficients and tt.IZ 1 give six
                        ' taps, with the coefficients at 0, 2 and 4 and zeros at 1, 3 and 5; tt.IZ
                        ' 0 copies them unchanged.
                        ReDim g(CInt((UBound(Project.File.g) + 1) * (2 ^ tt.IZ) - 1))
                        For j = 0 To UBound(Project.File.g)
                            g(j * (2 ^ tt.IZ)) = Project.File.g(j)
                        Next
                    Else
                        ReDim g(CInt((UBound(Project.File.h) + 1) * (2 ^ tt.IZ) - 1))
                        For j = 0 To UBound(Project.File.h)
                            g(j * (2 ^ tt.IZ)) = Project.File.h(j)
                        Next
                    End If
                Catch ex As Exception
                    ' Any failure while building the filter, such as a coefficient array that is
                    ' Nothing making UBound throw, shows a message and closes without ShowPic, so
                    ' results already made in this run are not shown.
                    MsgBox("Cannot apply the g(n) or h(n).", MsgBoxStyle.Critical, Nothing)
                    Me.Close()
                    Exit Sub
                End Try
                If Not tt.SD Then
                    ' Rows of cctemp follow the image height and columns its width, the transpose
                    ' of the cc layout, in both branches below.
                    Dim cctemp(TempPicture.PictureBox1.Image.Height - 1, TempPicture.PictureBox1.Image.Width - 1) As Double
                    If tt.HV Then
                        ' P.Maximum equals the number of times t is advanced: once per row in the
                        ' filter pass, once per row in the copy pass, and once per output column
                        ' when drawing, which is the width halved when tt.Half is set. Example: a
                        ' 100 by 80 image with tt.Half gives 80 * 2 + 50 = 210.
                        P.Maximum = CInt(TempPicture.PictureBox1.Image.Height * 2 + TempPicture.PictureBox1.Image.Width \ IIf(tt.Half, 2, 1))
                        For j = 0 To TempPicture.PictureBox1.Image.Height - 1
                            For k = 0 To TempPicture.PictureBox1.Image.Width - 1
                                Ans = 0
                                ' Correlates each row with the filter, wrapping past the right
                                ' edge to the start of the row. Example: width 8, k 6 and m 3 give
                                ' Q 9, which wraps to column 1.
                                For m = 0 To UBound(g)
                                    Dim Q As Integer = m + k
                                    If Q >= TempPicture.PictureBox1.Image.Width Then Q -= TempPicture.PictureBox1.Image.Width
                                    Ans += TempPicture.cc(Q, j) * g(m)
                                Next
                                cctemp(j, k) = Ans
                            Next
                            t += 1
                            P.Value = t
                            If EndTask Then
                                ShowPic()
                                Me.Close()
                                Exit Sub
                            End If
                            System.Windows.Forms.Application.DoEvents()
                        Next

                        pic = New Form_Picture
                        pic.MdiParent = Project
                        ' With tt.Half only even columns are kept and the width is halved by
                        ' integer division. Example: width 7 gives 3 output columns taken from
                        ' source columns 0, 2 and 4.
                        ReDim pic.cc(CInt(IIf(tt.Half, ((TempPicture.PictureBox1.Image.Width \ 2) - 1), TempPicture.PictureBox1.Image.Width - 1)), TempPicture.PictureBox1.Image.Height - 1)
                        ' cctemp(0, 0) is always copied into pic.cc(0, 0), so seeding MinAns and
                        ' MaxAns from it keeps both inside the range of the copied values.
                        MinAns = cctemp(0, 0)
                        MaxAns = cctemp(0, 0)

                        For j = 0 To TempPicture.PictureBox1.Image.Height - 1
                            For k = 0 To CInt(IIf(tt.Half, ((TempPicture.PictureBox1.Image.Width \ 2) - 1), TempPicture.PictureBox1.Image.Width - 1))
                                pic.cc(k, j) = cctemp(j, k * CInt(IIf(tt.Half, 2, 1)))
                                If pic.cc(k, j) > MaxAns Then MaxAns = pic.cc(k, j)
                                If pic.cc(k, j) < MinAns Then MinAns = pic.cc(k, j)
                            Next
                            t += 1
                            P.Value = t
                            If EndTask Then
                                ShowPic()
                                Me.Close()
                                Exit Sub
                            End If
                            System.Windows.Forms.Application.DoEvents()
                        Next
                    Else
                        ' Here the filter runs down columns, so t advances once per column in each
                        ' of the three passes and P.Maximum is three times the width; with tt.Half
                        ' the drawing pass still covers every column because only rows are halved.
                        P.Maximum = TempPicture.PictureBox1.Image.Width * 3
                        For j = 0 To TempPicture.PictureBox1.Image.Width - 1
                            For k = 0 To TempPicture.PictureBox1.Image.Height - 1
                                Ans = 0
                                For m = 0 To UBound(g)
                                    Dim Q As Integer = m + k
                                    If Q >= TempPicture.PictureBox1.Image.Height Then Q -= TempPicture.PictureBox1.Image.Height
                                    ' Same wrapped correlation as the horizontal case, but
                                    ' stepping down column j and wrapping past the bottom edge.
                                    Ans += TempPicture.cc(j, Q) * g(m)
                                Next
                                cctemp(k, j) = Ans
                            Next
                            t += 1
                            P.Value = t
                            If EndTask Then
                                ShowPic()
                                Me.Close()
                                Exit Sub
                            End If
                            System.Windows.Forms.Application.DoEvents()
                        Next

                        pic = New Form_Picture
                        pic.MdiParent = Project
                        ' With tt.Half only even rows are kept. Example: height 9 gives 4 output
                        ' rows taken from source rows 0, 2, 4 and 6.
                        ReDim pic.cc(TempPicture.PictureBox1.Image.Width - 1, CInt(IIf(tt.Half, ((TempPicture.PictureBox1.Image.Height \ 2) - 1), TempPicture.PictureBox1.Image.Height - 1)))
                        MinAns = cctemp(0, 0)
                        MaxAns = cctemp(0, 0)

                        For j = 0 To TempPicture.PictureBox1.Image.Width - 1
                            For k = 0 To CInt(IIf(tt.Half, ((TempPicture.PictureBox1.Image.Height \ 2) - 1), TempPicture.PictureBox1.Image.Height - 1))
                                pic.cc(j, k) = cctemp(k * CInt(IIf(tt.Half, 2, 1)), j)
                                If pic.cc(j, k) > MaxAns Then MaxAns = pic.cc(j, k)
                                If pic.cc(j, k) < MinAns Then MinAns = pic.cc(j, k)
                            Next
                            t += 1
                            P.Value = t
                            If EndTask Then
                                ShowPic()
                                Me.Close()
                                Exit Sub
                            End If
                            System.Windows.Forms.Application.DoEvents()
                        Next
                    End If
                    ' The data is written before CheckLimit runs, so the file receives the values
                    ' with their negatives intact.
                    SaveData(tt, pic.cc)

                    ' CheckLimit takes MinAns by reference and sets it to 0 when tt.ConvertZero is
                    ' set, so the scaling below then starts from zero while MaxAns keeps the value
                    ' found above.
                    CheckLimit(tt, pic.cc, MinAns)

                    Dim Rate As Single
                    ' With tt.Line, values are stretched from MinAns..MaxAns to 0..255 by Rate = 255
                    ' / (MaxAns - MinAns), using 1 for a zero range. Example: MinAns -20 and MaxAns
                    ' 80 give Rate 2.55, and a value of 80 with BGQ 100 gives 2.55 * 100 = 255.
                    ' Without tt.Line, values are used as they are.
                    If tt.Line Then
                        Rate = CSng(255 / IIf((MaxAns - MinAns) = 0, 1, (MaxAns - MinAns)))
                    Else
                        Rate = 1
                        MinAns = 0
                    End If
                    ' The bitmap has the same size as pic.cc; this matters because the next task
                    ' reads pic.cc using the image's width and height.
                    Dim pct As New Bitmap(UBound(pic.cc, 1) + 1, UBound(pic.cc, 2) + 1)
                    Dim c As Double
                    For j = 0 To UBound(pic.cc, 1)
                        For k = 0 To UBound(pic.cc, 2)
                            ' Example: Rate 1, tt.BGQ 50 and a value of 200 give c 100; with tt.BW
                            ' and tt.BWValue 100 it becomes 255, otherwise HSBToRGB clamps it into
                            ' 0 to 255.
                            c = Rate * (pic.cc(j, k) - MinAns) * tt.BGQ / 100
                            If tt.BW Then
                                If c >= tt.BWValue Then
                                    c = 255
                                Else
                                    c = 0
                                End If
                                ' The thresholded 0 or 255 replaces the filtered value in pic.cc,
                                ' so with tt.BW the next task filters a black and white grid.
                                pic.cc(j, k) = c
                            End If
                            pct.SetPixel(j, k, HSBToRGB(tt, c))
                        Next
                        t += 1
                        P.Value = t
                        If EndTask Then
                            ShowPic()
                            Me.Close()
                            Exit Sub
                        End If
                        System.Windows.Forms.Application.DoEvents()
                    Next
                    pic.Text = tt.Caption
                    pic.PictureBox1.Image = pct
                    ' Results collect in Project.MakePicture and are shown by ShowPic after the
                    ' last task or on a cancel.
                    Project.MakePicture.Add(pic)
                    ' The output becomes the input of the next task, and pic is cleared so no
                    ' reference to this window is left in the loop.
                    TempPicture = pic
                    pic = Nothing
                Else
                    ' The six passes fill these five windows, all created hidden with the same
                    ' MdiParent; step 5 writes only to Nodes. Hori and Vert receive the
                    ' thresholded module values, Wf their combined length, Af the direction codes
                    ' and Edge the values kept from chains.
                    Dim Hori, Vert, Wf, Af, Edge As New Form_Picture

                    Hori.MdiParent = Project
                    Vert.MdiParent = Project
                    Wf.MdiParent = Project
                    Af.MdiParent = Project
                    Edge.MdiParent = Project

                    Hori.Visible = False
                    Vert.Visible = False
                    Wf.Visible = False
                    Af.Visible = False
                    Edge.Visible = False

                    Hori.Text = tt.Caption & " Horizontal " & IIf(tt.GH, "g(n)", "h(n)")
                    Vert.Text = tt.Caption & " Vertical " & IIf(tt.GH, "g(n)", "h(n)")
                    Wf.Text = tt.Caption & " Wf"
                    Af.Text = tt.Caption & " Af (arctan)"
                    Edge.Text = tt.Caption & " Final: Edge Pick-up"

                    ' P.Maximum counts one step per row in the filter and copy passes and one per
                    ' column in the drawing pass.
                    P.Maximum = TempPicture.PictureBox1.Image.Height * 2 + TempPicture.PictureBox1.Image.Width
                    Label1.Text = tt.Caption & " 1/6: Horizontal " & IIf(tt.GH, "g(n)", "h(n)") & " Module value"
                    t = 0
                    ' Values whose size is below Bound are set to zero. Example: width 100 gives
                    ' Sqrt(2 * 2) = 2, so anything between -2 and 2 becomes 0; width 1000 gives
                    ' about 2.449.
                    Dim Bound As Double = Math.Sqrt(2 * Math.Log10(TempPicture.PictureBox1.Image.Width))
                    Dim cc_temp((TempPicture.PictureBox1.Image.Height - 1), (TempPicture.PictureBox1.Image.Width - 1)) As Double

                    ' Same wrapped row correlation as the non-SD horizontal case, without halving.
                    For j = 0 To TempPicture.PictureBox1.Image.Height - 1
                        For k = 0 To TempPicture.PictureBox1.Image.Width - 1
                            Ans = 0
                            For m = 0 To UBound(g)
                                Dim Q As Integer = m + k
                                If Q >= TempPicture.PictureBox1.Image.Width Then Q -= TempPicture.PictureBox1.Image.Width
                                Ans += TempPicture.cc(Q, j) * g(m)
                            Next
                            cc_temp(j, k) = Ans
                        Next
                        t += 1
                        P.Value = t
                        If EndTask Then
                            ShowPic()
                            Me.Close()
                            Exit Sub
                        End If
                        System.Windows.Forms.Application.DoEvents()
                    Next

                    ReDim Hori.cc(TempPicture.PictureBox1.Image.Width - 1, TempPicture.PictureBox1.Image.Height - 1)
                    MinAns = cc_temp(0, 0)
                    ' The seed follows the same zeroing rule as the loop, so MinAns and MaxAns
                    ' start from the value Hori.cc(0, 0) will actually hold.
                    If Math.Abs(cc_temp(0, 0)) < Bound Then MinAns = 0
                    MaxAns = MinAns
                    For j = 0 To TempPicture.PictureBox1.Image.Height - 1
                        For k = 0 To TempPicture.PictureBox1.Image.Width - 1
                            Hori.cc(k, j) = cc_temp(j, k)
                            If Math.Abs(Hori.cc(k, j)) < Bound Then Hori.cc(k, j) = 0
                            If Hori.cc(k, j) > MaxAns Then MaxAns = Hori.cc(k, j)
                            If Hori.cc(k, j) < MinAns Then MinAns = Hori.cc(k, j)
                        Next
                        t += 1
                        P.Value = t
                        If EndTask Then
                            ShowPic()
                            Me.Close()
                            Exit Sub
                        End If
                        System.Windows.Forms.Application.DoEvents()
                    Next
                    ' Saved after the Bound zeroing but before CheckLimit and scaling.
                    SaveData(tt, Hori.cc, " Horizontal " & IIf(tt.GH, "g(n)", "h(n)") & " Module value")

                    CheckLimit(tt, Hori.cc, MinAns)

                    Dim Rate As Single
                    If tt.Line Then
                        Rate = CSng(255 / IIf((MaxAns - MinAns) = 0, 1, (MaxAns - MinAns)))
                    Else
                        Rate = 1
                        MinAns = 0
                    End If

                    Dim pct As New Bitmap(UBound(Hori.cc, 1) + 1, UBound(Hori.cc, 2) + 1)
                    Dim c As Double
                    For j = 0 To UBound(Hori.cc, 1)
                        For k = 0 To UBound(Hori.cc, 2)
                            c = Rate * (Hori.cc(j, k) - MinAns) * tt.BGQ / 100
                            If tt.BW Then
                                If c >= tt.BWValue Then
                                    c = 255
                                Else
                                    c = 0
                                End If
                                Hori.cc(j, k) = c
                            End If
                            pct.SetPixel(j, k, HSBToRGB(tt, c))
                        Next
                        t += 1
                        P.Value = t
                        If EndTask Then
                            ShowPic()
                            Me.Close()
                            Exit Sub
                        End If
                        System.Windows.Forms.Application.DoEvents()
                    Next
                    ' Hori.cc keeps the values changed by CheckLimit and tt.BW, and steps 3 and 4
                    ' read them from here.
                    Hori.PictureBox1.Image = pct
                    Project.MakePicture.Add(Hori)

                    P.Maximum = TempPicture.PictureBox1.Image.Width * 3
                    Label1.Text = tt.Caption & " 2/6: Vertical " & IIf(tt.GH, "g(n)", "h(n)") & " Module value"
                    t = 0
                    ' The vertical bound uses the height. Example: height 10 gives Sqrt(2), about
                    ' 1.414.
                    Bound = Math.Sqrt(2 * Math.Log10(TempPicture.PictureBox1.Image.Height))
                    Dim cc_temp1((TempPicture.PictureBox1.Image.Height - 1), (TempPicture.PictureBox1.Image.Width - 1)) As Double

                    ' Columns form the outer loop, so t advances once per column and P.Maximum of
                    ' three times the width covers this pass, the copy pass and the drawing pass.
                    For k = 0 To TempPicture.PictureBox1.Image.Width - 1
                        For j = 0 To TempPicture.PictureBox1.Image.Height - 1
                            Ans = 0
                            For m = 0 To UBound(g)
                                Dim Q As Integer = m + j
                                If Q >= TempPicture.PictureBox1.Image.Height Then Q -= TempPicture.PictureBox1.Image.Height
                                Ans += TempPicture.cc(k, Q) * g(m)
                            Next
                            cc_temp1(j, k) = Ans
                        Next
                        t += 1
                        P.Value = t
                        If EndTask Then
                            ShowPic()
                            Me.Close()
                            Exit Sub
                        End If
                        System.Windows.Forms.Application.DoEvents()
                    Next

                    ReDim Vert.cc(TempPicture.PictureBox1.Image.Width - 1, TempPicture.PictureBox1.Image.Height - 1)
                    MinAns = cc_temp1(0, 0)
                    If Math.Abs(cc_temp1(0, 0)) < Bound Then MinAns = 0
                    MaxAns = MinAns
                    For j = 0 To TempPicture.PictureBox1.Image.Width - 1
                        For k = 0 To TempPicture.PictureBox1.Image.Height - 1
                            ' cc_temp1 is stored row first, so the transpose brings Vert.cc into
                            ' the same (x, y) layout as Hori.cc, which steps 3 and 4 need to pair
                            ' their entries.
                            Vert.cc(j, k) = cc_temp1(k, j)
                            If Math.Abs(Vert.cc(j, k)) < Bound Then Vert.cc(j, k) = 0
                            If Vert.cc(j, k) > MaxAns Then MaxAns = Vert.cc(j, k)
                            If Vert.cc(j, k) < MinAns Then MinAns = Vert.cc(j, k)
                        Next
                        t += 1
                        P.Value = t
                        If EndTask Then
                            ShowPic()
                            Me.Close()
                            Exit Sub
                        End If
                        System.Windows.Forms.Application.DoEvents()
                    Next
                    SaveData(tt, Vert.cc, " Vertical " & IIf(tt.GH, "g(n)", "h(n)") & " Module value")

                    CheckLimit(tt, Vert.cc, MinAns)

                    If tt.Line Then
                        Rate = CSng(255 / IIf((MaxAns - MinAns) = 0, 1, (MaxAns - MinAns)))
                    Else
                        Rate = 1
                        MinAns = 0
                    End If

                    Dim pct1 As New Bitmap(UBound(Vert.cc, 1) + 1, UBound(Vert.cc, 2) + 1)
                    For j = 0 To UBound(Vert.cc, 1)
                        For k = 0 To UBound(Vert.cc, 2)
                            c = Rate * (Vert.cc(j, k) - MinAns) * tt.BGQ / 100
                            If tt.BW Then
                                If c >= tt.BWValue Then
                                    c = 255
                                Else
                                    c = 0
                                End If
                                Vert.cc(j, k) = c
                            End If
                            pct1.SetPixel(j, k, HSBToRGB(tt, c))
                        Next
                        t += 1
                        P.Value = t
                        If EndTask Then
                            ShowPic()
                            Me.Close()
                            Exit Sub
                        End If
                        System.Windows.Forms.Application.DoEvents()
                    Next
                    Vert.PictureBox1.Image = pct1
                    Project.MakePicture.Add(Vert)

                    ' P.Maximum counts one step per column here and one per column in the drawing
                    ' pass below.
                    P.Maximum = TempPicture.PictureBox1.Image.Width * 2
                    Label1.Text = tt.Caption & " 3/6: Wf"
                    t = 0
                    ' Combines the two module values at each pixel into a length. Example: Hori 3
                    ' and Vert 4 give 5. Both grids have the input's size, so their indexes line
                    ' up.
                    ReDim Wf.cc(UBound(Hori.cc, 1), UBound(Hori.cc, 2))
                    MaxAns = Math.Sqrt(Hori.cc(0, 0) ^ 2 + Vert.cc(0, 0) ^ 2)
                    MinAns = MaxAns
                    For j = 0 To UBound(Wf.cc, 1)
                        For k = 0 To UBound(Wf.cc, 2)
                            Wf.cc(j, k) = Math.Sqrt(Hori.cc(j, k) ^ 2 + Vert.cc(j, k) ^ 2)
                            If Wf.cc(j, k) > MaxAns Then MaxAns = Wf.cc(j, k)
                            If Wf.cc(j, k) < MinAns Then MinAns = Wf.cc(j, k)
                        Next
                        t += 1
                        P.Value = t
                        If EndTask Then
                            ShowPic()
                            Me.Close()
                            Exit Sub
                        End If
                        System.Windows.Forms.Application.DoEvents()
                    Next

                    ' Wf is not passed to CheckLimit; a square root is never negative, so there is
                    ' nothing to clamp.
                    SaveData(tt, Wf.cc, "Wf")

                    If tt.Line Then
                        Rate = CSng(255 / IIf((MaxAns - MinAns) = 0, 1, (MaxAns - MinAns)))
                    Else
                        Rate = 1
                        MinAns = 0
                    End If

                    Dim pct2 As New Bitmap(UBound(Hori.cc, 1) + 1, UBound(Hori.cc, 2) + 1)
                    For j = 0 To UBound(Wf.cc, 1)
                        For k = 0 To UBound(Wf.cc, 2)
                            c = Rate * (Wf.cc(j, k) - MinAns) * tt.BGQ / 100
                            If tt.BW Then
                                If c >= tt.BWValue Then
                                    c = 255
                                Else
                                    c = 0
                                End If
                                ' With tt.BW, Wf.cc becomes 0 or 255, so step 5 starts chains only
                                ' where it is 255.
                                Wf.cc(j, k) = c
                            End If
                            pct2.SetPixel(j, k, HSBToRGB(tt, c))
                        Next
                        t += 1
                        P.Value = t
                        If EndTask Then
                            ShowPic()
                            Me.Close()
                            Exit Sub
                        End If
                        System.Windows.Forms.Application.DoEvents()
                    Next
                    Wf.PictureBox1.Image = pct2
                    Project.MakePicture.Add(Wf)

                    P.Maximum = TempPicture.PictureBox1.Image.Width * 2
                    Label1.Text = tt.Caption & " 4/6: Af (arctan)"
                    t = 0
                    ' The angle comes from the two module values. Hori 0 gives π/2, or -π/2 for a
                    ' negative Vert; otherwise it is Atan(Vert/Hori), moved on by π when Hori is
                    ' negative. Results lie between -π/2 and 3π/2. Example: Hori 1, Vert 1 gives
                    ' π/4; Hori -1, Vert 1 gives 3π/4.
                    ReDim Af.cc(UBound(Wf.cc, 1), UBound(Wf.cc, 2))
                    For j = 0 To UBound(Af.cc, 1)
                        For k = 0 To UBound(Af.cc, 2)
                            If Hori.cc(j, k) = 0 Then
                                Af.cc(j, k) = IIf(Vert.cc(j, k) < 0, -Math.PI / 2, Math.PI / 2)
                            Else
                                Af.cc(j, k) = Math.Atan(Vert.cc(j, k) / Hori.cc(j, k))
                            End If
                            If Hori.cc(j, k) < 0 Then Af.cc(j, k) = Math.PI + Af.cc(j, k)
                        Next
                        t += 1
                        P.Value = t
                        If EndTask Then
                            ShowPic()
                            Me.Close()
                            Exit Sub
                        End If
                        System.Windows.Forms.Application.DoEvents()
                    Next

                    ' Saves the angle in radians before Af.cc is overwritten with direction
                    ' codes 0 to 7.
                    SaveData(tt, Af.cc, "Af (arctan)")

                    Dim pct3 As New Bitmap(UBound(Af.cc, 1) + 1, UBound(Af.cc, 2) + 1)
                    Dim v8, v7, v6, v5, v4, v3, v1, vx As Double

                    ' The bounds split the angle range into eight sectors of π/4 centred on
                    ' multiples of π/4, with v3 and v4 mirroring v7 and v8 about π. Code 4 covers
                    ' angles near 0, 3 near π/4, 2 near π/2, 1 near 3π/4, 0 near π, 7 near 5π/4, 5
                    ' near -π/4, and 6 both ends near 3π/2 and -π/2. Example: π/4 falls in [π/8,
                    ' 3π/8) and gets code 3.
                    v8 = 7 * Math.PI / 8
                    v7 = 5 * Math.PI / 8
                    v6 = 3 * Math.PI / 8
                    v5 = Math.PI / 8
                    vx = -(Math.PI / 8)
                    v1 = -(3 * Math.PI / 8)
                    v3 = 2 * Math.PI - v7
                    v4 = 2 * Math.PI - v8
                    Dim AV As Double

                    For j = 0 To UBound(Af.cc, 1)
                        For k = 0 To UBound(Af.cc, 2)
                            ' AV keeps the angle because each If below overwrites Af.cc.
                            ' Testing Af.cc instead would let a code just written, such as 0,
                            ' match a later range.
                            AV = Af.cc(j, k)
                            If AV > v3 Then Af.cc(j, k) = 6
                            If AV <= v3 And AV > v4 Then Af.cc(j, k) = 7
                            If AV <= v4 And AV > v8 Then Af.cc(j, k) = 0
                            If AV <= v8 And AV > v7 Then Af.cc(j, k) = 1
                            If AV <= v7 And AV >= v6 Then Af.cc(j, k) = 2
                            If AV < v6 And AV >= v5 Then Af.cc(j, k) = 3
                            If AV < v5 And AV >= vx Then Af.cc(j, k) = 4
                            If AV < vx And AV >= v1 Then Af.cc(j, k) = 5
                            If AV < v1 Then Af.cc(j, k) = 6
                            ' The display value comes from the angle, not the code. Example: -π/2
                            ' gives 63.75 and 0 gives 127.5; any angle above π gives more than
                            ' 255, which HSBToRGB clamps to 255.
                            pct3.SetPixel(j, k, HSBToRGB(tt, (AV + Math.PI) * 255 / Math.PI / 2))
                        Next
                        t += 1
                        P.Value = t
                        If EndTask Then
                            ShowPic()
                            Me.Close()
                            Exit Sub
                        End If
                        System.Windows.Forms.Application.DoEvents()
                    Next
                    Af.PictureBox1.Image = pct3
                    Project.MakePicture.Add(Af)

                    ' P.Maximum counts one step per column in the linking pass.
                    P.Maximum = TempPicture.PictureBox1.Image.Width
                    Label1.Text = tt.Caption & " 5/6: Pre-scan for edge picking-up"
                    t = 0
                    P.Value = 0
                    ' Step 5 links pixels into chains by following each pixel's direction code one
                    ' neighbour at a time, and step 6 walks those chains from their heads.
                    Dim Nodes((TempPicture.PictureBox1.Image.Width - 1), (TempPicture.PictureBox1.Image.Height - 1)) As ChainNode
                    For j = 0 To TempPicture.PictureBox1.Image.Width - 1
                        For k = 0 To TempPicture.PictureBox1.Image.Height - 1
                            ' Every pixel with a nonzero Wf that no earlier walk has reached
                            ' starts a new chain and is its own head.
                            If Wf.cc(j, k) <> 0 Then
                                If Nodes(j, k).Checked = False Then
                                    Nodes(j, k).Checked = True
                                    Nodes(j, k).Head = True
                                    Nodes(j, k).Foot = True
                                    Nodes(j, k).Head_i = j
                                    Nodes(j, k).Head_j = k
                                    Dim temp_i As Integer = j
                                    Dim temp_j As Integer = k
                                    Do
                                        Dim x As Integer = temp_i
                                        Dim y As Integer = temp_j
                                        ' Each code moves one pixel in the direction of its angle,
                                        ' with j growing down the image. Example: code 3, near
                                        ' π/4, moves right and up by one; code 6 moves down and
                                        ' code 2 moves up.
                                        Select Case Af.cc(temp_i, temp_j)
                                            Case 0
                                                temp_i -= 1
                                            Case 1
                                                temp_i -= 1
                                                temp_j -= 1
                                            Case 2
                                                temp_j -= 1
                                            Case 3
                                                temp_i += 1
                                                temp_j -= 1
                                            Case 4
                                                temp_i += 1
                                            Case 5
                                                temp_i += 1
                                                temp_j += 1
                                            Case 6
                                                temp_j += 1
                                            Case 7
                                                temp_i -= 1
                                                temp_j += 1
                                        End Select

                                        If Not (temp_j < 0 Or temp_i < 0) And Not (temp_i >= TempPicture.PictureBox1.Image.Width) And Not (temp_j >= TempPicture.PictureBox1.Image.Height) Then
                                            ' A free neighbour is appended even when its Wf is 0.
                                            ' It is marked visited, given the same head and
                                            ' becomes the new foot, and the walk continues from
                                            ' it.
                                            If Nodes(temp_i, temp_j).Checked = False Then
                                                Nodes(x, y).Next_i = temp_i
                                                Nodes(x, y).Next_j = temp_j
                                                Nodes(x, y).Foot = False
                                                Nodes(temp_i, temp_j).Head_i = Nodes(x, y).Head_i
                                                Nodes(temp_i, temp_j).Head_j = Nodes(x, y).Head_j
                                                Nodes(temp_i, temp_j).Checked = True
                                                Nodes(temp_i, temp_j).Foot = True
                                                ' Continue Do goes back to the top, where x and y
                                                ' are reloaded from temp_i and temp_j, so the walk
                                                ' carries on from the node just added. Each pass
                                                ' marks a new node Checked, so a walk ends after at
                                                ' most as many steps as there are pixels.
                                                Continue Do
                                            Else
                                                ' When the neighbour belongs to a chain whose head
                                                ' differs in both coordinates, the current foot is
                                                ' linked to it and the walk stops. If the neighbour
                                                ' was a head, it loses that flag, so step 6 reaches
                                                ' its chain through this one instead of starting
                                                ' there.
                                                If (Nodes(temp_i, temp_j).Head_i <> Nodes(x, y).Head_i) And (Nodes(temp_i, temp_j).Head_j <> Nodes(x, y).Head_j) Then
                                                    Nodes(temp_i, temp_j).Head = False
                                                    Nodes(x, y).Foot = False
                                                    Nodes(x, y).Next_i = temp_i
                                                    Nodes(x, y).Next_j = temp_j
                                                    Exit Do
                                                End If
                                            End If
                                        End If
                                        ' Reached when the step leaves the image or the neighbour
                                        ' fails the head test above; the current node then stays a
                                        ' foot and its walk ends.
                                        Exit Do
                                    Loop
                                End If
                            End If
                            System.Windows.Forms.Application.DoEvents()
                            If EndTask Then
                                ShowPic()
                                Me.Close()
                                Exit Sub
                            End If
                        Next
                        t += 1
                        P.Value = t
                        System.Windows.Forms.Application.DoEvents()
                    Next

                    P.Maximum = TempPicture.PictureBox1.Image.Width * 2
                    Label1.Text = tt.Caption & " 6/6: Edge pick-up"
                    t = 0
                    P.Value = 0
                    Dim MaxVal, MinVal As Double
                    ' MinVal and MaxVal start at 256 and -1, so any kept value from 0 to 255
                    ' replaces both. Pixels never kept stay 0 in Edge.cc and do not enter the
                    ' range.
                    MinVal = 256
                    MaxVal = -1
                    ReDim Edge.cc(UBound(Af.cc, 1), UBound(Af.cc, 2))
                    Dim i As Integer
                    ' Each head is walked along its Next links until a node marked Foot,
                    ' collecting the coordinates in order; t advances once per column.
                    For i = 0 To TempPicture.PictureBox1.Image.Width - 1
                        For j = 0 To TempPicture.PictureBox1.Image.Height - 1
                            If Nodes(i, j).Head Then
                                Dim Length As New System.Collections.ArrayList
                                Dim temp_i As Integer = i
                                Dim temp_j As Integer = j
                                Dim temp As xy
                                Do
                                    System.Windows.Forms.Application.DoEvents()
                                    temp.x = temp_i
                                    temp.y = temp_j
                                    ' xy is a structure, so Add stores a boxed copy, and reusing
                                    ' temp for the next pixel leaves earlier entries unchanged.
                                    Length.Add(temp)
                                    If Not Nodes(temp_i, temp_j).Foot Then
                                        ' old_i keeps the old x, because temp_i is replaced
                                        ' before Next_j of the same node is read.
                                        Dim old_i As Integer = temp_i
                                        temp_i = Nodes(temp_i, temp_j).Next_i
                                        temp_j = Nodes(old_i, temp_j).Next_j
                                    Else
                                        ' Chains with fewer pixels than tt.TV leave Edge.cc at
                                        ' zero. The count includes every pixel walked, including
                                        ' pixels with Wf 0 and pixels of a chain joined in step 5.
                                        If Length.Count >= tt.TV Then
                                            Select Case Length.Count
                                                Case 1
                                                    ' A one-pixel chain is the head itself, at (i, j).
                                                    Edge.cc(i, j) = Wf.cc(i, j)
                                                    If Edge.cc(i, j) > MaxVal Then MaxVal = Edge.cc(i, j)
                                                    If Edge.cc(i, j) < MinVal Then MinVal = Edge.cc(i, j)
                                                Case 2
                                                    Dim m1x As Integer = CInt(Length(0).x)
                                                    Dim m2x As Integer = CInt(Length(1).x)
                                                    Dim m1y As Integer = CInt(Length(0).y)
                                                    Dim m2y As Integer = CInt(Length(1).y)
                                                    ' In a two-pixel chain the larger Wf is kept; on a
                                                    ' tie both are kept.
                                                    If Wf.cc(m1x, m1y) >= Wf.cc(m2x, m2y) Then
                                                        Edge.cc(m1x, m1y) = Wf.cc(m1x, m1y)
                                                        If Edge.cc(m1x, m1y) > MaxVal Then MaxVal = Edge.cc(m1x, m1y)
                                                        If Edge.cc(m1x, m1y) < MinVal Then MinVal = Edge.cc(m1x, m1y)
                                                    End If
                                                    If Wf.cc(m1x, m1y) <= Wf.cc(m2x, m2y) Then
                                                        Edge.cc(m2x, m2y) = Wf.cc(m2x, m2y)
                                                        If Edge.cc(m2x, m2y) > MaxVal Then MaxVal = Edge.cc(m2x, m2y)
                                                        If Edge.cc(m2x, m2y) < MinVal Then MinVal = Edge.cc(m2x, m2y)
                                                    End If
                                                Case Else
                                                    ' The forward pass marks a pixel whose Wf drops to
                                                    ' the next one, but only the first drop after a
                                                    ' rise; swt starts True, so a chain that falls from
                                                    ' its first pixel marks that pixel. Example: Wf 1,
                                                    ' 3, 2, 4, 1 marks the 3 and the 4.
                                                    Dim swt As Boolean = True
                                                    Dim iy As Integer
                                                    Dim l As xy
                                                    Dim n As xy
                                                    For iy = 0 To Length.Count - 2
                                                        l = CType(Length.Item(iy), xy)
                                                        n = CType(Length.Item(iy + 1), xy)
                                                        If Wf.cc(l.x, l.y) > Wf.cc(n.x, n.y) Then
                                                            If swt Then
                                                                Edge.cc(l.x, l.y) = Wf.cc(l.x, l.y)
                                                                If Edge.cc(l.x, l.y) > MaxVal Then MaxVal = Edge.cc(l.x, l.y)
                                                                If Edge.cc(l.x, l.y) < MinVal Then MinVal = Edge.cc(l.x, l.y)
                                                                swt = False
                                                            End If
                                                        End If
                                                        If Wf.cc(l.x, l.y) < Wf.cc(n.x, n.y) Then
                                                            swt = True
                                                        End If
                                                    Next

                                                    ' The backward pass copies a pixel's Edge value onto
                                                    ' an equal predecessor, so a flat top takes the mark
                                                    ' of its last pixel. Example: for Wf 1, 3, 3, 2 the
                                                    ' forward pass marks the third entry and this pass
                                                    ' copies 3 onto the second.
                                                    For iy = Length.Count - 2 To 0 Step -1
                                                        l = CType(Length.Item(iy), xy)
                                                        n = CType(Length.Item(iy + 1), xy)
                                                        If Wf.cc(l.x, l.y) = Wf.cc(n.x, n.y) Then
                                                            Edge.cc(l.x, l.y) = Edge.cc(n.x, n.y)
                                                        End If
                                                    Next
                                                    ' The forward pass marks only the left pixel of each
                                                    ' pair, so it never marks the last entry; these two
                                                    ' checks set the last entry from its own Wf when it
                                                    ' is below its predecessor, or copy the
                                                    ' predecessor's Edge value when they are equal.
                                                    If Wf.cc(CInt(Length.Item(Length.Count - 1).x), CInt(Length.Item(Length.Count - 1).y)) < Wf.cc(CInt(Length.Item(Length.Count - 2).x), CInt(Length.Item(Length.Count - 2).y)) Then
                                                        Edge.cc(CInt(Length.Item(Length.Count - 1).x), CInt(Length.Item(Length.Count - 1).y)) = Wf.cc(CInt(Length(Length.Count - 1).x), CInt(Length(Length.Count - 1).y))
                                                        If Edge.cc(CInt(Length.Item(Length.Count - 1).x), CInt(Length.Item(Length.Count - 1).y)) > MaxVal Then MaxVal = Edge.cc(CInt(Length.Item(Length.Count - 1).x), CInt(Length.Item(Length.Count - 1).y))
                                                        If Edge.cc(CInt(Length.Item(Length.Count - 1).x), CInt(Length.Item(Length.Count - 1).y)) < MinVal Then MinVal = Edge.cc(CInt(Length.Item(Length.Count - 1).x), CInt(Length.Item(Length.Count - 1).y))
                                                    End If
                                                    If Wf.cc(CInt(Length.Item(Length.Count - 1).x), CInt(Length.Item(Length.Count - 1).y)) = Wf.cc(CInt(Length.Item(Length.Count - 2).x), CInt(Length.Item(Length.Count - 2).y)) Then
                                                        Edge.cc(CInt(Length.Item(Length.Count - 1).x), CInt(Length.Item(Length.Count - 1).y)) = Edge.cc(CInt(Length.Item(Length.Count - 2).x), CInt(Length.Item(Length.Count - 2).y))
                                                    End If
                                            End Select
                                        End If
                                        Exit Do
                                    End If
                                Loop
                            End If
                        Next
                        t += 1
                        P.Value = t
                        If EndTask Then
                            ShowPic()
                            Me.Close()
                            Exit Sub
                        End If
                        System.Windows.Forms.Application.DoEvents()
                    Next

                    Dim Rate1 As Single
                    If tt.Line Then
                        ' Same stretch as the other passes, using the range of the values kept in
                        ' Edge.cc.
                        Rate1 = CSng(255 / IIf((MaxVal - MinVal) = 0, 1, (MaxVal - MinVal)))
                    Else
                        Rate1 = 1
                        MinVal = 0
                    End If

                    ' Saved before scaling, so the file holds the kept Wf values with zeros
                    ' elsewhere.
                    SaveData(tt, Edge.cc, "Final: Edge Pick-up")

                    Dim pct4 As New Bitmap(UBound(Edge.cc, 1) + 1, UBound(Edge.cc, 2) + 1)
                    Dim c1 As Double
                    For j = 0 To UBound(Edge.cc, 1)
                        For k = 0 To UBound(Edge.cc, 2)
                            c1 = (Rate1 * (Edge.cc(j, k)) - MinVal) * tt.BGQ / 100
                            If tt.BW Then
                                If c1 >= tt.BWValue Then
                                    c1 = 255
                                Else
                                    c1 = 0
                                End If
                                Edge.cc(j, k) = c1
                            End If
                            pct4.SetPixel(j, k, HSBToRGB(tt, c1))
                        Next
                        t += 1
                        P.Value = t
                        If EndTask Then
                            ShowPic()
                            Me.Close()
                            Exit Sub
                        End If
                        System.Windows.Forms.Application.DoEvents()
                    Next
                    Edge.PictureBox1.Image = pct4
                    Project.MakePicture.Add(Edge)
                    ' The edge map is the input of the next task, with its Edge.cc set to 0 or 255
                    ' when tt.BW is set.
                    TempPicture = Edge
                    pic = Nothing

                End If
                ' Counts down for the caption shown at the start of the next task.
                TaskLeft -= 1
            Next
        End If
        ' Reached after the last task or after a cancel at the top of a task, so finished results
        ' are shown either way.
        ShowPic()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Shows the windows collected in Project.MakePicture. It runs on completion and on each cancel
    ''' inside a task, so an SD task stopped partway shows the windows it had already added.
    ''' </summary>
    Private Sub ShowPic()
        If Project.MakePicture.Count <> 0 Then
            Dim i As Form_Picture
            For Each i In Project.MakePicture
                ' Releases each window's cc array before it is shown, so the numeric grids are not
                ' kept alongside the bitmaps.
                i.cc = Nothing
                i.ResizeWindow()
                i.Show()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Only requests the stop; StartWork sees EndTask at its next check and closes the form.
    ''' Disabling the button prevents a second request while the current row or column finishes.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        EndTask = True
        Button1.Enabled = False
        Button1.Text = "Wait..."
    End Sub

    ''' <summary>
    ''' Appends one block per call to the file named in tt.File and does nothing when that name is
    ''' empty. SDText labels the step for SD tasks; other tasks are labelled from tt.GH and tt.HV.
    ''' </summary>
    Private Sub SaveData(ByVal tt As Class_File.TaskType, ByVal cc(,) As Double, Optional ByVal SDText As String = "")
        If tt.File = "" Then Exit Sub
        ' FreeFile gives a file number not in use, so this block does not clash with other files
        ' open in the program.
        Dim flh As Integer = FreeFile()
        Dim i, j As Integer
        Try
            ' Append keeps blocks from earlier calls and runs; LockWrite stops others from writing
            ' the file while it is open.
            FileOpen(flh, tt.File, OpenMode.Append, OpenAccess.Write, OpenShare.LockWrite)
            PrintLine(flh, "")
            PrintLine(flh, "Data output by Wavelet Pro - " & Now.ToString)
            PrintLine(flh, "")
            PrintLine(flh, "Task Caption: " & tt.Caption)
            If Not tt.SD Then PrintLine(flh, "Task: " & IIf(tt.GH, "g(n)", "h(n)") & " " & IIf(tt.HV, "Horizontal", "Vertical"))
            If tt.SD Then PrintLine(flh, "Task: " & SDText)
            PrintLine(flh, "Size: " & Format(UBound(cc, 1) + 1, "") & "*" & Format(UBound(cc, 2) + 1, ""))
            ' Values are written one per line, all entries with first index 0 first, then first
            ' index 1, and so on, with a blank line after each group. Example: a 2 by 3 grid
            ' writes three values, a blank line, three more and a blank line.
            For i = 0 To UBound(cc, 1)
                For j = 0 To UBound(cc, 2)
                    PrintLine(flh, cc(i, j))
                Next
                PrintLine(flh, "")
            Next
            PrintLine(flh, "")
            PrintLine(flh, "")
        Catch ex As Exception
            ' A write error is reported and the work carries on; Finally closes the file number
            ' whether or not the writing succeeded.
            MsgBox("Cannot write data to file: " & tt.File & vbCrLf & "Press ENTER to go on working.", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly)
        Finally
            FileClose(flh)
        End Try
    End Sub

    ''' <summary>
    ''' With tt.ConvertZero set, replaces each negative entry of cc with 0 in place and sets the
    ''' caller's Min to 0; otherwise it changes nothing. Example: entries -5, 2 and 7 become 0, 2
    ''' and 7.
    ''' </summary>
    Private Sub CheckLimit(ByVal tt As Class_File.TaskType, ByRef cc(,) As Double, ByRef Min As Double)
        If Not tt.ConvertZero Then Exit Sub
        Dim i, j As Integer
        For i = 0 To UBound(cc, 1)
            For j = 0 To UBound(cc, 2)
                cc(i, j) = IIf(cc(i, j) >= 0, cc(i, j), 0)
            Next
        Next
        Min = 0
    End Sub

    ''' <summary>
    ''' Colours one value: it clamps the value to 0..255, returns that gray when tt.Saturation is 0,
    ''' and otherwise builds a colour whose strongest channel equals the value, whose weakest is
    ''' lowered by the saturation, and whose third sits between them by the hue's place in its
    ''' 60-degree sector.
    ''' </summary>
    Public Function HSBToRGB(ByVal tt As Class_File.TaskType, ByVal InputData As Double) As System.Drawing.Color
        If InputData > 255 Then InputData = 255
        If InputData < 0 Then InputData = 0
        Dim r, g, b As Short
        If tt.Saturation = 0 Then
            r = CShort(InputData)
            g = CShort(InputData)
            b = CShort(InputData)
        Else
            Dim MaxColor As Double = InputData
            ' Example: value 200 with tt.Saturation 255 gives MinColor 0, and with tt.Saturation
            ' 127 gives (128 / 256) * 200 = 100.
            Dim MinColor As Double = 255 - tt.Saturation
            MinColor = MinColor / 256 * InputData
            ' Example: tt.Hue 30 with MaxColor 200 and MinColor 0 gives Rate 100, so the first
            ' sector below yields r 200, g 100 and b 0.
            Dim Rate As Double = tt.Hue Mod 60
            Rate = (MaxColor - MinColor) * Rate / 60
            ' Each branch gives the value to the channel the sector leans to. The ramp rises from
            ' MinColor in some sectors and falls from MaxColor in others, so colours join up at
            ' sector borders. Example: tt.Hue 90 gives g 200, b 0 and r 200 minus Rate 100 = 100.
            If tt.Hue < 60 And tt.Hue >= 0 Then
                r = CShort(MaxColor)
                b = CShort(MinColor)
                g = CShort(MinColor + Rate)
            ElseIf tt.Hue < 120 And tt.Hue >= 60 Then
                g = CShort(MaxColor)
                b = CShort(MinColor)
                r = CShort(MaxColor - Rate)
            ElseIf tt.Hue < 180 And tt.Hue >= 120 Then
                g = CShort(MaxColor)
                r = CShort(MinColor)
                b = CShort(MinColor + Rate)
            ElseIf tt.Hue < 240 And tt.Hue >= 180 Then
                b = CShort(MaxColor)
                r = CShort(MinColor)
                g = CShort(MaxColor - Rate)
            ElseIf tt.Hue < 300 And tt.Hue >= 240 Then
                b = CShort(MaxColor)
                g = CShort(MinColor)
                r = CShort(MinColor + Rate)
            ElseIf tt.Hue < 360 And tt.Hue >= 300 Then
                r = CShort(MaxColor)
                g = CShort(MinColor)
                b = CShort(MaxColor - Rate)
            Else
                ' A hue outside 0 to 360, such as 360 itself or a negative value, gives black.
                r = 0
                g = 0
                b = 0
            End If
        End If
        ' CShort rounds each channel to a whole number before FromArgb builds an opaque colour.
        Return Drawing.Color.FromArgb(255, r, g, b)
    End Function

    ''' <summary>
    ''' Requests a garbage collection once the form has closed, after StartWork has finished with
    ''' its bitmaps and arrays.
    ''' </summary>
    Private Sub P_Working_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        GC.Collect()
    End Sub

End Class
