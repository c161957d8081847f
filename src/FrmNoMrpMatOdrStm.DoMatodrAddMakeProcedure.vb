' Expands the GMAKENBR of each qualifying Rs1 row into the rows Rs5 returns for it. The scaled
' quantities are added to Rs1, and parent-to-child link rows are written to Rs27. Rs1 is walked in
' ITMREC order. For each row whose LSTEP is "Y" and whose MSTEP1 is "1" or "S", Rs5 is opened and
' every Rs5 row is handled for levels one to three here, then passed to MakeProcedure2. A
' component already in Rs1 gets its BEODRQ increased; a missing one is created from the matching
' Rs4 record. The recordsets, the BGN and OPRN flags and the quantity variables are form-level
' state shared with the called routines, and DoNomRPMatodrChkMakeStockB runs once after the walk.
Partial Public Class FrmNoMrpMatOdrStm
    Inherits Form

    ''' <summary>
    ''' Rs1 must be open with the indexes ITMREC, GMKNOLOW1 and MATNBR, Rs4 with MATNBR, and Rs27
    ''' with GMKNOLOW1, because each is selected by name below. When Rs1 has no records nothing
    ''' happens, and DoNomRPMatodrChkMakeStockB is not called either.
    ''' </summary>
    Public Sub DoMatodrAddMakeProcedure()
        Dim I As Integer
        If Rs1.RecordCount > 0 Then
            ' CallLowNbrFile runs before the record count is taken, so GG reflects Rs1 as it
            ' stands after that call.
            CallLowNbrFile()
            ' GG fixes the upper bound of the walk before any rows are appended. For example, with
            ' 50 rows at this point, REC advances through the ITMREC numbers up to 50 and then the
            ' loop is forced to end.
            GG = Rs1.RecordCount
            ' Re-reads Rs1 before the index is chosen and the cursor is placed on its first row.
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            ' The walk relies on ITMREC numbers running consecutively from 1. Appended rows get
            ' ITMREC = RecordCount, which keeps that sequence. REC = 1 therefore matches the
            ' record MoveFirst lands on.
            Rs1.MoveFirst()
            OPRN1 = Rs1.Fields("GMAKENBR").Value
            REC = 1
            ' Each pass handles the current Rs1 row and then re-positions the cursor by ITMREC
            ' number, because the inner work moves Rs1 through other indexes and AddNew.
            Do While Rs1.EOF <> True
                ' Only rows with a non-blank GMAKENBR and LSTEP "Y" are expanded. Every other row
                ' falls straight through to the advance step.
                If Trim(Rs1.Fields("GMAKENBR").Value) <> "" And Trim(Rs1.Fields("LSTEP").Value) = "Y" Then
                    If Trim(Rs1.Fields("MSTEP1").Value) = "1" Or Trim(Rs1.Fields("MSTEP1").Value) = "S" Then
                        ' Format rounds the parent quantity to at most four decimals, so 12.345678
                        ' becomes "12.3457". That value is the multiplier used at every level
                        ' below.
                        MPRPQ = Format(Rs1.Fields("BEODRQ").Value, "####0.####")
                        ' MPRN and MPRPQ are form-level values set for this parent before CallRs5
                        ' runs.
                        MPRN = Rs1.Fields("GMAKENBR").Value
                        ' CallRs5 opens Rs5 and Conn5. Both are closed again after this parent is
                        ' processed, so each qualifying row gets a freshly opened Rs5.
                        CallRs5()
                        ' When Rs5 returns no rows, the parent is left untouched, but Rs5 and
                        ' Conn5 are still closed below.
                        If Rs5.RecordCount > 0 Then
                            ' All flags are reset to "Y" for each parent. A level's flag permits
                            ' one addition of quantity to an existing Rs1 component; it drops to
                            ' "N" after that addition and is raised again only when that level's
                            ' make number changes between consecutive Rs5 rows. BGN0 is never
                            ' raised again within a parent, so the parent row is marked at most
                            ' once.
                            BGN0 = "Y"
                            BGN1 = "Y"
                            BGN2 = "Y"
                            BGN3 = "Y"
                            BGN4 = "Y"
                            BGN5 = "Y"
                            BGN6 = "Y"
                            Rs5.Requery()
                            ' Rs5 is walked in PNO order. The change detection at the bottom of
                            ' the loop compares each row only with the previous row, so quantity
                            ' is added once per run of equal make numbers in this order, not once
                            ' per distinct value.
                            Rs5.Index = "PNO"
                            Rs5.MoveFirst()
                            ' The make numbers of the first Rs5 row seed OPRN1 to OPRN6, against
                            ' which each following row is compared.
                            OPRN1 = Rs5.Fields("MAKENBR01").Value
                            OPRN2 = Rs5.Fields("MAKENBR02").Value
                            OPRN3 = Rs5.Fields("MAKENBR03").Value
                            OPRN4 = Rs5.Fields("MAKENBR04").Value
                            OPRN5 = Rs5.Fields("MAKENBR05").Value
                            OPRN6 = Rs5.Fields("MAKENBR06").Value
                            Do While Rs5.EOF <> True
                                ' The level-zero work below, marking the parent and writing the
                                ' top link, needs a parent make number on the Rs5 row.
                                If Trim(Rs5.Fields("GMAKENBR").Value) <> "" Then
                                    ' MRPQ and LPRPQ restart at 1 for each Rs5 row and are
                                    ' recomputed level by level below.
                                    MRPQ = 1
                                    LPRPQ = 1
                                    If Trim(Rs5.Fields("MAKENBR01").Value) <> "" Then
                                        ' Only the first Rs5 row that has a level-one make number
                                        ' marks the parent, because BGN0 is set to "N" afterwards.
                                        If BGN0 = "Y" Then
                                            ' Rs1 is re-read and switched to GMKNOLOW1 because the
                                            ' cursor was left elsewhere. Seek with option 1
                                            ' (adSeekFirstEQ) lands on the first match or on EOF.
                                            Rs1.Requery()
                                            Rs1.Index = "GMKNOLOW1"
                                            Rs1.Seek(Rs5.Fields("GMAKENBR").Value, 1)
                                            If Rs1.EOF <> True Then
                                                ' The parent row records its first level-one make
                                                ' number in LOWNBR and gets SFTMRK "M0". If this
                                                ' same row is later reached as a level-one component
                                                ' while its flag is "Y", that mark becomes "BM".
                                                Rs1.Fields("LOWNBR").Value = Rs5.Fields("MAKENBR01").Value
                                                Rs1.Fields("SFTMRK").Value = "M0"

                                                Rs1.Update()
                                            End If
                                            ' BGN0 drops to "N" even when the seek failed, so a
                                            ' parent that is missing under this index is not
                                            ' searched for again.
                                            BGN0 = "N"
                                        End If

                                        Rs27.Requery()
                                        Rs27.Index = "GMKNOLOW1"
                                        ' Rs27 is keyed on the pair (parent make number, child
                                        ' make number).
                                        Rs27.Seek(New [Object]() {Rs5.Fields("GMAKENBR").Value, Rs5.Fields("MAKENBR01").Value}, 1)
                                        ' A link row is added only when that pair is absent, so
                                        ' running the procedure again does not create duplicate
                                        ' links.
                                        If Rs27.EOF Then
                                            Rs27.AddNew()
                                            ' Every new Rs27 field is first set to "" for
                                            ' adVarWChar fields (ADO type 202) or to 0 otherwise,
                                            ' so no field is left unset by the assignments that
                                            ' follow.
                                            For I = 0 To Rs27.Fields.Count - 1
                                                If Rs27.Fields(I).Type = 202 Then
                                                    Rs27.Fields(I).Value = ""
                                                Else
                                                    Rs27.Fields(I).Value = 0
                                                End If
                                            Next
                                            Rs27.Fields("GMAKENBR").Value = Rs5.Fields("GMAKENBR").Value
                                            ' The top link carries GAQ 1, an empty UPNBR and
                                            ' UPSTEP 0. Deeper links carry the usage quantity and
                                            ' the level above.
                                            Rs27.Fields("GAQ").Value = 1
                                            Rs27.Fields("LOWR01").Value = Rs5.Fields("MAKENBR01").Value
                                            ' LAQ1 takes the usage quantity of the child named in
                                            ' LOWR01, here AQR01.
                                            Rs27.Fields("LAQ1").Value = Rs5.Fields("AQR01").Value
                                            Rs27.Fields("UPNBR").Value = ""
                                            Rs27.Fields("UPSTEP").Value = 0
                                            Rs27.Update()
                                        End If
                                    End If
                                End If
                                '****************************************
                                If Trim(Rs5.Fields("MAKENBR01").Value) <> "" Then
                                    ' The level-one quantity is the parent quantity times AQR01.
                                    ' For example, MPRPQ 10 and AQR01 2 give MRPQ 20. Both
                                    ' operands pass through four-decimal Format first.
                                    MRPQ = Format(Rs5.Fields("AQR01").Value, "####0.####") * MPRPQ
                                    LPRPQ = MRPQ
                                    ' A level-one to lower link is written only when this row
                                    ' names a lower make number in LOWR01.
                                    If Trim(Rs5.Fields("LOWR01").Value) <> "" Then



                                        Rs27.Requery()
                                        Rs27.Index = "GMKNOLOW1"
                                        ' Key pair (MAKENBR01, LOWR01). A pair that already exists
                                        ' is left as it is.
                                        Rs27.Seek(New [Object]() {Rs5.Fields("MAKENBR01").Value, Rs5.Fields("LOWR01").Value}, 1)
                                        If Rs27.EOF Then
                                            Rs27.AddNew()
                                            For I = 0 To Rs27.Fields.Count - 1
                                                If Rs27.Fields(I).Type = 202 Then
                                                    Rs27.Fields(I).Value = ""
                                                Else
                                                    Rs27.Fields(I).Value = 0
                                                End If
                                            Next
                                            Rs27.Fields("GMAKENBR").Value = Rs5.Fields("MAKENBR01").Value
                                            ' GAQ holds this level's usage (AQR01) and LAQ1 holds
                                            ' the next level's (AQR02). UPNBR points back to the
                                            ' parent make number at UPSTEP 0.
                                            Rs27.Fields("GAQ").Value = Rs5.Fields("AQR01").Value
                                            Rs27.Fields("LOWR01").Value = Rs5.Fields("LOWR01").Value
                                            Rs27.Fields("LAQ1").Value = Rs5.Fields("AQR02").Value
                                            Rs27.Fields("UPNBR").Value = Rs5.Fields("GMAKENBR").Value
                                            Rs27.Fields("UPSTEP").Value = 0
                                            Rs27.Update()
                                        End If
                                    End If

                                    ' Rs1 is searched by MATNBR for the level-one make number to
                                    ' decide between adding to an existing row and creating a new
                                    ' one.
                                    Rs1.Requery()
                                    Rs1.Index = "MATNBR"
                                    Rs1.Seek(Rs5.Fields("MAKENBR01").Value, 1)
                                    If Rs1.EOF <> True Then
                                        ' An existing component gets quantity only while BGN1 is
                                        ' "Y". For example, if two consecutive Rs5 rows both have
                                        ' MAKENBR01 "X", the 20 from the example above is added
                                        ' once, not twice.
                                        If BGN1 = "Y" Then
                                            ' The formatted text is converted back for numeric
                                            ' addition. An existing BEODRQ of 5 plus MRPQ 20
                                            ' stores 25.
                                            Rs1.Fields("BEODRQ").Value = Format(Rs1.Fields("BEODRQ").Value, "####0.####") + ((MRPQ))
                                            ' Only the marks "B1" and "M0" are rewritten, to "B1M"
                                            ' and "BM". Any other mark stays as it was.
                                            If Trim(Rs1.Fields("SFTMRK").Value) = "B1" Then
                                                Rs1.Fields("SFTMRK").Value = "B1M"
                                            ElseIf Trim(Rs1.Fields("SFTMRK").Value) = "M0" Then
                                                Rs1.Fields("SFTMRK").Value = "BM"
                                            End If

                                            ' RPTMRK is set to "*" on every row whose quantity was
                                            ' increased here.
                                            Rs1.Fields("RPTMRK").Value = "*"
                                            Rs1.Update()
                                            BGN1 = "N"
                                        End If
                                    Else
                                        ' When the component is not in Rs1, its data comes from
                                        ' Rs4 by MATNBR. When Rs4 has no match either, nothing is
                                        ' added and BGN1 keeps its value.
                                        Rs4.Requery()
                                        Rs4.Index = "MATNBR"
                                        Rs4.Seek(Rs5.Fields("MAKENBR01").Value, 1)
                                        If Rs4.EOF <> True Then
                                            ' The new row is blank-filled in the same way as the
                                            ' Rs27 rows, so fields that Rs4 does not supply hold
                                            ' "" or 0.
                                            Rs1.AddNew()
                                            For Lti = 0# To Rs1.Fields.Count - 1
                                                If Rs1.Fields(Lti).Type = 202 Then
                                                    Rs1.Fields(Lti).Value = ""
                                                Else
                                                    Rs1.Fields(Lti).Value = 0
                                                End If
                                            Next
                                            ' The blank row is saved first so that RecordCount
                                            ' includes it. With 120 rows already present, it gets
                                            ' ITMREC 121, continuing the numbering the outer walk
                                            ' relies on. The remaining fields are saved by the
                                            ' Update further down.
                                            Rs1.Update()
                                            Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                                            ' The master data of the component is copied field by
                                            ' field from the Rs4 record found above.
                                            Rs1.Fields("MATNBR").Value = Rs4.Fields("MATNBR").Value
                                            Rs1.Fields("NBR").Value = Rs4.Fields("NBR").Value
                                            Rs1.Fields("OURNBR").Value = Rs4.Fields("OURNBR").Value
                                            Rs1.Fields("GMODELNBR").Value = Rs4.Fields("GMODELNBR").Value
                                            Rs1.Fields("GMAKENBR").Value = Rs4.Fields("GMAKENBR").Value
                                            Rs1.Fields("BRAND").Value = Rs4.Fields("BRAND").Value
                                            Rs1.Fields("YEA").Value = Rs4.Fields("YEA").Value
                                            Rs1.Fields("DESCODE").Value = Rs4.Fields("DESCODE").Value
                                            Rs1.Fields("CODE1TO3").Value = Rs4.Fields("CODE1TO3").Value
                                            Rs1.Fields("MATCODE").Value = Rs4.Fields("MATCODE").Value
                                            Rs1.Fields("MATNME01").Value = Rs4.Fields("MATNME01").Value
                                            Rs1.Fields("MATNME02").Value = Rs4.Fields("MATNME02").Value
                                            Rs1.Fields("MATNME03").Value = Rs4.Fields("MATNME03").Value
                                            Rs1.Fields("MATNME04").Value = Rs4.Fields("MATNME04").Value
                                            Rs1.Fields("MATNME05").Value = Rs4.Fields("MATNME05").Value
                                            Rs1.Fields("MATNME06").Value = Rs4.Fields("MATNME06").Value
                                            Rs1.Fields("MATNME07").Value = Rs4.Fields("MATNME07").Value
                                            Rs1.Fields("MATNME08").Value = Rs4.Fields("MATNME08").Value
                                            Rs1.Fields("MATNME09").Value = Rs4.Fields("MATNME09").Value
                                            Rs1.Fields("MATNME10").Value = Rs4.Fields("MATNME10").Value
                                            Rs1.Fields("MATNME11").Value = Rs4.Fields("MATNME11").Value
                                            Rs1.Fields("MATNME12").Value = Rs4.Fields("MATNME12").Value
                                            Rs1.Fields("MATNME13").Value = Rs4.Fields("MATNME13").Value
                                            Rs1.Fields("MATNME14").Value = Rs4.Fields("MATNME14").Value
                                            Rs1.Fields("MATNME15").Value = Rs4.Fields("MATNME15").Value
                                            Rs1.Fields("MATNME16").Value = Rs4.Fields("MATNME16").Value
                                            Rs1.Fields("MATNME17").Value = Rs4.Fields("MATNME17").Value
                                            Rs1.Fields("MATNME18").Value = Rs4.Fields("MATNME18").Value
                                            Rs1.Fields("MATNME19").Value = Rs4.Fields("MATNME19").Value
                                            Rs1.Fields("MATNME20").Value = Rs4.Fields("MATNME20").Value
                                            Rs1.Fields("MATNME21").Value = Rs4.Fields("MATNME21").Value
                                            Rs1.Fields("MATNME22").Value = Rs4.Fields("MATNME22").Value
                                            Rs1.Fields("MATNME23").Value = Rs4.Fields("MATNME23").Value
                                            Rs1.Fields("MATNME24").Value = Rs4.Fields("MATNME24").Value
                                            Rs1.Fields("MATNME25").Value = Rs4.Fields("MATNME25").Value
                                            Rs1.Fields("MLEN").Value = Rs4.Fields("MLEN").Value
                                            Rs1.Fields("MWID").Value = Rs4.Fields("MWID").Value
                                            Rs1.Fields("MHIG").Value = Rs4.Fields("MHIG").Value
                                            Rs1.Fields("GLEN").Value = Rs4.Fields("GLEN").Value
                                            Rs1.Fields("GWID").Value = Rs4.Fields("GWID").Value
                                            Rs1.Fields("GHIG").Value = Rs4.Fields("GHIG").Value
                                            Rs1.Fields("TLEN").Value = Rs4.Fields("TLEN").Value
                                            Rs1.Fields("TWID").Value = Rs4.Fields("TWID").Value
                                            Rs1.Fields("THIG").Value = Rs4.Fields("THIG").Value
                                            Rs1.Fields("MANW").Value = Rs4.Fields("MANW").Value
                                            Rs1.Fields("MAGW").Value = Rs4.Fields("MAGW").Value
                                            Rs1.Fields("MACST").Value = Rs4.Fields("MACST").Value
                                            Rs1.Fields("NOWCST").Value = Rs4.Fields("NOWCST").Value
                                            Rs1.Fields("MODELKIND").Value = Rs4.Fields("MODELKIND").Value
                                            Rs1.Fields("MODELSTATUS").Value = Rs4.Fields("MODELSTATUS").Value
                                            Rs1.Fields("CMBMODEL").Value = Rs4.Fields("CMBMODEL").Value
                                            Rs1.Fields("CMBMODESTAT").Value = Rs4.Fields("CMBMODESTAT").Value
                                            Rs1.Fields("CACTYPE").Value = Rs4.Fields("CACTYPE").Value
                                            Rs1.Fields("PUNIT").Value = Rs4.Fields("PUNIT").Value
                                            Rs1.Fields("ATTR").Value = Rs4.Fields("ATTR").Value
                                            Rs1.Fields("PH").Value = Rs4.Fields("PH").Value
                                            Rs1.Fields("MAMK").Value = Rs4.Fields("MAMK").Value
                                            Rs1.Fields("AORB").Value = Rs4.Fields("AORB").Value
                                            Rs1.Fields("CHKOK").Value = Rs4.Fields("CHKOK").Value
                                            Rs1.Fields("SFCTY").Value = Rs4.Fields("SFCTY").Value
                                            Rs1.Fields("SCST").Value = Rs4.Fields("SCST").Value
                                            Rs1.Fields("SFN").Value = Rs4.Fields("SFN").Value
                                            Rs1.Fields("SCSTDLR").Value = Rs4.Fields("SCSTDLR").Value
                                            Rs1.Fields("STEP").Value = Rs4.Fields("STEP").Value
                                            ' A new row's BEODRQ is simply this level's quantity;
                                            ' there is nothing earlier to add to.
                                            Rs1.Fields("BEODRQ").Value = MRPQ
                                            Rs1.Fields("LSTKQ").Value = Rs4.Fields("LSTKQ").Value
                                            Rs1.Fields("LPHQ").Value = Rs4.Fields("LPHQ").Value
                                            ' Delivery dates, transport mode, PINBR and the three
                                            ' extra Rs4 fields are filled only when CaseType is
                                            ' "NTU".
                                            If CaseType = "NTU" Then
                                                ' DLDTE must be a valid date other than the sentinel
                                                ' literal. It is stored when it is earlier than
                                                ' DELDTE or when DELDTE is 0, as it is after the
                                                ' blank fill, so the earlier date is kept.
                                                If IsDate(DLDTE) And DLDTE <> #1/1/1900# Then
                                                    If Rs1.Fields("DELDTE").Value > DLDTE Or Rs1.Fields("DELDTE").Value = 0 Then Rs1.Fields("DELDTE").Value = DLDTE
                                                End If
                                                If IsDate(ODDTE) And ODDTE <> #1/1/1900# Then
                                                    ' SCHDEL follows the same earlier-date rule, using
                                                    ' ODDTE.
                                                    If Rs1.Fields("SCHDEL").Value > ODDTE Or Rs1.Fields("SCHDEL").Value = 0 Then Rs1.Fields("SCHDEL").Value = ODDTE
                                                End If
                                                ' A blank AIROCEAN takes SPMK1 as it is. An existing
                                                ' non-blank value is replaced only when SPMK1 is
                                                ' "A".
                                                If Trim(Rs1.Fields("AIROCEAN").Value) <> "" Then
                                                    If Trim(SPMK1) = "A" Then
                                                        Rs1.Fields("AIROCEAN").Value = "A"
                                                    End If
                                                Else
                                                    Rs1.Fields("AIROCEAN").Value = SPMK1
                                                End If
                                                Rs1.Fields("PINBR").Value = PIN
                                                Rs1.Fields("STDPKQ").Value = Rs4.Fields("STDPKQ").Value
                                                Rs1.Fields("IMPCNTY").Value = Rs4.Fields("IMPCNTY").Value
                                                Rs1.Fields("FROMFA").Value = Rs4.Fields("FROMFA").Value
                                            End If
                                            ' LOWNBR records the make number one level below this
                                            ' component, and SFTMRK "M1" marks a row created at
                                            ' level one. This Update saves every field set since
                                            ' the first save.
                                            Rs1.Fields("LOWNBR").Value = Rs5.Fields("LOWR01").Value
                                            Rs1.Fields("MSTEP1").Value = Rs4.Fields("MSTEP1").Value
                                            Rs1.Fields("SFTMRK").Value = "M1"
                                            Rs1.Update()
                                            ' BGN1 drops to "N" so that later rows in the same run
                                            ' of this make number do not add to the row just
                                            ' created.
                                            BGN1 = "N"
                                        End If
                                    End If
                                End If
                                '****************************************
                                If Trim(Rs5.Fields("MAKENBR02").Value) <> "" Then
                                    ' The level-two quantity multiplies AQR02 into the level-one
                                    ' product. Continuing the example, AQR02 3 gives 3 × 10 × 2 =
                                    ' 60. Each factor is rounded to four decimals before the
                                    ' multiplication.
                                    MRPQ = Format(Rs5.Fields("AQR02").Value, "####0.####") * MPRPQ * Format(Rs5.Fields("AQR01").Value, "####0.####")
                                    LPRPQ = MRPQ
                                    ' A level-two to lower link is written only when LOWR02 is
                                    ' non-blank.
                                    If Trim(Rs5.Fields("LOWR02").Value) <> "" Then


                                        Rs27.Requery()
                                        Rs27.Index = "GMKNOLOW1"
                                        ' Key pair (MAKENBR02, LOWR02). An existing pair is not
                                        ' written again.
                                        Rs27.Seek(New [Object]() {Rs5.Fields("MAKENBR02").Value, Rs5.Fields("LOWR02").Value}, 1)
                                        If Rs27.EOF Then
                                            Rs27.AddNew()
                                            For I = 0 To Rs27.Fields.Count - 1
                                                If Rs27.Fields(I).Type = 202 Then
                                                    Rs27.Fields(I).Value = ""
                                                Else
                                                    Rs27.Fields(I).Value = 0
                                                End If
                                            Next
                                            Rs27.Fields("GMAKENBR").Value = Rs5.Fields("MAKENBR02").Value
                                            ' GAQ holds AQR02 and LAQ1 holds AQR03, the usage of
                                            ' the level below.
                                            Rs27.Fields("GAQ").Value = Rs5.Fields("AQR02").Value
                                            Rs27.Fields("LOWR01").Value = Rs5.Fields("LOWR02").Value
                                            Rs27.Fields("LAQ1").Value = Rs5.Fields("AQR03").Value
                                            ' UPNBR names the level-one make number and UPSTEP is
                                            ' 1, tying this link to the level above it.
                                            Rs27.Fields("UPNBR").Value = Rs5.Fields("MAKENBR01").Value
                                            Rs27.Fields("UPSTEP").Value = 1
                                            Rs27.Update()
                                        End If
                                    End If

                                    ' Rs1 is searched by MATNBR for the level-two make number.
                                    Rs1.Requery()
                                    Rs1.Index = "MATNBR"
                                    Rs1.Seek(Rs5.Fields("MAKENBR02").Value, 1)
                                    If Rs1.EOF <> True Then
                                        ' BGN2 limits the addition to once per run of equal
                                        ' MAKENBR02 values. With the example, 60 is added to the
                                        ' existing BEODRQ.
                                        If BGN2 = "Y" Then
                                            Rs1.Fields("BEODRQ").Value = Format(Rs1.Fields("BEODRQ").Value, "####0.####") + ((MRPQ))
                                            ' These are the same mark transitions as at level one,
                                            ' "B1" to "B1M" and "M0" to "BM".
                                            If Trim(Rs1.Fields("SFTMRK").Value) = "B1" Then
                                                Rs1.Fields("SFTMRK").Value = "B1M"
                                            ElseIf Trim(Rs1.Fields("SFTMRK").Value) = "M0" Then
                                                Rs1.Fields("SFTMRK").Value = "BM"
                                            End If

                                            Rs1.Fields("RPTMRK").Value = "*"
                                            Rs1.Update()
                                            BGN2 = "N"
                                        End If
                                    Else
                                        ' A missing level-two component is created from Rs4.
                                        ' Without an Rs4 match, the level is skipped for this row.
                                        Rs4.Requery()
                                        Rs4.Index = "MATNBR"
                                        Rs4.Seek(Rs5.Fields("MAKENBR02").Value, 1)
                                        If Rs4.EOF <> True Then
                                            Rs1.AddNew()
                                            For Lti = 0# To Rs1.Fields.Count - 1
                                                If Rs1.Fields(Lti).Type = 202 Then
                                                    Rs1.Fields(Lti).Value = ""
                                                Else
                                                    Rs1.Fields(Lti).Value = 0
                                                End If
                                            Next
                                            ' As at level one, saving first gives the new row the
                                            ' next ITMREC number before its fields are filled in.
                                            Rs1.Update()
                                            Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                                            Rs1.Fields("MATNBR").Value = Rs4.Fields("MATNBR").Value
                                            Rs1.Fields("NBR").Value = Rs4.Fields("NBR").Value
                                            Rs1.Fields("OURNBR").Value = Rs4.Fields("OURNBR").Value
                                            Rs1.Fields("GMODELNBR").Value = Rs4.Fields("GMODELNBR").Value
                                            Rs1.Fields("GMAKENBR").Value = Rs4.Fields("GMAKENBR").Value
                                            Rs1.Fields("BRAND").Value = Rs4.Fields("BRAND").Value
                                            Rs1.Fields("YEA").Value = Rs4.Fields("YEA").Value
                                            Rs1.Fields("DESCODE").Value = Rs4.Fields("DESCODE").Value
                                            Rs1.Fields("CODE1TO3").Value = Rs4.Fields("CODE1TO3").Value
                                            Rs1.Fields("MATCODE").Value = Rs4.Fields("MATCODE").Value
                                            Rs1.Fields("MATNME01").Value = Rs4.Fields("MATNME01").Value
                                            Rs1.Fields("MATNME02").Value = Rs4.Fields("MATNME02").Value
                                            Rs1.Fields("MATNME03").Value = Rs4.Fields("MATNME03").Value
                                            Rs1.Fields("MATNME04").Value = Rs4.Fields("MATNME04").Value
                                            Rs1.Fields("MATNME05").Value = Rs4.Fields("MATNME05").Value
                                            Rs1.Fields("MATNME06").Value = Rs4.Fields("MATNME06").Value
                                            Rs1.Fields("MATNME07").Value = Rs4.Fields("MATNME07").Value
                                            Rs1.Fields("MATNME08").Value = Rs4.Fields("MATNME08").Value
                                            Rs1.Fields("MATNME09").Value = Rs4.Fields("MATNME09").Value
                                            Rs1.Fields("MATNME10").Value = Rs4.Fields("MATNME10").Value
                                            Rs1.Fields("MATNME11").Value = Rs4.Fields("MATNME11").Value
                                            Rs1.Fields("MATNME12").Value = Rs4.Fields("MATNME12").Value
                                            Rs1.Fields("MATNME13").Value = Rs4.Fields("MATNME13").Value
                                            Rs1.Fields("MATNME14").Value = Rs4.Fields("MATNME14").Value
                                            Rs1.Fields("MATNME15").Value = Rs4.Fields("MATNME15").Value
                                            Rs1.Fields("MATNME16").Value = Rs4.Fields("MATNME16").Value
                                            Rs1.Fields("MATNME17").Value = Rs4.Fields("MATNME17").Value
                                            Rs1.Fields("MATNME18").Value = Rs4.Fields("MATNME18").Value
                                            Rs1.Fields("MATNME19").Value = Rs4.Fields("MATNME19").Value
                                            Rs1.Fields("MATNME20").Value = Rs4.Fields("MATNME20").Value
                                            Rs1.Fields("MATNME21").Value = Rs4.Fields("MATNME21").Value
                                            Rs1.Fields("MATNME22").Value = Rs4.Fields("MATNME22").Value
                                            Rs1.Fields("MATNME23").Value = Rs4.Fields("MATNME23").Value
                                            Rs1.Fields("MATNME24").Value = Rs4.Fields("MATNME24").Value
                                            Rs1.Fields("MATNME25").Value = Rs4.Fields("MATNME25").Value
                                            Rs1.Fields("MLEN").Value = Rs4.Fields("MLEN").Value
                                            Rs1.Fields("MWID").Value = Rs4.Fields("MWID").Value
                                            Rs1.Fields("MHIG").Value = Rs4.Fields("MHIG").Value
                                            Rs1.Fields("GLEN").Value = Rs4.Fields("GLEN").Value
                                            Rs1.Fields("GWID").Value = Rs4.Fields("GWID").Value
                                            Rs1.Fields("GHIG").Value = Rs4.Fields("GHIG").Value
                                            Rs1.Fields("TLEN").Value = Rs4.Fields("TLEN").Value
                                            Rs1.Fields("TWID").Value = Rs4.Fields("TWID").Value
                                            Rs1.Fields("THIG").Value = Rs4.Fields("THIG").Value
                                            Rs1.Fields("MANW").Value = Rs4.Fields("MANW").Value
                                            Rs1.Fields("MAGW").Value = Rs4.Fields("MAGW").Value
                                            Rs1.Fields("MACST").Value = Rs4.Fields("MACST").Value
                                            Rs1.Fields("NOWCST").Value = Rs4.Fields("NOWCST").Value
                                            Rs1.Fields("MODELKIND").Value = Rs4.Fields("MODELKIND").Value
                                            Rs1.Fields("MODELSTATUS").Value = Rs4.Fields("MODELSTATUS").Value
                                            Rs1.Fields("CMBMODEL").Value = Rs4.Fields("CMBMODEL").Value
                                            Rs1.Fields("CMBMODESTAT").Value = Rs4.Fields("CMBMODESTAT").Value
                                            Rs1.Fields("CACTYPE").Value = Rs4.Fields("CACTYPE").Value
                                            Rs1.Fields("PUNIT").Value = Rs4.Fields("PUNIT").Value
                                            Rs1.Fields("ATTR").Value = Rs4.Fields("ATTR").Value
                                            Rs1.Fields("PH").Value = Rs4.Fields("PH").Value
                                            Rs1.Fields("MAMK").Value = Rs4.Fields("MAMK").Value
                                            Rs1.Fields("AORB").Value = Rs4.Fields("AORB").Value
                                            Rs1.Fields("CHKOK").Value = Rs4.Fields("CHKOK").Value
                                            Rs1.Fields("SFCTY").Value = Rs4.Fields("SFCTY").Value
                                            Rs1.Fields("SCST").Value = Rs4.Fields("SCST").Value
                                            Rs1.Fields("SFN").Value = Rs4.Fields("SFN").Value
                                            Rs1.Fields("SCSTDLR").Value = Rs4.Fields("SCSTDLR").Value
                                            Rs1.Fields("STEP").Value = Rs4.Fields("STEP").Value
                                            ' The new level-two row starts with the level-two
                                            ' quantity, 60 in the example.
                                            Rs1.Fields("BEODRQ").Value = MRPQ
                                            Rs1.Fields("LSTKQ").Value = Rs4.Fields("LSTKQ").Value
                                            Rs1.Fields("LPHQ").Value = Rs4.Fields("LPHQ").Value
                                            ' The same "NTU" rules apply: the earlier delivery and
                                            ' schedule dates are kept, and SPMK1 fills or, when
                                            ' "A", overrides AIROCEAN.
                                            If CaseType = "NTU" Then
                                                If IsDate(DLDTE) And DLDTE <> #1/1/1900# Then
                                                    If Rs1.Fields("DELDTE").Value > DLDTE Or Rs1.Fields("DELDTE").Value = 0 Then Rs1.Fields("DELDTE").Value = DLDTE
                                                End If
                                                If IsDate(ODDTE) And ODDTE <> #1/1/1900# Then
                                                    If Rs1.Fields("SCHDEL").Value > ODDTE Or Rs1.Fields("SCHDEL").Value = 0 Then Rs1.Fields("SCHDEL").Value = ODDTE
                                                End If
                                                If Trim(Rs1.Fields("AIROCEAN").Value) <> "" Then
                                                    If Trim(SPMK1) = "A" Then
                                                        Rs1.Fields("AIROCEAN").Value = "A"
                                                    End If
                                                Else
                                                    Rs1.Fields("AIROCEAN").Value = SPMK1
                                                End If
                                                Rs1.Fields("PINBR").Value = PIN
                                                Rs1.Fields("STDPKQ").Value = Rs4.Fields("STDPKQ").Value
                                                Rs1.Fields("IMPCNTY").Value = Rs4.Fields("IMPCNTY").Value
                                                Rs1.Fields("FROMFA").Value = Rs4.Fields("FROMFA").Value
                                            End If
                                            ' LOWNBR records LOWR02, and SFTMRK "M2" marks a row
                                            ' created at level two.
                                            Rs1.Fields("LOWNBR").Value = Rs5.Fields("LOWR02").Value
                                            Rs1.Fields("MSTEP1").Value = Rs4.Fields("MSTEP1").Value
                                            Rs1.Fields("SFTMRK").Value = "M2"
                                            Rs1.Update()
                                            BGN2 = "N"
                                        End If

                                    End If
                                End If
                                '****************************************
                                If Trim(Rs5.Fields("MAKENBR03").Value) <> "" Then
                                    ' The level-three quantity multiplies AQR03 into the level-two
                                    ' product. With AQR03 4, the example gives 4 × 10 × 3 × 2 =
                                    ' 240.
                                    MRPQ = Format(Rs5.Fields("AQR03").Value, "####0.####") * MPRPQ * Format(Rs5.Fields("AQR02").Value, "####0.####") * Format(Rs5.Fields("AQR01").Value, "####0.####")
                                    LPRPQ = MRPQ
                                    ' A level-three to lower link is written only when LOWR03 is
                                    ' non-blank.
                                    If Trim(Rs5.Fields("LOWR03").Value) <> "" Then


                                        Rs27.Requery()
                                        Rs27.Index = "GMKNOLOW1"
                                        ' Key pair (MAKENBR03, LOWR03). The link is added only
                                        ' when that pair is absent.
                                        Rs27.Seek(New [Object]() {Rs5.Fields("MAKENBR03").Value, Rs5.Fields("LOWR03").Value}, 1)
                                        If Rs27.EOF Then
                                            Rs27.AddNew()
                                            For I = 0 To Rs27.Fields.Count - 1
                                                If Rs27.Fields(I).Type = 202 Then
                                                    Rs27.Fields(I).Value = ""
                                                Else
                                                    Rs27.Fields(I).Value = 0
                                                End If
                                            Next
                                            Rs27.Fields("GMAKENBR").Value = Rs5.Fields("MAKENBR03").Value
                                            ' GAQ holds AQR03 and LAQ1 holds AQR04.
                                            Rs27.Fields("GAQ").Value = Rs5.Fields("AQR03").Value
                                            Rs27.Fields("LOWR01").Value = Rs5.Fields("LOWR03").Value
                                            Rs27.Fields("LAQ1").Value = Rs5.Fields("AQR04").Value
                                            ' UPNBR names the level-two make number and UPSTEP is
                                            ' 2.
                                            Rs27.Fields("UPNBR").Value = Rs5.Fields("MAKENBR02").Value
                                            Rs27.Fields("UPSTEP").Value = 2
                                            Rs27.Update()
                                        End If
                                    End If

                                    ' Rs1 is searched by MATNBR for the level-three make number.
                                    Rs1.Requery()
                                    Rs1.Index = "MATNBR"
                                    Rs1.Seek(Rs5.Fields("MAKENBR03").Value, 1)
                                    If Rs1.EOF <> True Then
                                        ' BGN3 gates the addition per run of equal MAKENBR03
                                        ' values. With the example, 240 is added.
                                        If BGN3 = "Y" Then
                                            Rs1.Fields("BEODRQ").Value = Format(Rs1.Fields("BEODRQ").Value, "####0.####") + ((MRPQ))
                                            If Trim(Rs1.Fields("SFTMRK").Value) = "B1" Then
                                                Rs1.Fields("SFTMRK").Value = "B1M"
                                            ElseIf Trim(Rs1.Fields("SFTMRK").Value) = "M0" Then
                                                Rs1.Fields("SFTMRK").Value = "BM"
                                            End If

                                            Rs1.Fields("RPTMRK").Value = "*"
                                            Rs1.Update()
                                            BGN3 = "N"
                                        End If
                                    Else
                                        ' A missing level-three component is created from Rs4, or
                                        ' skipped when Rs4 has no match.
                                        Rs4.Requery()
                                        Rs4.Index = "MATNBR"
                                        Rs4.Seek(Rs5.Fields("MAKENBR03").Value, 1)
                                        If Rs4.EOF <> True Then
                                            Rs1.AddNew()
                                            For Lti = 0# To Rs1.Fields.Count - 1
                                                If Rs1.Fields(Lti).Type = 202 Then
                                                    Rs1.Fields(Lti).Value = ""
                                                Else
                                                    Rs1.Fields(Lti).Value = 0
                                                End If
                                            Next
                                            ' The row is saved first so it receives the next
                                            ' ITMREC number.
                                            Rs1.Update()
                                            Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                                            Rs1.Fields("MATNBR").Value = Rs4.Fields("MATNBR").Value
                                            Rs1.Fields("NBR").Value = Rs4.Fields("NBR").Value
                                            Rs1.Fields("OURNBR").Value = Rs4.Fields("OURNBR").Value
                                            Rs1.Fields("GMODELNBR").Value = Rs4.Fields("GMODELNBR").Value
                                            Rs1.Fields("GMAKENBR").Value = Rs4.Fields("GMAKENBR").Value
                                            Rs1.Fields("BRAND").Value = Rs4.Fields("BRAND").Value
                                            Rs1.Fields("YEA").Value = Rs4.Fields("YEA").Value
                                            Rs1.Fields("DESCODE").Value = Rs4.Fields("DESCODE").Value
                                            Rs1.Fields("CODE1TO3").Value = Rs4.Fields("CODE1TO3").Value
                                            Rs1.Fields("MATCODE").Value = Rs4.Fields("MATCODE").Value
                                            Rs1.Fields("MATNME01").Value = Rs4.Fields("MATNME01").Value
                                            Rs1.Fields("MATNME02").Value = Rs4.Fields("MATNME02").Value
                                            Rs1.Fields("MATNME03").Value = Rs4.Fields("MATNME03").Value
                                            Rs1.Fields("MATNME04").Value = Rs4.Fields("MATNME04").Value
                                            Rs1.Fields("MATNME05").Value = Rs4.Fields("MATNME05").Value
                                            Rs1.Fields("MATNME06").Value = Rs4.Fields("MATNME06").Value
                                            Rs1.Fields("MATNME07").Value = Rs4.Fields("MATNME07").Value
                                            Rs1.Fields("MATNME08").Value = Rs4.Fields("MATNME08").Value
                                            Rs1.Fields("MATNME09").Value = Rs4.Fields("MATNME09").Value
                                            Rs1.Fields("MATNME10").Value = Rs4.Fields("MATNME10").Value
                                            Rs1.Fields("MATNME11").Value = Rs4.Fields("MATNME11").Value
                                            Rs1.Fields("MATNME12").Value = Rs4.Fields("MATNME12").Value
                                            Rs1.Fields("MATNME13").Value = Rs4.Fields("MATNME13").Value
                                            Rs1.Fields("MATNME14").Value = Rs4.Fields("MATNME14").Value
                                            Rs1.Fields("MATNME15").Value = Rs4.Fields("MATNME15").Value
                                            Rs1.Fields("MATNME16").Value = Rs4.Fields("MATNME16").Value
                                            Rs1.Fields("MATNME17").Value = Rs4.Fields("MATNME17").Value
                                            Rs1.Fields("MATNME18").Value = Rs4.Fields("MATNME18").Value
                                            Rs1.Fields("MATNME19").Value = Rs4.Fields("MATNME19").Value
                                            Rs1.Fields("MATNME20").Value = Rs4.Fields("MATNME20").Value
                                            Rs1.Fields("MATNME21").Value = Rs4.Fields("MATNME21").Value
                                            Rs1.Fields("MATNME22").Value = Rs4.Fields("MATNME22").Value
                                            Rs1.Fields("MATNME23").Value = Rs4.Fields("MATNME23").Value
                                            Rs1.Fields("MATNME24").Value = Rs4.Fields("MATNME24").Value
                                            Rs1.Fields("MATNME25").Value = Rs4.Fields("MATNME25").Value
                                            Rs1.Fields("MLEN").Value = Rs4.Fields("MLEN").Value
                                            Rs1.Fields("MWID").Value = Rs4.Fields("MWID").Value
                                            Rs1.Fields("MHIG").Value = Rs4.Fields("MHIG").Value
                                            Rs1.Fields("GLEN").Value = Rs4.Fields("GLEN").Value
                                            Rs1.Fields("GWID").Value = Rs4.Fields("GWID").Value
                                            Rs1.Fields("GHIG").Value = Rs4.Fields("GHIG").Value
                                            Rs1.Fields("TLEN").Value = Rs4.Fields("TLEN").Value
                                            Rs1.Fields("TWID").Value = Rs4.Fields("TWID").Value
                                            Rs1.Fields("THIG").Value = Rs4.Fields("THIG").Value
                                            Rs1.Fields("MANW").Value = Rs4.Fields("MANW").Value
                                            Rs1.Fields("MAGW").Value = Rs4.Fields("MAGW").Value
                                            Rs1.Fields("MACST").Value = Rs4.Fields("MACST").Value
                                            Rs1.Fields("NOWCST").Value = Rs4.Fields("NOWCST").Value
                                            Rs1.Fields("MODELKIND").Value = Rs4.Fields("MODELKIND").Value
                                            Rs1.Fields("MODELSTATUS").Value = Rs4.Fields("MODELSTATUS").Value
                                            Rs1.Fields("CMBMODEL").Value = Rs4.Fields("CMBMODEL").Value
                                            Rs1.Fields("CMBMODESTAT").Value = Rs4.Fields("CMBMODESTAT").Value
                                            Rs1.Fields("CACTYPE").Value = Rs4.Fields("CACTYPE").Value
                                            Rs1.Fields("PUNIT").Value = Rs4.Fields("PUNIT").Value
                                            Rs1.Fields("ATTR").Value = Rs4.Fields("ATTR").Value
                                            Rs1.Fields("PH").Value = Rs4.Fields("PH").Value
                                            Rs1.Fields("MAMK").Value = Rs4.Fields("MAMK").Value
                                            Rs1.Fields("AORB").Value = Rs4.Fields("AORB").Value
                                            Rs1.Fields("CHKOK").Value = Rs4.Fields("CHKOK").Value
                                            Rs1.Fields("SFCTY").Value = Rs4.Fields("SFCTY").Value
                                            Rs1.Fields("SCST").Value = Rs4.Fields("SCST").Value
                                            Rs1.Fields("SFN").Value = Rs4.Fields("SFN").Value
                                            Rs1.Fields("SCSTDLR").Value = Rs4.Fields("SCSTDLR").Value
                                            Rs1.Fields("STEP").Value = Rs4.Fields("STEP").Value
                                            Rs1.Fields("BEODRQ").Value = MRPQ
                                            Rs1.Fields("LSTKQ").Value = Rs4.Fields("LSTKQ").Value
                                            Rs1.Fields("LPHQ").Value = Rs4.Fields("LPHQ").Value
                                            ' The date, transport-mode and extra-field rules are
                                            ' the same as at the levels above.
                                            If CaseType = "NTU" Then
                                                If IsDate(DLDTE) And DLDTE <> #1/1/1900# Then
                                                    If Rs1.Fields("DELDTE").Value > DLDTE Or Rs1.Fields("DELDTE").Value = 0 Then Rs1.Fields("DELDTE").Value = DLDTE
                                                End If
                                                If IsDate(ODDTE) And ODDTE <> #1/1/1900# Then
                                                    If Rs1.Fields("SCHDEL").Value > ODDTE Or Rs1.Fields("SCHDEL").Value = 0 Then Rs1.Fields("SCHDEL").Value = ODDTE
                                                End If
                                                If Trim(Rs1.Fields("AIROCEAN").Value) <> "" Then
                                                    If Trim(SPMK1) = "A" Then
                                                        Rs1.Fields("AIROCEAN").Value = "A"
                                                    End If
                                                Else
                                                    Rs1.Fields("AIROCEAN").Value = SPMK1
                                                End If
                                                Rs1.Fields("PINBR").Value = PIN
                                                Rs1.Fields("STDPKQ").Value = Rs4.Fields("STDPKQ").Value
                                                Rs1.Fields("IMPCNTY").Value = Rs4.Fields("IMPCNTY").Value
                                                Rs1.Fields("FROMFA").Value = Rs4.Fields("FROMFA").Value
                                            End If
                                            ' LOWNBR records LOWR03, and SFTMRK "M3" marks a row
                                            ' created at level three.
                                            Rs1.Fields("LOWNBR").Value = Rs5.Fields("LOWR03").Value
                                            Rs1.Fields("MSTEP1").Value = Rs4.Fields("MSTEP1").Value
                                            Rs1.Fields("SFTMRK").Value = "M3"
                                            Rs1.Update()
                                            BGN3 = "N"
                                        End If

                                    End If
                                End If


                                ' MakeProcedure2 runs for every Rs5 row, after levels one to three
                                ' and before the cursor moves. It therefore sees the same current
                                ' Rs5 row and the MRPQ and BGN values this row left behind.
                                Call MakeProcedure2()
                                ' After the move, each level's make number is compared with the
                                ' value remembered from the previous row.
                                Rs5.MoveNext()

                                ' At EOF the comparisons are skipped and the loop ends.
                                If Rs5.EOF <> True Then
                                    ' A changed make number re-arms that level's flag. For
                                    ' example, if the previous row had MAKENBR01 "X" and this row
                                    ' has "Y", BGN1 returns to "Y" and "Y" will have quantity
                                    ' added. A repeated "X" leaves BGN1 at "N".
                                    If Rs5.Fields("MAKENBR01").Value <> OPRN1 Then
                                        OPRN1 = Rs5.Fields("MAKENBR01").Value
                                        BGN1 = "Y"
                                    End If

                                    If Rs5.Fields("MAKENBR02").Value <> OPRN2 Then
                                        OPRN2 = Rs5.Fields("MAKENBR02").Value
                                        BGN2 = "Y"
                                    End If
                                    If Rs5.Fields("MAKENBR03").Value <> OPRN3 Then
                                        OPRN3 = Rs5.Fields("MAKENBR03").Value
                                        BGN3 = "Y"
                                    End If
                                    ' Levels four to six are tracked in the same way, so their
                                    ' flags stay in step with the MAKENBR04 to MAKENBR06 columns.
                                    If Rs5.Fields("MAKENBR04").Value <> OPRN4 Then
                                        OPRN4 = Rs5.Fields("MAKENBR04").Value
                                        BGN4 = "Y"
                                    End If

                                    If Rs5.Fields("MAKENBR05").Value <> OPRN5 Then
                                        OPRN5 = Rs5.Fields("MAKENBR05").Value
                                        BGN5 = "Y"
                                    End If
                                    If Rs5.Fields("MAKENBR06").Value <> OPRN6 Then
                                        OPRN6 = Rs5.Fields("MAKENBR06").Value
                                        BGN6 = "Y"
                                    End If
                                End If
                            Loop
                        End If
                        ' Rs5 and its connection are closed after each parent, and RsOp5 is set to
                        ' "N", so the next parent opens them again through CallRs5.
                        Rs5.Close()
                        Conn5.Close()
                        RsOp5 = "N"
                    End If
                End If
                ' While REC is within the original count, the cursor is re-placed on ITMREC = REC
                ' and stepped once. For REC 3, it lands on the row after ITMREC 3 in index order,
                ' and REC becomes 4.
                If REC <= GG Then
                    ' Rs1 is re-read and switched back to ITMREC because the inner work changed
                    ' both the index and the position.
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.Seek(REC, 1)
                    Rs1.MoveNext()
                    REC = REC + 1

                Else
                    ' Once REC has passed GG, moving to the last record and then one past it sets
                    ' EOF, which ends the walk.
                    Rs1.MoveLast()
                    Rs1.MoveNext()
                End If


            Loop
            ' After every qualifying row has been expanded, DoNomRPMatodrChkMakeStockB runs once
            ' on the updated data.
            Call DoNomRPMatodrChkMakeStockB()
        End If

    End Sub

End Class
