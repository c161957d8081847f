' Adds one packing-list line from the form's entry boxes to recordset Rs1. When no description is
' entered during an insert, it re-marks and renumbers the existing lines instead of adding one.
' Boxes Text10 to Text15 are first turned into numbers. The carton range, weights and measurement
' then go into the new record with per-line totals, while the form-level figures TTPKG, TTGW,
' TTMEA and LASTPKG are advanced and shown in Label1100. Line order lives in the ITMREC field:
' PKREC is the insertion point, and in insert mode (Para3 = "IN") later lines are shifted up so
' the new one can take PKREC + 1.
Imports ADODB
Partial Public Class ExpPkReport
    Inherits System.Windows.Forms.Form
    Sub PkItemAddForParts()
        ' i is never changed before it is used, so the new record always gets PKREC + 1.
        Dim i As Integer = 1
        ' In tutor mode (TutorStatus "Y" or "X") PkaddItemValue runs only while PkItemTrn is at
        ' most 14; PkItemTrn is advanced after each saved line near the end of this method.
        If TutorStatus = "Y" Or TutorStatus = "X" Then
            If PkItemTrn <= 14 Then
                PkaddItemValue()
            End If
        End If
        ' Both branches treat the six numeric boxes the same way: blank becomes 0 and any other
        ' text is replaced by its CDbl value, so the later "= 0" tests and subtractions work on
        ' numbers. Text that is not numeric makes CDbl throw here.
        If MORE = "N" And TXT1SHOW = "2" Then
            If Trim(Text10.Text) = "" Then
                Text10.Text = 0
            Else
                Text10.Text = CDbl(Text10.Text)
                ' IPK1 is updated only when the first package box was not blank.
                IPK1 = Text10.Text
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
                IPK1 = Text10.Text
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

        ' When TXT1SHOW is "1", nothing is saved or renumbered.
        If TXT1SHOW = "1" Then

        Else
            ' If all ten description boxes are blank, no line is added; in insert mode this path
            ' re-marks and renumbers the existing lines instead.
            If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then

                If Para3 = "IN" Then
                    If OptItem8.Checked = True Then
                        ' Seek positions Rs1 on the record whose ITMREC equals PKREC; the EOF test
                        ' skips the marking when no such record is found.
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.Seek(PKREC)
                        If Rs1.EOF = False Then
                            Rs1.MoveNext()
                            If Rs1.EOF = False Then
                                ' The record after PKREC decides the mark. A nonzero RCN gives
                                ' "L", NMK "L" gives "Y" and NMK "Y" gives "Y"; any other NMK
                                ' leaves the record unchanged. Each branch steps back first, so
                                ' the write lands on the PKREC record.
                                If Rs1("RCN").Value <> 0 Then
                                    Rs1.MovePrevious()
                                    Rs1("NMK").Value = "L"
                                    Rs1.Update()
                                Else
                                    If Trim(Rs1("NMK").Value) = "L" Then
                                        Rs1.MovePrevious()
                                        Rs1("NMK").Value = "Y"
                                        Rs1.Update()
                                    Else
                                        If Trim(Rs1("NMK").Value) = "Y" Then
                                            Rs1.MovePrevious()
                                            Rs1("NMK").Value = "Y"
                                            Rs1.Update()
                                        End If
                                    End If
                                End If
                            Else
                                ' When the PKREC record is the last one, it is marked "L".
                                Rs1.MovePrevious()
                                Rs1("NMK").Value = "L"
                                Rs1.Update()
                            End If
                            Rs1.Update()
                        End If
                    End If
                    ' This runs whether or not OptItem8 is checked. It walks backward from the
                    ' last record and rewrites ITMREC as RecordCount down to 1, so five records
                    ' get 5, 4, 3, 2, 1 and any gaps close.
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.MoveLast()
                    II = Rs1.RecordCount
                    Do While Rs1.BOF = False   ' --------> renumber ITMREC from last to first
                        Rs1("ITMREC").Value = II
                        Rs1.Update()
                        II = II - 1
                        Rs1.MovePrevious()
                    Loop
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    ' After the requery, the PKREC record is found again to set the page start;
                    ' clearing Para3 ends insert mode before PkItemChoose runs.
                    Rs1.Seek(PKREC)
                    PageBeginItem = Rs1("ITMREC").Value
                    Para3 = ""
                    PkItemChoose()
                End If
            Else

                If Para3 = "IN" Then
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.MoveLast()
                    ' Working down from the last record, each ITMREC above PKREC is raised by one
                    ' and CTNIDX follows it. For example, PKREC 3 with records 1 to 6 turns 6→7,
                    ' 5→6 and 4→5, then stops at 3, which leaves 4 free. Going downward means each
                    ' raised number moves into a slot that was just vacated.
                    Do While Rs1("ITMREC").Value > PKREC
                        Rs1("ITMREC").Value = Rs1("ITMREC").Value + 1
                        Rs1("CTNIDX").Value = Rs1("ITMREC").Value
                        Rs1.Update()
                        Rs1.MovePrevious()
                    Loop
                End If
                ' Every field of the new record first gets a default, empty text for adWChar and 0
                ' otherwise, so fields not set below are not left empty of a value.
                Rs1.AddNew()
                For j As Integer = 0 To Rs1.Fields.Count - 1
                    If Rs1(j).Type = DataTypeEnum.adWChar Then
                        Rs1(j).Value = ""
                    Else
                        Rs1(j).Value = 0
                    End If
                Next j

                ' PK1 is the first carton number and gets the "NO." prefix only when it is
                ' nonzero; a start number with no end number also becomes LASTPKG.
                If Text10.Text = 0 Then  ''---------> IPK1
                    Rs1("PK1").Value = 0
                    Rs1("S1").Value = ""
                Else
                    Rs1("PK1").Value = Text10.Text
                    Rs1("S1").Value = "NO."
                    If Text11.Text = 0 Then
                        LASTPKG = CDbl(Text10.Text)
                        Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                    End If
                End If

                ' For a range, CTN1 = end − start + 1. For example, 5 to 8 gives 4 cartons, adds 4
                ' to TTPKG and sets LASTPKG to 8. A start with no end counts one carton; if both
                ' are 0, CTN1 keeps its default 0 and the totals do not change.
                If Text11.Text = 0 Then   '--------->  ''--------> IPK2
                    Rs1("PK2").Value = 0
                    Rs1("S2").Value = ""
                    Rs1("A1").Value = ""
                    If Not Text10.Text = 0 Then
                        Rs1("CTN1").Value = 1
                        TTPKG = TTPKG + 1
                        Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                    End If
                Else
                    Rs1("PK2").Value = Text11.Text
                    Rs1("S2").Value = "-"
                    Rs1("A1").Value = "@"
                    ' If only the end number is given, the start is set to match it, so this line
                    ' and the weight and measure counts below come out as 1.
                    If Text10.Text = 0 Then
                        Rs1("PK1").Value = Text11.Text
                        Text10.Text = Text11.Text
                    End If
                    Rs1("CTN1").Value = Text11.Text - Text10.Text + 1
                    TTPKG = TTPKG + (Text11.Text - Text10.Text + 1)
                    LASTPKG = CDbl(Text11.Text)
                    Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                End If

                Rs1("Q").Value = 0
                Rs1("SQ").Value = 0

                ' TNW is the per-carton net weight times the carton count, e.g. 4 cartons at 2.5
                ' gives 10. Net weight updates only the record, while gross weight and measurement
                ' below also advance TTGW and TTMEA.
                If Text13.Text = 0 Then  ''--------> INW
                    Rs1("NW").Value = 0
                    Rs1("TNW").Value = 0
                Else
                    Rs1("NW").Value = Text13.Text

                    If Not Text11.Text = 0 Then
                        Rs1("TNW").Value = (Text11.Text - Text10.Text + 1) * Text13.Text
                    Else
                        Rs1("TNW").Value = Text13.Text
                    End If
                End If

                If Text14.Text = 0 Then   '----------->  IGW
                    Rs1("GW").Value = 0
                    Rs1("TGW").Value = 0
                Else
                    Rs1("GW").Value = Text14.Text
                    If Not Text11.Text = 0 Then
                        TTGW = TTGW + (Text11.Text - Text10.Text + 1) * Text14.Text
                        Rs1("TGW").Value = (Text11.Text - Text10.Text + 1) * Text14.Text
                    Else
                        TTGW = TTGW + Text14.Text
                        Rs1("TGW").Value = Text14.Text
                    End If
                End If
                If Text15.Text = 0 Then   '--------> IMEA
                    Rs1("MEA").Value = 0
                    Rs1("TMEA").Value = 0
                Else
                    ' FRTCAC "2" rounds the measurement to 4 decimals and any other value rounds
                    ' to 2. The value is rounded before it is multiplied, so 0.12346 over 4
                    ' cartons gives MEA 0.1235 and TMEA 0.494, or 0.12 and 0.48.
                    If FRTCAC = "2" Then
                        Rs1("MEA").Value = Math.Round(CDbl(Text15.Text), 4)
                        If Not Text11.Text = 0 Then
                            Rs1("TMEA").Value = (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 4)
                            TTMEA = TTMEA + (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 4)
                        Else
                            Rs1("TMEA").Value = Math.Round(CDbl(Text15.Text), 4)
                            TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4)
                        End If
                    Else
                        Rs1("MEA").Value = Math.Round(CDbl(Text15.Text), 2)
                        If Not Text11.Text = 0 Then
                            Rs1("TMEA").Value = (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 2)
                            TTMEA = TTMEA + (Text11.Text - Text10.Text + 1) * Math.Round(CDbl(Text15.Text), 2)
                        Else
                            Rs1("TMEA").Value = Math.Round(CDbl(Text15.Text), 2)
                            TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2)
                        End If
                    End If
                End If

                If Not Trim(Text16.Text) = "" Then    '-------->  PKTL
                    Rs1("PKTL").Value = Text16.Text
                Else
                    Rs1("PKTL").Value = ""
                End If
                ' PkTailChr keeps the raw Text16 even when it is blank.
                PkTailChr = Text16.Text
                ' HSCODE is written only for CaseType "RT"; otherwise it keeps its empty default.
                If CaseType = "RT" Then   '-------> HSCODE
                    Rs1("HSCODE").Value = Text17.Text
                End If

                ' The same ten description lines are copied into four field sets: DES, DESP, DESC
                ' and DESE.
                Rs1("DES1").Value = Text18.Text
                Rs1("DES2").Value = Text19.Text
                Rs1("DES3").Value = Text110.Text
                Rs1("DES4").Value = Text111.Text
                Rs1("DES5").Value = Text112.Text
                Rs1("DES6").Value = Text113.Text
                Rs1("DES7").Value = Text114.Text
                Rs1("DES8").Value = Text115.Text
                Rs1("DES9").Value = Text116.Text
                Rs1("DES10").Value = Text117.Text

                Rs1("DESP1").Value = Text18.Text
                Rs1("DESP2").Value = Text19.Text
                Rs1("DESP3").Value = Text110.Text
                Rs1("DESP4").Value = Text111.Text
                Rs1("DESP5").Value = Text112.Text
                Rs1("DESP6").Value = Text113.Text
                Rs1("DESP7").Value = Text114.Text
                Rs1("DESP8").Value = Text115.Text
                Rs1("DESP9").Value = Text116.Text
                Rs1("DESP10").Value = Text117.Text

                Rs1("DESC1").Value = Text18.Text
                Rs1("DESC2").Value = Text19.Text
                Rs1("DESC3").Value = Text110.Text
                Rs1("DESC4").Value = Text111.Text
                Rs1("DESC5").Value = Text112.Text
                Rs1("DESC6").Value = Text113.Text
                Rs1("DESC7").Value = Text114.Text
                Rs1("DESC8").Value = Text115.Text
                Rs1("DESC9").Value = Text116.Text
                Rs1("DESC10").Value = Text117.Text

                Rs1("DESE1").Value = Text18.Text
                Rs1("DESE2").Value = Text19.Text
                Rs1("DESE3").Value = Text110.Text
                Rs1("DESE4").Value = Text111.Text
                Rs1("DESE5").Value = Text112.Text
                Rs1("DESE6").Value = Text113.Text
                Rs1("DESE7").Value = Text114.Text
                Rs1("DESE8").Value = Text115.Text
                Rs1("DESE9").Value = Text116.Text
                Rs1("DESE10").Value = Text117.Text

                ' NMK follows OptItem8: "Y" when it is checked, "L" otherwise.
                If OptItem8.Checked = True Then
                    Rs1("NMK").Value = "Y"
                Else
                    Rs1("NMK").Value = "L"
                End If
                ' In insert mode, PKREC + 1 is the slot the shift loop left free.
                Rs1("ITMREC").Value = PKREC + i
                Rs1("CTNIDX").Value = PKREC + i
                i += 1

                Rs1.Update()
                ' Moving PKREC on in insert mode puts the next inserted line after this one.
                If Para3 = "IN" Then
                    PKREC = PKREC + 1
                End If
                If TutorStatus = "Y" Or TutorStatus = "X" Then
                    PkItemTrn = PkItemTrn + 1
                End If
                ' Text1ReShow refreshes the display once the record is saved.
                Text1ReShow()
            End If
        End If
    End Sub
End Class
