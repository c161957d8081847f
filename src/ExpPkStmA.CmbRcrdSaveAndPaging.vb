' Saves a combined record of up to thirty P/I, batch and department triples from the form's text
' boxes into recordset Rs7, and pages or seeks through Rs7, Rs2 or Rs1 according to the display
' mode held in TxtR1Show. Saving branches on ProSinMdl01.Para2: add mode finds or creates the row
' keyed by the first P/I and batch, while modify mode writes into the row Rs7 is already on after
' replacing its nulls. Paging keeps the first key of the visible page in PageBeginItem (plus
' PageBeginItem2 for Rs7), moving it back up to fifteen records or forward to PageEndItem, and
' only the CMBRCRD path redraws through CmbRcdShow. The seek routines only lay out, clear and
' focus a prompt label and an entry box, scaled by ScrRate vertically and ScrRate2 horizontally.
Partial Class ExpPkStmA
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing is written unless Text10, Text11 and Text12 are all non-blank after trimming; in
    ''' that case a warning is shown and the display is rebuilt instead. In any Para2 mode other
    ''' than the two checked, the values go straight into whatever row Rs7 is currently on.
    ''' </summary>
    Sub CmbRcrdSave()
        If Trim(Me.Text10.Text) <> "" And Trim(Me.Text11.Text) <> "" And Trim(Me.Text12.Text) <> "" Then
            If ProSinMdl01.Para2 = "CMBRCAD" Then
                Rs7.Requery()
                ' Requery makes the seek see the table's current rows, and the PINOBTH index lets
                ' Seek match the trimmed P/I and batch as one key; adSeekFirstEQ leaves EOF true
                ' when no row has that pair.
                Rs7.Index = "PINOBTH"
                Rs7.Seek(New Object() {Trim(Text10.Text), Trim(Text11.Text)}, ADODB.SeekEnum.adSeekFirstEQ)
                ' When the pair already exists, the cursor stays on that row and the writes below
                ' overwrite it rather than adding a second row with the same key.
                If Rs7.EOF = True Then
                    Rs7.AddNew()
                    For i = 0 To (Rs7.Fields.Count - 1)
                        ' Type 202 is ADO's adVarWChar; every other field type is given 0, so no
                        ' field of the new row is left null.
                        If Rs7.Fields.Item(i).Type = 202 Then ' 數值檔 = 0 ; 字串檔 = ""
                            Rs7.Fields.Item(i).Value = ""
                        Else
                            Rs7.Fields.Item(i).Value = 0
                        End If
                    Next i
                    ' The blank row is committed first; ITMREC then takes the record count
                    ' including it, so with 57 rows after the add it becomes 57, and that value is
                    ' committed by the final Update.
                    Rs7.Update()
                    Rs7.Fields.Item("ITMREC").Value = Rs7.RecordCount
                End If
            End If
            If ProSinMdl01.Para2 = "CMBRCAM" Then
                ' Modify mode does no seek: it relies on Rs7 already being positioned on the row
                ' to change. Update runs after each null field is replaced.
                For i = 0 To (Rs7.Fields.Count - 1)
                    If IsDBNull(Rs7.Fields.Item(i).Value) = True Then ' 數值檔 = 0 ; 字串檔 = ""
                        If Rs7.Fields.Item(i).Type = 202 Then ' 數值檔 = 0 ; 字串檔 = ""
                            Rs7.Fields.Item(i).Value = ""
                        Else
                            Rs7.Fields.Item(i).Value = 0
                        End If
                        Rs7.Update()
                    End If
                Next i
            End If
            ' The boxes are named "Text1" plus an index 0 to 89, so group n uses indices 3(n−1) to
            ' 3(n−1)+2; group 4, for example, maps to Text19, Text110 and Text111. All thirty
            ' triples are written on every save, and blank boxes store an empty string.
            Rs7.Fields.Item("PI01").Value = Trim(Me.Text10.Text)
            Rs7.Fields.Item("BTH01").Value = Trim(Me.Text11.Text)
            Rs7.Fields.Item("DPT01").Value = Trim(Me.Text12.Text)
            Rs7.Fields.Item("PI02").Value = Trim(Me.Text13.Text)
            Rs7.Fields.Item("BTH02").Value = Trim(Me.Text14.Text)
            Rs7.Fields.Item("DPT02").Value = Trim(Me.Text15.Text)
            Rs7.Fields.Item("PI03").Value = Trim(Me.Text16.Text)
            Rs7.Fields.Item("BTH03").Value = Trim(Me.Text17.Text)
            Rs7.Fields.Item("DPT03").Value = Trim(Me.Text18.Text)
            Rs7.Fields.Item("PI04").Value = Trim(Me.Text19.Text)
            Rs7.Fields.Item("BTH04").Value = Trim(Me.Text110.Text)
            Rs7.Fields.Item("DPT04").Value = Trim(Me.Text111.Text)
            Rs7.Fields.Item("PI05").Value = Trim(Me.Text112.Text)
            Rs7.Fields.Item("BTH05").Value = Trim(Me.Text113.Text)
            Rs7.Fields.Item("DPT05").Value = Trim(Me.Text114.Text)
            Rs7.Fields.Item("PI06").Value = Trim(Me.Text115.Text)
            Rs7.Fields.Item("BTH06").Value = Trim(Me.Text116.Text)
            Rs7.Fields.Item("DPT06").Value = Trim(Me.Text117.Text)
            Rs7.Fields.Item("PI07").Value = Trim(Me.Text118.Text)
            Rs7.Fields.Item("BTH07").Value = Trim(Me.Text119.Text)
            Rs7.Fields.Item("DPT07").Value = Trim(Me.Text120.Text)
            Rs7.Fields.Item("PI08").Value = Trim(Me.Text121.Text)
            Rs7.Fields.Item("BTH08").Value = Trim(Me.Text122.Text)
            Rs7.Fields.Item("DPT08").Value = Trim(Me.Text123.Text)
            Rs7.Fields.Item("PI09").Value = Trim(Me.Text124.Text)
            Rs7.Fields.Item("BTH09").Value = Trim(Me.Text125.Text)
            Rs7.Fields.Item("DPT09").Value = Trim(Me.Text126.Text)
            Rs7.Fields.Item("PI10").Value = Trim(Me.Text127.Text)
            Rs7.Fields.Item("BTH10").Value = Trim(Me.Text128.Text)
            Rs7.Fields.Item("DPT10").Value = Trim(Me.Text129.Text)
            Rs7.Fields.Item("PI11").Value = Trim(Me.Text130.Text)
            Rs7.Fields.Item("BTH11").Value = Trim(Me.Text131.Text)
            Rs7.Fields.Item("DPT11").Value = Trim(Me.Text132.Text)
            Rs7.Fields.Item("PI12").Value = Trim(Me.Text133.Text)
            Rs7.Fields.Item("BTH12").Value = Trim(Me.Text134.Text)
            Rs7.Fields.Item("DPT12").Value = Trim(Me.Text135.Text)
            Rs7.Fields.Item("PI13").Value = Trim(Me.Text136.Text)
            Rs7.Fields.Item("BTH13").Value = Trim(Me.Text137.Text)
            Rs7.Fields.Item("DPT13").Value = Trim(Me.Text138.Text)
            Rs7.Fields.Item("PI14").Value = Trim(Me.Text139.Text)
            Rs7.Fields.Item("BTH14").Value = Trim(Me.Text140.Text)
            Rs7.Fields.Item("DPT14").Value = Trim(Me.Text141.Text)
            Rs7.Fields.Item("PI15").Value = Trim(Me.Text142.Text)
            Rs7.Fields.Item("BTH15").Value = Trim(Me.Text143.Text)
            Rs7.Fields.Item("DPT15").Value = Trim(Me.Text144.Text)
            Rs7.Fields.Item("PI16").Value = Trim(Me.Text145.Text)
            Rs7.Fields.Item("BTH16").Value = Trim(Me.Text146.Text)
            Rs7.Fields.Item("DPT16").Value = Trim(Me.Text147.Text)
            Rs7.Fields.Item("PI17").Value = Trim(Me.Text148.Text)
            Rs7.Fields.Item("BTH17").Value = Trim(Me.Text149.Text)
            Rs7.Fields.Item("DPT17").Value = Trim(Me.Text150.Text)
            Rs7.Fields.Item("PI18").Value = Trim(Me.Text151.Text)
            Rs7.Fields.Item("BTH18").Value = Trim(Me.Text152.Text)
            Rs7.Fields.Item("DPT18").Value = Trim(Me.Text153.Text)
            Rs7.Fields.Item("PI19").Value = Trim(Me.Text154.Text)
            Rs7.Fields.Item("BTH19").Value = Trim(Me.Text155.Text)
            Rs7.Fields.Item("DPT19").Value = Trim(Me.Text156.Text)
            Rs7.Fields.Item("PI20").Value = Trim(Me.Text157.Text)
            Rs7.Fields.Item("BTH20").Value = Trim(Me.Text158.Text)
            Rs7.Fields.Item("DPT20").Value = Trim(Me.Text159.Text)
            Rs7.Fields.Item("PI21").Value = Trim(Me.Text160.Text)
            Rs7.Fields.Item("BTH21").Value = Trim(Me.Text161.Text)
            Rs7.Fields.Item("DPT21").Value = Trim(Me.Text162.Text)
            Rs7.Fields.Item("PI22").Value = Trim(Me.Text163.Text)
            Rs7.Fields.Item("BTH22").Value = Trim(Me.Text164.Text)
            Rs7.Fields.Item("DPT22").Value = Trim(Me.Text165.Text)
            Rs7.Fields.Item("PI23").Value = Trim(Me.Text166.Text)
            Rs7.Fields.Item("BTH23").Value = Trim(Me.Text167.Text)
            Rs7.Fields.Item("DPT23").Value = Trim(Me.Text168.Text)
            Rs7.Fields.Item("PI24").Value = Trim(Me.Text169.Text)
            Rs7.Fields.Item("BTH24").Value = Trim(Me.Text170.Text)
            Rs7.Fields.Item("DPT24").Value = Trim(Me.Text171.Text)
            Rs7.Fields.Item("PI25").Value = Trim(Me.Text172.Text)
            Rs7.Fields.Item("BTH25").Value = Trim(Me.Text173.Text)
            Rs7.Fields.Item("DPT25").Value = Trim(Me.Text174.Text)
            Rs7.Fields.Item("PI26").Value = Trim(Me.Text175.Text)
            Rs7.Fields.Item("BTH26").Value = Trim(Me.Text176.Text)
            Rs7.Fields.Item("DPT26").Value = Trim(Me.Text177.Text)
            Rs7.Fields.Item("PI27").Value = Trim(Me.Text178.Text)
            Rs7.Fields.Item("BTH27").Value = Trim(Me.Text179.Text)
            Rs7.Fields.Item("DPT27").Value = Trim(Me.Text180.Text)
            Rs7.Fields.Item("PI28").Value = Trim(Me.Text181.Text)
            Rs7.Fields.Item("BTH28").Value = Trim(Me.Text182.Text)
            Rs7.Fields.Item("DPT28").Value = Trim(Me.Text183.Text)
            Rs7.Fields.Item("PI29").Value = Trim(Me.Text184.Text)
            Rs7.Fields.Item("BTH29").Value = Trim(Me.Text185.Text)
            Rs7.Fields.Item("DPT29").Value = Trim(Me.Text186.Text)
            Rs7.Fields.Item("PI30").Value = Trim(Me.Text187.Text)
            Rs7.Fields.Item("BTH30").Value = Trim(Me.Text188.Text)
            Rs7.Fields.Item("DPT30").Value = Trim(Me.Text189.Text)
            ' This one Update commits all ninety values, together with ITMREC for a newly added
            ' row.
            Rs7.Update()
            MsgBox("此筆資料的添加或修改已經存檔 !!")
        Else
            MsgBox("為首的 P/I 編號, 批次 及 部門 不得空白 !!  此筆沒存檔 !!")
            ' BeginShow is set to "Y" before CmbRcdShow redraws, so the display is rebuilt after
            ' the rejected save.
            BeginShow = "Y"
            CmbRcdShow()
        End If
    End Sub

    ''' <summary>
    ''' Moves the page start back by up to fifteen records in the recordset that matches TxtR1Show.
    ''' If the current start key can't be found, it is left unchanged.
    ''' </summary>
    Sub PageUpSub()
        If TxtR1Show = "CMBRCRD" Then
            ' The two-part key is matched with whatever index Rs7 currently has; PINOBTH is the
            ' index CmbRcrdSave sets.
            Rs7.Seek(New Object() {PageBeginItem, PageBeginItem2}, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs7.EOF <> True Then
                ProSinMdl01.DD = 1
                ' DD runs from 1 to 15, so there are at most fifteen MovePrevious calls; from
                ' record 20 the page start becomes record 5. From record 10, the tenth step hits
                ' BOF and the start clamps to record 1.
                Do While ProSinMdl01.DD <= 15
                    Rs7.MovePrevious()
                    If Rs7.BOF <> True Then
                        PageBeginItem = CStr(Rs7.Fields.Item("PI01").Value)
                        PageBeginItem2 = CStr(Rs7.Fields.Item("BTH01").Value)
                        ProSinMdl01.DD = ProSinMdl01.DD + 1
                    Else
                        ' BOF means the cursor has passed the first record, so MoveNext returns to
                        ' it and the page starts at the top.
                        Rs7.MoveNext()
                        PageBeginItem = CStr(Rs7.Fields.Item("PI01").Value)
                        PageBeginItem2 = CStr(Rs7.Fields.Item("BTH01").Value)
                        ProSinMdl01.DD = 16 ' 以使離開 Do While 迴路 !!
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
                PageBeginItem2 = PageBeginItem2
            End If
            ' Only this mode redraws here, whether the start key moved or not.
            CmbRcdShow()
        End If
        ' Rs2 is sought with a single key, and its page start is taken from PINUMBER.
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs2.EOF <> True Then
                ProSinMdl01.DD = 1
                Do While ProSinMdl01.DD <= 15
                    Rs2.MovePrevious()
                    If Rs2.BOF <> True Then
                        PageBeginItem = CStr(Rs2.Fields.Item("PINUMBER").Value)
                        ProSinMdl01.DD = ProSinMdl01.DD + 1
                    Else
                        Rs2.MoveNext()
                        PageBeginItem = CStr(Rs2.Fields.Item("PINUMBER").Value)
                        ProSinMdl01.DD = 16 ' 以使離開 Do While 迴路 !!
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
        End If
        ' Both ODAM and QTAM page through Rs1, and its page start is taken from ITMREC.
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            Rs1.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs1.EOF <> True Then
                ProSinMdl01.DD = 1
                Do While ProSinMdl01.DD <= 15
                    Rs1.MovePrevious()
                    If Rs1.BOF <> True Then
                        PageBeginItem = CStr(Rs1.Fields.Item("ITMREC").Value)
                        ProSinMdl01.DD = ProSinMdl01.DD + 1
                    Else
                        Rs1.MoveNext()
                        PageBeginItem = CStr(Rs1.Fields.Item("ITMREC").Value)
                        ProSinMdl01.DD = 16 ' 以使離開 Do While 迴路 !!
                        Exit Do
                    End If
                Loop
            Else
                MsgBox("NOT FOUND, NOT CHANGE !")
                PageBeginItem = PageBeginItem
            End If
        End If
    End Sub
    ''' <summary>
    ''' Paging down does no step count: if the current start key is still found, the start jumps
    ''' straight to PageEndItem; otherwise it stays where it was. For Rs7 only PageBeginItem is used
    ''' and changed, and PageBeginItem2 is left as it is.
    ''' </summary>
    Sub PageDownSub()
        If TxtR1Show = "CMBRCRD" Then
            Rs7.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs7.EOF <> True Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
            ' The CMBRCRD view redraws after either outcome of the seek.
            CmbRcdShow()
        End If
        If TxtR1Show = "ODQTRCD" Then
            Rs2.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs2.EOF <> True Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
        End If
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
            Rs1.Seek(PageBeginItem, ADODB.SeekEnum.adSeekFirstEQ)
            If Rs1.EOF <> True Then
                PageBeginItem = PageEndItem
            Else
                PageBeginItem = PageBeginItem
            End If
        End If
    End Sub

    ''' <summary>
    ''' In the ODQTRCD and CMBRCRD modes this opens the P/I entry prompt through RcrdItemSeek.
    ''' </summary>
    Public Sub SeekItemSub()
        If TxtR1Show = "ODQTRCD" Or TxtR1Show = "CMBRCRD" Then
            RcrdItemSeek()
        End If
        If TxtR1Show = "ODAM" Or TxtR1Show = "QTAM" Then
        End If
    End Sub

    ''' <summary>
    ''' Shows a label asking for a P/I number followed by Enter, with an empty entry box that takes
    ''' the focus.
    ''' </summary>
    Sub RcrdItemSeek()
        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        ' Layout values are multiplied by ScrRate for vertical sizes and ScrRate2 for horizontal
        ' ones, which places the box directly right of the label. With ScrRate2 = 0.1, for
        ' example, the box starts at 650 and is 200 wide.
        LblNbr1.Top = CInt(ProSinMdl01.ScrRate * 300)
        LblNbr1.Left = CInt(ProSinMdl01.ScrRate2 * 0)
        LblNbr1.Height = CInt(ProSinMdl01.ScrRate * 300)
        LblNbr1.Width = CInt(ProSinMdl01.ScrRate2 * 6500)
        LblNbr1.Text = "請先輸入一個P/I號碼後, 按 ENTER 鍵 !  "
        TxtNbr4.Visible = True
        TxtNbr4.Top = CInt(ProSinMdl01.ScrRate * 300)
        TxtNbr4.Left = CInt(ProSinMdl01.ScrRate2 * 6500)
        TxtNbr4.Height = CInt(ProSinMdl01.ScrRate * 300)
        TxtNbr4.Width = CInt(ProSinMdl01.ScrRate2 * 2000)
        TxtNbr4.Text = ""
        ' The entry box accepts at most 14 characters.
        TxtNbr4.MaxLength = 14
        ' Focus goes to the box, so typing lands there straight away.
        TxtNbr4.Focus()
    End Sub

    ''' <summary>
    ''' Same prompt layout as RcrdItemSeek, but it asks for an order serial number in TxtNbr5 and
    ''' sets the label's text to right-to-left.
    ''' </summary>
    Sub LodrQtItmrecSeek()
        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        LblNbr1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        LblNbr1.Top = CInt(ProSinMdl01.ScrRate * 300)
        LblNbr1.Left = CInt(ProSinMdl01.ScrRate2 * 0)
        LblNbr1.Height = CInt(ProSinMdl01.ScrRate * 300)
        LblNbr1.Width = CInt(ProSinMdl01.ScrRate2 * 6500)
        ' When Para2 is "IN", the prompt asks which record the new one should be inserted in front
        ' of; otherwise it only asks for the serial number.
        If ProSinMdl01.Para2 = "IN" Then
            LblNbr1.Text = "你要在那一筆資料前面插一筆, 請輸入訂單序號後, 按 ENTER 鍵 !  "
        Else
            LblNbr1.Text = "請輸入訂單序號後, 按 ENTER 鍵 !  "
        End If
        TxtNbr5.Visible = True
        TxtNbr5.Top = CInt(ProSinMdl01.ScrRate * 300)
        TxtNbr5.Left = CInt(ProSinMdl01.ScrRate2 * 6500)
        TxtNbr5.Height = CInt(ProSinMdl01.ScrRate * 300)
        TxtNbr5.Width = CInt(ProSinMdl01.ScrRate2 * 2000)
        TxtNbr5.Text = ""
        TxtNbr5.MaxLength = 5 ' 訂單序號為 5 碼
        TxtNbr5.Focus()
    End Sub

End Class
