' Finds one line of the order typed in Text20 inside the Rs5 recordset and, when exactly one line
' matches, works out how many full boxes and loose pieces of it still need packing. When the order
' number changes, Rs5 is closed, and so is Conn5 outside the LOCAL and AZURE modes, and
' CallPiFileOnly reopens the order's file before any search. The search boxes Text21 to Text25 are
' tried in a fixed priority, each by setting an ADO index and calling Seek, and the first box
' whose key finds a row decides the outcome. The outcome travels through the shared fields CHK and
' RECN. A duplicate key stops with a message and PiNbrChs, while a single match is sought again by
' ITMREC, has its null fields filled and saved, and drives Text26, Text27 and Label29.
Imports adodb
Imports System.Math
Imports VB = Microsoft.VisualBasic
Partial Public Class ExpPkTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing is returned; callers read CHK, RECN, BoxQty, ModQty and MainItemMea afterwards. CHK
    ''' is a two-letter key tag followed by HAVE when one row matched or TWO when the next row in
    ''' index order carries the same key, or it is NOHAVE when no filled box found anything. The
    ''' tags are RC for ITMREC, CS for CSREC, PN for NBR, ON for OURNBR, CN for PINBR and FN for
    ''' FCTYNBR. Every path through the search assigns CHK, so no value from an earlier call
    ''' survives.
    ''' </summary>
    Public Sub PiItemFind1st()
        ' The trimmed order number is kept in PINO, so the comparison below and the empty-order
        ' message both use the typed text without surrounding spaces.
        PINO = Trim(Text20.Text)
        ' The order file is reopened only when the order number differs from OPINO, the one last
        ' opened, or when DEPTDIR differs from the value stored in OPIDIR. Otherwise the Rs5
        ' already open is searched again as it is.
        If OPINO <> PINO Or DEPTDIR <> OPIDIR Then
            ' Rs5 must be closed before CallPiFileOnly opens it again for the new order. ADO
            ' raises an error when Close is called on a recordset that is not open, so this step
            ' needs Rs5 to have been opened earlier.
            Rs5.Close()
            ' In the LOCAL and AZURE modes Conn5 stays open and only the recordset is recycled. In
            ' any other GoVer mode the connection is closed as well.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn5.Close()
            OPIDIR = DEPTDIR
            ' Storing PINO in OPINO is what lets a second lookup on the same order skip the
            ' reopen.
            OPINO = PINO
            ' OPIDIR ends up holding DEPTDIR plus the OPERATE\PI-FILE\ subfolder, replacing the
            ' plain DEPTDIR stored just above, and that is its value when CallPiFileOnly runs.
            OPIDIR = DEPTDIR & "OPERATE\PI-FILE\"
            Call CallPiFileOnly()
        End If
        ' An order with no rows gets a warning and PiNbrChs, but the method does not exit. If Rs5
        ' is still empty afterwards, every Seek below lands on EOF, CHK ends as NOHAVE and no
        ' quantities are touched.
        If Rs5.RecordCount = 0 Then
            MsgBox("訂單 " & PINO & " 沒有任何一筆資料 !!")
            ' PiNbrChs is called whenever the user has to choose again: here for an empty order,
            ' and further down for any duplicate key.
            PiNbrChs()
        End If
        ' Text21 has top priority. Its Seek is numeric, and the index it uses depends on
        ' ItmOrCsRec: CSREC when that flag is "CSREC", and ITMREC for any other value.
        If Trim(Text21.Text) <> "" Then
            ' Requery re-runs Rs5's query before each Seek, so the search sees the table's current
            ' contents, including values saved by the null-filling loop in an earlier call.
            Rs5.Requery()
            If ItmOrCsRec = "CSREC" Then
                Rs5.Index = "CSREC"
            Else
                Rs5.Index = "ITMREC"
            End If
            ' CDbl raises an exception for text that is not a number, so a non-numeric Text21
            ' aborts the method here. With a numeric entry such as "3", Seek moves to the first
            ' row whose indexed field equals 3, or to EOF when no row does.
            Rs5.Seek(CDbl(Text21.Text))
            ' EOF after Seek means there was no exact match. The search then falls through to
            ' Text22 and the later boxes instead of stopping.
            If Rs5.EOF = False Then
                If ItmOrCsRec = "CSREC" Then
                    ' RECN always takes the ITMREC of the matched row, even when the match was on
                    ' CSREC, because the final step finds the row again through the ITMREC index.
                    RECN = Rs5.Fields("ITMREC").Value   '項次
                    ' Equal keys sit next to each other in index order, so stepping one row
                    ' forward is enough to tell whether a second row shares the key. Example: with
                    ' CSREC values 5, 7, 7, 9 and Text21 = 7, Seek lands on the first 7 and the
                    ' next row is also 7, so CHK becomes CSTWO.
                    Rs5.MoveNext()
                    If Rs5.EOF = False Then
                        If Rs5.Fields("CSREC").Value = CDbl(Text21.Text) Then
                            CHK = "CSTWO"
                        Else
                            CHK = "CSHAVE"
                        End If
                        ' MovePrevious puts the cursor back on the first match. The quantity step
                        ' does not depend on this position, because it seeks RECN again.
                        Rs5.MovePrevious()
                    Else
                        ' Reaching EOF on the step forward means the match was the last row in
                        ' index order, so no duplicate can follow it. No MovePrevious is done
                        ' here, and the cursor stays at EOF.
                        CHK = "CSHAVE"
                    End If
                Else
                    ' ItmOrCsRec is not "CSREC", so the same one-step duplicate test runs on the
                    ' ITMREC index and produces RCHAVE or RCTWO.
                    RECN = Rs5.Fields("ITMREC").Value   '項次
                    Rs5.MoveNext()
                    If Rs5.EOF = False Then
                        ' The peeked row's ITMREC must equal the number typed, not merely follow
                        ' it, for the result to be RCTWO.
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
                ' Text22, searched on the NBR index, is the next key. This copy of the cascade
                ' runs only when Text21 was filled but found nothing.
                If Trim(Text22.Text) <> "" Then
                    Rs5.Requery()
                    ' The index is changed before each Seek because Seek searches only on the
                    ' recordset's current index. Each key sets its own index just before seeking.
                    Rs5.Index = "NBR"
                    ' NBR, OURNBR, PINBR and FCTYNBR are sought with the raw Text property, not
                    ' the trimmed text used in the emptiness test, so spaces around the entry take
                    ' part in the match.
                    Rs5.Seek(Text22.Text)   '  訂單號碼
                    If Rs5.EOF = False Then
                        RECN = Rs5.Fields("ITMREC").Value   '項次
                        Rs5.MoveNext()
                        If Rs5.EOF = False Then
                            ' The next row's NBR is compared with the box text. An exact match
                            ' gives PNTWO, and anything else gives PNHAVE.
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
                        ' Text23, on the OURNBR index, comes third. From here each blank box, or
                        ' filled box whose Seek fails, passes the search on to the next box,
                        ' ending at Text25.
                        If Trim(Text23.Text) <> "" Then
                            Rs5.Requery()
                            Rs5.Index = "OURNBR"
                            Rs5.Seek(Text23.Text)   '  字母編號
                            If Rs5.EOF = False Then
                                RECN = Rs5.Fields("ITMREC").Value   '項次
                                Rs5.MoveNext()
                                If Rs5.EOF = False Then
                                    ' OURNBR duplicates are checked the same way as NBR, giving
                                    ' ONTWO or ONHAVE.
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
                                ' Text24, on the PINBR index, is fourth in priority and produces
                                ' CNHAVE or CNTWO.
                                If Trim(Text24.Text) <> "" Then
                                    Rs5.Requery()
                                    Rs5.Index = "PINBR"
                                    Rs5.Seek(Text24.Text)   '  Pi 編號
                                    If Rs5.EOF = False Then
                                        RECN = Rs5.Fields("ITMREC").Value   '項次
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
                                        ' Text25, on the FCTYNBR index, is the last key. If it is
                                        ' blank or its Seek fails, no key remains and CHK becomes
                                        ' NOHAVE.
                                        If Trim(Text25.Text) <> "" Then
                                            Rs5.Requery()
                                            Rs5.Index = "FCTYNBR"
                                            Rs5.Seek(Text25.Text)   ' 廠商 Pk No.
                                            If Rs5.EOF = False Then
                                                RECN = Rs5.Fields("ITMREC").Value '項次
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
                                                ' Every filled box has been searched and none
                                                ' matched.
                                                CHK = "NOHAVE"
                                            End If
                                        Else
                                            CHK = "NOHAVE"
                                        End If
                                    End If
                                Else
                                    ' Text24 is blank, so the search goes straight from the failed
                                    ' OURNBR lookup to FCTYNBR.
                                    If Trim(Text25.Text) <> "" Then
                                        Rs5.Requery()
                                        Rs5.Index = "FCTYNBR"
                                        Rs5.Seek(Text25.Text)   ' 廠商 Pk No.
                                        If Rs5.EOF = False Then
                                            RECN = Rs5.Fields("ITMREC").Value   '項次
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
                            ' Reached when NBR found nothing and Text23 is blank. PINBR is tried
                            ' next, then FCTYNBR.
                            If Trim(Text24.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "PINBR"
                                Rs5.Seek(Text24.Text)   '  Pi 編號
                                If Rs5.EOF = False Then
                                    RECN = Rs5.Fields("ITMREC").Value   '項次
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
                                        Rs5.Seek(Text25.Text)   ' 廠商 Pk No.
                                        If Rs5.EOF = False Then
                                            RECN = Rs5.Fields("ITMREC").Value '項次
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
                                ' Text23 and Text24 are both blank here, so FCTYNBR is the only
                                ' key left after the failed NBR seek.
                                If Trim(Text25.Text) <> "" Then
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text)   ' 廠商 Pk No.
                                    If Rs5.EOF = False Then
                                        RECN = Rs5.Fields("ITMREC").Value   '項次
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
                    ' Text22 is blank after a failed Text21 seek, so the cascade restarts from
                    ' OURNBR. The nested branches below keep the same order and skip the blank
                    ' boxes.
                    If Trim(Text23.Text) <> "" Then
                        Rs5.Requery()
                        Rs5.Index = "OURNBR"
                        Rs5.Seek(Text23.Text)   '  字母編號
                        If Rs5.EOF = False Then
                            RECN = Rs5.Fields("ITMREC").Value   '項次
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
                            If Trim(Text24.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "PINBR"
                                Rs5.Seek(Text24.Text)   '  Pi 編號
                                If Rs5.EOF = False Then
                                    RECN = Rs5.Fields("ITMREC").Value   '項次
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
                                        Rs5.Seek(Text25.Text)   ' 廠商 Pk No.
                                        If Rs5.EOF = False Then
                                            RECN = Rs5.Fields("ITMREC").Value '項次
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
                                If Trim(Text25.Text) <> "" Then
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text)   ' 廠商 Pk No.
                                    If Rs5.EOF = False Then
                                        RECN = Rs5.Fields("ITMREC").Value '項次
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
                        If Trim(Text24.Text) <> "" Then
                            Rs5.Requery()
                            Rs5.Index = "PINBR"
                            Rs5.Seek(Text24.Text)   '  Pi 編號
                            If Rs5.EOF = False Then
                                RECN = Rs5.Fields("ITMREC").Value   '項次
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
                                    Rs5.Seek(Text25.Text)   ' 廠商 Pk No.
                                    If Rs5.EOF = False Then
                                        RECN = Rs5.Fields("ITMREC").Value '項次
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
                            If Trim(Text25.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "FCTYNBR"
                                Rs5.Seek(Text25.Text)   ' 廠商 Pk No.
                                If Rs5.EOF = False Then
                                    RECN = Rs5.Fields("ITMREC").Value '項次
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
            End If
        Else
            ' Text21 is blank. The NBR, OURNBR, PINBR, FCTYNBR cascade is repeated here with the
            ' same results as the copy above, so a change to how one key is handled has to be made
            ' in every copy.
            If Trim(Text22.Text) <> "" Then
                Rs5.Requery()
                Rs5.Index = "NBR"
                Rs5.Seek(Text22.Text)   '  訂單號碼
                ' Each key gets the same HAVE or TWO decision. A hit records RECN, a look at the
                ' next row decides TWO, and the cursor steps back unless that look reached EOF.
                If Rs5.EOF = False Then
                    RECN = Rs5.Fields("ITMREC").Value   '項次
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
                    ' NBR found nothing, so OURNBR is tried next, falling through to PINBR and
                    ' then FCTYNBR on a miss.
                    If Trim(Text23.Text) <> "" Then
                        Rs5.Requery()
                        Rs5.Index = "OURNBR"
                        Rs5.Seek(Text23.Text)   '  字母編號
                        If Rs5.EOF = False Then
                            RECN = Rs5.Fields("ITMREC").Value   '項次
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
                            If Trim(Text24.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "PINBR"
                                Rs5.Seek(Text24.Text)   '  Pi 編號
                                If Rs5.EOF = False Then
                                    RECN = Rs5.Fields("ITMREC").Value   '項次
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
                                        Rs5.Seek(Text25.Text)   ' 廠商 Pk No.
                                        If Rs5.EOF = False Then
                                            RECN = Rs5.Fields("ITMREC").Value '項次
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
                                If Trim(Text25.Text) <> "" Then
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text)   ' 廠商 Pk No.
                                    If Rs5.EOF = False Then
                                        RECN = Rs5.Fields("ITMREC").Value   '項次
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
                        ' Text23 is blank, so after a failed NBR seek the search goes to PINBR.
                        If Trim(Text24.Text) <> "" Then
                            Rs5.Requery()
                            Rs5.Index = "PINBR"
                            Rs5.Seek(Text24.Text)   '  Pi 編號
                            If Rs5.EOF = False Then
                                RECN = Rs5.Fields("ITMREC").Value   '項次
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
                                    Rs5.Seek(Text25.Text)   ' 廠商 Pk No.
                                    If Rs5.EOF = False Then
                                        RECN = Rs5.Fields("ITMREC").Value '項次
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
                            If Trim(Text25.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "FCTYNBR"
                                Rs5.Seek(Text25.Text)   ' 廠商 Pk No.
                                If Rs5.EOF = False Then
                                    RECN = Rs5.Fields("ITMREC").Value   '項次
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
                ' Text21 and Text22 are both blank, so OURNBR is the first key searched.
                If Trim(Text23.Text) <> "" Then
                    Rs5.Requery()
                    Rs5.Index = "OURNBR"
                    Rs5.Seek(Text23.Text)   '  字母編號
                    If Rs5.EOF = False Then
                        RECN = Rs5.Fields("ITMREC").Value   '項次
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
                        If Trim(Text24.Text) <> "" Then
                            Rs5.Requery()
                            Rs5.Index = "PINBR"
                            Rs5.Seek(Text24.Text)   '  Pi 編號
                            If Rs5.EOF = False Then
                                RECN = Rs5.Fields("ITMREC").Value   '項次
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
                                    Rs5.Seek(Text25.Text)   ' 廠商 Pk No.
                                    If Rs5.EOF = False Then
                                        RECN = Rs5.Fields("ITMREC").Value '項次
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
                            If Trim(Text25.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "FCTYNBR"
                                Rs5.Seek(Text25.Text)   ' 廠商 Pk No.
                                If Rs5.EOF = False Then
                                    RECN = Rs5.Fields("ITMREC").Value   '項次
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
                    ' Only Text24 and Text25 can still supply a key here.
                    If Trim(Text24.Text) <> "" Then
                        Rs5.Requery()
                        Rs5.Index = "PINBR"
                        Rs5.Seek(Text24.Text)   '  Pi 編號
                        If Rs5.EOF = False Then
                            RECN = Rs5.Fields("ITMREC").Value   '項次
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
                                Rs5.Seek(Text25.Text)   ' 廠商 Pk No.
                                If Rs5.EOF = False Then
                                    RECN = Rs5.Fields("ITMREC").Value '項次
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
                        ' Text25 alone decides the outcome: FNHAVE, FNTWO, or NOHAVE when the box
                        ' is blank or its key is not found.
                        If Trim(Text25.Text) <> "" Then
                            Rs5.Requery()
                            Rs5.Index = "FCTYNBR"
                            Rs5.Seek(Text25.Text)   ' 廠商 Pk No.
                            If Rs5.EOF = False Then
                                RECN = Rs5.Fields("ITMREC").Value '項次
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
                            ' With Text21 to Text25 all blank, no search is made and CHK is
                            ' NOHAVE.
                            CHK = "NOHAVE"
                        End If
                    End If
                End If
            End If
        End If
        ' Any TWO result means the key entered points to more than one order line. No line is
        ' chosen, and the quantity fields are left as they were.
        If CHK = "RCTWO" Or CHK = "CSTWO" Or CHK = "PNTWO" Or CHK = "ONTWO" Or CHK = "CNTWO" Or CHK = "FNTWO" Then
            ' RCTWO and CSTWO come from the Text21 number. For RCTWO the message says two lines
            ' share the item record number and packing must stop. For CSTWO it asks the user to
            ' enter the line's position in the order instead of the customer serial.
            If CHK = "RCTWO" Or CHK = "CSTWO" Then
                If CHK = "RCTWO" Then
                    MsgBox("此訂單有兩筆以上的資料訂單筆號相同, 裝箱單作業必須停止 !! 請連絡程式設計人 !!!")
                End If
                If CHK = "CSTWO" Then
                    MsgBox("此訂單有兩筆以上的資料客戶原始序號相同, 一定要輸入P/I的第幾筆才能正確找到 !!!")
                End If
                ' PiNbrChs runs after either message, showing the order again so that a line can
                ' be picked.
                PiNbrChs()      ' 並重新顯示PI 
            Else
                ' Duplicates on PN, ON, CN and FN share one message asking for the line's position
                ' in the order. That number goes in Text21, which is searched before every other
                ' box.
                MsgBox("此訂單有兩筆以上的資料原廠編號....相同, 一定要輸入第幾筆才能正確找到 !!!")
                PiNbrChs()
            End If
        Else
            ' Only a HAVE result gets here. NOHAVE ends the method with no message.
            If CHK <> "NOHAVE" Then
                ' Both counters are cleared first, so a line with nothing left to pack does not
                ' keep the counts from the previous lookup.
                BoxQty = 0
                ModQty = 0
                ' The row is found again by its ITMREC instead of reusing the cursor. After the
                ' duplicate test the cursor may be at EOF, and the current index may be a
                ' different one.
                Rs5.Requery()
                Rs5.Index = "ITMREC"
                ' RECN is converted to Double to match the numeric ITMREC index. When several rows
                ' share that ITMREC, Seek lands on the first of them in index order.
                Rs5.Seek(CDbl(RECN))
                ' Every null column of the found row is replaced before the quantity arithmetic
                ' and the Trim below, so those steps work on real values.
                For JJ As Integer = 0 To Rs5.Fields.Count - 1
                    If IsDBNull(Rs5.Fields(JJ).Value) Then
                        ' Only adVarWChar columns get an empty string. Every other column type
                        ' gets 0.
                        If Rs5.Fields(JJ).Type = DataTypeEnum.adVarWChar Then
                            Rs5.Fields(JJ).Value = ""
                        Else
                            Rs5.Fields(JJ).Value = 0
                        End If
                        ' Update runs once for each null column and writes the replacement back
                        ' through Rs5, so the filled values reach the order file, not just the
                        ' recordset in memory.
                        Rs5.Update()
                    End If
                Next
                ' CFTCBM equal to "2" after trimming sets MainItemMea to "2". Any other value sets
                ' "1".
                If Trim(Rs5.Fields("CFTCBM").Value) = "2" Then
                    MainItemMea = "2"
                Else
                    MainItemMea = "1"
                End If
                ' QTY minus TSHQTY is the quantity still to pack. When it is zero or negative, or
                ' when QNTY is not positive, Text26, Text27 and Label29 are left as they were.
                If Rs5.Fields("QTY").Value - Rs5.Fields("TSHQTY").Value > 0 Then
                    ' QNTY is the number of pieces in a full box. Requiring it to be above zero
                    ' keeps the Mod and the division below from dividing by zero.
                    If Rs5.Fields("QNTY").Value > 0 Then
                        ' Worked example: QTY 250, TSHQTY 30 and QNTY 50 leave 220 to pack, and
                        ' ModQty = 220 Mod 50 = 20 pieces that do not fill a box.
                        ModQty = (Rs5.Fields("QTY").Value - Rs5.Fields("TSHQTY").Value) Mod Rs5.Fields("QNTY").Value
                        ' Int drops the fraction of the quotient: 220 / 50 = 4.4 gives BoxQty = 4
                        ' full boxes.
                        BoxQty = Int((Rs5.Fields("QTY").Value - Rs5.Fields("TSHQTY").Value) / Rs5.Fields("QNTY").Value)
                        ' When fewer pieces are left than one box holds, for example 30 left with
                        ' QNTY 50, BoxQty is 0 and Text26 and Text27 keep whatever they showed
                        ' before.
                        If BoxQty > 0 Then
                            Text26.Text = CStr(BoxQty)
                            Text27.Text = CStr(Rs5.Fields("QNTY").Value)
                        End If
                        ' Label29 appears only when part of a box remains. With 50 per box, 220
                        ' left shows a 20-piece shortfall, while 200 left hides the label.
                        If ModQty > 0 Then
                            Label29.Visible = True
                            Label29.ForeColor = Color.Red
                            ' The label is placed just to the right of Text27 and one
                            ' ScrRate-scaled step below Label26. Its height is scaled by ScrRate
                            ' and its width by ScrRate2.
                            Label29.Left = Text27.Left + Text27.Width
                            Label29.Top = Label26.Top + ScrRate * 300
                            Label29.Height = ScrRate * 300
                            Label29.Width = ScrRate2 * 1500
                            ' The text says that this line still has ModQty pieces short of a full
                            ' box.
                            Label29.Text = "此項還有 " & ModQty & " 不足整箱"
                        Else
                            ' Hiding the label when the remaining quantity is an exact multiple of
                            ' QNTY clears a shortfall warning left by an earlier lookup.
                            Label29.Visible = False
                        End If
                    End If
                End If
            End If
        End If
    End Sub
End Class
