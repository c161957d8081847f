' Lets the user fill in 52 boxes, Text40 through Text451, in "ALL" mode, or the boxes Text10
' through Text185 in "FCTY" mode, and lay a picture over them. Each box's Click handler stores its
' index in T1. The shared KeyDown handler reads T1 to rebuild the current box's name as "Text4"
' plus the index. It uses that name to cap the text length and to move focus with Up, Down and
' Enter, and Page Down saves, shows or deletes the record depending on Para2. CmdPict_Click hides
' the fields and fills the form with the picture named by ExpTableStru.MON, and PicItem_Click
' brings the fields back and disposes the image.
Partial Public Class CsFaAllAdAm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to "Y" when CmdPict_Click shows a BMP or JPG picture, and to "N" when no picture file is
    ''' found for the current MON value.
    ''' </summary>
    Dim PICTOPON As String

    ''' <summary>
    ''' Each Click handler stores its box's index in T1. The index is the text after "Text4", so
    ''' Text410 is index 10, and the KeyDown handler rebuilds the control name from T1 the same way.
    ''' Moving between boxes by key does not raise Click, so the KeyDown handler updates T1 itself.
    ''' </summary>
    Private Sub Text40_Click(sender As Object, e As EventArgs) Handles Text40.Click
        T1 = 0
    End Sub

    Private Sub Text41_Click(sender As Object, e As EventArgs) Handles Text41.Click
        T1 = 1
    End Sub

    Private Sub Text42_Click(sender As Object, e As EventArgs) Handles Text42.Click
        T1 = 2
    End Sub

    Private Sub Text43_Click(sender As Object, e As EventArgs) Handles Text43.Click
        T1 = 3
    End Sub

    Private Sub Text44_Click(sender As Object, e As EventArgs) Handles Text44.Click
        T1 = 4
    End Sub

    Private Sub Text45_Click(sender As Object, e As EventArgs) Handles Text45.Click
        T1 = 5
    End Sub

    Private Sub Text46_Click(sender As Object, e As EventArgs) Handles Text46.Click
        T1 = 6
    End Sub

    Private Sub Text47_Click(sender As Object, e As EventArgs) Handles Text47.Click
        T1 = 7
    End Sub

    Private Sub Text48_Click(sender As Object, e As EventArgs) Handles Text48.Click
        T1 = 8
    End Sub

    Private Sub Text49_Click(sender As Object, e As EventArgs) Handles Text49.Click
        T1 = 9
    End Sub

    Private Sub Text410_Click(sender As Object, e As EventArgs) Handles Text410.Click
        T1 = 10
    End Sub

    Private Sub Text411_Click(sender As Object, e As EventArgs) Handles Text411.Click
        T1 = 11
    End Sub

    Private Sub Text412_Click(sender As Object, e As EventArgs) Handles Text412.Click
        T1 = 12
    End Sub

    Private Sub Text413_Click(sender As Object, e As EventArgs) Handles Text413.Click
        T1 = 13
    End Sub

    Private Sub Text414_Click(sender As Object, e As EventArgs) Handles Text414.Click
        T1 = 14
    End Sub

    Private Sub Text415_Click(sender As Object, e As EventArgs) Handles Text415.Click
        T1 = 15
    End Sub

    Private Sub Text416_Click(sender As Object, e As EventArgs) Handles Text416.Click
        T1 = 16
    End Sub

    Private Sub Text417_Click(sender As Object, e As EventArgs) Handles Text417.Click
        T1 = 17
    End Sub

    Private Sub Text418_Click(sender As Object, e As EventArgs) Handles Text418.Click
        T1 = 18
    End Sub

    Private Sub Text419_Click(sender As Object, e As EventArgs) Handles Text419.Click
        T1 = 19
    End Sub

    Private Sub Text420_Click(sender As Object, e As EventArgs) Handles Text420.Click
        T1 = 20
    End Sub

    Private Sub Text421_Click(sender As Object, e As EventArgs) Handles Text421.Click
        T1 = 21
    End Sub

    Private Sub Text422_Click(sender As Object, e As EventArgs) Handles Text422.Click
        T1 = 22
    End Sub

    Private Sub Text423_Click(sender As Object, e As EventArgs) Handles Text423.Click
        T1 = 23
    End Sub

    Private Sub Text424_Click(sender As Object, e As EventArgs) Handles Text424.Click
        T1 = 24
    End Sub

    Private Sub Text425_Click(sender As Object, e As EventArgs) Handles Text425.Click
        T1 = 25
    End Sub

    Private Sub Text426_Click(sender As Object, e As EventArgs) Handles Text426.Click
        T1 = 26
    End Sub

    Private Sub Text427_Click(sender As Object, e As EventArgs) Handles Text427.Click
        T1 = 27
    End Sub

    Private Sub Text428_Click(sender As Object, e As EventArgs) Handles Text428.Click
        T1 = 28
    End Sub

    Private Sub Text429_Click(sender As Object, e As EventArgs) Handles Text429.Click
        T1 = 29
    End Sub

    Private Sub Text430_Click(sender As Object, e As EventArgs) Handles Text430.Click
        T1 = 30
    End Sub

    Private Sub Text431_Click(sender As Object, e As EventArgs) Handles Text431.Click
        T1 = 31
    End Sub

    Private Sub Text432_Click(sender As Object, e As EventArgs) Handles Text432.Click
        T1 = 32
    End Sub

    Private Sub Text433_Click(sender As Object, e As EventArgs) Handles Text433.Click
        T1 = 33
    End Sub

    Private Sub Text434_Click(sender As Object, e As EventArgs) Handles Text434.Click
        T1 = 34
    End Sub

    Private Sub Text435_Click(sender As Object, e As EventArgs) Handles Text435.Click
        T1 = 35
    End Sub

    Private Sub Text436_Click(sender As Object, e As EventArgs) Handles Text436.Click
        T1 = 36
    End Sub

    Private Sub Text437_Click(sender As Object, e As EventArgs) Handles Text437.Click
        T1 = 37
    End Sub

    Private Sub Text438_Click(sender As Object, e As EventArgs) Handles Text438.Click
        T1 = 38
    End Sub

    Private Sub Text439_Click(sender As Object, e As EventArgs) Handles Text439.Click
        T1 = 39
    End Sub

    Private Sub Text440_Click(sender As Object, e As EventArgs) Handles Text440.Click
        T1 = 40
    End Sub

    Private Sub Text441_Click(sender As Object, e As EventArgs) Handles Text441.Click
        T1 = 41
    End Sub

    Private Sub Text442_Click(sender As Object, e As EventArgs) Handles Text442.Click
        T1 = 42
    End Sub

    Private Sub Text443_Click(sender As Object, e As EventArgs) Handles Text443.Click
        T1 = 43
    End Sub

    Private Sub Text444_Click(sender As Object, e As EventArgs) Handles Text444.Click
        T1 = 44
    End Sub

    Private Sub Text445_Click(sender As Object, e As EventArgs) Handles Text445.Click
        T1 = 45
    End Sub

    Private Sub Text446_Click(sender As Object, e As EventArgs) Handles Text446.Click
        T1 = 46
    End Sub

    Private Sub Text447_Click(sender As Object, e As EventArgs) Handles Text447.Click
        T1 = 47
    End Sub

    Private Sub Text448_Click(sender As Object, e As EventArgs) Handles Text448.Click
        T1 = 48
    End Sub

    Private Sub Text449_Click(sender As Object, e As EventArgs) Handles Text449.Click
        T1 = 49
    End Sub

    Private Sub Text450_Click(sender As Object, e As EventArgs) Handles Text450.Click
        T1 = 50
    End Sub

    Private Sub Text451_Click(sender As Object, e As EventArgs) Handles Text451.Click
        T1 = 51
    End Sub

    ''' <summary>
    ''' One handler serves all 52 boxes and uses T1 rather than sender to know which box is current,
    ''' so T1 must already point at the focused box. Nothing happens unless Para is "ALL".
    ''' </summary>
    Private Sub Text40_KeyDown(sender As Object, e As KeyEventArgs) Handles Text450.KeyDown, Text441.KeyDown, Text440.KeyDown, Text439.KeyDown, Text438.KeyDown, Text437.KeyDown, Text436.KeyDown, Text435.KeyDown, Text434.KeyDown, Text433.KeyDown, Text432.KeyDown, Text431.KeyDown, Text430.KeyDown, Text429.KeyDown, Text428.KeyDown, Text427.KeyDown, Text426.KeyDown, Text425.KeyDown, Text424.KeyDown, Text423.KeyDown, Text422.KeyDown, Text421.KeyDown, Text420.KeyDown, Text419.KeyDown, Text418.KeyDown, Text417.KeyDown, Text416.KeyDown, Text415.KeyDown, Text414.KeyDown, Text413.KeyDown, Text412.KeyDown, Text411.KeyDown, Text410.KeyDown, Text49.KeyDown, Text48.KeyDown, Text47.KeyDown, Text46.KeyDown, Text45.KeyDown, Text44.KeyDown, Text43.KeyDown, Text42.KeyDown, Text41.KeyDown, Text40.KeyDown, Text451.KeyDown, Text449.KeyDown, Text448.KeyDown, Text447.KeyDown, Text446.KeyDown, Text445.KeyDown, Text444.KeyDown, Text443.KeyDown, Text442.KeyDown
        T1 = T1


        If Para = "ALL" Then
            ' Only for T1 from 7 to 16; the box checked is "Text4" followed by T1, e.g. T1 = 7
            ' checks "Text47".
            If (T1 >= 7) And (T1 <= 16) Then
                ' Back and Delete only shorten the text, so they skip the check; every other key,
                ' arrows included, re-measures the box. KeyDown fires before a typed character
                ' reaches the box, so the measured text excludes the key being pressed.
                If (e.KeyCode <> Keys.Back) And (e.KeyCode <> Keys.Delete) Then
                    ' CHRTYPE is the trimmed text that ChrChk works on. The test below compares
                    ' the sum of the CCHI and CENG values it leaves against 30, in line with the
                    ' message that a Chinese character counts as 2.
                    CHRTYPE = Trim(Controls("Text4" + CStr(T1)).Text)
                    ChrChk()
                    If CCHI + CENG > 30 Then
                        MsgBox("你的內容超過 30 個字元, 中文字是 2 個字元 !")
                        ' Keeps the first CCHI/2 + CENG - 1 characters. With CCHI = 20 and CENG =
                        ' 12 the sum is 32, which is over 30, so Left keeps 10 + 12 - 1 = 21
                        ' characters. CCHI/2 is a Double that is rounded to an Integer for Left,
                        ' so an odd CCHI such as 5 gives 2.5, which rounds to 2.
                        Controls("Text4" + CStr(T1)).Text = Trim(Strings.Left(CHRTYPE, CCHI / 2 + CENG - 1))
                        Controls("Text4" + CStr(T1)).Refresh()
                        ' Focus goes back to the trimmed box so the user can keep editing it.
                        Controls("Text4" + CStr(T1)).Focus()
                    End If
                End If
            End If

            ' Up moves to the previous box and stops at Text40. T1 is changed along with focus
            ' because moving focus by key does not fire the Click handlers.
            If e.KeyCode = Keys.Up Then
                If T1 > 0 Then
                    Controls("Text4" + CStr(T1 - 1)).Focus()
                    T1 = T1 - 1
                Else
                    Text40.Focus()
                    T1 = 0
                End If
            End If

            ' Down moves to the next box and stops at Text451, while Enter below wraps from
            ' Text451 back to Text40. For example, with T1 = 51, Down leaves T1 at 51 and Enter
            ' sets it to 0.
            If e.KeyCode = Keys.Down Then
                If T1 < 51 Then
                    Controls("Text4" + CStr(T1 + 1)).Focus()
                    T1 = T1 + 1
                Else
                    Text451.Focus()
                    T1 = 51
                End If
            End If

            If e.KeyCode = Keys.Enter Then
                If T1 < 51 Then
                    Controls("Text4" + CStr(T1 + 1)).Focus()
                    T1 = T1 + 1
                Else
                    If T1 = 51 Then
                        Text40.Focus()
                        T1 = 0
                    End If
                End If
            End If

            ' Keys.Next is Page Down. In "AM" and "AD" modes it saves through AllDataItemSave; in
            ' "CK" mode it only redisplays through AllDataItemShow.
            If Para2 = "AM" Or Para2 = "AD" Then
                If e.KeyCode = Keys.Next Then
                    AllDataItemSave()
                End If
            End If

            If Para2 = "CK" Then
                If e.KeyCode = Keys.Next Then
                    AllDataItemShow()
                End If
            End If

            ' In "DL" mode, Page Down asks Yes/No and then deletes the record whose key is in
            ' TxtNbr0. It then re-reads RsAuto to decide what to show next.
            If Para2 = "DL" Then
                If e.KeyCode = Keys.Next Then
                    MsgResponse = MsgBox("你確定要刪除這筆資料 ? Yes(刪除), No(不要刪除)", MsgBoxStyle.YesNo)
                    If MsgResponse = MsgBoxResult.Yes Then
                        ' Seek looks up the TxtNbr0 text through the recordset's current Index.
                        ' EOF afterwards is treated as no match, so nothing is deleted.
                        RsAuto.Seek(TxtNbr0.Text)
                        If RsAuto.EOF = False Then
                            RsAuto.Delete()
                            RsAuto.Update()
                        End If
                        If RsAuto.EOF = False And RsAuto.BOF = False Then RsAuto.MovePrevious()
                    End If

                    ' Requery runs even when the user answers No, so the display is refreshed from
                    ' the database either way. An empty result closes the connection and this
                    ' form, then shows EXPALL.
                    RsAuto.Requery()
                    If RsAuto.EOF Or RsAuto.BOF Then
                        MsgBox("已經沒有資料了")
                        CloseRsConn()
                        Me.Close()
                        Call EXPALL.Show()
                    Else
                        ' PageBeginItem takes the value of the field whose name equals
                        ' RsAuto.Index on the row Requery positions to, and AllDataItemShow
                        ' redisplays from there.
                        PageBeginItem = RsAuto.Fields(RsAuto.Index).Value
                        AllDataItemShow()
                    End If
                End If

                ' F4 in "DL" mode redisplays the record without deleting anything.
                If e.KeyCode = Keys.F4 Then AllDataItemShow()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hides the data fields so the picture can fill the form. It then tries BMP, JPG and PNG files
    ''' under PictDir, in that order, with MON as the file name, and loads the first one Dir finds.
    ''' PictDir is joined to the name with no separator, so it must already end with one.
    ''' </summary>
    Private Sub CmdPict_Click(sender As Object, e As EventArgs) Handles CmdPict.Click
        CmdPict.Visible = False
        Dim I As Integer

        ' The "ALL" layout hides Text40 to Text451 and the labels built as "Label1" plus the
        ' index, Label10 to Label151.
        If Para = "ALL" Then
            For I = 0 To 51
                Controls("Text4" + CStr(I)).Visible = False
                Controls("Label1" + CStr(I)).Visible = False
            Next
        End If

        If Para = "FCTY" Then
            LblExp0.Visible = False
            ' In "FCTY" mode each pass hides two boxes 43 apart plus one label. I = 0 hides
            ' Text10, Text143 and Label10, and I = 42 hides Text142, Text185 and Label142.
            For I = 0 To 42
                Controls("Text1" + CStr(I)).Visible = False
                Controls("Label1" + CStr(I)).Visible = False
                Controls("Text1" + CStr(I + 43)).Visible = False
            Next
        End If

        ' The form title tells the user how to close the picture, which PicItem_Click handles.
        Me.Text = "要關閉圖片時, 請點圖片一下即可關閉 !!!!"

        ' When MON is blank, none of the branches runs, so no picture is loaded and the fields
        ' stay hidden.
        If Trim(ExpTableStru.MON) <> "" And Not IsDBNull(ExpTableStru.MON) Then
            If Dir(PictDir + Trim(ExpTableStru.MON) + ".BMP") <> "" Then
                Dim MyImage As Bitmap
                ' A Bitmap built from a file keeps that file open until the Bitmap is disposed,
                ' which PicItem_Click does when the picture is closed.
                MyImage = New System.Drawing.Bitmap(PictDir + Trim(ExpTableStru.MON) + ".BMP")
                ' Docking to Fill with Zoom scales the picture to the form while keeping its
                ' proportions.
                PicItem.Dock = DockStyle.Fill
                PicItem.Visible = True
                PicItem.AutoSize = True
                PicItem.SizeMode = PictureBoxSizeMode.Zoom
                PicItem.Image = MyImage
                PICTOPON = "Y"
                PICTOPON = "Y"
            ElseIf Dir(PictDir + Trim(ExpTableStru.MON) + ".JPG") <> "" Then
                Dim MyImage As Bitmap
                MyImage = New System.Drawing.Bitmap(PictDir + Trim(ExpTableStru.MON) + ".JPG")
                PicItem.Dock = DockStyle.Fill
                PicItem.Visible = True
                PicItem.AutoSize = True
                PicItem.SizeMode = PictureBoxSizeMode.Zoom
                PicItem.Image = MyImage
                PICTOPON = "Y"
            ElseIf Dir(PictDir + Trim(ExpTableStru.MON) + ".PNG") <> "" Then
                Dim MyImage As Bitmap
                MyImage = New System.Drawing.Bitmap(PictDir + Trim(ExpTableStru.MON) + ".PNG")
                PicItem.Dock = DockStyle.Fill
                PicItem.Visible = True
                PicItem.AutoSize = True
                PicItem.SizeMode = PictureBoxSizeMode.Zoom
                PicItem.Image = MyImage
            Else
                MsgBox("此公司編號沒有圖片 !!!")
                If Para = "ALL" Then
                    For I = 0 To 51
                        Controls("Text4" + CStr(I)).Visible = True
                        Controls("Label1" + CStr(I)).Visible = True
                    Next
                    Text40.Focus()
                End If
                If Para = "FCTY" Then
                    LblExp0.Visible = True
                    For I = 0 To 42
                        Controls("Text1" + CStr(I)).Visible = True
                        Controls("Label1" + CStr(I)).Visible = True
                        Controls("Text1" + CStr(I + 43)).Visible = True
                    Next
                    Text10.Focus()
                End If

                PICTOPON = "N"
            End If
        End If

        ' Focus lands on the first box of the active layout whichever branch ran.
        If Para = "ALL" Then Text40.Focus()
        If Para = "FCTY" Then Text10.Focus()
    End Sub

    ''' <summary>
    ''' Hides the picture and shows the fields again. In "FCTY" mode both columns of boxes, their
    ''' labels and LblExp0 are restored.
    ''' </summary>
    Private Sub PicItem_Click(sender As Object, e As EventArgs) Handles PicItem.Click
        Dim I As Integer
        ' In "ALL" mode the 52 boxes and their labels come back, and focus returns to Text40.
        If Para = "ALL" Then
            For I = 0 To 51
                Controls("Text4" + CStr(I)).Visible = True
                Controls("Label1" + CStr(I)).Visible = True
                PicItem.Visible = False
                Text40.Focus()
            Next
        End If
        If Para = "FCTY" Then
            LblExp0.Visible = True
            For I = 0 To 42
                Controls("Text1" + CStr(I)).Visible = True
                Controls("Label1" + CStr(I)).Visible = True
                Controls("Text1" + CStr(I + 43)).Visible = True
            Next
            PicItem.Visible = False
            Text10.Focus()
        End If
        ' The image is detached from PicItem before Dispose, so the control never paints a
        ' disposed Bitmap. Disposing also releases the file the Bitmap was loaded from.
        Dim OldImage As Image = PicItem.Image
        PicItem.Image = Nothing
        If OldImage IsNot Nothing Then OldImage.Dispose()
    End Sub

End Class
