' Handles the form's list grid: a cell click either loads the clicked row's key into TxtNbr0 and
' runs CsFaListItemSeek, or shows an image file named after the row's code in PicItem, or opens a
' web page for it. Which grid column holds the key depends on Para and on the current index of
' Rs1. Paging steps the ADO recordset Rs1 through its index to move PageBeginItem, then calls
' CsListItemShow or FctyListItemShow. TxtR1Show ("CSLIST" or "FALIST") chooses both the key field
' (SNME or CODE) and the show routine. CsFaKeyF2Seek lays out a prompt label and an input box for
' typing a key.
Imports System.Data.SqlClient
Imports ADODB
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.FileIO

Imports System.Data.OleDb
Imports System.Drawing.Printing

Partial Public Class ExpCsFaListNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Key of the last row on the current page; PageDownSub seeks it and makes it the new
    ''' PageBeginItem.
    ''' </summary>
    Dim PageEndItem As String
    ''' <summary>
    ''' "Y" after an image has been loaded into PicItem, "N" when no file matched the code.
    ''' </summary>
    Dim PICTOPON As String

    ''' <summary>
    ''' Same key-to-seek logic as the FALIST branch and default branch of DGd1_CellMouseClick, but
    ''' with no picture or link columns.
    ''' </summary>
    Private Sub DGd1_MouseClickOLD(sender As Object, e As MouseEventArgs)

        If Para = "FALIST" Then
            If Rs1.Index = "SNME" Then
                TxtNbr0.Text = DGd1.Item(1, DGd1.CurrentRow.Index).Value
                If Trim(TxtNbr0.Text) = "" Then
                    Exit Sub
                End If
                CsFaListItemSeek()
            Else
                TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
                If Trim(TxtNbr0.Text) = "" Then
                    Exit Sub
                End If
                CsFaListItemSeek()
            End If
        Else
            TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
            If Trim(TxtNbr0.Text) = "" Then
                Exit Sub
            End If
            CsFaListItemSeek()
        End If
    End Sub
    ''' <summary>
    ''' Picks the row's key column by mode. In FALIST mode with Rs1 indexed on SNME, the key is in
    ''' column 1; otherwise it is in column 0. In ALL mode, column 6 shows a picture and column 7
    ''' opens a link. In FCTY mode, column 8 shows a picture. Both take the code from column 1 into
    ''' MON. An empty key ends the click without seeking.
    ''' </summary>
    Private Sub DGd1_CellMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles DGd1.CellMouseClick
        If Para = "FALIST" Then
            If Rs1.Index = "SNME" Then
                TxtNbr0.Text = DGd1.Item(1, DGd1.CurrentRow.Index).Value
                If Trim(TxtNbr0.Text) = "" Then
                    Exit Sub
                End If
                CsFaListItemSeek()
            Else
                TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
                If Trim(TxtNbr0.Text) = "" Then
                    Exit Sub
                End If
                CsFaListItemSeek()
            End If
        Else
            If Para = "ALL" Then
                ' TxtNbr0 is filled before the column test, so it holds the clicked row's key even
                ' when a picture or link is shown instead of a seek.
                TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
                If DGd1.CurrentCell.ColumnIndex = 6 Then
                    MON = CStr(DGd1.Item(1, DGd1.CurrentRow.Index).Value)
                    If Trim(MON) <> "" Then
                        ShowPicture()
                    End If
                Else
                    If DGd1.CurrentCell.ColumnIndex = 7 Then
                        MON = CStr(DGd1.Item(1, DGd1.CurrentRow.Index).Value)
                        If Trim(MON) <> "" Then
                            ShowHiperLink()
                        End If
                    Else
                        If Trim(TxtNbr0.Text) = "" Then
                            Exit Sub
                        End If
                        CsFaListItemSeek()
                    End If
                End If
            Else
                If Para = "FCTY" Then
                    TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
                    If DGd1.CurrentCell.ColumnIndex = 8 Then
                        MON = CStr(DGd1.Item(1, DGd1.CurrentRow.Index).Value)
                        If Trim(MON) <> "" Then
                            ShowPicture()
                        End If
                    Else
                        If Trim(TxtNbr0.Text) = "" Then
                            Exit Sub
                        End If
                        CsFaListItemSeek()
                    End If
                Else
                    TxtNbr0.Text = DGd1.Item(0, DGd1.CurrentRow.Index).Value
                    If Trim(TxtNbr0.Text) = "" Then
                        Exit Sub
                    End If
                    CsFaListItemSeek()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Looks for PictDir &amp; trimmed MON with .BMP, then .JPG, then .PNG, and shows the first
    ''' file found. BMP and JPG fill the form; PNG docks both panel and picture box to the right.
    ''' </summary>
    Sub ShowPicture() 'mouse click dgd1 to show picture

        ' The caption tells the user to click the picture once to close it.
        Text = "要關閉圖片時, 請點圖片一下即可關閉 !!!!"

        If Trim(MON) <> "" And IsDBNull(MON) = False Then

            If Dir(PictDir & Trim(MON) & ".BMP") <> "" Then
                Dim ab As Bitmap
                ab = New Bitmap(PictDir & Trim(MON) & ".BMP")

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
                ' A Bitmap built from a file keeps that file open until disposed, so the old image
                ' is freed before the new one replaces it.
                If PicItem.Image IsNot Nothing Then PicItem.Image.Dispose()
                PicItem.Image = ab
                PICTOPON = "Y"

            Else
                If Dir(PictDir & Trim(MON) & ".JPG") <> "" Then

                    Dim ab As Bitmap
                    ab = New Bitmap(PictDir & Trim(MON) & ".JPG")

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
                    PicItem.Image = ab
                    PICTOPON = "Y"

                Else
                    If Dir(PictDir & Trim(MON) & ".PNG") <> "" Then
                        Dim ab As Bitmap
                        ab = New Bitmap(PictDir & Trim(MON) & ".PNG")

                        PanelShowPic.Visible = True
                        PanelShowPic.Dock = DockStyle.Right
                        PanelShowPic.AutoSize = True
                        PanelShowPic.BorderStyle = BorderStyle.FixedSingle
                        PanelShowPic.BackColor = Color.AliceBlue

                        PicItem.Visible = True
                        PicItem.BorderStyle = BorderStyle.FixedSingle
                        PicItem.Dock = DockStyle.Right
                        PicItem.AutoSize = True
                        PicItem.SizeMode = PictureBoxSizeMode.Zoom
                        PicItem.BackColor = Color.White
                        If PicItem.Image IsNot Nothing Then PicItem.Image.Dispose()
                        PicItem.Image = ab
                        PICTOPON = "Y"

                    Else
                        ' No extension matched, so PICTOPON becomes "N" and the panel and picture
                        ' box are left as they were.
                        MsgBox("此公司編號沒有圖片 !!!")
                        PICTOPON = "N"

                        Exit Sub
                    End If
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Hides the grid, CmdReturn0, LblExp0–LblExp2 and Cmd10–Cmd13 before loading the image, and
    ''' sets DgdShowPic to "Y".
    ''' </summary>
    Sub ShowPictureXXX() 'mouse click dgd1 to show picture

        DgdShowPic = "Y"
        DGd1.Visible = False : CmdReturn0.Visible = False
        For I As Integer = 0 To 3
            If I < 3 Then Controls("LblExp" & I).Visible = False
            Controls("Cmd1" & I).Visible = False
        Next I
        Text = "要關閉圖片時, 請點圖片一下即可關閉 !!!!"

        If Trim(MON) <> "" And IsDBNull(MON) = False Then

            If Dir(PictDir & Trim(MON) & ".BMP") <> "" Then
                Dim ab As Bitmap
                ab = New Bitmap(PictDir & Trim(MON) & ".BMP")

                PicItem.Dock = DockStyle.Fill
                PicItem.Visible = True
                PicItem.AutoSize = True
                PicItem.SizeMode = PictureBoxSizeMode.Zoom
                PicItem.Image = ab
                PICTOPON = "Y"
                PICTOPON = "Y"

            Else
                If Dir(PictDir & Trim(MON) & ".JPG") <> "" Then

                    Dim ab1 As Bitmap
                    ab1 = New Bitmap(PictDir & Trim(MON) & ".JPG")

                    PicItem.Dock = DockStyle.Fill
                    PicItem.Visible = True
                    PicItem.AutoSize = True
                    PicItem.SizeMode = PictureBoxSizeMode.Zoom
                    PicItem.Image = ab1
                    PICTOPON = "Y"

                Else
                    If Dir(PictDir & Trim(MON) & ".PNG") <> "" Then
                        Dim ab As Bitmap
                        ab = New Bitmap(PictDir & Trim(MON) & ".PNG")

                        PicItem.Dock = DockStyle.Fill
                        PicItem.Visible = True
                        PicItem.AutoSize = True
                        PicItem.SizeMode = PictureBoxSizeMode.Zoom
                        PicItem.Image = ab

                    Else
                        MsgBox("此公司編號沒有圖片 !!!")

                        ' The hidden controls come back only in ALL or FCTY mode; in other modes
                        ' they stay hidden after the message.
                        If Para = "ALL" Or Para = "FCTY" Then
                            DgdShowPic = "N"
                            DGd1.Visible = True : CmdReturn0.Visible = True
                            For I As Integer = 0 To 3
                                If I < 3 Then Controls("LblExp" & I).Visible = True
                                Controls("Cmd1" & I).Visible = True
                            Next I
                        End If

                        PICTOPON = "N"
                        Exit Sub


                    End If
                End If
            End If
        End If

    End Sub

    Sub ShowHiperLink() 'mouse click dgd1 to show hyperlink from internet WWW

        ' MON is appended as is, without Trim, so any trailing spaces become part of the address.
        Process.Start("https://www.company.example/AO/" & MON & ".JPG")

    End Sub


    ''' <summary>
    ''' Returns at once without acting on Index.
    ''' </summary>
    Private Sub TxtR1_Click(ByVal Index As Integer)

        Exit Sub

    End Sub
    ''' <summary>
    ''' Returns at once without acting on its arguments.
    ''' </summary>
    Private Sub TxtR1_KeyDown(ByVal Index As Integer, ByVal KeyCode As Integer, ByVal Shift As Integer)

        Exit Sub

    End Sub
    ''' <summary>
    ''' Seeks the current page's first key, then walks back at most 15 records, making each one
    ''' PageBeginItem. For example, from the 20th record the new page starts at the 5th. From the
    ''' 10th record, 9 steps reach the 1st; the 10th step hits BOF, MoveNext returns to the 1st, and
    ''' DD = 16 ends the loop.
    ''' </summary>
    Sub PageUpSub()


        If TxtR1Show = "CSLIST" Then
            ' adSeekFirstEQ needs Rs1.Index set to an index whose key matches PageBeginItem. If
            ' the key is not found, the recordset is at EOF and paging is refused.
            Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Not Rs1.EOF Then
                DD = 1
                While DD <= 15
                    Rs1.MovePrevious()
                    If Not Rs1.BOF Then
                        PageBeginItem = Rs1.Fields("SNME").Value
                        DD = DD + 1
                    Else
                        ' MovePrevious past the first record leaves the cursor at BOF, where
                        ' Fields cannot be read, so the cursor steps forward before reading.
                        Rs1.MoveNext()
                        PageBeginItem = Rs1.Fields("SNME").Value
                        DD = 16
                        Exit While
                    End If
                End While
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If

            CsListItemShow()

        End If

        ' Same walk as the CSLIST branch, but it reads the CODE field and then calls
        ' FctyListItemShow.
        If TxtR1Show = "FALIST" Then
            Rs1.Seek(PageBeginItem, SeekEnum.adSeekFirstEQ)
            If Not Rs1.EOF Then
                DD = 1
                While DD <= 15
                    Rs1.MovePrevious()
                    If Not Rs1.BOF Then
                        PageBeginItem = Rs1.Fields("CODE").Value
                        DD = DD + 1
                    Else
                        Rs1.MoveNext()
                        PageBeginItem = Rs1.Fields("CODE").Value
                        DD = 16
                        Exit While
                    End If
                End While
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If

            FctyListItemShow()

        End If


    End Sub
    ''' <summary>
    ''' The new page begins at the key that ended the current page. If that key cannot be sought,
    ''' PageBeginItem stays the same and the same page is shown again.
    ''' </summary>
    Sub PageDownSub()

        If TxtR1Show = "CSLIST" Then
            Rs1.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
            If Not Rs1.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If

            CsListItemShow()

        End If

        If TxtR1Show = "FALIST" Then
            Rs1.Seek(PageEndItem, SeekEnum.adSeekFirstEQ)
            If Not Rs1.EOF Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If

            FctyListItemShow()

        End If

    End Sub
    ''' <summary>
    ''' Both modes call the same routine, which does its own TxtR1Show branching.
    ''' </summary>
    Sub SeekItemSub()

        If TxtR1Show = "CSLIST" Then CsFaKeyF2Seek()
        If TxtR1Show = "FALIST" Then CsFaKeyF2Seek()

    End Sub
    ''' <summary>
    ''' Shows LblNbr1 as a prompt with TxtNbr4 next to it and focuses the box. Positions are design
    ''' units times ScrRate (vertical) or ScrRate2 (horizontal), offset by the form's Left. For
    ''' example, with ScrRate2 = 0.1 the box sits at Left + 650 and is 200 wide.
    ''' </summary>
    Sub CsFaKeyF2Seek()


        If TxtR1Show = "CSLIST" Then
            LblNbr1.Visible = True
            LblNbr1.AutoSize = True
            LblNbr1.Top = ScrRate * 300
            LblNbr1.Left = Left + ScrRate2 * 0
            LblNbr1.Height = ScrRate * 300
            LblNbr1.Width = ScrRate2 * 6500
            LblNbr1.Text = "請先輸入一個客戶簡名後, 按 ENTER 鍵 !  "
            TxtNbr4.Visible = True
            TxtNbr4.Top = ScrRate * 300
            TxtNbr4.Left = Left + ScrRate2 * 6500
            TxtNbr4.Height = ScrRate * 300
            TxtNbr4.Width = ScrRate2 * 2000
            TxtNbr4.Text = ""
            ' A customer short name may be up to 14 characters; the FALIST branch limits a factory
            ' code to 8.
            TxtNbr4.MaxLength = 14
            TxtNbr4.Focus()
        End If


        If TxtR1Show = "FALIST" Then
            LblNbr1.Visible = True
            LblNbr1.AutoSize = True
            LblNbr1.Top = ScrRate * 300
            LblNbr1.Left = Left + ScrRate2 * 0
            LblNbr1.Height = ScrRate * 300
            LblNbr1.Width = ScrRate2 * 6500
            LblNbr1.Text = "請先輸入一個工廠代碼後, 按 ENTER 鍵 !  "
            TxtNbr4.Visible = True
            TxtNbr4.Top = ScrRate * 300
            TxtNbr4.Left = Left + ScrRate2 * 6500
            TxtNbr4.Height = ScrRate * 300
            TxtNbr4.Width = ScrRate2 * 2000
            TxtNbr4.Text = ""
            TxtNbr4.MaxLength = 8
            TxtNbr4.Focus()
        End If

    End Sub


End Class
