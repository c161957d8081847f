' Looks up one line item of the current order and fills the packing entry boxes from it.
' PiItemFind first makes sure Rs5 holds the order in PINO, reopening it through CallPiFileOnly
' when the cached order number has changed. It then seeks the item by the first non-blank search
' box, Text21 through Text25, each tied to its own Rs5 index. An empty order or a miss sets
' InputTrn to "1" and returns to PiodrItemInput, and a duplicated key also returns there after a
' warning. A single match repositions Rs5 by record number, fills the item and quantity boxes, and
' prepares package range, quantity, weight and volume defaults in the form-level state it shares
' with other members (CHK, RECN, CSRECNO, InputTrn, T1, MainItemMea, OPINO, OPIDIR).
Imports ADODB
Partial Public Class PkStmOneScreen2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rs5 must be opened so that ADO Index and Seek work on it, since every lookup below sets an
    ''' index by name and seeks on it.
    ''' </summary>
    Public Sub PiItemFind()
        ' DEPTDIR ends up equal to OPIDIR on both branches; only DEPTCODE differs, fixed to "1"
        ' for NET1 and taken from DptChoose otherwise.
        If NETORSIN = "NET1" Then
            DEPTDIR = OPIDIR
            DEPTCODE = "1"
        Else
            DEPTDIR = OPIDIR
            DEPTCODE = DptChoose
        End If
        ' OPINO and OPIDIR remember which order Rs5 was opened for, so the recordset is reopened
        ' only when that changes. Conn5 is kept open for the LOCAL and AZURE settings and closed
        ' for any other GoVer.
        If OPINO <> PINO Or DEPTDIR <> OPIDIR Then
            Rs5.Close()
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn5.Close()
            OPIDIR = DEPTDIR
            OPINO = PINO
            ' OPINO and OPIDIR are updated before CallPiFileOnly runs. The code below reads Rs5
            ' straight after, so Rs5 must be open again when this call returns.
            CallPiFileOnly()
        End If

        ' EOF and BOF are both true only when the recordset has no rows at all, so the order has
        ' no items to pack.
        If Rs5.EOF And Rs5.BOF Then
            MsgBox("訂單 " & PINO & " 沒有任何一筆資料 !!")
            InputTrn = "1"
            PiodrItemInput()
            Return
        End If
        ' The search boxes are tried in a fixed priority: record number (Text21), NBR (Text22),
        ' OURNBR (Text23), PINBR (Text24), FCTYNBR (Text25). Only the first non-blank one is used
        ' and the rest are ignored.
        If Trim(Text21.Text) <> "" Then
            ' Requery reloads the rows before the seek, so items written since the recordset was
            ' opened are found too.
            Rs5.Requery()
            ' Text21 holds either the CSREC or the ITMREC number, depending on ItmOrCsRec. The
            ' same switch decides which field the duplicate test and the later re-seek use.
            If ItmOrCsRec = "CSREC" Then
                Rs5.Index = "CSREC"
            Else
                Rs5.Index = "ITMREC"
            End If
            ' Seek lands on the first row whose key equals the value. When nothing matches, Rs5 is
            ' left at EOF and CHK is not assigned in this block.
            Rs5.Seek(CDbl(Text21.Text))
            If Not Rs5.EOF Then
                If ItmOrCsRec = "CSREC" Then
                    CSRECNO = Rs5.Fields("CSREC").Value
                    RECN = Rs5.Fields("ITMREC").Value
                    ' Because rows are in index order, an equal key on the next row means the key
                    ' is not unique. Example: CSREC values 5, 5, 6 with Text21 = 5 give CSTWO,
                    ' while 5, 6 give CSHAVE. MovePrevious puts the cursor back on the matched
                    ' row.
                    Rs5.MoveNext()
                    If Not Rs5.EOF Then
                        If Rs5.Fields("CSREC").Value = (CDbl(Text21.Text)) Then
                            CHK = "CSTWO"
                        Else
                            CHK = "CSHAVE"
                        End If
                        Rs5.MovePrevious()
                    Else
                        CHK = "CSHAVE"
                    End If
                Else
                    ' The same peek-ahead test runs on the ITMREC index, yielding RCTWO for a
                    ' repeated item record number and RCHAVE otherwise.
                    RECN = Rs5.Fields("ITMREC").Value
                    CSRECNO = Rs5.Fields("CSREC").Value
                    Rs5.MoveNext()
                    If Not Rs5.EOF Then
                        If Rs5.Fields("ITMREC").Value = (CDbl(Text21.Text)) Then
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
        Else
            If Trim(Text22.Text) <> "" Then
                Rs5.Requery()
                Rs5.Index = "NBR"

                ' NBR is trimmed both for the seek and for the neighbour comparison.
                Rs5.Seek(Trim(Text22.Text))
                If Not Rs5.EOF Then
                    RECN = Rs5.Fields("ITMREC").Value
                    CSRECNO = Rs5.Fields("CSREC").Value
                    Rs5.MoveNext()
                    If Not Rs5.EOF Then
                        If Rs5.Fields("NBR").Value = Trim(Text22.Text) Then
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
                If Trim(Text23.Text) <> "" Then
                    Rs5.Requery()
                    Rs5.Index = "OURNBR"
                    ' The Text23 value is used as typed, without Trim, for both the seek and the
                    ' comparison. Text24 and Text25 below are handled the same way.
                    Rs5.Seek(Text23.Text)
                    If Not Rs5.EOF Then
                        RECN = Rs5.Fields("ITMREC").Value
                        CSRECNO = Rs5.Fields("CSREC").Value
                        Rs5.MoveNext()
                        If Not Rs5.EOF Then
                            If Rs5.Fields("OURNBR").Value = (Text23.Text) Then
                                CHK = "ONTWO"
                            Else
                                CHK = "ONHAVE"
                            End If
                            Rs5.MovePrevious()
                        Else
                            CHK = "ONHAVE"
                        End If
                    End If
                Else
                    If Trim(Text24.Text) <> "" Then
                        Rs5.Requery()
                        Rs5.Index = "PINBR"
                        Rs5.Seek(Text24.Text)
                        ' Every successful branch captures both RECN (ITMREC) and CSRECNO (CSREC)
                        ' from the matched row. The later re-seek needs one of them, whichever key
                        ' was searched.
                        If Not Rs5.EOF Then
                            RECN = Rs5.Fields("ITMREC").Value
                            CSRECNO = Rs5.Fields("CSREC").Value
                            Rs5.MoveNext()
                            If Not Rs5.EOF Then
                                If Rs5.Fields("PINBR").Value = (Text24.Text) Then
                                    CHK = "CNTWO"
                                Else
                                    CHK = "CNHAVE"
                                End If
                                Rs5.MovePrevious()
                            Else
                                CHK = "CNHAVE"
                            End If
                        End If
                    Else
                        If Trim(Text25.Text) <> "" Then
                            Rs5.Requery()
                            Rs5.Index = "FCTYNBR"
                            Rs5.Seek(Text25.Text)
                            If Not Rs5.EOF Then
                                RECN = Rs5.Fields("ITMREC").Value
                                CSRECNO = Rs5.Fields("CSREC").Value
                                Rs5.MoveNext()
                                If Not Rs5.EOF Then
                                    If Rs5.Fields("FCTYNBR").Value = (Text25.Text) Then
                                        CHK = "FNTWO"
                                    Else
                                        CHK = "FNHAVE"
                                    End If
                                    Rs5.MovePrevious()
                                Else
                                    CHK = "FNHAVE"
                                End If
                            End If
                        Else
                            ' All five search boxes are blank, so there is nothing to look up.
                            CHK = "NOHAVE"
                        End If
                    End If
                End If
            End If
        End If
        ' A key that appears on two or more rows cannot identify a single item. The user is warned
        ' and sent back to PiodrItemInput, with InputTrn left unchanged.
        If CHK = "RCTWO" Or CHK = "CSTWO" Or CHK = "PNTWO" Or CHK = "ONTWO" Or CHK = "CNTWO" Or CHK = "FNTWO" Then
            If CHK = "RCTWO" Or CHK = "CSTWO" Then
                ' The RCTWO message says packing has to stop because item record numbers should
                ' not repeat. The CSTWO message asks for the P/I line number instead.
                If CHK = "RCTWO" Then MsgBox("此訂單有兩筆以上的資料訂單筆號相同, 裝箱單作業必須停止 !! 請連絡程式設計人 !!!")
                If CHK = "CSTWO" Then MsgBox("此訂單有兩筆以上的資料客戶原始序號相同, 一定要輸入P/I的第幾筆才能正確找到 !!!")
                PiodrItemInput()
            End If
            If CHK = "PNTWO" Then
                MsgBox("此訂單有兩筆以上的資料原廠編號....相同, 一定要輸入第幾筆才能正確找到 !!!")
                PiodrItemInput()
            End If
            If CHK = "ONTWO" Then
                MsgBox("此訂單有兩筆以上的公司編號....相同, 一定要輸入第幾筆才能正確找到 !!!")
                PiodrItemInput()
            End If
            If CHK = "CNTWO" Then
                MsgBox("此訂單有兩筆以上的資料客戶編號....相同, 一定要輸入第幾筆才能正確找到 !!!")
                PiodrItemInput()
            End If
            If CHK = "FNTWO" Then
                MsgBox("此訂單有兩筆以上的資料工廠編號....相同, 一定要輸入第幾筆才能正確找到 !!!")
                PiodrItemInput()
            End If
        Else
            ' From here on, the item was found exactly once by some key.
            If CHK <> "NOHAVE" Then
                InputTrn = "2"
                Rs5.Requery()
                ' The row is found again by its record number, whichever key located it. Example:
                ' a hit on NBR with RECN = 12 and ItmOrCsRec not "CSREC" seeks ITMREC 12.
                If ItmOrCsRec = "CSREC" Then
                    Rs5.Index = "CSREC"
                    Rs5.Seek(CDbl(CSRECNO))
                Else
                    Rs5.Index = "ITMREC"
                    Rs5.Seek(CDbl(RECN))
                End If
                ' The re-seek can still miss, for example if the row changed after the Requery
                ' above. That case is treated like a failed lookup.
                If Rs5.EOF Then
                    MsgBox("訂單 " & PINO & " 中沒有這筆資料 !!")
                    InputTrn = "1"
                    PiodrItemInput()
                Else
                    ' Text21 is rewritten with the record number so the box shows which row was
                    ' chosen, even when another box was used to search.
                    If ItmOrCsRec = "CSREC" Then
                        Text21.Text = CSRECNO
                    Else
                        Text21.Text = RECN
                    End If
                    Dim BTic As Integer
                    ' Null fields in the current row are overwritten in the database: adVarWChar
                    ' columns become an empty string and every other type becomes 0. The
                    ' assignments and sums below then never receive DBNull.
                    For BTic = 0 To Rs5.Fields.Count - 1
                        If IsDBNull(Rs5.Fields(BTic).Value) Then
                            If Rs5.Fields(BTic).Type = DataTypeEnum.adVarWChar Then
                                Rs5.Fields(BTic).Value = ""
                            Else
                                Rs5.Fields(BTic).Value = 0
                            End If
                            ' Update is issued after each replaced field, so the row is saved once
                            ' per null column found.
                            Rs5.Update()
                        End If
                    Next
                    Text22.Text = Rs5.Fields("NBR").Value
                    Text23.Text = Rs5.Fields("OURNBR").Value
                    Text24.Text = Rs5.Fields("PINBR").Value
                    Text25.Text = Rs5.Fields("FCTYNBR").Value
                    ' Text28 shows QTY, Text29 shows the sum of BQ01 to BQ10, and Text210 shows
                    ' QTY minus that sum. Example: QTY 100, BQ01 30, BQ02 20 and the rest 0 give
                    ' 50 and 50.
                    Text28.Text = Rs5.Fields("QTY").Value
                    Text29.Text = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
                    Text210.Text = Rs5.Fields("QTY").Value - (Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value)
                    '要先判斷計量單位才能再判斷重量是計算總或單 0830
                    If Trim(Rs5.Fields("CFTCBM").Value) = "2" Then
                        MainItemMea = "2"
                    Else
                        MainItemMea = "1"
                    End If
                    ' When RdBtnInput1 is selected, no defaults are prefilled. Text10 to Text15
                    ' are cleared, Text10 is highlighted and focused, and InputTrn stays "2" from
                    ' above.
                    If RdBtnInput1.Checked = True Then
                        Text10.BackColor = Color.Aqua
                        Text10.Text = ""
                        Text11.Text = ""
                        Text12.Text = ""
                        Text13.Text = ""
                        Text14.Text = ""
                        Text15.Text = ""
                        T1 = 1
                        Text10.Focus()
                        Return
                    End If
                    ' Both Text26 (number of packages) and Text27 must be numeric for this branch.
                    ' Para2 = "IN" numbers the packages after InsertAfterPkno, and otherwise after
                    ' LASTPKG.
                    If Trim(Text26.Text) <> "" And Trim(Text27.Text) <> "" And IsNumeric(Text26.Text) = True And IsNumeric(Text27.Text) = True Then
                        If Para2 = "IN" Then
                            If CDbl(Text26.Text) = 1 Then
                                ' A single package gets only a start number. Example:
                                ' InsertAfterPkno 20 puts 21 in Text10 and leaves Text11 empty.
                                Text10.Text = InsertAfterPkno + 1
                                Text11.Text = ""
                                Text12.Text = CDbl(Text27.Text)
                                ' Weights and volume are prefilled only when the entered quantity
                                ' equals the row's QNTY field, which is a different field from the
                                ' QTY shown in Text28. Otherwise they are cleared for manual
                                ' entry.
                                If CDbl(Text27.Text) = Rs5.Fields("QNTY").Value Then
                                    Text13.Text = Rs5.Fields("NW").Value
                                    Text14.Text = Rs5.Fields("GW").Value
                                    ' Volume is shown in the unit chosen by FRTCAC, converted at
                                    ' 35.315 cubic feet per cubic metre when MainItemMea differs.
                                    ' Example: FRTCAC "2", MainItemMea "1", PACK 70.63 shows "2".
                                    ' FRTCAC not "2", MainItemMea "2", PACK 2 shows "70.63".
                                    If FRTCAC = "2" Then
                                        If MainItemMea = "2" Then
                                            Text15.Text = Rs5.Fields("PACK").Value
                                        Else
                                            '依計量單位來改顯示的體積, 如果不是主計量=2 是呎  那就要呎轉米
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
                                ' OptItem0 marks the single-package form of the entry, and
                                ' OptItem4 is used for ranges and blank entries.
                                OptItem0.Checked = True
                            Else
                                If CDbl(Text26.Text) > 1 Then
                                    Text10.Text = InsertAfterPkno + 1
                                    ' A range runs from base+1 to base+count. Example: Text26 = 5
                                    ' after InsertAfterPkno 20 fills 21 and 25.
                                    Text11.Text = InsertAfterPkno + CDbl(Text26.Text)
                                    Text12.Text = CDbl(Text27.Text)
                                    If CDbl(Text27.Text) = Rs5.Fields("QNTY").Value Then
                                        Text13.Text = Rs5.Fields("NW").Value
                                        Text14.Text = Rs5.Fields("GW").Value
                                        If FRTCAC = "2" Then
                                            If MainItemMea = "2" Then
                                                Text15.Text = Rs5.Fields("PACK").Value
                                            Else
                                                '依計量單位來改顯示的體積, 如果不是主計量=2 是呎  那就要呎轉米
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
                                    ' A package count of zero or less clears every entry box but
                                    ' still selects OptItem4.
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
                            ' Same rules as the Para2 = "IN" branch, but numbered after LASTPKG.
                            If CDbl(Text26.Text) = 1 Then
                                Text10.Text = LASTPKG + 1
                                Text11.Text = ""
                                Text12.Text = CDbl(Text27.Text)
                                If CDbl(Text27.Text) = Rs5.Fields("QNTY").Value Then
                                    Text13.Text = Rs5.Fields("NW").Value
                                    Text14.Text = Rs5.Fields("GW").Value
                                    If FRTCAC = "2" Then
                                        If MainItemMea = "2" Then
                                            Text15.Text = Rs5.Fields("PACK").Value
                                        Else
                                            '依計量單位來改顯示的體積, 如果不是主計量=2 是呎  那就要呎轉米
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
                            Else
                                If CDbl(Text26.Text) > 1 Then
                                    Text10.Text = LASTPKG + 1
                                    ' Example: LASTPKG 40 and Text26 = 3 give the range 41 to 43.
                                    Text11.Text = LASTPKG + CDbl(Text26.Text)
                                    Text12.Text = CDbl(Text27.Text)
                                    If CDbl(Text27.Text) = Rs5.Fields("QNTY").Value Then
                                        Text13.Text = Rs5.Fields("NW").Value
                                        Text14.Text = Rs5.Fields("GW").Value
                                        If FRTCAC = "2" Then
                                            If MainItemMea = "2" Then
                                                Text15.Text = Rs5.Fields("PACK").Value
                                            Else
                                                '依計量單位來改顯示的體積, 如果不是主計量=2 是呎  那就要呎轉米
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
                        End If
                    Else
                        ' Text27 is blank or not numeric here, so the quantity is copied as plain
                        ' text. Weights and volume are always prefilled with no QNTY comparison,
                        ' and numbering always follows LASTPKG, whatever Para2 holds.
                        If Trim(Text26.Text) <> "" And IsNumeric(Text26.Text) = True Then
                            If CDbl(Text26.Text) > 1 Then
                                Text10.Text = LASTPKG + 1
                                Text11.Text = LASTPKG + CDbl(Text26.Text)
                                Text12.Text = Text27.Text
                                Text13.Text = Rs5.Fields("NW").Value
                                Text14.Text = Rs5.Fields("GW").Value
                                If FRTCAC = "2" Then
                                    If MainItemMea = "2" Then
                                        Text15.Text = Rs5.Fields("PACK").Value
                                    Else
                                        '依計量單位來改顯示的體積, 如果不是主計量=2 是呎  那就要呎轉米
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
                                If CDbl(Text26.Text) = 1 Then
                                    Text10.Text = LASTPKG + 1
                                    Text11.Text = ""
                                    Text12.Text = Text27.Text
                                    Text13.Text = Rs5.Fields("NW").Value
                                    Text14.Text = Rs5.Fields("GW").Value
                                    If FRTCAC = "2" Then
                                        If MainItemMea = "2" Then
                                            Text15.Text = Rs5.Fields("PACK").Value
                                        Else
                                            '依計量單位來改顯示的體積, 如果不是主計量=2 是呎  那就要呎轉米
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
                                    ' A count below 1 keeps only the quantity text and clears the
                                    ' rest.
                                    Text10.Text = ""
                                    Text11.Text = ""
                                    Text12.Text = Text27.Text
                                    Text13.Text = ""
                                    Text14.Text = ""
                                    Text15.Text = ""
                                    OptItem4.Checked = True
                                End If
                            End If
                        Else
                            ' Without a usable package count, only weights and volume are
                            ' prefilled. The package numbers and quantity are left blank.
                            Text13.Text = Rs5.Fields("NW").Value
                            Text14.Text = Rs5.Fields("GW").Value
                            If FRTCAC = "2" Then
                                If MainItemMea = "2" Then
                                    Text15.Text = Rs5.Fields("PACK").Value
                                Else
                                    '依計量單位來改顯示的體積, 如果不是主計量=2 是呎  那就要呎轉米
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

                    ' For the ELLEVAN case type, weights and volume are always blanked,
                    ' overriding any prefill made above.
                    If ProSinMdl01.CaseType = "ELLEVAN" Then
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
                    ' InputTrn "2" and T1 = 1 are set on this exit as on the RdBtnInput1 exit,
                    ' leaving the form in entry mode on Text10.
                    InputTrn = "2"
                    T1 = 1
                    Text10.Focus()
                    Return
                End If
            Else
                ' CHK = "NOHAVE" reaches here when all five search boxes are blank. The user is
                ' told the item is not in the order and returned to item input with InputTrn "1".
                MsgBox("訂單 " & PINO & " 中沒有這筆資料 !!")
                InputTrn = "1"
                PiodrItemInput()
            End If
        End If
    End Sub
End Class
