' Tracks which of the 52 entry boxes Text40 to Text451 is current through the shared index T1, and
' uses it to build the control name "Text4" & T1 for checking and moving focus. Clicks set T1
' directly, and one KeyDown handler reads it when Para is "ALL". That handler caps boxes 7 to 16
' at 30 width units, moves between boxes with Up, Down and Return, and on Page Down saves, shows
' or deletes the RsAuto record depending on Para2. The picture command takes a key from Text41 or
' Text11, loads the first BMP, JPG or PNG of that name under PictDir into PicItem inside
' PanelShowPic, and records the outcome in PICTOPON. Closing the panel resets T1 to 0 and returns
' focus to the first box of the current mode.
Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared as Object but read and written here only as the strings "Y" and "N", as a toggle in
    ''' PicItem_ClickOLD2 that chooses between returning to the DGd1 grid view and restoring the
    ''' entry boxes.
    ''' </summary>
    Dim DgdShowPic As Object

    ''' <summary>
    ''' Each Click handler stores its box's position in T1, and the digits after "Text4" equal the
    ''' stored value. Text40 stores 0 and Text412 stores 12, so the KeyDown handler can rebuild the
    ''' control name from T1 alone.
    ''' </summary>
    Private Sub Text40_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text40.Click
        T1 = 0
    End Sub

    Private Sub Text41_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text41.Click
        T1 = 1
    End Sub

    Private Sub Text42_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text42.Click
        T1 = 2
    End Sub

    Private Sub Text43_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text43.Click
        T1 = 3
    End Sub

    Private Sub Text44_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text44.Click
        T1 = 4
    End Sub

    Private Sub Text45_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text45.Click
        T1 = 5
    End Sub

    Private Sub Text46_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text46.Click
        T1 = 6
    End Sub

    Private Sub Text47_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text47.Click
        T1 = 7
    End Sub

    Private Sub Text48_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text48.Click
        T1 = 8
    End Sub

    Private Sub Text49_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text49.Click
        T1 = 9
    End Sub

    Private Sub Text410_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text410.Click
        T1 = 10
    End Sub

    Private Sub Text411_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text411.Click
        T1 = 11
    End Sub

    Private Sub Text412_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text412.Click
        T1 = 12
    End Sub

    Private Sub Text413_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text413.Click
        T1 = 13
    End Sub

    Private Sub Text414_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text414.Click
        T1 = 14
    End Sub

    Private Sub Text415_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text415.Click
        T1 = 15
    End Sub

    Private Sub Text416_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text416.Click
        T1 = 16
    End Sub

    Private Sub Text417_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text417.Click
        T1 = 17
    End Sub

    Private Sub Text418_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text418.Click
        T1 = 18
    End Sub

    Private Sub Text419_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text419.Click
        T1 = 19
    End Sub

    Private Sub Text420_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text420.Click
        T1 = 20
    End Sub

    Private Sub Text421_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text421.Click
        T1 = 21
    End Sub

    Private Sub Text422_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text422.Click
        T1 = 22
    End Sub

    Private Sub Text423_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text423.Click
        T1 = 23
    End Sub

    Private Sub Text424_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text424.Click
        T1 = 24
    End Sub

    Private Sub Text425_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text425.Click
        T1 = 25
    End Sub

    Private Sub Text426_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text426.Click
        T1 = 26
    End Sub

    Private Sub Text427_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text427.Click
        T1 = 27
    End Sub

    Private Sub Text428_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text428.Click
        T1 = 28
    End Sub

    Private Sub Text429_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text429.Click
        T1 = 29
    End Sub

    Private Sub Text430_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text430.Click
        T1 = 30
    End Sub

    Private Sub Text431_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text431.Click
        T1 = 31
    End Sub

    Private Sub Text432_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text432.Click
        T1 = 32
    End Sub

    Private Sub Text433_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text433.Click
        T1 = 33
    End Sub

    Private Sub Text434_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text434.Click
        T1 = 34
    End Sub

    Private Sub Text435_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text435.Click
        T1 = 35
    End Sub

    Private Sub Text436_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text436.Click
        T1 = 36
    End Sub

    Private Sub Text437_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text437.Click
        T1 = 37
    End Sub

    Private Sub Text438_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text438.Click
        T1 = 38
    End Sub

    Private Sub Text439_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text439.Click
        T1 = 39
    End Sub

    Private Sub Text440_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text440.Click
        T1 = 40
    End Sub

    Private Sub Text441_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text441.Click
        T1 = 41
    End Sub

    Private Sub Text442_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text442.Click
        T1 = 42
    End Sub

    Private Sub Text443_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text443.Click
        T1 = 43
    End Sub

    Private Sub Text444_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text444.Click
        T1 = 44
    End Sub

    Private Sub Text445_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text445.Click
        T1 = 45
    End Sub

    Private Sub Text446_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text446.Click
        T1 = 46
    End Sub

    Private Sub Text447_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text447.Click
        T1 = 47
    End Sub

    Private Sub Text448_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text448.Click
        T1 = 48
    End Sub

    Private Sub Text449_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text449.Click
        T1 = 49
    End Sub

    Private Sub Text450_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text450.Click
        T1 = 50
    End Sub

    ''' <summary>
    ''' Text451 is the last box, and 51 is the upper bound that the Down and Return branches test
    ''' against.
    ''' </summary>
    Private Sub Text451_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Text451.Click
        T1 = 51
    End Sub

    ''' <summary>
    ''' All 52 boxes share this handler, and it never reads sender. T1 alone decides which box is
    ''' checked and where focus moves, so T1 must already match the focused box when a key is
    ''' pressed.
    ''' </summary>
    Private Sub Text40_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Text40.KeyDown, Text41.KeyDown,
    Text42.KeyDown, Text43.KeyDown, Text44.KeyDown, Text45.KeyDown, Text46.KeyDown, Text47.KeyDown, Text48.KeyDown, Text49.KeyDown,
    Text410.KeyDown, Text411.KeyDown, Text412.KeyDown, Text413.KeyDown, Text414.KeyDown, Text415.KeyDown, Text416.KeyDown, Text417.KeyDown,
    Text418.KeyDown, Text419.KeyDown, Text420.KeyDown, Text421.KeyDown, Text422.KeyDown, Text423.KeyDown, Text424.KeyDown, Text425.KeyDown,
    Text426.KeyDown, Text427.KeyDown, Text428.KeyDown, Text429.KeyDown, Text430.KeyDown, Text431.KeyDown, Text432.KeyDown, Text433.KeyDown,
    Text434.KeyDown, Text435.KeyDown, Text436.KeyDown, Text437.KeyDown, Text438.KeyDown, Text439.KeyDown, Text440.KeyDown, Text441.KeyDown,
    Text442.KeyDown, Text443.KeyDown, Text444.KeyDown, Text445.KeyDown, Text446.KeyDown, Text447.KeyDown, Text448.KeyDown, Text449.KeyDown,
    Text450.KeyDown, Text451.KeyDown

        T1 = T1

        ' Every branch below sits inside this test. In any other Para mode the boxes get only
        ' their default key handling.
        If Para = "ALL" Then

            ' The check runs in KeyDown, before the pressed key's character reaches the box, so it
            ' measures the text as it stood before this key. It reads the box named "Text4"
            ' followed by T1, so T1 = 12 gives "Text412".
            If T1 >= 7 And T1 <= 16 Then
                ' Backspace and Delete skip the length check, so a box that is already over the
                ' limit can still be shortened.
                If e.KeyCode <> Keys.Back And e.KeyCode <> Keys.Delete Then
                    ExpOdrToHistory.CHRTYPE = Trim(Me.Controls.Item("Text4" & T1).Text)

                    ' ChrChk reads CHRTYPE and fills CCHI and CENG. The code treats their sum as a
                    ' width in which each Chinese character counts two, because it halves CCHI to
                    ' get a character count when it trims.
                    ExpOdrToHistory.ChrChk()

                    If ExpOdrToHistory.CCHI + ExpOdrToHistory.CENG > 30 Then
                        MsgBox("你的內容超過 30 個字元, 中文字是 2 個字元 !")
                        ' Trims the text to fewer than the counted characters. For example, with
                        ' CCHI = 20 and CENG = 12 the width is 32, over the limit, and Left keeps
                        ' 20/2 + 12 - 1 = 21 characters. CInt rounds any half left by an odd CCHI.
                        Me.Controls.Item("Text4" & T1).Text = Trim(Microsoft.VisualBasic.Left(ExpOdrToHistory.CHRTYPE, CInt((ExpOdrToHistory.CCHI / 2) + ExpOdrToHistory.CENG - 1)))
                        Me.Controls.Item("Text4" & T1).Refresh()
                        ' Focus goes back to the box just trimmed, so T1 still names the focused
                        ' box.
                        Me.Controls.Item("Text4" & T1).Focus()
                    End If
                End If
            End If

            ' "Text4" & T1 - 1 subtracts first, because & binds more loosely than arithmetic, so
            ' T1 = 10 gives "Text49". Focus moves before T1 is decremented, and at T1 = 0 focus
            ' stays on Text40.
            If e.KeyCode = Keys.Up Then
                If T1 > 0 Then
                    Me.Controls.Item("Text4" & T1 - 1).Focus()
                    T1 = T1 - 1
                Else
                    Text40.Focus()
                    T1 = 0
                End If
            End If

            ' Down stops at the last box: at T1 = 51 focus stays on Text451 instead of wrapping.
            If e.KeyCode = Keys.Down Then
                If T1 < 51 Then
                    Me.Controls.Item("Text4" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    Text451.Focus()
                    T1 = 51
                End If
            End If

            ' Return works like Down but wraps from Text451 back to Text40. A T1 above 51 matches
            ' neither branch, so nothing moves.
            If e.KeyCode = Keys.Return Then
                If T1 < 51 Then
                    Me.Controls.Item("Text4" & T1 + 1).Focus()
                    T1 = T1 + 1
                Else
                    If T1 = 51 Then
                        Text40.Focus()
                        T1 = 0
                    End If
                End If
            End If

            ' Keys.Next is Page Down. Its action depends on Para2: "AM" or "AD" saves, "CK"
            ' redisplays and "DL" deletes. The tests are separate Ifs, but Para2 holds one value,
            ' so at most one runs.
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

            If Para2 = "DL" Then
                If e.KeyCode = Keys.Next Then
                    ' The delete runs only on Yes. The requery and redisplay after this block run
                    ' for both answers.
                    MsgResponse = MsgBox("你確定要刪除這筆資料 ? Yes(刪除), No(不要刪除)", MsgBoxStyle.YesNo)

                    If MsgResponse = MsgBoxResult.Yes Then
                        ' ADO Seek needs the recordset's Index property set to an index on the
                        ' table. adSeekFirstEQ places the cursor on the first row whose key equals
                        ' TxtNbr0.Text.
                        RsAuto.Seek(TxtNbr0.Text, ADODB.SeekEnum.adSeekFirstEQ)
                        ' EOF after Seek means no row matched, so nothing is deleted.
                        If RsAuto.EOF = False Then
                            RsAuto.Delete(ADODB.AffectEnum.adAffectCurrent)
                            RsAuto.Update()
                        End If

                        ' After the delete, steps back one row if the cursor is still inside the
                        ' recordset, so it is not left on the removed row.
                        If RsAuto.EOF = False And RsAuto.BOF = False Then
                            RsAuto.MovePrevious()
                        End If
                    End If

                    ' Requery reloads RsAuto from the source. If it comes back empty (EOF or BOF),
                    ' the connection is closed before the form closes, and then the EXPALL form is
                    ' shown.
                    RsAuto.Requery()
                    If RsAuto.EOF = True Or RsAuto.BOF = True Then
                        MsgBox("已經沒有資料了")
                        CloseRsConn()
                        Me.Close()
                        EXPALL.Show()
                    Else
                        ' Reads the field named by RsAuto.Index on the row where the cursor sits
                        ' after Requery. That value becomes PageBeginItem, which AllDataItemShow
                        ' then displays from.
                        PageBeginItem = RsAuto.Fields(RsAuto.Index).Value
                        AllDataItemShow()
                    End If
                End If

                ' In "DL" mode F4 only redisplays the data and deletes nothing.
                If e.KeyCode = Keys.F4 Then
                    AllDataItemShow()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows a picture for the current key, taken from Text41 when Para is "ALL" or from Text11
    ''' when Para is "FCTY". The search order is .BMP, then .JPG, then .PNG, and the first match
    ''' wins: if both A01.BMP and A01.JPG exist, the BMP is shown. The form caption is set to the
    ''' close hint before any file is checked.
    ''' </summary>
    Private Sub CmdPict_Click(ByVal sender As System.Object,
                ByVal e As System.EventArgs) Handles CmdPict.Click
        Dim bm As System.Drawing.Bitmap
        Dim dg As System.Drawing.Bitmap
        Dim de As System.Drawing.Bitmap
        Me.Text = "要關閉圖片時, 請點圖片一下即可關閉 !!!!"

        If Para = "ALL" Then
            ExpTableStru.MON = Trim(Text41.Text)
        End If

        If Para = "FCTY" Then
            ExpTableStru.MON = Trim(Text11.Text)
        End If

        ' A blank key skips the file search, so no panel, message or PICTOPON change follows.
        If Trim(ExpTableStru.MON) <> "" And IsDBNull(ExpTableStru.MON) = False Then
            ' Dir returns an empty string when no file matches. The path is built by plain
            ' concatenation, so PictDir must already end with a directory separator.
            If Dir(PictDir & Trim(ExpTableStru.MON) & ".BMP") <> "" Then
                ' A Bitmap built from a file path keeps that file open until the Bitmap is
                ' disposed.
                bm = New System.Drawing.Bitmap(PictDir & Trim(ExpTableStru.MON) & ".BMP")
                PanelShowPic.Visible = True
                PanelShowPic.Dock = DockStyle.Fill
                PanelShowPic.AutoSize = True
                PanelShowPic.BorderStyle = BorderStyle.FixedSingle
                PanelShowPic.BackColor = Color.AliceBlue
                PicItem.Visible = True
                PicItem.BorderStyle = BorderStyle.FixedSingle
                PicItem.Dock = DockStyle.Fill
                PicItem.AutoSize = True
                PicItem.SizeMode = PictureBoxSizeMode.Zoom
                PicItem.BackColor = Color.White
                ' Disposes the image being replaced, which frees its memory and the file it was
                ' loaded from before the new bitmap takes its place.
                If PicItem.Image IsNot Nothing Then PicItem.Image.Dispose()
                PicItem.Image = bm
                ' PICTOPON records whether a picture is now on screen: "Y" after a successful
                ' load, "N" when no file was found.
                PICTOPON = "Y"
            Else
                If Dir(PictDir & Trim(ExpTableStru.MON) & ".JPG") <> "" Then
                    dg = New System.Drawing.Bitmap(PictDir & Trim(ExpTableStru.MON) & ".JPG")
                    PanelShowPic.Visible = True
                    PanelShowPic.Dock = DockStyle.Fill
                    PanelShowPic.AutoSize = True
                    PanelShowPic.BorderStyle = BorderStyle.FixedSingle
                    PanelShowPic.BackColor = Color.AliceBlue
                    PicItem.Visible = True
                    PicItem.BorderStyle = BorderStyle.FixedSingle
                    PicItem.Dock = DockStyle.Fill
                    PicItem.AutoSize = True
                    PicItem.SizeMode = PictureBoxSizeMode.Zoom
                    PicItem.BackColor = Color.White
                    If PicItem.Image IsNot Nothing Then PicItem.Image.Dispose()
                    PicItem.Image = dg
                    PICTOPON = "Y"
                Else
                    If Dir(PictDir & Trim(ExpTableStru.MON) & ".PNG") <> "" Then
                        de = New System.Drawing.Bitmap(PictDir & Trim(ExpTableStru.MON) & ".PNG")
                        PanelShowPic.Visible = True
                        PanelShowPic.Dock = DockStyle.Fill
                        PanelShowPic.AutoSize = True
                        PanelShowPic.BorderStyle = BorderStyle.FixedSingle
                        PanelShowPic.BackColor = Color.AliceBlue
                        PicItem.Visible = True
                        PicItem.BorderStyle = BorderStyle.FixedSingle
                        PicItem.Dock = DockStyle.Fill
                        PicItem.AutoSize = True
                        PicItem.SizeMode = PictureBoxSizeMode.Zoom
                        PicItem.BackColor = Color.White
                        If PicItem.Image IsNot Nothing Then PicItem.Image.Dispose()
                        PicItem.Image = de
                        PICTOPON = "Y"
                    Else
                        ' No file exists in any of the three formats. After the message, T1 is
                        ' reset and focus goes to the first box of the current mode, Text40 or
                        ' Text10.
                        MsgBox("此公司編號沒有圖片 !!!")
                        If Para = "ALL" Then
                            T1 = 0
                            Text40.Focus()
                        End If

                        If Para = "FCTY" Then
                            T1 = 0
                            Text10.Focus()
                        End If
                        PICTOPON = "N"
                    End If
                End If
            End If
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Not wired by a Handles clause. It uses whatever ExpTableStru.MON already holds instead of
    ''' reading a text box. It hides the entry boxes and labels of the current mode and shows the
    ''' picture in PicItem directly, without PanelShowPic, and it restores the boxes if no file is
    ''' found.
    ''' </summary>
    Private Sub CmdPict_ClickOLD(ByVal sender As System.Object,
            ByVal e As System.EventArgs)
        Dim bm As System.Drawing.Bitmap
        Dim dg As System.Drawing.Bitmap

        CmdPict.Visible = False

        If Para = "ALL" Then
            Dim I As Integer
            For I = 0 To 51
                Me.Controls.Item("Text4" & I).Visible = False
                Me.Controls.Item("Label1" & I).Visible = False
            Next
        End If


        If Para = "FCTY" Then
            LblExp0.Visible = False

            Dim I As Integer
            ' "Text1" & I + 43 adds first, so I = 0 names Text143 and I = 42 names Text185. Each
            ' pass hides one box from Text10 to Text142, its label from Label10 to Label142, and
            ' one box from Text143 to Text185.
            For I = 0 To 42
                Me.Controls.Item("Text1" & I).Visible = False
                Me.Controls.Item("Label1" & I).Visible = False
                Me.Controls.Item("Text1" & I + 43).Visible = False
            Next
        End If

        Me.Text = "要關閉圖片時, 請點圖片一下即可關閉 !!!!"

        If Trim(ExpTableStru.MON) <> "" And IsDBNull(ExpTableStru.MON) = False Then
            If Dir(PictDir & Trim(ExpTableStru.MON) & ".BMP") <> "" Then
                bm = New System.Drawing.Bitmap(PictDir & Trim(ExpTableStru.MON) & ".BMP")
                PicItem.Dock = DockStyle.Fill
                PicItem.Visible = True
                PicItem.AutoSize = True
                PicItem.SizeMode = PictureBoxSizeMode.Zoom
                PicItem.Image = bm
                PICTOPON = "Y"
                PICTOPON = "Y"
            Else
                If Dir(PictDir & Trim(ExpTableStru.MON) & ".JPG") <> "" Then
                    dg = New System.Drawing.Bitmap(PictDir & Trim(ExpTableStru.MON) & ".JPG")
                    PicItem.Dock = DockStyle.Fill
                    PicItem.Visible = True
                    PicItem.AutoSize = True
                    PicItem.SizeMode = PictureBoxSizeMode.Zoom
                    PicItem.Image = dg
                    PICTOPON = "Y"
                Else
                    If Dir(PictDir & Trim(ExpTableStru.MON) & ".PNG") <> "" Then
                        Dim de As System.Drawing.Bitmap
                        de = New System.Drawing.Bitmap(PictDir & Trim(ExpTableStru.MON) & ".PNG")
                        PicItem.Dock = DockStyle.Fill
                        PicItem.Visible = True
                        PicItem.AutoSize = True
                        PicItem.SizeMode = PictureBoxSizeMode.Zoom
                        PicItem.Image = de
                    Else
                        MsgBox("此公司編號沒有圖片 !!!")
                        If Para = "ALL" Then
                            Dim I As Integer
                            For I = 0 To 51
                                Me.Controls.Item("Text4" & I).Visible = True
                                Me.Controls.Item("Label1" & I).Visible = True
                            Next
                            Text40.Focus()
                        End If

                        If Para = "FCTY" Then
                            LblExp0.Visible = True

                            Dim I As Integer
                            For I = 0 To 42
                                Me.Controls.Item("Text1" & I).Visible = True
                                Me.Controls.Item("Label1" & I).Visible = True
                                Me.Controls.Item("Text1" & I + 43).Visible = True
                            Next
                            Text10.Focus()
                        End If
                        PICTOPON = "N"
                    End If
                End If
            End If
        End If

        ' Focus returns to the first box of the mode whichever branch ran above.
        If Para = "ALL" Then
            Text40.Focus()
        End If

        If Para = "FCTY" Then
            Text10.Focus()
        End If
        Exit Sub

    End Sub

    ''' <summary>
    ''' Not wired by a Handles clause. When DgdShowPic is "Y", it hides the picture and brings back
    ''' the DGd1 grid, CmdReturn0, LblExp0 to LblExp2 and Cmd10 to Cmd13. Otherwise it hides the
    ''' picture and makes the current mode's entry boxes and labels visible again.
    ''' </summary>
    Private Sub PicItem_ClickOLD2(ByVal sender As Object, ByVal e As System.EventArgs)

        If DgdShowPic = "Y" Then
            DgdShowPic = "N"
            PicItem.Visible = False
            DGd1.Visible = True
            CmdReturn0.Visible = True
            ' This local T1 shadows the form's T1, so the loop leaves the shared box index
            ' unchanged.
            Dim T1 As Integer
            For T1 = 0 To 3
                ' Only three LblExp labels (0 to 2) are shown, while all four Cmd1 buttons (0 to
                ' 3) are.
                If T1 <= 2 Then
                    Me.Controls.Item("LblExp" & T1).Visible = True
                End If
                Me.Controls.Item("Cmd1" & T1).Visible = True
            Next
        Else
            If Para = "ALL" Then
                Dim I As Integer
                For I = 0 To 51
                    Me.Controls.Item("Text4" & I).Visible = True
                    Me.Controls.Item("Label1" & I).Visible = True
                    PicItem.Visible = False
                    Text40.Focus()
                Next
            End If

            If Para = "FCTY" Then
                Dim I As Integer
                For I = 0 To 42
                    Me.Controls.Item("Text1" & I).Visible = True
                    Me.Controls.Item("Label1" & I).Visible = True
                Next
                PicItem.Visible = False
                Text10.Focus()
            End If
        End If
        Exit Sub
    End Sub

    ''' <summary>
    ''' Hides the panel but leaves the bitmap in PicItem. The next picture command disposes it
    ''' before loading another. T1 is reset to 0 to match the focus moved to the first box of the
    ''' mode.
    ''' </summary>
    Private Sub CmdPicClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CmdPicClose.Click
        PanelShowPic.Visible = False
        If Para = "ALL" Then
            T1 = 0
            Text40.Focus()
        End If

        If Para = "FCTY" Then
            T1 = 0
            Text10.Focus()
        End If
        Exit Sub
    End Sub
End Class
