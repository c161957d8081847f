' Adds one packing-list item row to the Rs1 recordset from this form's entry boxes, either
' appended at the end or inserted after row PKREC when Para3 is "IN". Rows are ordered by ITMREC,
' so an insert first renumbers the rows that follow. The package range in Text10/Text11 gives a
' carton count that scales per-carton weight and measurement, and the package, gross-weight and
' measurement totals accumulate in TTPKG, TTGW and TTMEA. It finally picks the first displayed row
' and calls PkItemChoose and PkPartsDesAdd.
Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' TTPKG, TTGW and TTMEA are only added to here, never reset.
    ''' </summary>
    Public Sub PkItemAddForParts()
        Dim PkItemCol As Integer
        PkItemCol = 1
        ' Whatever MORE and TXT1SHOW hold, each of Text10 to Text15 ends up holding a number:
        ' blank becomes 0 and other text is rewritten through CDbl. This lets later tests such as
        ' Text10.Text <> 0 compare numerically. Non-numeric text makes CDbl throw.
        If MORE = "N" And TXT1SHOW = "2" Then
            If Trim(Text10.Text) = "" Then
                Text10.Text = 0
            Else
                ' A blank Text10 leaves IPK1 at its previous value.
                Text10.Text = CDbl(Text10.Text)
                IPK1 = CDbl(Text10.Text)
            End If
            If Trim(Text11.Text) = "" Then
                Text11.Text = 0
            Else
                Text11.Text = CDbl(Text11.Text)
            End If
            If Trim(Text12.Text) = "" Then
                Text12.Text = 0
            Else
                Text12.Text = CDbl(Text12.Text)
            End If
            If Trim(Text13.Text) = "" Then
                Text13.Text = 0
            Else
                Text13.Text = CDbl(Text13.Text)
            End If
            If Trim(Text14.Text) = "" Then
                Text14.Text = 0
            Else
                Text14.Text = CDbl(Text14.Text)
            End If
            If Trim(Text15.Text) = "" Then
                Text15.Text = 0
            Else
                Text15.Text = CDbl(Text15.Text)
            End If
        Else
            If Trim(Text10.Text) = "" Then
                Text10.Text = 0
            Else
                Text10.Text = CDbl(Text10.Text)
                IPK1 = CDbl(Text10.Text)
            End If
            If Trim(Text11.Text) = "" Then
                Text11.Text = 0
            Else
                Text11.Text = CDbl(Text11.Text)
            End If
            If Trim(Text12.Text) = "" Then
                Text12.Text = 0
            Else
                Text12.Text = CDbl(Text12.Text)
            End If
            If Trim(Text13.Text) = "" Then
                Text13.Text = 0
            Else
                Text13.Text = CDbl(Text13.Text)
            End If
            If Trim(Text14.Text) = "" Then
                Text14.Text = 0
            Else
                Text14.Text = CDbl(Text14.Text)
            End If
            If Trim(Text15.Text) = "" Then
                Text15.Text = 0
            Else
                Text15.Text = CDbl(Text15.Text)
            End If
        End If

        ' With TXT1SHOW "1" only the normalisation above takes effect and no row is written.
        If TXT1SHOW = "1" Then
            GoTo LOOPRTN
        End If

        ' When all ten description boxes are blank, no row is added. For an insert, only the NMK
        ' flag and the numbering are tidied.
        If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And _
        Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
            If Para3 = "IN" Then
                If OptItem8.Checked = True Then
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.Seek(PKREC)
                    ' Checks the row after PKREC to set NMK on the PKREC row. A following row with
                    ' nonzero RCN, or no following row, gives "L". A following row with RCN 0 and
                    ' NMK "L" or "Y" gives "Y". Any other NMK changes nothing.
                    If Not Rs1.EOF Then
                        Rs1.MoveNext()
                        If Not Rs1.EOF Then
                            If Rs1.Fields("RCN").Value <> 0 Then
                                Rs1.MovePrevious()
                                Rs1.Fields("NMK").Value = "L"
                                Rs1.Update()
                            Else
                                If Trim(Rs1.Fields("NMK").Value) = "L" Then
                                    Rs1.MovePrevious()
                                    Rs1.Fields("NMK").Value = "Y"
                                    Rs1.Update()
                                ElseIf Trim(Rs1.Fields("NMK").Value) = "Y" Then
                                    Rs1.MovePrevious()
                                    Rs1.Fields("NMK").Value = "Y"
                                    Rs1.Update()
                                End If
                            End If
                        Else
                            Rs1.MovePrevious()
                            Rs1.Fields("NMK").Value = "L"
                            Rs1.Update()
                        End If
                        ' Saves whichever row the cursor is on, which is the following row when
                        ' its NMK was neither "L" nor "Y".
                        Rs1.Update()
                    End If
                End If

                ' Walks back from the last row so ITMREC runs 1 to RecordCount with no gaps. For
                ' example, rows numbered 1, 2, 4, 5 become 1, 2, 3, 4.
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.MoveLast()
                II = Rs1.RecordCount
                Do While Not Rs1.BOF
                    Rs1.Fields("ITMREC").Value = II
                    Rs1.Update()
                    II = II - 1
                    Rs1.MovePrevious()
                Loop
                ' Clearing Para3 ends insert mode.
                Rs1.Requery()
                Rs1.Index = "ITMREC"
                Rs1.Seek(PKREC)
                BgnItemRs1 = Rs1.Fields("ITMREC").Value
                Para3 = ""
            End If
            GoTo LOOPRTN
        End If

        ' Opens a gap at PKREC + 1 by adding 1 to ITMREC, and copying it to CTNIDX, on every row
        ' above PKREC. It works from the last row down. For example, PKREC 3 with rows 1–5 moves 5
        ' to 6 and 4 to 5, which leaves 4 free.
        If Para3 = "IN" Then
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            Rs1.MoveLast()
            Do While Rs1.Fields("ITMREC").Value > PKREC
                Rs1.Fields("ITMREC").Value = Rs1.Fields("ITMREC").Value + 1
                Rs1.Fields("CTNIDX").Value = Rs1.Fields("ITMREC").Value
                Rs1.Update()
                Rs1.MovePrevious()
            Loop
        End If

        ' Gives every field of the new row a default: fields with type code 202 get an empty
        ' string and all others get 0.
        Rs1.AddNew()
        For FX As Integer = 0 To Rs1.Fields.Count - 1
            If Rs1.Fields(FX).Type = 202 Then
                Rs1.Fields(FX).Value = ""
            Else
                Rs1.Fields(FX).Value = 0
            End If
        Next

        ' Text10 is the first package number and Text11 the last. A single package counts as one
        ' carton and a range as Last − First + 1.
        If Text10.Text <> 0 Then
            Rs1.Fields("PK1").Value = Text10.Text
            Rs1.Fields("S1").Value = "NO."
            If Text11.Text = 0 Then LASTPKG = CDbl(Text10.Text)

        Else
            Rs1.Fields("PK1").Value = 0
            Rs1.Fields("S1").Value = ""
        End If
        If Text11.Text <> 0 Then
            Rs1.Fields("PK2").Value = Text11.Text
            Rs1.Fields("S2").Value = "-"
            Rs1.Fields("A1").Value = "@"

            ' A range with only a last number counts as one package, because First is copied from
            ' Last.
            If Text10.Text = 0 Then
                Rs1.Fields("PK1").Value = Text11.Text
                Text10.Text = Text11.Text
            End If
            ' For example, packages 5 to 8 give CTN1 = 8 − 5 + 1 = 4, add 4 to TTPKG and set
            ' LASTPKG to 8.
            Rs1.Fields("CTN1").Value = CDbl(Text11.Text - CDbl(Text10.Text)) + 1
            TTPKG = TTPKG + CDbl(Text11.Text - CDbl(Text10.Text)) + 1
            LASTPKG = CDbl(Text11.Text)
        Else
            Rs1.Fields("PK2").Value = 0
            Rs1.Fields("S2").Value = ""
            Rs1.Fields("A1").Value = ""
            If Text10.Text <> 0 Then
                Rs1.Fields("CTN1").Value = 1
                TTPKG = TTPKG + 1
            End If
        End If

        Rs1.Fields("CTN").Value = "5PDES"

        Rs1.Fields("Q").Value = 0
        Rs1.Fields("SQ").Value = 0
        ' TNW is NW times the carton count, so 2.5 per carton over packages 5–8 gives 10.
        If Text13.Text <> 0 Then
            Rs1.Fields("NW").Value = Text13.Text
            If Text11.Text <> 0 Then
                Rs1.Fields("TNW").Value = (CDbl(Text11.Text - CDbl(Text10.Text)) + 1) * CDbl(Text13.Text)
            Else
                Rs1.Fields("TNW").Value = Text13.Text
            End If
        Else
            Rs1.Fields("NW").Value = 0
            Rs1.Fields("TNW").Value = 0
        End If
        ' TGW is also added to TTGW.
        If Text14.Text <> 0 Then
            Rs1.Fields("GW").Value = Text14.Text
            If Text11.Text <> 0 Then
                TTGW = TTGW + ((CDbl(Text11.Text - CDbl(Text10.Text)) + 1) * CDbl(Text14.Text))
                Rs1.Fields("TGW").Value = (CDbl(Text11.Text - CDbl(Text10.Text)) + 1) * CDbl(Text14.Text)
            Else
                TTGW = TTGW + CDbl(Text14.Text)
                Rs1.Fields("TGW").Value = Text14.Text
            End If
        Else
            Rs1.Fields("GW").Value = 0
            Rs1.Fields("TGW").Value = 0
        End If

        ' Measurement is rounded before it is multiplied: to 4 decimals when FRTCAC is "2",
        ' otherwise to 2. For example, 0.0567 at 2 decimals stores MEA 0.06 and, over 4 cartons,
        ' TMEA 0.24.
        If Text15.Text <> 0 Then
            If FRTCAC = "2" Then  'UPDATE 2000/08/08
                Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 4)
                If Text11.Text <> 0 Then
                    Rs1.Fields("TMEA").Value = (CDbl(Text11.Text - CDbl(Text10.Text)) + 1) * Math.Round(CDbl(Text15.Text), 4)
                    TTMEA = TTMEA + (CDbl(Text11.Text - CDbl(Text10.Text)) + 1) * Math.Round(CDbl(Text15.Text), 4)
                Else
                    Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 4)
                    TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4)
                End If
            Else
                Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 2)
                If Text11.Text <> 0 Then
                    Rs1.Fields("TMEA").Value = (CDbl(Text11.Text - CDbl(Text10.Text)) + 1) * Math.Round(CDbl(Text15.Text), 2)
                    TTMEA = TTMEA + (CDbl(Text11.Text - CDbl(Text10.Text)) + 1) * Math.Round(CDbl(Text15.Text), 2)
                Else
                    Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 2)
                    TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2)
                End If
            End If
            'END MOD  2000/08/11
        Else
            Rs1.Fields("MEA").Value = 0
            Rs1.Fields("TMEA").Value = 0
        End If


        ' PkTailChr keeps Text16 exactly as typed, while PKTL stores it only when it has non-blank
        ' content.
        If Trim(Text16.Text) <> "" Then
            Rs1.Fields("PKTL").Value = Text16.Text
        Else
            Rs1.Fields("PKTL").Value = ""
        End If
        PkTailChr = Text16.Text
        ' For any other CaseType, HSCODE keeps the default from the initialisation loop.
        If CaseType = "RT" Then
            Rs1.Fields("HSCODE").Value = Text17.Text
        End If
        ' The ten description lines are stored four times, in the DES, DESP, DESC and DESE groups.
        Rs1.Fields("DES1").Value = Text18.Text
        Rs1.Fields("DES2").Value = Text19.Text
        Rs1.Fields("DES3").Value = Text110.Text
        Rs1.Fields("DES4").Value = Text111.Text
        Rs1.Fields("DES5").Value = Text112.Text
        Rs1.Fields("DES6").Value = Text113.Text
        Rs1.Fields("DES7").Value = Text114.Text
        Rs1.Fields("DES8").Value = Text115.Text
        Rs1.Fields("DES9").Value = Text116.Text
        Rs1.Fields("DES10").Value = Text117.Text

        Rs1.Fields("DESP1").Value = Text18.Text
        Rs1.Fields("DESP2").Value = Text19.Text
        Rs1.Fields("DESP3").Value = Text110.Text
        Rs1.Fields("DESP4").Value = Text111.Text
        Rs1.Fields("DESP5").Value = Text112.Text
        Rs1.Fields("DESP6").Value = Text113.Text
        Rs1.Fields("DESP7").Value = Text114.Text
        Rs1.Fields("DESP8").Value = Text115.Text
        Rs1.Fields("DESP9").Value = Text116.Text
        Rs1.Fields("DESP10").Value = Text117.Text
        Rs1.Fields("DESC1").Value = Text18.Text
        Rs1.Fields("DESC2").Value = Text19.Text
        Rs1.Fields("DESC3").Value = Text110.Text
        Rs1.Fields("DESC4").Value = Text111.Text
        Rs1.Fields("DESC5").Value = Text112.Text
        Rs1.Fields("DESC6").Value = Text113.Text
        Rs1.Fields("DESC7").Value = Text114.Text
        Rs1.Fields("DESC8").Value = Text115.Text
        Rs1.Fields("DESC9").Value = Text116.Text
        Rs1.Fields("DESC10").Value = Text117.Text
        Rs1.Fields("DESE1").Value = Text18.Text
        Rs1.Fields("DESE2").Value = Text19.Text
        Rs1.Fields("DESE3").Value = Text110.Text
        Rs1.Fields("DESE4").Value = Text111.Text
        Rs1.Fields("DESE5").Value = Text112.Text
        Rs1.Fields("DESE6").Value = Text113.Text
        Rs1.Fields("DESE7").Value = Text114.Text
        Rs1.Fields("DESE8").Value = Text115.Text
        Rs1.Fields("DESE9").Value = Text116.Text
        Rs1.Fields("DESE10").Value = Text117.Text

        If OptItem8.Checked = True Then    '  MOD  2002/06/25
            Rs1.Fields("NMK").Value = "Y"
        Else      '  MOD  2002/06/25
            Rs1.Fields("NMK").Value = "L"
        End If     '  MOD  2002/06/25
        ' An insert fills the gap at PKREC + 1. An append is numbered one past the record count,
        ' which relies on ITMREC running 1 to count.
        Rs1.Fields("ITMREC").Value = IIf(Para3 = "IN", PKREC + 1, Rs1.RecordCount + 1)
        Rs1.Fields("CTNIDX").Value = IIf(Para3 = "IN", PKREC + 1, Rs1.RecordCount + 1)
        PkItemCol = PkItemCol + 1

        Rs1.Update()

        ' Advancing PKREC makes the next insert land after this row, so successive inserts keep
        ' their entry order.
        If Para3 = "IN" Then
            PKREC = PKREC + 1
        End If
        If NETORSIN = "BIG" And TutorStatus = "Y" Then
        End If
        ' Chooses the first displayed row. With more than five rows it is the row five before the
        ' last; with three to five rows it is the third from last. With two or fewer, BeginShowRs1
        ' "Y" shows from the start. For example, 8 rows numbered 1–8 give BgnItemRs1 3.
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        If Rs1.RecordCount > 5 Then
            Rs1.MoveLast()
            Rs1.MovePrevious()
            Rs1.MovePrevious()
            Rs1.MovePrevious()
            Rs1.MovePrevious()
            Rs1.MovePrevious()
            BeginShowRs1 = "N"
            BgnItemRs1 = Rs1.Fields("ITMREC").Value

        ElseIf Rs1.RecordCount > 2 And Rs1.RecordCount <= 5 Then
            Rs1.MoveLast()
            Rs1.MovePrevious()
            Rs1.MovePrevious()
            BeginShowRs1 = "N"
            BgnItemRs1 = Rs1.Fields("ITMREC").Value
        Else
            BeginShowRs1 = "Y"
        End If
        ' These calls run only when a row was added, since both early exits jump to LOOPRTN.
        NowRs1Size = "SMALL"
        Call PkItemChoose()
        Call PkPartsDesAdd()
LOOPRTN:
    End Sub
End Class
