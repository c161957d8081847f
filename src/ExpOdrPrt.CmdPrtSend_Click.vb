' Converts the open P/I into per-factory order rows when the Send button is clicked, but only for
' the three order print forms. The item rows in Rs1 are first renumbered or checked for blank
' factory codes. The 30 remark boxes Text71..Text730 are then prepared from Rs4, Rs8 or Rs21,
' chosen by CaseType, Text55 and OptOmk2. Rs1 is walked in FCTY order, summing QTY times CST per
' factory, and one Rs6 row per factory is added or refreshed with totals, discount, language,
' dealer and the RMK01..RMK30 remarks. Rs1, Rs4, Rs6, Rs8, Rs21, MFA, PrintLang, LASTDO and
' Text7NotDecide are shared with the rest of the form, so each Seek is preceded by Requery and
' Index. The run ends with optional ODRNBR numbering for RT cases and a call to OdRcdChk.
Imports ADODB

Partial Public Class ExpOdrPrt
    Inherits Form

    ''' <summary>
    ''' Does all of its work inside the PRTFORM test apart from ControlHide. The OpenRs calls come
    ''' before any recordset is read, and OdRcdChk runs last, after every Rs6 row has its totals and
    ''' remarks.
    ''' </summary>
    Private Sub CmdPrtSend_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmdPrtSend.Click
        ' ControlHide runs before the PRTFORM test, so it takes effect even when the print form is
        ' not one of the three handled here and no order is produced.
        ControlHide()
        '應該直接轉單
        If ExpTableStru.PRTFORM = "ODPRNT" Or ExpTableStru.PRTFORM = "ODRPICTURE" Or ExpTableStru.PRTFORM = "CHOITEMPRT" Then
            ' Rs1, Rs8, Rs4 and Rs6 are opened here. Rs21 is not opened in this method but is read
            ' in every RT branch below.
            OpenRs1()
            OpenRs8()
            OpenRs4()
            OpenRs6()

            ' With no item rows there is nothing to group. The method closes Rs1 and Conn1, sets
            ' RsOp1 to N, runs CloseRsConn, closes this form and returns to EXPALL before any Rs6
            ' row is touched.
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

            ' FcrTmp becomes Y once any item row has a blank FCTY; it only drives the warning
            ' shown after the scan.
            Dim FcrTmp As String
            ' MaxFcty holds the factory of the row under the cursor in the grouping loop, or the
            ' text LAST when the final group has to be written through the normal path.
            Dim MaxFcty As Object
            ' TTL is the running sum of QTY times CST for the factory held in MFA; it goes back to
            ' 0 after each group is written.
            Dim TTL As Object
            ' LASTAA keeps the factory of the last row for the final-group write, where it is
            ' copied into MFA.
            Dim LASTAA As Object
            ' FASTDO tracks the end of Rs1: N before the last row has been reached, X during the
            ' pass that first finds it, and Y on every pass after that.
            Dim FASTDO As Object
            Dim JJ As Integer
            FcrTmp = ""

            ' Text506 is taken from Text56 only while that box is enabled. It feeds the ODRNBR
            ' numbering at the end, which is skipped when Text506 is blank.
            If Text56.Enabled = True Then
                Text506 = Trim(Text56.Text)
            Else
                Text506 = ""
            End If
            ' With MPUMK blank the item numbers are rewritten; with any other value only the
            ' blank-factory check runs and ITMREC is left as it is.
            If ExpTableStru.MPUMK = "" Then
                With Rs1
                    .Requery()
                    .Index = "ITMREC"
                    ' PIRECNO starts at the row count and counts down as the walk moves backward,
                    ' so the rows end up numbered 1..N in their current ITMREC order. Example:
                    ' three rows holding ITMREC 1, 1, 4 are renumbered 1, 2, 3.
                    PIRECNO = .RecordCount
                    '一定要重排 ITMREC, 有的 P/I 是有混廠的, 有的有異動刪 ITM 的, 有用 insert 方法加回 ITM 的, 所以本來 ITMREC 的號數會亂掉或有不同 FCTY 有一樣的 ITMREC, 必須重新給號數
                    If PIRECNO > 0 Then
                        ' The walk runs from the last row back to BOF. The empty case has already
                        ' returned, so MoveLast always has a row to land on.
                        .MoveLast()
                        Do While Not .BOF
                            '再查一次有沒有未填工廠代碼, 因為明明剛剛有顯示過這項訊息, 工廠代碼又再填空白了 !
                            If Trim(.Fields("FCTY").Value) = "" Then
                                FcrTmp = "Y"
                            End If
                            ' Each row is saved right after it gets its new number, before the
                            ' cursor moves to the previous row.
                            .Fields("ITMREC").Value = PIRECNO
                            .Update()
                            .MovePrevious()
                            PIRECNO -= 1
                        Loop
                        ' Requery reloads the renumbered rows, and the FCTY index puts them in
                        ' factory order for the grouping loop.
                        .Requery()
                        .Index = "FCTY"
                    End If
                End With
            Else
                With Rs1
                    .Requery()
                    .Index = "ITMREC"
                    ' Only the blank-FCTY scan runs in this branch. MoveLast has a row to land on
                    ' because the empty P/I case returned earlier.
                    .MoveLast()
                    Do While Not .BOF
                        If Trim(Rs1.Fields("FCTY").Value) = "" Then
                            FcrTmp = "Y"
                        End If
                        .MovePrevious()
                    Loop
                    .Requery()
                    .Index = "FCTY"
                End With
            End If

            ' The warning does not stop the method. Rows with a blank FCTY are still summed into
            ' their own group, which is written to Rs6 under CODE ZZZZZZZZ.
            If FcrTmp = "Y" Then
                MsgBox("注意: 這張 P/I 有些 ITEM 的工廠代碼沒有填上, 沒有工廠代碼的項目是不會下單的 !")
            End If
            ' The full conversion runs unless MPUMK is P with OptAcnt2 unchecked and Text55 blank.
            ' That combination goes to the Else branch near the end, which only refreshes remarks
            ' on the Rs6 rows already stored.
            If ExpTableStru.MPUMK <> "P" Or OptAcnt2.Checked = True Or Trim(Text55.Text) <> "" Then
                ' This block only decides what Text71..Text730 hold before the grouping loop. When
                ' neither OptOmk2 nor Text55 is set, it leaves the boxes alone and raises
                ' Text7NotDecide instead.
                If OptOmk2.Checked = True Or Trim(Text55.Text) <> "" Then
                    ' A non-blank Text55 names the row whose remarks are to be used as the source.
                    If Trim(Text55.Text) <> "" Then
                        ' Outside RT, Text55 is looked up in Rs4 by FCTY for LAUREL and in Rs8 by
                        ' CODE for every other case type.
                        If CaseType <> "RT" Then
                            If CaseType = "LAUREL" Then
                                With Rs4
                                    .Requery()
                                    .Index = "FCTY"
                                    ' Seek with option 1 (first equal match) needs the Index set
                                    ' first. It leaves the recordset at EOF when no key matches,
                                    ' which is what the EOF test below relies on.
                                    .Seek(Trim(Text55.Text), 1)
                                    If .EOF = False Then
                                        ' JJ walks the 30 remark columns and the 30 boxes
                                        ' together. Example: JJ = 7 gives field RMK07 and control
                                        ' Text77, and JJ = 12 gives RMK12 and Text712. Format pads
                                        ' the field name to two digits, but the control name is
                                        ' not padded.
                                        For JJ = 1 To 30
                                            OMK = "RMK" + Format(JJ, "00")
                                            ' A Null remark column becomes empty text, so every
                                            ' box is overwritten and none keeps an earlier value.
                                            If IsDBNull(Rs4.Fields(OMK).Value) = False Then
                                                Me.Controls("Text7" & JJ).Text = Rs4.Fields(OMK).Value
                                            Else
                                                Me.Controls("Text7" & JJ).Text = ""
                                            End If
                                        Next
                                    Else
                                        ' With no matching source row, all 30 boxes are cleared.
                                        For JJ = 1 To 30
                                            Me.Controls("Text7" & JJ).Text = ""
                                        Next
                                    End If
                                End With
                            Else
                                ' Every non-LAUREL case reads the same 30 RMK columns from Rs8,
                                ' keyed by CODE.
                                With Rs8
                                    .Requery()
                                    .Index = "CODE"
                                    .Seek(Trim(Text55.Text), 1)
                                    If .EOF = False Then
                                        For JJ = 1 To 30
                                            OMK = "RMK" + Format(JJ, "00")
                                            If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                Me.Controls("Text7" & JJ).Text = Rs8.Fields(OMK).Value
                                            Else
                                                Me.Controls("Text7" & JJ).Text = ""
                                            End If
                                        Next
                                    Else
                                        For JJ = 1 To 30
                                            Me.Controls("Text7" & JJ).Text = ""
                                        Next
                                    End If
                                End With
                            End If
                            ' After the boxes are filled, the Rs6 row whose CODE equals Text55
                            ' receives the same 30 remarks if it already exists, so the stored row
                            ' matches what the boxes show.
                            With Rs6
                                .Requery()
                                .Index = "CODE"
                                .Seek(Text55.Text, 1)
                                If .EOF = False Then
                                    For JJ = 1 To 30
                                        OMK = "RMK" + Format(JJ, "00")
                                        .Fields(OMK).Value = Me.Controls("Text7" & JJ).Text
                                    Next
                                    .Update()
                                End If
                            End With
                        Else
                            ' RT cases look Text55 up in Rs21 by SNME instead of by code.
                            With Rs21
                                .Requery()
                                .Index = "SNME"
                                .Seek(Text55.Text, 1)
                                If .EOF = False Then
                                    For JJ = 1 To 30
                                        OMK = "RMK" + Format(JJ, "00")
                                        If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                            Me.Controls("Text7" & JJ).Text = Rs21.Fields(OMK).Value
                                        Else
                                            Me.Controls("Text7" & JJ).Text = ""
                                        End If
                                    Next
                                Else
                                    For JJ = 1 To 30
                                        Me.Controls("Text7" & JJ).Text = ""
                                    Next
                                End If
                                ' For RT, every existing Rs6 row is given the 30 remarks from the
                                ' boxes, not only one. With no Rs6 rows this step does nothing.
                                If Rs6.RecordCount > 0 Then
                                    With Rs6
                                        .MoveFirst()
                                        Do While .EOF = False
                                            For JJ = 1 To 30
                                                OMK = "RMK" + Format(JJ, "00")
                                                .Fields(OMK).Value = Me.Controls("Text7" & JJ).Text
                                            Next
                                            .Update()
                                            .MoveNext()
                                        Loop
                                    End With
                                End If
                            End With
                        End If
                    Else
                        ' A blank Text55 here means OptOmk2 was chosen. RT takes the Rs21 row
                        ' keyed by MCSTM, and other cases take the Rs8 row coded GENERAL.
                        If CaseType = "RT" Then
                            With Rs21
                                .Requery()
                                .Index = "SNME"
                                .Seek(MCSTM, 1)
                                If .EOF = False Then
                                    For JJ = 1 To 30
                                        OMK = "RMK" + Format(JJ, "00")
                                        If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                            Me.Controls("Text7" & JJ).Text = Rs21.Fields(OMK).Value
                                        Else
                                            Me.Controls("Text7" & JJ).Text = ""
                                        End If
                                    Next
                                Else
                                    For JJ = 1 To 30
                                        Me.Controls("Text7" & JJ).Text = ""
                                    Next
                                End If
                            End With
                        Else
                            With Rs8
                                .Requery()
                                .Index = "CODE"
                                ' The Seek uses the literal code GENERAL. If Rs8 has no row with
                                ' that CODE, the boxes are cleared.
                                .Seek("GENERAL", 1)
                                If .EOF = False Then
                                    For JJ = 1 To 30
                                        OMK = "RMK" + Format(JJ, "00")
                                        If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                            Me.Controls("Text7" & JJ).Text = Rs8.Fields(OMK).Value
                                        Else
                                            Me.Controls("Text7" & JJ).Text = ""
                                        End If
                                    Next
                                Else
                                    For JJ = 1 To 30
                                        Me.Controls("Text7" & JJ).Text = ""
                                    Next
                                End If
                            End With
                        End If
                    End If
                Else
                    ' The flag is read after an existing Rs6 row has been written. There it copies
                    ' that row's stored remarks into the boxes, and then it is cleared.
                    Text7NotDecide = "Y"
                End If
                ' Grouping loop: Rs1 in FCTY order is walked once, and each time the factory
                ' changes, the finished group is written to Rs6 keyed by its factory.
                With Rs1
                    .Requery()
                    .Index = "FCTY"
                    .MoveLast()
                    FASTDO = "N"
                    .MoveFirst()
                    ' MFA starts as the first row's factory, so the first comparison matches and
                    ' no empty group is written before anything has been summed.
                    If Trim(.Fields("FCTY").Value) <> "" Then
                        MFA = Trim(.Fields("FCTY").Value)
                    Else
                        MFA = ""
                    End If
                    TTL = 0
                    LASTAA = ""
                    ' Trace with rows A, A, B. Passes 1 and 2 add both A rows to TTL. Pass 3 finds
                    ' B on the last row (FASTDO X), steps back, writes group A and sets MFA to B.
                    ' Pass 4 revisits B with FASTDO Y, adds it, sets MaxFcty to LAST and writes
                    ' group B. The final MoveNext reaches EOF.
                    Do While .EOF = False
                        If Trim(.Fields("FCTY").Value) <> "" Then
                            MaxFcty = Trim(.Fields("FCTY").Value)
                        Else
                            MaxFcty = ""
                        End If
                        ' MoveNext followed by MovePrevious tests whether this is the last row
                        ' without losing the position. From EOF, MovePrevious returns to the last
                        ' row.
                        .MoveNext()
                        If .EOF = True Then
                            If FASTDO = "N" Then
                                FASTDO = "X"
                            Else
                                FASTDO = "Y"
                            End If
                        End If
                        .MovePrevious()
                        ' LASTDO is reset to N on every pass before the Y state. Because the first
                        ' pass can never see Y, LASTDO is always set here before it is read below.
                        If FASTDO <> "Y" Then
                            LASTDO = "N"
                            If Trim(.Fields("FCTY").Value) = MFA Then
                                ' Example: QTY 10 and CST 2.5 add 25 to TTL.
                                TTL = TTL + (.Fields("QTY").Value * .Fields("CST").Value)
                            Else
                                ' A row of a new factory is not added yet. Stepping back one row
                                ' lets the MoveNext at the bottom return to it, so after the old
                                ' group is written it is counted as the first row of the next
                                ' group.
                                .MovePrevious()
                            End If
                        Else
                            ' In the Y state with LASTDO N, the step-back has already made the
                            ' last row's factory the current MFA. Adding the row and setting
                            ' MaxFcty to LAST makes MFA differ from MaxFcty, so the final group
                            ' goes through the normal write below.
                            If LASTDO = "N" Then
                                If Trim(.Fields("FCTY").Value) = MFA Then
                                    TTL = TTL + (.Fields("QTY").Value * .Fields("CST").Value)
                                    MaxFcty = "LAST"
                                End If
                            Else
                                ' LASTDO Y means the last row was absorbed into the running group
                                ' on the X pass. Its factory is kept so that the Else write path
                                ' below stores that group.
                                LASTAA = MaxFcty
                            End If
                        End If
                        If LASTDO = "N" Then
                            ' A group is written only when the factory has changed; otherwise the
                            ' pass just accumulates.
                            If MFA <> MaxFcty Then
                                With Rs8
                                    .Requery()
                                    .Index = "CODE"
                                    ' The factory's own row in Rs8 supplies the short name,
                                    ' language code and dealer. When the row is missing, all three
                                    ' become blank.
                                    .Seek(MFA, 1)
                                    If .EOF = False Then
                                        ' FASNME, PrintLang and PrintDlrs are recomputed for each
                                        ' group before the Rs6 write. PrintLang also decides
                                        ' between the ENGRMK and GENERAL remark rows further on.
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
                                End With
                                ' A group with a blank factory is looked up and stored under CODE
                                ' ZZZZZZZZ, the same key the AddNew branch writes.
                                If Trim(MFA) <> "" Then
                                    With Rs6
                                        .Requery()
                                        .Index = "CODE"
                                        .Seek(MFA, 1)
                                    End With
                                Else
                                    With Rs6
                                        .Requery()
                                        .Index = "CODE"
                                        .Seek("ZZZZZZZZ", 1)
                                    End With
                                End If
                                ' When the code is not found, a new Rs6 row is added; when it is
                                ' found, the Else branch updates the existing row.
                                If Rs6.EOF = True Then
                                    Rs6.AddNew()
                                    ' Every column of the new row is filled before use. Type 202
                                    ' (ADO adVarWChar, a Unicode text field) gets empty text and
                                    ' any other type gets 0, so no field is Null for the Trim
                                    ' calls and comparisons that follow.
                                    For JJ = 0 To Rs6.Fields.Count - 1
                                        If Rs6.Fields(JJ).Type = 202 Then
                                            Rs6.Fields(JJ).Value = ""
                                        Else
                                            Rs6.Fields(JJ).Value = 0
                                        End If
                                    Next
                                    ' The key follows the same rule as the Seek above, so a later
                                    ' run finds this row again.
                                    If Trim(MFA) <> "" Then
                                        Rs6.Fields("CODE").Value = MFA
                                    Else
                                        Rs6.Fields("CODE").Value = "ZZZZZZZZ"
                                    End If
                                    Rs6.Fields("SNME").Value = FASNME
                                    ' On a new row, ODRLANG and CDLR are blank after
                                    ' initialisation, so they take PrintLang and PrintDlrs. On
                                    ' existing rows the same test keeps any value already stored.
                                    If Trim(Rs6.Fields("ODRLANG").Value) = "" Then
                                        Rs6.Fields("ODRLANG").Value = PrintLang
                                    End If
                                    If Trim(Rs6.Fields("CDLR").Value) = "" Then
                                        Rs6.Fields("CDLR").Value = PrintDlrs
                                    End If
                                    ' ODRAMT is the undiscounted group total in TTL.
                                    Rs6.Fields("ODRAMT").Value = TTL
                                    ' DSCNT is a percent. Example: DSCNT 5 and TTL 1234 give
                                    ' DSCNTAMT Int(6170 / 100) = 61 and NETAMT 1173. A new row has
                                    ' DSCNT 0 from initialisation, so on this path these two
                                    ' fields stay 0.
                                    If Rs6.Fields("DSCNT").Value > 0 Then
                                        Rs6.Fields("DSCNTAMT").Value = Int(CDbl(Rs6.Fields("DSCNT").Value * TTL) / 100)
                                        Rs6.Fields("NETAMT").Value = TTL - Int(CDbl(Rs6.Fields("DSCNT").Value * TTL) / 100)
                                    End If
                                    ' TAXPCNT and PINUMBER come from Mtax and PINO. This new-row
                                    ' path sets both, while the existing-row path below sets
                                    ' PINUMBER only.
                                    Rs6.Fields("TAXPCNT").Value = Mtax
                                    Rs6.Fields("PINUMBER").Value = PINO
                                    ' The row is saved before its remarks are filled, and saved
                                    ' again after CHOS2 is set.
                                    Rs6.Update()
                                    ' With a non-blank Text55, the source is Rs21 by MCSTM for RT,
                                    ' Rs4 by Text55 for LAUREL, or Rs8 by Text55 otherwise. A
                                    ' missing source row gives empty remarks.
                                    If OptOmk2.Checked = True Or Trim(Text55.Text) <> "" Then
                                        If Trim(Text55.Text) <> "" Then
                                            If CaseType = "RT" Then
                                                With Rs21
                                                    .Requery()
                                                    .Index = "SNME"
                                                    .Seek(MCSTM, 1)
                                                    If .EOF = False Then
                                                        For JJ = 1 To 30
                                                            OMK = "RMK" + Format(JJ, "00")
                                                            If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                                Rs6.Fields(OMK).Value = Rs21.Fields(OMK).Value
                                                            Else
                                                                Rs6.Fields(OMK).Value = ""
                                                            End If
                                                        Next
                                                    Else
                                                        For JJ = 1 To 30
                                                            OMK = "RMK" + Format(JJ, "00")
                                                            Rs6.Fields(OMK).Value = ""
                                                        Next
                                                    End If
                                                End With
                                            ElseIf CaseType = "LAUREL" Then
                                                With Rs4
                                                    .Requery()
                                                    .Index = "FCTY"
                                                    .Seek(Trim(Text55.Text), 1)
                                                    If .EOF = False Then
                                                        For JJ = 1 To 30
                                                            OMK = "RMK" + Format(JJ, "00")
                                                            If IsDBNull(Rs4.Fields(OMK).Value) = False Then
                                                                Rs6.Fields(OMK).Value = Rs4.Fields(OMK).Value
                                                            Else
                                                                Rs6.Fields(OMK).Value = ""
                                                            End If
                                                        Next
                                                    Else
                                                        For JJ = 1 To 30
                                                            OMK = "RMK" + Format(JJ, "00")
                                                            Rs6.Fields(OMK).Value = ""
                                                        Next
                                                    End If
                                                End With
                                            Else
                                                With Rs8
                                                    .Requery()
                                                    .Index = "CODE"
                                                    .Seek(Trim(Text55.Text), 1)
                                                    If .EOF = False Then
                                                        For JJ = 1 To 30
                                                            OMK = "RMK" + Format(JJ, "00")
                                                            If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                                Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                                            Else
                                                                Rs6.Fields(OMK).Value = ""
                                                            End If
                                                        Next
                                                    Else
                                                        For JJ = 1 To 30
                                                            OMK = "RMK" + Format(JJ, "00")
                                                            Rs6.Fields(OMK).Value = ""
                                                        Next
                                                    End If
                                                End With
                                            End If
                                        Else
                                            ' OptOmk2 without Text55: RT uses Rs21's GENERAL row.
                                            ' Other cases use Rs8's ENGRMK row when the factory
                                            ' language is EN and its GENERAL row otherwise. If
                                            ' that row is missing, the 30 boxes are copied
                                            ' instead.
                                            If CaseType = "RT" Then
                                                With Rs21
                                                    .Requery()
                                                    .Index = "SNME"
                                                    .Seek("GENERAL", 1)
                                                    If .EOF = False Then
                                                        For JJ = 1 To 30
                                                            OMK = "RMK" + Format(JJ, "00")
                                                            If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                                Rs6.Fields(OMK).Value = Rs21.Fields(OMK).Value
                                                            Else
                                                                Rs6.Fields(OMK).Value = ""
                                                            End If
                                                        Next
                                                    Else
                                                        ' These box contents are whatever the preparation
                                                        ' block above left in them.
                                                        For JJ = 1 To 30
                                                            OMK = "RMK" + Format(JJ, "00")
                                                            Rs6.Fields(OMK).Value = Me.Controls("Text7" & JJ).Text
                                                        Next
                                                    End If
                                                End With
                                            Else
                                                With Rs8
                                                    .Requery()
                                                    .Index = "CODE"
                                                    ' The EN test uses the language from this factory's
                                                    ' Rs8 row, so one P/I can give different factories
                                                    ' different remark rows.
                                                    If PrintLang = "EN" Then
                                                        .Seek("ENGRMK", 1)
                                                    Else
                                                        .Seek("GENERAL", 1)
                                                    End If
                                                    If .EOF = False Then
                                                        For JJ = 1 To 30
                                                            OMK = "RMK" + Format(JJ, "00")
                                                            If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                                Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                                            Else
                                                                Rs6.Fields(OMK).Value = ""
                                                            End If
                                                        Next
                                                    Else
                                                        For JJ = 1 To 30
                                                            OMK = "RMK" + Format(JJ, "00")
                                                            Rs6.Fields(OMK).Value = Me.Controls("Text7" & JJ).Text
                                                        Next
                                                    End If
                                                End With
                                            End If
                                        End If
                                    Else
                                        ' Neither option set: each factory gets its own stored
                                        ' remarks, from Rs4 by MFA for LAUREL, Rs21 by MCSTM for
                                        ' RT, or Rs8 by MFA otherwise. A missing source row leaves
                                        ' the remark fields as initialised.
                                        If CaseType = "LAUREL" Then
                                            With Rs4
                                                .Requery()
                                                .Index = "FCTY"
                                                .Seek(MFA, 1)
                                                If .EOF = False Then
                                                    For JJ = 1 To 30
                                                        OMK = "RMK" + Format(JJ, "00")
                                                        If IsDBNull(Rs4.Fields(OMK).Value) = False Then
                                                            Rs6.Fields(OMK).Value = Rs4.Fields(OMK).Value
                                                        Else
                                                            Rs6.Fields(OMK).Value = ""
                                                        End If
                                                    Next
                                                End If
                                            End With
                                        ElseIf CaseType = "RT" Then
                                            With Rs21
                                                .Requery()
                                                .Index = "SNME"
                                                .Seek(MCSTM, 1)
                                                If .EOF = False Then
                                                    For JJ = 1 To 30
                                                        OMK = "RMK" + Format(JJ, "00")
                                                        If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                            Rs6.Fields(OMK).Value = Rs21.Fields(OMK).Value
                                                        Else
                                                            Rs6.Fields(OMK).Value = ""
                                                        End If
                                                    Next
                                                End If
                                            End With
                                        Else
                                            With Rs8
                                                .Requery()
                                                .Index = "CODE"
                                                ' Seeking by the factory code itself takes that
                                                ' factory's own remark columns from its Rs8 row.
                                                .Seek(MFA, 1)
                                                If .EOF = False Then
                                                    For JJ = 1 To 30
                                                        OMK = "RMK" + Format(JJ, "00")
                                                        If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                            Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                                        Else
                                                            Rs6.Fields(OMK).Value = ""
                                                        End If
                                                    Next
                                                End If
                                            End With
                                        End If
                                    End If
                                    ' CHOS2 is set to * on every Rs6 row this loop writes, new or
                                    ' existing.
                                    Rs6.Fields("CHOS2").Value = "*"
                                    Rs6.Update()
                                Else
                                    ' On an existing row, Null columns are replaced with empty
                                    ' text or 0 and saved first, so the Trim calls on ODRLANG and
                                    ' CDLR below never meet Null.
                                    For JJ = 0 To Rs6.Fields.Count - 1
                                        If IsDBNull(Rs6.Fields(JJ).Value) = True Then
                                            If Rs6.Fields(JJ).Type = 202 Then
                                                Rs6.Fields(JJ).Value = ""
                                            Else
                                                Rs6.Fields(JJ).Value = 0
                                            End If
                                        End If
                                    Next
                                    Rs6.Update()
                                    ' SNME is refreshed from Rs8 on every run, while ODRLANG and
                                    ' CDLR are filled only when blank, keeping any value already
                                    ' stored.
                                    Rs6.Fields("SNME").Value = FASNME
                                    If Trim(Rs6.Fields("ODRLANG").Value) = "" Then
                                        Rs6.Fields("ODRLANG").Value = PrintLang
                                    End If
                                    If Trim(Rs6.Fields("CDLR").Value) = "" Then
                                        Rs6.Fields("CDLR").Value = PrintDlrs
                                    End If
                                    ' ODRAMT and the discount figures are recomputed from the new
                                    ' TTL. DSCNTAMT and NETAMT keep their stored values when DSCNT
                                    ' is 0.
                                    Rs6.Fields("ODRAMT").Value = TTL
                                    If Rs6.Fields("DSCNT").Value > 0 Then
                                        Rs6.Fields("DSCNTAMT").Value = Int(CDbl(Rs6.Fields("DSCNT").Value * TTL) / 100)
                                        Rs6.Fields("NETAMT").Value = TTL - Int(CDbl(Rs6.Fields("DSCNT").Value * TTL) / 100)
                                    End If
                                    Rs6.Fields("PINUMBER").Value = PINO
                                    ' Same remark choice as for a new row, with one difference:
                                    ' when neither option is set and the case is not RT or LAUREL,
                                    ' no remarks are written and Text7NotDecide is raised.
                                    If OptOmk2.Checked = True Or Trim(Text55.Text) <> "" Then
                                        If Trim(Text55.Text) <> "" Then
                                            If CaseType = "RT" Then
                                                With Rs21
                                                    .Requery()
                                                    .Index = "SNME"
                                                    .Seek(MCSTM, 1)
                                                    If .EOF = False Then
                                                        For JJ = 1 To 30
                                                            OMK = "RMK" + Format(JJ, "00")
                                                            If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                                Rs6.Fields(OMK).Value = Rs21.Fields(OMK).Value
                                                            Else
                                                                Rs6.Fields(OMK).Value = ""
                                                            End If
                                                        Next
                                                    Else
                                                        For JJ = 1 To 30
                                                            OMK = "RMK" + Format(JJ, "00")
                                                            Rs6.Fields(OMK).Value = ""
                                                        Next
                                                    End If
                                                End With
                                            ElseIf CaseType = "LAUREL" Then
                                                With Rs4
                                                    .Requery()
                                                    .Index = "FCTY"
                                                    .Seek(Trim(Text55.Text), 1)
                                                    If .EOF = False Then
                                                        For JJ = 1 To 30
                                                            OMK = "RMK" + Format(JJ, "00")
                                                            If IsDBNull(Rs4.Fields(OMK).Value) = False Then
                                                                Rs6.Fields(OMK).Value = Rs4.Fields(OMK).Value
                                                            Else
                                                                Rs6.Fields(OMK).Value = ""
                                                            End If
                                                        Next
                                                    Else
                                                        For JJ = 1 To 30
                                                            OMK = "RMK" + Format(JJ, "00")
                                                            Rs6.Fields(OMK).Value = ""
                                                        Next
                                                    End If
                                                End With
                                            Else
                                                With Rs8
                                                    .Requery()
                                                    .Index = "CODE"
                                                    .Seek(Trim(Text55.Text), 1)
                                                    If .EOF = False Then
                                                        For JJ = 1 To 30
                                                            OMK = "RMK" + Format(JJ, "00")
                                                            If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                                Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                                            Else
                                                                Rs6.Fields(OMK).Value = ""
                                                            End If
                                                        Next
                                                    Else
                                                        For JJ = 1 To 30
                                                            OMK = "RMK" + Format(JJ, "00")
                                                            Rs6.Fields(OMK).Value = ""
                                                        Next
                                                    End If
                                                End With
                                            End If
                                        Else
                                            If CaseType = "RT" Then
                                                With Rs21
                                                    .Requery()
                                                    .Index = "SNME"
                                                    .Seek("GENERAL", 1)
                                                    If .EOF = False Then
                                                        For JJ = 1 To 30
                                                            OMK = "RMK" + Format(JJ, "00")
                                                            If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                                Rs6.Fields(OMK).Value = Rs21.Fields(OMK).Value
                                                            Else
                                                                Rs6.Fields(OMK).Value = ""
                                                            End If
                                                        Next
                                                    Else
                                                        For JJ = 1 To 30
                                                            OMK = "RMK" + Format(JJ, "00")
                                                            Rs6.Fields(OMK).Value = Me.Controls("Text7" & JJ).Text
                                                        Next
                                                    End If
                                                End With
                                            Else
                                                With Rs8
                                                    .Requery()
                                                    .Index = "CODE"
                                                    If PrintLang = "EN" Then
                                                        .Seek("ENGRMK", 1)
                                                    Else
                                                        .Seek("GENERAL", 1)
                                                    End If
                                                    If .EOF = False Then
                                                        For JJ = 1 To 30
                                                            OMK = "RMK" + Format(JJ, "00")
                                                            If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                                Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                                            Else
                                                                Rs6.Fields(OMK).Value = ""
                                                            End If
                                                        Next
                                                    Else
                                                        For JJ = 1 To 30
                                                            OMK = "RMK" + Format(JJ, "00")
                                                            Rs6.Fields(OMK).Value = Me.Controls("Text7" & JJ).Text
                                                        Next
                                                    End If
                                                End With
                                            End If
                                        End If
                                    Else
                                        If CaseType = "LAUREL" Then
                                            With Rs4
                                                .Requery()
                                                .Index = "FCTY"
                                                .Seek(MFA, 1)
                                                If .EOF = False Then
                                                    For JJ = 1 To 30
                                                        OMK = "RMK" + Format(JJ, "00")
                                                        If IsDBNull(Rs4.Fields(OMK).Value) = False Then
                                                            Rs6.Fields(OMK).Value = Rs4.Fields(OMK).Value
                                                        Else
                                                            Rs6.Fields(OMK).Value = ""
                                                        End If
                                                    Next
                                                End If
                                            End With
                                        ElseIf CaseType = "RT" Then
                                            With Rs21
                                                .Requery()
                                                .Index = "SNME"
                                                .Seek(MCSTM, 1)
                                                If .EOF = False Then
                                                    For JJ = 1 To 30
                                                        OMK = "RMK" + Format(JJ, "00")
                                                        If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                            Rs6.Fields(OMK).Value = Rs21.Fields(OMK).Value
                                                        Else
                                                            Rs6.Fields(OMK).Value = ""
                                                        End If
                                                    Next
                                                End If
                                            End With
                                        Else
                                            Text7NotDecide = "Y"
                                        End If
                                    End If
                                    Rs6.Fields("CHOS2").Value = "*"
                                    Rs6.Update()
                                    ' When the remark source is undecided, the boxes are loaded
                                    ' with the remarks now stored on this factory's Rs6 row. The
                                    ' flag is then cleared, so it only acts once per raise.
                                    If Text7NotDecide = "Y" Then
                                        'Text7 必須帶入 FA 的 REMARK, 但此時不知道該用那一段 REMK, return back to input REMK
                                        With Rs6
                                            .Requery()
                                            .Index = "CODE"
                                            ' MFA still names the factory just written here,
                                            ' because it is reassigned only after this block.
                                            .Seek(MFA, 1)
                                            If .EOF = False Then
                                                For JJ = 1 To 30
                                                    OMK = "RMK" + Format(JJ, "00")
                                                    If IsDBNull(.Fields(OMK).Value) = False Then
                                                        Me.Controls("Text7" & JJ).Text = Rs6.Fields(OMK).Value
                                                    Else
                                                        Me.Controls("Text7" & JJ).Text = ""
                                                    End If
                                                Next
                                            End If
                                        End With
                                        Text7NotDecide = ""
                                    End If
                                End If
                                ' The new factory becomes the current group and the total
                                ' restarts. When MaxFcty is LAST, MFA holds LAST only until the
                                ' loop ends.
                                MFA = MaxFcty
                                TTL = 0
                            End If
                        Else
                            ' Final-group write for the LASTDO Y case. It repeats the lookup, key
                            ' rule and new-or-existing split above, using LASTAA as the factory
                            ' and the total accumulated so far.
                            MFA = LASTAA
                            With Rs8
                                .Requery()
                                .Index = "CODE"
                                .Seek(MFA, 1)
                                If .EOF = False Then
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
                            End With
                            ' Same key rule as the normal write: a blank factory is stored under
                            ' ZZZZZZZZ.
                            If Trim(MFA) <> "" Then
                                With Rs6
                                    .Requery()
                                    .Index = "CODE"
                                    .Seek(MFA, 1)
                                End With
                            Else
                                With Rs6
                                    .Requery()
                                    .Index = "CODE"
                                    .Seek("ZZZZZZZZ", 1)
                                End With
                            End If
                            If Rs6.EOF = True Then
                                Rs6.AddNew()
                                For JJ = 0 To Rs6.Fields.Count - 1
                                    If Rs6.Fields(JJ).Type = 202 Then
                                        Rs6.Fields(JJ).Value = ""
                                    Else
                                        Rs6.Fields(JJ).Value = 0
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
                                Rs6.Fields("ODRAMT").Value = TTL

                                If Rs6.Fields("DSCNT").Value > 0 Then
                                    Rs6.Fields("DSCNTAMT").Value = Int(CDbl(Rs6.Fields("DSCNT").Value * TTL) / 100)
                                    Rs6.Fields("NETAMT").Value = TTL - Int(CDbl(Rs6.Fields("DSCNT").Value * TTL) / 100)
                                End If
                                Rs6.Fields("TAXPCNT").Value = Mtax
                                Rs6.Fields("PINUMBER").Value = PINO
                                Rs6.Update()
                                ' On this path a non-blank Text55 source is copied into the boxes
                                ' first and then from the boxes into Rs6, so the boxes show the
                                ' remarks used. A missing source row clears the boxes and leaves
                                ' Rs6's remarks as initialised.
                                If OptOmk2.Checked = True Or Trim(Text55.Text) <> "" Then
                                    If Trim(Text55.Text) <> "" Then
                                        If CaseType = "RT" Then
                                            With Rs21
                                                .Requery()
                                                .Index = "SNME"
                                                .Seek(MCSTM, 1)
                                                If .EOF = False Then
                                                    For JJ = 1 To 30
                                                        OMK = "RMK" + Format(JJ, "00")
                                                        If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                            Me.Controls("Text7" & JJ).Text = Rs21.Fields(OMK).Value
                                                        Else
                                                            Me.Controls("Text7" & JJ).Text = ""
                                                        End If
                                                    Next
                                                    For JJ = 1 To 30
                                                        OMK = "RMK" + Format(JJ, "00")
                                                        Rs6.Fields(OMK).Value = Me.Controls("Text7" & JJ).Text
                                                    Next
                                                    Rs6.Update()
                                                Else
                                                    For JJ = 1 To 30
                                                        Me.Controls("Text7" & JJ).Text = ""
                                                    Next
                                                End If
                                            End With
                                        ElseIf CaseType = "LAUREL" Then
                                            With Rs4
                                                .Requery()
                                                .Index = "FCTY"
                                                .Seek(Trim(Text55.Text), 1)
                                                If .EOF = False Then
                                                    For JJ = 1 To 30
                                                        OMK = "RMK" + Format(JJ, "00")
                                                        If IsDBNull(Rs4.Fields(OMK).Value) = False Then
                                                            Me.Controls("Text7" & JJ).Text = Rs4.Fields(OMK).Value
                                                        Else
                                                            Me.Controls("Text7" & JJ).Text = ""
                                                        End If
                                                    Next
                                                    For JJ = 1 To 30
                                                        OMK = "RMK" + Format(JJ, "00")
                                                        Rs6.Fields(OMK).Value = Me.Controls("Text7" & JJ).Text
                                                    Next
                                                    Rs6.Update()
                                                Else
                                                    For JJ = 1 To 30
                                                        Me.Controls("Text7" & JJ).Text = ""
                                                    Next
                                                End If
                                            End With
                                        Else
                                            With Rs8
                                                .Requery()
                                                .Index = "CODE"
                                                .Seek(Trim(Text55.Text), 1)
                                                If .EOF = False Then
                                                    For JJ = 1 To 30
                                                        OMK = "RMK" + Format(JJ, "00")
                                                        If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                            Me.Controls("Text7" & JJ).Text = Rs8.Fields(OMK).Value
                                                        Else
                                                            Me.Controls("Text7" & JJ).Text = ""
                                                        End If
                                                    Next
                                                    For JJ = 1 To 30
                                                        OMK = "RMK" + Format(JJ, "00")
                                                        Rs6.Fields(OMK).Value = Me.Controls("Text7" & JJ).Text
                                                    Next
                                                    Rs6.Update()
                                                Else
                                                    For JJ = 1 To 30
                                                        Me.Controls("Text7" & JJ).Text = ""
                                                    Next
                                                End If
                                            End With
                                        End If
                                    Else
                                        If CaseType = "RT" Then
                                            With Rs21
                                                .Requery()
                                                .Index = "SNME"
                                                .Seek("GENERAL", 1)
                                                If .EOF = False Then
                                                    For JJ = 1 To 30
                                                        OMK = "RMK" + Format(JJ, "00")
                                                        If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                            Rs6.Fields(OMK).Value = Rs21.Fields(OMK).Value
                                                        Else
                                                            Rs6.Fields(OMK).Value = ""
                                                        End If
                                                    Next
                                                Else
                                                    For JJ = 1 To 30
                                                        OMK = "RMK" + Format(JJ, "00")
                                                        Rs6.Fields(OMK).Value = Me.Controls("Text7" & JJ).Text
                                                    Next
                                                    Rs6.Update()
                                                End If
                                            End With
                                        Else
                                            With Rs8
                                                .Requery()
                                                .Index = "CODE"
                                                If PrintLang = "EN" Then
                                                    .Seek("ENGRMK", 1)
                                                Else
                                                    .Seek("GENERAL", 1)
                                                End If
                                                If .EOF = False Then
                                                    For JJ = 1 To 30
                                                        OMK = "RMK" + Format(JJ, "00")
                                                        If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                            Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                                        Else
                                                            Rs6.Fields(OMK).Value = ""
                                                        End If
                                                    Next
                                                    Rs6.Update()
                                                Else
                                                    For JJ = 1 To 30
                                                        OMK = "RMK" + Format(JJ, "00")
                                                        Rs6.Fields(OMK).Value = Me.Controls("Text7" & JJ).Text
                                                    Next
                                                    Rs6.Update()
                                                End If
                                            End With
                                        End If
                                    End If
                                Else
                                    If CaseType = "LAUREL" Then
                                        With Rs4
                                            .Requery()
                                            .Index = "FCTY"
                                            .Seek(MFA, 1)
                                            If .EOF = False Then
                                                For JJ = 1 To 30
                                                    OMK = "RMK" + Format(JJ, "00")
                                                    If IsDBNull(Rs4.Fields(OMK).Value) = False Then
                                                        Rs6.Fields(OMK).Value = Rs4.Fields(OMK).Value
                                                    Else
                                                        Rs6.Fields(OMK).Value = ""
                                                    End If
                                                Next
                                                Rs6.Update()
                                            End If
                                        End With
                                    ElseIf CaseType = "RT" Then
                                        With Rs21
                                            .Requery()
                                            .Index = "SNME"
                                            .Seek(MCSTM, 1)
                                            If .EOF = False Then
                                                For JJ = 1 To 30
                                                    OMK = "RMK" + Format(JJ, "00")
                                                    If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                        Rs6.Fields(OMK).Value = Rs21.Fields(OMK).Value
                                                    Else
                                                        Rs6.Fields(OMK).Value = ""
                                                    End If
                                                Next
                                                Rs6.Update()
                                            End If
                                        End With
                                    Else
                                        ' Rs8 still has the CODE index from the lookup at the
                                        ' start of this write, so this Seek by MFA works without
                                        ' another Requery.
                                        With Rs8
                                            .Seek(MFA, 1)
                                            If .EOF = False Then
                                                For JJ = 1 To 30
                                                    OMK = "RMK" + Format(JJ, "00")
                                                    If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                        Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                                    Else
                                                        Rs6.Fields(OMK).Value = ""
                                                    End If
                                                Next
                                                Rs6.Update()
                                            End If
                                        End With
                                    End If
                                End If
                                Rs6.Fields("CHOS2").Value = "*"
                                Rs6.Update()
                            Else
                                ' For an existing row in the final-group write, Nulls are cleared
                                ' and saved before the fields are refreshed, as in the earlier
                                ' path.
                                For JJ = 0 To Rs6.Fields.Count - 1
                                    If IsDBNull(Rs6.Fields(JJ).Value) = True Then
                                        If Rs6.Fields(JJ).Type = 202 Then
                                            Rs6.Fields(JJ).Value = ""
                                        Else
                                            Rs6.Fields(JJ).Value = 0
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
                                Rs6.Fields("ODRAMT").Value = TTL
                                If Rs6.Fields("DSCNT").Value > 0 Then
                                    Rs6.Fields("DSCNTAMT").Value = Int(CDbl(Rs6.Fields("DSCNT").Value * TTL) / 100)
                                    Rs6.Fields("NETAMT").Value = TTL - Int(CDbl(Rs6.Fields("DSCNT").Value * TTL) / 100)
                                End If
                                Rs6.Fields("PINUMBER").Value = PINO
                                ' With Text55 set, LAUREL copies remarks from Rs4 and falls back
                                ' to Rs8 by the same code when Rs4 has no match. Cases other than
                                ' RT and LAUREL use Rs8's ENGRMK or GENERAL row.
                                If OptOmk2.Checked = True Or Trim(Text55.Text) <> "" Then
                                    If Trim(Text55.Text) <> "" Then
                                        If CaseType = "RT" Then
                                        ElseIf CaseType = "LAUREL" Then
                                            With Rs4
                                                .Requery()
                                                .Index = "FCTY"
                                                .Seek(Trim(Text55.Text), 1)
                                                If .EOF = False Then
                                                    For JJ = 1 To 30
                                                        OMK = "RMK" + Format(JJ, "00")
                                                        If IsDBNull(Rs4.Fields(OMK).Value) = False Then
                                                            ' Null source remarks are skipped here, so the row
                                                            ' keeps its stored text in those columns.
                                                            Rs6.Fields(OMK).Value = Rs4.Fields(OMK).Value
                                                        End If
                                                    Next
                                                    Rs6.Update()
                                                Else
                                                    With Rs8
                                                        .Requery()
                                                        .Index = "CODE"
                                                        .Seek(Trim(Text55.Text), 1)
                                                        If .EOF = False Then
                                                            For JJ = 1 To 30
                                                                OMK = "RMK" + Format(JJ, "00")
                                                                If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                                    Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                                                End If
                                                            Next
                                                            Rs6.Update()
                                                        End If
                                                    End With
                                                End If
                                            End With
                                        Else
                                            With Rs8
                                                .Requery()
                                                .Index = "CODE"
                                                If PrintLang = "EN" Then
                                                    .Seek("ENGRMK", 1)
                                                Else
                                                    .Seek("GENERAL", 1)
                                                End If
                                                If .EOF = False Then
                                                    For JJ = 1 To 30
                                                        OMK = "RMK" + Format(JJ, "00")
                                                        If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                            Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                                        Else
                                                            Rs6.Fields(OMK).Value = ""
                                                        End If
                                                    Next
                                                    Rs6.Update()
                                                Else
                                                    For JJ = 1 To 30
                                                        OMK = "RMK" + Format(JJ, "00")
                                                        Rs6.Fields(OMK).Value = Me.Controls("Text7" & JJ).Text
                                                    Next
                                                    Rs6.Update()
                                                End If
                                            End With
                                        End If
                                    Else
                                        ' OptOmk2 only: RT uses Rs21's GENERAL row or falls back
                                        ' to the boxes, and every other case copies the 30 boxes
                                        ' directly.
                                        If CaseType = "RT" Then
                                            With Rs21
                                                .Requery()
                                                .Index = "SNME"
                                                .Seek("GENERAL", 1)
                                                If .EOF = False Then
                                                    For JJ = 1 To 30
                                                        OMK = "RMK" + Format(JJ, "00")
                                                        If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                            Rs6.Fields(OMK).Value = Rs21.Fields(OMK).Value
                                                        Else
                                                            Rs6.Fields(OMK).Value = ""
                                                        End If
                                                    Next
                                                Else
                                                    For JJ = 1 To 30
                                                        OMK = "RMK" + Format(JJ, "00")
                                                        Rs6.Fields(OMK).Value = Me.Controls("Text7" & JJ).Text
                                                    Next
                                                    Rs6.Update()
                                                End If
                                            End With
                                        Else
                                            For JJ = 1 To 30
                                                OMK = "RMK" + Format(JJ, "00")
                                                Rs6.Fields(OMK).Value = Me.Controls("Text7" & JJ).Text
                                            Next
                                            Rs6.Update()
                                        End If
                                    End If
                                Else
                                    ' Neither option set: RT uses Rs21 by MCSTM, LAUREL uses Rs4
                                    ' by MFA, and any other case leaves the remarks as they are
                                    ' and raises Text7NotDecide.
                                    If CaseType = "RT" Then
                                        With Rs21
                                            .Requery()
                                            .Index = "SNME"
                                            .Seek(MCSTM, 1)
                                            If .EOF = False Then
                                                For JJ = 1 To 30
                                                    OMK = "RMK" + Format(JJ, "00")
                                                    If IsDBNull(Rs21.Fields(OMK).Value) = False Then
                                                        Rs6.Fields(OMK).Value = Rs21.Fields(OMK).Value
                                                    Else
                                                        Rs6.Fields(OMK).Value = ""
                                                    End If
                                                Next
                                                Rs6.Update()
                                            End If
                                        End With
                                    Else
                                        If CaseType = "LAUREL" Then
                                            With Rs4
                                                .Requery()
                                                .Index = "FCTY"
                                                .Seek(MFA, 1)
                                                If .EOF = False Then
                                                    For JJ = 1 To 30
                                                        OMK = "RMK" + Format(JJ, "00")
                                                        If IsDBNull(Rs4.Fields(OMK).Value) = False Then
                                                            Rs6.Fields(OMK).Value = Rs4.Fields(OMK).Value
                                                        Else
                                                            Rs6.Fields(OMK).Value = ""
                                                        End If
                                                    Next
                                                    Rs6.Update()
                                                End If
                                            End With
                                        Else
                                            Text7NotDecide = "Y"
                                        End If
                                    End If
                                End If
                                Rs6.Fields("CHOS2").Value = "*"
                                Rs6.Update()
                                ' Same reload of the boxes from this factory's stored Rs6 remarks
                                ' as after the earlier existing-row write.
                                If Text7NotDecide = "Y" Then
                                    'Text7 必須帶入 FA 的 REMARK, 但此時不知道該用那一段 REMK, return back to input REMK
                                    With Rs6
                                        .Requery()
                                        .Index = "CODE"
                                        .Seek(MFA, 1)
                                        If .EOF = False Then
                                            For JJ = 1 To 30
                                                OMK = "RMK" + Format(JJ, "00")
                                                If IsDBNull(.Fields(OMK).Value) = False Then
                                                    Me.Controls("Text7" & JJ).Text = Rs6.Fields(OMK).Value
                                                Else
                                                    Me.Controls("Text7" & JJ).Text = ""
                                                End If
                                            Next
                                        End If
                                    End With
                                    Text7NotDecide = ""
                                End If
                            End If
                        End If
                        ' On the X pass the cursor advances. If that reaches EOF, the last row was
                        ' absorbed into the current group, so LASTDO becomes Y and the cursor
                        ' returns to the last row for one more pass that writes it. If the X pass
                        ' stepped back, MoveNext lands on the last row and the Y pass handles it.
                        If FASTDO = "X" Then
                            FASTDO = "Y"
                            .MoveNext()
                            '只有一種 FCTY
                            If .EOF = True Then
                                LASTDO = "Y"
                                .MovePrevious()
                            End If
                        Else
                            ' Normal advance. In the Y state it moves past the last row to EOF,
                            ' which ends the loop.
                            .MoveNext()
                        End If
                    Loop
                    ' Runs once, after every factory group has been written to Rs6.
                    Call DeleteNoUseFcty()
                End With
            Else
                ' Remark-only refresh for MPUMK P: no totals are recomputed and no rows are added.
                ' It acts only with OptOmk2 set. MFA is not assigned on this path before the Seek,
                ' so it holds whatever value it last had, and nothing happens if that code is not
                ' in Rs6.
                If OptOmk2.Checked = True Or Trim(Text55.Text) <> "" Then
                    With Rs6
                        .Requery()
                        .Index = "CODE"
                        .Seek(MFA, 1)
                        If .EOF = False Then
                            ' PrintLang and PrintDlrs are taken from the stored Rs6 row rather
                            ' than from Rs8.
                            PrintLang = Rs6.Fields("ODRLANG").Value
                            PrintDlrs = Rs6.Fields("CDLR").Value
                            If Trim(Text55.Text) <> "" Then
                                With Rs4
                                    .Requery()
                                    .Index = "FCTY"
                                    .Seek(Trim(Text55.Text), 1)
                                    If .EOF = False Then
                                        For JJ = 1 To 30
                                            OMK = "RMK" + Format(JJ, "00")
                                            If IsDBNull(Rs4.Fields(OMK).Value) = False Then
                                                Rs6.Fields(OMK).Value = Rs4.Fields(OMK).Value
                                            Else
                                                Rs6.Fields(OMK).Value = ""
                                            End If
                                        Next
                                        Rs6.Update()
                                    End If
                                End With
                            Else
                                ' The matched row takes Rs8's ENGRMK remarks when its language is
                                ' EN, and the GENERAL row otherwise.
                                With Rs8
                                    .Requery()
                                    .Index = "CODE"
                                    If PrintLang = "EN" Then
                                        .Seek("ENGRMK", 1)
                                    Else
                                        .Seek("GENERAL", 1)
                                    End If

                                    If .EOF = False Then
                                        For JJ = 1 To 30
                                            OMK = "RMK" + Format(JJ, "00")
                                            If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                            Else
                                                Rs6.Fields(OMK).Value = ""
                                            End If
                                        Next
                                        Rs6.Update()
                                    End If
                                End With
                            End If
                            ' Every Rs6 row is then visited. The EOF test in this loop refers to
                            ' Rs6, which is the recordset of the enclosing With block.
                            Rs6.MoveFirst()
                            Do While .EOF = False
                                ' MFA and PrintLang are reassigned for each row, so after the loop
                                ' they hold the values of the last row visited.
                                MFA = Trim(Rs6.Fields("CODE").Value)
                                PrintLang = Rs6.Fields("ODRLANG").Value
                                PrintDlrs = Rs6.Fields("CDLR").Value
                                If Trim(MFA) <> "" Then
                                    With Rs8
                                        .Requery()
                                        .Index = "CODE"
                                        If PrintLang = "EN" Then
                                            .Seek("ENGRMK", 1)
                                        Else
                                            .Seek("GENERAL", 1)
                                        End If
                                        If .EOF = False Then
                                            For JJ = 1 To 30
                                                OMK = "RMK" + Format(JJ, "00")
                                                If IsDBNull(Rs8.Fields(OMK).Value) = False Then
                                                    Rs6.Fields(OMK).Value = Rs8.Fields(OMK).Value
                                                Else
                                                    Rs6.Fields(OMK).Value = ""
                                                End If
                                            Next
                                        Else
                                            For JJ = 1 To 30
                                                OMK = "RMK" + Format(JJ, "00")
                                                Rs6.Fields(OMK).Value = Me.Controls("Text7" & JJ).Text
                                            Next
                                        End If
                                    End With
                                    ' Rows with a blank CODE are skipped and keep their remarks
                                    ' and CHOS2 unchanged. Every other row is refreshed from its
                                    ' own ODRLANG, falling back to the boxes when the Rs8 remark
                                    ' row is missing.
                                    Rs6.Fields("CHOS2").Value = "*"
                                    Rs6.Update()
                                End If
                                .MoveNext()
                            Loop
                        End If
                    End With
                Else
                End If
            End If
            ' Order numbers are written only for RT, with MPUMK blank and Text506 given. Every Rs6
            ' row, in CODE order, then gets ODRNBR in the form Text506-n.
            If CaseType = "RT" Then
                If Trim(ExpTableStru.MPUMK) = "" And Trim(Text506) <> "" Then
                    If Rs6.RecordCount > 0 Then
                        DD1 = 0
                        With Rs6
                            .Requery()
                            .Index = "CODE"
                            ' Requery and the CODE index fix the order in which rows are numbered;
                            ' DD1 counts the rows already numbered.
                            Do While Not .EOF
                                ' Addition binds tighter than &, so DD1 + 1 is computed before
                                ' joining. Example: Text506 P123 with three rows gives P123-1,
                                ' P123-2, P123-3.
                                .Fields("ODRNBR").Value = Text506 & "-" & DD1 + 1
                                Rs6.Update()
                                .MoveNext()
                                If .EOF Then
                                    .MoveLast()
                                    .MoveNext()
                                End If
                                DD1 = DD1 + 1
                            Loop
                        End With
                    End If
                End If
            End If
            ' OdRcdChk runs after both branches, once Rs6 holds its final rows.
            OdRcdChk()
        End If
    End Sub
End Class
