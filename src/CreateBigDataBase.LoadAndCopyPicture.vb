' Sets up a form whose buttons run three jobs: Cmd00 calls FAListAdd, Cmd01 calls
' SearchPictureAndAddtoAllData, and Cmd02 runs CopyPicture and then ChkFaCstmlist. CopyPicture
' copies SIGNFILE2.MDB into C:\TOPEXP and writes the images held in the form's picture boxes out
' to files, but only for targets that do not exist yet, so repeated runs leave existing files
' alone. CloseRsConn closes up to ten recordset and connection pairs, using the matching RsOp flag
' to tell which pairs are open. The load routine places the form and nine command buttons using
' the ScrRate and ScrRate2 scale factors.
Imports jrovb = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports Microsoft.Office.Interop

Partial Public Class CreateBigDataBase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared scratch bitmap for CopyPicture. Each block creates it, saves it and disposes it, so
    ''' between blocks it only refers to a disposed bitmap.
    ''' </summary>
    Dim bm_source As System.Drawing.Bitmap

    Friend WithEvents PicShow1 As System.Windows.Forms.PictureBox
    Friend WithEvents PicShow2 As System.Windows.Forms.PictureBox
    Friend WithEvents PicShow3 As System.Windows.Forms.PictureBox
    Friend WithEvents PicShow4 As System.Windows.Forms.PictureBox
    Friend WithEvents PicShow5 As System.Windows.Forms.PictureBox
    Friend WithEvents PicShow6 As System.Windows.Forms.PictureBox
    Friend WithEvents PicShow7 As System.Windows.Forms.PictureBox
    Friend WithEvents PicShow8 As System.Windows.Forms.PictureBox
    Friend WithEvents PicShow9 As System.Windows.Forms.PictureBox
    Friend WithEvents PicShow10 As System.Windows.Forms.PictureBox
    Friend WithEvents PicShow11 As System.Windows.Forms.PictureBox
    Friend WithEvents PicShow12 As System.Windows.Forms.PictureBox
    Friend WithEvents PicShow13 As System.Windows.Forms.PictureBox
    Friend WithEvents PicShow14 As System.Windows.Forms.PictureBox
    Friend WithEvents PicShow15 As System.Windows.Forms.PictureBox
    Friend WithEvents PicOrderA As System.Windows.Forms.PictureBox
    Friend WithEvents PicSignA As System.Windows.Forms.PictureBox
    Friend WithEvents PicLogoA As System.Windows.Forms.PictureBox

    ''' <summary>
    ''' Each pair is handled on its own, and a pair is closed only when its flag is "Y". The
    ''' recordset is closed before its connection. Resetting the flag to "" makes a second call skip
    ''' pairs that are already closed.
    ''' </summary>
    Public Sub CloseRsConn()
        If RsOp1 = "Y" Then
            Rs1.Close()
            Conn1.Close()
            RsOp1 = ""
        End If
        If RsOp2 = "Y" Then
            Rs2.Close()
            Conn2.Close()
            RsOp2 = ""
        End If
        If RsOp3 = "Y" Then
            Rs3.Close()
            Conn3.Close()
            RsOp3 = ""
        End If
        If RsOp4 = "Y" Then
            Rs4.Close()
            Conn4.Close()
            RsOp4 = ""
        End If
        If RsOp5 = "Y" Then
            Rs5.Close()
            Conn5.Close()
            RsOp5 = ""
        End If
        If RsOp6 = "Y" Then
            Rs6.Close()
            Conn6.Close()
            RsOp6 = ""
        End If
        If RsOp7 = "Y" Then
            Rs7.Close()
            Conn7.Close()
            RsOp7 = ""
        End If
        If RsOp8 = "Y" Then
            Rs8.Close()
            Conn8.Close()
            RsOp8 = ""
        End If
        If RsOp9 = "Y" Then
            Rs9.Close()
            Conn9.Close()
            RsOp9 = ""
        End If
        If RsOp10 = "Y" Then
            Rs10.Close()
            Conn10.Close()
            RsOp10 = ""
        End If
    End Sub

    Private Sub CreateBigDataBase_Load(sender As Object, e As EventArgs)
        ' Top and Left are multiplied by zero, so the form always sits at 0,0. ScrRate scales
        ' vertical values and ScrRate2 scales horizontal ones.
        Me.Top = CInt(ScrRate * 0)
        Me.Left = CInt(ScrRate2 * 0)
        Me.Height = CInt(ScrRate * 7200)
        Me.Width = CInt(ScrRate2 * 9600)
        Dim i As Integer
        ' Buttons are found by the names CMD00 to CMD08 through the Controls string indexer. If a
        ' name is missing the lookup returns Nothing, and setting the property then throws.
        For i = 0 To 8
            Me.Controls("CMD0" & CStr(i)).Visible = True
            ' The buttons stack in one column with tops 400 units apart and a height of 400, so
            ' neighbours touch. For example, i = 2 gives Top = ScrRate*500 + ScrRate*800 =
            ' ScrRate*1300.
            Me.Controls("CMD0" & CStr(i)).Top = CInt(ScrRate * 500 + ScrRate * i * 400)
            Me.Controls("CMD0" & CStr(i)).Left = CInt(ScrRate2 * 500)
            Me.Controls("CMD0" & CStr(i)).Height = CInt(ScrRate * 400)
            Me.Controls("CMD0" & CStr(i)).Width = CInt(ScrRate2 * 4000)
        Next
        ' Only the first three buttons get captions here. The other six keep whatever text they
        ' already have.
        Cmd00.Text = "建立大量工廠名錄"
        Cmd01.Text = "搜索圖片"
        Cmd02.Text = "建立展示報表"
    End Sub

    Private Sub Cmd00_Click(sender As Object, e As EventArgs) Handles Cmd00.Click
        FAListAdd()
    End Sub

    Private Sub Cmd01_Click(sender As Object, e As EventArgs) Handles Cmd01.Click
        SearchPictureAndAddtoAllData()
    End Sub

    Private Sub Cmd02_Click(sender As Object, e As EventArgs) Handles Cmd02.Click
        ' ChkFaCstmlist starts only after CopyPicture returns, so the database copy and the sample
        ' images are already in place when it runs.
        CopyPicture()
        ChkFaCstmlist()
    End Sub

    Public Sub CopyPicture()
        ' Dir returns an empty string when no file matches, and that is the only case in which a
        ' copy happens, which keeps CopyFile from hitting an existing target. The source is a
        ' relative path, resolved against the current working directory.
        If Trim(Dir("C:\TOPEXP\SIGNFILE2.MDB")) = "" Then
            My.Computer.FileSystem.CopyFile("SIGNFILE2.MDB", "C:\TOPEXP\SIGNFILE2.MDB")
        End If
        ' PictDir is joined to the file name directly, so it must end with a path separator. The
        ' same pattern repeats for PicShow1 to PicShow15, and each box maps to one fixed file
        ' name. If a box has no image, the Bitmap constructor fails.
        If Trim(Dir(PictDir & "07-0331-G1-0101.JPG")) = "" Then
            ' The picture box image is copied into a new Bitmap, and that copy is what gets saved
            ' and disposed, so the image shown in the box is left in place.
            bm_source = New System.Drawing.Bitmap(PicShow1.Image)
            bm_source.Save(PictDir & "07-0331-G1-0101.JPG")
            bm_source.Dispose()
        End If
        If Trim(Dir(PictDir & "07-0331-MC1-QF.JPG")) = "" Then
            bm_source = New System.Drawing.Bitmap(PicShow2.Image)
            bm_source.Save(PictDir & "07-0331-MC1-QF.JPG")
            bm_source.Dispose()
        End If
        If Trim(Dir(PictDir & "07-0331-MC1-SF.JPG")) = "" Then
            bm_source = New System.Drawing.Bitmap(PicShow3.Image)
            bm_source.Save(PictDir & "07-0331-MC1-SF.JPG")
            bm_source.Dispose()
        End If
        If Trim(Dir(PictDir & "07-0331-UV1-0101.JPG")) = "" Then
            bm_source = New System.Drawing.Bitmap(PicShow4.Image)
            bm_source.Save(PictDir & "07-0331-UV1-0101.JPG")
            bm_source.Dispose()
        End If
        If Trim(Dir(PictDir & "999257GY.JPG")) = "" Then
            bm_source = New System.Drawing.Bitmap(PicShow5.Image)
            bm_source.Save(PictDir & "999257GY.JPG")
            bm_source.Dispose()
        End If
        If Trim(Dir(PictDir & "999257PN.JPG")) = "" Then
            bm_source = New System.Drawing.Bitmap(PicShow6.Image)
            bm_source.Save(PictDir & "999257PN.JPG")
            bm_source.Dispose()
        End If
        If Trim(Dir(PictDir & "220901AC.JPG")) = "" Then
            bm_source = New System.Drawing.Bitmap(PicShow7.Image)
            bm_source.Save(PictDir & "220901AC.JPG")
            bm_source.Dispose()
        End If
        If Trim(Dir(PictDir & "099510B.JPG")) = "" Then
            bm_source = New System.Drawing.Bitmap(PicShow8.Image)
            bm_source.Save(PictDir & "099510B.JPG")
            bm_source.Dispose()
        End If
        If Trim(Dir(PictDir & "099510S.JPG")) = "" Then
            bm_source = New System.Drawing.Bitmap(PicShow9.Image)
            bm_source.Save(PictDir & "099510S.JPG")
            bm_source.Dispose()
        End If
        If Trim(Dir(PictDir & "0406-10NG.JPG")) = "" Then
            bm_source = New System.Drawing.Bitmap(PicShow10.Image)
            bm_source.Save(PictDir & "0406-10NG.JPG")
            bm_source.Dispose()
        End If
        If Trim(Dir(PictDir & "0406-10OR.JPG")) = "" Then
            bm_source = New System.Drawing.Bitmap(PicShow11.Image)
            bm_source.Save(PictDir & "0406-10OR.JPG")
            bm_source.Dispose()
        End If
        If Trim(Dir(PictDir & "1037D60N-24R.JPG")) = "" Then
            bm_source = New System.Drawing.Bitmap(PicShow12.Image)
            bm_source.Save(PictDir & "1037D60N-24R.JPG")
            bm_source.Dispose()
        End If
        If Trim(Dir(PictDir & "1037D60N-28R.JPG")) = "" Then
            bm_source = New System.Drawing.Bitmap(PicShow13.Image)
            bm_source.Save(PictDir & "1037D60N-28R.JPG")
            bm_source.Dispose()
        End If
        If Trim(Dir(PictDir & "30610-15G01.JPG")) = "" Then
            bm_source = New System.Drawing.Bitmap(PicShow14.Image)
            bm_source.Save(PictDir & "30610-15G01.JPG")
            bm_source.Dispose()
        End If
        If Trim(Dir(PictDir & "16361-60010.JPG")) = "" Then
            bm_source = New System.Drawing.Bitmap(PicShow15.Image)
            bm_source.Save(PictDir & "16361-60010.JPG")
            bm_source.Dispose()
        End If
        ' The last three images go to fixed paths under C:\TOPEXP rather than PictDir. They come
        ' from the logo, sign and order boxes.
        If Trim(Dir("C:\TOPEXP\LOGOSAMPLE.BMP")) = "" Then
            bm_source = New System.Drawing.Bitmap(PicLogoA.Image)
            bm_source.Save("C:\TOPEXP\LOGOSAMPLE.BMP")
            bm_source.Dispose()
        End If
        If Trim(Dir("C:\TOPEXP\PIQTSAMPLE.JPG")) = "" Then
            bm_source = New System.Drawing.Bitmap(PicSignA.Image)
            bm_source.Save("C:\TOPEXP\PIQTSAMPLE.JPG")
            bm_source.Dispose()
        End If
        If Trim(Dir("C:\TOPEXP\ORDERSAMPLE.JPG")) = "" Then
            bm_source = New System.Drawing.Bitmap(PicOrderA.Image)
            bm_source.Save("C:\TOPEXP\ORDERSAMPLE.JPG")
            bm_source.Dispose()
        End If

    End Sub

End Class
