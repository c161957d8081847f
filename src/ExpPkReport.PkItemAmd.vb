' Saves the edits of one packing-list line from the form's text boxes into the recordset Rs1, or
' deletes that line, and keeps the list's running totals in step. PkItemAmd finds the line by
' seeking PKREC on the ITMREC index and then takes one of two paths. With PINO set, it writes the
' full line, posts the quantity QTYCHK against package PKNO in one of ten slots of the Rs5 row at
' RECN, and may call DoStdPkgToPiFcty. With PINO blank, it writes a shorter line, and only when
' Para2 is "AM". When Para2 is "DL", the line is removed and every remaining line is renumbered
' and re-totalled. It ends by hiding the edit controls and then either returning to PkItemChoose
' or, when no lines remain, closing the form and showing EXPALL.
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports ADODB
Imports System.Math
Imports System.Array
Partial Public Class ExpPkReport
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads shared state (PKREC, PINO, Para2, CaseType, FRTCAC, OCTN1, OTGW, OTMEA, RECN, PKNO,
    ''' QTYCHK) and changes the running totals TTPKG, TTGW and TTMEA in place, so Rs1 and Rs5 must
    ''' already be open when it runs.
    ''' </summary>
    Public Sub PkItemAmd()
        ' Requery lets the cursor see rows written since the recordset was opened. Seek needs the
        ' Index set first, and it leaves Rs1 on the row whose ITMREC equals PKREC.
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.Seek(CDbl(PKREC))
        If PINO <> "" Then
            ' Under "DL" the quantity and weight boxes are re-enabled; Text11 is not among them.
            If Para2 = "DL" Then
                Text10.Enabled = True
                Text12.Enabled = True
                Text13.Enabled = True
                Text14.Enabled = True
                Text15.Enabled = True
                Text16.Enabled = True
            End If
            ' Each numeric box is normalised: blank or zero becomes 0, and anything else is
            ' replaced by its Double value, so the comparisons with 0 and the arithmetic below
            ' work on numbers. Text that cannot convert raises an exception in the comparison
            ' itself. IPK1 is updated only for a non-zero start number.
            If Trim(Text10.Text) = "" OrElse Text10.Text = 0 Then
                Text10.Text = 0
            Else
                Text10.Text = CDbl(Text10.Text)
                IPK1 = CDbl(Text10.Text)
            End If
            If Trim(Text11.Text) = "" OrElse Text11.Text = 0 Then
                Text11.Text = 0
            Else
                Text11.Text = CDbl(Text11.Text)
            End If
            If Trim(Text12.Text) = "" OrElse Text12.Text = 0 Then
                Text12.Text = 0
            Else
                Text12.Text = CDbl(Text12.Text)
            End If
            If Trim(Text13.Text) = "" OrElse Text13.Text = 0 Then
                Text13.Text = 0
            Else
                Text13.Text = CDbl(Text13.Text)
            End If
            If Trim(Text14.Text) = "" OrElse Text14.Text = 0 Then
                Text14.Text = 0
            Else
                Text14.Text = CDbl(Text14.Text)
            End If
            If Trim(Text15.Text) = "" OrElse Text15.Text = 0 Then
                Text15.Text = 0
            Else
                Text15.Text = CDbl(Text15.Text)
            End If

            ' The "NO." prefix is stored only when there is a start number; an empty start leaves
            ' both PK1 and S1 blank.
            If Text10.Text <> 0 Then
                Rs1!PK1 = Text10.Text
                Rs1!S1 = "NO."
            Else
                Rs1!PK1 = 0
                Rs1!S1 = ""
            End If

            ' A non-zero end number makes this a carton range. CTN1 is end minus start plus one,
            ' and Q is that count times the per-carton quantity. For example, Text10 5, Text11 8
            ' and Text12 12 give CTN1 4 and Q 48.
            If Text11.Text <> 0 Then
                Rs1!PK2 = Text11.Text
                Rs1!S2 = "-"
                Rs1!A1 = "@"

                If Text10.Text = 0 Then
                    Rs1!PK1 = Text11.Text
                End If
                Rs1!Q = ((Text11.Text - Text10.Text) + 1) * Text12.Text
                Rs1!CTN1 = ((Text11.Text - Text10.Text) + 1)
                ' TTPKG drops this line's old count OCTN1 and adds the new one. For example, a
                ' total of 20 with OCTN1 3 and a new count of 4 becomes 21.
                If Para2 = "AM" Then
                    TTPKG = (TTPKG + ((Text11.Text - Text10.Text) + 1)) - OCTN1
                End If
            Else
                ' A single carton: Q is just the per-carton quantity. CTN1 is set to 1 only when
                ' there is a start number; otherwise the stored value is left as it was.
                Rs1!PK2 = 0
                Rs1!S2 = ""
                Rs1!A1 = ""

                Rs1!Q = Text12.Text
                If Text10.Text <> 0 Then
                    Rs1!CTN1 = 1
                End If
                If Para2 = "AM" Then
                    TTPKG = (TTPKG + If(CDbl(Text10.Text) <> 0, 1, 0)) - OCTN1
                End If
            End If


            If Text12.Text <> 0 Then
                Rs1!SQ = Text12.Text
            Else
                Rs1!SQ = 0
            End If

            ' TNW is the per-carton net weight times the carton count for a range, or the weight
            ' alone for a single carton.
            If Text13.Text <> 0 Then
                Rs1!NW = Text13.Text
                If Text11.Text <> 0 Then
                    Rs1!TNW = ((Text11.Text - Text10.Text) + 1) * Text13.Text
                Else
                    Rs1!TNW = Text13.Text
                End If
            Else
                Rs1!NW = 0
                Rs1!TNW = 0
            End If

            ' The gross weight follows the same rule, and under "AM" TTGW swaps out OTGW. For
            ' example, TTGW 500, OTGW 60 and 4 cartons of 20 give 520.
            If Text14.Text <> 0 Then
                Rs1!GW = Text14.Text
                If Text11.Text <> 0 Then
                    Rs1!TGW = ((Text11.Text - Text10.Text) + 1) * Text14.Text
                    If Para2 = "AM" Then
                        TTGW = (TTGW + ((Text11.Text - Text10.Text) + 1) * Text14.Text) - OTGW
                    End If
                Else
                    Rs1!TGW = Text14.Text
                    If Para2 = "AM" Then
                        TTGW = (TTGW + (Text14.Text)) - OTGW
                    End If
                End If
            Else
                Rs1!GW = 0
                Rs1!TGW = 0
            End If

            ' MEA is rounded to 4 decimals when FRTCAC is "2" and to 2 otherwise; 0.12346 becomes
            ' 0.1235 or 0.12. TMEA multiplies the rounded value, not the raw one.
            If Text15.Text <> 0 Then
                If FRTCAC = "2" Then
                    Rs1!MEA = System.Math.Round(CDbl(Text15.Text), 4)
                    If Text11.Text <> 0 Then
                        Rs1!TMEA = ((Text11.Text - Text10.Text) + 1) * (System.Math.Round(CDbl(Text15.Text), 4))
                        If Para2 = "AM" Then
                            TTMEA = (TTMEA + (((Text11.Text - Text10.Text) + 1) * (System.Math.Round(CDbl(Text15.Text), 4)))) - OTMEA
                        End If
                        ' Under "DL" with FRTCAC "2", only the old OTMEA is taken out of TTMEA;
                        ' the 2-decimal branch below makes no such change.
                        If Para2 = "DL" Then
                            TTMEA = TTMEA - OTMEA
                        End If
                    Else
                        Rs1!TMEA = System.Math.Round(CDbl(Text15.Text), 4)
                        If Para2 = "AM" Then
                            TTMEA = (TTMEA + System.Math.Round(CDbl(Text15.Text), 4)) - OTMEA
                        End If
                        If Para2 = "DL" Then
                            TTMEA = TTMEA - OTMEA
                        End If
                    End If
                Else
                    Rs1!MEA = System.Math.Round(CDbl(Text15.Text), 2)
                    If Text11.Text <> 0 Then
                        Rs1!TMEA = ((Text11.Text - Text10.Text) + 1) * (System.Math.Round(CDbl(Text15.Text), 2))
                        If Para2 = "AM" Then
                            TTMEA = (TTMEA + (((Text11.Text - Text10.Text) + 1) * (System.Math.Round(CDbl(Text15.Text), 2)))) - OTMEA
                        End If
                    Else
                        Rs1!TMEA = System.Math.Round(CDbl(Text15.Text), 2)
                        If Para2 = "AM" Then
                            TTMEA = (TTMEA + System.Math.Round(CDbl(Text15.Text), 2)) - OTMEA
                        End If
                    End If
                End If
            Else
                Rs1!MEA = 0
                Rs1!TMEA = 0
            End If
            ' PkTailChr keeps the box text in shared state even when it is blank.
            If Trim(Text16.Text) <> "" Then
                Rs1!PKTL = Text16.Text
            Else
                Rs1!PKTL = ""
            End If
            PkTailChr = Text16.Text
            ' HSCODE is overwritten only for CaseType "RT" and only when Text17 holds text, so a
            ' blank box keeps the stored code.
            If CaseType = "RT" Then
                If Trim(Text17.Text) <> "" Then
                    Rs1!HSCODE = Text17.Text
                End If
            End If

            ' In this path each of the four description groups DES, DESP, DESC and DESE has its
            ' own ten boxes.
            Rs1!RCN = Text1147.Text
            Rs1!CSREC = Text118.Text
            Rs1!NBR = Text119.Text
            Rs1!OURNBR = Text120.Text
            Rs1!PINBR = Text121.Text
            Rs1!FCTYNBR = Text122.Text
            Rs1!BRAND = Text125.Text
            Rs1!MODELA = Text126.Text
            Rs1!MODELB = Text127.Text
            Rs1!YEA = Text129.Text
            Rs1!DES1 = Text130.Text
            Rs1!DES2 = Text131.Text
            Rs1!DES3 = Text132.Text
            Rs1!DES4 = Text133.Text
            Rs1!DES5 = Text134.Text
            Rs1!DES6 = Text135.Text
            Rs1!DES7 = Text136.Text
            Rs1!DES8 = Text137.Text
            Rs1!DES9 = Text138.Text
            Rs1!DES10 = Text139.Text
            Rs1!DESP1 = Text140.Text
            Rs1!DESP2 = Text141.Text
            Rs1!DESP3 = Text142.Text
            Rs1!DESP4 = Text143.Text
            Rs1!DESP5 = Text144.Text
            Rs1!DESP6 = Text145.Text
            Rs1!DESP7 = Text146.Text
            Rs1!DESP8 = Text147.Text
            Rs1!DESP9 = Text148.Text
            Rs1!DESP10 = Text149.Text
            Rs1!DESC1 = Text150.Text
            Rs1!DESC2 = Text151.Text
            Rs1!DESC3 = Text152.Text
            Rs1!DESC4 = Text153.Text
            Rs1!DESC5 = Text154.Text
            Rs1!DESC6 = Text155.Text
            Rs1!DESC7 = Text156.Text
            Rs1!DESC8 = Text157.Text
            Rs1!DESC9 = Text158.Text
            Rs1!DESC10 = Text159.Text
            Rs1!DESE1 = Text160.Text
            Rs1!DESE2 = Text161.Text
            Rs1!DESE3 = Text162.Text
            Rs1!DESE4 = Text163.Text
            Rs1!DESE5 = Text164.Text
            Rs1!DESE6 = Text165.Text
            Rs1!DESE7 = Text166.Text
            Rs1!DESE8 = Text167.Text
            Rs1!DESE9 = Text168.Text
            Rs1!DESE10 = Text169.Text
            Rs1!UNIT = Text170.Text
            Rs1!CUNIT = Text171.Text
            ' PIODNB ties the line to PINO; the standard-package check below requires it to be
            ' non-blank.
            Rs1!PIODNB = PINO
            Rs1!FCTY = Text172.Text

            If OptFcty.Checked = True Then
                Rs1!SHMK = "D"
            Else
                Rs1!SHMK = "A"
            End If

            ' The line is committed before Rs5 is touched. Rs1 is written again afterwards only if
            ' CFTCBM needs copying.
            Rs1.Update()

            ' Each null field of the Rs5 row at RECN is replaced, so the slot matching and the BQ
            ' sum below never meet DBNull. Fields of type code 202 get an empty string and all
            ' others get 0, and each fix is committed at once.
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(RECN)
            For i1 = 0 To Rs5.Fields.Count - 1
                If IsDBNull(Rs5(i1).Value) Then
                    If Rs5(i1).Type = 202 Then
                        Rs5(i1).Value = ""
                    Else
                        Rs5(i1).Value = 0
                    End If
                    Rs5.Update()
                End If
            Next

            Rs5.Update()

            ' Read after the null pass, so MainItemMea is never DBNull.
            MainItemMea = Rs5!CFTCBM.Value

            ' The ten slot pairs PK01/BQ01 to PK10/BQ10 are scanned in order. A slot already
            ' holding PKNO gets QTYCHK added. An empty slot gets PKNO claimed with QTYCHK, and an
            ' empty slot met before the matching one is the one claimed. Setting i1 to 11 ends the
            ' loop after the first hit. If all ten slots hold other packages, the quantity is not
            ' recorded.
            VOTP1 = "N"
            For i1 = 1 To 10
                OTEXPN = "PK" + System.String.Format("{0:00}", i1)
                BB = "BQ" + System.String.Format("{0:00}", i1)
                If Not IsDBNull(Rs5.Fields(OTEXPN)) And Trim(Rs5.Fields(OTEXPN).Value) <> "" Then
                    ' For example, PK01 holding PKNO with BQ01 5 and QTYCHK 3 leaves BQ01 and
                    ' PSHQTY at 8.
                    If (Rs5.Fields(OTEXPN).Value) = (PKNO) Then
                        VOTP1 = "Y"
                        Rs5.Fields(BB).Value = Rs5.Fields(BB).Value + QTYCHK
                        Rs5!PSHQTY = Rs5.Fields(BB).Value
                        i1 = 11
                    End If
                Else
                    If VOTP1 = "N" Then
                        Rs5.Fields(OTEXPN).Value = PKNO
                        Rs5.Fields(BB).Value = QTYCHK
                        Rs5!PSHQTY = QTYCHK
                        i1 = 11
                    End If
                End If
            Next

            ' TSHQTY is rebuilt as the sum of all ten slot quantities; the null pass above keeps
            ' every term numeric.
            Rs5!TSHQTY = Rs5!BQ01 + Rs5!BQ02 + Rs5!BQ03 + Rs5!BQ04 + Rs5!BQ05 + Rs5!BQ06 + Rs5!BQ07 + Rs5!BQ08 + Rs5!BQ09 + Rs5!BQ10

            Rs5.Update()

            ' The Rs5 CFTCBM value is copied onto the line when the two differ as trimmed text,
            ' and the extra Update runs only then.
            If Trim(Rs1!CFTCBM) <> Trim(MainItemMea) Then
                Rs1!CFTCBM = MainItemMea
                Rs1.Update()
            End If

            ' For "STA", "STB" and "STM", the push needs a start number plus non-zero NW, GW, MEA
            ' and SQ and a PIODNB. Other case types also need OptStdPk checked, a non-zero end
            ' number, and Version "TW" with FRTCAC "1" or "CN" with FRTCAC "2". Any other pairing
            ' skips the call.
            If CaseType = "STA" Or CaseType = "STB" Or CaseType = "STM" Then
                If Rs1!PK1 <> 0 And Rs1!NW <> 0 And Rs1!GW <> 0 And Rs1!MEA <> 0 And Rs1!SQ <> 0 And Trim(Rs1!PIODNB) <> "" Then
                    DoStdPkgToPiFcty()
                End If
            Else
                If OptStdPk.Checked = True Then
                    If Rs1!PK1 <> 0 And Rs1!PK2 <> 0 And Rs1!NW <> 0 And Rs1!GW <> 0 And Rs1!MEA <> 0 And Rs1!SQ <> 0 And Trim(Rs1!PIODNB) <> "" Then
                        If Version = "TW" And FRTCAC = "1" Then
                            DoStdPkgToPiFcty()
                        End If
                        If Version = "CN" And FRTCAC = "2" Then
                            DoStdPkgToPiFcty()
                        End If
                    End If
                End If
            End If

            ' QTYCHK is cleared so that a later call does not post the same quantity to Rs5 again.
            QTYCHK = 0

            TEMPI = "N"

        Else

            ' With PINO blank, only "AM" writes the line. Text12 is not normalised here, and Q and
            ' SQ are left untouched.
            If Para2 = "AM" Then
                If Trim(Text10.Text) = "" Then Text10.Text = 0
                If Trim(Text11.Text) = "" Then Text11.Text = 0
                If Trim(Text13.Text) = "" Then Text13.Text = 0
                If Trim(Text14.Text) = "" Then Text14.Text = 0
                If Trim(Text15.Text) = "" Then Text15.Text = 0
                If Text10.Text <> 0 Then
                    Rs1!PK1 = Text10.Text
                    Rs1!S1 = "NO."
                Else
                    Rs1!PK1 = 0
                    Rs1!S1 = ""
                End If

                If Text11.Text <> 0 Then
                    Rs1!PK2 = Text11.Text
                    Rs1!S2 = "-"
                    Rs1!A1 = "@"

                    ' Here Text10 is also set to the end number, so the count below comes out as
                    ' 1. For example, an end number of 7 with no start gives PK1 7 and CTN1 1.
                    If Text10.Text = 0 Then
                        Rs1!PK1 = Text11.Text
                        Text10.Text = Text11.Text
                    End If
                    Rs1!CTN1 = ((Text11.Text - Text10.Text) + 1)
                    If Para2 = "AM" Then
                        TTPKG = (TTPKG + ((Text11.Text - Text10.Text) + 1)) - OCTN1
                    End If

                Else
                    Rs1!PK2 = 0
                    Rs1!S2 = ""
                    Rs1!A1 = ""

                    If Text10.Text <> 0 Then
                        Rs1!CTN1 = 1
                    End If
                    If Para2 = "AM" Then
                        TTPKG = (TTPKG + If(CDbl(Text10.Text) <> 0, 1, 0)) - OCTN1
                    End If
                End If

                If Text13.Text <> 0 Then
                    Rs1!NW = Text13.Text
                    If Text11.Text <> 0 Then
                        Rs1!TNW = ((Text11.Text - Text10.Text) + 1) * Text13.Text
                    Else
                        Rs1!TNW = Text13.Text
                    End If
                Else
                    Rs1!NW = 0
                    Rs1!TNW = 0
                End If

                If Text14.Text <> 0 Then
                    Rs1!GW = Text14.Text
                    If Text11.Text <> 0 Then
                        Rs1!TGW = ((Text11.Text - Text10.Text) + 1) * Text14.Text
                        If Para2 = "AM" Then
                            TTGW = (TTGW + ((Text11.Text - Text10.Text) + 1) * Text14.Text) - OTGW
                        End If
                    Else
                        Rs1!TGW = Text14.Text
                        If Para2 = "AM" Then
                            TTGW = (TTGW + (Text14.Text)) - OTGW
                        End If
                    End If
                Else
                    Rs1!GW = 0
                    Rs1!TGW = 0
                End If
                If Text15.Text <> 0 Then
                    If FRTCAC = "2" Then
                        Rs1!MEA = System.Math.Round(CDbl(Text15.Text), 4)
                        If Text11.Text <> 0 Then
                            Rs1!TMEA = ((Text11.Text - Text10.Text) + 1) * (System.Math.Round(CDbl(Text15.Text), 4))
                            If Para2 = "AM" Then
                                TTMEA = (TTMEA + (((Text11.Text - Text10.Text) + 1) * (System.Math.Round(CDbl(Text15.Text), 4)))) - OTMEA
                            End If
                        Else
                            Rs1!TMEA = System.Math.Round(CDbl(Text15.Text), 4)
                            If Para2 = "AM" Then
                                TTMEA = (TTMEA + System.Math.Round(CDbl(Text15.Text), 4)) - OTMEA
                            End If
                        End If
                    Else
                        Rs1!MEA = System.Math.Round(CDbl(Text15.Text), 2)
                        If Text11.Text <> 0 Then
                            Rs1!TMEA = ((Text11.Text - Text10.Text) + 1) * (System.Math.Round(CDbl(Text15.Text), 2))
                            If Para2 = "AM" Then
                                TTMEA = (TTMEA + (((Text11.Text - Text10.Text) + 1) * (System.Math.Round(CDbl(Text15.Text), 2)))) - OTMEA
                            End If
                        Else
                            Rs1!TMEA = System.Math.Round(CDbl(Text15.Text), 2)
                            If Para2 = "AM" Then
                                TTMEA = (TTMEA + System.Math.Round(CDbl(Text15.Text), 2)) - OTMEA
                            End If
                        End If
                    End If
                Else
                    Rs1!MEA = 0
                    Rs1!TMEA = 0
                End If
                If Trim(Text16.Text) <> "" Then
                    Rs1!PKTL = Text16.Text
                Else
                    Rs1!PKTL = ""
                End If
                PkTailChr = Text16.Text

                If CaseType = "RT" Then
                    If Trim(Text17.Text) <> "" Then
                        Rs1!HSCODE = Text17.Text
                    End If
                End If

                ' One set of ten boxes, Text18 to Text117, fills all four description groups
                ' alike.
                Rs1!DES1 = Text18.Text
                Rs1!DES2 = Text19.Text
                Rs1!DES3 = Text110.Text
                Rs1!DES4 = Text111.Text
                Rs1!DES5 = Text112.Text
                Rs1!DES6 = Text113.Text
                Rs1!DES7 = Text114.Text
                Rs1!DES8 = Text115.Text
                Rs1!DES9 = Text116.Text
                Rs1!DES10 = Text117.Text

                Rs1!DESP1 = Text18.Text
                Rs1!DESP2 = Text19.Text
                Rs1!DESP3 = Text110.Text
                Rs1!DESP4 = Text111.Text
                Rs1!DESP5 = Text112.Text
                Rs1!DESP6 = Text113.Text
                Rs1!DESP7 = Text114.Text
                Rs1!DESP8 = Text115.Text
                Rs1!DESP9 = Text116.Text
                Rs1!DESP10 = Text117.Text

                Rs1!DESC1 = Text18.Text
                Rs1!DESC2 = Text19.Text
                Rs1!DESC3 = Text110.Text
                Rs1!DESC4 = Text111.Text
                Rs1!DESC5 = Text112.Text
                Rs1!DESC6 = Text113.Text
                Rs1!DESC7 = Text114.Text
                Rs1!DESC8 = Text115.Text
                Rs1!DESC9 = Text116.Text
                Rs1!DESC10 = Text117.Text

                Rs1!DESE1 = Text18.Text
                Rs1!DESE2 = Text19.Text
                Rs1!DESE3 = Text110.Text
                Rs1!DESE4 = Text111.Text
                Rs1!DESE5 = Text112.Text
                Rs1!DESE6 = Text113.Text
                Rs1!DESE7 = Text114.Text
                Rs1!DESE8 = Text115.Text
                Rs1!DESE9 = Text116.Text
                Rs1!DESE10 = Text117.Text

                Rs1.Update()
            End If

            ' If the deleted line carries NMK "L", that mark moves to the line before it, but only
            ' if that line has NMK "Y". On the first line MovePrevious reaches BOF and MoveNext
            ' returns to the same line, which already has "L", so nothing changes.
            If Para2 = "DL" Then
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.Seek(CDbl(PKREC))
                If Rs1!NMK = "L" Then
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.Seek(CDbl(PKREC))
                    If Rs1.RecordCount > 1 Then
                        Rs1.MovePrevious()
                        If Rs1.BOF Then
                            Rs1.MoveNext()
                        End If
                    End If
                    If Rs1!NMK = "Y" Then
                        Rs1!NMK = "L"
                        Rs1.Update()
                    End If
                End If
            End If
        End If
        ' This deletion runs for both paths, after any line write above.
        If Para2 = "DL" Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.Seek(CDbl(PKREC))
            ' Only the current row is removed; Update follows to commit it.
            Rs1.Delete(ADODB.AffectEnum.adAffectCurrent)
            Rs1.Update()
            ' The deleted line stays current until the cursor moves, so Requery first: with no
            ' line left, BOF and EOF are then both set and the loop below does not run.
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            ' MoveFirst runs only when rows remain, since it fails on an empty recordset.
            If Not (Rs1.BOF And Rs1.EOF) Then
                Rs1.MoveFirst()
            End If
            ' The totals are rebuilt from scratch over the remaining lines instead of being
            ' adjusted, so after a deletion they match exactly what is left.
            TTNW = 0
            TTGW = 0
            TTMEA = 0
            TTPKG = 0
            LASTPKG = 0
            PKRECNO = 1
            ' Each remaining line is renumbered 1, 2, 3… in cursor order, which closes the gap
            ' left in ITMREC.
            Do While Not Rs1.EOF

                Rs1!ITMREC = PKRECNO
                Rs1.Update()
                If Rs1!TNW <> 0 Then
                    TTNW = TTNW + Rs1!TNW
                End If
                If Rs1!TGW <> 0 Then
                    TTGW = TTGW + Rs1!TGW
                End If
                If Rs1!TMEA <> 0 Then
                    TTMEA = TTMEA + Rs1!TMEA
                End If
                If Rs1!PK2 <> 0 And Rs1!PK1 <> 0 Then
                    TTPKG = TTPKG + (Rs1!PK2) - Rs1!PK1 + 1
                    ' CTN1 is changed after this row's Update. ADO saves the pending edit when
                    ' MoveNext leaves the row.
                    Rs1!CTN1 = (Rs1!PK2 - Rs1!PK1) + 1
                    LASTPKG = Rs1!PK2
                    ' The labels are overwritten on each counted line, so they end up showing the
                    ' last counted line's carton number, the total count and that line's item
                    ' numbers.
                    Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                    Label1101.Text = "原廠編號: " & Rs1!NBR
                    Label1102.Text = "公司編號: " & Rs1!OURNBR
                    Label1103.Text = "工廠編號: " & Rs1!FCTYNBR
                    Label1104.Text = "客戶編號: " & Rs1!PINBR
                    Label1105.Text = "客戶編號: " & Rs1!PINBR

                Else

                    If Rs1!PK1 <> 0 Then
                        TTPKG = TTPKG + 1
                        Rs1!CTN1 = 1
                        LASTPKG = Rs1!PK1
                        Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                        Label1101.Text = "原廠編號: " & Rs1!NBR
                        Label1102.Text = "公司編號: " & Rs1!OURNBR
                        Label1103.Text = "工廠編號: " & Rs1!FCTYNBR
                        Label1104.Text = "客戶編號: " & Rs1!PINBR
                        Label1105.Text = "客戶編號: " & Rs1!PINBR
                    End If

                End If

                PKRECNO = PKRECNO + 1
                Rs1.MoveNext()

            Loop
            ' The confirmation is shown only after renumbering and re-totalling have finished.
            MsgBox("此項已經被刪除了 !!!")
        End If

        ' The edit controls are hidden and BeginShow is reset before the form either shows a line
        ' again or closes.
        ControlHide()
        ControlHide2()

        BeginShow = "N"
        ' When no lines are left, the connections are closed through CloseRsConn before the form
        ' closes and EXPALL is shown.
        If Rs1.RecordCount > 0 Then
            PkItemChoose()
        Else
            MsgBox("此張裝箱單已經沒有資料了 !")
            CloseRsConn()
            Me.Close()
            EXPALL.Show()
        End If
    End Sub
End Class
