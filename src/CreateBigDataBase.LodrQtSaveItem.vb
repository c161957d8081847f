' Saves one item row from the form's text boxes into the open ADODB recordset Rs1, then hands the
' saved values to export routines. The mode flags ProSinMdl01.Para and Para2 decide the row: a
' blank row is appended, a row is inserted after InsertRec with later rows renumbered, or the
' current row is edited in place. Text, quantities, MEA and the two cost fields are copied, with
' blank or non-numeric input turned into empty strings or zero. Unit prices are then either
' computed from cost with the MCAC formula and rounded to MDCI decimals, or taken from Text111.
' After one Update commits the row, its values are read back into shared variables and labels, and
' ExpOdrToHistory routines run when MINTGE and ChkToDbs allow. Lastly an ODAM or QTAM insert mode
' is switched to AM.
Imports System.Data.OleDb
Imports ADODB
Imports ADOX
Imports JRO
Partial Public Class CreateBigDataBase
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does its work only when Text10 and Text11 are non-blank; otherwise it only clears CSDO and
    ''' ALLDO and runs the closing mode switch. The row written is whichever record Rs1 is on after
    ''' the add or insert step, so in the edit-in-place modes Rs1 must already sit on the item to
    ''' change. It reads shared values it never assigns, including MRATE, MQRAT, MFRT, MINS, MCAC,
    ''' MDCI, OPFT, OPIC, OPUP, CSPI and InsertRec, so these must be set before the call.
    ''' </summary>
    Public Sub LodrQtSaveItem()
        ' Cleared on every call, before the non-blank check, so they are empty even when no row is
        ' saved.
        CSDO = ""
        ALLDO = ""

        ' Text10 and Text11 go to NBR and OURNBR; if either is blank or only spaces, nothing is
        ' written to the recordset and no export is triggered.
        If Trim(Text10.Text) <> "" And Trim(Text11.Text) <> "" Then
            ' Para ODAD or QTAD appends a new row at the end. Every field is first set by its
            ' type, so each column has a value before the first Update.
            If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "QTAD" Then
                Rs1.AddNew()
                For I As Integer = 0 To Rs1.Fields.Count - 1
                    ' Fields of type adVarWChar get an empty string; every other type, numeric or
                    ' not, gets 0.
                    If Rs1.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                        Rs1.Fields(I).Value = ""
                    Else
                        Rs1.Fields(I).Value = 0
                    End If

                Next I
                ' This first Update stores the blank row so RecordCount includes it; the ITMREC
                ' set next stays pending until the Update near the end of the method.
                Rs1.Update()
                ' With 7 rows before the add, RecordCount is 8 after the Update, so the new item
                ' gets ITMREC 8 and becomes the last line.
                Rs1.Fields("ITMREC").Value = Rs1.RecordCount
            Else
                ' Outside the add modes Para2 decides: AD appends like the add modes, IN inserts
                ' after row InsertRec, and any other value, such as AM, adds nothing and
                ' overwrites the record Rs1 is currently on.
                If ProSinMdl01.Para2 = "AD" Then
                    ' Same blank-row initialisation and numbering as the add modes above.
                    Rs1.AddNew()
                    For I As Integer = 0 To Rs1.Fields.Count - 1
                        If Rs1.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                            Rs1.Fields(I).Value = ""
                        Else
                            Rs1.Fields(I).Value = 0
                        End If

                    Next I
                    Rs1.Update()
                    Rs1.Fields("ITMREC").Value = Rs1.RecordCount
                End If

                If ProSinMdl01.Para2 = "IN" Then
                    ' Requery reloads the rows and Index orders them by ITMREC, so MoveLast
                    ' reaches the highest number and the loop walks downward from there.
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.MoveLast()
                    ' Each row numbered above InsertRec moves up by one, highest first. With
                    ' InsertRec 3 and rows 1 to 5, row 5 becomes 6 before row 4 becomes 5, so two
                    ' rows never share a number during the walk; walking upward would briefly give
                    ' two rows the number 5.
                    Do Until Rs1.BOF
                        If Rs1.Fields("ITMREC").Value > InsertRec Then Rs1.Fields("ITMREC").Value = Rs1.Fields("ITMREC").Value + 1 : Rs1.Update()
                        Rs1.MovePrevious()
                    Loop

                    ' The blank row is added only after the renumbering, so the loop never sees or
                    ' shifts it.
                    Rs1.AddNew()
                    For I As Integer = 0 To Rs1.Fields.Count - 1
                        If Rs1.Fields(I).Type = ADODB.DataTypeEnum.adVarWChar Then
                            Rs1.Fields(I).Value = ""
                        Else
                            Rs1.Fields(I).Value = 0
                        End If

                    Next I
                    Rs1.Update()
                    ' The new row fills the gap just opened: InsertRec 3 gives ITMREC 4, directly
                    ' after row 3.
                    Rs1.Fields("ITMREC").Value = InsertRec + 1

                End If
            End If


            ' CSREC takes Text140 when it is a number; otherwise it copies ITMREC, which for an
            ' added or inserted row was just assigned above.
            If Trim(Text140.Text) <> "" And IsNumeric(Text140.Text) Then
                Rs1.Fields("CSREC").Value = CDbl(Text140.Text)
            Else
                Rs1.Fields("CSREC").Value = Rs1.Fields("ITMREC").Value
            End If
            ' GG keeps the raw Text141 value. CaseType picks the column: HKS writes SASONBR, RT
            ' writes BARCODENBR plus NCMNBR from Text225, and every other CaseType writes FBND.
            GG = Text141.Text
            If CaseType = "HKS" Then
                Rs1.Fields("SASONBR").Value = Text141.Text
            Else
                If CaseType = "RT" Then
                    Rs1.Fields("BARCODENBR").Value = Text141.Text
                    Rs1.Fields("NCMNBR").Value = Text225.Text
                Else
                    Rs1.Fields("FBND").Value = Text141.Text

                End If
            End If
            ' NBR and OURNBR take the two required entries as typed.
            Rs1.Fields("NBR").Value = Text10.Text
            Rs1.Fields("OURNBR").Value = Text11.Text

            ' In PI mode, when Para is ODAD or Para2 is AD or IN, CBCNBR, CODENBR and the DESE and
            ' DESC texts are seeded from the main entries. In other modes these columns keep their
            ' stored values unless the amendment block near the end replaces them.
            If ExpTableStru.PIQT = "PI" Then
                If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para2 = "AD" Or ProSinMdl01.Para2 = "IN" Then
                    Rs1.Fields("CBCNBR").Value = Text10.Text
                End If
            End If
            ' PINBR falls back to Text10 when Text12 is blank, so given the check at the top it is
            ' never left blank. CODENBR, when written, takes the same value as PINBR.
            If Trim(Text12.Text) <> "" Then
                Rs1.Fields("PINBR").Value = Text12.Text

                If ExpTableStru.PIQT = "PI" Then
                    If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para2 = "AD" Or ProSinMdl01.Para2 = "IN" Then
                        Rs1.Fields("CODENBR").Value = Text12.Text
                    End If
                End If
            Else
                Rs1.Fields("PINBR").Value = Text10.Text

                If ExpTableStru.PIQT = "PI" Then
                    If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para2 = "AD" Or ProSinMdl01.Para2 = "IN" Then
                        Rs1.Fields("CODENBR").Value = Text10.Text
                    End If
                End If
            End If

            ' A blank or spaces-only entry is stored as an empty string rather than as the spaces
            ' typed.
            If Trim(Text13.Text) <> "" Then
                Rs1.Fields("FCTYNBR").Value = Text13.Text
            Else
                Rs1.Fields("FCTYNBR").Value = ""
            End If
            If Trim(Text14.Text) <> "" Then
                Rs1.Fields("BRAND").Value = Text14.Text
            Else
                Rs1.Fields("BRAND").Value = ""
            End If
            If Trim(Text15.Text) <> "" Then
                Rs1.Fields("MODELA").Value = Text15.Text
            Else
                Rs1.Fields("MODELA").Value = ""
            End If
            If Trim(Text16.Text) <> "" Then
                Rs1.Fields("MODELB").Value = Text16.Text
            Else
                Rs1.Fields("MODELB").Value = ""
            End If
            ' YEA and UNIT are copied unchecked, as are SPMARK, SPMARKCSTM and FCTY below, so
            ' whitespace-only text is kept as typed.
            Rs1.Fields("YEA").Value = Text17.Text
            Rs1.Fields("UNIT").Value = Text19.Text

            Rs1.Fields("SPMARK").Value = Text142.Text
            Rs1.Fields("SPMARKCSTM").Value = Text143.Text
            ' QTY is 0 unless Text18 is a non-blank number; the IsNumeric test keeps CDbl from
            ' being given text it cannot convert.
            If Trim(Text18.Text) <> "" And IsNumeric(Text18.Text) Then
                Rs1.Fields("QTY").Value = CDbl(Text18.Text)
            Else
                Rs1.Fields("QTY").Value = 0
            End If
            Rs1.Fields("FCTY").Value = Text112.Text
            ' PICST prefers Text113 and CST prefers Text114, each falling back to the other box
            ' when its own is blank, non-numeric or zero. Text113 '5' with Text114 '7' gives PICST
            ' 5 and CST 7; Text113 '0' with Text114 '7' gives 7 for both; both blank gives 0 for
            ' both.
            If Trim(Text113.Text) <> "" And IsNumeric(Text113.Text) Then
                If CDbl(Text113.Text) <> 0 Then
                    Rs1.Fields("PICST").Value = CDbl(Text113.Text)
                Else
                    If Trim(Text114.Text) <> "" And IsNumeric(Text114.Text) Then
                        Rs1.Fields("PICST").Value = CDbl(Text114.Text)
                    Else
                        Rs1.Fields("PICST").Value = 0
                    End If
                End If

            Else
                If Trim(Text114.Text) <> "" And IsNumeric(Text114.Text) Then
                    Rs1.Fields("PICST").Value = CDbl(Text114.Text)
                Else
                    Rs1.Fields("PICST").Value = 0
                End If
            End If

            ' CST repeats the PICST choice with the two boxes swapped.
            If Trim(Text114.Text) <> "" And IsNumeric(Text114.Text) Then
                If CDbl(Text114.Text) <> 0 Then
                    Rs1.Fields("CST").Value = CDbl(Text114.Text)
                Else
                    If Trim(Text113.Text) <> "" And IsNumeric(Text113.Text) Then
                        Rs1.Fields("CST").Value = CDbl(Text113.Text)
                    Else
                        Rs1.Fields("CST").Value = 0
                    End If
                End If
            Else
                If Trim(Text113.Text) <> "" And IsNumeric(Text113.Text) Then
                    Rs1.Fields("CST").Value = CDbl(Text113.Text)
                Else
                    Rs1.Fields("CST").Value = 0
                End If
            End If
            ' CSPI is not assigned in this method, so whatever value it already holds is stored in
            ' PPINO.
            Rs1.Fields("PPINO").Value = CSPI

            ' OPICST and OUP are written only when OPIC and OPUP are numeric. Otherwise they keep
            ' what the row held, which for an added or inserted row is the value from the
            ' initialisation loop.
            If IsNumeric(OPIC) Then Rs1.Fields("OPICST").Value = OPIC
            If IsNumeric(OPUP) Then Rs1.Fields("OUP").Value = OPUP


            ' MEA is Text117 divided by Text116 when both are positive, else the number already in
            ' Text115, else 0. FRTCAC '2' keeps six decimals and any other value keeps four.
            ' Text117 1.2 with Text116 50 gives 0.024, shown in Text115 as '0.024000', or as
            ' '0.0240' with four decimals.
            If ExpTableStru.FRTCAC = "2" Then
                If IsNumeric(Text116.Text) And IsNumeric(Text117.Text) Then
                    If CDbl(Text116.Text) > 0 And CDbl(Text117.Text) > 0 Then
                        ' Format rounds the quotient and CDbl turns the text back into a number,
                        ' so the stored MEA is the rounded value, not the raw quotient. Requiring
                        ' both values above zero keeps the division away from zero.
                        Rs1.Fields("MEA").Value = CDbl(Format(CDbl(Text117.Text) / CDbl(Text116.Text), "0.000000"))
                        ' Text115 is rewritten with the same rounded value because the price
                        ' formulas further down read Text115, not the MEA field.
                        Text115.Text = Format(CDbl(Format(CDbl(Text117.Text) / CDbl(Text116.Text), "0.000000")), "0.000000")
                    Else
                        ' When either count is zero or negative, a numeric Text115 is used instead
                        ' and rewritten in six-decimal form, so '0.5' shows as '0.500000'.
                        If Trim(Text115.Text) <> "" And IsNumeric(Text115.Text) Then
                            Rs1.Fields("MEA").Value = CDbl(Format(CDbl(Text115.Text), "0.000000"))
                            Text115.Text = Format(CDbl(Format(CDbl(Text115.Text), "0.000000")), "0.000000")
                        Else
                            Rs1.Fields("MEA").Value = 0
                            Text115.Text = "0"
                        End If
                    End If
                Else
                    ' With a non-numeric count, a numeric Text115 is stored rounded but left in
                    ' the box as typed; a blank or non-numeric one becomes '0'. In every branch
                    ' Text115 ends up numeric, which the CDbl(Text115.Text) calls in the price
                    ' formulas rely on.
                    If Trim(Text115.Text) <> "" And IsNumeric(Text115.Text) Then
                        Rs1.Fields("MEA").Value = CDbl(Format(CDbl(Text115.Text), "0.000000"))
                    Else
                        Rs1.Fields("MEA").Value = 0
                        Text115.Text = "0"
                    End If
                End If
            Else

                ' Same choices as above with four decimals; for example 7 divided by 3 is stored
                ' and shown as 2.3333.
                If IsNumeric(Text116.Text) And IsNumeric(Text117.Text) Then
                    If CDbl(Text116.Text) > 0 And CDbl(Text117.Text) > 0 Then
                        Rs1.Fields("MEA").Value = CDbl(Format(CDbl(Text117.Text) / CDbl(Text116.Text), "##0.0000"))
                        Text115.Text = Format(CDbl(Format(CDbl(Text117.Text) / CDbl(Text116.Text), "##0.0000")), "##0.0000")
                    Else
                        If Trim(Text115.Text) <> "" And IsNumeric(Text115.Text) Then
                            Rs1.Fields("MEA").Value = CDbl(Format(CDbl(Text115.Text), "##0.0000"))
                            Text115.Text = Format(CDbl(Format(CDbl(Text115.Text), "##0.0000")), "##0.0000")
                        Else
                            Rs1.Fields("MEA").Value = 0
                            Text115.Text = "0"
                        End If
                    End If
                Else
                    If Trim(Text115.Text) <> "" And IsNumeric(Text115.Text) Then
                        Rs1.Fields("MEA").Value = CDbl(Format(CDbl(Text115.Text), "##0.0000"))
                    Else
                        Rs1.Fields("MEA").Value = 0
                        Text115.Text = "0"
                    End If
                End If
            End If


            ' QNTY, PACK, NW and GW are 0 for blank or non-numeric text; IsNumeric returns False
            ' for an empty string, so no separate Trim test is needed.
            If IsNumeric(Text116.Text) Then
                Rs1.Fields("QNTY").Value = CDbl(Text116.Text)
            Else
                Rs1.Fields("QNTY").Value = 0
            End If
            If IsNumeric(Text117.Text) Then
                Rs1.Fields("PACK").Value = CDbl(Text117.Text)
            Else
                Rs1.Fields("PACK").Value = 0
            End If
            If IsNumeric(Text118.Text) Then
                Rs1.Fields("NW").Value = CDbl(Text118.Text)
            Else
                Rs1.Fields("NW").Value = 0
            End If
            If IsNumeric(Text119.Text) Then
                Rs1.Fields("GW").Value = CDbl(Text119.Text)
            Else
                Rs1.Fields("GW").Value = 0
            End If

            ' DES1 to DES10 always come from Text120 to Text129 and are the fallback source for
            ' the DESP, DESE and DESC sets below.
            Rs1.Fields("DES1").Value = Text120.Text
            Rs1.Fields("DES2").Value = Text121.Text
            Rs1.Fields("DES3").Value = Text122.Text
            Rs1.Fields("DES4").Value = Text123.Text
            Rs1.Fields("DES5").Value = Text124.Text
            Rs1.Fields("DES6").Value = Text125.Text
            Rs1.Fields("DES7").Value = Text126.Text
            Rs1.Fields("DES8").Value = Text127.Text
            Rs1.Fields("DES9").Value = Text128.Text
            Rs1.Fields("DES10").Value = Text129.Text


            ' Only Text130 is tested. When it is non-blank, Text130 to Text139 fill DESP; when it
            ' is blank, DESP copies the DES boxes and anything typed in Text131 to Text139 is
            ' ignored.
            If Trim(Text130.Text) <> "" Then
                Rs1.Fields("DESP1").Value = Text130.Text
                Rs1.Fields("DESP2").Value = Text131.Text
                Rs1.Fields("DESP3").Value = Text132.Text
                Rs1.Fields("DESP4").Value = Text133.Text
                Rs1.Fields("DESP5").Value = Text134.Text
                Rs1.Fields("DESP6").Value = Text135.Text
                Rs1.Fields("DESP7").Value = Text136.Text
                Rs1.Fields("DESP8").Value = Text137.Text
                Rs1.Fields("DESP9").Value = Text138.Text
                Rs1.Fields("DESP10").Value = Text139.Text
                If ExpTableStru.PIQT = "PI" Then
                    If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para2 = "AD" Or ProSinMdl01.Para2 = "IN" Then
                        Rs1.Fields("DESE1").Value = Text130.Text
                        Rs1.Fields("DESE2").Value = Text131.Text
                        Rs1.Fields("DESE3").Value = Text132.Text
                        Rs1.Fields("DESE4").Value = Text133.Text
                        Rs1.Fields("DESE5").Value = Text134.Text
                        Rs1.Fields("DESE6").Value = Text135.Text
                        Rs1.Fields("DESE7").Value = Text136.Text
                        Rs1.Fields("DESE8").Value = Text137.Text
                        Rs1.Fields("DESE9").Value = Text138.Text
                        Rs1.Fields("DESE10").Value = Text139.Text
                    End If
                End If
            Else
                Rs1.Fields("DESP1").Value = Text120.Text
                Rs1.Fields("DESP2").Value = Text121.Text
                Rs1.Fields("DESP3").Value = Text122.Text
                Rs1.Fields("DESP4").Value = Text123.Text
                Rs1.Fields("DESP5").Value = Text124.Text
                Rs1.Fields("DESP6").Value = Text125.Text
                Rs1.Fields("DESP7").Value = Text126.Text
                Rs1.Fields("DESP8").Value = Text127.Text
                Rs1.Fields("DESP9").Value = Text128.Text
                Rs1.Fields("DESP10").Value = Text129.Text
                ' DESE copies whichever source DESP just used.
                If ExpTableStru.PIQT = "PI" Then
                    If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para2 = "AD" Or ProSinMdl01.Para2 = "IN" Then
                        Rs1.Fields("DESE1").Value = Text120.Text
                        Rs1.Fields("DESE2").Value = Text121.Text
                        Rs1.Fields("DESE3").Value = Text122.Text
                        Rs1.Fields("DESE4").Value = Text123.Text
                        Rs1.Fields("DESE5").Value = Text124.Text
                        Rs1.Fields("DESE6").Value = Text125.Text
                        Rs1.Fields("DESE7").Value = Text126.Text
                        Rs1.Fields("DESE8").Value = Text127.Text
                        Rs1.Fields("DESE9").Value = Text128.Text
                        Rs1.Fields("DESE10").Value = Text129.Text
                    End If
                End If
            End If

            ' DESC mirrors the DES boxes under the same PI and add-or-insert condition; the
            ' amendment block below may replace it from Text20 to Text29.
            If ExpTableStru.PIQT = "PI" Then
                If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para2 = "AD" Or ProSinMdl01.Para2 = "IN" Then
                    Rs1.Fields("DESC1").Value = Text120.Text
                    Rs1.Fields("DESC2").Value = Text121.Text
                    Rs1.Fields("DESC3").Value = Text122.Text
                    Rs1.Fields("DESC4").Value = Text123.Text
                    Rs1.Fields("DESC5").Value = Text124.Text
                    Rs1.Fields("DESC6").Value = Text125.Text
                    Rs1.Fields("DESC7").Value = Text126.Text
                    Rs1.Fields("DESC8").Value = Text127.Text
                    Rs1.Fields("DESC9").Value = Text128.Text
                    Rs1.Fields("DESC10").Value = Text129.Text
                End If
            End If

            ' MPFT is used as a percentage: every price formula divides it by 100, so 20 in
            ' Text110 adds 20 percent under MCAC 1.
            If Trim(Text110.Text) <> "" And IsNumeric(Text110.Text) Then
                MPFT = CDbl(Text110.Text)
            Else
                MPFT = 0
            End If

            ' Text111 and Text113 are set to 0 when non-numeric, so the CDbl calls below cannot
            ' fail; the form also shows the 0.
            If Not IsNumeric(Text111.Text) Then
                Text111.Text = 0
            End If

            If Not IsNumeric(Text113.Text) Then
                Text113.Text = 0
            End If
            ' RT rows recompute the price from cost when Para is QTAD or ODAD, Para2 is AD, or
            ' Text111 is 0. Otherwise the price is recomputed only if MPFT differs from OPFT at
            ' two decimals, so an edited row keeps its manual price unless MPFT itself changed.
            If CaseType = "RT" Then
                If ProSinMdl01.Para = "QTAD" Or ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para2 = "AD" Or (CDbl(Text111.Text) = 0) Then
                    ' A computed price needs MPFT and the cost in Text113 both non-zero. The
                    ' computed path clears USD while the manual path sets it to '*', so USD
                    ' records how the price was obtained.
                    If MPFT <> 0 And CDbl(Text113.Text) <> 0 Then
                        Rs1.Fields("USD").Value = ""
                        ' MCAC picks the formula. MUP divides the cost by MRATE and MQUP divides
                        ' it by MQRAT, with the same markup on both. For MCAC 1, cost 100, MRATE 7
                        ' and MPFT 20 give 100 / 7 * 1.2 = 17.142857, which MDCI '2' stores as
                        ' 17.14.
                        If MCAC = "1" Then
                            MUP = (CDbl(Text113.Text) / MRATE) * (1 + MPFT / 100)
                            MQUP = (CDbl(Text113.Text) / MQRAT) * (1 + MPFT / 100)
                        Else
                            ' MCAC 2 marks up only the cost share, adds MFRT times Text115, then
                            ' multiplies by 1 + MINS, where MINS is a fraction, not divided by
                            ' 100. Cost 100, MRATE 10, MPFT 20, MFRT 50, Text115 0.02 and MINS
                            ' 0.01 give (12 + 1) * 1.01 = 13.13.
                            If MCAC = "2" Then
                                MUP = ((CDbl(Text113.Text) / MRATE) * (1 + (MPFT / 100)) + (MFRT * CDbl(Text115.Text))) * (1 + MINS)
                                MQUP = ((CDbl(Text113.Text) / MQRAT) * (1 + (MPFT / 100)) + (MFRT * CDbl(Text115.Text))) * (1 + MINS)
                            Else
                                ' MCAC 3 adds the MFRT term before the markup and joins MPFT and
                                ' MINS into one factor; with the same numbers, (10 + 1) * (1 + 0.2
                                ' + 0.01) = 13.31.
                                If MCAC = "3" Then
                                    MUP = ((CDbl(Text113.Text) / MRATE) + (MFRT * CDbl(Text115.Text))) * (1 + (MPFT / 100) + MINS)
                                    MQUP = ((CDbl(Text113.Text) / MQRAT) + (MFRT * CDbl(Text115.Text))) * (1 + (MPFT / 100) + MINS)
                                Else
                                    ' Any other MCAC divides by 1 - MPFT/100 - MINS, so the markup
                                    ' is a share of the final price: (10 + 1) / 0.79 is about
                                    ' 13.924. MPFT/100 + MINS must stay below 1 for a positive
                                    ' price.
                                    MUP = ((CDbl(Text113.Text) / MRATE) + (MFRT * CDbl(Text115.Text))) / (1 - (MPFT / 100) - MINS)
                                    MQUP = ((CDbl(Text113.Text) / MQRAT) + (MFRT * CDbl(Text115.Text))) / (1 - (MPFT / 100) - MINS)
                                End If
                            End If
                        End If

                        ' MDCI '2', '4', '1' and '0' give 2, 4, 1 and 0 decimals, and any other
                        ' value gives 3; Format rounds and CDbl converts back. For ODAD and ODAM,
                        ' UPINV, UPCBC and UPUDR copy the rounded QUP, not UP.
                        If MDCI = "2" Then
                            Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0.00"))
                            Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0.00"))
                            If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "ODAM" Then
                                Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "####0.00"))
                                Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "####0.00"))
                                Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "####0.00"))

                            End If
                        Else
                            If MDCI = "4" Then
                                Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0.0000"))
                                Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0.0000"))
                                If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "ODAM" Then
                                    Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "####0.0000"))
                                    Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "####0.0000"))
                                    Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "####0.0000"))

                                End If
                            Else
                                If MDCI = "1" Then
                                    Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0.0"))
                                    Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0.0"))
                                    If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "ODAM" Then
                                        Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "####0.0"))
                                        Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "####0.0"))
                                        Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "####0.0"))

                                    End If
                                Else
                                    If MDCI = "0" Then
                                        ' '#####' keeps no decimals, so an MUP of 17.6 is stored
                                        ' as 18.
                                        Rs1.Fields("UP").Value = CDbl(Format(MUP, "#####"))
                                        Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "#####"))
                                        If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "ODAM" Then
                                            Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "#####"))
                                            Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "#####"))
                                            Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "#####"))

                                        End If

                                    Else

                                        Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0.000"))
                                        Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0.000"))
                                        If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "ODAM" Then
                                            Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "####0.000"))
                                            Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "####0.000"))
                                            Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "####0.000"))

                                        End If

                                    End If
                                End If
                            End If
                        End If

                    Else


                        ' The manual path takes QUP from Text111 and gets UP by multiplying by
                        ' MQRAT and dividing by MRATE, the inverse of the computed path. Text111
                        ' 10, MQRAT 7 and MRATE 8 give QUP 10 and UP 8.75 with MDCI '2'. UPINV,
                        ' UPCBC and UPUDR are not touched here.
                        Rs1.Fields("USD").Value = "*"
                        If MDCI = "2" Then
                            Rs1.Fields("QUP").Value = Math.Round(CDbl(Text111.Text) * (1), 2)
                            Rs1.Fields("UP").Value = Math.Round((CDbl(Text111.Text) * MQRAT / MRATE) * 1, 2)
                        Else
                            If MDCI = "4" Then
                                Rs1.Fields("QUP").Value = Math.Round(CDbl(Text111.Text) * (1), 4)
                                Rs1.Fields("UP").Value = Math.Round((CDbl(Text111.Text) * MQRAT / MRATE) * 1, 4)
                            Else
                                If MDCI = "1" Then
                                    Rs1.Fields("QUP").Value = Math.Round(CDbl(Text111.Text) * (1), 1)
                                    Rs1.Fields("UP").Value = Math.Round((CDbl(Text111.Text) * MQRAT / MRATE) * 1, 1)
                                Else
                                    If MDCI = "0" Then
                                        Rs1.Fields("QUP").Value = Math.Round(CDbl(Text111.Text) * (1), 0)
                                        Rs1.Fields("UP").Value = Math.Round((CDbl(Text111.Text) * MQRAT / MRATE) * 1, 0)
                                    Else
                                        Rs1.Fields("QUP").Value = Math.Round(CDbl(Text111.Text) * (1), 3)
                                        Rs1.Fields("UP").Value = Math.Round((CDbl(Text111.Text) * MQRAT / MRATE) * 1, 3)
                                    End If
                                End If
                            End If
                        End If

                    End If
                Else
                    ' An existing RT row is repriced only when MPFT and cost are non-zero and MPFT
                    ' rounded to two decimals differs from OPFT. OPFT 20 and MPFT 20.001 both
                    ' round to 20.00, so the manual price stays.
                    If MPFT <> 0 And CDbl(Text113.Text) <> 0 And Math.Round(MPFT, 2) <> Math.Round(OPFT, 2) Then
                        Rs1.Fields("USD").Value = ""
                        If MCAC = "1" Then
                            MUP = (CDbl(Text113.Text) / MRATE) * (1 + MPFT / 100)
                            MQUP = (CDbl(Text113.Text) / MQRAT) * (1 + MPFT / 100)
                        Else
                            If MCAC = "2" Then
                                MUP = ((CDbl(Text113.Text) / MRATE) * (1 + (MPFT / 100)) + (MFRT * CDbl(Text115.Text))) * (1 + MINS)
                                MQUP = ((CDbl(Text113.Text) / MQRAT) * (1 + (MPFT / 100)) + (MFRT * CDbl(Text115.Text))) * (1 + MINS)
                            Else
                                If MCAC = "3" Then
                                    MUP = ((CDbl(Text113.Text) / MRATE) + (MFRT * CDbl(Text115.Text))) * (1 + (MPFT / 100) + MINS)
                                    MQUP = ((CDbl(Text113.Text) / MQRAT) + (MFRT * CDbl(Text115.Text))) * (1 + (MPFT / 100) + MINS)
                                Else
                                    MUP = ((CDbl(Text113.Text) / MRATE) + (MFRT * CDbl(Text115.Text))) / (1 - (MPFT / 100) - MINS)
                                    MQUP = ((CDbl(Text113.Text) / MQRAT) + (MFRT * CDbl(Text115.Text))) / (1 - (MPFT / 100) - MINS)
                                End If
                            End If
                        End If

                        If MDCI = "2" Then
                            Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0.00"))
                            Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0.00"))
                            If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "ODAM" Then
                                Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "####0.00"))
                                Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "####0.00"))
                                Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "####0.00"))

                            End If
                        Else
                            If MDCI = "4" Then
                                Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0.0000"))
                                Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0.0000"))
                                If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "ODAM" Then
                                    Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "####0.0000"))
                                    Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "####0.0000"))
                                    Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "####0.0000"))

                                End If
                            Else
                                If MDCI = "1" Then
                                    Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0.0"))
                                    Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0.0"))
                                    If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "ODAM" Then
                                        Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "####0.0"))
                                        Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "####0.0"))
                                        Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "####0.0"))

                                    End If
                                Else
                                    If MDCI = "0" Then
                                        Rs1.Fields("UP").Value = CDbl(Format(MUP, "#####"))
                                        Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "#####"))
                                        If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "ODAM" Then
                                            Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "#####"))
                                            Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "#####"))
                                            Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "#####"))

                                        End If

                                    Else

                                        Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0.000"))
                                        Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0.000"))
                                        If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "ODAM" Then
                                            Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "####0.000"))
                                            Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "####0.000"))
                                            Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "####0.000"))

                                        End If

                                    End If
                                End If
                            End If
                        End If
                    Else

                        ' Same manual conversion as above: QUP from Text111, UP scaled by MQRAT /
                        ' MRATE, and USD marked '*'.
                        Rs1.Fields("USD").Value = "*"

                        If MDCI = "2" Then
                            Rs1.Fields("QUP").Value = Math.Round(CDbl(Text111.Text) * (1), 2)
                            Rs1.Fields("UP").Value = Math.Round((CDbl(Text111.Text) * MQRAT / MRATE) * 1, 2)
                        Else
                            If MDCI = "4" Then
                                Rs1.Fields("QUP").Value = Math.Round(CDbl(Text111.Text) * (1), 4)
                                Rs1.Fields("UP").Value = Math.Round((CDbl(Text111.Text) * MQRAT / MRATE) * 1, 4)
                            Else
                                If MDCI = "1" Then
                                    Rs1.Fields("QUP").Value = Math.Round(CDbl(Text111.Text) * (1), 1)
                                    Rs1.Fields("UP").Value = Math.Round((CDbl(Text111.Text) * MQRAT / MRATE) * 1, 1)
                                Else
                                    If MDCI = "0" Then
                                        Rs1.Fields("QUP").Value = Math.Round(CDbl(Text111.Text) * (1), 0)
                                        Rs1.Fields("UP").Value = Math.Round((CDbl(Text111.Text) * MQRAT / MRATE) * 1, 0)
                                    Else
                                        Rs1.Fields("QUP").Value = Math.Round(CDbl(Text111.Text) * (1), 3)
                                        Rs1.Fields("UP").Value = Math.Round((CDbl(Text111.Text) * MQRAT / MRATE) * 1, 3)
                                    End If
                                End If
                            End If
                        End If

                    End If

                End If

            Else

                ' Other CaseTypes use the same MCAC formulas but never write USD. Here UP always
                ' keeps two decimals and only QUP and its three copies follow MDCI; MDCI '0' with
                ' MUP 17.14 and MQUP 17.6 stores UP 17.14 and QUP 18.
                If MPFT <> 0 And CDbl(Text113.Text) <> 0 Then
                    If MCAC = "1" Then
                        MUP = (CDbl(Text113.Text) / MRATE) * (1 + MPFT / 100)
                        MQUP = (CDbl(Text113.Text) / MQRAT) * (1 + MPFT / 100)
                    Else
                        If MCAC = "2" Then
                            MUP = ((CDbl(Text113.Text) / MRATE) * (1 + (MPFT / 100)) + (MFRT * CDbl(Text115.Text))) * (1 + MINS)
                            MQUP = ((CDbl(Text113.Text) / MQRAT) * (1 + (MPFT / 100)) + (MFRT * CDbl(Text115.Text))) * (1 + MINS)
                        Else
                            If MCAC = "3" Then
                                MUP = ((CDbl(Text113.Text) / MRATE) + (MFRT * CDbl(Text115.Text))) * (1 + (MPFT / 100) + MINS)
                                MQUP = ((CDbl(Text113.Text) / MQRAT) + (MFRT * CDbl(Text115.Text))) * (1 + (MPFT / 100) + MINS)
                            Else
                                MUP = ((CDbl(Text113.Text) / MRATE) + (MFRT * CDbl(Text115.Text))) / (1 - (MPFT / 100) - MINS)
                                MQUP = ((CDbl(Text113.Text) / MQRAT) + (MFRT * CDbl(Text115.Text))) / (1 - (MPFT / 100) - MINS)
                            End If
                        End If
                    End If
                    If MDCI = "2" Then
                        Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0.00"))
                        Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0.00"))
                        If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "ODAM" Then
                            Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "####0.00"))
                            Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "####0.00"))
                            Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "####0.00"))

                        End If
                    Else
                        If MDCI = "4" Then
                            Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0.00"))
                            Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0.0000"))
                            If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "ODAM" Then
                                Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "####0.0000"))
                                Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "####0.0000"))
                                Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "####0.0000"))

                            End If
                        Else
                            If MDCI = "1" Then
                                Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0.00"))
                                Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0.0"))

                                If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "ODAM" Then
                                    Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "####0.0"))
                                    Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "####0.0"))
                                    Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "####0.0"))

                                End If
                            Else
                                If MDCI = "0" Then
                                    Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0.00"))
                                    Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "#####"))
                                    If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "ODAM" Then
                                        Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "#####"))
                                        Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "#####"))
                                        Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "#####"))

                                    End If

                                Else

                                    Rs1.Fields("UP").Value = CDbl(Format(MUP, "####0.00"))
                                    Rs1.Fields("QUP").Value = CDbl(Format(MQUP, "####0.000"))
                                    If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "ODAM" Then
                                        Rs1.Fields("UPINV").Value = CDbl(Format(MQUP, "####0.000"))
                                        Rs1.Fields("UPCBC").Value = CDbl(Format(MQUP, "####0.000"))
                                        Rs1.Fields("UPUDR").Value = CDbl(Format(MQUP, "####0.000"))

                                    End If

                                End If
                            End If
                        End If
                    End If
                Else

                    ' Without a usable cost or MPFT, Text111 is the price, and it was already made
                    ' numeric above. QUP takes it unrounded and UP takes it rounded to three
                    ' decimals, with no MQRAT / MRATE conversion, so 12.34567 gives QUP 12.34567
                    ' and UP 12.346.
                    If IsNumeric(Text111.Text) Then
                        MQUP = CDbl(Text111.Text)
                        MUP = CDbl(Format(CDbl(Text111.Text), "####0.000"))

                        Rs1.Fields("UP").Value = MUP
                        Rs1.Fields("QUP").Value = MQUP
                    Else
                        Text111.Text = 0
                        MQUP = CDbl(Text111.Text)
                        MUP = CDbl(Format(CDbl(Text111.Text), "####0.000"))
                        Rs1.Fields("UP").Value = MUP
                        Rs1.Fields("QUP").Value = MQUP
                    End If

                    ' For ODAD and ODAM the three copies take this unrounded MQUP.
                    If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "ODAM" Then
                        Rs1.Fields("UPINV").Value = MQUP
                        Rs1.Fields("UPCBC").Value = MQUP
                        Rs1.Fields("UPUDR").Value = MQUP

                    End If
                End If
            End If

            ' Runs only for Para2 AM on an ODAD or ODAM row with AMDKIND '1' or '3'. It overwrites
            ' DESC, DESE, the reference numbers and the price copies from the Text20 to Text29 and
            ' Text210 to Text231 boxes.
            If ProSinMdl01.Para2 = "AM" Then
                If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "ODAM" Then
                    If AMDKIND = "1" Or AMDKIND = "3" Then
                        ' Text20 alone decides for the whole DESC set: non-blank takes Text20 to
                        ' Text29, and blank falls back to the DES boxes Text120 to Text129.
                        If Trim(Text20.Text) <> "" Then
                            Rs1.Fields("DESC1").Value = Text20.Text
                            Rs1.Fields("DESC2").Value = Text21.Text
                            Rs1.Fields("DESC3").Value = Text22.Text
                            Rs1.Fields("DESC4").Value = Text23.Text
                            Rs1.Fields("DESC5").Value = Text24.Text
                            Rs1.Fields("DESC6").Value = Text25.Text
                            Rs1.Fields("DESC7").Value = Text26.Text
                            Rs1.Fields("DESC8").Value = Text27.Text
                            Rs1.Fields("DESC9").Value = Text28.Text
                            Rs1.Fields("DESC10").Value = Text29.Text
                        Else
                            Rs1.Fields("DESC1").Value = Text120.Text
                            Rs1.Fields("DESC2").Value = Text121.Text
                            Rs1.Fields("DESC3").Value = Text122.Text
                            Rs1.Fields("DESC4").Value = Text123.Text
                            Rs1.Fields("DESC5").Value = Text124.Text
                            Rs1.Fields("DESC6").Value = Text125.Text
                            Rs1.Fields("DESC7").Value = Text126.Text
                            Rs1.Fields("DESC8").Value = Text127.Text
                            Rs1.Fields("DESC9").Value = Text128.Text
                            Rs1.Fields("DESC10").Value = Text129.Text
                        End If

                        ' Text210 decides the DESE set the same way and falls back to Text130 to
                        ' Text139; unlike the DESP step, this fallback does not test whether
                        ' Text130 is blank.
                        If Trim(Text210.Text) <> "" Then
                            Rs1.Fields("DESE1").Value = Text210.Text
                            Rs1.Fields("DESE2").Value = Text211.Text
                            Rs1.Fields("DESE3").Value = Text212.Text
                            Rs1.Fields("DESE4").Value = Text213.Text
                            Rs1.Fields("DESE5").Value = Text214.Text
                            Rs1.Fields("DESE6").Value = Text215.Text
                            Rs1.Fields("DESE7").Value = Text216.Text
                            Rs1.Fields("DESE8").Value = Text217.Text
                            Rs1.Fields("DESE9").Value = Text218.Text
                            Rs1.Fields("DESE10").Value = Text219.Text
                        Else
                            Rs1.Fields("DESE1").Value = Text130.Text
                            Rs1.Fields("DESE2").Value = Text131.Text
                            Rs1.Fields("DESE3").Value = Text132.Text
                            Rs1.Fields("DESE4").Value = Text133.Text
                            Rs1.Fields("DESE5").Value = Text134.Text
                            Rs1.Fields("DESE6").Value = Text135.Text
                            Rs1.Fields("DESE7").Value = Text136.Text
                            Rs1.Fields("DESE8").Value = Text137.Text
                            Rs1.Fields("DESE9").Value = Text138.Text
                            Rs1.Fields("DESE10").Value = Text139.Text
                        End If

                        If ProSinMdl01.Para2 = "AD" Or ProSinMdl01.Para2 = "IN" Then
                            If Trim(Text220.Text) <> "" Then
                                Rs1.Fields("CBCNBR").Value = Text220.Text
                            Else
                                Rs1.Fields("CBCNBR").Value = Text10.Text
                            End If
                            If Trim(Text221.Text) <> "" Then
                                Rs1.Fields("CODENBR").Value = Text221.Text
                            Else
                                Rs1.Fields("CODENBR").Value = Text12.Text
                            End If
                            If Trim(Text222.Text) <> "" Then
                                If IsNumeric(Text222.Text) Then
                                    Rs1.Fields("UPCBC").Value = CDbl(Text222.Text)
                                Else
                                    Rs1.Fields("UPCBC").Value = MQUP
                                End If
                            Else
                                Rs1.Fields("UPCBC").Value = MQUP
                            End If
                            If Trim(Text223.Text) <> "" Then
                                If IsNumeric(Text223.Text) Then
                                    Rs1.Fields("UPINV").Value = CDbl(Text223.Text)
                                Else
                                    Rs1.Fields("UPINV").Value = MQUP
                                End If
                            Else
                                Rs1.Fields("UPINV").Value = MQUP
                            End If
                            If Trim(Text224.Text) <> "" Then
                                If IsNumeric(Text224.Text) Then
                                    Rs1.Fields("UPUDR").Value = CDbl(Text224.Text)
                                Else
                                    Rs1.Fields("UPUDR").Value = MQUP
                                End If
                            Else
                                Rs1.Fields("UPUDR").Value = MQUP
                            End If

                        Else
                            ' Each of CBCNBR, CODENBR, UPCBC, UPINV and UPUDR is overwritten only
                            ' by a non-blank box, and each price only by a numeric one. Otherwise
                            ' the field keeps its earlier value, such as the QUP copies set in the
                            ' pricing step for ODAD and ODAM.
                            If Trim(Text220.Text) <> "" Then  'Text220
                                Rs1.Fields("CBCNBR").Value = Text220.Text
                            End If
                            If Trim(Text221.Text) <> "" Then  'Text221
                                Rs1.Fields("CODENBR").Value = Text221.Text
                            End If
                            If Trim(Text222.Text) <> "" Then  'Text222
                                If IsNumeric(Text222.Text) Then
                                    Rs1.Fields("UPCBC").Value = CDbl(Text222.Text)
                                End If
                            End If
                            If Trim(Text223.Text) <> "" Then  'Text223
                                If IsNumeric(Text223.Text) Then
                                    Rs1.Fields("UPINV").Value = CDbl(Text223.Text)
                                End If
                            End If
                            If Trim(Text224.Text) <> "" Then  'Text224
                                If IsNumeric(Text224.Text) Then
                                    Rs1.Fields("UPUDR").Value = CDbl(Text224.Text)
                                End If
                            End If

                        End If

                        ' RT rows store Text225 in NCMNBR again, as near the top; other CaseTypes
                        ' store Text225 as the number BRCN, or 0 when it is blank or non-numeric.
                        If CaseType = "RT" Then
                            Rs1.Fields("NCMNBR").Value = Text225.Text  'Text225
                        Else
                            If Trim(Text225.Text) <> "" Then  'Text225
                                If IsNumeric(Text225.Text) Then
                                    Rs1.Fields("BRCN").Value = CDbl(Text225.Text)
                                Else
                                    Rs1.Fields("BRCN").Value = 0
                                End If
                            Else
                                Rs1.Fields("BRCN").Value = 0
                            End If
                            ' '+' on two strings concatenates, so BTL1 is the three boxes joined
                            ' without separators; 'A', 'B' and '' give 'AB'.
                            Rs1.Fields("BTL1").Value = Text226.Text + Text227.Text + Text228.Text  'Text226 + Text227 + Text228
                            Rs1.Fields("BTL2").Value = Text229.Text + Text230.Text + Text231.Text  'Text229 + Text230 + Text231
                        End If
                    End If
                End If
            End If


            ' This single Update commits every field set since the add, insert or positioning
            ' step, including the ITMREC assigned after the first Update.
            Rs1.Update()


            ' The committed row is read back into shared variables before the export calls below.
            ' MQUP and MUP are reloaded too, so from here on they hold the rounded stored prices,
            ' such as 17.14 rather than 17.142857.
            MNBR = Rs1.Fields("NBR").Value
            MON = Rs1.Fields("OURNBR").Value
            FNBR = Rs1.Fields("FCTYNBR").Value
            PIN = Rs1.Fields("PINBR").Value
            MBND = Rs1.Fields("BRAND").Value
            MDLA = Rs1.Fields("MODELA").Value
            MDLB = Rs1.Fields("MODELB").Value
            MYE = Rs1.Fields("YEA").Value
            MDS1 = Rs1.Fields("DES1").Value
            MDS2 = Rs1.Fields("DES2").Value
            MDS3 = Rs1.Fields("DES3").Value
            MDS4 = Rs1.Fields("DES4").Value
            MDS5 = Rs1.Fields("DES5").Value
            MDS6 = Rs1.Fields("DES6").Value
            MDS7 = Rs1.Fields("DES7").Value
            MDS8 = Rs1.Fields("DES8").Value
            MDS9 = Rs1.Fields("DES9").Value
            MDS10 = Rs1.Fields("DES10").Value

            MDP1 = Rs1.Fields("DESP1").Value
            MDP2 = Rs1.Fields("DESP2").Value
            MDP3 = Rs1.Fields("DESP3").Value
            MDP4 = Rs1.Fields("DESP4").Value
            MDP5 = Rs1.Fields("DESP5").Value
            MDP6 = Rs1.Fields("DESP6").Value
            MDP7 = Rs1.Fields("DESP7").Value
            MDP8 = Rs1.Fields("DESP8").Value
            MDP9 = Rs1.Fields("DESP9").Value
            MDP10 = Rs1.Fields("DESP10").Value
            MQ = Rs1.Fields("QTY").Value
            MU = Rs1.Fields("UNIT").Value
            MQUP = Rs1.Fields("QUP").Value
            MUP = Rs1.Fields("UP").Value
            MFA = Rs1.Fields("FCTY").Value
            MC = Rs1.Fields("CST").Value
            ' MC and MNOW both take CST, and MPIC takes PICST; MPIC is tested before the customer
            ' export below.
            MNOW = Rs1.Fields("CST").Value
            MPIC = Rs1.Fields("PICST").Value
            MMEA = Rs1.Fields("MEA").Value
            MPQ = Rs1.Fields("QNTY").Value
            MCFT = Rs1.Fields("PACK").Value
            MNW = Rs1.Fields("NW").Value
            MGW = Rs1.Fields("GW").Value
            MSASONB = Rs1.Fields("SASONBR").Value
            MBARCODENB = Rs1.Fields("BARCODENBR").Value
            MNCMNBR = Rs1.Fields("NCMNBR").Value
            SPMRK42 = Rs1.Fields("SPMARK").Value
            SPMRK43 = Rs1.Fields("SPMARKCSTM").Value
            ' The labels show the key numbers as stored, after the blank-to-empty and
            ' Text12-to-Text10 fallbacks.
            Label1101.Text = Rs1.Fields("NBR").Value
            Label1102.Text = Rs1.Fields("OURNBR").Value
            Label1103.Text = Rs1.Fields("PINBR").Value
            Label1104.Text = Rs1.Fields("FCTYNBR").Value

            ' Exports run only when MINTGE is anything but 'N' and ChkToDbs is checked; with
            ' either off, the save affects only Rs1.
            If MINTGE <> "N" Then

                ' TODES follows ChkToDes and TODBS becomes 'Y' before any ExpOdrToHistory call
                ' takes place.
                If ChkToDbs.Checked = True Then
                    If ChkToDes.Checked = True Then
                        ExpTableStru.TODES = "Y"
                    Else
                        ExpTableStru.TODES = "N"
                    End If

                    ExpTableStru.TODBS = "Y"

                    ' A non-blank FCTY value in MFA sets FAMD to 'Y' and calls PiToMdb, then
                    ' PiToFcty unless MAUT is '1'.
                    If Trim(MFA) <> "" Then
                        ExpOdrToHistory.FAMD = "Y"
                        ExpOdrToHistory.PiToMdb()
                        If MAUT <> "1" Then
                            ExpOdrToHistory.PiToFcty()
                        End If
                    End If
                    If MAUT <> "1" Then
                        ' PiToCstm runs when PICST or QUP is non-zero or FCTY is set, and MAUT is
                        ' not '1'. TODES is forced to 'Y' for that call only and restored from
                        ' ChkToDes before PiToCnty, so the order of these assignments matters.
                        If MPIC <> 0 Or Trim(MFA) <> "" Or MQUP <> 0 Then
                            ExpTableStru.TODES = "Y"
                            ExpOdrToHistory.PiToCstm()

                            If ChkToDes.Checked = True Then
                                ExpTableStru.TODES = "Y"
                            Else
                                ExpTableStru.TODES = "N"
                            End If

                            ExpOdrToHistory.PiToCnty()

                        End If
                    End If
                    ' The status calls need a non-zero QTY or QUP. For ODAD or ODAM rows with
                    ' MPUMK 'P', PIQT is set to 'PI' before ItemToOdstatu and stays 'PI' after
                    ' return, which affects the PI tests near the top on the next save.
                    If MQ <> 0 Or MQUP <> 0 Then
                        ExpOdrToHistory.ItemToQtstatu()
                        If ExpTableStru.MPUMK = "P" Then
                            If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "ODAM" Then
                                ExpTableStru.PIQT = "PI"
                                ExpOdrToHistory.ItemToOdstatu()
                            End If
                        End If
                    End If

                End If
            End If

        End If

        ' This runs after every call, including when the top check skipped the save. An ODAM or
        ' QTAM session with Para2 IN switches to AM, so the next call adds no row and edits the
        ' record Rs1 is on instead of inserting the item again.
        If ProSinMdl01.Para = "ODAD" Or ProSinMdl01.Para = "QTAD" Then

        Else
            If ProSinMdl01.Para = "ODAM" Or ProSinMdl01.Para = "QTAM" Then
                If ProSinMdl01.Para2 = "AD" Then

                Else
                    If ProSinMdl01.Para2 = "IN" Then
                        ProSinMdl01.Para2 = "AM"
                    Else

                    End If
                End If
            End If
        End If

    End Sub
End Class
