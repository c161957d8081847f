' Turns the P/I's item lines into one Rs6 order row per factory: Rs1 is walked in FCTY order and
' QTY × CST is summed per factory. On the grouping path the steps run in a fixed order: open the
' recordsets, renumber ITMREC if MPUMK is empty, settle the thirty remark boxes, walk the groups,
' call DeleteNoUseFcty, then OdRcdChk. On that path RT reads remarks from Rs21, LAUREL reads
' template and factory remarks from Rs4, and the other cases use Rs8. The boxes Text71 to Text730
' and shared variables such as MFA, LASTDO and Text7NotDecide carry state from one group to the
' next.
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ExpTableStru

Partial Public Class ExpOdrPrt
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds one order row in Rs6 for each factory found on the P/I's item lines in Rs1. Each row
    ''' gets amount, discount, net amount, language, currency, P/I number and the thirty remarks
    ''' RMK01 to RMK30. The boxes Text71 to Text730 act both as a remark source and as the fallback
    ''' when a template row is missing. Nothing happens unless PRTFORM is ODPRNT or CHOITEMPRT.
    ''' </summary>
    Private Sub CmdPrtSendOLD_Click1(ByVal sender As Object, ByVal e As System.EventArgs)
        ' CACTY is the factory of the row under the cursor and FACTS holds the final group's
        ' factory. PRTCNTRL tracks how close the walk is to the end of Rs1. ODAMT04 is the running
        ' QTY × CST total of the group in MFA.
        Dim CACTY, FACTS, PRTCNTRL, ODAMT04 As Object
        ' X is the counter for two kinds of loop below: remark numbers 1 to 30, and zero-based
        ' field positions in Rs6.Fields. Its value only means something inside the loop that last
        ' set it.
        Dim X As Integer
        ' Runs before the PRTFORM check, so it takes effect even when PRTFORM names neither layout
        ' and the rest of the method is skipped.
        ControlHide()
        ' Both layouts go through exactly the same steps. PRTFORM is not tested again anywhere in
        ' this method, so the order rows come out the same for either form.
        If ExpTableStru.PRTFORM = "ODPRNT" Or ExpTableStru.PRTFORM = "CHOITEMPRT" Then
            ' The four recordsets are opened before any check on the data. Rs21, which every RT
            ' branch below reads, is not opened in this method.
            OpenRs1()
            ' Rs8 is needed in every case type, RT included, because the walk reads each factory's
            ' SNME, CNTYCODE and CSTDLR from it.
            OpenRs8()
            ' Rs4 supplies the LAUREL templates and the LAUREL factory remarks used below.
            OpenRs4()
            OpenRs6()
            ' With no item lines there is nothing to group. The recordsets and connection are
            ' closed, this form closes and EXPALL is shown instead.
            If Rs1.RecordCount = 0 Then
                MsgBox("這張 P/I 沒有任何一筆資料 ! 無單可轉 !!!")
                Rs1.Close()
                Conn1.Close()
                ' Setting RsOp1 to "N" records that Rs1 is closed, the same way RsOp6 is used for
                ' Rs6 in CmdDo_Click1 of this class.
                RsOp1 = "N"
                CloseRsConn()
                ' The form closes before EXPALL is shown and the method exits. For a P/I without
                ' lines, no remark step, grouping, DeleteNoUseFcty or OdRcdChk runs.
                Me.Close()
                EXPALL.Show()
                Exit Sub
            End If
            ' When MPUMK is empty, ITMREC is rewritten from the record count down to 1. The walk
            ' starts at the last record in ITMREC order and moves back to the first.
            If ExpTableStru.MPUMK = "" Then
                ' Requery first so the renumbering walks the current rows. The order given by the
                ' ITMREC index decides which row gets which number.
                Rs1.Requery()
                ' ITMREC is both the index that orders this walk and the column the walk rewrites.
                Rs1.Index = "ITMREC"
                ' PIRECNO starts at the row count because the walk runs backwards, and it reaches
                ' 0 as the loop ends.
                PIRECNO = Rs1.RecordCount
                If PIRECNO > 0 Then
                    Rs1.MoveLast()
                    ' MovePrevious off the first row sets BOF, which ends the loop after exactly
                    ' RecordCount updates.
                    Do While Not Rs1.BOF
                        ' Example: with 3 rows the last one gets 3, the middle one 2 and the first
                        ' one 1. Numbering therefore restarts at 1 even when the stored numbers
                        ' had gaps or repeats.
                        Rs1.Fields("ITMREC").Value = PIRECNO
                        Rs1.Update()
                        ' Update is called before MovePrevious, so each number is saved on the row
                        ' it was written to.
                        Rs1.MovePrevious()
                        PIRECNO = PIRECNO - 1
                    Loop
                    ' Requery picks up the new ITMREC values. The FCTY index set next is set again
                    ' just before the factory walk, which needs it.
                    Rs1.Requery()
                    Rs1.Index = "FCTY"
                End If
            End If
            ' Decides the thirty remark boxes before any order is written. A template in Text55
            ' wins. OptOmk2 without a template takes customer or GENERAL remarks. Otherwise the
            ' boxes keep their text and Text7NotDecide asks for them to be read back from an order
            ' later.
            If ExpTableStru.MPUMK <> "P" Or OptAcnt2.Checked = True Or Trim(Text55.Text) <> "" Then
                ' This remark step and the factory walk after it run only when MPUMK is not P,
                ' OptAcnt2 is on, or Text55 names a template. The last Else of this block handles
                ' every other case.
                If OptOmk2.Checked = True Or Trim(Text55.Text) <> "" Then
                    If Trim(Text55.Text) <> "" Then
                        ' For cases other than RT, LAUREL reads the template from Rs4 by its FCTY
                        ' index and the rest read it from Rs8 by CODE. A missing template clears
                        ' all thirty boxes.
                        If ProSinMdl01.CaseType <> "RT" Then
                            ' LAUREL templates sit in Rs4 under the FCTY index. The same index is
                            ' used below to find a LAUREL factory's own remarks.
                            If ProSinMdl01.CaseType = "LAUREL" Then
                                ' Requery first so the lookup sees current rows. ADO's Seek also
                                ' needs the Index property set before it is called.
                                Rs4.Requery()
                                Rs4.Index = "FCTY"
                                Rs4.Seek(Trim(Text55.Text))
                                If Rs4.EOF = False Then
                                    ' Example: X = 3 reads column RMK03 into box Text73, and X =
                                    ' 12 reads RMK12 into Text712.
                                    For X = 1 To 30
                                        ' Column names run RMK01 to RMK30 with two digits, while
                                        ' the box names run Text71 to Text730 without padding.
                                        OMK = "RMK" & Format(X, "00")
                                        If IsDBNull(Rs4.Fields(OMK).Value) = False Then
                                            ' Me.Controls searches only the form's direct children
                                            ' by name, so every box from Text71 to Text730 must
                                            ' sit on the form itself. A box inside a container
                                            ' would come back as Nothing, and setting its Text
                                            ' would throw.
                                            Me.Controls("Text7" & CStr(X)).Text = Rs4.Fields(OMK).Value
                                        Else
                                            ' A null column blanks the box, so no text from an
                                            ' earlier P/I or template is left behind in it.
                                            Me.Controls("Text7" & CStr(X)).Text = ""
                                        End If
                                    Next
                                Else
                                    ' These blank boxes are what later orders copy when their own
                                    ' remark source is missing and they fall back to the boxes.
                                    For X = 1 To 30
                                        Me.Controls("Text7" & CStr(X)).Text = ""
                                    Next
                                End If
                            Else
                                ' Other non-RT cases look the template up in Rs8 by CODE. This is
                                ' the same table and index the walk uses to read each factory's
                                ' short name, language and currency.
                                Rs8.Requery()
                                Rs8.Index = "CODE"
                                ' A Seek with one value finds the first row whose CODE equals it.
                                ' EOF right after the Seek means no row matched.
                                Rs8.Seek(Trim(Text55.Text))
                                If Rs8.EOF = False Then
                                    ' Box numbering here differs from CmdDo_Click1 in this class.
                                    ' That method puts RMK01 in Text73 and the discount amount in
                                    ' Text71, while here Text71 holds RMK01 and Text73 holds
                                    ' RMK03.
                                    For X = 1 To 30
                                        OMK = "RMK" & Format(X, "00")
                                        If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                            Me.Controls("Text7" & CStr(X)).Text = Rs8.Fields(OMK).Value
                                        Else
                                            Me.Controls("Text7" & CStr(X)).Text = ""
                                        End If
                                    Next
                                Else
                                    For X = 1 To 30
                                        Me.Controls("Text7" & CStr(X)).Text = ""
                                    Next
                                End If
                            End If
                            ' Only the existing order row whose CODE equals Text55 gets the
                            ' template remarks here. The other order rows get theirs in the loop
                            ' below.
                            Rs6.Requery()
                            Rs6.Index = "CODE"
                            Rs6.Seek(Text55.Text)
                            If Rs6.EOF = False Then
                                ' Only the thirty remark columns change here. Amounts, language,
                                ' currency and CHOS2 for this row are set only if the factory walk
                                ' reaches its code.
                                For X = 1 To 30
                                    OMK = "RMK" & Format(X, "00")
                                    ' The box text is written as it stands, spaces included, so
                                    ' each remark column gets exactly what the box showed.
                                    Rs6.Fields(OMK).Value = Me.Controls("Text7" & CStr(X)).Text
                                Next
                                Rs6.Update()
                            End If
                        Else
                            ' For RT the template is looked up in Rs21 by short name (SNME index).
                            ' Every existing order row is then given the same thirty remarks.
                            Rs21.Requery()
                            ' RT templates are read from Rs21 under its SNME index. RT also uses
                            ' this table and index for the customer row (MCSTM) and for GENERAL.
                            Rs21.Index = "SNME"
                            Rs21.Seek(Text55.Text)
                            ' If the RT template is missing, all thirty boxes are blanked, and the
                            ' loop below then writes those blanks to every existing order row.
                            If Rs21.EOF = False Then
                                For X = 1 To 30
                                    OMK = "RMK" & Format(X, "00")
                                    If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                        Me.Controls("Text7" & CStr(X)).Text = Rs21.Fields(OMK).Value
                                    Else
                                        Me.Controls("Text7" & CStr(X)).Text = ""
                                    End If
                                Next
                            Else
                                For X = 1 To 30
                                    Me.Controls("Text7" & CStr(X)).Text = ""
                                Next
                            End If
                            ' The RecordCount check guards MoveFirst, which raises an ADO error on
                            ' an empty recordset.
                            If Rs6.RecordCount > 0 Then
                                Rs6.MoveFirst()
                                Do While Rs6.EOF = False
                                    For X = 1 To 30
                                        OMK = "RMK" & Format(X, "00")
                                        ' Every existing row takes the same thirty box values,
                                        ' including the ZZZZZZZZ row for lines without a factory.
                                        ' RT orders therefore share one set of remarks before the
                                        ' walk starts.
                                        Rs6.Fields(OMK).Value = Me.Controls("Text7" & CStr(X)).Text
                                    Next
                                    Rs6.Update()
                                    Rs6.MoveNext()
                                Loop
                            End If
                        End If
                    Else
                        ' With OptOmk2 but no template, RT takes the customer's remarks (MCSTM)
                        ' from Rs21. Other cases take the Rs8 row coded GENERAL. A missing row
                        ' leaves the boxes blank.
                        If ProSinMdl01.CaseType = "RT" Then
                            ' The customer's Rs21 row is chosen by MCSTM. Later, when an RT order
                            ' finds no GENERAL row in the walk, it copies these boxes, so it gets
                            ' the customer's remarks as loaded here.
                            Rs21.Requery()
                            Rs21.Index = "SNME"
                            Rs21.Seek(ExpTableStru.MCSTM)
                            If Rs21.EOF = False Then
                                For X = 1 To 30
                                    OMK = "RMK" & Format(X, "00")
                                    If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                        Me.Controls("Text7" & CStr(X)).Text = Rs21.Fields(OMK).Value
                                    Else
                                        Me.Controls("Text7" & CStr(X)).Text = ""
                                    End If
                                Next
                            Else
                                For X = 1 To 30
                                    Me.Controls("Text7" & CStr(X)).Text = ""
                                Next
                            End If
                        Else
                            ' Non-RT cases load GENERAL into the boxes here. In the walk, new and
                            ' existing orders read GENERAL again themselves and fall back to these
                            ' boxes only when it is missing.
                            Rs8.Requery()
                            Rs8.Index = "CODE"
                            Rs8.Seek("GENERAL")
                            If Rs8.EOF = False Then
                                For X = 1 To 30
                                    OMK = "RMK" & Format(X, "00")
                                    If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                        Me.Controls("Text7" & CStr(X)).Text = Rs8.Fields(OMK).Value
                                    Else
                                        Me.Controls("Text7" & CStr(X)).Text = ""
                                    End If
                                Next
                            Else
                                For X = 1 To 30
                                    Me.Controls("Text7" & CStr(X)).Text = ""
                                Next
                            End If
                        End If
                    End If
                Else
                    ' The boxes keep whatever they hold. The flag makes the first existing order
                    ' row processed in the loop copy its saved remarks back into them.
                    Text7NotDecide = "Y"
                End If
                ' Rs1 is requeried again because the ITMREC renumbering runs only when MPUMK is
                ' empty. Either way, the walk starts on fresh data.
                Rs1.Requery()
                ' Rows must be in FCTY order because a group closes as soon as the factory
                ' changes. A factory split across the order would be written twice, and the second
                ' write replaces the first one's ODRAMT.
                Rs1.Index = "FCTY"
                Rs1.MoveLast()
                ' PRTCNTRL N means the last row has not been reached yet. X means the peek ahead
                ' has just hit the end. Y means the last row is being visited for the final time.
                PRTCNTRL = "N"
                ' The walk begins at the first row in FCTY index order, so the groups are written
                ' in the order that index gives.
                Rs1.MoveFirst()
                ' MFA starts as the first row's factory, so the first row always joins the first
                ' group.
                If Trim(Rs1.Fields("FCTY").Value) <> "" Then
                    ' Only the first row seeds MFA. After that, MFA changes only when a group is
                    ' written.
                    MFA = Trim(Rs1.Fields("FCTY").Value)
                Else
                    ' A blank FCTY seeds MFA as an empty string. The group it starts is then
                    ' written to the order row coded ZZZZZZZZ.
                    MFA = ""
                End If
                ' ODAMT04 is reset here and after every group write, so each total holds only its
                ' own factory's lines.
                ODAMT04 = 0
                ' FACTS stays blank unless the final visit finds that the last row was already
                ' counted. Only then does it name the factory for the final write.
                FACTS = ""
                ' Each pass looks at one row, and rows of the factory in MFA are added to ODAMT04.
                ' The first row of a different factory closes the group and writes its order. That
                ' row is then read again as the first row of the next group.
                Do While Rs1.EOF = False
                    ' CACTY is read before the peek, so it names the row this pass started on,
                    ' even if the cursor later steps back.
                    If Trim(Rs1.Fields("FCTY").Value) <> "" Then
                        CACTY = Trim(Rs1.Fields("FCTY").Value)
                    Else
                        CACTY = ""
                    End If
                    ' Peek one row ahead only to learn whether this is the last row. The cursor is
                    ' put back right after.
                    Rs1.MoveNext()
                    ' Trace for lines A, A, B. Passes 1 and 2 add both A lines. Pass 3 peeks past
                    ' B and sets X, sees that B differs, steps back and writes A, and the X step
                    ' then moves onto B again. Pass 4 keeps Y, adds B, sets CACTY to LAST and
                    ' writes B.
                    If Rs1.EOF = True Then
                        If PRTCNTRL = "N" Then
                            PRTCNTRL = "X"
                        Else
                            ' By the time a second peek reaches EOF, the X step at the bottom of
                            ' the loop has already set PRTCNTRL to Y. This assignment keeps it at
                            ' Y.
                            PRTCNTRL = "Y"
                        End If
                    End If
                    ' MovePrevious from EOF returns to the last row. In both outcomes of the peek,
                    ' the cursor is back on the row the pass started on.
                    Rs1.MovePrevious()
                    If PRTCNTRL <> "Y" Then
                        ' Every run reaches this line on its first pass, because PRTCNTRL can only
                        ' be N or X at this point. LASTDO therefore never keeps a value from an
                        ' earlier call when it is tested below.
                        LASTDO = "N"
                        ' FCTY is trimmed before the comparison because MFA always holds a trimmed
                        ' factory code.
                        If Trim(Rs1.Fields("FCTY").Value) = MFA Then
                            ' Example: lines of 100 × 2.5 and 40 × 3 for the same factory give
                            ' ODAMT04 = 250 + 120 = 370.
                            ODAMT04 = ODAMT04 + Rs1.Fields("QTY").Value * Rs1.Fields("CST").Value
                        Else
                            ' Step back one row so that the MoveNext at the bottom of the loop
                            ' lands on this row again. By then MFA has switched to this row's
                            ' factory, so the row is added to the new group.
                            Rs1.MovePrevious()
                        End If
                    Else
                        ' On the final visit, LASTDO tells whether the last row was already added
                        ' in the previous pass (Y) or still needs adding (N).
                        If LASTDO = "N" Then
                            ' In the A, A, B trace this is pass 4. B matches MFA, which switched
                            ' to B when group A was written, so B's amount is added here.
                            If Trim(Rs1.Fields("FCTY").Value) = MFA Then
                                ' Example: a last line of 10 × 4.5 makes ODAMT04 = 45 for a
                                ' one-line final group.
                                ODAMT04 = ODAMT04 + (Rs1.Fields("QTY").Value * Rs1.Fields("CST").Value)
                                ' LAST is only a marker that differs from MFA, so the single-row
                                ' final group is written by the branch below. MFA then becomes
                                ' LAST and the loop ends.
                                CACTY = "LAST"
                            End If
                        Else
                            ' FACTS keeps the final group's factory for the write in the Else
                            ' branch below.
                            FACTS = CACTY
                        End If
                    End If
                    ' Trace for lines A, A, A: the factory never changes, so nothing is written
                    ' until the X step sets LASTDO to Y. The next pass then stores A in FACTS, and
                    ' the Else branch below writes the total of all three lines.
                    If LASTDO = "N" Then
                        ' A changed factory, or the LAST marker, triggers the write of the group
                        ' in MFA.
                        If MFA <> CACTY Then
                            ' Short name, language (CNTYCODE) and currency (CSTDLR) come from the
                            ' factory row in Rs8. An unknown factory gives blanks for all three.
                            Rs8.Requery()
                            Rs8.Index = "CODE"
                            ' The lookup uses MFA, the factory whose group is being closed, not
                            ' CACTY, which already names the next group.
                            Rs8.Seek(MFA)
                            If Rs8.EOF = False Then
                                FASNME = Rs8.Fields("SNME").Value
                                If IsDBNull(Rs8.Fields("CNTYCODE").Value) = False Then
                                    ' Nothing else in the walk changes PrintLang or PrintDlrs
                                    ' before the order row below reads them.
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
                                ' FASNME, PrintLang and PrintDlrs are set on both outcomes of the
                                ' Seek, so nothing from the previous factory carries into this
                                ' group.
                                FASNME = ""
                                PrintLang = ""
                                PrintDlrs = ""
                            End If
                            ' Lines with a blank factory are gathered under the order code
                            ' ZZZZZZZZ.
                            If Trim(MFA) <> "" Then
                                ' Rs6 is requeried and searched again for each group, so where
                                ' earlier steps left the cursor never decides which row is
                                ' updated.
                                Rs6.Requery()
                                Rs6.Index = "CODE"
                                Rs6.Seek(MFA)
                            Else
                                Rs6.Requery()
                                Rs6.Index = "CODE"
                                ' Because the blank-factory row is found by its code ZZZZZZZZ, a
                                ' second run finds the row made by the first run instead of adding
                                ' another.
                                Rs6.Seek("ZZZZZZZZ")
                            End If

                            ' With no order yet for this factory, a new row is added. Otherwise
                            ' the existing row is updated, and its DSCNT and any non-blank
                            ' language and currency are kept.
                            If Rs6.EOF = True Then
                                ' AddNew starts a pending record. Nothing is stored until the
                                ' Update below, after the defaults, code, names and amounts are
                                ' set.
                                Rs6.AddNew()
                                ' Every column is given a value first so the Trim and DSCNT
                                ' comparison below never meet DBNull. Only adVarWChar (202)
                                ' columns get an empty string. Columns of every other type, other
                                ' ADO string types included, are set to 0.
                                For X = 0 To Rs6.Fields.Count - 1
                                    If Rs6.Fields(X).Type = 202 Then
                                        Rs6.Fields(X).Value = ""
                                    Else
                                        Rs6.Fields(X).Value = 0
                                    End If
                                Next
                                If Trim(MFA) <> "" Then
                                    ' CODE takes the trimmed factory code, and later Seek(MFA)
                                    ' calls compare against that stored value.
                                    Rs6.Fields("CODE").Value = MFA
                                Else
                                    Rs6.Fields("CODE").Value = "ZZZZZZZZ"
                                End If
                                Rs6.Fields("SNME").Value = FASNME
                                ' When ODRLANG and CDLR are adVarWChar, they were just set to an
                                ' empty string, so a new row takes the factory's language and
                                ' currency here.
                                If Trim(Rs6.Fields("ODRLANG").Value) = "" Then
                                    Rs6.Fields("ODRLANG").Value = PrintLang
                                End If
                                If Trim(Rs6.Fields("CDLR").Value) = "" Then
                                    Rs6.Fields("CDLR").Value = PrintDlrs
                                End If
                                Rs6.Fields("ODRAMT").Value = ODAMT04
                                ' DSCNT is a percent and the discount is floored with Int.
                                ' Example: DSCNT 5 and ODAMT04 1234.5 give 61.725, so DSCNTAMT =
                                ' 61 and NETAMT = 1173.5. When DSCNT is 0 neither field is
                                ' rewritten. On a new row both stay at the 0 set above.
                                If Rs6.Fields("DSCNT").Value > 0 Then
                                    ' The percent is applied to the whole group total and Int
                                    ' drops the fraction. Example: 10% of 999.99 is 99.999, so
                                    ' DSCNTAMT is 99 and NETAMT is 900.99.
                                    Rs6.Fields("DSCNTAMT").Value = Int(CDbl(Rs6.Fields("DSCNT").Value * ODAMT04) / 100)
                                    ' NETAMT subtracts the same Int expression, so on this write
                                    ' DSCNTAMT plus NETAMT equals ODAMT04.
                                    Rs6.Fields("NETAMT").Value = ODAMT04 - Int(CDbl(Rs6.Fields("DSCNT").Value * ODAMT04) / 100)
                                End If
                                ' PINUMBER ties each order row to this P/I.
                                Rs6.Fields("PINUMBER").Value = ExpTableStru.PINO
                                ' The new row is saved before the remarks are filled, then saved
                                ' again once CHOS2 is set.
                                Rs6.Update()
                                ' Remarks for a new order: with a template, RT takes the
                                ' customer's Rs21 remarks by MCSTM and other cases take the
                                ' template. With OptOmk2 alone, the GENERAL row is used. With
                                ' neither, the factory's own row in Rs4 (LAUREL) or Rs8 is used,
                                ' or the customer row for RT.
                                If OptOmk2.Checked = True Or Trim(Text55.Text) <> "" Then
                                    ' A template outranks OptOmk2. The GENERAL row is used only
                                    ' when Text55 is blank.
                                    If Trim(Text55.Text) <> "" Then
                                        ' If the customer row is missing, a new RT order gets all
                                        ' thirty remarks blanked here.
                                        If ProSinMdl01.CaseType = "RT" Then
                                            Rs21.Requery()
                                            Rs21.Index = "SNME"
                                            Rs21.Seek(ExpTableStru.MCSTM)
                                            If Rs21.EOF = False Then
                                                For X = 1 To 30
                                                    OMK = "RMK" & Format(X, "00")
                                                    If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                        Rs6.Fields(OMK).Value = Rs21.Fields(OMK).Value
                                                    Else
                                                        Rs6.Fields(OMK).Value = ""
                                                    End If
                                                Next
                                            Else
                                                For X = 1 To 30
                                                    OMK = "RMK" & Format(X, "00")
                                                    Rs6.Fields(OMK).Value = ""
                                                Next
                                            End If
                                        Else
                                            ' New LAUREL orders read the template by name from
                                            ' Rs4. A missing template leaves every remark blank
                                            ' instead of falling back to the boxes.
                                            If CaseType = "LAUREL" Then
                                                Rs4.Requery()
                                                Rs4.Index = "FCTY"
                                                Rs4.Seek(Trim(Text55.Text))
                                                If Rs4.EOF = False Then
                                                    For X = 1 To 30
                                                        OMK = "RMK" & Format(X, "00")
                                                        If IsDBNull(Rs4.Fields(OMK).Value) = False Then
                                                            Rs6.Fields(OMK).Value = Rs4.Fields(OMK).Value
                                                        Else
                                                            Rs6.Fields(OMK).Value = ""
                                                        End If
                                                    Next
                                                Else
                                                    For X = 1 To 30
                                                        OMK = "RMK" & Format(X, "00")
                                                        Rs6.Fields(OMK).Value = ""
                                                    Next
                                                End If
                                            Else
                                                ' Other case types read the template from Rs8 by the
                                                ' trimmed Text55 name. This is the same lookup that
                                                ' filled the boxes before the walk.
                                                Rs8.Requery()
                                                Rs8.Index = "CODE"
                                                Rs8.Seek(Trim(Text55.Text))
                                                If Rs8.EOF = False Then
                                                    For X = 1 To 30
                                                        OMK = "RMK" & Format(X, "00")
                                                        If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                            Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                                        Else
                                                            Rs6.Fields(OMK).Value = ""
                                                        End If
                                                    Next
                                                Else
                                                    For X = 1 To 30
                                                        OMK = "RMK" & Format(X, "00")
                                                        Rs6.Fields(OMK).Value = ""
                                                    Next
                                                End If
                                            End If
                                        End If
                                    Else
                                        ' With OptOmk2 alone, RT reads GENERAL from Rs21, while
                                        ' before the walk the boxes were filled from the
                                        ' customer's Rs21 row.
                                        If ProSinMdl01.CaseType = "RT" Then
                                            Rs21.Requery()
                                            Rs21.Index = "SNME"
                                            Rs21.Seek("GENERAL")
                                            If Rs21.EOF = False Then
                                                For X = 1 To 30
                                                    OMK = "RMK" & Format(X, "00")
                                                    If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                        Rs6.Fields(OMK).Value = Rs21.Fields(OMK).Value
                                                    Else
                                                        Rs6.Fields(OMK).Value = ""
                                                    End If
                                                Next
                                            Else
                                                ' With no GENERAL row the order takes the current
                                                ' on-screen boxes.
                                                For X = 1 To 30
                                                    OMK = "RMK" & Format(X, "00")
                                                    Rs6.Fields(OMK).Value = Me.Controls("Text7" & CStr(X)).Text
                                                Next
                                            End If
                                        Else
                                            Rs8.Requery()
                                            Rs8.Index = "CODE"
                                            Rs8.Seek("GENERAL")
                                            If Rs8.EOF = False Then
                                                For X = 1 To 30
                                                    OMK = "RMK" & Format(X, "00")
                                                    If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                        Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                                    Else
                                                        Rs6.Fields(OMK).Value = ""
                                                    End If
                                                Next
                                            Else
                                                ' Before the walk, the boxes were filled from this
                                                ' same GENERAL row and cleared when it was missing.
                                                ' This fallback then writes blanks unless a
                                                ' copy-back has since refilled the boxes.
                                                For X = 1 To 30
                                                    OMK = "RMK" & Format(X, "00")
                                                    Rs6.Fields(OMK).Value = Me.Controls("Text7" & CStr(X)).Text
                                                Next
                                            End If
                                        End If
                                    End If
                                Else
                                    If CaseType = "LAUREL" Then
                                        Rs4.Requery()
                                        Rs4.Index = "FCTY"
                                        Rs4.Seek(MFA)
                                        ' If the factory has no Rs4 row, the new order keeps the
                                        ' empty remarks set when it was added.
                                        If Rs4.EOF = False Then
                                            For X = 1 To 30
                                                OMK = "RMK" & Format(X, "00")
                                                If IsDBNull(Rs4.Fields(OMK).Value) = False Then
                                                    Rs6.Fields(OMK).Value = Rs4.Fields(OMK).Value
                                                Else
                                                    Rs6.Fields(OMK).Value = ""
                                                End If
                                            Next
                                        End If
                                    Else
                                        ' RT orders with no template and OptOmk2 off take the
                                        ' customer's remarks. If the customer row is missing, a
                                        ' new order keeps empty remarks.
                                        If ProSinMdl01.CaseType = "RT" Then
                                            ' The customer row is the same for every factory, so
                                            ' every new RT order made by this path in one run gets
                                            ' identical remarks.
                                            Rs21.Requery()
                                            Rs21.Index = "SNME"
                                            Rs21.Seek(ExpTableStru.MCSTM)
                                            If Rs21.EOF = False Then
                                                For X = 1 To 30
                                                    OMK = "RMK" & Format(X, "00")
                                                    If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                        Rs6.Fields(OMK).Value = Rs21.Fields(OMK).Value
                                                    Else
                                                        Rs6.Fields(OMK).Value = ""
                                                    End If
                                                Next
                                            End If
                                        Else
                                            ' Other case types read the factory's own Rs8 row by
                                            ' MFA, the same row already found for SNME, language
                                            ' and currency.
                                            Rs8.Requery()
                                            Rs8.Index = "CODE"
                                            Rs8.Seek(MFA)
                                            ' A factory with no Rs8 row finds nothing here either,
                                            ' so its new order keeps the values the fill loop gave
                                            ' it.
                                            If Rs8.EOF = False Then
                                                For X = 1 To 30
                                                    OMK = "RMK" & Format(X, "00")
                                                    If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                        Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                                    Else
                                                        Rs6.Fields(OMK).Value = ""
                                                    End If
                                                Next
                                            End If
                                        End If
                                    End If
                                End If
                                ' Every order row written by this loop ends with CHOS2 set to "*",
                                ' whatever remark source was used.
                                Rs6.Fields("CHOS2").Value = "*"
                                Rs6.Update()
                            Else
                                ' For an existing order, DBNull columns are filled the same way as
                                ' on a new row before the Trim and DSCNT comparison read them.
                                ' Columns that already hold a value are left as they are.
                                For X = 0 To Rs6.Fields.Count - 1
                                    If IsDBNull(Rs6.Fields(X).Value) = True Then
                                        If Rs6.Fields(X).Type = 202 Then
                                            Rs6.Fields(X).Value = ""
                                        Else
                                            Rs6.Fields(X).Value = 0
                                        End If
                                    End If
                                Next
                                ' The filled nulls are saved first. The values set below are saved
                                ' together with CHOS2 further down.
                                Rs6.Update()
                                ' SNME is overwritten on every run, even when FASNME is blank for
                                ' an unknown factory. Language and currency below are kept when
                                ' already present.
                                Rs6.Fields("SNME").Value = FASNME
                                ' Language and currency are taken from the factory only when
                                ' blank, so a value already on the order is kept.
                                If Trim(Rs6.Fields("ODRLANG").Value) = "" Then
                                    Rs6.Fields("ODRLANG").Value = PrintLang
                                End If
                                If Trim(Rs6.Fields("CDLR").Value) = "" Then
                                    Rs6.Fields("CDLR").Value = PrintDlrs
                                End If
                                ' ODRAMT is always replaced with this run's total, so running the
                                ' conversion again recalculates the amounts.
                                Rs6.Fields("ODRAMT").Value = ODAMT04
                                ' An existing discount percent is applied again to the new total.
                                ' Example: DSCNT 10 and a new ODAMT04 of 500 give DSCNTAMT 50 and
                                ' NETAMT 450.
                                If Rs6.Fields("DSCNT").Value > 0 Then
                                    Rs6.Fields("DSCNTAMT").Value = Int(CDbl(Rs6.Fields("DSCNT").Value * ODAMT04) / 100)
                                    Rs6.Fields("NETAMT").Value = ODAMT04 - Int(CDbl(Rs6.Fields("DSCNT").Value * ODAMT04) / 100)
                                End If
                                Rs6.Fields("PINUMBER").Value = ExpTableStru.PINO
                                If OptOmk2.Checked = True Or Trim(Text55.Text) <> "" Then
                                    If Trim(Text55.Text) <> "" Then
                                        ' With a template, an existing RT order takes the customer
                                        ' row. Unlike the no-template path, a missing customer row
                                        ' here blanks the remarks instead of keeping them.
                                        If ProSinMdl01.CaseType = "RT" Then
                                            Rs21.Requery()
                                            Rs21.Index = "SNME"
                                            Rs21.Seek(ExpTableStru.MCSTM)
                                            If Rs21.EOF = False Then
                                                For X = 1 To 30
                                                    OMK = "RMK" & Format(X, "00")
                                                    If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                        Rs6.Fields(OMK).Value = Rs21.Fields(OMK).Value
                                                    Else
                                                        Rs6.Fields(OMK).Value = ""
                                                    End If
                                                Next
                                            Else
                                                For X = 1 To 30
                                                    OMK = "RMK" & Format(X, "00")
                                                    Rs6.Fields(OMK).Value = ""
                                                Next
                                            End If
                                        Else
                                            ' This is the same template lookup as for a new LAUREL
                                            ' order, so new and existing LAUREL orders in one run
                                            ' get identical template remarks.
                                            If CaseType = "LAUREL" Then
                                                Rs4.Requery()
                                                Rs4.Index = "FCTY"
                                                Rs4.Seek(Trim(Text55.Text))
                                                If Rs4.EOF = False Then
                                                    For X = 1 To 30
                                                        OMK = "RMK" & Format(X, "00")
                                                        If IsDBNull(Rs4.Fields(OMK).Value) = False Then
                                                            Rs6.Fields(OMK).Value = Rs4.Fields(OMK).Value
                                                        Else
                                                            Rs6.Fields(OMK).Value = ""
                                                        End If
                                                    Next
                                                Else
                                                    For X = 1 To 30
                                                        OMK = "RMK" & Format(X, "00")
                                                        Rs6.Fields(OMK).Value = ""
                                                    Next
                                                End If
                                            Else
                                                Rs8.Requery()
                                                Rs8.Index = "CODE"
                                                Rs8.Seek(Trim(Text55.Text))
                                                If Rs8.EOF = False Then
                                                    For X = 1 To 30
                                                        OMK = "RMK" & Format(X, "00")
                                                        If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                            Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                                        Else
                                                            Rs6.Fields(OMK).Value = ""
                                                        End If
                                                    Next
                                                Else
                                                    For X = 1 To 30
                                                        OMK = "RMK" & Format(X, "00")
                                                        Rs6.Fields(OMK).Value = ""
                                                    Next
                                                End If
                                            End If
                                        End If
                                    Else
                                        ' With OptOmk2 and no template, an existing RT order takes
                                        ' GENERAL from Rs21 and falls back to the boxes, exactly
                                        ' as a new RT order does.
                                        If ProSinMdl01.CaseType = "RT" Then
                                            Rs21.Requery()
                                            Rs21.Index = "SNME"
                                            Rs21.Seek("GENERAL")
                                            If Rs21.EOF = False Then
                                                For X = 1 To 30
                                                    OMK = "RMK" & Format(X, "00")
                                                    If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                        Rs6.Fields(OMK).Value = Rs21.Fields(OMK).Value
                                                    Else
                                                        Rs6.Fields(OMK).Value = ""
                                                    End If
                                                Next
                                            Else
                                                For X = 1 To 30
                                                    OMK = "RMK" & Format(X, "00")
                                                    Rs6.Fields(OMK).Value = Me.Controls("Text7" & CStr(X)).Text
                                                Next
                                            End If
                                        Else
                                            Rs8.Requery()
                                            Rs8.Index = "CODE"
                                            Rs8.Seek("GENERAL")
                                            If Rs8.EOF = False Then
                                                For X = 1 To 30
                                                    OMK = "RMK" & Format(X, "00")
                                                    If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                        Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                                    Else
                                                        Rs6.Fields(OMK).Value = ""
                                                    End If
                                                Next
                                            Else
                                                For X = 1 To 30
                                                    OMK = "RMK" & Format(X, "00")
                                                    Rs6.Fields(OMK).Value = Me.Controls("Text7" & CStr(X)).Text
                                                Next
                                            End If
                                        End If
                                    End If
                                Else
                                    ' With no option and no template, a LAUREL order takes its
                                    ' factory's Rs4 row. A missing row keeps the stored remarks,
                                    ' and unlike the Rs8 path, no copy-back is requested.
                                    If CaseType = "LAUREL" Then
                                        Rs4.Requery()
                                        Rs4.Index = "FCTY"
                                        Rs4.Seek(MFA)
                                        If Rs4.EOF = False Then
                                            For X = 1 To 30
                                                OMK = "RMK" & Format(X, "00")
                                                If IsDBNull(Rs4.Fields(OMK).Value) = False Then
                                                    Rs6.Fields(OMK).Value = Rs4.Fields(OMK).Value
                                                Else
                                                    Rs6.Fields(OMK).Value = ""
                                                End If
                                            Next
                                        End If
                                    Else
                                        If ProSinMdl01.CaseType = "RT" Then
                                            Rs21.Requery()
                                            Rs21.Index = "SNME"
                                            Rs21.Seek(ExpTableStru.MCSTM)
                                            If Rs21.EOF = False Then
                                                For X = 1 To 30
                                                    OMK = "RMK" & Format(X, "00")
                                                    If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                        Rs6.Fields(OMK).Value = Rs21.Fields(OMK).Value
                                                    Else
                                                        Rs6.Fields(OMK).Value = ""
                                                    End If
                                                Next
                                            End If
                                        Else
                                            ' With no remark source for this case, the row keeps
                                            ' its stored remarks, and the flag below copies them
                                            ' into the boxes.
                                            Text7NotDecide = "Y"
                                        End If
                                    End If
                                End If
                                Rs6.Fields("CHOS2").Value = "*"
                                Rs6.Update()
                                ' After the copy back, later orders that fall back to the boxes
                                ' use this order's remarks.
                                If Text7NotDecide = "Y" Then
                                    ' Requery resets the cursor, so the order is found again by
                                    ' its code before its remarks are copied into the boxes.
                                    Rs6.Requery()
                                    Rs6.Index = "CODE"
                                    Rs6.Seek(MFA)
                                    If Rs6.EOF = False Then
                                        For X = 1 To 30
                                            OMK = "RMK" & Format(X, "00")
                                            If IsDBNull(Rs6.Fields(OMK).Value) = False Then
                                                Me.Controls("Text7" & CStr(X)).Text = Rs6.Fields(OMK).Value
                                            Else
                                                Me.Controls("Text7" & CStr(X)).Text = ""
                                            End If
                                        Next
                                    End If
                                    ' The flag is cleared after each copy-back. A later existing
                                    ' order with no remark source sets it again and repeats the
                                    ' copy for its own factory.
                                    Text7NotDecide = ""
                                End If
                            End If
                            ' Start the next group: MFA moves to the new factory and the total
                            ' resets to 0.
                            MFA = CACTY
                            ODAMT04 = 0
                        End If
                    Else
                        ' Final group, written by the same steps as above for the factory in
                        ' FACTS. Only a new row here also gets TAXPCNT from Mtax.
                        MFA = FACTS
                        ' With lines A, A, B this branch is never entered, because B is written
                        ' through the LAST marker. It runs only when the last row shares the
                        ' previous row's factory or is the only row.
                        Rs8.Requery()
                        Rs8.Index = "CODE"
                        Rs8.Seek(MFA)
                        If Rs8.EOF = False Then
                            FASNME = Rs8.Fields("SNME").Value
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
                            FASNME = ""
                            PrintLang = ""
                            PrintDlrs = ""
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
                            ' This is the same default fill as for a new order in the main loop,
                            ' so the TAXPCNT written below replaces the default set here.
                            For X = 0 To Rs6.Fields.Count - 1
                                If Rs6.Fields(X).Type = 202 Then
                                    Rs6.Fields(X).Value = ""
                                Else
                                    Rs6.Fields(X).Value = 0
                                End If
                            Next
                            If Trim(MFA) <> "" Then
                                Rs6.Fields("CODE").Value = MFA
                            Else
                                Rs6.Fields("CODE").Value = "ZZZZZZZZ"
                            End If
                            Rs6.Fields("SNME").Value = FASNME
                            If Trim(Rs6.Fields("ODRLANG").Value) = "" Then
                                Rs6.Fields("ODRLANG").Value = PrintLang
                            End If
                            If Trim(Rs6.Fields("CDLR").Value) = "" Then
                                Rs6.Fields("CDLR").Value = PrintDlrs
                            End If
                            ' ODAMT04 already includes the last line. It was added in the pass
                            ' that set LASTDO to Y and is not added again on the final visit.
                            Rs6.Fields("ODRAMT").Value = ODAMT04
                            If Rs6.Fields("DSCNT").Value > 0 Then
                                Rs6.Fields("DSCNTAMT").Value = Int(CDbl(Rs6.Fields("DSCNT").Value * ODAMT04) / 100)
                                Rs6.Fields("NETAMT").Value = ODAMT04 - Int(CDbl(Rs6.Fields("DSCNT").Value * ODAMT04) / 100)
                            End If
                            ' Rows created in the main loop keep the fill-loop default for
                            ' TAXPCNT, and existing rows keep their stored value.
                            Rs6.Fields("TAXPCNT").Value = Mtax
                            Rs6.Fields("PINUMBER").Value = ExpTableStru.PINO
                            Rs6.Update()
                            If OptOmk2.Checked = True Or Trim(Text55.Text) <> "" Then
                                If Trim(Text55.Text) <> "" Then
                                    If ProSinMdl01.CaseType = "RT" Then
                                        Rs21.Requery()
                                        Rs21.Index = "SNME"
                                        Rs21.Seek(ExpTableStru.MCSTM)
                                        If Rs21.EOF = False Then
                                            For X = 1 To 30
                                                OMK = "RMK" & Format(X, "00")
                                                If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                    Me.Controls("Text7" & CStr(X)).Text = Rs21.Fields(OMK).Value
                                                Else
                                                    Me.Controls("Text7" & CStr(X)).Text = ""
                                                End If
                                            Next
                                            ' Here the boxes are filled first and then copied to
                                            ' the order, so after the final group they show that
                                            ' order's remarks.
                                            For X = 1 To 30
                                                OMK = "RMK" & Format(X, "00")
                                                Rs6.Fields(OMK).Value = Me.Controls("Text7" & CStr(X)).Text
                                            Next
                                            Rs6.Update()
                                        Else
                                            ' A missing template clears the boxes, and the new
                                            ' order keeps the empty remarks it was created with.
                                            For X = 1 To 30
                                                Me.Controls("Text7" & CStr(X)).Text = ""
                                            Next
                                        End If
                                    Else
                                        If CaseType = "LAUREL" Then
                                            Rs4.Requery()
                                            Rs4.Index = "FCTY"
                                            Rs4.Seek(Trim(Text55.Text))
                                            If Rs4.EOF = False Then
                                                For X = 1 To 30
                                                    OMK = "RMK" & Format(X, "00")
                                                    If IsDBNull(Rs4.Fields(OMK).Value) = False Then
                                                        Me.Controls("Text7" & CStr(X)).Text = Rs4.Fields(OMK).Value
                                                    Else
                                                        Me.Controls("Text7" & CStr(X)).Text = ""
                                                    End If
                                                Next
                                                For X = 1 To 30
                                                    OMK = "RMK" & Format(X, "00")
                                                    Rs6.Fields(OMK).Value = Me.Controls("Text7" & CStr(X)).Text
                                                Next
                                                Rs6.Update()
                                            Else
                                                For X = 1 To 30
                                                    Me.Controls("Text7" & CStr(X)).Text = ""
                                                Next
                                            End If
                                        Else
                                            Rs8.Requery()
                                            Rs8.Index = "CODE"
                                            Rs8.Seek(Trim(Text55.Text))
                                            If Rs8.EOF = False Then
                                                For X = 1 To 30
                                                    OMK = "RMK" & Format(X, "00")
                                                    If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                        Me.Controls("Text7" & CStr(X)).Text = Rs8.Fields(OMK).Value
                                                    Else
                                                        Me.Controls("Text7" & CStr(X)).Text = ""
                                                    End If
                                                Next
                                                For X = 1 To 30
                                                    OMK = "RMK" & Format(X, "00")
                                                    Rs6.Fields(OMK).Value = Me.Controls("Text7" & CStr(X)).Text
                                                Next
                                                Rs6.Update()
                                            Else
                                                For X = 1 To 30
                                                    Me.Controls("Text7" & CStr(X)).Text = ""
                                                Next
                                            End If
                                        End If
                                    End If
                                Else
                                    If ProSinMdl01.CaseType = "RT" Then
                                        Rs21.Requery()
                                        Rs21.Index = "SNME"
                                        Rs21.Seek("GENERAL")
                                        If Rs21.EOF = False Then
                                            For X = 1 To 30
                                                OMK = "RMK" & Format(X, "00")
                                                If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                    Rs6.Fields(OMK).Value = Rs21.Fields(OMK).Value
                                                Else
                                                    Rs6.Fields(OMK).Value = ""
                                                End If
                                            Next
                                        Else
                                            For X = 1 To 30
                                                OMK = "RMK" & Format(X, "00")
                                                Rs6.Fields(OMK).Value = Me.Controls("Text7" & CStr(X)).Text
                                            Next
                                            Rs6.Update()
                                        End If
                                    Else
                                        Rs8.Requery()
                                        Rs8.Index = "CODE"
                                        Rs8.Seek("GENERAL")
                                        If Rs8.EOF = False Then
                                            For X = 1 To 30
                                                OMK = "RMK" & Format(X, "00")
                                                If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                    Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                                Else
                                                    Rs6.Fields(OMK).Value = ""
                                                End If
                                            Next
                                            Rs6.Update()
                                        Else
                                            For X = 1 To 30
                                                OMK = "RMK" & Format(X, "00")
                                                Rs6.Fields(OMK).Value = Me.Controls("Text7" & CStr(X)).Text
                                            Next
                                            Rs6.Update()
                                        End If
                                    End If
                                End If
                            Else
                                ' With no template and OptOmk2 off, a new RT order takes the
                                ' customer row. A missing row leaves the values from the fill
                                ' loop.
                                If ProSinMdl01.CaseType = "RT" Then
                                    Rs21.Requery()
                                    Rs21.Index = "SNME"
                                    Rs21.Seek(ExpTableStru.MCSTM)
                                    If Rs21.EOF = False Then
                                        For X = 1 To 30
                                            OMK = "RMK" & Format(X, "00")
                                            If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                Rs6.Fields(OMK).Value = Rs21.Fields(OMK).Value
                                            Else
                                                Rs6.Fields(OMK).Value = ""
                                            End If
                                        Next
                                        Rs6.Update()
                                    End If
                                Else
                                    If CaseType = "LAUREL" Then
                                        Rs4.Requery()
                                        Rs4.Index = "FCTY"
                                        Rs4.Seek(MFA)
                                        If Rs4.EOF = False Then
                                            For X = 1 To 30
                                                OMK = "RMK" & Format(X, "00")
                                                If IsDBNull(Rs4.Fields(OMK).Value) = False Then
                                                    Rs6.Fields(OMK).Value = Rs4.Fields(OMK).Value
                                                Else
                                                    Rs6.Fields(OMK).Value = ""
                                                End If
                                            Next
                                            Rs6.Update()
                                        End If
                                    Else
                                        ' This Seek has no Requery or Index call of its own. It
                                        ' depends on Rs8 still being on the CODE index set when
                                        ' the factory was looked up above.
                                        Rs8.Seek(MFA)
                                        ' A factory with no Rs8 row leaves the new order's remarks
                                        ' as the fill loop set them. No copy-back is requested for
                                        ' new rows in this branch.
                                        If Rs8.EOF = False Then
                                            For X = 1 To 30
                                                OMK = "RMK" & Format(X, "00")
                                                If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                    Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                                Else
                                                    Rs6.Fields(OMK).Value = ""
                                                End If
                                            Next
                                        End If
                                    End If
                                End If
                            End If
                            Rs6.Fields("CHOS2").Value = "*"
                            Rs6.Update()
                        Else
                            For X = 0 To Rs6.Fields.Count - 1
                                If IsDBNull(Rs6.Fields(X).Value) = True Then
                                    If Rs6.Fields(X).Type = 202 Then
                                        Rs6.Fields(X).Value = ""
                                    Else
                                        Rs6.Fields(X).Value = 0
                                    End If
                                End If
                            Next
                            Rs6.Update()
                            Rs6.Fields("SNME").Value = FASNME
                            If Trim(Rs6.Fields("ODRLANG").Value) = "" Then
                                Rs6.Fields("ODRLANG").Value = PrintLang
                            End If
                            If Trim(Rs6.Fields("CDLR").Value) = "" Then
                                Rs6.Fields("CDLR").Value = PrintDlrs
                            End If
                            Rs6.Fields("ODRAMT").Value = ODAMT04
                            If Rs6.Fields("DSCNT").Value > 0 Then
                                Rs6.Fields("DSCNTAMT").Value = Int(CDbl(Rs6.Fields("DSCNT").Value * ODAMT04) / 100)
                                Rs6.Fields("NETAMT").Value = ODAMT04 - Int(CDbl(Rs6.Fields("DSCNT").Value * ODAMT04) / 100)
                            End If
                            Rs6.Fields("PINUMBER").Value = ExpTableStru.PINO
                            If OptOmk2.Checked = True Or Trim(Text55.Text) <> "" Then
                                If Trim(Text55.Text) <> "" Then
                                    ' With a template, an existing RT order reaching this final
                                    ' branch gets no new remarks. A row that existed before the
                                    ' walk keeps what the template step wrote to every order row.
                                    If ProSinMdl01.CaseType = "RT" Then
                                    Else
                                        ' In this method, only this LAUREL template path falls
                                        ' back to an Rs8 row of the same code when Rs4 has no
                                        ' template row. The other LAUREL template paths blank the
                                        ' remarks instead.
                                        If CaseType = "LAUREL" Then
                                            Rs4.Requery()
                                            Rs4.Index = "FCTY"
                                            Rs4.Seek(Trim(Text55.Text))
                                            If Rs4.EOF = False Then
                                                For X = 1 To 30
                                                    OMK = "RMK" & Format(X, "00")
                                                    ' A null template remark leaves the order's current
                                                    ' remark in place instead of blanking it.
                                                    If IsDBNull(Rs4.Fields(OMK).Value) = False Then
                                                        Rs6.Fields(OMK).Value = Rs4.Fields(OMK).Value
                                                    End If
                                                Next
                                                Rs6.Update()
                                            Else
                                                Rs8.Requery()
                                                Rs8.Index = "CODE"
                                                Rs8.Seek(Trim(Text55.Text))
                                                If Rs8.EOF = False Then
                                                    For X = 1 To 30
                                                        OMK = "RMK" & Format(X, "00")
                                                        If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                            Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                                        End If
                                                    Next
                                                    Rs6.Update()
                                                End If
                                            End If
                                        Else
                                            ' Other case types read the template from Rs8 here and
                                            ' blank null columns, unlike the LAUREL path just
                                            ' above.
                                            Rs8.Requery()
                                            Rs8.Index = "CODE"
                                            Rs8.Seek(Trim(Text55.Text))
                                            If Rs8.EOF = False Then
                                                For X = 1 To 30
                                                    OMK = "RMK" & Format(X, "00")
                                                    If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                        Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                                    Else
                                                        Rs6.Fields(OMK).Value = ""
                                                    End If
                                                Next
                                                Rs6.Update()
                                            Else
                                                ' A missing Rs8 template makes the order copy the
                                                ' boxes. The step before the walk cleared those
                                                ' boxes for this same missing template, unless a
                                                ' copy-back has refilled them since.
                                                For X = 1 To 30
                                                    OMK = "RMK" & Format(X, "00")
                                                    Rs6.Fields(OMK).Value = Me.Controls("Text7" & CStr(X)).Text
                                                Next
                                                Rs6.Update()
                                            End If
                                        End If
                                    End If
                                Else
                                    If ProSinMdl01.CaseType = "RT" Then
                                        Rs21.Requery()
                                        Rs21.Index = "SNME"
                                        Rs21.Seek("GENERAL")
                                        If Rs21.EOF = False Then
                                            For X = 1 To 30
                                                OMK = "RMK" & Format(X, "00")
                                                If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                    Rs6.Fields(OMK).Value = Rs21.Fields(OMK).Value
                                                Else
                                                    Rs6.Fields(OMK).Value = ""
                                                End If
                                            Next
                                        Else
                                            For X = 1 To 30
                                                OMK = "RMK" & Format(X, "00")
                                                Rs6.Fields(OMK).Value = Me.Controls("Text7" & CStr(X)).Text
                                            Next
                                            Rs6.Update()
                                        End If
                                    Else
                                        ' For existing orders outside RT, OptOmk2 alone copies the
                                        ' boxes. Those were filled from GENERAL, or cleared if
                                        ' GENERAL was missing, before the loop.
                                        For X = 1 To 30
                                            OMK = "RMK" & Format(X, "00")
                                            Rs6.Fields(OMK).Value = Me.Controls("Text7" & CStr(X)).Text
                                        Next
                                        Rs6.Update()
                                    End If
                                End If
                            Else
                                If ProSinMdl01.CaseType = "RT" Then
                                    Rs21.Requery()
                                    Rs21.Index = "SNME"
                                    Rs21.Seek(ExpTableStru.MCSTM)
                                    If Rs21.EOF = False Then
                                        For X = 1 To 30
                                            OMK = "RMK" & Format(X, "00")
                                            If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                Rs6.Fields(OMK).Value = Rs21.Fields(OMK).Value
                                            Else
                                                Rs6.Fields(OMK).Value = ""
                                            End If
                                        Next
                                        Rs6.Update()
                                    End If
                                Else
                                    If CaseType = "LAUREL" Then
                                        Rs4.Requery()
                                        Rs4.Index = "FCTY"
                                        Rs4.Seek(MFA)
                                        If Rs4.EOF = False Then
                                            For X = 1 To 30
                                                OMK = "RMK" & Format(X, "00")
                                                If IsDBNull(Rs4.Fields(OMK).Value) = False Then
                                                    Rs6.Fields(OMK).Value = Rs4.Fields(OMK).Value
                                                Else
                                                    Rs6.Fields(OMK).Value = ""
                                                End If
                                            Next
                                            Rs6.Update()
                                        End If
                                    Else
                                        Text7NotDecide = "Y"
                                    End If
                                End If
                            End If
                            Rs6.Fields("CHOS2").Value = "*"
                            Rs6.Update()
                            If Text7NotDecide = "Y" Then
                                ' This is the same copy-back as in the main loop, run for the
                                ' final factory, so the boxes end the walk showing that order's
                                ' remarks.
                                Rs6.Requery()
                                Rs6.Index = "CODE"
                                Rs6.Seek(MFA)
                                If Rs6.EOF = False Then
                                    For X = 1 To 30
                                        OMK = "RMK" & Format(X, "00")
                                        If IsDBNull(Rs6.Fields(OMK).Value) = False Then
                                            Me.Controls("Text7" & CStr(X)).Text = Rs6.Fields(OMK).Value
                                        Else
                                            Me.Controls("Text7" & CStr(X)).Text = ""
                                        End If
                                    Next
                                End If
                                Text7NotDecide = ""
                            End If
                        End If
                    End If
                    ' The first time the end is seen, the last row gets one more pass. If that row
                    ' was already added to the group, LASTDO becomes Y and the next pass writes
                    ' the final group through FACTS. If it started a new factory, the cursor lands
                    ' on it again, LASTDO stays N and the LAST marker writes it.
                    If PRTCNTRL = "X" Then
                        PRTCNTRL = "Y"
                        Rs1.MoveNext()
                        If Rs1.EOF = True Then
                            ' With a single line: pass 1 adds it and sets X, this step sets LASTDO
                            ' to Y, and pass 2 writes the one-line order through FACTS.
                            LASTDO = "Y"
                            Rs1.MovePrevious()
                        End If
                    Else
                        ' After the final write, this MoveNext reaches EOF and the loop ends.
                        Rs1.MoveNext()
                    End If
                Loop
                ' Runs only after every factory group has been written.
                DeleteNoUseFcty()
            Else
                ' Reached when MPUMK is P, OptAcnt2 is off and Text55 is blank. Nothing is
                ' regrouped or totalled here; only the remarks of existing orders are rewritten.
                If OptOmk2.Checked = True Or Trim(Text55.Text) <> "" Then
                    ' Without OptOmk2 this branch changes no row, and OdRcdChk below is the only
                    ' step left to run.
                    Rs6.Requery()
                    Rs6.Index = "CODE"
                    ' MFA is not assigned in this branch before this Seek, so the row found
                    ' depends on the value MFA already held. The loop below runs only when this
                    ' Seek finds a row.
                    Rs6.Seek(MFA)
                    If Rs6.EOF = False Then
                        If Trim(Text55.Text) <> "" Then
                            Rs4.Requery()
                            Rs4.Index = "FCTY"
                            Rs4.Seek(Trim(Text55.Text))
                            If Rs4.EOF = False Then
                                For X = 1 To 30
                                    OMK = "RMK" & Format(X, "00")
                                    If IsDBNull(Rs4.Fields(OMK).Value) = False Then
                                        Rs6.Fields(OMK).Value = Rs4.Fields(OMK).Value
                                    Else
                                        Rs6.Fields(OMK).Value = ""
                                    End If
                                Next
                                Rs6.Update()
                            End If
                        Else
                            ' There is no CaseType test in this branch, so GENERAL is read from
                            ' Rs8 for every case type, RT included.
                            Rs8.Requery()
                            Rs8.Index = "CODE"
                            Rs8.Seek("GENERAL")
                            If Rs8.EOF = False Then
                                For X = 1 To 30
                                    OMK = "RMK" & Format(X, "00")
                                    If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                        Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                    Else
                                        Rs6.Fields(OMK).Value = ""
                                    End If
                                Next
                                Rs6.Update()
                            End If
                        End If
                        ' Every order row with a non-blank CODE gets the GENERAL remarks, or the
                        ' on-screen boxes when GENERAL is missing, and is marked with CHOS2.
                        Rs6.MoveFirst()
                        ' The loop sets MFA to each row's trimmed CODE, so when it ends MFA holds
                        ' the last row's code.
                        Do While Rs6.EOF = False
                            MFA = Trim(Rs6.Fields("CODE").Value)
                            ' Rows with a blank CODE are skipped and keep their remarks and CHOS2.
                            If Trim(MFA) <> "" Then
                                ' GENERAL is sought again for every row. If the GENERAL row is
                                ' missing, each row copies the current boxes instead.
                                Rs8.Requery()
                                Rs8.Index = "CODE"
                                Rs8.Seek("GENERAL")
                                If Rs8.EOF = False Then
                                    For X = 1 To 30
                                        OMK = "RMK" & Format(X, "00")
                                        If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                            Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                        Else
                                            Rs6.Fields(OMK).Value = ""
                                        End If
                                    Next
                                Else
                                    For X = 1 To 30
                                        OMK = "RMK" & Format(X, "00")
                                        ' Nothing in this method loads the boxes on the way to
                                        ' this branch, so they still hold what they showed when
                                        ' the method started.
                                        Rs6.Fields(OMK).Value = Me.Controls("Text7" & CStr(X)).Text
                                    Next
                                End If
                                ' CHOS2 is set only on rows with a non-blank CODE, the same rows
                                ' whose remarks were just rewritten.
                                Rs6.Fields("CHOS2").Value = "*"
                                Rs6.Update()
                            End If
                            Rs6.MoveNext()
                        Loop
                    End If
                Else

                End If
            End If
            ' Runs after either path, once the orders and remarks have been saved.
            Call OdRcdChk()
        End If
    End Sub
End Class
