' Looks up one line of the current order in the recordset Rs5 and reports how much of that line is
' still left to ship. When the order number or the department folder has changed since the last
' call, the recordset is closed, and outside two modes its connection too, and CallPiFileOnly
' reopens it for the new order. Up to five reference text boxes are then tried in turn against
' different indexes. For the first box that hits, the row's ITMREC goes into RECN and CHK records
' which key matched and whether the next row shares it. A shared key ends in a message and
' PiNbrChs; a single match is sought again by ITMREC, has its null fields written back as blanks
' or zeros, and fills LblExp18, Text26, Text27, Label29 or Label28. OPINO and OPIDIR carry over
' between calls and decide whether the next call has to reopen the file.
Partial Public Class ExpPkReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds one line of order Text20 using the first reference field that matches. It warns when
    ''' that value is shared by more than one line, then shows ordered, shipped and remaining
    ''' quantities with the full-carton split. It leaves its results in RECN, CHK, BoxQty, ModQty
    ''' and MainItemMea.
    ''' </summary>
    Sub PiItemFind1st()
        '帶出第⼀筆資料
        PINO = Trim(Text20.Text)
        ' OPINO and OPIDIR hold what was last opened. The file is closed and reopened whenever
        ' either differs from the current order number or from DEPTDIR.
        If OPINO <> PINO Or DEPTDIR <> OPIDIR Then
            ' Everything below reads Rs5, so CallPiFileOnly has to leave it open on the new
            ' order's file.
            Rs5.Close()
            ' Conn5 is closed only outside the LOCAL and AZURE modes; in those two modes it stays
            ' open across the reopen.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                ' In other modes both the recordset and its connection are closed, so the reopen
                ' by CallPiFileOnly starts from a closed connection there.
                Conn5.Close()
            End If
            ' Both OPIDIR and OPINO are updated before the reopen, so the next call compares
            ' against these values even when the new order turns out to have no lines.
            OPIDIR = DEPTDIR
            ' PINO is already trimmed. A repeat call whose Text20 differs only by surrounding
            ' spaces therefore counts as the same order and skips the reopen.
            OPINO = PINO
            ' This overwrites the value set two lines above, so OPIDIR ends up holding the PI-FILE
            ' subfolder under DEPTDIR, not DEPTDIR itself.
            OPIDIR = DEPTDIR & "OPERATE\PI-FILE\"
            ' CallPiFileOnly is the only step in this block that opens Rs5 again. It runs last,
            ' after OPINO and OPIDIR already hold the new order's values.
            Call CallPiFileOnly()
        End If
        ' An order with no lines shows the message and calls PiNbrChs; the search below still runs
        ' afterwards.
        If Rs5.RecordCount = 0 Then
            ' The message names the trimmed order number from PINO and says the order has no lines
            ' at all.
            MsgBox("訂單 " & PINO & " 沒有任何一筆資料 !!")
            ' PiNbrChs is the same routine that is called after an ambiguous match further down.
            ' Control comes back here, and the key chain below still runs against the empty
            ' recordset.
            Call PiNbrChs()
        End If
        ' Reference fields are tried in a fixed order: Text21, then Text22 (NBR), Text23 (OURNBR),
        ' Text24 (PINBR) and Text25 (FCTYNBR). A blank field, or one whose Seek finds nothing,
        ' passes to the next, and the first hit wins.
        If Trim(Text21.Text) <> "" AndAlso IsNumeric(Text21.Text) Then
            ' Requery reruns the query before every seek, so the seek sees current rows and starts
            ' from a known position. Index is set after it and before Seek.
            Rs5.Requery()
            ' ItmOrCsRec decides whether the Text21 value is looked up on the CSREC index or the
            ' ITMREC index.
            If ItmOrCsRec = "CSREC" Then
                ' In CSREC mode the Text21 number is matched against the CSREC column. Several
                ' lines can carry the same value there, as the CSTWO message below says, so the
                ' duplicate test matters most in this mode.
                Rs5.Index = "CSREC"
            Else
                ' Any value of ItmOrCsRec other than CSREC, including a blank, selects the ITMREC
                ' index.
                Rs5.Index = "ITMREC"
            End If
            ' Both indexes used for Text21 take a numeric key. A non-numeric entry never reaches
            ' this point; it is passed over like a blank one and the other fields are tried.
            Rs5.Seek(CDbl(Text21.Text))
            ' When Seek finds no match the recordset is at EOF. CHK prefixes name the key that
            ' matched: CS CSREC, RC ITMREC, PN NBR, ON OURNBR, CN PINBR, FN FCTYNBR. TWO means a
            ' second row has the same key, HAVE means the next row differs, and NOHAVE means no
            ' field matched.
            If Rs5.EOF = False Then
                ' Both branches below take RECN from the ITMREC column. They differ only in which
                ' column the duplicate test reads and in the CS or RC prefix of CHK.
                If ItmOrCsRec = "CSREC" Then
                    ' RECN always takes ITMREC, even in CSREC mode, because the final fetch below
                    ' seeks on the ITMREC index.
                    RECN = Rs5.Fields("ITMREC").Value
                    ' The duplicate test relies on the index keeping equal keys next to each
                    ' other, so a following row with the same value means the number is ambiguous.
                    ' MovePrevious returns to the first match. When MoveNext reaches EOF the
                    ' cursor stays there, and the row is found again by RECN further down.
                    Rs5.MoveNext()
                    ' Not being at EOF here means at least one more row follows the match in CSREC
                    ' order, so that row can be compared.
                    If Rs5.EOF = False Then
                        ' Text21 is converted again with CDbl, so the comparison is numeric. For
                        ' example, an entry of 12 followed by a row with CSREC 12 gives CSTWO,
                        ' while a following CSREC of 13 gives CSHAVE.
                        If Rs5.Fields("CSREC").Value = CDbl(Text21.Text) Then
                            CHK = "CSTWO"
                        Else
                            CHK = "CSHAVE"
                        End If
                        ' The display does not use the position restored here. RECN already holds
                        ' the key, and the row is sought afresh by ITMREC later.
                        Rs5.MovePrevious()
                    Else
                        ' Reaching EOF means the match was the last row in CSREC order, so no
                        ' second row can share its key.
                        CHK = "CSHAVE"
                    End If
                Else
                    ' With the ITMREC index the found row's ITMREC equals the Text21 number, so
                    ' RECN is simply that number as stored in the row.
                    RECN = Rs5.Fields("ITMREC").Value
                    Rs5.MoveNext()
                    If Rs5.EOF = False Then
                        ' A second row with the same ITMREC gives RCTWO. That code is handled
                        ' together with CSTWO further down, not with the four text-key duplicates.
                        If Rs5.Fields("ITMREC").Value = CDbl(Text21.Text) Then
                            CHK = "RCTWO"
                        Else
                            CHK = "RCHAVE"
                        End If
                        Rs5.MovePrevious()
                    Else
                        CHK = "RCHAVE"
                    End If
                End If
            Else
                ' Reached when Text21 had a value but matched nothing. This repeats the same NBR,
                ' OURNBR, PINBR, FCTYNBR chain as the Text21-blank branch, so a change to one
                ' lookup has to be made in every copy.
                If Trim(Text22.Text) <> "" Then
                    ' Requery also moves the cursor off the EOF position left by the failed Text21
                    ' seek, before the index is switched to NBR.
                    Rs5.Requery()
                    ' Unlike Text21 there is no numeric check for NBR, so any entry that is not
                    ' blank is sought.
                    Rs5.Index = "NBR"
                    ' Seek and the duplicate test use the raw text box value and only the blank
                    ' test trims it. Leading or trailing spaces therefore become part of the key
                    ' and can make an existing number miss.
                    Rs5.Seek(Text22.Text)
                    ' A hit on NBR sets RECN and a PN code, and Text23 to Text25 are then not
                    ' consulted at all.
                    If Rs5.EOF = False Then
                        ' As in every branch, RECN takes ITMREC whichever index found the row,
                        ' because the final fetch seeks only on ITMREC.
                        RECN = Rs5.Fields("ITMREC").Value
                        Rs5.MoveNext()
                        If Rs5.EOF = False Then
                            ' The next row's NBR is compared with the Text22 text as strings. For
                            ' example, two lines that both hold NBR A-100 give PNTWO.
                            If Rs5.Fields("NBR").Value = Text22.Text Then
                                CHK = "PNTWO"
                            Else
                                CHK = "PNHAVE"
                            End If
                            Rs5.MovePrevious()
                        Else
                            ' EOF after MoveNext means there is only one NBR match and it is the
                            ' last row in NBR order.
                            CHK = "PNHAVE"
                        End If
                    Else
                        ' Reached when Text21 missed and the NBR seek also missed. OURNBR from
                        ' Text23 is the next key tried.
                        If Trim(Text23.Text) <> "" Then
                            Rs5.Requery()
                            ' OURNBR keys come from Text23 as typed, just like the NBR key from
                            ' Text22.
                            Rs5.Index = "OURNBR"
                            Rs5.Seek(Text23.Text)
                            If Rs5.EOF = False Then
                                RECN = Rs5.Fields("ITMREC").Value
                                Rs5.MoveNext()
                                If Rs5.EOF = False Then
                                    ' A matching OURNBR on the next row gives ONTWO, which shares
                                    ' the generic duplicate message with the NBR, PINBR and
                                    ' FCTYNBR cases.
                                    If Rs5.Fields("OURNBR").Value = Text23.Text Then
                                        CHK = "ONTWO"
                                    Else
                                        CHK = "ONHAVE"
                                    End If
                                    Rs5.MovePrevious()
                                Else
                                    CHK = "ONHAVE"
                                End If
                            Else
                                ' Reached after Text21, NBR and OURNBR have all missed. PINBR from
                                ' Text24 comes next.
                                If Trim(Text24.Text) <> "" Then
                                    Rs5.Requery()
                                    Rs5.Index = "PINBR"
                                    Rs5.Seek(Text24.Text)
                                    If Rs5.EOF = False Then
                                        RECN = Rs5.Fields("ITMREC").Value
                                        Rs5.MoveNext()
                                        If Rs5.EOF = False Then
                                            ' A PINBR duplicate is coded CN, not PN; the PN prefix
                                            ' belongs to the NBR index.
                                            If Rs5.Fields("PINBR").Value = Text24.Text Then
                                                CHK = "CNTWO"
                                            Else
                                                CHK = "CNHAVE"
                                            End If
                                            Rs5.MovePrevious()
                                        Else
                                            CHK = "CNHAVE"
                                        End If
                                    Else
                                        ' Text25 with the FCTYNBR index is the last key on every
                                        ' path. After it, only NOHAVE remains.
                                        If Trim(Text25.Text) <> "" Then
                                            Rs5.Requery()
                                            Rs5.Index = "FCTYNBR"
                                            Rs5.Seek(Text25.Text)
                                            If Rs5.EOF = False Then
                                                ' An FCTYNBR hit also takes RECN from ITMREC. If the
                                                ' result turns out to be FNTWO, RECN still holds the
                                                ' row the seek landed on, but that row is never
                                                ' displayed.
                                                RECN = Rs5.Fields("ITMREC").Value
                                                Rs5.MoveNext()
                                                If Rs5.EOF = False Then
                                                    If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                        CHK = "FNTWO"
                                                    Else
                                                        CHK = "FNHAVE"
                                                    End If
                                                    Rs5.MovePrevious()
                                                Else
                                                    CHK = "FNHAVE"
                                                End If
                                            Else
                                                ' Every remaining field failed, so nothing is looked
                                                ' up or shown below.
                                                CHK = "NOHAVE"
                                            End If
                                        Else
                                            ' Text25 is blank here. With Text21, NBR, OURNBR and
                                            ' PINBR all missed, the result is NOHAVE.
                                            CHK = "NOHAVE"
                                        End If
                                    End If
                                Else
                                    ' Reached when OURNBR missed and Text24 is blank, so the
                                    ' search jumps straight to FCTYNBR.
                                    If Trim(Text25.Text) <> "" Then
                                        Rs5.Requery()
                                        Rs5.Index = "FCTYNBR"
                                        Rs5.Seek(Text25.Text)
                                        If Rs5.EOF = False Then
                                            RECN = Rs5.Fields("ITMREC").Value
                                            Rs5.MoveNext()
                                            If Rs5.EOF = False Then
                                                If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                    CHK = "FNTWO"
                                                Else
                                                    CHK = "FNHAVE"
                                                End If
                                                Rs5.MovePrevious()
                                            Else
                                                CHK = "FNHAVE"
                                            End If
                                        Else
                                            ' FCTYNBR missed as well, so no key matched on this
                                            ' path.
                                            CHK = "NOHAVE"
                                        End If
                                    Else
                                        CHK = "NOHAVE"
                                    End If
                                End If
                            End If
                        Else
                            ' Reached when NBR missed and Text23 is blank. OURNBR is skipped and
                            ' PINBR is tried.
                            If Trim(Text24.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "PINBR"
                                Rs5.Seek(Text24.Text)
                                If Rs5.EOF = False Then
                                    RECN = Rs5.Fields("ITMREC").Value
                                    Rs5.MoveNext()
                                    If Rs5.EOF = False Then
                                        If Rs5.Fields("PINBR").Value = Text24.Text Then
                                            CHK = "CNTWO"
                                        Else
                                            CHK = "CNHAVE"
                                        End If
                                        Rs5.MovePrevious()
                                    Else
                                        CHK = "CNHAVE"
                                    End If
                                Else
                                    ' PINBR missed after OURNBR was skipped, so FCTYNBR is the
                                    ' last key.
                                    If Trim(Text25.Text) <> "" Then
                                        Rs5.Requery()
                                        Rs5.Index = "FCTYNBR"
                                        Rs5.Seek(Text25.Text)
                                        If Rs5.EOF = False Then
                                            RECN = Rs5.Fields("ITMREC").Value
                                            Rs5.MoveNext()
                                            If Rs5.EOF = False Then
                                                If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                    CHK = "FNTWO"
                                                Else
                                                    CHK = "FNHAVE"
                                                End If
                                                Rs5.MovePrevious()
                                            Else
                                                CHK = "FNHAVE"
                                            End If
                                        Else
                                            CHK = "NOHAVE"
                                        End If
                                    Else
                                        CHK = "NOHAVE"
                                    End If
                                End If
                            Else
                                ' Text23 and Text24 are both blank after the NBR miss, so only
                                ' FCTYNBR is left.
                                If Trim(Text25.Text) <> "" Then
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text)
                                    If Rs5.EOF = False Then
                                        RECN = Rs5.Fields("ITMREC").Value
                                        Rs5.MoveNext()
                                        If Rs5.EOF = False Then
                                            If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                CHK = "FNTWO"
                                            Else
                                                CHK = "FNHAVE"
                                            End If
                                            Rs5.MovePrevious()
                                        Else
                                            CHK = "FNHAVE"
                                        End If
                                    Else
                                        CHK = "NOHAVE"
                                    End If
                                Else
                                    CHK = "NOHAVE"
                                End If
                            End If
                        End If
                    End If
                Else
                    ' Reached when Text21 missed and Text22 is blank. The chain resumes at OURNBR
                    ' without an NBR seek.
                    If Trim(Text23.Text) <> "" Then
                        Rs5.Requery()
                        Rs5.Index = "OURNBR"
                        Rs5.Seek(Text23.Text)
                        If Rs5.EOF = False Then
                            RECN = Rs5.Fields("ITMREC").Value
                            Rs5.MoveNext()
                            If Rs5.EOF = False Then
                                If Rs5.Fields("OURNBR").Value = Text23.Text Then
                                    CHK = "ONTWO"
                                Else
                                    CHK = "ONHAVE"
                                End If
                                Rs5.MovePrevious()
                            Else
                                CHK = "ONHAVE"
                            End If
                        Else
                            ' OURNBR missed and NBR was never tried, so PINBR follows.
                            If Trim(Text24.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "PINBR"
                                Rs5.Seek(Text24.Text)
                                If Rs5.EOF = False Then
                                    RECN = Rs5.Fields("ITMREC").Value
                                    Rs5.MoveNext()
                                    If Rs5.EOF = False Then
                                        If Rs5.Fields("PINBR").Value = Text24.Text Then
                                            CHK = "CNTWO"
                                        Else
                                            CHK = "CNHAVE"
                                        End If
                                        Rs5.MovePrevious()
                                    Else
                                        CHK = "CNHAVE"
                                    End If
                                Else
                                    If Trim(Text25.Text) <> "" Then
                                        Rs5.Requery()
                                        Rs5.Index = "FCTYNBR"
                                        Rs5.Seek(Text25.Text)
                                        If Rs5.EOF = False Then
                                            RECN = Rs5.Fields("ITMREC").Value
                                            Rs5.MoveNext()
                                            If Rs5.EOF = False Then
                                                If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                    CHK = "FNTWO"
                                                Else
                                                    CHK = "FNHAVE"
                                                End If
                                                Rs5.MovePrevious()
                                            Else
                                                CHK = "FNHAVE"
                                            End If
                                        Else
                                            CHK = "NOHAVE"
                                        End If
                                    Else
                                        CHK = "NOHAVE"
                                    End If
                                End If
                            Else
                                ' Text24 is blank after the OURNBR miss, so only FCTYNBR is tried.
                                If Trim(Text25.Text) <> "" Then
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text)
                                    If Rs5.EOF = False Then
                                        RECN = Rs5.Fields("ITMREC").Value
                                        Rs5.MoveNext()
                                        If Rs5.EOF = False Then
                                            If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                CHK = "FNTWO"
                                            Else
                                                CHK = "FNHAVE"
                                            End If
                                            Rs5.MovePrevious()
                                        Else
                                            CHK = "FNHAVE"
                                        End If
                                    Else
                                        CHK = "NOHAVE"
                                    End If
                                Else
                                    CHK = "NOHAVE"
                                End If
                            End If
                        End If
                    Else
                        ' Text22 and Text23 are both blank after the Text21 miss, so PINBR is the
                        ' first text key sought.
                        If Trim(Text24.Text) <> "" Then
                            Rs5.Requery()
                            Rs5.Index = "PINBR"
                            Rs5.Seek(Text24.Text)
                            If Rs5.EOF = False Then
                                RECN = Rs5.Fields("ITMREC").Value
                                Rs5.MoveNext()
                                If Rs5.EOF = False Then
                                    If Rs5.Fields("PINBR").Value = Text24.Text Then
                                        CHK = "CNTWO"
                                    Else
                                        CHK = "CNHAVE"
                                    End If
                                    Rs5.MovePrevious()
                                Else
                                    CHK = "CNHAVE"
                                End If
                            Else
                                If Trim(Text25.Text) <> "" Then
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text)
                                    If Rs5.EOF = False Then
                                        RECN = Rs5.Fields("ITMREC").Value
                                        Rs5.MoveNext()
                                        If Rs5.EOF = False Then
                                            If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                CHK = "FNTWO"
                                            Else
                                                CHK = "FNHAVE"
                                            End If
                                            Rs5.MovePrevious()
                                        Else
                                            CHK = "FNHAVE"
                                        End If
                                    Else
                                        CHK = "NOHAVE"
                                    End If
                                Else
                                    CHK = "NOHAVE"
                                End If
                            End If
                        Else
                            ' Text25 is the only text key filled in. A failed Text21 is therefore
                            ' followed by a single FCTYNBR seek.
                            If Trim(Text25.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "FCTYNBR"
                                Rs5.Seek(Text25.Text)
                                If Rs5.EOF = False Then
                                    RECN = Rs5.Fields("ITMREC").Value
                                    Rs5.MoveNext()
                                    If Rs5.EOF = False Then
                                        If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                            CHK = "FNTWO"
                                        Else
                                            CHK = "FNHAVE"
                                        End If
                                        Rs5.MovePrevious()
                                    Else
                                        CHK = "FNHAVE"
                                    End If
                                Else
                                    CHK = "NOHAVE"
                                End If
                            Else
                                ' Text21 missed and all four text boxes are blank, so nothing more
                                ' is sought and CHK becomes NOHAVE.
                                CHK = "NOHAVE"
                            End If
                        End If
                    End If
                End If
            End If
        Else
            ' Text21 is blank or not numeric, so the chain starts directly at NBR.
            If Trim(Text22.Text) <> "" Then
                ' No seek has run yet in this branch, so this Requery is the first one of the call
                ' when Text21 could not be used.
                Rs5.Requery()
                Rs5.Index = "NBR"
                Rs5.Seek(Text22.Text)
                If Rs5.EOF = False Then
                    ' A hit on NBR here leads to the same PN codes as in the branch where Text21
                    ' was tried and missed.
                    RECN = Rs5.Fields("ITMREC").Value
                    Rs5.MoveNext()
                    If Rs5.EOF = False Then
                        If Rs5.Fields("NBR").Value = Text22.Text Then
                            CHK = "PNTWO"
                        Else
                            CHK = "PNHAVE"
                        End If
                        Rs5.MovePrevious()
                    Else
                        CHK = "PNHAVE"
                    End If
                Else
                    ' NBR missed while Text21 was unusable. OURNBR is tried next.
                    If Trim(Text23.Text) <> "" Then
                        Rs5.Requery()
                        Rs5.Index = "OURNBR"
                        Rs5.Seek(Text23.Text)
                        If Rs5.EOF = False Then
                            RECN = Rs5.Fields("ITMREC").Value
                            Rs5.MoveNext()
                            If Rs5.EOF = False Then
                                If Rs5.Fields("OURNBR").Value = Text23.Text Then
                                    CHK = "ONTWO"
                                Else
                                    CHK = "ONHAVE"
                                End If
                                Rs5.MovePrevious()
                            Else
                                CHK = "ONHAVE"
                            End If
                        Else
                            ' NBR and OURNBR have both missed, so PINBR is next.
                            If Trim(Text24.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "PINBR"
                                Rs5.Seek(Text24.Text)
                                If Rs5.EOF = False Then
                                    RECN = Rs5.Fields("ITMREC").Value
                                    Rs5.MoveNext()
                                    If Rs5.EOF = False Then
                                        If Rs5.Fields("PINBR").Value = Text24.Text Then
                                            CHK = "CNTWO"
                                        Else
                                            CHK = "CNHAVE"
                                        End If
                                        Rs5.MovePrevious()
                                    Else
                                        CHK = "CNHAVE"
                                    End If
                                Else
                                    ' Three text keys have missed, so FCTYNBR is the last chance
                                    ' before NOHAVE.
                                    If Trim(Text25.Text) <> "" Then
                                        Rs5.Requery()
                                        Rs5.Index = "FCTYNBR"
                                        Rs5.Seek(Text25.Text)
                                        If Rs5.EOF = False Then
                                            RECN = Rs5.Fields("ITMREC").Value
                                            Rs5.MoveNext()
                                            If Rs5.EOF = False Then
                                                If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                    CHK = "FNTWO"
                                                Else
                                                    CHK = "FNHAVE"
                                                End If
                                                Rs5.MovePrevious()
                                            Else
                                                CHK = "FNHAVE"
                                            End If
                                        Else
                                            CHK = "NOHAVE"
                                        End If
                                    Else
                                        ' Text25 is blank after three misses, which leaves NOHAVE.
                                        CHK = "NOHAVE"
                                    End If
                                End If
                            Else
                                ' Text24 is blank after the OURNBR miss, so FCTYNBR follows
                                ' directly.
                                If Trim(Text25.Text) <> "" Then
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text)
                                    If Rs5.EOF = False Then
                                        RECN = Rs5.Fields("ITMREC").Value
                                        Rs5.MoveNext()
                                        If Rs5.EOF = False Then
                                            If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                CHK = "FNTWO"
                                            Else
                                                CHK = "FNHAVE"
                                            End If
                                            Rs5.MovePrevious()
                                        Else
                                            CHK = "FNHAVE"
                                        End If
                                    Else
                                        CHK = "NOHAVE"
                                    End If
                                Else
                                    CHK = "NOHAVE"
                                End If
                            End If
                        End If
                    Else
                        ' NBR missed and Text23 is blank, so the chain resumes at PINBR.
                        If Trim(Text24.Text) <> "" Then
                            Rs5.Requery()
                            Rs5.Index = "PINBR"
                            Rs5.Seek(Text24.Text)
                            If Rs5.EOF = False Then
                                RECN = Rs5.Fields("ITMREC").Value
                                Rs5.MoveNext()
                                If Rs5.EOF = False Then
                                    If Rs5.Fields("PINBR").Value = Text24.Text Then
                                        CHK = "CNTWO"
                                    Else
                                        CHK = "CNHAVE"
                                    End If
                                    Rs5.MovePrevious()
                                Else
                                    CHK = "CNHAVE"
                                End If
                            Else
                                If Trim(Text25.Text) <> "" Then
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text)
                                    If Rs5.EOF = False Then
                                        RECN = Rs5.Fields("ITMREC").Value
                                        Rs5.MoveNext()
                                        If Rs5.EOF = False Then
                                            If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                CHK = "FNTWO"
                                            Else
                                                CHK = "FNHAVE"
                                            End If
                                            Rs5.MovePrevious()
                                        Else
                                            CHK = "FNHAVE"
                                        End If
                                    Else
                                        CHK = "NOHAVE"
                                    End If
                                Else
                                    CHK = "NOHAVE"
                                End If
                            End If
                        Else
                            ' NBR missed and both Text23 and Text24 are blank, so only FCTYNBR
                            ' remains.
                            If Trim(Text25.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "FCTYNBR"
                                Rs5.Seek(Text25.Text)
                                If Rs5.EOF = False Then
                                    RECN = Rs5.Fields("ITMREC").Value
                                    Rs5.MoveNext()
                                    If Rs5.EOF = False Then
                                        If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                            CHK = "FNTWO"
                                        Else
                                            CHK = "FNHAVE"
                                        End If
                                        Rs5.MovePrevious()
                                    Else
                                        CHK = "FNHAVE"
                                    End If
                                Else
                                    CHK = "NOHAVE"
                                End If
                            Else
                                CHK = "NOHAVE"
                            End If
                        End If
                    End If
                End If
            Else
                ' Text21 is unusable and Text22 is blank, so OURNBR is the first key sought.
                If Trim(Text23.Text) <> "" Then
                    Rs5.Requery()
                    Rs5.Index = "OURNBR"
                    Rs5.Seek(Text23.Text)
                    If Rs5.EOF = False Then
                        RECN = Rs5.Fields("ITMREC").Value
                        Rs5.MoveNext()
                        If Rs5.EOF = False Then
                            If Rs5.Fields("OURNBR").Value = Text23.Text Then
                                CHK = "ONTWO"
                            Else
                                CHK = "ONHAVE"
                            End If
                            Rs5.MovePrevious()
                        Else
                            CHK = "ONHAVE"
                        End If
                    Else
                        ' OURNBR missed as the first key sought, so PINBR comes next.
                        If Trim(Text24.Text) <> "" Then
                            Rs5.Requery()
                            Rs5.Index = "PINBR"
                            Rs5.Seek(Text24.Text)
                            If Rs5.EOF = False Then
                                RECN = Rs5.Fields("ITMREC").Value
                                Rs5.MoveNext()
                                If Rs5.EOF = False Then
                                    If Rs5.Fields("PINBR").Value = Text24.Text Then
                                        CHK = "CNTWO"
                                    Else
                                        CHK = "CNHAVE"
                                    End If
                                    Rs5.MovePrevious()
                                Else
                                    CHK = "CNHAVE"
                                End If
                            Else
                                If Trim(Text25.Text) <> "" Then
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text)
                                    If Rs5.EOF = False Then
                                        RECN = Rs5.Fields("ITMREC").Value
                                        Rs5.MoveNext()
                                        If Rs5.EOF = False Then
                                            If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                                CHK = "FNTWO"
                                            Else
                                                CHK = "FNHAVE"
                                            End If
                                            Rs5.MovePrevious()
                                        Else
                                            CHK = "FNHAVE"
                                        End If
                                    Else
                                        CHK = "NOHAVE"
                                    End If
                                Else
                                    CHK = "NOHAVE"
                                End If
                            End If
                        Else
                            ' Text24 is blank after the OURNBR miss, so FCTYNBR is tried directly.
                            If Trim(Text25.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "FCTYNBR"
                                Rs5.Seek(Text25.Text)
                                If Rs5.EOF = False Then
                                    RECN = Rs5.Fields("ITMREC").Value
                                    Rs5.MoveNext()
                                    If Rs5.EOF = False Then
                                        If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                            CHK = "FNTWO"
                                        Else
                                            CHK = "FNHAVE"
                                        End If
                                        Rs5.MovePrevious()
                                    Else
                                        CHK = "FNHAVE"
                                    End If
                                Else
                                    CHK = "NOHAVE"
                                End If
                            Else
                                CHK = "NOHAVE"
                            End If
                        End If
                    End If
                Else
                    ' Text21 is unusable and Text22 and Text23 are blank, so PINBR is the first
                    ' key sought.
                    If Trim(Text24.Text) <> "" Then
                        Rs5.Requery()
                        Rs5.Index = "PINBR"
                        Rs5.Seek(Text24.Text)
                        If Rs5.EOF = False Then
                            RECN = Rs5.Fields("ITMREC").Value
                            Rs5.MoveNext()
                            If Rs5.EOF = False Then
                                If Rs5.Fields("PINBR").Value = Text24.Text Then
                                    CHK = "CNTWO"
                                Else
                                    CHK = "CNHAVE"
                                End If
                                Rs5.MovePrevious()
                            Else
                                CHK = "CNHAVE"
                            End If
                        Else
                            If Trim(Text25.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "FCTYNBR"
                                Rs5.Seek(Text25.Text)
                                If Rs5.EOF = False Then
                                    RECN = Rs5.Fields("ITMREC").Value
                                    Rs5.MoveNext()
                                    If Rs5.EOF = False Then
                                        If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                            CHK = "FNTWO"
                                        Else
                                            CHK = "FNHAVE"
                                        End If
                                        Rs5.MovePrevious()
                                    Else
                                        CHK = "FNHAVE"
                                    End If
                                Else
                                    CHK = "NOHAVE"
                                End If
                            Else
                                CHK = "NOHAVE"
                            End If
                        End If
                    Else
                        ' Only Text25 can still supply a key here. The single FCTYNBR seek decides
                        ' between an FN code and NOHAVE.
                        If Trim(Text25.Text) <> "" Then
                            Rs5.Requery()
                            Rs5.Index = "FCTYNBR"
                            Rs5.Seek(Text25.Text)
                            If Rs5.EOF = False Then
                                RECN = Rs5.Fields("ITMREC").Value
                                Rs5.MoveNext()
                                If Rs5.EOF = False Then
                                    If Rs5.Fields("FCTYNBR").Value = Text25.Text Then
                                        CHK = "FNTWO"
                                    Else
                                        CHK = "FNHAVE"
                                    End If
                                    Rs5.MovePrevious()
                                Else
                                    CHK = "FNHAVE"
                                End If
                            Else
                                CHK = "NOHAVE"
                            End If
                        Else
                            ' Every reference field is blank or unusable, so nothing is sought.
                            ' Because CHK is NOHAVE, the routine ends without showing anything.
                            CHK = "NOHAVE"
                        End If
                    End If
                End If
            End If
        End If
        ' A duplicate on CSREC, ITMREC, NBR, OURNBR, PINBR or FCTYNBR stops here with a message
        ' and a call to PiNbrChs, and no quantities are shown.
        If CHK = "CSTWO" Or CHK = "RCTWO" Or CHK = "PNTWO" Or CHK = "ONTWO" Or CHK = "CNTWO" Or CHK = "FNTWO" Then
            ' CSREC and ITMREC duplicates come from Text21 and get their own messages. The four
            ' text-key duplicates share one message.
            If CHK = "RCTWO" Or CHK = "CSTWO" Then
                If CHK = "RCTWO" Then
                    ' A duplicate ITMREC is treated as a data error: the message says packing must
                    ' stop and the programmer must be contacted.
                    MsgBox("此訂單有兩筆以上的資料訂單筆號相同, 裝箱單作業必須停止 !! 請連絡程式設計人 !!!")
                End If
                ' The CSTWO message says that customer original sequence numbers repeat in this
                ' order and that the P/I line number must be entered to find the right line.
                If CHK = "CSTWO" Then
                    MsgBox("此訂單有兩筆以上的資料客戶原始序號相同, 一定要輸入P/I的第幾筆才能正確找到 !!!")
                End If
                ' PiNbrChs runs after either message, just as it does for the text-key duplicates
                ' and for an empty order.
                Call PiNbrChs()
            Else
                ' For the other keys the message asks the user to enter which line is meant so the
                ' lookup can be narrowed.
                MsgBox("此訂單有兩筆以上的資料原廠編號....相同, 一定要輸入第幾筆才能正確找到 !!!")
                ' Nothing after this point runs for a duplicate. RECN from the first match stays
                ' set, but that row is never displayed.
                Call PiNbrChs()
            End If
        Else
            ' Any code other than NOHAVE and the six TWO codes in the test above reaches here,
            ' with RECN holding the ITMREC of the row to show.
            If CHK <> "NOHAVE" Then
                ' Both counts are reset only on this path. After a NOHAVE or duplicate result they
                ' keep the values from an earlier call.
                BoxQty = 0 '有⾜Qty(件數足箱時)
                ' ModQty stays 0 when nothing remains or QNTY is not positive, because the split
                ' below is then skipped.
                ModQty = 0 '不⾜Qty(件數不⾜⼀箱時)
                ' After the lookup the cursor may be at EOF or on another index, so the row is
                ' found again by ITMREC.
                Rs5.Requery()
                ' The ITMREC index is set after Requery, in the same order used for every seek in
                ' the chain.
                Rs5.Index = "ITMREC"
                ' RECN came from the ITMREC column, so this seek lands on the row the chain
                ' matched. For example, a CSREC hit on a row with ITMREC 7 is fetched here by 7.
                Rs5.Seek(CDbl(RECN))
                ' Null fields are replaced in the stored row, not only in memory, and each change
                ' is written with Update. Fields of type 202 (adVarWChar) get an empty string and
                ' every other type gets 0, including other text types. This stops Trim and the
                ' quantity arithmetic below from failing on DBNull.
                For RC1 As Integer = 0 To Rs5.Fields.Count - 1
                    ' The loop runs to Fields.Count - 1, so it covers every column of the row,
                    ' whatever the table holds.
                    If IsDBNull(Rs5.Fields(RC1).Value) = True Then
                        If Rs5.Fields(RC1).Type = 202 Then
                            Rs5.Fields(RC1).Value = ""
                        Else
                            Rs5.Fields(RC1).Value = 0
                        End If
                        ' Update runs once per null field inside the loop. A row with three null
                        ' fields is therefore written three times, and a row with none is not
                        ' written at all.
                        Rs5.Update()
                    End If
                Next
                ' CFTCBM "2" gives MainItemMea "2"; any other value, including a blank left by the
                ' null cleanup, gives "1".
                If Trim(Rs5.Fields("CFTCBM").Value) = "2" Then
                    ' MainItemMea is set only here, and only for a row that was found and is
                    ' unambiguous.
                    MainItemMea = "2"
                Else
                    MainItemMea = "1"
                End If
                ' LblExp18 is shown for every found and unambiguous row, whether or not any
                ' quantity remains.
                LblExp18.Visible = True
                ' ForeColor is changed only for TutorStatus Y or X; otherwise the label keeps its
                ' current colour.
                If TutorStatus = "Y" Or TutorStatus = "X" Then
                    LblExp18.ForeColor = Color.Red
                End If
                ' LblExp18 takes Text26's top edge, so the two share a row on the form.
                LblExp18.Top = Text26.Top
                ' Left and Width scale by ScrRate2 and Height by ScrRate, so these constants are
                ' unscaled layout units. The label sits level with Text26.
                LblExp18.Left = ScrRate2 * 5200
                ' Height scales with the vertical rate ScrRate and is sized for the three text
                ' lines joined by vbCrLf.
                LblExp18.Height = ScrRate * 900
                LblExp18.Width = ScrRate2 * 2500
                LblExp18.BorderStyle = BorderStyle.FixedSingle
                ' Format "######0" shows a whole number with at least one digit. Example: QTY 250
                ' and TSHQTY 40 show 250, 40 and 210 available.
                LblExp18.Text = "此項訂貨   " & Format(Rs5.Fields("QTY").Value, "######0") & vbCrLf & "已經出了   " & Format(Rs5.Fields("TSHQTY").Value, "######0") & vbCrLf & "可出數量 = " & Format((Rs5.Fields("QTY").Value - Rs5.Fields("TSHQTY").Value), "######0")

                ' When nothing remains (zero, or negative after over-shipping), Label28 is shown
                ' instead of the carton split.
                If (Rs5.Fields("QTY").Value - Rs5.Fields("TSHQTY").Value) > 0 Then
                    ' QNTY is the pieces per carton. A zero or negative value skips the split
                    ' entirely, which avoids dividing by zero and leaves Text26, Text27 and
                    ' Label29 as they were.
                    If (Rs5.Fields("QNTY").Value) > 0 Then
                        ' Example: 210 remaining with QNTY 24 gives BoxQty 8 (192 pieces) and
                        ' ModQty 18.
                        ModQty = (Rs5.Fields("QTY").Value - Rs5.Fields("TSHQTY").Value) Mod Rs5.Fields("QNTY").Value
                        ' Int rounds down, and both operands are positive here, so this is plain
                        ' whole-carton division. For example, 210 / 24 = 8.75 gives 8.
                        BoxQty = Int((Rs5.Fields("QTY").Value - Rs5.Fields("TSHQTY").Value) / Rs5.Fields("QNTY").Value)
                        ' When fewer pieces are left than one carton holds, BoxQty is 0 and Text26
                        ' and Text27 keep their previous values; only ModQty is reported.
                        If BoxQty > 0 Then
                            ' BoxQty goes into the text box as its digits, for example 8.
                            Text26.Text = BoxQty
                            ' Text27 gets the carton size from QNTY, so together the two boxes
                            ' describe BoxQty cartons of QNTY pieces each.
                            Text27.Text = Rs5.Fields("QNTY").Value '⼀箱幾件QNTY
                        End If
                        ' ModQty is a remainder, so it is zero exactly when the remaining quantity
                        ' is a whole multiple of QNTY.
                        If ModQty > 0 Then
                            Label29.Visible = True
                            Label29.ForeColor = Color.Red
                            ' Label29 is placed just right of Text27 and one scaled row below
                            ' Label26.
                            Label29.Left = Text27.Left + Text27.Width
                            ' The vertical offset uses ScrRate like the height. With ScrRate 1 the
                            ' label sits 300 units below Label26 and is 300 high.
                            Label29.Top = Label26.Top + ScrRate * 300
                            Label29.Height = ScrRate * 300
                            ' The width of 1500 is scaled horizontally by ScrRate2, like the other
                            ' horizontal sizes set in this routine.
                            Label29.Width = ScrRate2 * 1500
                            ' In the example of 210 remaining with QNTY 24, the text reports 18
                            ' pieces that do not fill a whole carton.
                            Label29.Text = "此項還有 " & ModQty & " 不足整箱"
                        Else
                            ' The label is hidden when the remainder is zero. For example, 240
                            ' remaining with QNTY 24 gives 10 full cartons and no loose pieces.
                            Label29.Visible = False
                        End If
                    End If
                Else
                    ' This routine only ever makes Label28 visible. In this branch Label29, Text26
                    ' and Text27 are left as they were.
                    Label28.Visible = True
                    Label28.ForeColor = Color.Red
                    ' The message says the line is fully shipped and asks the user to pick another
                    ' item.
                    Label28.Text = "此項已經全部出完了, 請換別項 !!"
                End If
            End If
        End If
    End Sub
End Class
