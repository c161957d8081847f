' Handles the print-send click for a material order. For the ODPRNT print form it checks that Rs1
' holds order lines and may renumber their ITMREC values. It then builds or refreshes one Rs6
' summary row per supplier code (SFCTY): the order amount is summed from the lines, the name and
' SCSTDLR come from Rs8, and 21 remark fields are filled. Rs1, Rs6, Rs8, Conn1, MFA, PINO, PPINO,
' CaseType, LASTDO and the Text7 remark boxes are declared outside this method and keep their
' values across it. OpenRs1, OpenRs8 and OpenRs6 must run before any recordset is read, and
' OdRcdChk runs last on the ODPRNT path.
Imports ADODB
Partial Public Class FrmNoMrpMatOdrPrt
    Inherits System.Windows.Forms.Form

    Private Sub CmdPrtSend_Click(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ControlHide()
        ' Only the ODPRNT print form does work below; ControlHide above runs for every form, and
        ' any other form value ends after it.
        If ExpTableStru.PRTFORM = "ODPRNT" Then
            OpenRs1()
            OpenRs8()
            OpenRs6()
            ' An order with no lines ends the screen: the recordsets and Conn1 are closed, this
            ' form closes and CMBALL is shown again, so nothing else runs.
            If Rs1.RecordCount = 0 Then
                MsgBox("這張 物料訂單 沒有任何一筆資料 ! 無單可印 !!!")
                Rs1.Close()
                Conn1.Close()
                RsOp1 = "N"
                CloseRsConn()
                Me.Close()
                CMBALL.Show()
                Exit Sub
            End If
            ' With MPUMK empty, the lines are renumbered in ITMREC order. The loop walks backward
            ' from the last record, writing the count and decrementing it, so three lines get
            ' ITMREC 3, 2, 1 from last to first, a gap-free 1..N sequence. The index is then set
            ' back to SFCTY.
            If ExpTableStru.MPUMK = "" Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                PIRECNO = Rs1.RecordCount
                If PIRECNO > 0 Then
                    Rs1.MoveLast()
                    While Not Rs1.BOF
                        Rs1.Fields("ITMREC").Value = PIRECNO
                        Rs1.Update()
                        Rs1.MovePrevious()
                        PIRECNO = PIRECNO - 1
                    End While
                    Rs1.Requery()
                    Rs1.Index = "SFCTY"
                End If
            End If
            ' Because the test uses Or, the supplier summary is rebuilt unless MPUMK is P,
            ' OptAcnt2 is unchecked and Text5(5) is blank; only that remaining case takes the
            ' remark-only refresh in the Else branch.
            If ExpTableStru.MPUMK <> "P" Or OptAcnt2.Checked = True Or Trim(Text5(5).Text) <> "" Then
                ' These are late-bound Object variables. FFF tracks the end of Rs1: it is N before
                ' the last line is reached, X on the pass where the current line is the last one,
                ' and Y afterwards.
                Dim FFF, PMFA, LASTFAC, USEORD As Object
                ' When remarks are wanted, Text7(1..21) are filled from RMK01..RMK21 of the Rs8
                ' GENERAL row, with nulls becoming empty text, or cleared if that row is missing;
                ' they later serve as fallback remarks for suppliers that Rs8 has no row for.
                If OptOmk2.Checked = True Or Trim(Text5(5).Text) <> "" Then
                    Rs8.Requery()
                    Rs8.Index = "CODE"
                    Rs8.Seek("GENERAL")
                    If Rs8.EOF = False Then
                        For I As Integer = 1 To 21
                            OMK = "RMK" & Format(I, "00")
                            If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                Text7(I).Text = Rs8.Fields(OMK).Value
                            Else
                                Text7(I).Text = ""
                            End If
                        Next
                    Else
                        For I As Integer = 1 To 21
                            Text7(I).Text = ""
                        Next
                    End If
                End If
                ' Grouping needs Rs1 sorted by SFCTY so that equal supplier codes are adjacent;
                ' MFA starts as the first line's trimmed code, so the first line always joins the
                ' first group.
                Rs1.Requery()
                Rs1.Index = "SFCTY"
                Rs1.MoveLast()
                FFF = "N"
                Rs1.MoveFirst()
                If Trim(Rs1.Fields("SFCTY").Value) <> "" Then
                    MFA = Trim(Rs1.Fields("SFCTY").Value)
                Else
                    MFA = ""
                End If
                USEORD = 0
                LASTFAC = ""
                ' Each pass peeks one record ahead to learn whether the current line is last. A
                ' line whose code equals MFA adds BEODRQ * SCST to USEORD. A line with a new code
                ' is not added yet: the cursor steps back one, MFA's total is written, MFA becomes
                ' the new code and USEORD resets, so the MoveNext at the bottom revisits that
                ' line. Example with sorted lines A(2×5), A(1×10), B(3×4): A totals 20 and is
                ' written when B is met; B is then revisited, adds 12, and is written as the final
                ' group.
                While Rs1.EOF = False
                    If Trim(Rs1.Fields("SFCTY").Value) <> "" Then
                        PMFA = Trim(Rs1.Fields("SFCTY").Value)
                    Else
                        PMFA = ""
                    End If
                    Rs1.MoveNext()
                    If Rs1.EOF = True Then
                        If FFF = "N" Then
                            FFF = "X"
                        Else
                            FFF = "Y"
                        End If
                    End If
                    ' Stepping back undoes the peek, so the fields read below belong to the
                    ' current line again.
                    Rs1.MovePrevious()
                    If FFF <> "Y" Then
                        LASTDO = "N"
                        If Trim(Rs1.Fields("SFCTY").Value) = MFA Then
                            USEORD = USEORD + (Rs1.Fields("BEODRQ").Value * Rs1.Fields("SCST").Value)
                        Else
                            Rs1.MovePrevious()
                        End If
                    Else
                        ' On the extra pass after the end, two cases apply. If the last line was
                        ' already counted (LASTDO Y), its code goes to LASTFAC for the closing
                        ' write in the Else branch further down. Otherwise the revisited last line
                        ' is counted here and PMFA is set to LAST, a marker that differs from MFA,
                        ' so the write goes through the ordinary group-change branch.
                        If LASTDO = "N" Then
                            If Trim(Rs1.Fields("SFCTY").Value) = MFA Then
                                USEORD = USEORD + (Rs1.Fields("BEODRQ").Value * Rs1.Fields("SCST").Value)
                                PMFA = "LAST"
                            End If
                        Else
                            LASTFAC = PMFA
                        End If
                    End If
                    If LASTDO = "N" Then
                        If MFA <> PMFA Then
                            ' Supplier details come from Rs8 by code. When SCSTDLR is null, every
                            ' null field of that Rs8 row is replaced in place by empty text
                            ' (adVarWChar) or 0 and saved, so SCSTDLR is read as a value; an
                            ' unknown code gives empty FASNME and SFADLR.
                            Rs8.Requery()
                            Rs8.Index = "CODE"
                            Rs8.Seek(MFA)
                            If Rs8.EOF = False Then
                                FASNME = Rs8.Fields("SNME").Value
                                If IsDBNull(Rs8.Fields("SCSTDLR").Value) = True Then
                                    For Lti = 0 To Rs8.Fields.Count - 1
                                        If IsDBNull(Rs8.Fields(Lti).Value) = True Then
                                            If Rs8.Fields(Lti).Type = DataTypeEnum.adVarWChar Then
                                                Rs8.Fields(Lti).Value = ""
                                            Else
                                                Rs8.Fields(Lti).Value = 0
                                            End If
                                            Rs8.Update()
                                        End If
                                    Next
                                    SFADLR = Rs8.Fields("SCSTDLR").Value
                                Else
                                    SFADLR = Rs8.Fields("SCSTDLR").Value
                                End If
                            Else
                                FASNME = ""
                                SFADLR = ""
                            End If
                            ' A blank supplier code is stored in Rs6 under the key ZZZZZZZZ, so
                            ' lines without a supplier still get one summary row.
                            If Trim(MFA) <> "" Then
                                Rs6.Requery()
                                Rs6.Index = "CODE"
                                Rs6.Seek(MFA)
                            Else
                                Rs6.Requery()
                                Rs6.Index = "CODE"
                                Rs6.Seek("ZZZZZZZZ")
                            End If
                            ' For a new summary row, every field is first set to empty text or 0
                            ' by its type so that none stays null. Then the code, name, order
                            ' amount, PINO and SFADLR are written; ODRNBR receives PPINO only for
                            ' the NTU case type.
                            If Rs6.EOF = True Then
                                Rs6.AddNew()
                                For I As Integer = 0 To Rs6.Fields.Count - 1
                                    If Rs6.Fields(I).Type = DataTypeEnum.adVarWChar Then
                                        Rs6.Fields(I).Value = ""
                                    Else
                                        Rs6.Fields(I).Value = 0
                                    End If
                                Next
                                If Trim(MFA) <> "" Then
                                    Rs6.Fields("CODE").Value = MFA
                                Else
                                    Rs6.Fields("CODE").Value = "ZZZZZZZZ"
                                End If
                                Rs6.Fields("SNME").Value = FASNME
                                Rs6.Fields("ODRAMT").Value = USEORD
                                Rs6.Fields("PINUMBER").Value = PINO
                                Rs6.Fields("SCSTDLR").Value = SFADLR
                                If CaseType = "NTU" Then
                                    Rs6.Fields("ODRNBR").Value = PPINO
                                End If
                                Rs6.Update()
                                ' Remarks are copied per supplier from its Rs8 row when one
                                ' exists, else from Text7; CHOS2 is then marked * and the row is
                                ' saved again.
                                If OptOmk2.Checked = True Or Trim(Text5(5).Text) <> "" Then
                                    Rs8.Requery()
                                    Rs8.Index = "CODE"
                                    Rs8.Seek(MFA)
                                    If Rs8.EOF = False Then
                                        For I As Integer = 1 To 21
                                            OMK = "RMK" & Format(I, "00")
                                            Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                        Next
                                    Else
                                        For I As Integer = 1 To 21
                                            OMK = "RMK" & Format(I, "00")
                                            Rs6.Fields(OMK).Value = Text7(I).Text
                                        Next
                                    End If
                                End If
                                Rs6.Fields("CHOS2").Value = "*"
                                Rs6.Update()
                            Else
                                ' For an existing summary row, nulls are filled as for a new row
                                ' and saved before the totals are overwritten; SCSTDLR is kept
                                ' unless blank, so a value already stored in Rs6 wins over the one
                                ' from Rs8.
                                For I As Integer = 0 To Rs6.Fields.Count - 1
                                    If IsDBNull(Rs6.Fields(I).Value) Then
                                        If Rs6.Fields(I).Type = DataTypeEnum.adVarWChar Then
                                            Rs6.Fields(I).Value = ""
                                        Else
                                            Rs6.Fields(I).Value = 0
                                        End If
                                    End If
                                Next
                                Rs6.Update()
                                Rs6.Fields("SNME").Value = FASNME
                                Rs6.Fields("ODRAMT").Value = USEORD
                                Rs6.Fields("PINUMBER").Value = PINO
                                If Trim(Rs6.Fields("SCSTDLR").Value) = "" Then
                                    Rs6.Fields("SCSTDLR").Value = SFADLR
                                End If
                                If CaseType = "NTU" Then
                                    Rs6.Fields("ODRNBR").Value = PPINO
                                End If
                                Rs6.Update()
                                If OptOmk2.Checked = True Or Trim(Text5(5).Text) <> "" Then
                                    Rs8.Requery()
                                    Rs8.Index = "CODE"
                                    Rs8.Seek(MFA)
                                    If Rs8.EOF = False Then
                                        For I As Integer = 1 To 21
                                            OMK = "RMK" & Format(I, "00")
                                            Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                        Next
                                    Else
                                        For I As Integer = 1 To 21
                                            OMK = "RMK" & Format(I, "00")
                                            Rs6.Fields(OMK).Value = Text7(I).Text
                                        Next
                                    End If
                                End If
                                Rs6.Fields("CHOS2").Value = "*"
                                Rs6.Update()
                            End If
                            ' MFA moves to the code that triggered the write and the total
                            ' restarts; in the LAST-marker case MFA becomes LAST and the loop ends
                            ' at the following MoveNext.
                            MFA = PMFA
                            USEORD = 0
                        End If
                    Else
                        ' This is the closing write for a run that reached the last line normally:
                        ' the same Rs8 lookup and Rs6 insert-or-update as above, for LASTFAC with
                        ' the accumulated total. Unlike the mid-loop insert, a new row here sets
                        ' SCSTDLR only when the freshly initialised field is blank.
                        MFA = LASTFAC
                        Rs8.Requery()
                        Rs8.Index = "CODE"
                        Rs8.Seek(MFA)
                        If Rs8.EOF = False Then
                            FASNME = Rs8.Fields("SNME").Value
                            If IsDBNull(Rs8.Fields("SCSTDLR").Value) = True Then
                                For Lti = 0 To Rs8.Fields.Count - 1
                                    If IsDBNull(Rs8.Fields(Lti).Value) = True Then
                                        If Rs8.Fields(Lti).Type = DataTypeEnum.adVarWChar Then
                                            Rs8.Fields(Lti).Value = ""
                                        Else
                                            Rs8.Fields(Lti).Value = 0
                                        End If
                                        Rs8.Update()
                                    End If
                                Next
                                SFADLR = Rs8.Fields("SCSTDLR").Value
                            Else
                                SFADLR = Rs8.Fields("SCSTDLR").Value
                            End If
                        Else
                            FASNME = ""
                            SFADLR = ""
                        End If
                        If Trim(MFA) <> "" Then
                            Rs6.Requery()
                            Rs6.Index = "CODE"
                            Rs6.Seek(MFA)
                        Else
                            Rs6.Requery()
                            Rs6.Index = "CODE"
                            Rs6.Seek("ZZZZZZZZ")
                        End If
                        If Rs6.EOF = True Then
                            Rs6.AddNew()
                            For I As Integer = 0 To Rs6.Fields.Count - 1
                                If Rs6.Fields(I).Type = DataTypeEnum.adVarWChar Then
                                    Rs6.Fields(I).Value = ""
                                Else
                                    Rs6.Fields(I).Value = 0
                                End If
                            Next
                            If Trim(MFA) <> "" Then
                                Rs6.Fields("CODE").Value = MFA
                            Else
                                Rs6.Fields("CODE").Value = "ZZZZZZZZ"
                            End If
                            Rs6.Fields("SNME").Value = FASNME
                            Rs6.Fields("ODRAMT").Value = USEORD
                            Rs6.Fields("PINUMBER").Value = PINO
                            If Trim(Rs6.Fields("SCSTDLR").Value) = "" Then
                                Rs6.Fields("SCSTDLR").Value = SFADLR
                            End If
                            If CaseType = "NTU" Then
                                Rs6.Fields("ODRNBR").Value = PPINO
                            End If
                            Rs6.Update()
                            If OptOmk2.Checked = True Or Trim(Text5(5).Text) <> "" Then
                                Rs8.Requery()
                                Rs8.Index = "CODE"
                                Rs8.Seek(MFA)
                                If Rs8.EOF = False Then
                                    For I As Integer = 1 To 21
                                        OMK = "RMK" & Format(I, "00")
                                        Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                    Next
                                Else
                                    For I As Integer = 1 To 21
                                        OMK = "RMK" & Format(I, "00")
                                        Rs6.Fields(OMK).Value = Text7(I).Text
                                    Next
                                End If
                            End If
                            Rs6.Fields("CHOS2").Value = "*"
                            Rs6.Update()
                        Else
                            For I As Integer = 0 To Rs6.Fields.Count - 1
                                If IsDBNull(Rs6.Fields(I).Value) Then
                                    If Rs6.Fields(I).Type = DataTypeEnum.adVarWChar Then
                                        Rs6.Fields(I).Value = ""
                                    Else
                                        Rs6.Fields(I).Value = 0
                                    End If
                                End If
                            Next
                            Rs6.Update()
                            Rs6.Fields("SNME").Value = FASNME
                            Rs6.Fields("ODRAMT").Value = USEORD
                            Rs6.Fields("PINUMBER").Value = PINO
                            If Trim(Rs6.Fields("SCSTDLR").Value) = "" Then
                                Rs6.Fields("SCSTDLR").Value = SFADLR
                            End If
                            If CaseType = "NTU" Then
                                Rs6.Fields("ODRNBR").Value = PPINO
                            End If
                            Rs6.Update()
                            If OptOmk2.Checked = True Or Trim(Text5(5).Text) <> "" Then
                                Rs8.Requery()
                                Rs8.Index = "CODE"
                                Rs8.Seek(MFA)
                                If Rs8.EOF = False Then
                                    For I As Integer = 1 To 21
                                        OMK = "RMK" & Format(I, "00")
                                        Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                    Next
                                Else
                                    For I As Integer = 1 To 21
                                        OMK = "RMK" & Format(I, "00")
                                        Rs6.Fields(OMK).Value = Text7(I).Text
                                    Next
                                End If
                            End If
                            Rs6.Fields("CHOS2").Value = "*"
                            Rs6.Update()
                        End If
                    End If
                    ' On the pass that saw the last line (X), the step forward confirms the end,
                    ' sets LASTDO to Y and steps back, so one more pass runs the closing write. If
                    ' a group change stepped the cursor back earlier, MoveNext lands on a real
                    ' line and that line is revisited instead.
                    If FFF = "X" Then
                        FFF = "Y"
                        Rs1.MoveNext()
                        If Rs1.EOF = True Then
                            LASTDO = "Y"
                            Rs1.MovePrevious()
                        End If
                    Else
                        Rs1.MoveNext()
                    End If
                End While
                ' DeleteNoUseFcty runs once, after all summary rows have been written.
                DeleteNoUseFcty()
            Else
                ' The remark-only refresh runs only when OptOmk2 is checked, since Text5(5) is
                ' blank on this path. It also needs Rs6 to have a row for the current MFA, whose
                ' value is carried in from before this method.
                If OptOmk2.Checked = True Or Trim(Text5(5).Text) <> "" Then
                    Rs6.Requery()
                    Rs6.Index = "CODE"
                    Rs6.Seek(MFA)
                    If Rs6.EOF = False Then
                        Rs8.Requery()
                        Rs8.Index = "CODE"
                        Rs8.Seek("GENERAL")
                        ' Text7 is loaded from the GENERAL row and serves as the fallback for
                        ' summary rows whose supplier has no row.
                        If Rs8.EOF = False Then
                            For I As Integer = 1 To 21
                                OMK = "RMK" & Format(I, "00")
                                If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                    Text7(I).Text = Rs8.Fields(OMK).Value
                                Else
                                    Text7(I).Text = ""
                                End If
                            Next
                        Else
                            For I As Integer = 1 To 21
                                Text7(I).Text = ""
                            Next
                        End If
                        ' Every Rs6 row with a nonblank CODE, including a ZZZZZZZZ row, gets
                        ' remarks from its own Rs8 row or from Text7, the CHOS2 mark and, for NTU,
                        ' PPINO in ODRNBR.
                        Rs6.MoveFirst()
                        While Rs6.EOF = False
                            MFA = Trim(Rs6.Fields("CODE").Value)
                            If Trim(MFA) <> "" Then
                                Rs8.Requery()
                                Rs8.Index = "CODE"
                                Rs8.Seek(MFA)
                                If Rs8.EOF = False Then
                                    For I As Integer = 1 To 21
                                        OMK = "RMK" & Format(I, "00")
                                        Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                    Next
                                Else
                                    For I As Integer = 1 To 21
                                        OMK = "RMK" & Format(I, "00")
                                        Rs6.Fields(OMK).Value = Text7(I).Text
                                    Next
                                End If
                                Rs6.Fields("CHOS2").Value = "*"
                                If CaseType = "NTU" Then
                                    Rs6.Fields("ODRNBR").Value = PPINO
                                End If
                                Rs6.Update()
                                Rs6.Update()
                            End If
                            Rs6.MoveNext()
                        End While
                    End If
                End If
            End If
            ' OdRcdChk runs after every ODPRNT path that got past the empty-order check.
            OdRcdChk()
            Exit Sub
        End If
        ' The ODMAIL form returns here without further work.
        If ExpTableStru.PRTFORM = "ODMAIL" Then
            Exit Sub
        End If
    End Sub
End Class
