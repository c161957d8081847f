' Adds one packing-list line for parts to the Rs1 recordset from the form's text boxes. When no
' description is typed during an insert, it renumbers the existing lines instead of adding one.
' The carton-range, weight and measurement boxes are first normalized to numbers and then copied
' into the new record. The form-level totals TTPKG, LASTPKG, TTGW and TTMEA accumulate across
' calls and feed Label1100. PKREC marks the insertion point: in insert mode (Para3 = "IN") later
' records move up by one, the new record takes PKREC + 1, and PKREC then advances so repeated
' calls add lines in sequence.
Partial Public Class ExpPkTutor
    Inherits Form
#Region "FOR PARTS WITH HS-CODE"
    ''' <summary>
    ''' Its results are the saved record, the updated form-level totals and the rewritten text
    ''' boxes. It expects Rs1 to be open, updatable and to support the "ITMREC" index used with
    ''' Seek.
    ''' </summary>
    Public Sub PkItemAddForParts()
        ' c starts at 1 and rises only after the single AddNew, so the new record always gets
        ' PKREC + 1.
        Dim c As Integer = 1
        ' PkaddItemValue runs only while PkItemTrn is at most 14. The counter rises after each
        ' added record under the same NETORSIN and TutorStatus test, so these calls stop once it
        ' passes that limit.
        If NETORSIN = "BIG" And TutorStatus = "Y" Then
            If PkItemTrn <= 14 Then
                PkaddItemValue()
            End If
        End If
        ' Both branches normalize Text10 to Text15 the same way: a blank box becomes 0, and other
        ' text is round-tripped through CDbl so later CDbl calls see a plain number. Non-numeric
        ' text throws here. IPK1 is set only when Text10 is not blank.
        If MORE = "N" And TXT1SHOW = "2" Then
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
        ' With TXT1SHOW "1" the method ends after normalizing, and nothing is written to Rs1.
        If TXT1SHOW = "1" Then
        Else
            ' When all ten description boxes are blank, no line is added. In insert mode the list
            ' is tidied and renumbered instead.
            If Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" _
            And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" _
            And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" _
            And Trim(Text117.Text) = "" Then
                If Para3 = "IN" Then
                    ' With OptItem8 checked, the record at PKREC takes its NMK mark from the
                    ' record after it. It becomes "L" if the next record has a nonzero RCN or
                    ' there is no next record, and "Y" if the next record's NMK is "L" or "Y". Any
                    ' other NMK leaves it unchanged.
                    If OptItem8.Checked = True Then
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.Seek(PKREC)
                        If Rs1.EOF = False Then
                            Rs1.MoveNext()
                            If Rs1.EOF = False Then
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
                            Rs1.Update()
                        End If
                    End If
                    ' Walks back from the last record, assigning RecordCount, RecordCount - 1 and
                    ' so on, so ITMREC runs contiguously from 1. For example, five records get 5,
                    ' 4, 3, 2, 1 as the walk moves backwards.
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.MoveLast()
                    II = Rs1.RecordCount
                    Do Until Rs1.BOF
                        Rs1.Fields("ITMREC").Value = II
                        Rs1.Update()
                        II -= 1
                        Rs1.MovePrevious()
                    Loop
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    ' PKREC is sought again after renumbering so PageBeginItem gets the renumbered
                    ' value. Para3 is cleared to leave insert mode before PkItemChoose runs.
                    Rs1.Seek(PKREC)
                    PageBeginItem = Rs1.Fields("ITMREC").Value
                    Para3 = ""
                    Call PkItemChoose()
                End If

            Else
                ' Frees slot PKREC + 1 by walking back from the last record and raising ITMREC and
                ' CTNIDX of each record above PKREC. With PKREC = 3, records 4 and 5 become 5 and
                ' 6. Moving the highest record first means each new number is already free when it
                ' is assigned.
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
                ' Every field is preset so no column is left Null: ADO type 202 (variable-length
                ' Unicode string) gets an empty string, and every other type gets 0.
                Rs1.AddNew()
                For m As Integer = 0 To Rs1.Fields.Count - 1
                    If Rs1.Fields(m).Type = 202 Then
                        Rs1.Fields(m).Value = ""
                    Else
                        Rs1.Fields(m).Value = 0
                    End If
                Next
                ' Text10 and Text11 are the first and last carton numbers of a range. A lone first
                ' number also becomes LASTPKG at once.
                If Not CDbl(Text10.Text) = 0 Then
                    Rs1.Fields("PK1").Value = Text10.Text
                    Rs1.Fields("S1").Value = "NO."
                    If CDbl(Text11.Text) = 0 Then
                        LASTPKG = CDbl(Text10.Text)
                        Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                    End If
                Else
                    Rs1.Fields("PK1").Value = 0
                    Rs1.Fields("S1").Value = ""
                End If
                ' CTN1 counts the range inclusively. For example, Text10 = 5 and Text11 = 8 give
                ' CTN1 = 4, add 4 to TTPKG and set LASTPKG to 8. If only Text11 is given, Text10
                ' and PK1 take its value, making a one-carton range.
                If Not CDbl(Text11.Text) = 0 Then
                    Rs1.Fields("PK2").Value = Text11.Text
                    Rs1.Fields("S2").Value = "-"
                    '1021218--------------------------------------------------------
                    Rs1.Fields("A1").Value = "@"
                    '---------------------------------------------------------------
                    If CDbl(Text10.Text) = 0 Then
                        Rs1.Fields("PK1").Value = Text11.Text
                        Text10.Text = Text11.Text
                    End If
                    Rs1.Fields("CTN1").Value = CDbl(Text11.Text) - CDbl(Text10.Text) + 1
                    TTPKG = TTPKG + CDbl(Text11.Text) - CDbl(Text10.Text) + 1
                    LASTPKG = CDbl(Text11.Text)
                    Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                Else
                    ' A single carton number counts as one carton. With both numbers 0 the line
                    ' adds no cartons, and LASTPKG and TTPKG stay as they were.
                    Rs1.Fields("PK2").Value = 0
                    Rs1.Fields("S2").Value = ""
                    '1021218--------------------------------------------------------
                    Rs1.Fields("A1").Value = ""
                    '---------------------------------------------------------------
                    If Not CDbl(Text10.Text) = 0 Then
                        Rs1.Fields("CTN1").Value = 1
                        TTPKG = TTPKG + 1
                        Label1100.Text = "尾箱號/總箱數: " & LASTPKG & " / " & TTPKG
                    End If
                End If
                Rs1.Fields("Q").Value = 0
                Rs1.Fields("SQ").Value = 0
                ' Net weight is per carton, and TNW multiplies it by the number of cartons in the
                ' range. No form-level total is updated for net weight.
                If Not CDbl(Text13.Text) = 0 Then
                    Rs1.Fields("NW").Value = Text13.Text
                    If Not CDbl(Text11.Text) = 0 Then
                        Rs1.Fields("TNW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text13.Text)
                    Else
                        Rs1.Fields("TNW").Value = Text13.Text
                    End If
                Else
                    Rs1.Fields("NW").Value = 0
                    Rs1.Fields("TNW").Value = 0
                End If
                ' Gross weight follows the same rule and also adds to TTGW. For example, 2.5 per
                ' carton over cartons 5 to 8 gives TGW = 10.
                If Not CDbl(Text14.Text) = 0 Then
                    Rs1.Fields("GW").Value = Text14.Text
                    If Not CDbl(Text11.Text) = 0 Then
                        TTGW = TTGW + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text)
                        Rs1.Fields("TGW").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * CDbl(Text14.Text)
                    Else
                        TTGW = TTGW + CDbl(Text14.Text)
                        Rs1.Fields("TGW").Value = Text14.Text
                    End If
                Else
                    Rs1.Fields("GW").Value = 0
                    Rs1.Fields("TGW").Value = 0
                End If
                ' FRTCAC "2" keeps measurement to 4 decimals, and any other value keeps 2. For
                ' example, 0.123456 over four cartons gives MEA 0.1235 and TMEA 0.494, or 0.12 and
                ' 0.48. Rounding happens before multiplying, so TTMEA sums the rounded values.
                If Not CDbl(Text15.Text) = 0 Then
                    If FRTCAC = "2" Then
                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 4)
                        If Not CDbl(Text11.Text) = 0 Then
                            Rs1.Fields("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 4)
                            TTMEA = TTMEA + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 4)
                        Else
                            Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 4)
                            TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 4)
                        End If
                    Else
                        Rs1.Fields("MEA").Value = Math.Round(CDbl(Text15.Text), 2)
                        If Not CDbl(Text11.Text) = 0 Then
                            Rs1.Fields("TMEA").Value = (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 2)
                            TTMEA = TTMEA + (CDbl(Text11.Text) - CDbl(Text10.Text) + 1) * Math.Round(CDbl(Text15.Text), 2)
                        Else
                            Rs1.Fields("TMEA").Value = Math.Round(CDbl(Text15.Text), 2)
                            TTMEA = TTMEA + Math.Round(CDbl(Text15.Text), 2)
                        End If
                    End If
                Else
                    Rs1.Fields("MEA").Value = 0
                    Rs1.Fields("TMEA").Value = 0
                End If
                If Not Trim(Text16.Text) = "" Then
                    Rs1.Fields("PKTL").Value = Text16.Text
                Else
                    Rs1.Fields("PKTL").Value = ""
                End If
                ' PkTailChr keeps the raw Text16 text even when it is blank.
                PkTailChr = Text16.Text
                ' HSCODE is written only for CaseType "RT". Otherwise it keeps the value preset
                ' above.
                If CaseType = "RT" Then
                    Rs1.Fields("HSCODE").Value = Text17.Text
                End If
                ' The same ten description lines are copied unchanged into the DES, DESP, DESC and
                ' DESE field sets.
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
                ' A new line starts with NMK "Y" when OptItem8 is checked, and "L" otherwise.
                If OptItem8.Checked = True Then
                    Rs1.Fields("NMK").Value = "Y"
                Else
                    Rs1.Fields("NMK").Value = "L"
                End If
                ' ITMREC and CTNIDX both take PKREC + 1, which in insert mode is the slot freed by
                ' the shift above.
                Rs1.Fields("ITMREC").Value = PKREC + c
                Rs1.Fields("CTNIDX").Value = PKREC + c
                c += 1
                Rs1.Update()
                ' PKREC advances only in insert mode, so the next inserted line lands after this
                ' one.
                If Para3 = "IN" Then
                    PKREC = PKREC + 1
                End If
                If NETORSIN = "BIG" And TutorStatus = "Y" Then
                    PkItemTrn += 1
                End If
                ' Text1ReShow is reached only after a record has been added.
                Call Text1ReShow()
            End If
        End If
    End Sub
#End Region
End Class
