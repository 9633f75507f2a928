Option Strict Off
Option Explicit On 

Public Class P_Project

    ' the open project
    Friend File As Class_File
    ' the loaded picture, Nothing until a picture loads
    Friend OpenPicture As Form_Picture
    ' the result pictures of a run
    Friend MakePicture As New ArrayList
    ' True while the loaded picture still has to be scanned into OpenPicture.cc
    Friend Pre_Scan As Boolean = True

    ' Open the control panel
    Private Sub P_Project_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Text = File.ProjectName
        Dim fm As New P_Control
        fm.Project = Me
        fm.MdiParent = Me
        fm.LoadSetting()
        fm.Show()
        ' The panel keeps to the right, clear of the picture windows that open at the top left.
        fm.Location = New Point(ClientSize.Width - fm.Width - 4, 0)
    End Sub
End Class
