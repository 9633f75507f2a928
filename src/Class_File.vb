' Stores a drawing project (a project name, a picture name, two Double arrays g and h, and a list
' of TaskType drawing tasks) and writes it to or reads it from a binary file. SaveFile and
' LoadFile use the same byte layout: two 256-byte text fields, then g and h each as an Integer
' count followed by that many Doubles, then a task count and each task's fields. Text fields are
' UTF-16 strings padded with zero bytes to a fixed width by ConvertToByte or ConvertToByte64 and
' decoded by ConvertToString. FileName must be set before LoadFile, SaveFile or NewFile is called.
Option Strict Off
Option Explicit On 

Public Class Class_File
    ' drawing task
    Structure TaskType
        ''' <summary>
        ''' LoadFile and SaveFile handle the fields in a fixed order that differs from the order
        ''' declared here, so a new field must be added at the same position in both.
        ''' </summary>
        Dim IZ As Integer ' interation times
        Dim SD As Boolean ' with shadow
        Dim BW As Boolean ' black & white
        Dim BWValue As Short ' BW threshold
        Dim GH As Boolean ' Gaussian-Hpass
        Dim HV As Boolean ' Hpass-Vpass
        Dim File As String ' original output
        Dim BGQ As Short ' original detail
        Dim ConvertZero As Boolean ' convert zero value
        Dim Line As Boolean ' filled with lines
        Dim Hue As Short ' hue
        Dim Saturation As Short ' saturation
        Dim Caption As String ' caption
        Dim Half As Boolean ' half size
        Dim TV As Short ' TV Filter
    End Structure

    ' file name
    Public ProjectName As String
    ''' <summary>
    ''' Path used by LoadFile and SaveFile, and copied into ProjectName by NewFile.
    ''' </summary>
    Public FileName As String
    Public PictureName As String
    ' wavelet functions
    Public g() As Double
    Public h() As Double
    ' drawing tasks
    Public Task As New ArrayList

    ' convert byte to string
    Public Function ConvertToString(ByVal BytesData() As Byte) As String
        ConvertToString = System.Text.Encoding.Unicode.GetString(BytesData)
        ' Every NUL character is removed, not only the trailing padding, and trailing spaces are
        ' then trimmed, so a name saved with trailing spaces loads without them.
        ConvertToString = RTrim(Replace(ConvertToString, Chr(0), ""))

    End Function
    ' convert string to byte
    Public Function ConvertToByte(ByVal StringData As String) As Byte()
        Dim temp(255) As Byte
        temp = System.Text.Encoding.Unicode.GetBytes(StringData)
        ' Pads with zero bytes or truncates to exactly 256 bytes, which is 128 UTF-16 characters.
        ' A 130-character name gives 260 bytes and loses its last 2 characters.
        ReDim Preserve temp(255)
        Return temp

    End Function
    Public Function ConvertToByte64(ByVal StringData As String) As Byte()
        Dim temp(63) As Byte
        temp = System.Text.Encoding.Unicode.GetBytes(StringData)
        ' Same as ConvertToByte but fixed at 64 bytes (32 characters), the width used for task
        ' captions.
        ReDim Preserve temp(63)
        Return temp

    End Function

    ' Open file
    Public Function LoadFile() As Boolean
        ' file handle
        Dim FileHandle As Integer = FreeFile()
        Dim i, Count As Integer
        Dim TmpTask As TaskType
        Try
            ' open file．
            FileOpen(FileHandle, FileName, OpenMode.Binary, OpenAccess.Read, OpenShare.LockWrite)
            ' FileGet fills the whole array, so the array's size sets how many bytes are read: 256
            ' here, matching ConvertToByte.
            Dim TmpString(255) As Byte
            ' get project name
            FileGet(FileHandle, TmpString)
            ProjectName = ConvertToString(TmpString)
            ' get file name
            ReDim TmpString(255)
            FileGet(FileHandle, TmpString)
            PictureName = ConvertToString(TmpString)
            ' get g data
            FileGet(FileHandle, Count)
            If Count Then
                ReDim g(Count - 1)
                For i = 0 To Count - 1
                    FileGet(FileHandle, g(i))
                Next
            Else
                ' A zero count leaves g as Nothing, the same state SaveFile writes as a zero
                ' count.
                Erase g
            End If
            ' get h data
            FileGet(FileHandle, Count)
            If Count Then
                ReDim h(Count - 1)
                For i = 0 To Count - 1
                    FileGet(FileHandle, h(i))
                Next
            Else
                Erase h
            End If
            ' get data
            FileGet(FileHandle, Count)
            Task.Clear()
            If Count Then
                For i = 0 To Count - 1
                    ' The read order must match SaveFile's write order exactly. Any difference
                    ' shifts every later byte and corrupts the rest of the file.
                    FileGet(FileHandle, TmpTask.BGQ)
                    FileGet(FileHandle, TmpTask.BW)
                    FileGet(FileHandle, TmpTask.BWValue)
                    FileGet(FileHandle, TmpTask.ConvertZero)
                    FileGet(FileHandle, TmpTask.GH)
                    FileGet(FileHandle, TmpTask.Half)
                    FileGet(FileHandle, TmpTask.Hue)
                    FileGet(FileHandle, TmpTask.HV)
                    FileGet(FileHandle, TmpTask.Line)
                    FileGet(FileHandle, TmpTask.Saturation)
                    FileGet(FileHandle, TmpTask.SD)
                    FileGet(FileHandle, TmpTask.IZ)
                    ' Captions take 64 bytes on disk, so the buffer is shrunk before reading and
                    ' grown back to 256 for the File field.
                    ReDim TmpString(63)
                    FileGet(FileHandle, TmpString)
                    TmpTask.Caption = ConvertToString(TmpString)
                    ReDim TmpString(255)
                    FileGet(FileHandle, TmpString)
                    TmpTask.File = ConvertToString(TmpString)
                    FileGet(FileHandle, TmpTask.TV)
                    ' TmpTask is a structure, so Add stores a boxed copy and reusing TmpTask for
                    ' the next task does not change stored entries.
                    Task.Add(TmpTask)
                Next
            End If
            ' close file
            FileClose(FileHandle)
        Catch ex As Exception
            ' Fields assigned before the failure keep their newly read values, so the object can
            ' be left partly loaded.
            MsgBox("Cannot open file: " & FileName, MsgBoxStyle.Critical)
            FileClose(FileHandle)
            Return False
        End Try
        Return True

    End Function
    ' Save file
    Public Function SaveFile() As Boolean
        Dim Tsk As TaskType
        Dim FileHandle As Integer
        Try
            ' Binary mode does not truncate an existing file, so the old file is deleted first to
            ' keep stale bytes from trailing a shorter save. A failure here, such as a missing
            ' file, is ignored.
            Kill(FileName)
        Catch ex As Exception
        End Try
        FileHandle = FreeFile()
        Try
            ' write file．
            FileOpen(FileHandle, FileName, OpenMode.Binary, OpenAccess.Write, OpenShare.LockReadWrite)
            ' write project name
            FilePut(FileHandle, ConvertToByte(ProjectName))
            ' write file name
            FilePut(FileHandle, ConvertToByte(PictureName))
            ' write g function
            If g Is Nothing Then
                Dim i As Integer = 0
                ' The count is written as an Integer variable so that it has the same width as
                ' g.Length.
                FilePut(FileHandle, i)
            Else
                FilePut(FileHandle, g.Length)
                For i1 As Integer = 0 To g.Length - 1
                    FilePut(FileHandle, g(i1))
                Next
            End If
            ' write h function
            If h Is Nothing Then
                Dim i As Integer = 0
                FilePut(FileHandle, i)
            Else
                FilePut(FileHandle, h.Length)
                For i1 As Integer = 0 To h.Length - 1
                    FilePut(FileHandle, h(i1))
                Next
            End If
            ' write task
            If Task.Count = 0 Then
                Dim i As Integer = 0
                FilePut(FileHandle, i)
            Else
                FilePut(FileHandle, Task.Count)
                ' Each entry is converted back to TaskType, so a Task item of another type raises
                ' an error that is reported by the Catch below.
                For Each Tsk In Task
                    FilePut(FileHandle, Tsk.BGQ)
                    FilePut(FileHandle, Tsk.BW)
                    FilePut(FileHandle, Tsk.BWValue)
                    FilePut(FileHandle, Tsk.ConvertZero)
                    FilePut(FileHandle, Tsk.GH)
                    FilePut(FileHandle, Tsk.Half)
                    FilePut(FileHandle, Tsk.Hue)
                    FilePut(FileHandle, Tsk.HV)
                    FilePut(FileHandle, Tsk.Line)
                    FilePut(FileHandle, Tsk.Saturation)
                    FilePut(FileHandle, Tsk.SD)
                    FilePut(FileHandle, Tsk.IZ)
                    FilePut(FileHandle, ConvertToByte64(Tsk.Caption))
                    FilePut(FileHandle, ConvertToByte(Tsk.File))
                    FilePut(FileHandle, Tsk.TV)
                Next
            End If
            ' Close File
            FileClose(FileHandle)
        Catch ex As Exception
            MsgBox("Cannot save file: " & FileName, MsgBoxStyle.Critical)
            FileClose(FileHandle)
            Return False
        End Try
        Return True

    End Function

    ' initialize class
    Public Sub NewFile()
        ' The project name becomes the current file path. PictureName is left unchanged.
        ProjectName = FileName
        Erase g
        Erase h
        Task.Clear()
    End Sub

End Class
