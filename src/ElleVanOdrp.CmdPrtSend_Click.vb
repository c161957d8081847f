' Creates or refreshes one order header per factory for the current P/I when the print form is one
' of four order layouts. Items in Rs1 are read in factory-code order with a one-row look-ahead.
' Each run of equal FCTY values is summed as QTY times CST, and the total is written to the Rs6
' header with that CODE, together with the name, language and currency looked up in Rs8. Thirty
' remark lines per header come from Rs21, Rs4 or Rs8, depending on ProSinMdl01.CaseType, Text55
' and OptOmk2. Textboxes Text71 to Text730 act as a shared remark buffer, and DeleteNoUseFcty and
' OdRcdChk run only after every header is written.
Imports ADODB
Partial Public Class ElleVanOdrp
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Hides the input controls. For the order print forms it then renumbers or scans the P/I
    ''' items, prepares the remark textboxes, writes one Rs6 header per factory group, and finishes
    ''' with the cleanup and record-check calls. Any other PRTFORM value does nothing after
    ''' ControlHide and opens no recordset.
    ''' </summary>
    Private Sub CmdPrtSend_Click(sender As System.Object, e As System.EventArgs) Handles CmdPrtSend.Click
        ControlHide()
        ' Only these four print forms produce order headers. The whole build, including the final
        ' OdRcdChk, sits inside this test.
        If ExpTableStru.PRTFORM = "ODPRNT" Or ExpTableStru.PRTFORM = "ODRPICTURE" Or ExpTableStru.PRTFORM = "CHOITEMPRT" Or ExpTableStru.PRTFORM = "ODRBIG" Then
            ' Rs1 supplies the P/I items and Rs8 supplies factory name, language, currency and
            ' remark lines by CODE. Rs4 supplies remark lines by FCTY, and Rs6 holds the
            ' per-factory headers. All four must be open before the Requery, Index and Seek calls
            ' below.
            OpenRs1()
            OpenRs8()
            OpenRs4()
            OpenRs6()
            ' With no items there is nothing to group. The recordset and connection are closed,
            ' RsOp1 is reset to "N", this form closes and EXPALL is shown again. The method then
            ' returns without reaching OdRcdChk.
            If Rs1.RecordCount = 0 Then
                MsgBox("這張 P/I 沒有任何一筆資料 ! 無單可轉 !!!")
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
                CloseRsConn()
                Me.Close()
                EXPALL.Show()
                Exit Sub
            End If
            Dim FctJump As String = ""
            Dim I As Integer, S As Integer
            If ExpTableStru.MPUMK = "" Then ' 若非直接帶入 P/I # 時, 要將 P/I SEQ # 爲 0 的排到最下面
                ' The requery and ITMREC index put the rows in their stored sequence order before
                ' they are renumbered.
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                ' PIRECNO starts at the record count and drops by one per row while the cursor
                ' walks backward. With 4 rows the last row visited from the end gets 4 and the
                ' first gets 1, giving consecutive ITMREC values with no gaps.
                PIRECNO = Rs1.RecordCount
                If PIRECNO > 0 Then
                    ' MoveLast then MovePrevious until BOF visits every row exactly once from the
                    ' end. Each row is saved with Update before the cursor moves.
                    Rs1.MoveLast()
                    While Not Rs1.BOF
                        ' A blank factory code anywhere in the P/I raises FctJump. The row is
                        ' still renumbered.
                        If Trim(Rs1.Fields("FCTY").Value) = "" Then FctJump = "Y"
                        Rs1.Fields("ITMREC").Value = PIRECNO
                        Rs1.Update()
                        Rs1.MovePrevious()
                        PIRECNO = PIRECNO - 1
                    End While
                    ' Switching to the FCTY index after the requery makes items of the same
                    ' factory adjacent. The grouping loop further down depends on that order to
                    ' close one group before the next starts.
                    Rs1.Requery()
                    Rs1.Index = "FCTY"
                End If
            Else ' 若直接帶入 P/I #, 由後排到前
                ' When the P/I number is supplied directly, ITMREC is left as stored. The rows are
                ' only scanned for blank factory codes before the FCTY index is set.
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.MoveLast()
                While Not Rs1.BOF
                    If Trim(Rs1.Fields("FCTY").Value) = "" Then FctJump = "Y"
                    Rs1.MovePrevious()
                End While
                Rs1.Requery()
                Rs1.Index = "FCTY"
            End If
            ' Warns the user but does not stop the run. Items with a blank FCTY are still grouped
            ' below under an empty code.
            If FctJump = "Y" Then MsgBox("注意: 這張 P/I 有些 ITEM 的工廠代碼沒有填上, 沒有工廠代碼的項目是不會下單的 !")
            ' The per-factory build runs unless MPUMK is "P" with OptAcnt2 unchecked and Text55
            ' blank. In that one case the Else branch at the end only refreshes the remark lines
            ' of headers already in Rs6.
            If ExpTableStru.MPUMK <> "P" Or OptAcnt2.Checked = True Or Trim(Text55.Text) <> "" Then '(FORM3)2020.11.05.ADD 5整單
                ' When a remark source is chosen (OptOmk2 checked or a code typed in Text55), the
                ' thirty textboxes are filled first so that later steps can fall back to them.
                ' With neither, the textboxes are left as they are and Text7NotDecide is raised
                ' instead.
                If OptOmk2.Checked = True Or Trim(Text55.Text) <> "" Then
                If Trim(Text55.Text) <> "" Then
                    ' Text55 is used as a lookup key. LAUREL cases seek it in Rs4 on FCTY, other
                    ' non-RT cases seek it in Rs8 on CODE, and RT cases seek it in Rs21 on SNME.
                    If ProSinMdl01.CaseType <> "RT" Then
                        If ProSinMdl01.CaseType = "LAUREL" Then
                            Rs4.Requery()
                            Rs4.Index = "FCTY"
                            Rs4.Seek(Trim(Text55.Text), SeekEnum.adSeekFirstEQ)
                            If Rs4.EOF = False Then
                                For I = 1 To 30
                                    ' OMK names the remark column for line I, so I = 7 gives
                                    ' "RMK07". The textbox is found by concatenated name, so I = 7
                                    ' reads Text77 and I = 12 reads Text712. A null column clears
                                    ' its textbox.
                                    OMK = "RMK" & Format(I, "00")
                                    If IsDBNull(Rs4.Fields(OMK).Value) = False Then
                                        Controls("Text7" & I).Text = Rs4.Fields(OMK).Value
                                    Else
                                        Controls("Text7" & I).Text = ""
                                    End If
                                Next I
                            Else
                                ' No Rs4 entry for the Text55 code clears all thirty textboxes, so
                                ' stale lines from an earlier run are not carried over.
                                For I = 1 To 30
                                    Controls("Text7" & I).Text = ""
                                Next I
                            End If
                        Else
                            Rs8.Requery()
                            Rs8.Index = "CODE"
                            Rs8.Seek(Trim(Text55.Text), SeekEnum.adSeekFirstEQ)
                            If Rs8.EOF = False Then
                                For I = 1 To 30
                                    OMK = "RMK" & Format(I, "00")
                                    If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                        Controls("Text7" & I).Text = Rs8.Fields(OMK).Value
                                    Else
                                        Controls("Text7" & I).Text = ""
                                    End If
                                Next I
                            Else
                                For I = 1 To 30
                                    Controls("Text7" & I).Text = ""
                                Next I
                            End If
                        End If
                        ' The header whose CODE matches Text55 is overwritten with the textbox
                        ' contents, so the chosen lines are stored before grouping begins. If no
                        ' header has that code, nothing is written here.
                        Rs6.Requery()
                        Rs6.Index = "CODE"
                        Rs6.Seek(Text55.Text, SeekEnum.adSeekFirstEQ) '2017.04.18.FIX
                        If Rs6.EOF = False Then
                            For I = 1 To 30
                                OMK = "RMK" & Format(I, "00")
                                Rs6.Fields(OMK).Value = Controls("Text7" & I).Text
                            Next I
                            Rs6.Update()
                        End If
                    Else ' RT
                        ' For RT cases the Rs21 entry found by the Text55 value is copied into the
                        ' textboxes. The textboxes are then written into every Rs6 header, not
                        ' just one code.
                        Rs21.Requery()
                        Rs21.Index = "SNME"
                        Rs21.Seek(Text55.Text, SeekEnum.adSeekFirstEQ)
                        If Rs21.EOF = False Then
                            For I = 1 To 30
                                OMK = "RMK" & Format(I, "00")
                                If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                    Controls("Text7" & I).Text = Rs21.Fields(OMK).Value
                                Else
                                    Controls("Text7" & I).Text = ""
                                End If
                            Next I
                        Else
                            For I = 1 To 30
                                Controls("Text7" & I).Text = ""
                            Next I
                        End If
                        ' RecordCount guards MoveFirst on an empty Rs6. Each header is updated in
                        ' turn, so all of them share the same thirty lines.
                        If Rs6.RecordCount > 0 Then
                            Rs6.MoveFirst()
                            While Rs6.EOF = False
                                For I = 1 To 30
                                    OMK = "RMK" & Format(I, "00")
                                    Rs6.Fields(OMK).Value = Controls("Text7" & I).Text
                                Next I
                                Rs6.Update()
                                Rs6.MoveNext()
                            End While
                        End If
                    End If
                Else
                    ' Reached with OptOmk2 checked and Text55 blank. RT cases read the remarks of
                    ' the customer in ExpTableStru.MCSTM from Rs21. Other cases read the "GENERAL"
                    ' entry of Rs8, and a missing entry clears the textboxes.
                    If ProSinMdl01.CaseType = "RT" Then
                        Rs21.Requery()
                        Rs21.Index = "SNME"
                        Rs21.Seek(ExpTableStru.MCSTM, SeekEnum.adSeekFirstEQ)
                        If Rs21.EOF = False Then
                            For I = 1 To 30
                                OMK = "RMK" & Format(I, "00")
                                If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                    Controls("Text7" & I).Text = Rs21.Fields(OMK).Value
                                Else
                                    Controls("Text7" & I).Text = ""
                                End If
                            Next I
                        Else
                            For I = 1 To 30
                                Controls("Text7" & I).Text = ""
                            Next I
                        End If
                    Else
                        Rs8.Requery()
                        Rs8.Index = "CODE"
                        Rs8.Seek("GENERAL", SeekEnum.adSeekFirstEQ)
                        If Rs8.EOF = False Then
                            For I = 1 To 30
                                OMK = "RMK" & Format(I, "00")
                                If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                    Controls("Text7" & I).Text = Rs8.Fields(OMK).Value
                                Else
                                    Controls("Text7" & I).Text = ""
                                End If
                            Next I
                        Else
                            For I = 1 To 30
                                Controls("Text7" & I).Text = ""
                            Next I
                        End If
                    End If
                End If
                Else
                    ' Text7NotDecide is shared with the rest of the class. Once raised, it stays
                    ' "Y" until an existing header is revisited, whose stored lines are then
                    ' copied into the textboxes and the flag cleared.
                    Text7NotDecide = "Y"
                End If
                ' The items are read again in factory-code order. The cursor is moved to the last
                ' row and then back to the first before the grouping pass starts.
                Rs1.Requery()
                Rs1.Index = "FCTY"
                Rs1.MoveLast()
                ' Pinx2 tracks the end of the item set. It is "N" before the end has been seen,
                ' "X" on the pass where the look-ahead first hits EOF, and "Y" from then on.
                ' Together with LASTDO it lets the group holding the last item be written once
                ' after that item is counted.
                Dim Pinx2 As Object = "N"
                Rs1.MoveFirst()
                ' ExpTableStru.MFA holds the factory code of the group being summed. It is seeded
                ' from the first row so that the first comparison in the loop matches and the
                ' first row is counted.
                If Trim(Rs1.Fields("FCTY").Value) <> "" Then
                    ExpTableStru.MFA = Trim(Rs1.Fields("FCTY").Value) ' CO./ DIV. CODE
                Else
                    ExpTableStru.MFA = "" ' CO./ DIV. CODE
                End If
                ' Amtx accumulates QTY * CST for the current group, so rows 10 x 2.5 and 4 x 3
                ' give 37. Fcty is the code of the row under the cursor, or the marker "LAST".
                ' LastFcty keeps the code of a group that runs to the end of the items.
                Dim Amtx As Object = 0, LastFcty As Object = "", Fcty As Object
                While Rs1.EOF = False
                    If Trim(Rs1.Fields("FCTY").Value) <> "" Then
                        Fcty = Trim(Rs1.Fields("FCTY").Value) ' CO./ DIV. CODE
                    Else
                        Fcty = ""
                    End If
                    ' The cursor looks one row ahead to learn whether it is on the last item, then
                    ' steps back. MovePrevious after reaching EOF returns to the last row, so the
                    ' same row is processed either way.
                    Rs1.MoveNext()
                    If Rs1.EOF = True Then
                        If Pinx2 = "N" Then
                            Pinx2 = "X"
                        Else
                            Pinx2 = "Y"
                        End If
                    End If
                    Rs1.MovePrevious()
                    ' On a normal pass, a row of the current group is added to Amtx. A row from a
                    ' new factory is not added yet: the cursor steps back one row, so the MoveNext
                    ' at the bottom of the loop lands on it again after the old group is written
                    ' and MFA has switched to its code.
                    If Pinx2 <> "Y" Then
                        LASTDO = "N"
                        If Trim(Rs1.Fields("FCTY").Value) = ExpTableStru.MFA Then
                            Amtx = Amtx + (Rs1.Fields("QTY").Value * Rs1.Fields("CST").Value)
                        Else
                            Rs1.MovePrevious()
                        End If
                    Else
                        ' With Pinx2 at "Y" the last row is seen again. If LASTDO is still "N",
                        ' that row started a new group on the previous pass, so it is added now
                        ' and Fcty becomes "LAST" so that the check below sees a change and writes
                        ' the group. If LASTDO is "Y", the row's code is kept in LastFcty for the
                        ' final write.
                        If LASTDO = "N" Then '2015,09.10 避免最後一筆資料進入兩次迴圈
                            If Trim(Rs1.Fields("FCTY").Value) = ExpTableStru.MFA Then
                                Amtx = Amtx + (Rs1.Fields("QTY").Value * Rs1.Fields("CST").Value)
                                Fcty = "LAST"
                            End If
                        Else
                            LastFcty = Fcty
                        End If
                    End If
                    ' LASTDO "N" means a group is closed inside the loop when the code changes.
                    ' LASTDO "Y" is set only when the running group reaches the end of the items,
                    ' and that group is then written by the Else branch under LastFcty.
                    If LASTDO = "N" Then
                        If ExpTableStru.MFA <> Fcty Then
                            ' Looks up the finished group's factory in Rs8 for its short name,
                            ' language code and cost currency. An unknown code gets an empty name
                            ' and language, and its currency is "RMB" when Version is "CN" and
                            ' "NT$" otherwise.
                            Rs8.Requery()
                            Rs8.Index = "CODE"
                            Rs8.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                            If Rs8.EOF = False Then
                                FASNME = Rs8.Fields("SNME").Value ' FACTORY S/NAME              
                                If IsDBNull(Rs8.Fields("CNTYCODE").Value) = False Then
                                    PrintLang = Trim(Rs8.Fields("CNTYCODE").Value)
                                Else
                                    PrintLang = ""
                                End If
                                If IsDBNull(Rs8.Fields("CSTDLR").Value) = False Then
                                    PrintDlrs = Trim(Rs8.Fields("CSTDLR").Value)
                                Else
                                    PrintDlrs = ""
                                End If
                            Else
                                FASNME = "" ' FACTORY S/NAME 
                                PrintLang = ""
                                If Version = "CN" Then
                                    PrintDlrs = "RMB"
                                Else
                                    PrintDlrs = "NT$"
                                End If
                            End If
                            ' Items with a blank factory code are kept under the header code
                            ' "ZZZZZZZZ", so a header is found or created for them as well.
                            If Trim(ExpTableStru.MFA) <> "" Then
                                Rs6.Requery()
                                Rs6.Index = "CODE"
                                Rs6.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                            Else
                                Rs6.Requery()
                                Rs6.Index = "CODE"
                                Rs6.Seek("ZZZZZZZZ", SeekEnum.adSeekFirstEQ)
                            End If
                            ' When no header exists yet, a new row is added and every field is set
                            ' to "" for adVarWChar columns and 0 for all others. The Trim calls
                            ' and comparisons that follow then read "" or 0 rather than DBNull.
                            If Rs6.EOF = True Then
                                Rs6.AddNew()
                                For S = 0 To Rs6.Fields.Count - 1
                                    If Rs6.Fields(S).Type = DataTypeEnum.adVarWChar Then
                                        Rs6.Fields(S).Value = ""
                                    Else
                                        Rs6.Fields(S).Value = 0
                                    End If
                                Next S
                                ' The new header's CODE is the group's factory code, or the
                                ' placeholder when that code is blank. This is the same key the
                                ' seek above used, so a later run finds the row again.
                                If Trim(ExpTableStru.MFA) <> "" Then
                                    Rs6.Fields("CODE").Value = ExpTableStru.MFA ' CO./ DIV. CODE
                                Else
                                    Rs6.Fields("CODE").Value = "ZZZZZZZZ" ' CO./ DIV. CODE
                                End If
                                Rs6.Fields("SNME").Value = FASNME ' FACTORY S/NAME   
                                ' Language and currency are written only where the stored value
                                ' trims to blank. A value already set on the header is therefore
                                ' not overwritten.
                                If Trim(Rs6.Fields("ODRLANG").Value) = "" Then ' 2016.07.04.ADD 空白才做更新
                                    Rs6.Fields("ODRLANG").Value = PrintLang
                                End If
                                If Trim(Rs6.Fields("CDLR").Value) = "" Then ' 2016.07.04.ADD 空白才做更新
                                    Rs6.Fields("CDLR").Value = PrintDlrs
                                End If
                                ' ODRAMT always receives the group total from this run, replacing
                                ' any earlier amount.
                                Rs6.Fields("ODRAMT").Value = Amtx ' ORDER AMOUNT
                                ' The discount is a percentage of the group total truncated by
                                ' Int. DSCNT 5 on Amtx 1234 gives DSCNTAMT Int(6170 / 100) = 61
                                ' and NETAMT 1234 - 61 = 1173. With DSCNT of 0 or below, DSCNTAMT
                                ' and NETAMT keep their stored values.
                                If Rs6.Fields("DSCNT").Value > 0 Then
                                    Rs6.Fields("DSCNTAMT").Value = Int(CDbl(Rs6.Fields("DSCNT").Value * Amtx) / 100) ' DISCOUNT 
                                    Rs6.Fields("NETAMT").Value = Amtx - Int(CDbl(Rs6.Fields("DSCNT").Value * Amtx) / 100) ' NET AMOUNT
                                End If
                                ' TAXPCNT takes Mtax only when a header is created. The
                                ' existing-header path does not change it.
                                Rs6.Fields("TAXPCNT").Value = Mtax
                                Rs6.Fields("PINUMBER").Value = ExpTableStru.PINO ' P/I NUMBER
                                ' The header is saved before its remark lines are filled. It is
                                ' saved again after CHOS2 is marked.
                                Rs6.Update()
                                ' With a Text55 code, RT reads Rs21 by the customer in
                                ' ExpTableStru.MCSTM, while LAUREL reads Rs4 and other cases read
                                ' Rs8 by the Text55 code, clearing the lines when nothing matches.
                                ' With OptOmk2 alone, RT reads the "GENERAL" entry of Rs21. Other
                                ' cases read Rs8 "ENGRMK" when ProSinMdl01.PrintLang is "EN" and
                                ' "GENERAL" otherwise, and both fall back to the textboxes.
                                If OptOmk2.Checked = True Or Trim(Text55.Text) <> "" Then
                                    If Trim(Text55.Text) <> "" Then
                                        If ProSinMdl01.CaseType = "RT" Then
                                            Rs21.Requery()
                                            Rs21.Index = "SNME"
                                            Rs21.Seek(ExpTableStru.MCSTM, SeekEnum.adSeekFirstEQ)
                                            If Rs21.EOF = False Then ' REMARK(1-30)
                                                For I = 1 To 30
                                                    OMK = "RMK" & Format(I, "00")
                                                    If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                        Rs6.Fields(OMK).Value = Rs21.Fields(OMK).Value 'REMARK
                                                    Else
                                                        Rs6.Fields(OMK).Value = ""
                                                    End If
                                                Next I
                                            Else
                                                For I = 1 To 30
                                                    OMK = "RMK" & Format(I, "00") 'REMARK
                                                    Rs6.Fields(OMK).Value = ""
                                                Next I
                                            End If
                                        ElseIf ProSinMdl01.CaseType = "LAUREL" Then
                                            Rs4.Requery()
                                            Rs4.Index = "FCTY"
                                            Rs4.Seek(Trim(Text55.Text), SeekEnum.adSeekFirstEQ)
                                            If Rs4.EOF = False Then
                                                For I = 1 To 30
                                                    OMK = "RMK" & Format(I, "00")
                                                    If IsDBNull(Rs4.Fields(OMK).Value) = False Then
                                                        Rs6.Fields(OMK).Value = Rs4.Fields(OMK).Value
                                                    Else
                                                        Rs6.Fields(OMK).Value = ""
                                                    End If
                                                Next I
                                            Else
                                                For I = 1 To 30
                                                    OMK = "RMK" & Format(I, "00")
                                                    Rs6.Fields(OMK).Value = ""
                                                Next I
                                            End If
                                        Else
                                            Rs8.Requery()
                                            Rs8.Index = "CODE"
                                            Rs8.Seek(Trim(Text55.Text), SeekEnum.adSeekFirstEQ)
                                            If Rs8.EOF = False Then
                                                For I = 1 To 30
                                                    OMK = "RMK" & Format(I, "00")
                                                    If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                        Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                                    Else
                                                        Rs6.Fields(OMK).Value = ""
                                                    End If
                                                Next I
                                            Else
                                                For I = 1 To 30
                                                    OMK = "RMK" & Format(I, "00")
                                                    Rs6.Fields(OMK).Value = ""
                                                Next I
                                            End If
                                        End If
                                    Else
                                        If ProSinMdl01.CaseType = "RT" Then
                                            Rs21.Requery()
                                            Rs21.Index = "SNME"
                                            Rs21.Seek("GENERAL", SeekEnum.adSeekFirstEQ)
                                            If Rs21.EOF = False Then ' REMARK(1-30)
                                                For I = 1 To 30
                                                    OMK = "RMK" & Format(I, "00")
                                                    If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                        Rs6.Fields(OMK).Value = Rs21.Fields(OMK).Value 'REMARK
                                                    Else
                                                        Rs6.Fields(OMK).Value = ""
                                                    End If
                                                Next I
                                            Else
                                                ' When the "GENERAL" entry is missing, the lines
                                                ' prepared in the textboxes before the loop are used
                                                ' instead.
                                                For I = 1 To 30
                                                    OMK = "RMK" & Format(I, "00") 'REMARK
                                                    Rs6.Fields(OMK).Value = Controls("Text7" & I).Text
                                                Next I
                                            End If
                                        Else
                                            Rs8.Requery()
                                            Rs8.Index = "CODE"
                                            ' The English remark entry is chosen from the
                                            ' program-wide print language, not from the factory's
                                            ' own language code looked up above.
                                            If ProSinMdl01.PrintLang = "EN" Then
                                                Rs8.Seek("ENGRMK", SeekEnum.adSeekFirstEQ)
                                            Else
                                                Rs8.Seek("GENERAL", SeekEnum.adSeekFirstEQ)
                                            End If
                                            If Rs8.EOF = False Then
                                                For I = 1 To 30
                                                    OMK = "RMK" & Format(I, "00")
                                                    If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                        Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                                    Else
                                                        Rs6.Fields(OMK).Value = ""
                                                    End If
                                                Next I
                                            Else
                                                For I = 1 To 30
                                                    OMK = "RMK" & Format(I, "00")
                                                    Rs6.Fields(OMK).Value = Controls("Text7" & I).Text
                                                Next I
                                            End If
                                        End If
                                    End If
                                Else
                                    ' With neither option chosen, the lines come from the
                                    ' customer's Rs21 entry for RT, from the factory's own Rs4
                                    ' entry for LAUREL, and from its Rs8 entry otherwise. When
                                    ' nothing matches, the new row keeps the blank lines it was
                                    ' initialized with.
                                    If ProSinMdl01.CaseType = "RT" Then
                                        Rs21.Requery()
                                        Rs21.Index = "SNME"
                                        Rs21.Seek(ExpTableStru.MCSTM, SeekEnum.adSeekFirstEQ)
                                        If Rs21.EOF = False Then ' REMARK(1-30)
                                            For I = 1 To 30
                                                OMK = "RMK" & Format(I, "00")
                                                If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                    Rs6.Fields(OMK).Value = Rs21.Fields(OMK).Value 'REMARK
                                                Else
                                                    Rs6.Fields(OMK).Value = ""
                                                End If
                                            Next I
                                        End If
                                    ElseIf ProSinMdl01.CaseType = "LAUREL" Then
                                        Rs4.Requery()
                                        Rs4.Index = "FCTY"
                                        Rs4.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                                        If Rs4.EOF = False Then
                                            For I = 1 To 30
                                                OMK = "RMK" & Format(I, "00")
                                                If IsDBNull(Rs4.Fields(OMK).Value) = False Then
                                                    Rs6.Fields(OMK).Value = Rs4.Fields(OMK).Value
                                                Else
                                                    Rs6.Fields(OMK).Value = ""
                                                End If
                                            Next I
                                        End If
                                    Else
                                        Rs8.Requery()
                                        Rs8.Index = "CODE"
                                        Rs8.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                                        If Rs8.EOF = False Then
                                            For I = 1 To 30
                                                OMK = "RMK" & Format(I, "00")
                                                If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                    Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                                Else
                                                    Rs6.Fields(OMK).Value = ""
                                                End If
                                            Next I
                                        End If
                                    End If
                                End If
                                ' CHOS2 is marked "*" on each header written in this loop, on both
                                ' the new and the existing paths, and the row is saved.
                                Rs6.Fields("CHOS2").Value = "*"
                                Rs6.Update()
                            Else ' IF EOF=FALSE THEN 
                                ' For an existing header, only DBNull fields are replaced by "" or
                                ' 0 and saved, so the Trim calls and comparisons below do not fail
                                ' on them. ODRAMT, the discount and PINUMBER are then refreshed
                                ' from this P/I, while other stored values stay.
                                For S = 0 To Rs6.Fields.Count - 1
                                    If IsDBNull(Rs6.Fields(S).Value) = True Then
                                        If Rs6.Fields(S).Type = DataTypeEnum.adVarWChar Then
                                            Rs6.Fields(S).Value = ""
                                        Else
                                            Rs6.Fields(S).Value = 0
                                        End If
                                    End If
                                Next S
                                Rs6.Update()
                                Rs6.Fields("SNME").Value = FASNME ' FACTORY S/NAME   
                                If Trim(Rs6.Fields("ODRLANG").Value) = "" Then ' 2016.07.04.ADD 空白才做更新
                                    Rs6.Fields("ODRLANG").Value = PrintLang
                                End If
                                If Trim(Rs6.Fields("CDLR").Value) = "" Then ' 2016.07.04.ADD 空白才做更新
                                    Rs6.Fields("CDLR").Value = PrintDlrs
                                End If
                                Rs6.Fields("ODRAMT").Value = Amtx ' ORDER AMOUNT
                                If Rs6.Fields("DSCNT").Value > 0 Then
                                    Rs6.Fields("DSCNTAMT").Value = Int(CDbl(Rs6.Fields("DSCNT").Value * Amtx) / 100) ' DISCOUNT AMOUNT
                                    Rs6.Fields("NETAMT").Value = Amtx - Int(CDbl(Rs6.Fields("DSCNT").Value * Amtx) / 100) ' NET AMOUNT
                                End If
                                Rs6.Fields("PINUMBER").Value = ExpTableStru.PINO ' P/I NUMBER
                                ' The remark sources for an existing header match those used for a
                                ' new header, except in the final case. With neither option
                                ' chosen, a non-RT, non-LAUREL header keeps its stored lines.
                                If OptOmk2.Checked = True Or Trim(Text55.Text) <> "" Then
                                    If Trim(Text55.Text) <> "" Then
                                        If ProSinMdl01.CaseType = "RT" Then
                                            Rs21.Requery()
                                            Rs21.Index = "SNME"
                                            Rs21.Seek(ExpTableStru.MCSTM, SeekEnum.adSeekFirstEQ)
                                            If Rs21.EOF = False Then ' REMARK(1-30)
                                                For I = 1 To 30
                                                    OMK = "RMK" & Format(I, "00")
                                                    If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                        Rs6.Fields(OMK).Value = Rs21.Fields(OMK).Value 'REMARK
                                                    Else
                                                        Rs6.Fields(OMK).Value = ""
                                                    End If
                                                Next I
                                            Else
                                                For I = 1 To 30
                                                    OMK = "RMK" & Format(I, "00") 'REMARK
                                                    Rs6.Fields(OMK).Value = ""
                                                Next I
                                            End If
                                        ElseIf ProSinMdl01.CaseType = "LAUREL" Then
                                            Rs4.Requery()
                                            Rs4.Index = "FCTY"
                                            Rs4.Seek(Trim(Text55.Text), SeekEnum.adSeekFirstEQ)
                                            If Rs4.EOF = False Then
                                                For I = 1 To 30
                                                    OMK = "RMK" & Format(I, "00")
                                                    If IsDBNull(Rs4.Fields(OMK).Value) = False Then
                                                        Rs6.Fields(OMK).Value = Rs4.Fields(OMK).Value
                                                    Else
                                                        Rs6.Fields(OMK).Value = "" 'REMARK
                                                    End If
                                                Next I
                                            Else
                                                For I = 1 To 30
                                                    OMK = "RMK" & Format(I, "00") 'REMARK
                                                    Rs6.Fields(OMK).Value = ""
                                                Next I
                                            End If
                                        Else
                                            Rs8.Requery()
                                            Rs8.Index = "CODE"
                                            Rs8.Seek(Trim(Text55.Text), SeekEnum.adSeekFirstEQ)
                                            If Rs8.EOF = False Then
                                                For I = 1 To 30
                                                    OMK = "RMK" & Format(I, "00")
                                                    If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                        Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                                    Else
                                                        Rs6.Fields(OMK).Value = "" 'REMARK
                                                    End If
                                                Next I
                                            Else
                                                For I = 1 To 30
                                                    OMK = "RMK" & Format(I, "00") 'REMARK
                                                    Rs6.Fields(OMK).Value = ""
                                                Next I
                                            End If
                                        End If ' IF PT='RT' THEN
                                    Else ' IF TEXT55.TEXT<>"" THEN
                                        If ProSinMdl01.CaseType = "RT" Then
                                            Rs21.Requery()
                                            Rs21.Index = "SNME"
                                            Rs21.Seek("GENERAL", SeekEnum.adSeekFirstEQ)
                                            If Rs21.EOF = False Then ' REMARK(1-30)
                                                For I = 1 To 30
                                                    OMK = "RMK" & Format(I, "00")
                                                    If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                        Rs6.Fields(OMK).Value = Rs21.Fields(OMK).Value 'REMARK
                                                    Else
                                                        Rs6.Fields(OMK).Value = "" 'REMARK
                                                    End If
                                                Next I
                                            Else
                                                For I = 1 To 30
                                                    OMK = "RMK" & Format(I, "00") 'REMARK
                                                    Rs6.Fields(OMK).Value = Controls("Text7" & I).Text
                                                Next I
                                            End If
                                        Else
                                            Rs8.Requery()
                                            Rs8.Index = "CODE"
                                            If ProSinMdl01.PrintLang = "EN" Then
                                                Rs8.Seek("ENGRMK", SeekEnum.adSeekFirstEQ)
                                            Else
                                                Rs8.Seek("GENERAL", SeekEnum.adSeekFirstEQ)
                                            End If
                                            If Rs8.EOF = False Then
                                                For I = 1 To 30
                                                    OMK = "RMK" & Format(I, "00")
                                                    If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                        Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                                    Else
                                                        Rs6.Fields(OMK).Value = "" 'REMARK
                                                    End If
                                                Next I
                                            Else
                                                For I = 1 To 30
                                                    OMK = "RMK" & Format(I, "00") 'REMARK
                                                    Rs6.Fields(OMK).Value = Controls("Text7" & I).Text
                                                Next I
                                            End If
                                        End If
                                    End If
                                Else ' IF OPTOMK2 THEN
                                    ' For RT and LAUREL, a missing entry leaves the existing
                                    ' header's lines untouched rather than clearing them.
                                    If ProSinMdl01.CaseType = "RT" Then
                                        Rs21.Requery()
                                        Rs21.Index = "SNME"
                                        Rs21.Seek(ExpTableStru.MCSTM, SeekEnum.adSeekFirstEQ)
                                        If Rs21.EOF = False Then ' REMARK(1-30)
                                            For I = 1 To 30
                                                OMK = "RMK" & Format(I, "00")
                                                If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                    Rs6.Fields(OMK).Value = Rs21.Fields(OMK).Value 'REMARK
                                                Else
                                                    Rs6.Fields(OMK).Value = ""
                                                End If
                                            Next I
                                        End If
                                    ElseIf ProSinMdl01.CaseType = "LAUREL" Then
                                        Rs4.Requery()
                                        Rs4.Index = "FCTY"
                                        Rs4.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                                        If Rs4.EOF = False Then
                                            For I = 1 To 30
                                                OMK = "RMK" & Format(I, "00")
                                                If IsDBNull(Rs4.Fields(OMK).Value) = False Then
                                                    Rs6.Fields(OMK).Value = Rs4.Fields(OMK).Value
                                                Else
                                                    Rs6.Fields(OMK).Value = "" 'REMARK
                                                End If
                                            Next I
                                        End If
                                    Else
                                        ' The header keeps its own lines, and the flag asks for
                                        ' them to be loaded into the textboxes once the row is
                                        ' saved.
                                        Text7NotDecide = "Y"
                                    End If
                                End If
                                Rs6.Fields("CHOS2").Value = "*"
                                Rs6.Update()
                                ' The header is sought again by MFA after the requery, and its
                                ' thirty stored lines are copied into the textboxes. Later headers
                                ' that fall back to the textboxes then reuse them. Clearing the
                                ' flag makes this happen once per raise.
                                If Text7NotDecide = "Y" Then
                                    Rs6.Requery()
                                    Rs6.Index = "CODE"
                                    Rs6.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                                    If Rs6.EOF = False Then
                                        For I = 1 To 30
                                            OMK = "RMK" & Format(I, "00")
                                            If IsDBNull(Rs6.Fields(OMK).Value) = False Then
                                                Controls("Text7" & I).Text = Rs6.Fields(OMK).Value
                                            Else
                                                Controls("Text7" & I).Text = ""
                                            End If
                                        Next I
                                    End If
                                    Text7NotDecide = ""
                                End If
                            End If
                            ' The next group starts with the code of the row that ended this one,
                            ' or with the "LAST" marker, and an empty total.
                            ExpTableStru.MFA = Fcty
                            Amtx = 0
                        End If
                    Else
                        ' This is the final write for a group that ran to the end of the items.
                        ' MFA takes its code, and the same lookup, create-or-update and remark
                        ' steps are applied as inside the loop.
                        ExpTableStru.MFA = LastFcty
                        Rs8.Requery()
                        Rs8.Index = "CODE"
                        Rs8.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                        If Rs8.EOF = False Then
                            FASNME = Rs8.Fields("SNME").Value ' FACTORY S/NAME
                            If IsDBNull(Rs8.Fields("CNTYCODE").Value) = False Then
                                PrintLang = Trim(Rs8.Fields("CNTYCODE").Value)
                            Else
                                PrintLang = ""
                            End If
                            If IsDBNull(Rs8.Fields("CSTDLR").Value) = False Then
                                PrintDlrs = Trim(Rs8.Fields("CSTDLR").Value)
                            Else
                                PrintDlrs = ""
                            End If
                        Else
                            FASNME = "" ' FACTORY S/NAME   
                            PrintLang = ""
                            If Version = "CN" Then
                                PrintDlrs = "RMB"
                            Else
                                PrintDlrs = "NT$"
                            End If
                        End If
                        If Trim(ExpTableStru.MFA) <> "" Then
                            Rs6.Requery()
                            Rs6.Index = "CODE"
                            Rs6.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                        Else
                            Rs6.Requery()
                            Rs6.Index = "CODE"
                            Rs6.Seek("ZZZZZZZZ", SeekEnum.adSeekFirstEQ)
                        End If
                        ' The new-header path mirrors the one in the loop. With a Text55 code,
                        ' though, the source lines are first copied into the textboxes and from
                        ' there into the header, so the textboxes end up holding that factory's
                        ' lines.
                        If Rs6.EOF = True Then
                            Rs6.AddNew()
                            For S = 0 To Rs6.Fields.Count - 1
                                If Rs6.Fields(S).Type = DataTypeEnum.adVarWChar Then
                                    Rs6.Fields(S).Value = ""
                                Else
                                    Rs6.Fields(S).Value = 0
                                End If
                            Next S
                            If Trim(ExpTableStru.MFA) <> "" Then
                                Rs6.Fields("CODE").Value = ExpTableStru.MFA ' CO./ DIV. CODE
                            Else
                                Rs6.Fields("CODE").Value = "ZZZZZZZZ" ' CO./ DIV. CODE
                            End If
                            Rs6.Fields("SNME").Value = FASNME ' FACTORY S/NAME    
                            If Trim(Rs6.Fields("ODRLANG").Value) = "" Then ' 2016.07.04.ADD 空白才做更新
                                Rs6.Fields("ODRLANG").Value = PrintLang
                            End If
                            If Trim(Rs6.Fields("CDLR").Value) = "" Then ' 2016.07.04.ADD 空白才做更新
                                Rs6.Fields("CDLR").Value = PrintDlrs
                            End If
                            Rs6.Fields("ODRAMT").Value = Amtx ' ORDER AMOUNT
                            If Rs6.Fields("DSCNT").Value > 0 Then
                                Rs6.Fields("DSCNTAMT").Value = Int(CDbl(Rs6.Fields("DSCNT").Value * Amtx) / 100) ' DISCOUNT 
                                Rs6.Fields("NETAMT").Value = Amtx - Int(CDbl(Rs6.Fields("DSCNT").Value * Amtx) / 100) ' NET AMOUNT
                            End If
                            Rs6.Fields("TAXPCNT").Value = Mtax
                            Rs6.Fields("PINUMBER").Value = ExpTableStru.PINO ' P/I NUMBER
                            Rs6.Update()
                            If OptOmk2.Checked = True Or Trim(Text55.Text) <> "" Then
                                If Trim(Text55.Text) <> "" Then
                                    If ProSinMdl01.CaseType = "RT" Then
                                        Rs21.Requery()
                                        Rs21.Index = "SNME"
                                        Rs21.Seek(ExpTableStru.MCSTM, SeekEnum.adSeekFirstEQ)
                                        If Rs21.EOF = False Then ' REMARK(1-30)
                                            For I = 1 To 30
                                                OMK = "RMK" & Format(I, "00")
                                                If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                    Controls("Text7" & I).Text = Rs21.Fields(OMK).Value
                                                Else
                                                    Controls("Text7" & I).Text = ""
                                                End If
                                            Next I
                                            For I = 1 To 30
                                                OMK = "RMK" & Format(I, "00")
                                                Rs6.Fields(OMK).Value = Controls("Text7" & I).Text
                                            Next I
                                            Rs6.Update()
                                        Else
                                            ' When the source entry is missing, only the textboxes
                                            ' are cleared. The new header keeps the blank lines it
                                            ' was initialized with.
                                            For I = 1 To 30
                                                Controls("Text7" & I).Text = ""
                                            Next I
                                        End If
                                    ElseIf ProSinMdl01.CaseType = "LAUREL" Then
                                        Rs4.Requery()
                                        Rs4.Index = "FCTY"
                                        Rs4.Seek(Trim(Text55.Text), SeekEnum.adSeekFirstEQ)
                                        If Rs4.EOF = False Then
                                            For I = 1 To 30
                                                OMK = "RMK" & Format(I, "00")
                                                If IsDBNull(Rs4.Fields(OMK).Value) = False Then
                                                    Controls("Text7" & I).Text = Rs4.Fields(OMK).Value
                                                Else
                                                    Controls("Text7" & I).Text = ""
                                                End If
                                            Next I
                                            For I = 1 To 30
                                                OMK = "RMK" & Format(I, "00")
                                                Rs6.Fields(OMK).Value = Controls("Text7" & I).Text
                                            Next I
                                            Rs6.Update()
                                        Else
                                            For I = 1 To 30
                                                Controls("Text7" & I).Text = ""
                                            Next I
                                        End If
                                    Else
                                        Rs8.Requery()
                                        Rs8.Index = "CODE"
                                        Rs8.Seek(Trim(Text55.Text), SeekEnum.adSeekFirstEQ)
                                        If Rs8.EOF = False Then
                                            For I = 1 To 30
                                                OMK = "RMK" & Format(I, "00")
                                                If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                    Controls("Text7" & I).Text = Rs8.Fields(OMK).Value
                                                Else
                                                    Controls("Text7" & I).Text = ""
                                                End If
                                            Next I
                                            For I = 1 To 30
                                                OMK = "RMK" & Format(I, "00")
                                                Rs6.Fields(OMK).Value = Controls("Text7" & I).Text
                                            Next I
                                            Rs6.Update()
                                        Else
                                            For I = 1 To 30
                                                Controls("Text7" & I).Text = ""
                                            Next I
                                        End If
                                    End If
                                Else
                                    If ProSinMdl01.CaseType = "RT" Then
                                        Rs21.Requery()
                                        Rs21.Index = "SNME"
                                        Rs21.Seek("GENERAL", SeekEnum.adSeekFirstEQ)
                                        If Rs21.EOF = False Then ' REMARK(1-30)
                                            For I = 1 To 30
                                                OMK = "RMK" & Format(I, "00")
                                                If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                    Rs6.Fields(OMK).Value = Rs21.Fields(OMK).Value 'REMARK
                                                Else
                                                    Rs6.Fields(OMK).Value = ""
                                                End If
                                            Next I
                                        Else
                                            ' When the "GENERAL" entry is missing, the textboxes
                                            ' prepared earlier are written into the header.
                                            For I = 1 To 30
                                                OMK = "RMK" & Format(I, "00") 'REMARK
                                                Rs6.Fields(OMK).Value = Controls("Text7" & I).Text
                                            Next I
                                            Rs6.Update()
                                        End If
                                    Else
                                        Rs8.Requery()
                                        Rs8.Index = "CODE"
                                        If ProSinMdl01.PrintLang = "EN" Then
                                            Rs8.Seek("ENGRMK", SeekEnum.adSeekFirstEQ)
                                        Else
                                            Rs8.Seek("GENERAL", SeekEnum.adSeekFirstEQ)
                                        End If
                                        If Rs8.EOF = False Then
                                            For I = 1 To 30
                                                OMK = "RMK" & Format(I, "00")
                                                If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                    Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                                Else
                                                    Rs6.Fields(OMK).Value = ""
                                                End If
                                            Next I
                                            Rs6.Update()
                                        Else
                                            For I = 1 To 30
                                                OMK = "RMK" & Format(I, "00")
                                                Rs6.Fields(OMK).Value = Controls("Text7" & I).Text
                                            Next I
                                            Rs6.Update()
                                        End If
                                    End If
                                End If
                            Else
                                ' With neither option chosen, each case copies its matching entry
                                ' and saves. With no match, the initialized blank lines stay.
                                If ProSinMdl01.CaseType = "RT" Then
                                    Rs21.Requery()
                                    Rs21.Index = "SNME"
                                    Rs21.Seek(ExpTableStru.MCSTM, SeekEnum.adSeekFirstEQ)
                                    If Rs21.EOF = False Then ' REMARK(1-30)
                                        For I = 1 To 30
                                            OMK = "RMK" & Format(I, "00")
                                            If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                Rs6.Fields(OMK).Value = Rs21.Fields(OMK).Value 'REMARK
                                            Else
                                                Rs6.Fields(OMK).Value = ""
                                            End If
                                        Next I
                                        Rs6.Update()
                                    End If
                                ElseIf ProSinMdl01.CaseType = "LAUREL" Then
                                    Rs4.Requery()
                                    Rs4.Index = "FCTY"
                                    Rs4.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                                    If Rs4.EOF = False Then
                                        For I = 1 To 30
                                            OMK = "RMK" & Format(I, "00")
                                            If IsDBNull(Rs4.Fields(OMK).Value) = False Then
                                                Rs6.Fields(OMK).Value = Rs4.Fields(OMK).Value
                                            Else
                                                Rs6.Fields(OMK).Value = ""
                                            End If
                                        Next I
                                        Rs6.Update()
                                    End If
                                Else
                                    ' This seek relies on the CODE index that Rs8 was given at the
                                    ' start of this branch, because no Requery or Index call comes
                                    ' between them.
                                    Rs8.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                                    If Rs8.EOF = False Then
                                        For I = 1 To 30
                                            OMK = "RMK" & Format(I, "00")
                                            If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                            Else
                                                Rs6.Fields(OMK).Value = ""
                                            End If
                                        Next I
                                    End If
                                End If
                            End If
                            Rs6.Fields("CHOS2").Value = "*"
                            Rs6.Update()
                        Else ' IF EOF=FALSE THEN
                            ' The existing-header path also mirrors the loop, with its own
                            ' handling of the remark sources below.
                            For S = 0 To Rs6.Fields.Count - 1
                                If IsDBNull(Rs6.Fields(S).Value) = True Then
                                    If Rs6.Fields(S).Type = DataTypeEnum.adVarWChar Then
                                        Rs6.Fields(S).Value = ""
                                    Else
                                        Rs6.Fields(S).Value = 0
                                    End If
                                End If
                            Next S
                            Rs6.Update()
                            Rs6.Fields("SNME").Value = FASNME ' FACTORY S/NAME
                            If Trim(Rs6.Fields("ODRLANG").Value) = "" Then ' 2016.07.04.ADD 空白才做更新
                                Rs6.Fields("ODRLANG").Value = PrintLang
                            End If
                            If Trim(Rs6.Fields("CDLR").Value) = "" Then ' 2016.07.04.ADD 空白才做更新
                                Rs6.Fields("CDLR").Value = PrintDlrs
                            End If
                            Rs6.Fields("ODRAMT").Value = Amtx ' ORDER AMOUNT
                            If Rs6.Fields("DSCNT").Value > 0 Then
                                Rs6.Fields("DSCNTAMT").Value = Int(CDbl(Rs6.Fields("DSCNT").Value * Amtx) / 100) 'DISCOUNT AMOUNT
                                Rs6.Fields("NETAMT").Value = Amtx - Int(CDbl(Rs6.Fields("DSCNT").Value * Amtx) / 100) ' NET AMOUNT
                            End If
                            Rs6.Fields("PINUMBER").Value = ExpTableStru.PINO ' P/I NUMBER
                            If OptOmk2.Checked = True Or Trim(Text55.Text) <> "" Then
                                If Trim(Text55.Text) <> "" Then
                                    ' With a Text55 code, an RT header keeps its stored lines.
                                    ' LAUREL copies only the non-null Rs4 lines and tries Rs8 by
                                    ' the Text55 code when Rs4 has no match. Other cases take Rs8
                                    ' "ENGRMK" or "GENERAL" instead of the Text55 code, falling
                                    ' back to the textboxes.
                                    If ProSinMdl01.CaseType = "RT" Then
                                    ElseIf ProSinMdl01.CaseType = "LAUREL" Then
                                        Rs4.Requery()
                                        Rs4.Index = "FCTY"
                                        Rs4.Seek(Trim(Text55.Text), SeekEnum.adSeekFirstEQ)
                                        If Rs4.EOF = False Then
                                            For I = 1 To 30
                                                OMK = "RMK" & Format(I, "00")
                                                ' Only non-null source lines overwrite the header,
                                                ' so a null column keeps whatever the header already
                                                ' stores for that line.
                                                If IsDBNull(Rs4.Fields(OMK).Value) = False Then
                                                    Rs6.Fields(OMK).Value = Rs4.Fields(OMK).Value
                                                End If
                                            Next I
                                            Rs6.Update()
                                        Else
                                            Rs8.Requery()
                                            Rs8.Index = "CODE"
                                            Rs8.Seek(Trim(Text55.Text), SeekEnum.adSeekFirstEQ)
                                            If Rs8.EOF = False Then
                                                For I = 1 To 30
                                                    OMK = "RMK" & Format(I, "00")
                                                    If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                        Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                                    End If
                                                Next I
                                                Rs6.Update()
                                            End If
                                        End If
                                    Else
                                        Rs8.Requery()
                                        Rs8.Index = "CODE"
                                        If ProSinMdl01.PrintLang = "EN" Then
                                            Rs8.Seek("ENGRMK", SeekEnum.adSeekFirstEQ)
                                        Else
                                            Rs8.Seek("GENERAL", SeekEnum.adSeekFirstEQ)
                                        End If
                                        If Rs8.EOF = False Then
                                            For I = 1 To 30
                                                OMK = "RMK" & Format(I, "00")
                                                If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                    Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                                Else
                                                    Rs6.Fields(OMK).Value = ""
                                                End If
                                            Next I
                                            Rs6.Update()
                                        Else
                                            For I = 1 To 30
                                                OMK = "RMK" & Format(I, "00")
                                                Rs6.Fields(OMK).Value = Controls("Text7" & I).Text
                                            Next I
                                            Rs6.Update()
                                        End If
                                    End If
                                Else
                                    ' With OptOmk2 alone, RT reads the Rs21 "GENERAL" entry or,
                                    ' failing that, the textboxes. Other cases copy the textboxes
                                    ' straight into the header.
                                    If ProSinMdl01.CaseType = "RT" Then
                                        Rs21.Requery()
                                        Rs21.Index = "SNME"
                                        Rs21.Seek("GENERAL", SeekEnum.adSeekFirstEQ)
                                        If Rs21.EOF = False Then ' REMARK(1-30)
                                            For I = 1 To 30
                                                OMK = "RMK" & Format(I, "00")
                                                If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                    Rs6.Fields(OMK).Value = Rs21.Fields(OMK).Value 'REMARK
                                                Else
                                                    Rs6.Fields(OMK).Value = ""
                                                End If
                                            Next I
                                        Else
                                            For I = 1 To 30
                                                OMK = "RMK" & Format(I, "00") 'REMARK
                                                Rs6.Fields(OMK).Value = Controls("Text7" & I).Text
                                            Next I
                                            Rs6.Update()
                                        End If
                                    Else
                                        For I = 1 To 30
                                            OMK = "RMK" & Format(I, "00")
                                            Rs6.Fields(OMK).Value = Controls("Text7" & I).Text
                                        Next I
                                        Rs6.Update()
                                    End If
                                End If
                            Else
                                ' With neither option chosen, RT and LAUREL copy their matching
                                ' entries. Other cases keep the stored lines and raise the flag so
                                ' they are loaded into the textboxes after the save.
                                If ProSinMdl01.CaseType = "RT" Then
                                    Rs21.Requery()
                                    Rs21.Index = "SNME"
                                    Rs21.Seek(ExpTableStru.MCSTM, SeekEnum.adSeekFirstEQ)
                                    If Rs21.EOF = False Then ' REMARK(1-30)
                                        For I = 1 To 30
                                            OMK = "RMK" & Format(I, "00")
                                            If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                Rs6.Fields(OMK).Value = Rs21.Fields(OMK).Value 'REMARK
                                            Else
                                                Rs6.Fields(OMK).Value = ""
                                            End If
                                        Next I
                                        Rs6.Update()
                                    End If
                                ElseIf ProSinMdl01.CaseType = "LAUREL" Then
                                    Rs4.Requery()
                                    Rs4.Index = "FCTY"
                                    Rs4.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                                    If Rs4.EOF = False Then
                                        For I = 1 To 30
                                            OMK = "RMK" & Format(I, "00")
                                            If IsDBNull(Rs4.Fields(OMK).Value) = False Then
                                                Rs6.Fields(OMK).Value = Rs4.Fields(OMK).Value
                                            Else
                                                Rs6.Fields(OMK).Value = ""
                                            End If
                                        Next I
                                        Rs6.Update()
                                    End If
                                Else
                                    Text7NotDecide = "Y"
                                End If
                            End If
                            Rs6.Fields("CHOS2").Value = "*"
                            Rs6.Update()
                            If Text7NotDecide = "Y" Then
                                Rs6.Requery()
                                Rs6.Index = "CODE"
                                Rs6.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                                If Rs6.EOF = False Then
                                    For I = 1 To 30
                                        OMK = "RMK" & Format(I, "00")
                                        If IsDBNull(Rs6.Fields(OMK).Value) = False Then
                                            Controls("Text7" & I).Text = Rs6.Fields(OMK).Value
                                        Else
                                            Controls("Text7" & I).Text = ""
                                        End If
                                    Next I
                                End If
                                Text7NotDecide = ""
                            End If
                        End If
                    End If

                    ' On the pass where the end was first seen, the next MoveNext either lands on
                    ' a row that was stepped back over, or hits EOF. In that case LASTDO becomes
                    ' "Y" and the cursor goes back to the last row for one more pass. For codes A,
                    ' A, B, A is written when B is met, B is written on the "Y" pass, and the loop
                    ' ends.
                    If Pinx2 = "X" Then
                        Pinx2 = "Y"
                        Rs1.MoveNext()
                        If Rs1.EOF = True Then
                            LASTDO = "Y"
                            Rs1.MovePrevious()
                        End If
                    Else
                        ' In every other state the cursor simply advances, and once Pinx2 is "Y"
                        ' this MoveNext reaches EOF and ends the loop.
                        Rs1.MoveNext()
                    End If
                End While
                ' Called once, after every factory group, including the last, has been written to
                ' Rs6.
                Call DeleteNoUseFcty() '2018.12.19.肯定取消
            Else
                ' Reached when MPUMK is "P", OptAcnt2 is unchecked and Text55 is blank. Nothing is
                ' regrouped or re-totalled, and header remarks are refreshed only when this test
                ' passes.
                If OptOmk2.Checked = True Or Trim(Text55.Text) <> "" Then
                    Rs6.Requery()
                    Rs6.Index = "CODE"
                    ' MFA here is whatever value earlier code left in ExpTableStru. The walk over
                    ' all headers below runs only when a header with that code is found.
                    Rs6.Seek(ExpTableStru.MFA, SeekEnum.adSeekFirstEQ)
                    If Rs6.EOF = False Then
                        ' The found header's stored language and currency become the current print
                        ' settings before its remark lines are replaced.
                        PrintLang = Rs6.Fields("ODRLANG").Value
                        PrintDlrs = Rs6.Fields("CDLR").Value
                        If Trim(Text55.Text) <> "" Then
                            Rs4.Requery()
                            Rs4.Index = "FCTY"
                            Rs4.Seek(Trim(Text55.Text), SeekEnum.adSeekFirstEQ)
                            If Rs4.EOF = False Then
                                For I = 1 To 30
                                    OMK = "RMK" & Format(I, "00")
                                    If IsDBNull(Rs4.Fields(OMK).Value) = False Then
                                        Rs6.Fields(OMK).Value = Rs4.Fields(OMK).Value
                                    Else
                                        Rs6.Fields(OMK).Value = ""
                                    End If
                                Next I
                                Rs6.Update()
                            End If
                        Else
                            ' The header found by MFA gets the Rs8 "ENGRMK" lines when
                            ' ProSinMdl01.PrintLang is "EN" and the "GENERAL" lines otherwise. If
                            ' that entry is missing, the header is left unchanged.
                            Rs8.Requery()
                            Rs8.Index = "CODE"
                            If ProSinMdl01.PrintLang = "EN" Then
                                Rs8.Seek("ENGRMK", SeekEnum.adSeekFirstEQ)
                            Else
                                Rs8.Seek("GENERAL", SeekEnum.adSeekFirstEQ)
                            End If
                            If Rs8.EOF = False Then
                                For I = 1 To 30
                                    OMK = "RMK" & Format(I, "00")
                                    If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                        Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                    Else
                                        Rs6.Fields(OMK).Value = ""
                                    End If
                                Next I
                                Rs6.Update()
                            End If
                        End If
                        ' Every header in Rs6 is visited from the first. Those with a non-blank
                        ' CODE get the same Rs8 lines, or the textboxes when the entry is missing,
                        ' and are marked CHOS2 "*". After the walk, MFA, PrintLang and PrintDlrs
                        ' hold the values of the last header.
                        Rs6.MoveFirst()
                        While Rs6.EOF = False
                            ExpTableStru.MFA = Trim(Rs6.Fields("CODE").Value) ' CO./ DIV. CODE
                            PrintLang = Rs6.Fields("ODRLANG").Value
                            PrintDlrs = Rs6.Fields("CDLR").Value
                            ' Headers whose CODE trims to blank are skipped without being written.
                            If Trim(ExpTableStru.MFA) <> "" Then
                                Rs8.Requery()
                                Rs8.Index = "CODE"
                                If ProSinMdl01.PrintLang = "EN" Then
                                    Rs8.Seek("ENGRMK", SeekEnum.adSeekFirstEQ)
                                Else
                                    Rs8.Seek("GENERAL", SeekEnum.adSeekFirstEQ)
                                End If
                                If Rs8.EOF = False Then
                                    For I = 1 To 30
                                        OMK = "RMK" & Format(I, "00")
                                        If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                            Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                        Else
                                            Rs6.Fields(OMK).Value = ""
                                        End If
                                    Next I
                                Else
                                    For I = 1 To 30
                                        OMK = "RMK" & Format(I, "00")
                                        Rs6.Fields(OMK).Value = Controls("Text7" & I).Text
                                    Next I
                                End If
                                Rs6.Fields("CHOS2").Value = "*"
                                Rs6.Update()
                            End If
                            Rs6.MoveNext()
                        End While
                    End If ' IF RS6.EOF = FALSE THEN
                End If ' IF OPTOMK2.VALUE = TRUE OR TEXT55.TEXT<> "" THEN
            End If
            ' OdRcdChk runs after either path, the grouped build or the remark refresh. It is not
            ' reached after the early return for a P/I with no items.
            Call OdRcdChk()
        End If
    End Sub
End Class
