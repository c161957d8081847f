' PiItemFind looks up one line item of the order PINO in the shared recordset Rs5, keyed either by
' the number in Text21 or by the text in Text24. It fills the packing fields Text10–Text15 from
' that record and passes control to PiodrItemInput with InputTrn set to "1" or "2". The recordset
' is reopened through CallPiFileOnly only when the order number or directory differs from the
' cached OPINO and OPIDIR. A lookup first records the candidate's ITMREC in RECN and checks the
' next index entry for a duplicate key, giving a CHK code. Only a unique hit is re-sought by
' ITMREC and used to fill the form.
Imports ADODB
Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

    Sub PiItemFind()
        ' Both branches set DEPTDIR to OPIDIR; only DEPTCODE differs, fixed at "1" for NET1 and
        ' taken from DptChoose otherwise.
        If NETORSIN = "NET1" Then
            DEPTDIR = OPIDIR
            DEPTCODE = "1"
        Else
            DEPTDIR = OPIDIR
            DEPTCODE = DptChoose
        End If
        ' OPINO and OPIDIR cache the order and directory that Rs5 was opened for, so repeated
        ' lookups in the same order reuse the open recordset.
        If OPINO <> PINO Or DEPTDIR <> OPIDIR Then

            Rs5.Close()
            ' Conn5 is closed here only when GoVer is neither LOCAL nor AZURE; in those two modes
            ' the connection stays open and only Rs5 is reopened.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn5.Close()
            ' The cache is updated before CallPiFileOnly runs, so the next call with the same PINO
            ' skips the reopen.
            OPIDIR = DEPTDIR
            OPINO = PINO
            CallPiFileOnly()
        End If
        ' EOF and BOF both true means the recordset has no rows at all, so the user is sent back
        ' to item input with InputTrn "1".
        If Rs5.EOF = True And Rs5.BOF = True Then
            MsgBox("訂單 " & PINO & " 沒有任何一筆資料 !!")
            InputTrn = "1"
            PiodrItemInput()
            Exit Sub
        End If
        ' CHK starts as NOHAVE and stays so unless a Seek lands on a record. A non-blank Text21
        ' takes priority over Text24.
        CHK = "NOHAVE"
        If Trim(Text21.Text) <> "" Then
            ' Requery refreshes Rs5 before Seek. The Index property must be set before Seek, and
            ' ItmOrCsRec picks whether the number is matched against CSREC or ITMREC. CDbl raises
            ' an error if Text21 is not numeric.
            Rs5.Requery()
            If ItmOrCsRec = "CSREC" Then
                Rs5.Index = "CSREC"
            Else
                Rs5.Index = "ITMREC"
            End If
            ' adSeekFirstEQ lands on the first record whose key equals the value; with no match
            ' Rs5 is at EOF and CHK remains NOHAVE.
            Rs5.Seek(CDbl(Text21.Text), SeekEnum.adSeekFirstEQ)
            If Rs5.EOF = False Then
                If ItmOrCsRec = "CSREC" Then
                    ' RECN always takes the ITMREC value, even when the search used the CSREC
                    ' index, so the later re-seek by ITMREC finds this same row.
                    RECN = Rs5.Fields("ITMREC").Value
                    ' Duplicate check: step to the next entry in index order and compare its key.
                    ' For CSREC keys 5,5,7 and input 5 the next key is 5, giving CSTWO; for keys
                    ' 5,7 it is 7, giving CSHAVE. MovePrevious then returns to the first match.
                    Rs5.MoveNext()
                    If Rs5.EOF = False Then
                        If Rs5.Fields("CSREC").Value = CDbl(Text21.Text) Then
                            CHK = "CSTWO"
                        Else
                            CHK = "CSHAVE"
                        End If
                        Rs5.MovePrevious()
                    Else
                        ' The match was the last index entry, so no second record can share its
                        ' key.
                        CHK = "CSHAVE"
                    End If
                Else
                    ' The ITMREC path repeats the same next-record comparison, producing RCTWO for
                    ' a repeated ITMREC and RCHAVE for a unique one.
                    RECN = Rs5.Fields("ITMREC").Value
                    Rs5.MoveNext()
                    If Rs5.EOF = False Then
                        If Rs5.Fields("ITMREC").Value = CDbl(Text21.Text) Then
                            CHK = "RCTWO"
                        Else
                            CHK = "RCHAVE"
                        End If
                        Rs5.MovePrevious()
                    Else
                        CHK = "RCHAVE"
                    End If
                End If
            End If
        ElseIf Trim(Text24.Text) <> "" Then
            ' Part-number path: Seek on the NBR index with the trimmed text, then the same
            ' duplicate test, giving PNTWO or PNHAVE.
            Rs5.Requery()
            Rs5.Index = "NBR"
            Rs5.Seek(Trim(Text24.Text), SeekEnum.adSeekFirstEQ)
            If Rs5.EOF = False Then
                RECN = Rs5.Fields("ITMREC").Value
                Rs5.MoveNext()
                If Rs5.EOF = False Then
                    If Rs5.Fields("NBR").Value = Trim(Text24.Text) Then
                        CHK = "PNTWO"
                    Else
                        CHK = "PNHAVE"
                    End If
                    Rs5.MovePrevious()
                Else
                    CHK = "PNHAVE"
                End If
            End If
        Else
            CHK = "NOHAVE"
        End If
        ' A duplicate key stops the lookup. A message is shown and PiodrItemInput is called
        ' without changing InputTrn, so the form is not filled.
        If CHK = "RCTWO" Or CHK = "CSTWO" Or CHK = "PNTWO" Or CHK = "ONTWO" Or CHK = "CNTWO" Or CHK = "FNTWO" Then
            If CHK = "RCTWO" Or CHK = "CSTWO" Then
                If CHK = "RCTWO" Then
                    MsgBox("此訂單有兩筆以上的資料訂單筆號相同, 裝箱單作業必須停止 !! 請連絡程式設計人 !!!")
                End If
                If CHK = "CSTWO" Then
                    MsgBox("此訂單有兩筆以上的資料客戶原始序號相同, 一定要輸入P/I的第幾筆才能正確找到 !!!")
                End If
                PiodrItemInput()
            Else
                MsgBox("此訂單有兩筆以上的資料原廠編號....相同, 一定要輸入第幾筆才能正確找到 !!!")
                PiodrItemInput()
            End If
        ElseIf CHK <> "NOHAVE" Then
            ' A unique hit is re-sought by ITMREC using RECN, so the cursor sits on the exact row
            ' whichever index found it.
            InputTrn = "2"
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(CDbl(RECN), SeekEnum.adSeekFirstEQ)
            If Rs5.EOF = True Then
                MsgBox("訂單 " & PINO & " 中沒有這筆資料 !!")
                InputTrn = "1"
                PiodrItemInput()
            Else
                ' Text21 is overwritten with the ITMREC value, even when the user typed a CSREC
                ' value.
                Text21.Text = RECN
                Dim Index As Integer
                ' Every null field is replaced and written back with Update: adVarWChar fields get
                ' "" and every other type gets 0. This changes the stored record and lets the sums
                ' and text assignments below run without DBNull values.
                For Index = 0 To Rs5.Fields.Count - 1
                    If IsDBNull(Rs5.Fields(Index).Value) = True Then
                        If Rs5.Fields(Index).Type = DataTypeEnum.adVarWChar Then
                            Rs5.Fields(Index).Value = ""
                        Else
                            Rs5.Fields(Index).Value = 0
                        End If
                        Rs5.Update()
                    End If
                Next
                Text24.Text = Rs5.Fields("NBR").Value
                Text25.Text = Rs5.Fields("QTY").Value
                ' Text26 is the sum of BQ01–BQ10, and Text27 is QTY minus that sum. For example,
                ' QTY 100 with BQ01 30, BQ02 20 and the rest 0 gives Text26 50 and Text27 50.
                Text26.Text = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
                Text27.Text = Rs5.Fields("QTY").Value - (Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value)
                ' MainItemMea records the record's CFTCBM setting ("2" or otherwise "1"). Together
                ' with FRTCAC it picks how PACK is shown below.
                If Trim(Rs5.Fields("CFTCBM").Value) = "2" Then
                    MainItemMea = "2"
                Else
                    MainItemMea = "1"
                End If
                ' Both the package count in Text22 and the quantity in Text23 are numeric. Para2
                ' "IN" numbers packages after InsertAfterPkno; any other value numbers them after
                ' LASTPKG.
                If Trim(Text22.Text) <> "" And Trim(Text23.Text) <> "" And IsNumeric(Text22.Text) And IsNumeric(Text23.Text) = True Then
                    If Para2 = "IN" Then
                        ' Text22 is compared as a number through implicit conversion. A count of 1
                        ' gives a single package number in Text10 with Text11 blank and OptItem0
                        ' selected.
                        If Text22.Text = 1 Then
                            Text10.Text = InsertAfterPkno + 1
                            Text11.Text = ""
                            Text12.Text = CDbl(Text23.Text)
                            ' NW, GW and PACK are copied only when the entered quantity equals the
                            ' record's QNTY field; otherwise the three fields are left blank.
                            If CDbl(Text23.Text) = Rs5.Fields("QNTY").Value Then
                                Text13.Text = Rs5.Fields("NW").Value
                                Text14.Text = Rs5.Fields("GW").Value
                                ' PACK is shown unchanged when FRTCAC and MainItemMea are both "2"
                                ' or both not "2". With FRTCAC "2" and MainItemMea "1" it is
                                ' divided by 35.315 to four decimals (70.63 gives "2"). With
                                ' FRTCAC not "2" and MainItemMea "2" it is multiplied by 35.315 to
                                ' two decimals (2 gives "70.63").
                                If FRTCAC = "2" Then
                                    If MainItemMea = "2" Then
                                        Text15.Text = Rs5.Fields("PACK").Value
                                    Else
                                        Text15.Text = Format(Rs5.Fields("PACK").Value / 35.315, "#0.####")
                                    End If
                                Else
                                    If MainItemMea = "2" Then
                                        Text15.Text = Format(Rs5.Fields("PACK").Value * 35.315, "#0.##")
                                    Else
                                        Text15.Text = Rs5.Fields("PACK").Value
                                    End If
                                End If
                            Else
                                Text13.Text = ""
                                Text14.Text = ""
                                Text15.Text = ""
                            End If
                            OptItem0.Checked = True
                        ElseIf Text22.Text > 1 Then
                            Text10.Text = InsertAfterPkno + 1
                            Text11.Text = InsertAfterPkno + CDbl(Text22.Text)
                            Text12.Text = CDbl(Text23.Text)
                            If CDbl(Text23.Text) = Rs5.Fields("QNTY").Value Then
                                Text13.Text = Rs5.Fields("NW").Value
                                Text14.Text = Rs5.Fields("GW").Value
                                If FRTCAC = "2" Then
                                    If MainItemMea = "2" Then
                                        Text15.Text = Rs5.Fields("PACK").Value
                                    Else
                                        Text15.Text = Format(Rs5.Fields("PACK").Value / 35.315, "#0.####")
                                    End If
                                Else
                                    If MainItemMea = "2" Then
                                        Text15.Text = Format(Rs5.Fields("PACK").Value * 35.315, "#0.##")
                                    Else
                                        Text15.Text = Rs5.Fields("PACK").Value
                                    End If
                                End If
                            Else
                                Text13.Text = ""
                                Text14.Text = ""
                                Text15.Text = ""
                            End If
                            OptItem4.Checked = True
                        Else
                            Text10.Text = ""
                            Text11.Text = ""
                            Text12.Text = ""
                            Text13.Text = ""
                            Text14.Text = ""
                            Text15.Text = ""
                            OptItem4.Checked = True
                        End If
                    Else
                        ' The non-insert path mirrors the insert path above, with LASTPKG as the
                        ' base number.
                        If Text22.Text = 1 Then
                            Text10.Text = LASTPKG + 1
                            Text11.Text = ""
                            Text12.Text = CDbl(Text23.Text)
                            If CDbl(Text23.Text) = Rs5.Fields("QNTY").Value Then
                                Text13.Text = Rs5.Fields("NW").Value
                                Text14.Text = Rs5.Fields("GW").Value
                                If FRTCAC = "2" Then
                                    If MainItemMea = "2" Then
                                        Text15.Text = Rs5.Fields("PACK").Value
                                    Else
                                        Text15.Text = Format(Rs5.Fields("PACK").Value / 35.315, "#0.####")
                                    End If
                                Else
                                    If MainItemMea = "2" Then
                                        Text15.Text = Format(Rs5.Fields("PACK").Value * 35.315, "#0.##")
                                    Else
                                        Text15.Text = Rs5.Fields("PACK").Value
                                    End If
                                End If
                            Else
                                Text13.Text = ""
                                Text14.Text = ""
                                Text15.Text = ""
                            End If
                            OptItem0.Checked = True
                        ElseIf Text22.Text > 1 Then
                            Text10.Text = LASTPKG + 1
                            Text11.Text = LASTPKG + CDbl(Text22.Text)
                            Text12.Text = CDbl(Text23.Text)
                            If CDbl(Text23.Text) = Rs5.Fields("QNTY").Value Then
                                Text13.Text = Rs5.Fields("NW").Value
                                Text14.Text = Rs5.Fields("GW").Value
                                If FRTCAC = "2" Then
                                    If MainItemMea = "2" Then
                                        Text15.Text = Rs5.Fields("PACK").Value
                                    Else
                                        Text15.Text = Format(Rs5.Fields("PACK").Value / 35.315, "#0.####")
                                    End If
                                Else
                                    If MainItemMea = "2" Then
                                        Text15.Text = Format(Rs5.Fields("PACK").Value * 35.315, "#0.##")
                                    Else
                                        Text15.Text = Rs5.Fields("PACK").Value
                                    End If
                                End If
                            Else
                                Text13.Text = ""
                                Text14.Text = ""
                                Text15.Text = ""
                            End If
                            OptItem4.Checked = True
                        Else
                            Text10.Text = ""
                            Text11.Text = ""
                            Text12.Text = ""
                            Text13.Text = ""
                            Text14.Text = ""
                            Text15.Text = ""
                            OptItem4.Checked = True
                        End If
                    End If
                Else
                    ' Here Text23 is blank or non-numeric but Text22 holds a number. StartPkg
                    ' holds the same base choice as above. NW, GW and PACK are copied without the
                    ' QNTY comparison, and Text12 takes Text23's raw text.
                    If Trim(Text22.Text) <> "" And IsNumeric(Text22.Text) = True Then
                        Dim StartPkg As Double
                        If Para2 = "IN" Then StartPkg = InsertAfterPkno Else StartPkg = LASTPKG
                        If Text22.Text > 1 Then
                            Text10.Text = StartPkg + 1
                            Text11.Text = StartPkg + CDbl(Text22.Text)
                            Text12.Text = Text23.Text
                            Text13.Text = Rs5.Fields("NW").Value
                            Text14.Text = Rs5.Fields("GW").Value
                            If FRTCAC = "2" Then
                                If MainItemMea = "2" Then
                                    Text15.Text = Rs5.Fields("PACK").Value
                                Else
                                    Text15.Text = Format(Rs5.Fields("PACK").Value / 35.315, "#0.####")
                                End If
                            Else
                                If MainItemMea = "2" Then
                                    Text15.Text = Format(Rs5.Fields("PACK").Value * 35.315, "#0.##")
                                Else
                                    Text15.Text = Rs5.Fields("PACK").Value
                                End If
                            End If
                            OptItem4.Checked = True
                        Else
                            If Text22.Text = 1 Then
                                Text10.Text = StartPkg + 1
                                Text11.Text = ""
                                Text12.Text = Text23.Text
                                Text13.Text = Rs5.Fields("NW").Value
                                Text14.Text = Rs5.Fields("GW").Value
                                If FRTCAC = "2" Then
                                    If MainItemMea = "2" Then
                                        Text15.Text = Rs5.Fields("PACK").Value
                                    Else
                                        Text15.Text = Format(Rs5.Fields("PACK").Value / 35.315, "#0.####")
                                    End If
                                Else
                                    If MainItemMea = "2" Then
                                        Text15.Text = Format(Rs5.Fields("PACK").Value * 35.315, "#0.##")
                                    Else
                                        Text15.Text = Rs5.Fields("PACK").Value
                                    End If
                                End If
                                OptItem0.Checked = True
                            Else
                                ' A count below 1 blanks the package numbers and weights but still
                                ' copies Text23 into Text12.
                                Text10.Text = ""
                                Text11.Text = ""
                                Text12.Text = Text23.Text
                                Text13.Text = ""
                                Text14.Text = ""
                                Text15.Text = ""
                                OptItem4.Checked = True
                            End If
                        End If
                    Else
                        ' When there is no usable count, only the weights and PACK are filled. The
                        ' package range and quantity are blank, and OptItem4 is selected.
                        Text13.Text = Rs5.Fields("NW").Value
                        Text14.Text = Rs5.Fields("GW").Value
                        If FRTCAC = "2" Then
                            If MainItemMea = "2" Then
                                Text15.Text = Rs5.Fields("PACK").Value
                            Else
                                Text15.Text = Format(Rs5.Fields("PACK").Value / 35.315, "#0.####")
                            End If
                        Else
                            If MainItemMea = "2" Then
                                Text15.Text = Format(Rs5.Fields("PACK").Value * 35.315, "#0.##")
                            Else
                                Text15.Text = Rs5.Fields("PACK").Value
                            End If
                        End If
                        Text10.Text = ""
                        Text11.Text = ""
                        Text12.Text = ""
                        OptItem4.Checked = True
                    End If
                End If
                ' For CaseType ELLEVAN, weights and volume are always cleared, whichever branch
                ' filled them.
                If CaseType = "ELLEVAN" Then
                    Text13.Text = ""
                    Text14.Text = ""
                    Text15.Text = ""
                End If
                If Rs5.Fields("PK01").Value = PKNO Then

                Else
                    If Rs5.Fields("PK02").Value = PKNO Then

                    Else
                        If Rs5.Fields("PK03").Value = PKNO Then

                        Else
                            If Rs5.Fields("PK04").Value = PKNO Then

                            Else
                                If Rs5.Fields("PK05").Value = PKNO Then

                                Else
                                    If Rs5.Fields("PK06").Value = PKNO Then

                                    Else
                                        If Rs5.Fields("PK07").Value = PKNO Then

                                        Else
                                            If Rs5.Fields("PK08").Value = PKNO Then

                                            Else
                                                If Rs5.Fields("PK09").Value = PKNO Then

                                                Else
                                                    If Rs5.Fields("PK10").Value = PKNO Then

                                                    Else

                                                    End If
                                                End If
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
                If FRTCAC = "2" Then
                    If MainItemMea = "2" Then

                    Else

                    End If
                Else
                    If MainItemMea = "2" Then

                    Else

                    End If
                End If
                If FRTCAC = "2" Then

                Else

                End If
                ' The filled form goes back to item input in mode "2", and the cursor is placed on
                ' the first package number field.
                InputTrn = "2"
                PiodrItemInput()
                Text10.Focus()
            End If
        Else
            ' Reached when no lookup text was entered or the Seek found no match, so the user
            ' re-enters input in mode "1".
            MsgBox("訂單 " & PINO & " 中沒有這筆資料 !!")
            InputTrn = "1"
            PiodrItemInput()
        End If
    End Sub
End Class
