' Looks up one order line in the ADO recordset Rs5 by trying the item keys typed on the form one
' after another with indexed Seek calls. It records the outcome in the shared string CHK and the
' line's ITMREC in RECN. A duplicate key or no match ends in PiNbrChs. A single match is sought
' again by ITMREC, has its null fields replaced and saved, and drives the proposed carton,
' quantity, weight and volume boxes; that row also gets PSHQTY written from the BQ slot whose PK
' slot equals PKNO. The labels are then refreshed from the row and from shared totals, and
' PkItemInput is called last. Rs5 must be open when the method is entered, and every Seek is
' preceded by Requery and an Index assignment.
Imports ADODB

Partial Public Class ExpPkTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Finds the order line for the order in Text20 from whichever item key the user typed. It
    ''' proposes carton numbers, quantity, weights and volume, writes PSHQTY back to the line, and
    ''' refreshes the item and shipment labels. Duplicate or missing matches hand over to PiNbrChs.
    ''' </summary>
    Public Sub PiItemFind()
        ' PINO is trimmed before it is compared with OPINO, so "A123 " and "A123" count as the
        ' same order and do not force a reopen; the messages below also show this trimmed value.
        PINO = Trim(Text20.Text)
        ' Rs5 is reopened only when the order number or the directory differs from the stored
        ' OPINO and OPIDIR. Otherwise the open recordset is reused, so each search below starts
        ' with Requery to reread it.
        If OPINO <> PINO Or DEPTDIR <> OPIDIR Then
            ' Close on an ADO recordset that is already closed raises an error, so Rs5 must be
            ' open whenever this branch runs.
            Rs5.Close()  '確定已關閉才再 Open
            ' Conn5 is closed too, except when GoVer is "LOCAL" or "AZURE"; in those modes it
            ' stays open and only the recordset is closed.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                Conn5.Close()
            End If
            OPIDIR = DEPTDIR
            OPINO = PINO
            ' OPIDIR ends up as DEPTDIR with "OPERATE\PI-FILE\" appended, replacing the value set
            ' two statements earlier; no separator is inserted, so DEPTDIR is joined to the
            ' subfolder text exactly as it stands.
            OPIDIR = DEPTDIR & "OPERATE\PI-FILE\"
            ' Both stored values are updated before CallPiFileOnly is called, and the RecordCount
            ' test that follows reads Rs5 straight away, so Rs5 has to be open again when this
            ' call returns.
            Call CallPiFileOnly()
        End If
        ' An empty order shows a message, calls PiNbrChs and returns here, so the searches below
        ' do not run.
        If Rs5.RecordCount = 0 Then
            ' The message names the trimmed order number held in PINO.
            MsgBox("訂單 " & PINO & " 沒有任何一筆資料 !!")
            Call PiNbrChs()
            ' Leaving here keeps CHK, RECN and every text box and label as an earlier call left
            ' them, and nothing on the order line is written.
            Exit Sub
        End If
        ' The search order is fixed: the number in Text21, then NBR (Text22), OURNBR (Text23),
        ' PINBR (Text24) and FCTYNBR (Text25). A box is tried only when it is non-blank. A later
        ' box is tried only when every earlier one is blank or finds nothing, so the first hit
        ' wins even if a later box names another line. CHK records which key matched: RC, CS, PN,
        ' ON, CN or FN. TWO means a duplicate key, HAVE a single hit, and NOHAVE that nothing
        ' matched.
        If Trim(Text21.Text) <> "" And IsNumeric(Text21.Text) Then  '有客戶原始序號 
            ' Requery rereads the rows from the source, so values saved by Update in an earlier
            ' call are seen, and it repositions the cursor before the Index is switched and Seek
            ' runs.
            Rs5.Requery()
            ' ItmOrCsRec decides whether Text21 is read as the customer's own sequence (CSREC) or
            ' the order line number (ITMREC).
            If ItmOrCsRec = "CSREC" Then  '依客序找
                ' Index has to name an index of the recordset before Seek is called, and Seek
                ' compares its key against that index only.
                Rs5.Index = "CSREC"
            Else    '以訂單序號找
                Rs5.Index = "ITMREC"
            End If
            ' IsNumeric has already accepted the text, so CDbl converts it; for example " 12 "
            ' seeks the key 12, and "12.0" seeks the same key.
            Rs5.Seek(CDbl(Text21.Text), SeekEnum.adSeekFirstEQ)
            ' When Seek finds no row it leaves the cursor at EOF, so EOF False means at least one
            ' row carries the key, and EOF True drops into the NBR chain below.
            If Rs5.EOF = False Then
                ' This repeats the ItmOrCsRec test made before the Seek, so the code chosen here
                ' matches the index that was searched.
                If ItmOrCsRec = "CSREC" Then   '是以客序查 
                    ' RECN always takes ITMREC, whichever index found the row, because the fill-in
                    ' step below seeks the line again by ITMREC alone.
                    RECN = Rs5.Fields("ITMREC").Value
                    Rs5.MoveNext()
                    ' The duplicate test relies on Seek leaving the cursor on the first row of the
                    ' key in index order, so any other row with the same key sits directly after
                    ' it. MoveNext looks at that row and MovePrevious returns to the match. If
                    ' MoveNext reaches EOF, the match is the last row and counts as a single hit.
                    If Rs5.EOF = False Then   '有同 客序的下筆
                        ' CSREC is compared as a number with the same CDbl value used for the
                        ' Seek.
                        If Rs5.Fields("CSREC").Value = CDbl(Text21.Text) Then
                            ' For example, with two lines both carrying CSREC 5, Seek lands on the
                            ' first, the next row also has 5 and CHK becomes CSTWO; if the next
                            ' row carries 6 instead, the key is unique and CHK is CSHAVE.
                            CHK = "CSTWO"
                        Else
                            CHK = "CSHAVE"
                        End If
                        ' MovePrevious brings the cursor back to the first matching row in CSREC
                        ' order, the row whose ITMREC is already held in RECN.
                        Rs5.MovePrevious()
                    Else
                        ' MoveNext ran past the last row, so no later row in CSREC order can share
                        ' the key.
                        CHK = "CSHAVE"
                    End If
                Else
                    ' In ITMREC mode the sought key and RECN come from the same field, so RECN
                    ' holds the number typed, whatever its formatting in the box, such as "7.0"
                    ' against 7.
                    RECN = Rs5.Fields("ITMREC").Value   '確定有此客戶原始序號 再往下跳看看是不是有相同
                    ' MoveNext follows ITMREC index order, so the row after the match is the only
                    ' place another row with the same ITMREC can be.
                    Rs5.MoveNext()
                    If Rs5.EOF = False Then
                        ' For example, Text21 "3" with two rows holding ITMREC 3 gives RCTWO,
                        ' which is later reported with its own message instead of being filled in;
                        ' a following row with ITMREC 4 gives RCHAVE.
                        If Rs5.Fields("ITMREC").Value = CDbl(Text21.Text) Then
                            CHK = "RCTWO"
                        Else
                            CHK = "RCHAVE"
                        End If
                        ' The cursor returns to the first row with this ITMREC before the outcome
                        ' is acted on.
                        Rs5.MovePrevious()
                    Else
                        ' The matched row is last in ITMREC order, so it is a single hit.
                        CHK = "RCHAVE"
                    End If
                End If
            Else
                '-1.用原廠 
                If Trim(Text22.Text) <> "" Then
                    ' Text21 found nothing, so the same NBR, OURNBR, PINBR, FCTYNBR chain runs as
                    ' when Text21 is blank.
                    Rs5.Requery()
                    ' Each step sets its own index, because the Seek before it either used another
                    ' index or left the cursor at EOF.
                    Rs5.Index = "NBR"
                    ' Seek takes the raw Text22 text, not the trimmed text tested above, so
                    ' surrounding spaces form part of the key.
                    Rs5.Seek(Text22.Text, SeekEnum.adSeekFirstEQ)
                    ' A hit on NBR ends the chain here: OURNBR, PINBR and FCTYNBR are not tried,
                    ' even when their boxes hold text.
                    If Rs5.EOF = False Then
                        ' RECN holds the line's ITMREC, not the NBR text, because the fill-in step
                        ' seeks by ITMREC alone.
                        RECN = Rs5.Fields("ITMREC").Value
                        Rs5.MoveNext()
                        If Rs5.EOF = False Then   '有同 原廠編號的 下筆
                            ' The neighbour is compared with the untrimmed Text22 text, the same
                            ' string the Seek used, so the duplicate test and the search agree on
                            ' the key.
                            If Rs5.Fields("NBR").Value = Text22.Text Then
                                CHK = "PNTWO"
                            Else
                                CHK = "PNHAVE"
                            End If
                            Rs5.MovePrevious()
                        Else
                            ' The matched row is the last one in NBR order, so it counts as a
                            ' single hit.
                            CHK = "PNHAVE"
                        End If
                    Else
                        ' OURNBR is tried only when NBR found nothing and Text23 holds more than
                        ' spaces; a blank Text23 passes on to the PINBR step further down.
                        If Trim(Text23.Text) <> "" Then
                            ' The failed NBR Seek left the cursor at EOF, so the recordset is
                            ' requeried before the next index is chosen.
                            Rs5.Requery()
                            Rs5.Index = "OURNBR"
                            ' Like NBR, OURNBR is sought with the raw box text, spaces included.
                            Rs5.Seek(Text23.Text, SeekEnum.adSeekFirstEQ)
                            If Rs5.EOF = False Then
                                RECN = Rs5.Fields("ITMREC").Value
                                Rs5.MoveNext()
                                If Rs5.EOF = False Then
                                    ' A second row with the same OURNBR right after the match
                                    ' gives ONTWO, which is handled with the shared duplicate
                                    ' message.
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
                                ' This PINBR step is reached only after NBR and OURNBR were both
                                ' filled in and both found nothing.
                                If Trim(Text24.Text) <> "" Then
                                    Rs5.Requery()
                                    Rs5.Index = "PINBR"
                                    Rs5.Seek(Text24.Text, SeekEnum.adSeekFirstEQ)
                                    If Rs5.EOF = False Then
                                        ' Whichever key matches, RECN always takes ITMREC from the
                                        ' matched row.
                                        RECN = Rs5.Fields("ITMREC").Value
                                        Rs5.MoveNext()
                                        If Rs5.EOF = False Then
                                            ' PINBR duplicates are coded CNTWO and single hits
                                            ' CNHAVE.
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
                                        ' PINBR found nothing, and FCTYNBR is the last key tried.
                                        If Trim(Text25.Text) <> "" Then
                                            Rs5.Requery()
                                            Rs5.Index = "FCTYNBR"
                                            Rs5.Seek(Text25.Text, SeekEnum.adSeekFirstEQ)
                                            If Rs5.EOF = False Then
                                                ' A match on FCTYNBR, the last key, still stores
                                                ' ITMREC in RECN for the fill-in step.
                                                RECN = Rs5.Fields("ITMREC").Value
                                                Rs5.MoveNext()
                                                If Rs5.EOF = False Then
                                                    ' FCTYNBR duplicates are coded FNTWO and single hits
                                                    ' FNHAVE.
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
                                                ' No key matched; NOHAVE sends the user to PiNbrChs
                                                ' below.
                                                CHK = "NOHAVE"
                                            End If
                                        Else
                                            ' Every box that was filled found nothing and Text25
                                            ' is blank, so the chain ends with NOHAVE.
                                            CHK = "NOHAVE"
                                        End If
                                    End If
                                Else
                                    ' Text24 is blank, so the chain goes straight to FCTYNBR.
                                    If Trim(Text25.Text) <> "" Then
                                        ' Reached when NBR and OURNBR both failed and Text24 was
                                        ' blank, so FCTYNBR is the only key left.
                                        Rs5.Requery()
                                        Rs5.Index = "FCTYNBR"
                                        Rs5.Seek(Text25.Text, SeekEnum.adSeekFirstEQ)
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
                                            ' FCTYNBR found nothing either, so no key matched.
                                            CHK = "NOHAVE"
                                        End If
                                    Else
                                        ' No further box holds a key, so the search ends without a
                                        ' match.
                                        CHK = "NOHAVE"
                                    End If
                                End If
                            End If
                        Else
                            ' Text23 is blank, so the chain moves on to PINBR.
                            If Trim(Text24.Text) <> "" Then
                                ' Reached when NBR found nothing and Text23 was blank, so PINBR is
                                ' the next key tried.
                                Rs5.Requery()
                                Rs5.Index = "PINBR"
                                Rs5.Seek(Text24.Text, SeekEnum.adSeekFirstEQ)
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
                                    ' PINBR found nothing, so FCTYNBR is tried as the last key.
                                    If Trim(Text25.Text) <> "" Then
                                        Rs5.Requery()
                                        Rs5.Index = "FCTYNBR"
                                        Rs5.Seek(Text25.Text, SeekEnum.adSeekFirstEQ)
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
                                            ' Neither PINBR nor FCTYNBR matched, so CHK is NOHAVE.
                                            CHK = "NOHAVE"
                                        End If
                                    Else
                                        CHK = "NOHAVE"
                                    End If
                                End If
                            Else
                                ' With Text23 and Text24 both blank after a failed NBR search,
                                ' FCTYNBR is the only key left.
                                If Trim(Text25.Text) <> "" Then
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text, SeekEnum.adSeekFirstEQ)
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
                                    ' Text25 is blank as well, so nothing else can be searched.
                                    CHK = "NOHAVE"
                                End If
                            End If
                        End If
                    End If
                Else
                    ' 2.用 公司編號 
                    If Trim(Text23.Text) <> "" Then
                        ' Text22 is blank, so the chain starts at OURNBR.
                        Rs5.Requery()
                        ' OURNBR starts this chain because the numeric search found nothing and
                        ' Text22 was blank.
                        Rs5.Index = "OURNBR"
                        Rs5.Seek(Text23.Text, SeekEnum.adSeekFirstEQ)
                        ' A hit on OURNBR stops the chain, so PINBR and FCTYNBR are not tried.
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
                            ' Reached when OURNBR was filled in but found nothing.
                            If Trim(Text24.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "PINBR"
                                Rs5.Seek(Text24.Text, SeekEnum.adSeekFirstEQ)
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
                                    ' This is the last step of the chain, so a miss here or a
                                    ' blank Text25 gives NOHAVE.
                                    If Trim(Text25.Text) <> "" Then
                                        Rs5.Requery()
                                        Rs5.Index = "FCTYNBR"
                                        Rs5.Seek(Text25.Text, SeekEnum.adSeekFirstEQ)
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
                                ' Text24 is blank too, so only FCTYNBR remains.
                                If Trim(Text25.Text) <> "" Then
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text, SeekEnum.adSeekFirstEQ)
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
                                    ' Text23, Text24 and Text25 are all blank here, leaving
                                    ' nothing to search.
                                    CHK = "NOHAVE"
                                End If
                            End If
                        End If
                    Else
                        ' 3.用 客戶編號
                        If Trim(Text24.Text) <> "" Then
                            ' Text22 and Text23 are both blank, so the chain starts at PINBR.
                            Rs5.Requery()
                            ' PINBR leads this chain because Text22 and Text23 are both blank.
                            Rs5.Index = "PINBR"
                            Rs5.Seek(Text24.Text, SeekEnum.adSeekFirstEQ)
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
                                ' PINBR failed, so FCTYNBR is the fallback.
                                If Trim(Text25.Text) <> "" Then
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text, SeekEnum.adSeekFirstEQ)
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
                                    ' PINBR missed and Text25 is blank, so no key matched.
                                    CHK = "NOHAVE"
                                End If
                            End If
                        Else
                            ' Only Text25 can still hold a key, so FCTYNBR is the single search.
                            If Trim(Text25.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "FCTYNBR"
                                Rs5.Seek(Text25.Text, SeekEnum.adSeekFirstEQ)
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
                                ' Every key box from Text22 to Text25 is blank, so the miss on
                                ' Text21 leaves NOHAVE.
                                CHK = "NOHAVE"
                            End If
                        End If
                    End If
                End If
            End If
        Else    '客戶原始序號沒有輸入
            ' With Text21 blank or not a number, the chain starts at NBR.
            If Trim(Text22.Text) <> "" Then
                ' The chain below mirrors, step for step, the one used after a failed Text21
                ' search.
                Rs5.Requery()
                Rs5.Index = "NBR"
                Rs5.Seek(Text22.Text, SeekEnum.adSeekFirstEQ)
                ' The first key box holding text decides the search, and a hit on NBR stops the
                ' chain before OURNBR.
                If Rs5.EOF = False Then
                    RECN = Rs5.Fields("ITMREC").Value
                    Rs5.MoveNext()
                    If Rs5.EOF = False Then   '有同 原廠編號的 下筆
                        ' A second row with the same NBR right after the match gives PNTWO, so the
                        ' line cannot be told apart by NBR alone.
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
                    ' OURNBR is tried because NBR found no row.
                    If Trim(Text23.Text) <> "" Then
                        Rs5.Requery()
                        Rs5.Index = "OURNBR"
                        Rs5.Seek(Text23.Text, SeekEnum.adSeekFirstEQ)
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
                            ' PINBR is next because OURNBR missed as well.
                            If Trim(Text24.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "PINBR"
                                Rs5.Seek(Text24.Text, SeekEnum.adSeekFirstEQ)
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
                                    ' FCTYNBR is the final key tried in this chain.
                                    If Trim(Text25.Text) <> "" Then
                                        Rs5.Requery()
                                        Rs5.Index = "FCTYNBR"
                                        Rs5.Seek(Text25.Text, SeekEnum.adSeekFirstEQ)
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
                                            ' No filled box matched, so CHK is NOHAVE.
                                            CHK = "NOHAVE"
                                        End If
                                    Else
                                        CHK = "NOHAVE"
                                    End If
                                End If
                            Else
                                ' Text24 is blank, so the OURNBR miss leads straight to FCTYNBR.
                                If Trim(Text25.Text) <> "" Then
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text, SeekEnum.adSeekFirstEQ)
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
                        ' 3.用 客戶編號
                        If Trim(Text24.Text) <> "" Then
                            ' NBR found nothing and Text23 is blank, so PINBR comes next.
                            Rs5.Requery()
                            Rs5.Index = "PINBR"
                            Rs5.Seek(Text24.Text, SeekEnum.adSeekFirstEQ)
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
                                ' PINBR missed, so FCTYNBR is tried last.
                                If Trim(Text25.Text) <> "" Then
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text, SeekEnum.adSeekFirstEQ)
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
                            ' Text23 and Text24 are blank after the NBR miss, leaving FCTYNBR
                            ' alone.
                            If Trim(Text25.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "FCTYNBR"
                                Rs5.Seek(Text25.Text, SeekEnum.adSeekFirstEQ)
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
                                ' Nothing else remains to search, so the outcome is NOHAVE.
                                CHK = "NOHAVE"
                            End If
                        End If
                    End If
                End If
            Else
                ' 2.用 公司編號 
                If Trim(Text23.Text) <> "" Then
                    ' Text21 and Text22 are blank, so OURNBR is the first key sought.
                    Rs5.Requery()
                    Rs5.Index = "OURNBR"
                    Rs5.Seek(Text23.Text, SeekEnum.adSeekFirstEQ)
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
                        ' OURNBR missed, so PINBR is next.
                        If Trim(Text24.Text) <> "" Then
                            Rs5.Requery()
                            Rs5.Index = "PINBR"
                            Rs5.Seek(Text24.Text, SeekEnum.adSeekFirstEQ)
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
                                ' PINBR missed too, so FCTYNBR is the last chance.
                                If Trim(Text25.Text) <> "" Then
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text, SeekEnum.adSeekFirstEQ)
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
                            ' Text24 is blank after the OURNBR miss, so FCTYNBR follows directly.
                            If Trim(Text25.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "FCTYNBR"
                                Rs5.Seek(Text25.Text, SeekEnum.adSeekFirstEQ)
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
                                ' Text24 and Text25 are blank, so the OURNBR miss ends the search.
                                CHK = "NOHAVE"
                            End If
                        End If
                    End If
                Else
                    ' 3.用 客戶編號
                    If Trim(Text24.Text) <> "" Then
                        ' Text21 to Text23 are blank, so PINBR is the first key sought.
                        Rs5.Requery()
                        Rs5.Index = "PINBR"
                        Rs5.Seek(Text24.Text, SeekEnum.adSeekFirstEQ)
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
                            ' PINBR missed, so FCTYNBR is tried.
                            If Trim(Text25.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "FCTYNBR"
                                Rs5.Seek(Text25.Text, SeekEnum.adSeekFirstEQ)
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
                        ' Only Text25 can hold a key on this path.
                        If Trim(Text25.Text) <> "" Then
                            Rs5.Requery()
                            Rs5.Index = "FCTYNBR"
                            Rs5.Seek(Text25.Text, SeekEnum.adSeekFirstEQ)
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
                            ' Every key box is blank, so the search ends with NOHAVE without any
                            ' Seek having run.
                            CHK = "NOHAVE"
                        End If
                    End If
                End If
            End If
        End If
        ' A match counts as a duplicate only when the next row in the same index carries the same
        ' key. RCTWO (two lines with one order line number) and CSTWO (two lines with one customer
        ' sequence) each show their own message. All other TWO codes share one message. Every
        ' duplicate ends in PiNbrChs so the user picks the line by number, and nothing is filled
        ' in or saved.
        If CHK = "RCTWO" Or CHK = "CSTWO" Or CHK = "PNTWO" Or CHK = "ONTWO" Or CHK = "CNTWO" Or CHK = "FNTWO" Then      '同兩個以上
            ' Only RCTWO and CSTWO, the two numeric keys from Text21, get messages of their own.
            If CHK = "RCTWO" Or CHK = "CSTWO" Then
                ' The RCTWO message tells the user the packing work must stop and the programmer
                ' be contacted, yet PiNbrChs is still called afterwards, exactly as for CSTWO.
                If CHK = "RCTWO" Then MsgBox("此訂單有兩筆以上的資料訂單筆號相同, 裝箱單作業必須停止 !! 請連絡程式設計人 !!!")
                ' The CSTWO message asks for the line number on the P/I, which PiNbrChs collects.
                If CHK = "CSTWO" Then MsgBox("此訂單有兩筆以上的資料客戶原始序號相同, 一定要輸入P/I的第幾筆才能正確找到 !!!")
                Call PiNbrChs()    '輸入第幾筆
            Else
                MsgBox("此訂單有兩筆以上的資料原廠編號....相同, 一定要輸入第幾筆才能正確找到 !!!")
                Call PiNbrChs()    '輸入第幾筆
            End If
        Else
            ' Every path through the search assigns CHK, so a value from an earlier call never
            ' reaches this test, and only the HAVE codes pass it.
            If CHK <> "NOHAVE" Then
                '3.有秀出的必須先填入 (PACK...etc)
                Rs5.Requery()
                ' The row is sought again by ITMREC because the searches above can end on any
                ' index and cursor position. This step assumes ITMREC is unique within the order.
                ' With several equal ITMREC values, adSeekFirstEQ would land on the first one, and
                ' the RCTWO case is turned away above before reaching here.
                Rs5.Index = "ITMREC"
                ' RECN is converted with CDbl to match the numeric ITMREC key of the index, so for
                ' a HAVE code this lands on the row the search found.
                Rs5.Seek(CDbl(RECN), SeekEnum.adSeekFirstEQ)
                ' Any field that tests as DBNull is written back before use. Type 202 (adVarWChar)
                ' gets an empty string and every other type gets 0. Each change is saved with
                ' Update at once, so this alters the stored order line and not just what the
                ' screen shows. The Trim, Format and arithmetic further down read these fields.
                For ic As Integer = 0 To Rs5.Fields.Count - 1
                    ' Fields are walked by position from 0 to Count minus 1, so every column of
                    ' the row is checked, including ones this method never shows.
                    If IsDBNull(Rs5.Fields(ic).Value) Then
                        If Rs5.Fields(ic).Type = 202 Then
                            Rs5.Fields(ic).Value = ""
                        Else
                            ' For example, a null NW becomes 0, so the weight box later shows "0"
                            ' and its label "0.00".
                            Rs5.Fields(ic).Value = 0
                        End If
                        ' Update is called once per null field, so a row with three nulls is saved
                        ' three times and a row with none is not saved by this loop.
                        Rs5.Update()
                    End If
                Next
                ' CFTCBM on the order line gives the unit the item's PACK volume is stored in. "2"
                ' is CBM, and anything else, blank included, is CFT. FRTCAC gives the unit of the
                ' whole packing list: "2" is CBM, otherwise CFT. The four combinations below
                ' convert PACK only when the two units differ.
                If Trim(Rs5.Fields("CFTCBM").Value) = "2" Then MainItemMea = "2" Else MainItemMea = "1" '當有此一筆以CBM計算者
                ' Text26 holds the carton count and Text27 the quantity per carton. Both must be
                ' non-blank and numeric for carton numbers to be proposed. Otherwise the Else at
                ' the end fills only weights and volume.
                If Trim(Text26.Text) <> "" And Trim(Text27.Text) <> "" And IsNumeric(Text26.Text) And IsNumeric(Text27.Text) Then
                    'IN mode
                    If Para2 = "IN" Then
                        ' In IN mode the carton numbers continue from InsertAfterPkno, and the
                        ' matching branch further down uses LASTPKG instead. The test is numeric,
                        ' so "1" and "1.0" both mean one carton.
                        If CDbl(Text26.Text) = 1 Then   '裝箱只有一筆
                            ' For example, InsertAfterPkno 12 proposes carton 13, and Text11 stays
                            ' blank because a single carton has no end number.
                            Text10.Text = InsertAfterPkno + 1
                            Text11.Text = ""
                            ' Text12 gets the numeric value, so "24.0" is shown back as "24".
                            Text12.Text = CDbl(Text27.Text)
                            ' NW, GW and PACK on the order line describe one full carton of QNTY
                            ' pieces. They are copied only when the quantity typed in Text27
                            ' equals QNTY exactly. Any other quantity leaves the three boxes blank
                            ' for manual entry.
                            If CDbl(Text27.Text) = Rs5.Fields("QNTY").Value Then
                                Text13.Text = Rs5.Fields("NW").Value  '淨重
                                Text14.Text = Rs5.Fields("GW").Value  '毛重
                                If FRTCAC = "2" Then
                                    If MainItemMea = "2" Then
                                        ' The item and the list both use CBM, so PACK is copied as
                                        ' stored.
                                        Text15.Text = Rs5.Fields("PACK").Value
                                    Else
                                        ' A CFT value is shown in CBM by dividing by 35.315 cubic
                                        ' feet per cubic metre, keeping up to four decimals. For
                                        ' example, 70.63 CFT / 35.315 = 2, shown as "2". The
                                        ' message tells the user to type volume in CBM.
                                        Text15.Text = Format(Rs5.Fields("PACK").Value / 35.315, "#0.####") 'CBM 2法(1) CFT
                                        ' The message appears each time this conversion is made,
                                        ' telling the user to type the volume in CBM.
                                        MsgBox("此 ITEM 是以 CFT 報材積, 但整份 裝箱單是選擇用 CBM 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CBM 輸入 !!")
                                    End If
                                Else
                                    If MainItemMea = "2" Then
                                        ' A CBM value is shown in CFT by multiplying by 35.315,
                                        ' keeping up to two decimals. For example, 1.2 CBM ×
                                        ' 35.315 = 42.378, shown as "42.38".
                                        Text15.Text = Format(Rs5.Fields("PACK").Value * 35.315, "#0.##")  'CFT AKA-CBM
                                        MsgBox("此 ITEM 是以 CBM 報材積, 但整份 裝箱單是選擇用 CFT 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CFT 輸入 !!")
                                    Else
                                        ' The item and the list both use CFT, so PACK needs no
                                        ' conversion.
                                        Text15.Text = Rs5.Fields("PACK").Value
                                    End If
                                End If
                            Else    '不是最大量
                                ' A quantity other than QNTY, for example 20 against QNTY 24,
                                ' clears the net weight, gross weight and volume boxes.
                                Text13.Text = ""
                                Text14.Text = ""
                                Text15.Text = ""
                            End If
                            ' OptItem0 is checked for a single carton, and OptItem4 for a range or
                            ' an empty proposal.
                            OptItem0.Checked = True
                        Else
                            ' A carton count of zero or less falls to the Else below, which clears
                            ' every box instead of proposing numbers.
                            If CDbl(Text26.Text) > 1 Then
                                ' For example, InsertAfterPkno 12 with four cartons proposes 13 in
                                ' Text10 and 16 in Text11.
                                Text10.Text = InsertAfterPkno + 1
                                ' The last number is InsertAfterPkno plus the count, so the
                                ' proposed range holds exactly that many cartons.
                                Text11.Text = InsertAfterPkno + CDbl(Text26.Text)
                                Text12.Text = CDbl(Text27.Text)
                                If CDbl(Text27.Text) = Rs5.Fields("QNTY").Value Then
                                    Text13.Text = Rs5.Fields("NW").Value '淨重
                                    Text14.Text = Rs5.Fields("GW").Value '毛重
                                    If FRTCAC = "2" Then
                                        If MainItemMea = "2" Then
                                            ' Same four-way unit choice as for a single carton,
                                            ' applied to the range.
                                            Text15.Text = Rs5.Fields("PACK").Value   '材積
                                        Else
                                            Text15.Text = Format(Rs5.Fields("PACK").Value / 35.315, "#0.####") 'CBM 2法(1) CFT
                                            MsgBox("此 ITEM 是以 CFT 報材積, 但整份 裝箱單是選擇用 CBM 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CBM 輸入 !!")
                                        End If
                                    Else
                                        If MainItemMea = "2" Then
                                            Text15.Text = Format(Rs5.Fields("PACK").Value * 35.315, "#0.##")  'CFT AKA-CBM
                                            MsgBox("此 ITEM 是以 CBM 報材積, 但整份 裝箱單是選擇用 CFT 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CFT 輸入 !!")
                                        Else
                                            Text15.Text = Rs5.Fields("PACK").Value
                                        End If
                                    End If
                                Else
                                    Text13.Text = ""
                                    Text14.Text = ""
                                    Text15.Text = ""
                                End If
                                OptItem4.Checked = True
                            Else
                                ' The quantity box is cleared as well, so no carton, quantity,
                                ' weight or volume is proposed.
                                Text10.Text = ""
                                Text11.Text = ""
                                Text12.Text = ""
                                Text13.Text = ""
                                Text14.Text = ""
                                Text15.Text = ""
                                OptItem4.Checked = True
                            End If
                        End If
                    Else
                        If CDbl(Text26.Text) = 1 Then   '裝箱只有一筆
                            ' Outside IN mode numbering continues after LASTPKG; for example,
                            ' LASTPKG 40 proposes carton 41 with Text11 blank.
                            Text10.Text = LASTPKG + 1
                            Text11.Text = ""
                            Text12.Text = CDbl(Text27.Text)
                            ' For example, with QNTY 24, Text27 "24" copies NW, GW and PACK, while
                            ' "20" leaves the three boxes blank.
                            If CDbl(Text27.Text) = Rs5.Fields("QNTY").Value Then
                                Text13.Text = Rs5.Fields("NW").Value '淨重
                                Text14.Text = Rs5.Fields("GW").Value '毛重
                                If FRTCAC = "2" Then
                                    If MainItemMea = "2" Then
                                        Text15.Text = Rs5.Fields("PACK").Value   '材積
                                    Else
                                        ' Same CFT-to-CBM conversion as in IN mode; for example,
                                        ' 35.315 CFT becomes "1".
                                        Text15.Text = Format(Rs5.Fields("PACK").Value / 35.315, "#0.####") 'CBM 2法(1) CFT
                                        MsgBox("此 ITEM 是以 CFT 報材積, 但整份 裝箱單是選擇用 CBM 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CBM 輸入 !!")
                                    End If
                                Else
                                    If MainItemMea = "2" Then
                                        ' Same CBM-to-CFT conversion as in IN mode; for example, 2
                                        ' CBM becomes "70.63".
                                        Text15.Text = Format(Rs5.Fields("PACK").Value * 35.315, "#0.##")  'CFT AKA-CBM
                                        MsgBox("此 ITEM 是以 CBM 報材積, 但整份 裝箱單是選擇用 CFT 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CFT 輸入 !!")
                                    Else
                                        Text15.Text = Rs5.Fields("PACK").Value '材積
                                    End If
                                End If
                            Else
                                Text13.Text = ""
                                Text14.Text = ""
                                Text15.Text = ""
                            End If
                            ' A single carton checks OptItem0, as in IN mode.
                            OptItem0.Checked = True
                        Else
                            If CDbl(Text26.Text) > 1 Then
                                ' LASTPKG + 1 is the first new carton and LASTPKG + count the
                                ' last. For example, with LASTPKG = 40, three cartons give 41 to
                                ' 43.
                                Text10.Text = LASTPKG + 1
                                Text11.Text = LASTPKG + CDbl(Text26.Text)
                                ' The per-carton quantity typed in Text27 is proposed for every
                                ' carton in the range.
                                Text12.Text = CDbl(Text27.Text)
                                If CDbl(Text27.Text) = Rs5.Fields("QNTY").Value Then
                                    Text13.Text = Rs5.Fields("NW").Value '淨重
                                    Text14.Text = Rs5.Fields("GW").Value '毛重
                                    If FRTCAC = "2" Then
                                        If MainItemMea = "2" Then
                                            Text15.Text = Rs5.Fields("PACK").Value   '材積
                                        Else
                                            Text15.Text = Format(Rs5.Fields("PACK").Value / 35.315, "#0.####") 'CBM 2法(1) CFT
                                            MsgBox("此 ITEM 是以 CFT 報材積, 但整份 裝箱單是選擇用 CBM 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CBM 輸入 !!")
                                        End If
                                    Else
                                        If MainItemMea = "2" Then
                                            Text15.Text = Format(Rs5.Fields("PACK").Value * 35.315, "#0.##")  'CFT AKA-CBM
                                            MsgBox("此 ITEM 是以 CBM 報材積, 但整份 裝箱單是選擇用 CFT 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CFT 輸入 !!")
                                        Else
                                            Text15.Text = Rs5.Fields("PACK").Value '材積
                                        End If
                                    End If
                                Else
                                    Text13.Text = ""
                                    Text14.Text = ""
                                    Text15.Text = ""
                                End If
                                ' A range of cartons checks OptItem4.
                                OptItem4.Checked = True
                            Else
                                Text10.Text = ""
                                Text11.Text = ""
                                Text12.Text = ""
                                Text13.Text = ""
                                Text14.Text = ""
                                Text15.Text = ""
                                OptItem4.Checked = True
                            End If
                        End If
                    End If
                Else    '只有一筆 UPDATE已裝數量 及 淨 毛 材積重
                    ' Here NW, GW and PACK are copied without the QNTY check used above, and the
                    ' carton and quantity boxes are cleared.
                    Text13.Text = Rs5.Fields("NW").Value
                    ' GW is copied as stored, after any null was replaced by 0.
                    Text14.Text = Rs5.Fields("GW").Value
                    If FRTCAC = "2" Then
                        If MainItemMea = "2" Then
                            Text15.Text = Rs5.Fields("PACK").Value
                        Else
                            ' The same volume conversion applies here, with its message, even
                            ' though no carton numbers are proposed.
                            Text15.Text = Format(Rs5.Fields("PACK").Value / 35.315, "#0.####") 'CBM 2法(1) CFT
                            MsgBox("此 ITEM 是以 CFT 報材積, 但整份 裝箱單是選擇用 CBM 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CBM 輸入 !!")
                        End If
                    Else
                        If MainItemMea = "2" Then
                            Text15.Text = Format(Rs5.Fields("PACK").Value * 35.315, "#0.##")  'CFT AKA-CBM
                            MsgBox("此 ITEM 是以 CBM 報材積, 但整份 裝箱單是選擇用 CFT 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CFT 輸入 !!")
                        Else
                            Text15.Text = Rs5.Fields("PACK").Value '材積
                        End If
                    End If
                    ' The carton boxes are cleared because no valid count and quantity were
                    ' available to number cartons from.
                    Text10.Text = ""
                    Text11.Text = ""
                    Text12.Text = ""
                    ' OptItem4 is checked on this path whatever the volume units are.
                    OptItem4.Checked = True
                End If
                'UPDATE 已裝數量
                If Rs5.Fields("PK01").Value = PKNO Then
                    ' PK01 to PK10 are compared with PKNO in order, and the first equal slot
                    ' supplies its BQ value; for example, PK03 equal to PKNO with BQ03 120 sets
                    ' PSHQTY to 120, even if a later slot also holds PKNO.
                    Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ01").Value
                    ' Update saves PSHQTY on the order line at once, before the labels read it.
                    Rs5.Update()
                Else
                    If Rs5.Fields("PK02").Value = PKNO Then
                        Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ02").Value
                        Rs5.Update()
                    Else
                        If Rs5.Fields("PK03").Value = PKNO Then
                            Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ03").Value
                            Rs5.Update()
                        Else
                            If Rs5.Fields("PK04").Value = PKNO Then
                                Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ04").Value
                                Rs5.Update()
                            Else
                                If Rs5.Fields("PK05").Value = PKNO Then
                                    Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ05").Value
                                    Rs5.Update()
                                Else
                                    If Rs5.Fields("PK06").Value = PKNO Then
                                        Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ06").Value
                                        Rs5.Update()
                                    Else
                                        If Rs5.Fields("PK07").Value = PKNO Then
                                            Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ07").Value
                                            Rs5.Update()
                                        Else
                                            If Rs5.Fields("PK08").Value = PKNO Then
                                                Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ08").Value
                                                Rs5.Update()
                                            Else
                                                If Rs5.Fields("PK09").Value = PKNO Then
                                                    Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ09").Value
                                                    Rs5.Update()
                                                Else
                                                    If Rs5.Fields("PK10").Value = PKNO Then
                                                        Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ10").Value
                                                        Rs5.Update()
                                                    Else
                                                        ' When no slot holds PKNO, PSHQTY is set to 0 and
                                                        ' saved, replacing whatever it held before.
                                                        Rs5.Fields("PSHQTY").Value = 0
                                                        Rs5.Update()
                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                ' Both numbers are padded to five digits. For example, ITMREC 7 and CSREC 12 show
                ' as "00007 /00012".
                Label210.Text = "訂單/客序: " & Format(Rs5.Fields("ITMREC").Value, "00000") & " /" & Format(Rs5.Fields("CSREC").Value, "00000")
                ' The key labels show the row's stored values, so a key box the user left blank is
                ' still filled in here from the order line.
                Label211.Text = "原廠編號: " & Rs5.Fields("NBR").Value
                Label212.Text = "公司編號: " & Rs5.Fields("OURNBR").Value
                Label213.Text = "客戶編號: " & Rs5.Fields("PINBR").Value
                Label214.Text = "工廠編號: " & Rs5.Fields("FCTYNBR").Value
                ' "######0" shows a whole number; for example, QTY 1500 shows "1500" and 0 shows
                ' "0".
                Label215.Text = "訂購數量: " & Format(Rs5.Fields("QTY").Value, "######0")
                Label216.Text = "總出貨量: " & Format(Rs5.Fields("TSHQTY").Value, "######0")
                ' This shows the PSHQTY just saved from the matching BQ slot, or 0 when no slot
                ' matched.
                Label217.Text = "此裝箱出: " & Format(Rs5.Fields("PSHQTY").Value, "######0")
                ' QNTY is the per-carton quantity that the weight and volume copying above was
                ' tested against.
                Label218.Text = "一箱數量: " & Format(Rs5.Fields("QNTY").Value, "####0")
                ' Both the CBM and the CFT branch read Text15, the box filled above.
                If FRTCAC = "2" Then
                    If MainItemMea = "2" Then
                        Label219.Text = "一箱CBM: " & Text15.Text
                    Else
                        Label219.Text = "一箱CBM: " & Text15.Text  'CBM 2法(1) CFT  2(2) CBM
                    End If
                Else
                    ' In CFT mode Text15 already holds the value converted from CBM when the item
                    ' used CBM, so the label needs no conversion of its own.
                    If MainItemMea = "2" Then
                        Label219.Text = "一箱CFT: " & Text15.Text '材積CBM
                    Else
                        Label219.Text = "一箱CFT: " & Text15.Text  '材積
                    End If
                End If
                ' "##0.00" keeps two decimals; for example, NW 12.5 shows "12.50".
                Label220.Text = "一箱淨重: " & Format(Rs5.Fields("NW").Value, "##0.00")
                Label221.Text = "一箱毛重: " & Format(Rs5.Fields("GW").Value, "##0.00")
                ' TTMEA is shown in the list's unit: CBM when FRTCAC is "2", CFT otherwise. No
                ' conversion happens here.
                If FRTCAC = "2" Then
                    ' For example, TTMEA 1234.5 shows "1,234.50 CBM".
                    Label222.Text = "總材積: " & Format(TTMEA, "##,##0.00") & " CBM"  '總材積CBM
                Else
                    ' The CFT label joins the unit without a space, so 1234.5 shows "1,234.50CFT".
                    Label222.Text = "總材積: " & Format(TTMEA, "##,##0.00") & "CFT"
                End If
                ' TTGW is shown as held and is not recomputed by this method; for example, 2500
                ' shows "2,500.00 KGS".
                Label223.Text = "總毛重: " & Format(TTGW, "###,##0.00") & " KGS" '總毛重
                ' LASTPKG is the last carton number used, and TTPKG the carton total.
                Label224.Text = "尾箱號/總箱數: " & Format(LASTPKG, "##,##0") & " / " & TTPKG
                ' PkItemInput runs only after a line was found and filled in.
                Call PkItemInput() '顯
            Else
                ' Reached for NOHAVE: no key matched, and the user picks the line by number in
                ' PiNbrChs.
                MsgBox("訂單 " & PINO & " 中沒有這筆資料 !!")
                ' Nothing is written to Rs5 on this path, because the null fill-in and the PSHQTY
                ' update run only for a single hit.
                Call PiNbrChs()
            End If
        End If
    End Sub
End Class
