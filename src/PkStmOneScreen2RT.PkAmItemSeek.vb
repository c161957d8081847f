' Form logic for a packing-list screen that works on the ADO recordset Rs1, which is kept indexed
' and sought by its ITMREC field. PkAmItemSeek finds the chosen item again after a requery and
' then acts on the mode in Para2: it deletes the item and renumbers the rest, loads the item's
' fields into the Text1x boxes and the O-prefixed old-value variables, or starts an insert after
' it through PiodrItemInput or PkItemChoose. BtnCfmDo_Clickold checks carton-number input before
' calling ChkQty, or, for the PARTS package type, steps Rs1 back PkBackRec records from the end.
' CallPiFileOnly opens the per-order database named by PINO as Rs5, so PINO has to be set first,
' as PkAmItemSeek does.
Partial Public Class PkStmOneScreen2RT
    Inherits System.Windows.Forms.Form

    Public Sub PkAmItemSeek()
        ' Only the PKAM and PKAD views are handled; every other value of TxtR1Show leaves at once.
        If TxtR1Show = "PKAM" Or TxtR1Show = "PKAD" Then
            ' Requery moves to the first record, so the chosen item is sought again by its ITMREC.
            Dim hadRec As Boolean = Not (Rs1.BOF Or Rs1.EOF)
            If hadRec Then PKREC = Rs1.Fields("ITMREC").Value
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            If hadRec Then Rs1.Seek(CDbl(PKREC))
            If Rs1.EOF Then
                MsgBox("Not FOUND !!")
                Exit Sub
            Else
                PKREC = Rs1.Fields("ITMREC").Value
                If Para2 = "AM" Or Para2 = "DL" Then
                    ' An item that has an order number but a zero RCN is removed instead of being
                    ' loaded for editing.
                    If Rs1.Fields("PIODNB").Value <> "" And Rs1.Fields("RCN").Value = 0 Then
                        MsgBox("此項有訂單號碼, " _
                               & " 但確沒有筆號 !! " _
                               & " 要刪除 !!!")
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.Seek(CDbl(PKREC))
                        ' If the item being removed carries the "L" mark, the record before it
                        ' takes over that mark when it holds "Y", so a "Y" run still ends in "L".
                        If Rs1.Fields("NMK").Value = "L" Then
                            Rs1.Requery()
                            Rs1.Index = "ITMREC"
                            Rs1.Seek(CDbl(PKREC))
                            ' With a single record there is no previous record, and the BOF check
                            ' steps back onto the first record when the move goes past it.
                            If Rs1.RecordCount > 1 Then
                                Rs1.MovePrevious()
                                If Rs1.BOF Then
                                    Rs1.MoveNext()
                                End If
                            End If
                            If Rs1.Fields("NMK").Value = "Y" Then
                                Rs1.Fields("NMK").Value = "L"
                                Rs1.Update()
                            End If
                        End If
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.Seek(CDbl(PKREC))
                        Rs1.Delete()

                        Rs1.Update()
                        ' After the delete, ITMREC is renumbered from the last record back to the
                        ' first, so the values run 1..N without a gap; for example, deleting item
                        ' 3 of 5 makes the old items 4 and 5 become 3 and 4.
                        PKRECNO = Rs1.RecordCount
                        Rs1.MoveLast()
                        While Rs1.BOF = False
                            Rs1.Fields("ITMREC").Value = PKRECNO
                            PKRECNO -= 1
                            Rs1.MovePrevious()
                        End While
                    Else
                        ' For items linked to an order, the department comes from OTR5, or from
                        ' DptChoose when OTR5 is empty, and the description boxes are cleared
                        ' instead of filled.
                        If Not (IsDBNull(Rs1.Fields("PIODNB").Value)) AndAlso Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                            If IsDBNull(Rs1.Fields("OTR5").Value) OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                                DEPTCODE = ProSinMdl01.DptChoose

                            Else
                                DEPTCODE = Trim(Rs1.Fields("OTR5").Value)

                            End If
                            PINO = Rs1.Fields("PIODNB").Value
                            PIRCN = Rs1.Fields("RCN").Value
                            RECN = Rs1.Fields("RCN").Value
                            ' Builds the names Text18 through Text117, which are the same ten
                            ' boxes that the other branch fills from DESP1 to DESP10.
                            For ABCRTTRN1 As Integer = 8 To 17
                                PanelText1.Controls("Text1" & ABCRTTRN1).Text = ""
                            Next

                        Else
                            PINO = ""
                            PIRCN = 0
                            RECN = 0
                            Text18.Text = Rs1.Fields("DESP1").Value
                            Text19.Text = Rs1.Fields("DESP2").Value
                            Text110.Text = Rs1.Fields("DESP3").Value
                            Text111.Text = Rs1.Fields("DESP4").Value
                            Text112.Text = Rs1.Fields("DESP5").Value
                            Text113.Text = Rs1.Fields("DESP6").Value
                            Text114.Text = Rs1.Fields("DESP7").Value
                            Text115.Text = Rs1.Fields("DESP8").Value
                            Text116.Text = Rs1.Fields("DESP9").Value
                            Text117.Text = Rs1.Fields("DESP10").Value
                        End If
                        Text10.Text = Rs1.Fields("PK1").Value
                        OPK1 = Rs1.Fields("PK1").Value
                        Text11.Text = Rs1.Fields("PK2").Value
                        OPK2 = Rs1.Fields("PK2").Value
                        Text12.Text = Rs1.Fields("SQ").Value
                        OPKSQ = Rs1.Fields("SQ").Value
                        Text13.Text = Rs1.Fields("NW").Value
                        ONW = Rs1.Fields("NW").Value
                        Text14.Text = Rs1.Fields("GW").Value
                        OGW = Rs1.Fields("GW").Value
                        Text15.Text = Rs1.Fields("MEA").Value
                        OMEA = Rs1.Fields("MEA").Value
                        Text16.Text = Rs1.Fields("PKTL").Value
                        OCTN1 = Rs1.Fields("CTN1").Value
                        Text17.Text = Rs1.Fields("HSCODE").Value
                        ' A carton range PK1..PK2 holds PK2−PK1+1 cartons; for example, PK1=3,
                        ' PK2=7 and SQ=10 give 5 cartons and OPKTQ=50. A PK2 of 0 means a single
                        ' carton.
                        If OPK2 <> 0 Then
                            OPKTQ = OPKSQ * (OPK2 - OPK1 + 1)
                            OTGW = OGW * (OPK2 - OPK1 + 1)
                            OTMEA = OMEA * (OPK2 - OPK1 + 1)
                            OCTN1 = (OPK2 - OPK1 + 1)
                        Else
                            OPKTQ = OPKSQ * 1
                            OTGW = OGW * 1
                            OTMEA = OMEA * 1
                            OCTN1 = 1
                        End If
                    End If
                End If
                If Para2 = "IN" Then
                    If Trim(InsertType) = "" Then
                        ' Because the renumbering keeps ITMREC equal to 1..N, an ITMREC equal to
                        ' RecordCount marks the last item, and inserting after it is sent back to
                        ' item selection.
                        If Rs1.Fields("ITMREC").Value = Rs1.RecordCount Then
                            MsgBox("插在最後一項的後面請用新增模式加到最後一項 !!!")
                            PkItemChoose()
                            Exit Sub
                        End If
                        MSG = "你是否要在這一項後面插入資料 !!"
                        STYLE = CInt(vbYesNo + vbMsgBoxRight)
                        MSGREPLY = MsgBox(MSG, STYLE)
                        If MSGREPLY = vbYes Then
                            ' The insert point is the last carton number of the item, so PK1=4
                            ' with PK2=7 inserts after 7, and PK1=4 with PK2=0 inserts after 4.
                            If Rs1.Fields("PK2").Value <> 0 Then
                                InsertAfterPkno = Rs1.Fields("PK2").Value
                            Else
                                InsertAfterPkno = Rs1.Fields("PK1").Value
                            End If
                            InputTrn = "1"
                            PiodrItemInput()
                            Exit Sub
                        Else
                            InputTrn = "1"
                            PkItemChoose()
                        End If
                    Else
                        ' A non-empty InsertType means an insert into a parts group is pending;
                        ' when the user confirms, an "L" marker on the current record becomes "Y",
                        ' and the mode moves from Para2 to Para3="IN".
                        II1 = MsgBox("這筆是零件分裝的項目 ! 你確定要插入的項目是零件分裝的項目嗎 !!", vbYesNo)
                        If II1 = vbYes Then
                            If InsertType = "L" Then
                                Rs1.Fields("NMK").Value = "Y"
                                Rs1.Update()
                                InsertType = "Y"
                            End If
                            Para3 = "IN"
                            Para2 = ""
                            InsertType = "Y"
                            Exit Sub
                        Else
                            Exit Sub
                        End If
                    End If
                End If
            End If
        Else

            Exit Sub
        End If

    End Sub

    Private Sub BtnCfmDo_Clickold(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Input checks apply only to ordinary package types; 2TO1 and MTOM do nothing here.
        If NowPkgType <> "2TO1" And NowPkgType <> "MTOM" And NowPkgType <> "PARTS" Then
            If Para2 = "AM" Then
                If Para2 = "AM" Then
                    If Not IsNumeric(Text10.Text) Or Not IsNumeric(Text11.Text) Or Not IsNumeric(Text12.Text) Then
                        MsgBox("箱號數量要輸 [數字], 重新來吧 !!!")
                    Else
                        ' Text11 of 0 means no end carton; otherwise it must not be below Text10,
                        ' so 5 to 3 is rejected, while 5 to 0 and 5 to 5 are accepted.
                        If Text11.Text <> 0 And Text11.Text < CDbl(Text10.Text) Then
                            MsgBox("後面的箱號 不能比 前面的箱號 小 , 重新來吧 !!!")
                        Else
                            If Text10.Text < 0 Or Text11.Text < 0 Or Text12.Text < 0 Then
                                MsgBox("箱號, 數量 都不能小於 0  , 重新來吧 !!!")
                            Else
                                ' A range with a non-zero end needs a start above zero, so 0 to 8
                                ' is rejected.
                                If Text11.Text <> 0 And Text10.Text <= 0 Then
                                    MsgBox(" 後面的箱號不是0,前面箱號不能是0 !!! , 重新來吧 !!!")
                                Else
                                    Call ChkQty()
                                End If
                            End If
                        End If
                    End If
                Else
                    Call ChkQty()
                End If
            End If
            If Para2 = "DL" Then
                Call ChkQty()
            End If
        Else
            If NowPkgType = "2TO1" Then
            End If
            If NowPkgType = "MTOM" Then
            End If
            If NowPkgType = "PARTS" Then
                If Not IsNumeric(Text10.Text) Then
                    Text10.Text = 0
                End If
                ' A PARTS entry with carton number 0 and all ten description boxes blank is
                ' treated as "go back": Rs1 is positioned PkBackRec records before the last one,
                ' so PkBackRec=2 lands on the third record from the end.
                If Text10.Text = 0 And Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And _
                Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And _
                Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And _
                Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                    If PkBackRec > 0 Then
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.MoveLast()
                        While PkBackRec > 0
                            Rs1.MovePrevious()
                            PkBackRec -= 1
                        End While
                        BgnItemRs1 = Rs1.Fields("ITMREC")
                        NowRs1Size = "SMALL"
                        BeginShowRs1 = "N"
                    End If
                Else
                    ' Any non-empty PARTS entry only sets the display flag TXT1SHOW to "2".
                    TXT1SHOW = "2"
                End If
            End If
        End If
    End Sub

    Public Sub CallPiFileOnly()
        AdoPiFile()
        ' The database file is named from the order number PINO inside OPIDIR, and the trailing
        ' semicolon ends the Data Source part before the password is appended.
        Mdb5 = ProSinMdl01.OPIDIR & PINO & ".MDB;"
        SqlString5 = "TABLE1"
        Conn5 = New ADODB.Connection
        Rs5 = New ADODB.Recordset
        Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & _
                   "Jet OLEDB:Database Password=" & ProSinMdl01.PSWD & ";")
        ' A server-side cursor opened with adCmdTableDirect is what lets Jet honour the Index
        ' property and Seek on Rs5; 1 and 3 are adOpenKeyset and adLockOptimistic.
        Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer
        Rs5.Index = "ITMREC"
        Rs5.Open(SqlString5, Conn5, 1, 3, ADODB.CommandTypeEnum.adCmdTableDirect)
        ' RsOp5 set to "Y" records that Conn5 and Rs5 are now open.
        RsOp5 = "Y"
    End Sub

End Class
