' Finds one line in an order's item file from whichever search box the user filled, then prepares
' the packing-list entry fields for that line and passes control to PkItemInput. PINO comes from
' Text20, and the shared recordset Rs5 is reused, or reloaded through CallPiFileOnly when the
' order changes. A cascade of index seeks (serial, NBR, OURNBR, PINBR, FCTYNBR) records its
' outcome in the shared code CHK and the matched ITMREC in RECN. Duplicates and misses show a
' message and return through PiNbrChs. A single match re-seeks the line, fills the carton range,
' quantity, weights and volume, picks OptItem0 or OptItem4, writes PSHQTY back and refreshes the
' summary labels. The method reads form state set elsewhere: FRTCAC, LASTPKG, InsertAfterPkno,
' PKNO, Para2, ItmOrCsRec, TTMEA, TTGW and TTPKG.
Option Strict Off
Option Explicit On

Imports ADODB
Partial Public Class ExpPkReport
    Inherits System.Windows.Forms.Form
	
	
    ''' <summary>
    ''' With Option Strict Off, field values and sums such as InsertAfterPkno + 1 are assigned
    ''' straight to Text properties and converted at run time. A DBNull or non-numeric value
    ''' therefore fails only when that line runs, not at compile time. The method returns nothing.
    ''' Its results are CHK, RECN, MainItemMea, the Text10 to Text15 boxes, the chosen option and
    ''' the labels, all of which later handlers read.
    ''' </summary>
    Public Sub PiItemFind()
        ' PINO is trimmed so that spaces around the typed order number do not count as a different
        ' order in the OPINO comparison just below.
        PINO = Trim(Text20.Text)
        ' The order file is reopened only when the order number or directory changed. Otherwise
        ' the open Rs5 is reused.
        If OPINO <> PINO Or DEPTDIR <> OPIDIR Then
            ' The recordset is closed before its connection. In LOCAL and AZURE modes the
            ' connection stays open and only the recordset is reopened.
            Rs5.Close()
            ' GoVer decides whether Conn5 is closed with the recordset. Only the two named modes
            ' keep it open, and every other value closes it.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                ' Once Conn5 is closed, CallPiFileOnly has to reconnect as well as reopen Rs5.
                ' Otherwise the RecordCount read that follows the reload would fail.
                Conn5.Close()
            End If
            ' OPIDIR first takes DEPTDIR and is then overwritten a few lines below, so only the
            ' extended folder path remains after this block.
            OPIDIR = DEPTDIR
            ' OPINO records which order Rs5 holds, so a later call with the same order skips the
            ' reload.
            OPINO = PINO
            ' The path is built by plain concatenation, so DEPTDIR needs a trailing path separator
            ' for OPERATE\PI-FILE\ to become a subfolder of it.
            OPIDIR = DEPTDIR & "OPERATE\PI-FILE\"
            ' Rs5 must be open again after this call, because RecordCount is read straight away.
            CallPiFileOnly()
        End If
        ' An empty order file ends here, and no lookup is attempted.
        If Rs5.RecordCount = 0 Then
            ' The message names the trimmed order number, so the user can see exactly which order
            ' came back empty.
            MsgBox("訂單 " & PINO & " 沒有任何一筆資料 !!")
            ' This exit comes before any search, so CHK and RECN still hold whatever an earlier
            ' call left in them when PiNbrChs takes over.
            PiNbrChs()
            Exit Sub
        End If
        ' The order line is found by the first filled field that matches, in this order: Text21
        ' (serial, index chosen by ItmOrCsRec), Text22 (NBR), Text23 (OURNBR), Text24 (PINBR),
        ' Text25 (FCTYNBR). A filled field that finds nothing falls through to the next one. Every
        ' path sets CHK to an xxHAVE code (one match), an xxTWO code (duplicates) or NOHAVE, so no
        ' value from an earlier call survives.
        If Trim(Text21.Text) <> "" AndAlso IsNumeric(Text21.Text) Then
            ' Requery rereads the order file before each Seek, so rows changed since it was opened
            ' are seen. The Index has to be set before Seek.
            Rs5.Requery()
            ' ItmOrCsRec chooses which serial Text21 means. Only the exact value "CSREC" selects
            ' the customer-serial index, and any other value, blank included, searches by ITMREC.
            If ItmOrCsRec = "CSREC" Then
                Rs5.Index = "CSREC"
            Else
                Rs5.Index = "ITMREC"
            End If
            ' Text21 is numeric here; a non-numeric entry is passed over like a blank one.
            Rs5.Seek(CDbl(Text21.Text))
            ' Seek leaves the recordset at EOF when no row carries the key. EOF is the only test
            ' used throughout this method to tell a hit from a miss.
            If Not Rs5.EOF Then
                If ItmOrCsRec = "CSREC" Then
                    ' The row's ITMREC is saved, not its CSREC. For example, CSREC 7 may sit on
                    ' ITMREC 12, and 12 is the key the final re-seek uses.
                    RECN = Rs5.Fields("ITMREC").Value
                    ' Duplicate check. Seek with no option lands on the first row equal to the key
                    ' in index order, so any second row with the same key sits right after it.
                    ' Stepping one row ahead and comparing the key tells a single match (CSHAVE)
                    ' from two or more (CSTWO).
                    Rs5.MoveNext()
                    ' The match sits on the last row of the index when MoveNext reaches EOF. No
                    ' later row can repeat the key, so the match counts as single.
                    If Not Rs5.EOF Then
                        ' The stored CSREC is compared numerically with the entered text, so
                        ' entries such as "7" and "7.0" both equal a CSREC of 7.
                        If Rs5.Fields("CSREC").Value = CDbl(Text21.Text) Then
                            CHK = "CSTWO"
                        Else
                            CHK = "CSHAVE"
                        End If
                        ' Step back onto the first match. RECN already holds its ITMREC, so the
                        ' final lookup does not depend on this position.
                        Rs5.MovePrevious()
                    Else
                        ' A match on the last row of the CSREC index is single by definition,
                        ' because there is no following row to compare with.
                        CHK = "CSHAVE"
                    End If
                Else
                    ' When searching by order line number, a second row with the same ITMREC gives
                    ' RCTWO, which stops the screen.
                    RECN = Rs5.Fields("ITMREC").Value
                    ' The same one-row look-ahead as for CSREC is used. The key compared is
                    ' ITMREC, because that is the index in use in this branch.
                    Rs5.MoveNext()
                    If Not Rs5.EOF Then
                        ' For example, with Text21 = 5, index rows ITMREC 5, 5 give RCTWO, while
                        ' rows 5, 6 give RCHAVE.
                        If Rs5.Fields("ITMREC").Value = CDbl(Text21.Text) Then
                            CHK = "RCTWO"
                        Else
                            CHK = "RCHAVE"
                        End If
                        ' Stepping back leaves the cursor on the first match, although the final
                        ' lookup re-seeks by RECN anyway.
                        Rs5.MovePrevious()
                    Else
                        CHK = "RCHAVE"
                    End If
                End If
            Else
                ' Text21 was filled but matched nothing, so the search goes on with the remaining
                ' fields. This block and the one for an empty Text21 run the same cascade, so a
                ' change to one must be copied to the other.
                If Trim(Text22.Text) <> "" Then
                    ' Requery runs before each index switch, following the same pattern as the
                    ' serial search, so every Seek works on freshly read rows.
                    Rs5.Requery()
                    ' NBR holds the value that Label211 later shows for the matched line.
                    Rs5.Index = "NBR"
                    ' The emptiness check trims, but Seek and the duplicate check use the text as
                    ' typed, spaces included.
                    Rs5.Seek(Text22.Text)
                    ' A hit here ends the cascade, and Text23 to Text25 are ignored even if they
                    ' are filled.
                    If Not Rs5.EOF Then
                        RECN = Rs5.Fields("ITMREC").Value
                        Rs5.MoveNext()
                        If Not Rs5.EOF Then
                            ' The text comparison is exact. For example, rows A100, A100 give
                            ' PNTWO, while A100, A101 give PNHAVE.
                            If Rs5.Fields("NBR").Value = Text22.Text Then
                                CHK = "PNTWO"
                            Else
                                CHK = "PNHAVE"
                            End If
                            ' Every look-ahead that does not end at EOF steps back afterwards, so
                            ' each branch leaves the cursor in the same place relative to its
                            ' match.
                            Rs5.MovePrevious()
                        Else
                            CHK = "PNHAVE"
                        End If
                    Else
                        ' NBR was entered but not found, so OURNBR is tried next with the same
                        ' seek-and-look-ahead steps.
                        If Trim(Text23.Text) <> "" Then
                            Rs5.Requery()
                            ' OURNBR holds the value that Label212 shows for the matched line.
                            Rs5.Index = "OURNBR"
                            Rs5.Seek(Text23.Text)
                            If Not Rs5.EOF Then
                                RECN = Rs5.Fields("ITMREC").Value
                                Rs5.MoveNext()
                                If Not Rs5.EOF Then
                                    ' A repeated OURNBR gives ONTWO. That code shares the
                                    ' part-number duplicate message further down.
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
                                ' OURNBR was entered but not found, so PINBR is tried next.
                                If Trim(Text24.Text) <> "" Then
                                    Rs5.Requery()
                                    ' PINBR holds the value that Label213 shows. Its codes are
                                    ' CNHAVE and CNTWO.
                                    Rs5.Index = "PINBR"
                                    Rs5.Seek(Text24.Text)
                                    If Not Rs5.EOF Then
                                        RECN = Rs5.Fields("ITMREC").Value
                                        Rs5.MoveNext()
                                        If Not Rs5.EOF Then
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
                                        ' This is the last field in the cascade. A miss here
                                        ' leaves NOHAVE as the only possible outcome.
                                        If Trim(Text25.Text) <> "" Then
                                            Rs5.Requery()
                                            ' FCTYNBR holds the value that Label214 shows. Its
                                            ' codes are FNHAVE and FNTWO.
                                            Rs5.Index = "FCTYNBR"
                                            Rs5.Seek(Text25.Text)
                                            If Not Rs5.EOF Then
                                                RECN = Rs5.Fields("ITMREC").Value
                                                Rs5.MoveNext()
                                                If Not Rs5.EOF Then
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
                                                ' Every search field was either empty or had no
                                                ' match.
                                                CHK = "NOHAVE"
                                            End If
                                        Else
                                            ' NBR, OURNBR and PINBR all missed and Text25 is
                                            ' empty, so nothing more can be searched.
                                            CHK = "NOHAVE"
                                        End If
                                    End If
                                Else
                                    ' Text24 is empty here, so after the OURNBR miss the search
                                    ' goes straight to FCTYNBR.
                                    If Trim(Text25.Text) <> "" Then
                                        Rs5.Requery()
                                        Rs5.Index = "FCTYNBR"
                                        Rs5.Seek(Text25.Text)
                                        If Not Rs5.EOF Then
                                            RECN = Rs5.Fields("ITMREC").Value
                                            Rs5.MoveNext()
                                            If Not Rs5.EOF Then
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
                            ' Text23 is empty, so after the NBR miss the search moves on to PINBR.
                            If Trim(Text24.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "PINBR"
                                Rs5.Seek(Text24.Text)
                                If Not Rs5.EOF Then
                                    RECN = Rs5.Fields("ITMREC").Value
                                    Rs5.MoveNext()
                                    If Not Rs5.EOF Then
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
                                    ' PINBR missed, so the search falls back to FCTYNBR when
                                    ' Text25 has text.
                                    If Trim(Text25.Text) <> "" Then
                                        Rs5.Requery()
                                        Rs5.Index = "FCTYNBR"
                                        Rs5.Seek(Text25.Text)
                                        If Not Rs5.EOF Then
                                            RECN = Rs5.Fields("ITMREC").Value
                                            Rs5.MoveNext()
                                            If Not Rs5.EOF Then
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
                                ' Text23 and Text24 are both empty, so only FCTYNBR is left to try
                                ' after the NBR miss.
                                If Trim(Text25.Text) <> "" Then
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text)
                                    If Not Rs5.EOF Then
                                        RECN = Rs5.Fields("ITMREC").Value
                                        Rs5.MoveNext()
                                        If Not Rs5.EOF Then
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
                    ' Text22 is empty in this branch, which comes after a Text21 miss, so the
                    ' part-number search starts at OURNBR.
                    If Trim(Text23.Text) <> "" Then
                        Rs5.Requery()
                        Rs5.Index = "OURNBR"
                        Rs5.Seek(Text23.Text)
                        If Not Rs5.EOF Then
                            RECN = Rs5.Fields("ITMREC").Value
                            Rs5.MoveNext()
                            If Not Rs5.EOF Then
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
                            ' OURNBR missed, so PINBR comes next.
                            If Trim(Text24.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "PINBR"
                                Rs5.Seek(Text24.Text)
                                If Not Rs5.EOF Then
                                    RECN = Rs5.Fields("ITMREC").Value
                                    Rs5.MoveNext()
                                    If Not Rs5.EOF Then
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
                                    ' PINBR missed too, so FCTYNBR is the last lookup.
                                    If Trim(Text25.Text) <> "" Then
                                        Rs5.Requery()
                                        Rs5.Index = "FCTYNBR"
                                        Rs5.Seek(Text25.Text)
                                        If Not Rs5.EOF Then
                                            RECN = Rs5.Fields("ITMREC").Value
                                            Rs5.MoveNext()
                                            If Not Rs5.EOF Then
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
                                ' Text24 is empty, so FCTYNBR follows the OURNBR miss directly.
                                If Trim(Text25.Text) <> "" Then
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text)
                                    If Not Rs5.EOF Then
                                        RECN = Rs5.Fields("ITMREC").Value
                                        Rs5.MoveNext()
                                        If Not Rs5.EOF Then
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
                        ' Text22 and Text23 are both empty, so the search starts at PINBR.
                        If Trim(Text24.Text) <> "" Then
                            Rs5.Requery()
                            Rs5.Index = "PINBR"
                            Rs5.Seek(Text24.Text)
                            If Not Rs5.EOF Then
                                RECN = Rs5.Fields("ITMREC").Value
                                Rs5.MoveNext()
                                If Not Rs5.EOF Then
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
                                ' PINBR missed, so the search falls back to FCTYNBR.
                                If Trim(Text25.Text) <> "" Then
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text)
                                    If Not Rs5.EOF Then
                                        RECN = Rs5.Fields("ITMREC").Value
                                        Rs5.MoveNext()
                                        If Not Rs5.EOF Then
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
                            ' Only Text25 is left to search in this path.
                            If Trim(Text25.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "FCTYNBR"
                                Rs5.Seek(Text25.Text)
                                If Not Rs5.EOF Then
                                    RECN = Rs5.Fields("ITMREC").Value
                                    Rs5.MoveNext()
                                    If Not Rs5.EOF Then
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
                                ' Every part-number box is empty after a Text21 miss, so the
                                ' serial miss alone produces NOHAVE.
                                CHK = "NOHAVE"
                            End If
                        End If
                    End If
                End If
            End If
        Else
            ' Text21 is empty or not numeric, so the same cascade starts at Text22.
            If Trim(Text22.Text) <> "" Then
                ' Text21 was not used, so NBR is searched first. From here on the branches mirror
                ' those under the Text21 miss.
                Rs5.Requery()
                Rs5.Index = "NBR"
                Rs5.Seek(Text22.Text)
                If Not Rs5.EOF Then
                    RECN = Rs5.Fields("ITMREC").Value
                    Rs5.MoveNext()
                    If Not Rs5.EOF Then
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
                    ' NBR missed, so OURNBR comes next.
                    If Trim(Text23.Text) <> "" Then
                        Rs5.Requery()
                        Rs5.Index = "OURNBR"
                        Rs5.Seek(Text23.Text)
                        If Not Rs5.EOF Then
                            RECN = Rs5.Fields("ITMREC").Value
                            Rs5.MoveNext()
                            If Not Rs5.EOF Then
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
                            ' OURNBR missed, so the search tries PINBR.
                            If Trim(Text24.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "PINBR"
                                Rs5.Seek(Text24.Text)
                                If Not Rs5.EOF Then
                                    RECN = Rs5.Fields("ITMREC").Value
                                    Rs5.MoveNext()
                                    If Not Rs5.EOF Then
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
                                    ' PINBR missed, so FCTYNBR is the last chance.
                                    If Trim(Text25.Text) <> "" Then
                                        Rs5.Requery()
                                        Rs5.Index = "FCTYNBR"
                                        Rs5.Seek(Text25.Text)
                                        If Not Rs5.EOF Then
                                            RECN = Rs5.Fields("ITMREC").Value
                                            Rs5.MoveNext()
                                            If Not Rs5.EOF Then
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
                                ' Text24 is empty, so the search goes straight from the OURNBR
                                ' miss to FCTYNBR.
                                If Trim(Text25.Text) <> "" Then
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text)
                                    If Not Rs5.EOF Then
                                        RECN = Rs5.Fields("ITMREC").Value
                                        Rs5.MoveNext()
                                        If Not Rs5.EOF Then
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
                        ' Text23 is empty, so PINBR follows the NBR miss.
                        If Trim(Text24.Text) <> "" Then
                            Rs5.Requery()
                            Rs5.Index = "PINBR"
                            Rs5.Seek(Text24.Text)
                            If Not Rs5.EOF Then
                                RECN = Rs5.Fields("ITMREC").Value
                                Rs5.MoveNext()
                                If Not Rs5.EOF Then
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
                                ' PINBR missed, so the search falls back to FCTYNBR.
                                If Trim(Text25.Text) <> "" Then
                                    Rs5.Requery()
                                    Rs5.Index = "FCTYNBR"
                                    Rs5.Seek(Text25.Text)
                                    If Not Rs5.EOF Then
                                        RECN = Rs5.Fields("ITMREC").Value
                                        Rs5.MoveNext()
                                        If Not Rs5.EOF Then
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
                            ' Text23 and Text24 are empty, so only FCTYNBR remains.
                            If Trim(Text25.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "FCTYNBR"
                                Rs5.Seek(Text25.Text)
                                If Not Rs5.EOF Then
                                    RECN = Rs5.Fields("ITMREC").Value
                                    Rs5.MoveNext()
                                    If Not Rs5.EOF Then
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
                ' Neither Text21 nor Text22 is in use, so OURNBR is searched first.
                If Trim(Text23.Text) <> "" Then
                    Rs5.Requery()
                    Rs5.Index = "OURNBR"
                    Rs5.Seek(Text23.Text)
                    If Not Rs5.EOF Then
                        RECN = Rs5.Fields("ITMREC").Value
                        Rs5.MoveNext()
                        If Not Rs5.EOF Then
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
                        ' OURNBR missed, so the search tries PINBR.
                        If Trim(Text24.Text) <> "" Then
                            Rs5.Requery()
                            Rs5.Index = "PINBR"
                            Rs5.Seek(Text24.Text)
                            If Not Rs5.EOF Then
                                RECN = Rs5.Fields("ITMREC").Value
                                Rs5.MoveNext()
                                If Not Rs5.EOF Then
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
                                    Rs5.Seek(Text25.Text)
                                    If Not Rs5.EOF Then
                                        RECN = Rs5.Fields("ITMREC").Value
                                        Rs5.MoveNext()
                                        If Not Rs5.EOF Then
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
                            ' Text24 is empty, so the search moves from the OURNBR miss to
                            ' FCTYNBR.
                            If Trim(Text25.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "FCTYNBR"
                                Rs5.Seek(Text25.Text)
                                If Not Rs5.EOF Then
                                    RECN = Rs5.Fields("ITMREC").Value
                                    Rs5.MoveNext()
                                    If Not Rs5.EOF Then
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
                    ' Only PINBR and FCTYNBR are possible in this path, and PINBR is tried first.
                    If Trim(Text24.Text) <> "" Then
                        Rs5.Requery()
                        Rs5.Index = "PINBR"
                        Rs5.Seek(Text24.Text)
                        If Not Rs5.EOF Then
                            RECN = Rs5.Fields("ITMREC").Value
                            Rs5.MoveNext()
                            If Not Rs5.EOF Then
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
                            ' PINBR missed, so the search falls back to FCTYNBR.
                            If Trim(Text25.Text) <> "" Then
                                Rs5.Requery()
                                Rs5.Index = "FCTYNBR"
                                Rs5.Seek(Text25.Text)
                                If Not Rs5.EOF Then
                                    RECN = Rs5.Fields("ITMREC").Value
                                    Rs5.MoveNext()
                                    If Not Rs5.EOF Then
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
                        ' Every box but Text25 is empty or unusable, so FCTYNBR is the only search
                        ' made.
                        If Trim(Text25.Text) <> "" Then
                            Rs5.Requery()
                            Rs5.Index = "FCTYNBR"
                            Rs5.Seek(Text25.Text)
                            If Not Rs5.EOF Then
                                RECN = Rs5.Fields("ITMREC").Value
                                Rs5.MoveNext()
                                If Not Rs5.EOF Then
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
                            ' All five boxes are empty, or Text21 holds non-numeric text and the
                            ' rest are empty, so no Seek runs at all.
                            CHK = "NOHAVE"
                        End If
                    End If
                End If
            End If
        End If
        ' Any duplicate stops the screen before a line is chosen, since the re-seek by ITMREC
        ' could only reach the first of the duplicates. PiNbrChs runs on every exit that does not
        ' reach PkItemInput.
        If CHK = "RCTWO" Or CHK = "CSTWO" Or CHK = "PNTWO" Or CHK = "ONTWO" Or CHK = "CNTWO" Or CHK = "FNTWO" Then
            ' The two serial duplicates get their own messages, while the four part-number
            ' duplicates share one message in the Else branch.
            If CHK = "RCTWO" Or CHK = "CSTWO" Then
                If CHK = "RCTWO" Then
                    ' A duplicate ITMREC means the order's line numbers are not unique, and no
                    ' entry on this screen can tell those lines apart.
                    MsgBox("此訂單有兩筆以上的資料訂單筆號相同, 裝箱單作業必須停止 !! 請連絡程式設計人 !!!")
                End If
                If CHK = "CSTWO" Then
                    ' For a duplicate customer serial, the user has to search by order line number
                    ' instead.
                    MsgBox("此訂單有兩筆以上的資料客戶原始序號相同, 一定要輸入P/I的第幾筆才能正確找到 !!!")
                End If
                ' No fields are filled and no option is checked on these exits, so the entry boxes
                ' keep their earlier contents.
                PiNbrChs()
                Exit Sub
            Else
                ' A duplicate part number of any kind (NBR, OURNBR, PINBR, FCTYNBR) shares this
                ' message, and the user has to enter the line number.
                MsgBox("此訂單有兩筆以上的資料原廠編號....相同, 一定要輸入第幾筆才能正確找到 !!!")
                ' The user can still reach the line by entering its serial in Text21, which is
                ' searched before any part-number box.
                PiNbrChs()
                Exit Sub
            End If
        End If
        ' Exactly one line matched.
        If CHK <> "NOHAVE" Then
            ' Requery is needed again because the earlier look-ahead, or a different index, may
            ' have moved the cursor.
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            ' Re-seek on ITMREC with the saved RECN so the cursor lands on the matched line,
            ' whichever field found it. This is why every branch stores ITMREC in RECN, even the
            ' CSREC and part-number searches. It is also why a duplicate ITMREC (RCTWO) has to
            ' stop the screen: this seek could only land on the first of the duplicates.
            Rs5.Seek(CDbl(RECN))
            ' Every column of the matched row is scanned once. Later steps divide PACK, format NW
            ' and GW and compare QNTY, and a DBNull in any of these would throw.
            For J As Integer = 0 To Rs5.Fields.Count - 1
                If IsDBNull(Rs5.Fields(J).Value) Then
                    ' Only adVarWChar columns get an empty string. Every other column type,
                    ' numeric or otherwise, gets 0.
                    If Rs5.Fields(J).Type = DataTypeEnum.adVarWChar Then
                        Rs5.Fields(J).Value = ""
                    Else
                        Rs5.Fields(J).Value = 0
                    End If
                    ' Update runs once for each null field, so the replacement values are saved to
                    ' the order file and the same row will not be null on the next lookup.
                    Rs5.Update()
                End If
            Next J
            ' CFTCBM "2" marks an item whose PACK is in CBM. Any other value, blank included, is
            ' taken as CFT. FRTCAC uses the same code for the whole packing list, and PACK is
            ' converted whenever the two differ.
            If Trim(Rs5.Fields("CFTCBM").Value) = "2" Then
                ' MainItemMea is a form field that OptItem0_KeyDown also reads. The unit chosen
                ' here therefore also drives the conversion when the user later presses Enter on a
                ' packing option.
                MainItemMea = "2"
            Else
                MainItemMea = "1"
            End If
            ' Text26 is the carton count and Text27 the quantity per carton. Both must be filled
            ' and numeric to fill the carton range. Otherwise only the weights and volume are
            ' filled from the item.
            If Trim(Text26.Text) <> "" And Trim(Text27.Text) <> "" And IsNumeric(Text26.Text) And IsNumeric(Text27.Text) Then
                ' Para2 "IN" inserts the cartons after InsertAfterPkno. Any other value appends
                ' them after LASTPKG, the last carton number so far.
                If Para2 = "IN" Then
                    ' Text26 has already passed IsNumeric, so CDbl cannot fail here. The count
                    ' picks one of three paths: exactly one, more than one, or less than one.
                    If CDbl(Text26.Text) = 1 Then
                        ' For one carton only the start carton is set, and the end carton is left
                        ' blank.
                        Text10.Text = InsertAfterPkno + 1
                        ' The one-carton layout (OptItem0) hides Text11, so it is left empty here
                        ' to match.
                        Text11.Text = ""
                        ' CDbl normalises the typed quantity. For example, "012" is shown back as
                        ' 12.
                        Text12.Text = CDbl(Text27.Text)
                        ' NW, GW and PACK are per full carton of QNTY pieces. They are copied only
                        ' when the entered quantity per carton equals QNTY. For any other quantity
                        ' they are left blank for the user to enter.
                        If CDbl(Text27.Text) = Rs5.Fields("QNTY").Value Then
                            ' The comparison is numeric. For example, Text27 "24" against QNTY 24
                            ' copies the weights, while 20 against 24 leaves them blank.
                            Text13.Text = Rs5.Fields("NW").Value
                            Text14.Text = Rs5.Fields("GW").Value
                            ' FRTCAC is read directly here as the packing-list unit, with "2"
                            ' meaning CBM. The item's own unit is in MainItemMea.
                            If FRTCAC = "2" Then
                                If MainItemMea = "2" Then
                                    ' Item and list both use CBM, so PACK is shown as stored,
                                    ' without rounding.
                                    Text15.Text = Rs5.Fields("PACK").Value
                                Else
                                    ' CFT to CBM uses 1 CBM = 35.315 CFT. For example, PACK of 10
                                    ' CFT gives 10 / 35.315 = 0.28317, shown as 0.2832. CBM keeps
                                    ' four decimals and CFT keeps two.
                                    Text15.Text = Format(Rs5.Fields("PACK").Value / 35.315, "#0.####")
                                    ' The message warns the user that any volume they type for
                                    ' this item must be in CBM, not in the item's own CFT.
                                    MsgBox("此 ITEM 是以 CFT 報材積, 但整份 裝箱單是選擇用 CBM 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CBM 輸入 !!")
                                End If
                            Else
                                If MainItemMea = "2" Then
                                    ' CBM to CFT: for example, PACK of 0.2 CBM gives 0.2 * 35.315
                                    ' = 7.063, shown as 7.06.
                                    Text15.Text = Format(Rs5.Fields("PACK").Value * 35.315, "#0.##")
                                    MsgBox("此 ITEM 是以 CBM 報材積, 但整份 裝箱單是選擇用 CFT 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CFT 輸入 !!")
                                Else
                                    ' Item and list both use CFT, so no conversion or message is
                                    ' needed.
                                    Text15.Text = Rs5.Fields("PACK").Value
                                End If
                            End If
                        Else
                            ' Weights and volume are cleared rather than scaled, so a partial
                            ' carton never shows full-carton figures.
                            Text13.Text = ""
                            Text14.Text = ""
                            Text15.Text = ""
                        End If
                        ' OptItem0 is chosen for a single carton and OptItem4 in every other case.
                        OptItem0.Checked = True
                    Else
                        ' Counts above one give a range, with the end carton found by adding the
                        ' count to the base.
                        If CDbl(Text26.Text) > 1 Then
                            ' The carton range runs from base + 1 to base + count. For example,
                            ' InsertAfterPkno 40 and 5 cartons give cartons 41 to 45.
                            Text10.Text = InsertAfterPkno + 1
                            ' Text11 is the last carton of the range. With InsertAfterPkno 40 and
                            ' a count of 1 the first branch applies instead, so no range is ever
                            ' built for a single carton.
                            Text11.Text = InsertAfterPkno + CDbl(Text26.Text)
                            Text12.Text = CDbl(Text27.Text)
                            ' The same full-carton test as in the single-carton branch decides
                            ' whether the item's figures are copied.
                            If CDbl(Text27.Text) = Rs5.Fields("QNTY").Value Then
                                Text13.Text = Rs5.Fields("NW").Value
                                Text14.Text = Rs5.Fields("GW").Value
                                If FRTCAC = "2" Then
                                    If MainItemMea = "2" Then
                                        Text15.Text = Rs5.Fields("PACK").Value
                                    Else
                                        Text15.Text = Format(Rs5.Fields("PACK").Value / 35.315, "#0.####")
                                        MsgBox("此 ITEM 是以 CFT 報材積, 但整份 裝箱單是選擇用 CBM 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CBM 輸入 !!")
                                    End If
                                Else
                                    If MainItemMea = "2" Then
                                        Text15.Text = Format(Rs5.Fields("PACK").Value * 35.315, "#0.##")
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
                            ' OptItem4 is the layout that shows every field, including Text11,
                            ' which now holds the end carton.
                            OptItem4.Checked = True
                        Else
                            ' A count below 1, including zero or a negative number, clears the
                            ' carton range, quantity, weights and volume.
                            Text10.Text = ""
                            Text11.Text = ""
                            Text12.Text = ""
                            Text13.Text = ""
                            Text14.Text = ""
                            Text15.Text = ""
                            ' Even after everything is cleared, OptItem4 is chosen, so the user
                            ' gets the layout with every field and can enter the range by hand.
                            OptItem4.Checked = True
                        End If
                    End If
                Else
                    ' In append mode the base is LASTPKG. For example, LASTPKG 40 and one carton
                    ' give start carton 41 with no end carton.
                    If CDbl(Text26.Text) = 1 Then
                        Text10.Text = LASTPKG + 1
                        Text11.Text = ""
                        ' Quantity per carton comes from Text27, as in the insert branch.
                        Text12.Text = CDbl(Text27.Text)
                        ' The full-carton comparison is repeated here, because the append branches
                        ' duplicate the insert ones with only the base changed.
                        If CDbl(Text27.Text) = Rs5.Fields("QNTY").Value Then
                            Text13.Text = Rs5.Fields("NW").Value
                            Text14.Text = Rs5.Fields("GW").Value
                            If FRTCAC = "2" Then
                                If MainItemMea = "2" Then
                                    Text15.Text = Rs5.Fields("PACK").Value
                                Else
                                    Text15.Text = Format(Rs5.Fields("PACK").Value / 35.315, "#0.####")
                                    MsgBox("此 ITEM 是以 CFT 報材積, 但整份 裝箱單是選擇用 CBM 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CBM 輸入 !!")
                                End If
                            Else
                                If MainItemMea = "2" Then
                                    Text15.Text = Format(Rs5.Fields("PACK").Value * 35.315, "#0.##")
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
                        ' A single appended carton also selects the one-item-per-carton layout.
                        OptItem0.Checked = True
                    Else
                        If CDbl(Text26.Text) > 1 Then
                            ' For example, LASTPKG 40 and 5 cartons give cartons 41 to 45.
                            Text10.Text = LASTPKG + 1
                            ' The end carton is LASTPKG plus the count, so the range covers
                            ' exactly that many cartons.
                            Text11.Text = LASTPKG + CDbl(Text26.Text)
                            Text12.Text = CDbl(Text27.Text)
                            ' Copying weights again depends on the quantity per carton equalling
                            ' QNTY.
                            If CDbl(Text27.Text) = Rs5.Fields("QNTY").Value Then
                                Text13.Text = Rs5.Fields("NW").Value
                                Text14.Text = Rs5.Fields("GW").Value
                                If FRTCAC = "2" Then
                                    If MainItemMea = "2" Then
                                        Text15.Text = Rs5.Fields("PACK").Value
                                    Else
                                        Text15.Text = Format(Rs5.Fields("PACK").Value / 35.315, "#0.####")
                                        MsgBox("此 ITEM 是以 CFT 報材積, 但整份 裝箱單是選擇用 CBM 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CBM 輸入 !!")
                                    End If
                                Else
                                    If MainItemMea = "2" Then
                                        Text15.Text = Format(Rs5.Fields("PACK").Value * 35.315, "#0.##")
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
                            ' A range of appended cartons selects the layout that shows every
                            ' field.
                            OptItem4.Checked = True
                        Else
                            Text10.Text = ""
                            Text11.Text = ""
                            Text12.Text = ""
                            Text13.Text = ""
                            Text14.Text = ""
                            Text15.Text = ""
                            ' A count below one in append mode clears the same fields as in insert
                            ' mode and still selects OptItem4.
                            OptItem4.Checked = True
                        End If
                    End If
                End If
            Else
                ' Without a usable count and quantity, the item's per-carton weights and volume
                ' are still shown, but the carton range and quantity are cleared.
                Text13.Text = Rs5.Fields("NW").Value
                ' Here NW and GW are copied without the QNTY check used in the range branches,
                ' because there is no entered quantity to compare with.
                Text14.Text = Rs5.Fields("GW").Value
                If FRTCAC = "2" Then
                    If MainItemMea = "2" Then
                        Text15.Text = Rs5.Fields("PACK").Value
                    Else
                        Text15.Text = Format(Rs5.Fields("PACK").Value / 35.315, "#0.####")
                        MsgBox("此 ITEM 是以 CFT 報材積, 但整份 裝箱單是選擇用 CBM 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CBM 輸入 !!")
                    End If
                Else
                    If MainItemMea = "2" Then
                        Text15.Text = Format(Rs5.Fields("PACK").Value * 35.315, "#0.##")
                        MsgBox("此 ITEM 是以 CBM 報材積, 但整份 裝箱單是選擇用 CFT 來計算 !! 系統已幫你轉換 !! 輸入時請 以 多少CFT 輸入 !!")
                    Else
                        Text15.Text = Rs5.Fields("PACK").Value
                    End If
                End If
                ' The carton range and quantity are cleared so that no figures from a previous
                ' line remain.
                Text10.Text = ""
                Text11.Text = ""
                Text12.Text = ""
                ' OptItem4 is chosen so that every field is visible for manual entry.
                OptItem4.Checked = True
            End If
            ' PSHQTY takes the quantity for this packing list. PK01 to PK10 hold packing-list
            ' numbers and BQ01 to BQ10 the matching quantities. The first slot equal to PKNO wins,
            ' and with no matching slot PSHQTY becomes 0. Each branch writes the value back to the
            ' order file with Update.
            If Rs5.Fields("PK01").Value = PKNO Then
                ' PKNO is compared slot by slot. If two slots held the same packing number, only
                ' the lower-numbered slot would be used.
                Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ01").Value
                Rs5.Update()
            ElseIf Rs5.Fields("PK02").Value = PKNO Then
                Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ02").Value
                Rs5.Update()
            ElseIf Rs5.Fields("PK03").Value = PKNO Then
                Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ03").Value
                Rs5.Update()
            ElseIf Rs5.Fields("PK04").Value = PKNO Then
                Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ04").Value
                Rs5.Update()
            ElseIf Rs5.Fields("PK05").Value = PKNO Then
                Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ05").Value
                Rs5.Update()
            ElseIf Rs5.Fields("PK06").Value = PKNO Then
                Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ06").Value
                Rs5.Update()
            ElseIf Rs5.Fields("PK07").Value = PKNO Then
                Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ07").Value
                Rs5.Update()
            ElseIf Rs5.Fields("PK08").Value = PKNO Then
                Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ08").Value
                Rs5.Update()
            ElseIf Rs5.Fields("PK09").Value = PKNO Then
                Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ09").Value
                Rs5.Update()
            ElseIf Rs5.Fields("PK10").Value = PKNO Then
                Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ10").Value
                Rs5.Update()
            Else
                ' With no slot matching PKNO, the row is still updated, so Label217 shows 0 for
                ' this packing list.
                Rs5.Fields("PSHQTY").Value = 0
                Rs5.Update()
            End If
            ' The "00000" format pads the serials to five digits, so 12 becomes 00012.
            Label210.Text = "訂單/客序: " & Format(Rs5.Fields("ITMREC").Value, "00000") & " /" & Format(Rs5.Fields("CSREC").Value, "00000")
            ' The part numbers are shown as stored. After the null repair, an empty text field
            ' shows only the caption.
            Label211.Text = "原廠編號: " & Rs5.Fields("NBR").Value
            Label212.Text = "公司編號: " & Rs5.Fields("OURNBR").Value
            Label213.Text = "客戶編號: " & Rs5.Fields("PINBR").Value
            Label214.Text = "工廠編號: " & Rs5.Fields("FCTYNBR").Value
            ' "######0" rounds to a whole number with at least one digit. For example, 1234.6
            ' shows as 1235 and 0 shows as 0.
            Label215.Text = "訂購數量: " & Format(Rs5.Fields("QTY").Value, "######0")
            Label216.Text = "總出貨量: " & Format(Rs5.Fields("TSHQTY").Value, "######0")
            ' This reads the PSHQTY value just written from the PK and BQ slots.
            Label217.Text = "此裝箱出: " & Format(Rs5.Fields("PSHQTY").Value, "######0")
            ' QNTY is the full-carton quantity that the Text27 comparison above is made against.
            Label218.Text = "一箱數量: " & Format(Rs5.Fields("QNTY").Value, "####0")
            ' Label219 copies Text15, so it shows the converted volume. When the quantity did not
            ' match QNTY, Text15 is blank and only the caption appears.
            If FRTCAC = "2" Then
                If MainItemMea = "2" Then
                    Label219.Text = "一箱CBM: " & Text15.Text
                Else
                    Label219.Text = "一箱CBM: " & Text15.Text
                End If
            Else
                If MainItemMea = "2" Then
                    Label219.Text = "一箱CFT: " & Text15.Text
                Else
                    Label219.Text = "一箱CFT: " & Text15.Text
                End If
            End If
            ' "##0.00" always keeps two decimals. For example, 3.5 shows as 3.50.
            Label220.Text = "一箱淨重: " & Format(Rs5.Fields("NW").Value, "##0.00")
            Label221.Text = "一箱毛重: " & Format(Rs5.Fields("GW").Value, "##0.00")
            ' The unit on the total volume follows FRTCAC, the unit chosen for the whole packing
            ' list, not the item's own CFTCBM.
            If FRTCAC = "2" Then
                ' TTMEA is a running total kept outside this method. It is formatted with
                ' thousands separators and two decimals, so 1234.5 shows as 1,234.50.
                Label222.Text = "總材積: " & Format(TTMEA, "##,##0.00") & " CBM"
            Else
                Label222.Text = "總材積: " & Format(TTMEA, "##,##0.00") & "CFT"
            End If
            ' TTGW is shown in kilograms with two decimals and thousands grouping.
            Label223.Text = "總毛重: " & Format(TTGW, "###,##0.00") & " KGS"
            ' LASTPKG is grouped by thousands, so 1200 shows as 1,200. TTPKG is added as it
            ' stands, without formatting.
            Label224.Text = "尾箱號/總箱數: " & Format(LASTPKG, "##,##0") & " / " & TTPKG
            ' This is reached only after exactly one line matched, and data entry for the line
            ' continues in PkItemInput.
            Call PkItemInput()
            ' Exit Sub keeps control from reaching the Else branch's message after PkItemInput
            ' returns.
            Exit Sub
        Else
            ' This message also appears when every search field is empty.
            MsgBox("訂單 " & PINO & " 中沒有這筆資料 !!")
            ' PiNbrChs takes over after a miss, just as after a duplicate, and the entry boxes are
            ' left untouched.
            PiNbrChs()
            Exit Sub
        End If
    End Sub
End Class
