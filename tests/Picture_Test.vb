Imports System.IO

' The picture: Load, a file that is no picture, and a right-click that saves a picture window
Public Class Picture_Test

    <Fact> Public Sub LoadPicture()
        Dim dir As String = NewFolder()
        Dim panel As P_Control = Open(dir, "", Nothing, Nothing)
        Dim pic As String = MakeBmp(Path.Combine(dir, "a.bmp"), 5, 4, Function(x, y) 200)
        ' Pre_Scan is cleared first, so the check after the good load shows that loading a picture
        ' sets it back to True: the new picture still has to be scanned.
        panel.Project.Pre_Scan = False

        Dim bad As String = Path.Combine(dir, "b.bmp")
        ' The file has a picture's name but holds text, so the load fails with its message and
        ' TextBox2 keeps its empty text.
        File.WriteAllText(bad, "no picture")
        AnswerFile(panel.OpenFileDialog1, bad)
        AnswerMsg()
        panel.Button1.PerformClick()
        Assert.Equal("Cannot load picture: " & bad, Msg)
        Assert.Equal("", panel.TextBox2.Text)
        AnswerFile(panel.OpenFileDialog1, pic)
        panel.Button1.PerformClick()
        Assert.Equal(pic, panel.TextBox2.Text)
        Assert.Equal(New Size(5, 4), panel.Project.OpenPicture.PictureBox1.Image.Size)
        Assert.True(panel.Project.OpenPicture.Visible)
        Assert.True(panel.Project.Pre_Scan)

        panel.Project.Close()
    End Sub

    <Fact> Public Sub RightClickSavesBitmap()
        Dim dir As String = NewFolder()
        Dim panel As P_Control = Open(dir, MakeBmp(Path.Combine(dir, "a.bmp"), 3, 2, Function(x, y) 60 * x), Nothing, Nothing)
        Dim saved As String = Path.Combine(dir, "saved.bmp")

        AnswerFile(panel.Project.OpenPicture.SaveFileDialog1, saved)
        AnswerMsg()
        ' Only a right-button press is raised; the picture window answers it with its save dialog,
        ' which AnswerFile fills with the name saved.bmp.
        Raise(panel.Project.OpenPicture.PictureBox1, "OnMouseDown", New MouseEventArgs(MouseButtons.Right, 1, 1, 1, 0))
        Assert.Equal("The picture is saved.", Msg)
        Using bmp As New Bitmap(saved)
            Assert.Equal(New Size(3, 2), bmp.Size)
            ' Column 2 was drawn at brightness 60 * 2 = 120, so red 120 shows that the pixels came
            ' through the save.
            Assert.Equal(120, bmp.GetPixel(2, 1).R)
        End Using
        ' Read little-endian, 0x4D42 is the "BM" signature at the start of a BMP file, so the file
        ' was written as a bitmap.
        Assert.Equal(&H4D42, BitConverter.ToUInt16(File.ReadAllBytes(saved), 0))
        panel.Project.Close()
    End Sub

End Class
