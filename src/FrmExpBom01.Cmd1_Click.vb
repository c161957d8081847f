' Handles the paging and action buttons of a bill-of-materials form, fills material-name boxes
' from a code, and lays out an entry screen for adding a part number. Cmd1_Click takes the clicked
' button's TabIndex and the shared TxtR1Show mode to pick a recordset (Rs2, Rs1 or Rs5). It moves
' the shared PageBeginItem and PageEndItem keys, then calls a list-show routine that redraws from
' PageBeginItem. MatListDesCodeSeek copies 22 name columns from Rs3 into Text1(8) to Text1(29).
' MatNbrAddMatstm hides the current controls and places labels, two text boxes and a return
' button, scaled by ScrRate and ScrRate2.
Imports ADODB
Partial Public Class FrmExpBom01
    Inherits System.Windows.Forms.Form

    Private Sub Cmd1_Click(sender As Object, e As System.Windows.Forms.MouseEventArgs)
        Dim TypeClick As Object
        ' TabIndex is reset to each button's array index, so the clicked sender's TabIndex tells
        ' which of the five buttons fired: 0 pages back, 1 pages forward, 2 seeks or adds, and 3
        ' and 4 are only used in PARTS mode.
        For I = 0 To 4
            Cmd1(I).TabIndex = I
        Next I
        ' The sender is held as Object, so TypeClick.Tabindex is read late-bound.
        TypeClick = sender
        ' Only acts when Para is "BOM"; for any other value the click does nothing beyond
        ' renumbering TabIndex.
        If Para = "BOM" Then
            If TxtR1Show = "A000" Then
                If TypeClick.Tabindex = 0 Then
                    ' Rs2 is requeried before Seek so the lookup sees current rows; Seek leaves
                    ' EOF true when PageBeginItem has no match.
                    Rs2.Requery()
                    Rs2.Seek(PageBeginItem)
                    If Rs2.EOF = False Then
                        ' Steps back at most 15 records from the current page start, and each
                        ' successful step takes that record's OURNBR as the new start. Example:
                        ' from the 20th record the loop ends on the 5th; from the 3rd, the third
                        ' MovePrevious hits BOF, MoveNext returns to the 1st, and that becomes the
                        ' start.
                        DD = 1
                        Do While DD <= 15
                            Rs2.MovePrevious()
                            If Rs2.BOF = False Then
                                PageBeginItem = Rs2.Fields("OURNBR").Value
                                DD = DD + 1
                            Else
                                Rs2.MoveNext()
                                PageBeginItem = Rs2.Fields("OURNBR").Value
                                DD = 16
                                Exit Do
                            End If
                        Loop
                    Else
                        MsgBox("NOT FOUND, NOT CHANGE !")
                        ' PageBeginItem stays as it was, so the same page is redrawn.
                        PageBeginItem = PageBeginItem
                    End If
                    A000ListItemShow()
                End If
                If TypeClick.Tabindex = 1 Then
                    ' When the page's last key equals its first, Rs2 is advanced from its current
                    ' position until a different OURNBR appears. This keeps forward paging from
                    ' sticking when one key fills a whole page. At EOF PageEndItem is left
                    ' unchanged.
                    If PageEndItem = PageBeginItem Then
                        Dim EX As Object = True
                        Do While EX
                            Rs2.MoveNext()
                            If Rs2.EOF Then
                                EX = False
                            ElseIf Rs2.Fields("OURNBR").Value <> PageEndItem Then
                                PageEndItem = Rs2.Fields("OURNBR").Value
                                EX = False
                            End If
                        Loop
                    End If
                    ' The previous page's last key becomes the new first key, so consecutive pages
                    ' overlap by that item; if the key is not found, the start does not move.
                    Rs2.Requery()
                    Rs2.Seek(PageEndItem)
                    If Rs2.EOF = False Then
                        PageBeginItem = PageEndItem
                    Else
                        PageBeginItem = PageBeginItem
                    End If
                    A000ListItemShow()
                End If
                If TypeClick.Tabindex = 2 Then
                    A000BomNbrSeek()
                End If
            End If
            ' BOM mode pages Rs1 by PRONBR with the same back and forward steps, but with no
            ' Requery and no skip past repeated keys.
            If TxtR1Show = "BOM" Then

                If TypeClick.Tabindex = 0 Then
                    Rs1.Seek(PageBeginItem)
                    If Rs1.EOF = False Then
                        DD = 1
                        Do While DD <= 15
                            Rs1.MovePrevious()
                            If Rs1.BOF = False Then
                                PageBeginItem = Rs1.Fields("PRONBR").Value
                                DD = DD + 1
                            Else
                                Rs1.MoveNext()
                                PageBeginItem = Rs1.Fields("PRONBR").Value
                                DD = 16
                                Exit Do
                            End If
                        Loop
                    Else
                        MsgBox("NOT FOUND, NOT CHANGE !")
                        PageBeginItem = PageBeginItem
                    End If
                    BomListItemShow()
                End If
                If TypeClick.Tabindex = 1 Then
                    Rs1.Seek(PageEndItem)

                    If Rs1.EOF = False Then
                        PageBeginItem = PageEndItem
                    Else
                        PageBeginItem = PageBeginItem
                    End If
                    BomListItemShow()
                End If
                If TypeClick.Tabindex = 2 Then
                    A000BomNbrSeek()
                End If
            End If
            ' PARTS mode pages Rs5 by PNO. Buttons 2 to 4 set Para3 to AD, AM or DL before calling
            ' the routine that acts on it.
            If TxtR1Show = "PARTS" Then
                If TypeClick.Tabindex = 0 Then
                    Rs5.Seek(PageBeginItem)
                    If Rs5.EOF = False Then
                        DD = 1
                        Do While DD <= 15
                            Rs5.MovePrevious()
                            If Rs5.BOF = False Then
                                PageBeginItem = Rs5.Fields("PNO").Value
                                DD = DD + 1
                            Else
                                Rs5.MoveNext()
                                PageBeginItem = Rs5.Fields("PNO").Value
                                DD = 16
                                Exit Do
                            End If
                        Loop
                    Else
                        MsgBox("NOT FOUND, NOT CHANGE !")
                        PageBeginItem = PageBeginItem
                    End If
                    BomPartsItemShow()
                End If
                If TypeClick.Tabindex = 1 Then
                    Rs5.Seek(PageEndItem)

                    If Rs5.EOF = False Then
                        PageBeginItem = PageEndItem
                    Else
                        PageBeginItem = PageBeginItem
                    End If
                    BomPartsItemShow()
                End If
                If TypeClick.Tabindex = 2 Then
                    Para3 = "AD"
                    MatNbrAdd()
                End If
                If TypeClick.Tabindex = 3 Then
                    Para3 = "AM"
                    ' BeginShow is set to "N" before BomPartsItemShow, both here and for DL.
                    BeginShow = "N"
                    BomPartsItemShow()
                End If
                If TypeClick.Tabindex = 4 Then
                    Para3 = "DL"
                    BeginShow = "N"
                    BomPartsItemShow()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shows a message box, then calls FormRenew.
    ''' </summary>
    Sub MatDesCodeAdd()
        MsgBox("NOT FIT NOT FIT !")
        FormRenew()
    End Sub
    Sub MatListDesCodeSeek()
        ' Seeks Rs3 by the trimmed code in Text1(7); with no match, EOF is true and the name boxes
        ' keep their old text. Columns MATNME01 to MATNME22 map in order to Text1(8) to Text1(29).
        Rs3.Seek(Trim(Text1(7).Text))
        If Rs3.EOF = False Then
            Text1(8).Text = Trim(Rs3.Fields("MATNME01").Value)
            Text1(9).Text = Trim(Rs3.Fields("MATNME02").Value)
            Text1(10).Text = Trim(Rs3.Fields("MATNME03").Value)
            Text1(11).Text = Trim(Rs3.Fields("MATNME04").Value)
            Text1(12).Text = Trim(Rs3.Fields("MATNME05").Value)
            Text1(13).Text = Trim(Rs3.Fields("MATNME06").Value)
            Text1(14).Text = Trim(Rs3.Fields("MATNME07").Value)
            Text1(15).Text = Trim(Rs3.Fields("MATNME08").Value)
            Text1(16).Text = Trim(Rs3.Fields("MATNME09").Value)
            Text1(17).Text = Trim(Rs3.Fields("MATNME10").Value)
            Text1(18).Text = Trim(Rs3.Fields("MATNME11").Value)
            Text1(19).Text = Trim(Rs3.Fields("MATNME12").Value)
            Text1(20).Text = Trim(Rs3.Fields("MATNME13").Value)
            Text1(21).Text = Trim(Rs3.Fields("MATNME14").Value)
            Text1(22).Text = Trim(Rs3.Fields("MATNME15").Value)
            Text1(23).Text = Trim(Rs3.Fields("MATNME16").Value)
            Text1(24).Text = Trim(Rs3.Fields("MATNME17").Value)
            Text1(25).Text = Trim(Rs3.Fields("MATNME18").Value)
            Text1(26).Text = Trim(Rs3.Fields("MATNME19").Value)
            Text1(27).Text = Trim(Rs3.Fields("MATNME20").Value)
            Text1(28).Text = Trim(Rs3.Fields("MATNME21").Value)
            Text1(29).Text = Trim(Rs3.Fields("MATNME22").Value)
        End If
    End Sub
    Sub MatNbrAddMatstm()
        ' Hides the existing controls and sets ScreenTurns to "1" before building the entry
        ' layout. Vertical positions are multiplied by ScrRate and horizontal ones by ScrRate2.
        ControlHide()
        ScreenTurns = "1"
        LblNbr(0).Visible = True
        LblNbr(0).AutoSize = True
        LblNbr(0).RightToLeft = Me.RightToLeft
        LblNbr(0).Top = ScrRate * 100
        LblNbr(0).Left = ScrRate2 * 0
        LblNbr(0).Height = ScrRate * 300
        LblNbr(0).Width = ScrRate2 * 8500
        ' CaseType "SELRELIA" changes only the wording of the prompt and label; the layout is the
        ' same either way.
        If CaseType = "SELRELIA" Then
            LblNbr(0).Text = "請先輸入一個 ALDARIX [分件]編號及品名代碼後 , 按 PageDown 鍵 ! 讓系統查看此代碼是否已建檔 !"
        Else
            LblNbr(0).Text = "請先輸入一個分件[分件]編號及品名代碼後 , 按 PageDown 鍵 ! 讓系統查看此代碼是否已建檔 !"
        End If

        LblNbr(1).Visible = True
        LblNbr(1).RightToLeft = Me.RightToLeft
        LblNbr(1).Top = ScrRate * 800
        LblNbr(1).Left = ScrRate2 * 0
        LblNbr(1).Height = ScrRate * 300
        LblNbr(1).Width = ScrRate2 * 1800
        If CaseType = "SELRELIA" Then
            LblNbr(1).Text = "ALDARIX 分件編號"
        Else
            LblNbr(1).Text = "分件編號"
        End If
        TxtNbr(0).Visible = True
        TxtNbr(0).Top = ScrRate * 800
        TxtNbr(0).Left = ScrRate2 * 1800
        TxtNbr(0).Height = ScrRate * 300
        TxtNbr(0).Width = ScrRate2 * 3000
        TxtNbr(0).Text = ""
        ' The 22-character cap matches the limit stated in LblExp(0); TxtNbr(1) is likewise capped
        ' at the 8 characters stated in LblExp(1).
        TxtNbr(0).MaxLength = 22

        LblNbr(2).Visible = True
        LblNbr(2).RightToLeft = Me.RightToLeft
        LblNbr(2).Top = ScrRate * 800
        LblNbr(2).Left = ScrRate2 * 5800
        LblNbr(2).Height = ScrRate * 300
        LblNbr(2).Width = ScrRate2 * 1000
        LblNbr(2).Text = "品名代碼"
        TxtNbr(1).Visible = True
        TxtNbr(1).Top = ScrRate * 800
        TxtNbr(1).Left = ScrRate2 * 6800
        TxtNbr(1).Height = ScrRate * 300
        TxtNbr(1).Width = ScrRate2 * 1500
        TxtNbr(1).Text = ""
        TxtNbr(1).MaxLength = 8
        ' Focus goes to the number box so entry starts there.
        TxtNbr(0).Focus()

        CmdReturn(0).Visible = True
        CmdReturn(0).Top = ScrRate * 1500
        CmdReturn(0).Left = ScrRate2 * 8500
        CmdReturn(0).Height = ScrRate * 500
        CmdReturn(0).Width = ScrRate2 * 1100
        CmdReturn(0).Text = "結束"
        For I = 0 To 2
            LblExp(I).Visible = True
            ' The three explanation labels stack 300 scaled units apart starting at 1500, so
            ' LblExp(2) sits at ScrRate * 2100.
            LblExp(I).Top = ScrRate * 1500 + ScrRate * 300 * I
            LblExp(I).Left = ScrRate2 * 500
            LblExp(I).Height = ScrRate * 300
            LblExp(I).Width = ScrRate2 * 6000
        Next
        LblExp(0).Text = "1.  分件[物料]編號最多22碼, 請勿用中文當作分件[分件]編號 !!!!"
        LblExp(1).Text = "2.  品名代碼最多 8 碼, 是你在品名詞庫中所建的代碼 !!!!"
        LblExp(2).Text = "3. 如要結束輸入資料, 請點 [結束] 按紐, 或者讓編號欄空白 按 PAGEDOWN 鍵 或 ENTER 鍵 !!"
    End Sub
End Class
