' Looks up a packing-list item by its ITMREC sequence number in the Rs1 recordset. Depending on
' Para2, it then deletes the item, loads it into the edit boxes, or starts an insert after it.
' Deleting renumbers ITMREC so the remaining items stay consecutive. Loading keeps the item's
' original quantities, weights and measures in form fields, along with totals derived from its
' carton range. The other procedures lay out the prompt label and entry box for a P/I number or a
' sequence number, and map the PkItemTrn code onto the matching packing-method option button.
Imports ADODB
Imports ADOX
Imports System.Threading
Imports JRO
Partial Public Class ExpPkStm1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starts at the record count and counts down while ITMREC values are rewritten after a delete.
    ''' </summary>
    Dim PKRECNO As Double
    ''' <summary>
    ''' RECN and PIRCN take the item's RCN field when it carries a P/I number, and 0 otherwise.
    ''' </summary>
    Dim RECN As Object
    Dim PIRCN As Object
    ''' <summary>
    ''' These keep the values read from the loaded record; OPKTQ, OTGW and OTMEA hold totals derived
    ''' from them across the carton range.
    ''' </summary>
    Dim OPK1 As Object
    Dim OPK2 As Object
    Dim OCTN1 As Object
    Dim OPKSQ As Object
    Dim OPKTQ As Object
    Dim ONW, OGW, OTGW, OMEA, OTMEA As Object
    ''' <summary>
    ''' Last carton number of the item chosen in insert mode: PK2 when it is set, else PK1.
    ''' </summary>
    Dim InsertAfterPkno As Double
    Sub PkAmItemSeek()
        ' Only the PKAM and PKAD screens do anything here; Rs1 is requeried first so the seek sees
        ' rows changed since it was opened.
        If TxtR1Show = "PKAM" Or TxtR1Show = "PKAD" Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            ' TxtNbr0 must hold a number, because CDbl raises an error on blank or non-numeric
            ' text.
            Rs1.Seek(CDbl(TxtNbr0.Text), SeekEnum.adSeekFirstEQ)
            If Rs1.EOF Then
                MsgBox("NOT FOUND !!")
            Else
                PKREC = Rs1.Fields("ITMREC").Value
                ' NMK is trimmed, so a blank value marks a plain item and any non-blank value a
                ' part-packed item, which is what the insert branch below tests.
                InsertType = Trim(Rs1.Fields("NMK").Value)
                If Para2 = "AM" Or Para2 = "DL" Then
                    ' An item with a P/I number but RCN 0 is removed at once instead of being
                    ' loaded.
                    If Not IsDBNull(Rs1.Fields("PIODNB").Value) AndAlso Rs1.Fields("PIODNB").Value <> "" And Rs1.Fields("RCN").Value = 0 Then
                        MsgBox("此項有訂單號碼,  但確沒有筆號 !!  要刪除 !!!")
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.Seek(CDbl(PKREC), SeekEnum.adSeekFirstEQ)
                        ' When the deleted item carries 'L', the cursor steps back one row and
                        ' that row's 'Y' becomes 'L'. If the deleted item is the first, the cursor
                        ' returns to it, and since its NMK is 'L' nothing changes.
                        If Rs1.Fields("NMK").Value = "L" Then
                            Rs1.Requery()
                            Rs1.Index = "ITMREC"
                            Rs1.Seek(CDbl(PKREC), SeekEnum.adSeekFirstEQ)
                            If Rs1.RecordCount > 1 Then
                                Rs1.MovePrevious()
                                If Rs1.BOF Then
                                    Rs1.MoveNext()
                                End If
                            End If
                            If Rs1.Fields("NMK").Value = "Y" Then
                                Rs1.Fields("NMK").Value = "L"
                                Rs1.Update()
                            End If
                        End If
                        ' Requery resets the cursor, so the item is sought again before Delete.
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.Seek(CDbl(PKREC), SeekEnum.adSeekFirstEQ)
                        Rs1.Delete(ADODB.AffectEnum.adAffectCurrent)
                        Rs1.Update()
                        ' Walks from the last row backwards, assigning PKRECNO and then
                        ' decrementing it. If RecordCount is 6 with rows 1,2,4,5,6,7 left, those
                        ' rows become 1 to 6.
                        PKRECNO = Rs1.RecordCount
                        Rs1.MoveLast()
                        While Rs1.BOF = False
                            Rs1.Fields("ITMREC").Value = PKRECNO
                            PKRECNO = PKRECNO - 1
                            Rs1.MovePrevious()
                        End While
                        ControlHide()
                        ControlHide2()
                        PkItemChoose()
                    Else
                        PageBeginItem = Rs1.Fields("ITMREC").Value
                        ScreenTurns = "1"
                        If Not IsDBNull(Rs1.Fields("PIODNB").Value) AndAlso Trim(Rs1.Fields("PIODNB").Value) <> "" Then ' 紀錄講 P/I 筆號 + 目次語言說明
                            ' Department comes from OTR5, falling back to DptChoose when OTR5 is
                            ' null or blank.
                            If IsDBNull(Rs1.Fields("OTR5").Value) OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                                DEPTCODE = DptChoose
                            Else
                                DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                            End If
                            PINO = Rs1.Fields("PIODNB").Value
                            PIRCN = Rs1.Fields("RCN").Value
                            RECN = Rs1.Fields("RCN").Value
                            ' Text1 joined with 8 to 17 builds Text18, Text19, Text110 to Text117,
                            ' the same ten boxes filled from DESP1 to DESP10 below, so items
                            ' linked to a P/I start with empty descriptions.
                            For F1 As Integer = 8 To 17 Step 1
                                Me.Controls("Text1" & F1).Text = ""
                            Next
                        Else ' 紀錄不講 P/I 筆號 + 目次語言說明
                            PINO = ""
                            PIRCN = 0
                            RECN = 0
                            Text18.Text = Rs1.Fields("DESP1").Value
                            Text19.Text = Rs1.Fields("DESP2").Value
                            Text110.Text = Rs1.Fields("DESP3").Value
                            Text111.Text = Rs1.Fields("DESP4").Value
                            Text112.Text = Rs1.Fields("DESP5").Value
                            Text113.Text = Rs1.Fields("DESP6").Value
                            Text114.Text = Rs1.Fields("DESP7").Value
                            Text115.Text = Rs1.Fields("DESP8").Value
                            Text116.Text = Rs1.Fields("DESP9").Value
                            Text117.Text = Rs1.Fields("DESP10").Value
                        End If

                        Text10.Text = Rs1.Fields("PK1").Value
                        OPK1 = Rs1.Fields("PK1").Value
                        Text11.Text = Rs1.Fields("PK2").Value
                        OPK2 = Rs1.Fields("PK2").Value
                        Text12.Text = Rs1.Fields("SQ").Value
                        OPKSQ = Rs1.Fields("SQ").Value
                        Text13.Text = Rs1.Fields("NW").Value
                        ONW = Rs1.Fields("NW").Value
                        Text14.Text = Rs1.Fields("GW").Value
                        OGW = Rs1.Fields("GW").Value
                        Text15.Text = Rs1.Fields("MEA").Value
                        OMEA = Rs1.Fields("MEA").Value
                        Text16.Text = Rs1.Fields("PKTL").Value
                        ' OCTN1 is loaded from CTN1 here but is overwritten below by the count
                        ' derived from PK1 and PK2.
                        OCTN1 = Rs1.Fields("CTN1").Value
                        Text17.Text = Rs1.Fields("HSCODE").Value

                        ' PK1..PK2 is a carton range and PK2 = 0 means a single carton, or none when
                        ' PK1 is 0 too. With PK1 = 3, PK2 = 7 and SQ = 10 there are 5 cartons and the
                        ' total quantity is 50.
                        If OPK2 <> 0 Then
                            OPKTQ = OPKSQ * (OPK2 - OPK1 + 1)
                            OTGW = OGW * (OPK2 - OPK1 + 1)
                            OTMEA = OMEA * (OPK2 - OPK1 + 1)
                            OCTN1 = OPK2 - OPK1 + 1
                        Else
                            OPKTQ = OPKSQ * 1
                            OTGW = OGW * 1
                            OTMEA = OMEA * 1
                            OCTN1 = If(OPK1 <> 0, 1, 0)
                        End If
                        ControlHide()
                        ControlHide2()
                        PkItemShow()
                    End If
                End If
                If Para2 = "IN" Then
                    If Trim(InsertType) = "" Then
                        ' ITMREC equal to RecordCount means the last item, where insertion is
                        ' refused and the user is sent to add mode instead.
                        If Rs1.Fields("ITMREC").Value = Rs1.RecordCount Then
                            MsgBox("插在最後一項的後面請用新增模式加到最後一項 !!!")
                            ControlHide()
                            ControlHide2()
                            PkItemChoose()
                        Else
                            MSG = "你是否要在這一項後面插入資料 !!"
                            STYLE = MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxSetForeground
                            MSGREPLY = MsgBox(MSG, STYLE)
                            If MSGREPLY = MsgBoxResult.Yes Then
                                If Rs1.Fields("PK2").Value <> 0 Then
                                    InsertAfterPkno = Rs1.Fields("PK2").Value
                                Else
                                    InsertAfterPkno = Rs1.Fields("PK1").Value
                                End If
                                PiNbrChs()
                            Else
                                ControlHide()
                                ControlHide2()
                                PkItemChoose()
                            End If
                        End If
                    Else
                        II1 = MsgBox("這筆是零件分裝的項目 ! 你確定要插入的項目是零件分裝的項目嗎 !!", vbYesNo)
                        If II1 = MsgBoxResult.Yes Then
                            ' An 'L' item is switched to 'Y' in the database before
                            ' PkItemInputForParts runs, and the insert mode moves from Para2 to
                            ' Para3.
                            If InsertType = "L" Then
                                Rs1.Fields("NMK").Value = "Y"
                                Rs1.Update()
                                InsertType = "Y"
                            End If
                            Para3 = "IN"
                            Para2 = ""
                            InsertType = "Y"
                            PkItemInputForParts()
                        Else
                            ControlHide()
                            ControlHide2()
                            PkItemChoose()
                        End If
                    End If
                End If
                If Para2 = "PR" Then
                End If
            End If
        End If
    End Sub
    Sub LodQtItemToMeText1()
    End Sub
    Sub LPkPrtKind()
    End Sub
    Sub RcrdItemSeek()
        ' Places the prompt label and the P/I entry box side by side, with ScrRate scaling top and
        ' height and ScrRate2 scaling left and width.
        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        LblNbr1.Top = ScrRate * 300
        LblNbr1.Left = ScrRate2 * 0
        LblNbr1.Height = ScrRate * 300
        LblNbr1.Width = ScrRate2 * 6500
        TxtNbr4.Visible = True
        TxtNbr4.Top = ScrRate * 300
        TxtNbr4.Left = ScrRate2 * 6500
        TxtNbr4.Height = ScrRate * 300
        TxtNbr4.Width = ScrRate2 * 2000
        ' In tutor status 'Y' or 'X' with Para PKAD, the box is prefilled with a sample P/I
        ' number; outside tutor status it is cleared.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            If Para = "PKAD" Then
                TxtNbr4.Text = "PI20171117"
            End If
        Else
            TxtNbr4.Text = ""
        End If
        TxtNbr4.MaxLength = 14
        TxtNbr4.Focus()
        T1 = 4
        ' Tutor mode shows a step hint positioned relative to the form itself and starts Timer1 at
        ' 200 ms with FlashObj set, instead of writing the normal prompt.
        If ExpBrarorexA.TutorStatus = "Y" Or ExpBrarorexA.TutorStatus = "X" Then
            LblExp20.Visible = True
            LblExp20.BorderStyle = BorderStyle.FixedSingle
            LblExp20.Top = Me.Top + ScrRate * 100
            LblExp20.Left = Me.Left + ScrRate2 * 4500
            LblExp20.Height = ScrRate * 300
            If Para = "PKAD" Then
                LblExp20.Text = "步驟 2 : 輸入你要找的那張 P/I 號碼, 按 ENTER"
            End If
            ExpBrarorexA.FlashObj = "RCRDITEMSEEK2"
            TextFlash.Text = "0"
            Timer1.Enabled = True
            Timer1.Interval = 200
            Timer1.Start()
        Else
            LblNbr1.Text = "請先輸入一個要做裝箱單的P/I號碼後, 按 ENTER 鍵 !  "
            TxtNbr4.Text = ""
        End If
    End Sub
    ''' <summary>
    ''' Uses the same layout as RcrdItemSeek but for TxtNbr5, whose five-character entry is the
    ''' sequence number; the prompt asks which item to insert after when Para2 is 'IN'.
    ''' </summary>
    Sub LodrQtItmrecSeek()
        LblNbr1.Visible = True
        LblNbr1.AutoSize = True
        LblNbr1.Top = ScrRate * 300
        LblNbr1.Left = ScrRate2 * 0
        LblNbr1.Height = ScrRate * 300
        LblNbr1.Width = ScrRate2 * 6500
        If Para2 = "IN" Then
            LblNbr1.Text = "你要在那一筆資料後面插一筆, 請輸入裝箱單序號後, 按 ENTER 鍵 !  "
        Else
            LblNbr1.Text = "請輸入裝箱單序號後, 按 ENTER 鍵 !  "
        End If
        TxtNbr5.Visible = True
        TxtNbr5.Top = ScrRate * 300
        TxtNbr5.Left = ScrRate2 * 6500
        TxtNbr5.Height = ScrRate * 300
        TxtNbr5.Width = ScrRate2 * 2000
        TxtNbr5.Text = ""
        TxtNbr5.MaxLength = 5
        TxtNbr5.Focus()
        T1 = 5
    End Sub
    Sub PkgMethodFocus()
        ' Codes 1, 5 and 6 share OptItem4, codes 2 and 7 share OptItem1, and codes 4 and 8 share
        ' OptItem3. Codes with no branch, such as 11, leave focus unchanged. PkgMethodChecked
        ' repeats this mapping, so both must change together.
        If PkItemTrn = 1 Or PkItemTrn = 5 Or PkItemTrn = 6 Then
            OptItem4.Focus()
        End If
        If PkItemTrn = 2 Or PkItemTrn = 7 Then
            OptItem1.Focus()
        End If
        If PkItemTrn = 3 Then
            OptItem2.Focus()
        End If
        If PkItemTrn = 4 Or PkItemTrn = 8 Then
            OptItem3.Focus()
        End If
        If PkItemTrn = 9 Then
            OptItem5.Focus()
        End If
        If PkItemTrn = 10 Then
            OptItem7.Focus()
        End If
        If PkItemTrn = 12 Then
            OptItem8.Focus()
        End If
        If PkItemTrn = 16 Then
            OptItem0.Focus()
        End If
    End Sub
    Sub PkgMethodChecked()
        ' Checks the button for the code using the same mapping as PkgMethodFocus; unlisted codes
        ' check nothing.
        If PkItemTrn = 1 Or PkItemTrn = 5 Or PkItemTrn = 6 Then
            OptItem4.Checked = True
        End If
        If PkItemTrn = 2 Or PkItemTrn = 7 Then
            OptItem1.Checked = True
        End If
        If PkItemTrn = 3 Then
            OptItem2.Checked = True
        End If
        If PkItemTrn = 4 Or PkItemTrn = 8 Then
            OptItem3.Checked = True
        End If
        If PkItemTrn = 9 Then
            OptItem5.Checked = True
        End If
        If PkItemTrn = 10 Then
            OptItem7.Checked = True
        End If
        If PkItemTrn = 12 Then
            OptItem8.Checked = True
        End If
        If PkItemTrn = 16 Then
            OptItem0.Checked = True
        End If
    End Sub
End Class
