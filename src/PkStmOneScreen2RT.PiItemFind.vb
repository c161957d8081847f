' Looks up one row of a P/I order held in the Rs5 recordset, using whichever search box on the
' form is filled, and loads that row onto the packing screen. PiItemFind reopens the order data
' only when the P/I number in Text20 has changed. It then seeks on the ITMREC, CSREC, NBR, OURNBR,
' PINBR or FCTYNBR index and looks at the next row to detect duplicate keys. The result is
' recorded in CHK: a duplicate code warns and hands control to PiodrItemInput, while a found code
' re-seeks the row, fills its nulls, sets PSHQTY for the current PKNO and fills the quantity and
' package boxes. The method shares form-level state such as OPINO, OPIDIR, RECN, CSRECNO,
' InputTrn, T1 and MainItemMea with the rest of the class, and it writes changes back to the
' database through Rs5.Update.
Imports System.Data.OleDb
Imports ADODB
Imports DataTypeEnum = ADODB.DataTypeEnum
Imports ADOX
Imports JRO
Partial Public Class PkStmOneScreen2RT
    Inherits System.Windows.Forms.Form

    Public Sub PiItemFind()
        ' Both branches set DEPTDIR to OPIDIR. Only DEPTCODE differs: it is forced to "1" when
        ' NETORSIN is "NET1" and otherwise taken from DptChoose.
        If NETORSIN = "NET1" Then
            DEPTDIR = OPIDIR
            DEPTCODE = "1"
        Else
            DEPTDIR = OPIDIR
            DEPTCODE = DptChoose
        End If

        PINO = Trim(Text20.Text)
        ' DEPTDIR was just set equal to OPIDIR, so in practice only a change of P/I number (OPINO
        ' versus the trimmed Text20) causes the recordset to be closed and reloaded. Looking up
        ' the same order again reuses the open Rs5.
        If OPINO <> PINO Or DEPTDIR <> OPIDIR Then
            Rs5.Close()
            ' Conn5 is closed only when GoVer is neither "LOCAL" nor "AZURE". In those two modes
            ' the connection stays open across order changes.
            If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn5.Close()
            OPIDIR = DEPTDIR
            ' OPIDIR and OPINO are updated before CallPiFileOnly runs, so the next call compares
            ' against the order that has just been loaded.
            OPINO = PINO
            Call CallPiFileOnly()
        End If
        ' EOF and BOF are both true only for an empty recordset. In that case the user is sent
        ' back to item input with InputTrn "1", and no search is attempted.
        If Rs5.EOF = True And Rs5.BOF = True Then
            MsgBox("訂單 " + PINO + " 沒有任何一筆資料 !!")
            InputTrn = "1"
            Call PiodrItemInput()
            Exit Sub
        End If

        ' CHK starts as "NOHAVE" and stays that way unless a Seek lands on a row. Every branch
        ' below sets it to a HAVE code (one match) or a TWO code (duplicate key).
        CHK = "NOHAVE"
        '    Real Find P/I Data ....
        If Trim(Text21.Text) <> "" Then
            ' Requery refreshes Rs5 before each Seek, so rows changed by earlier Update calls or
            ' other users are visible. Seek depends on the Index that is set right after it.
            Rs5.Requery()
            ' ItmOrCsRec decides whether the number in Text21 is matched against CSREC or ITMREC.
            ' Text21 must hold a number, because CDbl converts it for the Seek.
            If ItmOrCsRec = "CSREC" Then Rs5.Index = "CSREC" Else Rs5.Index = "ITMREC"
            Rs5.Seek(CDbl(Text21.Text))
            If Rs5.EOF = False Then
                ' After a match, both CSRECNO and RECN are captured from the matched row. The
                ' later re-seek and the Text21 redisplay use one or the other depending on
                ' ItmOrCsRec.
                If ItmOrCsRec = "CSREC" Then
                    CSRECNO = Rs5.Fields("CSREC").Value
                    RECN = Rs5.Fields("ITMREC").Value
                    Rs5.MoveNext()
                    If Rs5.EOF = False Then
                        ' Duplicate check: the cursor steps to the next row in index order and
                        ' compares its key with the searched value. A second row with the same
                        ' CSREC gives "CSTWO", and otherwise "CSHAVE". MovePrevious then returns
                        ' to the first match.
                        If Rs5.Fields("CSREC").Value = CDbl(Text21.Text) Then CHK = "CSTWO" Else CHK = "CSHAVE"
                        Rs5.MovePrevious()
                    Else
                        CHK = "CSHAVE"
                    End If
                Else
                    RECN = Rs5.Fields("ITMREC").Value

                    CSRECNO = Rs5.Fields("CSREC").Value
                    Rs5.MoveNext()
                    If Rs5.EOF = False Then
                        ' The same next-row comparison is applied to ITMREC. For example, two rows
                        ' both with ITMREC 5 give "RCTWO", while rows 5 and 6 give "RCHAVE".
                        If Rs5.Fields("ITMREC").Value = CDbl(Text21.Text) Then CHK = "RCTWO" Else CHK = "RCHAVE"
                        Rs5.MovePrevious()
                    Else
                        CHK = "RCHAVE"
                    End If


                End If
            End If
            '    Find Other P/I Data ....
        ElseIf Trim(Text22.Text) <> "" Then
            Rs5.Requery()
            ' The NBR search trims Text22 both for the Seek and for the duplicate comparison, so
            ' leading or trailing spaces in the box do not matter.
            Rs5.Index = "NBR"
            Rs5.Seek(Trim(Text22.Text))
            If Rs5.EOF = False Then
                RECN = Rs5.Fields("ITMREC").Value
                CSRECNO = Rs5.Fields("CSREC").Value
                Rs5.MoveNext()
                If Rs5.EOF = False Then
                    If Rs5.Fields("NBR").Value = Trim(Text22.Text) Then CHK = "PNTWO" Else CHK = "PNHAVE"
                    Rs5.MovePrevious()
                Else
                    CHK = "PNHAVE"
                End If
            End If
        ElseIf Trim(Text23.Text) <> "" Then
            Rs5.Requery()
            Rs5.Index = "OURNBR"
            ' Unlike the NBR search, the OURNBR, PINBR and FCTYNBR searches pass the raw box text
            ' to Seek and to the comparison. A stray space can therefore change the result.
            Rs5.Seek(Text23.Text)
            If Rs5.EOF = False Then
                RECN = Rs5.Fields("ITMREC").Value
                CSRECNO = Rs5.Fields("CSREC").Value
                Rs5.MoveNext()
                If Rs5.EOF = False Then
                    If Rs5.Fields("OURNBR").Value = Text23.Text Then CHK = "ONTWO" Else CHK = "ONHAVE"
                    Rs5.MovePrevious()
                Else
                    CHK = "ONHAVE"
                End If
            End If
        ElseIf Trim(Text24.Text) <> "" Then
            Rs5.Requery()
            Rs5.Index = "PINBR"
            Rs5.Seek(Text24.Text)
            If Rs5.EOF = False Then
                RECN = Rs5.Fields("ITMREC").Value
                CSRECNO = Rs5.Fields("CSREC").Value
                Rs5.MoveNext()
                If Rs5.EOF = False Then
                    If Rs5.Fields("PINBR").Value = Text24.Text Then CHK = "CNTWO" Else CHK = "CNHAVE"
                    Rs5.MovePrevious()
                Else
                    CHK = "CNHAVE"
                End If
            End If
        ElseIf Trim(Text25.Text) <> "" Then
            Rs5.Requery()
            Rs5.Index = "FCTYNBR"
            Rs5.Seek(Text25.Text)
            If Rs5.EOF = False Then
                RECN = Rs5.Fields("ITMREC").Value
                CSRECNO = Rs5.Fields("CSREC").Value

                Rs5.MoveNext()
                If Rs5.EOF = False Then
                    If Rs5.Fields("FCTYNBR").Value = Text25.Text Then CHK = "FNTWO" Else CHK = "FNHAVE"
                    Rs5.MovePrevious()
                Else
                    CHK = "FNHAVE"
                End If
            End If
        Else
            ' NOHAVE means no record was found or every search box was blank.
            CHK = "NOHAVE"
        End If
        ' Any TWO code means the key is not unique in the order. Each such code shows its own
        ' warning and returns to PiodrItemInput without loading a row, and InputTrn is left
        ' unchanged here.
        If CHK = "RCTWO" Or CHK = "CSTWO" Or CHK = "PNTWO" Or CHK = "ONTWO" Or CHK = "CNTWO" Or CHK = "FNTWO" Then
            If CHK = "RCTWO" Or CHK = "CSTWO" Then
                If CHK = "RCTWO" Then
                    ' Identical ITMREC values get a stop-the-work message. Every other duplicate
                    ' code asks the user to enter the row number in Text21 instead.
                    MsgBox("此訂單有兩筆以上的資料訂單筆號相同, 裝箱單作業必須停止 !! 請連絡程式設計人 !!!")
                End If
                If CHK = "CSTWO" Then
                    MsgBox("此訂單有兩筆以上的資料客戶原始序號相同, 一定要輸入P/I的第幾筆才能正確找到 !!!")
                End If
                Call PiodrItemInput()
            End If
            If CHK = "PNTWO" Then
                MsgBox("此訂單有兩筆以上的資料原廠編號....相同, 一定要輸入第幾筆才能正確找到 !!!")
                Call PiodrItemInput()
            End If
            If CHK = "ONTWO" Then
                MsgBox("此訂單有兩筆以上的公司編號....相同, 一定要輸入第幾筆才能正確找到 !!!")
                Call PiodrItemInput()
            End If
            If CHK = "CNTWO" Then
                MsgBox("此訂單有兩筆以上的資料客戶編號....相同, 一定要輸入第幾筆才能正確找到 !!!")
                Call PiodrItemInput()
            End If
            If CHK = "FNTWO" Then
                MsgBox("此訂單有兩筆以上的資料工廠編號....相同, 一定要輸入第幾筆才能正確找到 !!!")
                Call PiodrItemInput()
            End If
        ElseIf CHK <> "NOHAVE" Then
            ' Show the P/I Data On The Screen ...
            InputTrn = "2"
            ' The row is found again by a single key so the display uses a known position. CSREC
            ' is used only when CSREC mode found it (CHK "CSHAVE"). Every other HAVE code re-seeks
            ' ITMREC using the RECN taken from the matched row.
            Rs5.Requery()
            If ItmOrCsRec = "CSREC" And CHK = "CSHAVE" Then
                Rs5.Index = "CSREC"
                Rs5.Seek(CDbl(CSRECNO))
            Else
                Rs5.Index = "ITMREC"
                Rs5.Seek(CDbl(RECN))
            End If
            ' If the re-seek misses, for example because the row changed after the requery, the
            ' user is told the row is not in the order and is returned to item input with InputTrn
            ' "1".
            If Rs5.EOF = True Then
                MsgBox("訂單 " + PINO + " 中沒有這筆資料 !!")
                InputTrn = "1"
                Call PiodrItemInput()
                Exit Sub
            End If
            ' Text21 is rewritten with the key of the row that was found. This means a search by
            ' NBR, OURNBR, PINBR or FCTYNBR also leaves the row number in Text21 for the next
            ' lookup.
            If ItmOrCsRec = "CSREC" Then
                Text21.Text = CSRECNO
            Else
                Text21.Text = RECN
            End If
            ' Each null field is replaced in the database itself: adVarWChar fields become "" and
            ' all other types become 0, and each replacement is written with Update. After this
            ' loop the text boxes and the sums below never receive a DBNull.
            For li As Integer = 0 To Rs5.Fields.Count - 1
                If IsDBNull(Rs5.Fields(li).Value) Then
                    If Rs5.Fields(li).Type = DataTypeEnum.adVarWChar Then
                        Rs5.Fields(li).Value = ""
                    Else
                        Rs5.Fields(li).Value = 0
                    End If
                    Rs5.Update()
                End If
            Next
            Text22.Text = Rs5.Fields("NBR").Value
            Text23.Text = Rs5.Fields("OURNBR").Value
            Text24.Text = Rs5.Fields("PINBR").Value
            Text25.Text = Rs5.Fields("FCTYNBR").Value
            Text28.Text = Rs5.Fields("QTY").Value
            ' Text29 shows the total of BQ01 through BQ10. For example, BQ01 = 5, BQ02 = 3 and the
            ' rest 0 display 8.
            Text29.Text = Rs5.Fields("BQ01").Value + Rs5.Fields("BQ02").Value + Rs5.Fields("BQ03").Value + Rs5.Fields("BQ04").Value + Rs5.Fields("BQ05").Value + Rs5.Fields("BQ06").Value + Rs5.Fields("BQ07").Value + Rs5.Fields("BQ08").Value + Rs5.Fields("BQ09").Value + Rs5.Fields("BQ10").Value
            Text211.Text = Rs5.Fields("PSTKQ").Value
            Text212.Text = Rs5.Fields("STK").Value
            ' PK01 through PK10 are compared with the current PKNO in order, and the BQ value in
            ' the same slot is copied into PSHQTY and saved. For example, if PK03 equals PKNO and
            ' BQ03 is 12, PSHQTY becomes 12. The lowest matching slot wins, and if no slot
            ' matches, PSHQTY is set to 0.
            If Rs5.Fields("PK01").Value = PKNO Then
                Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ01").Value
                Rs5.Update()
            ElseIf Rs5.Fields("PK02").Value = PKNO Then
                Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ02").Value
                Rs5.Update()
            ElseIf Rs5.Fields("PK03").Value = PKNO Then
                Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ03").Value
                Rs5.Update()
            ElseIf Rs5.Fields("PK04").Value = PKNO Then
                Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ04").Value
                Rs5.Update()
            ElseIf Rs5.Fields("PK05").Value = PKNO Then
                Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ05").Value
                Rs5.Update()
            ElseIf Rs5.Fields("PK06").Value = PKNO Then
                Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ06").Value
                Rs5.Update()
            ElseIf Rs5.Fields("PK07").Value = PKNO Then
                Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ07").Value
                Rs5.Update()
            ElseIf Rs5.Fields("PK08").Value = PKNO Then
                Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ08").Value
                Rs5.Update()
            ElseIf Rs5.Fields("PK09").Value = PKNO Then
                Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ09").Value
                Rs5.Update()
            ElseIf Rs5.Fields("PK10").Value = PKNO Then
                Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ10").Value
                Rs5.Update()
            Else
                Rs5.Fields("PSHQTY").Value = 0
                Rs5.Update()
            End If
            Text210.Text = Rs5.Fields("PSHQTY").Value
            ' CFTCBM "2" sets MainItemMea to "2", and any other value, including blank, sets "1".
            ' Together with FRTCAC, this decides how PACK is converted below.
            If Trim(Rs5.Fields("CFTCBM").Value) = "2" Then
                MainItemMea = "2"
            Else
                MainItemMea = "1"
            End If
            ' With RdBtnInput1 checked, the package entry boxes Text10 through Text15 are cleared,
            ' Text10 is highlighted and focused, and T1 is reset to 0. The row's values are not
            ' copied into them.
            If RdBtnInput1.Checked = True Then
                Text10.BackColor = System.Drawing.Color.Aqua
                Text10.Text = ""
                Text11.Text = ""
                Text12.Text = ""
                Text13.Text = ""
                Text14.Text = ""
                Text15.Text = ""
                Text16.Text = Text16.Text
                Text17.Text = Text17.Text
                T1 = 0
                Text10.Focus()
            Else

                Text16.Text = Text16.Text
                Text17.Text = Text17.Text

                ' Prefilling the package boxes from Text26 and Text27 needs both to be non-blank
                ' and numeric. Otherwise the branch at the Else below is used, which needs only
                ' Text26.
                If (Trim(Text26.Text) <> "") And (Trim(Text27.Text) <> "") And IsNumeric(Text26.Text) And IsNumeric(Text27.Text) Then
                    ' When Para2 is "IN", package numbers start after InsertAfterPkno. In every
                    ' other case they start after LASTPKG.
                    If Para2 = "IN" Then
                        ' A count of exactly 1 fills only the starting package number (Text10) and
                        ' selects OptItem0. A count greater than 1 also fills the ending number
                        ' and selects OptItem4. A count of 0 or less clears all six boxes.
                        If Text26.Text = 1 Then
                            Text10.Text = InsertAfterPkno + 1
                            Text11.Text = ""
                            Text12.Text = CDbl(Text27.Text)
                            ' NW, GW and PACK are copied only when the entered quantity equals the
                            ' row's QNTY. Any other quantity leaves the three boxes blank.
                            If CDbl(Text27.Text) = Rs5.Fields("QNTY").Value Then
                                Text13.Text = Rs5.Fields("NW").Value
                                Text14.Text = Rs5.Fields("GW").Value
                                ' PACK is shown unchanged when FRTCAC and MainItemMea are both "2"
                                ' or both not "2". FRTCAC "2" with MainItemMea "1" divides by
                                ' 35.315 and shows up to four decimals (70.63 gives "2"). FRTCAC
                                ' other than "2" with MainItemMea "2" multiplies and shows up to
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
                        ElseIf Text26.Text > 1 Then
                            Text10.Text = InsertAfterPkno + 1
                            Text11.Text = InsertAfterPkno + Text26.Text
                            Text12.Text = CDbl(Text27.Text)
                            If CDbl(Text27.Text) = Rs5.Fields("QNTY").Value Then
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
                        If Text26.Text = 1 Then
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
                        ElseIf Text26.Text > 1 Then
                            ' The range runs from LASTPKG + 1 to LASTPKG + count. For example,
                            ' LASTPKG 20 and Text26 "3" give packages 21 to 23.
                            Text10.Text = LASTPKG + 1
                            Text11.Text = LASTPKG + CDbl(Text26.Text)
                            Text12.Text = CDbl(Text27.Text)
                            If CDbl(Text27.Text) = Rs5.Fields("QNTY").Value Then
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
                    ' This branch is reached when Text26 or Text27 is blank or not numeric. It
                    ' always bases package numbers on LASTPKG, whatever Para2 is, and it fills NW,
                    ' GW and PACK without the QNTY comparison.
                    If Trim(Text26.Text) <> "" And IsNumeric(Text26.Text) Then
                        If Text26.Text > 1 Then
                            Text10.Text = LASTPKG + 1
                            Text11.Text = LASTPKG + CDbl(Text26.Text)
                            ' Text12 takes the numeric value of Text27 when Text27 converts to a
                            ' number, and otherwise takes its text unchanged.
                            If IsNumeric(Text27.Text) Then Text12.Text = CDbl(Text27.Text) Else Text12.Text = Text27.Text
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
                        ElseIf Text26.Text = 1 Then
                            Text10.Text = LASTPKG + 1
                            Text11.Text = ""
                            If IsNumeric(Text27.Text) Then Text12.Text = CDbl(Text27.Text) Else Text12.Text = Text27.Text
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
                            Text10.Text = ""
                            Text11.Text = ""
                            Text12.Text = Text27.Text
                            Text13.Text = ""
                            Text14.Text = ""
                            Text15.Text = ""
                            OptItem4.Checked = True
                        End If
                    Else
                        ' With no usable count, the row's weights and PACK are still shown, but
                        ' the package range and quantity are left blank for the user to enter.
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

                If CaseType = "ELLEVAN" Then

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
                ' InputTrn "2" marks that a row is loaded for package entry. T1 is reset, and
                ' focus returns to the starting package number box.
                InputTrn = "2"
                T1 = 0
                Text10.Focus()
            End If
        Else
            ' This branch is reached when no search box was filled or no record matched. The user
            ' goes back to item input with InputTrn "1".
            MsgBox("訂單 " + PINO + " 中沒有這筆資料 !!")
            InputTrn = "1"
            Call PiodrItemInput()
        End If

    End Sub

End Class
