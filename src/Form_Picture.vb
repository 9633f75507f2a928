' Displays a picture sized to its image and, on a right click, lets the user save it as a bitmap.
Option Strict Off
Option Explicit On 

Imports System.Drawing.Imaging
Public Class Form_Picture

    ' original picture data
    Friend cc(,) As Double

    ' Resize the form according to picture size
    Friend Sub ResizeWindow()

        PictureBox1.Height = PictureBox1.Image.Height
        ' The form is set a fixed 33 pixels taller and 8 pixels wider than the image. PictureBox1
        ' must already hold an image.
        Me.Height = PictureBox1.Image.Height + 33
        PictureBox1.Width = PictureBox1.Image.Width
        Me.Width = PictureBox1.Image.Width + 8
        ' make sure we display the picture
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ' save file
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then
                SaveFileDialog1.FileName = ""
                If SaveFileDialog1.ShowDialog <> Windows.Forms.DialogResult.Cancel Then
                    ' Always written in BMP format, whatever extension the chosen file name has.
                    PictureBox1.Image.Save(SaveFileDialog1.FileName, Imaging.ImageFormat.Bmp)
                    MsgBox("The picture is saved.")
                End If
            End If
        Catch ex As Exception
            ' Also covers a right click when the picture box holds no image.
            MsgBox("Error in picture saving.", MsgBoxStyle.Critical)
        End Try
    End Sub
End Class
