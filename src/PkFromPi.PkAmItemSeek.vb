' Drives a packing-item entry panel: keyboard movement and validation across its text boxes, and
' loading, deleting or preparing the insertion of the current Rs1 packing record. The boxes are
' found by building the name "Text1" & index inside PanelRs1Pk, and the shared field T1 holds the
' index of the box that has focus. Both the key handler and the confirm button branch first on
' NowPkgType ("2TO1", "MTOM", "PARTS" or any other value) and then on ProSinMdl01.Para2 ("AM",
' "DL", "IN"). For ordinary packages in AM mode they run the same checks on the box range and
' quantity before calling ChkQty. PkAmItemSeek finds the chosen record again by ITMREC after each
' requery and then acts on it according to the mode.
Partial Public Class PkFromPi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' One handler serves Text10 to Text17. Focus moves by name, so index 0 gives Text10 and 7
    ''' gives Text17. Past 9 the name gains digits: index 10 gives "Text110", not a two-digit box.
    ''' Every move updates T1 together with the focus, so T1 must keep matching the focused box.
    ''' </summary>
    Private Sub Text10_KeyDown(sender As Object, e As KeyEventArgs) Handles Text17.KeyDown, Text16.KeyDown, Text15.KeyDown, Text14.KeyDown, Text13.KeyDown, Text12.KeyDown, Text11.KeyDown, Text10.KeyDown

        T1 = T1

        If NowPkgType <> "2TO1" And NowPkgType <> "MTOM" And NowPkgType <> "PARTS" Then

            If ProSinMdl01.Para2 = "AM" Then
                If e.KeyCode = Keys.Enter Then
                    ' Enter cycles through indexes 0 to 7. From T1 = 3, focus goes to Text14 and
                    ' T1 becomes 4. From T1 = 7 (Text17), focus wraps to Text10.
                    If T1 < 7 Then
                        PanelRs1Pk.Controls("Text1" & (T1 + 1)).Focus()
                        T1 = T1 + 1
                    Else
                        Text10.Focus()
                        T1 = 0
                    End If
                End If
                If e.KeyCode = Keys.Up Then
                    If T1 > 0 Then
                        PanelRs1Pk.Controls("Text1" & (T1 - 1)).Focus()
                        T1 = T1 - 1
                    Else
                        Text10.Focus()
                        T1 = 0
                    End If
                End If

                If e.KeyCode = Keys.Down Then
                    ' Down stops at Text16 (T1 = 6) instead of wrapping, so only Enter reaches
                    ' Text17.
                    If T1 < 6 Then
                        PanelRs1Pk.Controls("Text1" & (T1 + 1)).Focus()
                        T1 = T1 + 1
                    Else
                        Text16.Focus()
                        T1 = 6
                    End If
                End If
                ' Keys.Next is Page Down. It confirms the entry in the same way as BtnCfmDo.
                If e.KeyCode = Keys.Next Then
                    If ProSinMdl01.Para2 = "AM" Then
                        ' Text10 and Text11 hold the first and last box numbers (PK1 and PK2 in
                        ' PkAmItemSeek), and Text12 holds the quantity per box. All three must be
                        ' numeric before the comparisons below, which convert the text implicitly.
                        If IsNumeric(Text10.Text) = False Or IsNumeric(Text11.Text) = False Or IsNumeric(Text12.Text) = False Then
                            MsgBox("箱號數量要輸 [數字], 重新來吧 !!!")
                        Else
                            ' A last box of 0 means a single box, so the order check is skipped.
                            ' First 5 and last 3 is rejected; first 5 and last 0 passes.
                            If Text11.Text <> 0 And CDbl(Text11.Text) < CDbl(Text10.Text) Then
                                MsgBox("後面的箱號 不能比 前面的箱號 小 , 重新來吧 !!!")

                            Else
                                If Text10.Text < 0 Or Text11.Text < 0 Or Text12.Text < 0 Then
                                    MsgBox("箱號, 數量 都不能小於 0  , 重新來吧 !!!")
                                Else
                                    ' A range needs a real start. First 0 with last 4 is rejected,
                                    ' while first 0 with last 0 gets through to ChkQty.
                                    If Text11.Text <> 0 And Text10.Text <= 0 Then
                                        MsgBox(" 後面的箱號不是0,前面箱號不能是0 !!! , 重新來吧 !!!")
                                    Else

                                        ChkQty()
                                    End If
                                End If
                            End If
                        End If
                    Else
                        ChkQty()
                    End If
                End If

            End If
            ' DL mode calls ChkQty directly, with none of the AM checks.
            If ProSinMdl01.Para2 = "DL" Then
                If e.KeyCode = Keys.Next Then

                    ChkQty()

                End If

            End If
        Else
            If NowPkgType = "2TO1" Then
                If e.KeyCode = Keys.Enter Then
                    ' 2TO1 cycles over Text10 to Text16 (indexes 0 to 6). Down stops at Text15.
                    If T1 < 6 Then
                        PanelRs1Pk.Controls("Text1" & (T1 + 1)).Focus()
                        T1 = T1 + 1
                    Else
                        Text10.Focus()
                        T1 = 0
                    End If
                End If
                If e.KeyCode = Keys.Up Then
                    If T1 > 0 Then
                        PanelRs1Pk.Controls("Text1" & (T1 - 1)).Focus()
                        T1 = T1 - 1
                    Else
                        Text10.Focus()
                        T1 = 0
                    End If
                End If

                If e.KeyCode = Keys.Down Then
                    If T1 < 5 Then
                        PanelRs1Pk.Controls("Text1" & (T1 + 1)).Focus()
                        T1 = T1 + 1
                    Else
                        Text15.Focus()
                        T1 = 5
                    End If
                End If
                If e.KeyCode = Keys.Next Then
                    Pk2orMorePiLoop()

                End If
            End If

            If NowPkgType = "MTOM" Then
                If e.KeyCode = Keys.Enter Then
                    ' MTOM cycles over indexes 0 to 17. Because of the name building, indexes 8 to
                    ' 17 reach Text18, Text19 and Text110 to Text117, giving 18 boxes in total.
                    ' Down stops at Text117.
                    If T1 < 17 Then
                        PanelRs1Pk.Controls("Text1" & (T1 + 1)).Focus()
                        T1 = T1 + 1
                    Else
                        Text10.Focus()
                        T1 = 0
                    End If
                End If
                If e.KeyCode = Keys.Up Then
                    If T1 > 0 Then
                        PanelRs1Pk.Controls("Text1" & (T1 - 1)).Focus()
                        T1 = T1 - 1
                    Else
                        Text10.Focus()
                        T1 = 0
                    End If
                End If

                If e.KeyCode = Keys.Down Then
                    If T1 < 17 Then
                        PanelRs1Pk.Controls("Text1" & (T1 + 1)).Focus()
                        T1 = T1 + 1
                    Else
                        Text117.Focus()
                        T1 = 17
                    End If
                End If
                If e.KeyCode = Keys.Next Then

                    PkMToMPiLoop()

                End If
            End If
            ' PARTS does nothing here on any key, so these keys only act for the other package
            ' types.
            If NowPkgType = "PARTS" Then
            End If

        End If


    End Sub

    Private Sub BtnCfmDo_Click(sender As System.Object, e As System.EventArgs) Handles BtnCfmDo.Click


        ' Ordinary packages repeat the Page Down path of the key handler. PARTS is handled only by
        ' this button.
        If NowPkgType <> "2TO1" And NowPkgType <> "MTOM" And NowPkgType <> "PARTS" Then

            If ProSinMdl01.Para2 = "AM" Then

                If ProSinMdl01.Para2 = "AM" Then
                    If IsNumeric(Text10.Text) = False Or IsNumeric(Text11.Text) = False Or IsNumeric(Text12.Text) = False Then
                        MsgBox("箱號數量要輸 [數字], 重新來吧 !!!")
                    Else
                        If Text11.Text <> 0 And CDbl(Text11.Text) < CDbl(Text10.Text) Then
                            MsgBox("後面的箱號 不能比 前面的箱號 小 , 重新來吧 !!!")

                        Else
                            If Text10.Text < 0 Or Text11.Text < 0 Or Text12.Text < 0 Then
                                MsgBox("箱號, 數量 都不能小於 0  , 重新來吧 !!!")
                            Else
                                If Text11.Text <> 0 And Text10.Text <= 0 Then
                                    MsgBox(" 後面的箱號不是0,前面箱號不能是0 !!! , 重新來吧 !!!")
                                Else

                                    ChkQty()

                                End If
                            End If
                        End If
                    End If
                Else
                    ChkQty()

                End If
            End If
            If ProSinMdl01.Para2 = "DL" Then
                ChkQty()
            End If



        Else

            If NowPkgType = "2TO1" Then

                Pk2orMorePiLoop()

            End If

            If NowPkgType = "MTOM" Then

                PkMToMPiLoop()

            End If

            If NowPkgType = "PARTS" Then

                ' A non-numeric first box becomes 0, so the CDbl below cannot fail on that box.
                If IsNumeric(Text10.Text) = False Then
                    Text10.Text = 0
                End If


                ' A first box of 0 with Text18 to Text117 all blank is treated as an empty entry.
                ' If PkBackRec > 0, the view returns to an earlier item. Otherwise nothing
                ' happens.
                If CDbl(Text10.Text) = 0 And Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                    If PkBackRec > 0 Then
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.MoveLast()
                        ' Steps back PkBackRec records from the last one in ITMREC order, and uses
                        ' up the counter. For example, with 10 records and PkBackRec = 2, it lands
                        ' on ITMREC 8, which becomes BgnItemRs1 for the redisplay.
                        Do While PkBackRec > 0
                            Rs1.MovePrevious()
                            PkBackRec = PkBackRec - 1
                        Loop

                        BgnItemRs1 = Rs1!ITMREC
                        NowRs1Size = "SMALL"
                        BeginShowRs1 = "N"
                        PkItemChoose()
                        PiItemShowForPkaddIn()
                    End If

                Else
                    ' TXT1SHOW is set to "2" before PkItemAddForParts runs.
                    TXT1SHOW = "2"
                    PkItemAddForParts()

                End If
            End If
        End If
    End Sub

    Public Sub PkAmItemSeek()
        ' Runs only when TxtR1Show is "PKAM" or "PKAD". Otherwise the call has no effect.
        If TxtR1Show = "PKAM" Or TxtR1Show = "PKAD" Then
            ' hadRec stops ITMREC from being read when Rs1 has no current record (BOF or EOF).
            Dim hadRec As Boolean = Not (Rs1.BOF Or Rs1.EOF)
            If hadRec Then PKREC = Rs1!ITMREC.Value
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            If hadRec Then Rs1.Seek(CDbl(PKREC))

            ' Requery moves to the first record, so the chosen item is sought again by its
            ' ITMREC. EOF here means there are no packing items or the chosen one is gone.
            ' Otherwise the current record's ITMREC is kept in PKREC for the later seeks.
            If Rs1.EOF = True Then
                MsgBox("NOT FOUND !!")

            Else
                PKREC = Rs1!ITMREC.Value

                If ProSinMdl01.Para2 = "AM" Or ProSinMdl01.Para2 = "DL" Then
                    ' In AM or DL mode, a record with an order number but RCN 0 is removed instead
                    ' of being shown.
                    If Rs1!PIODNB.Value <> "" And Rs1!RCN.Value = 0 Then
                        MsgBox("此項有訂單號碼,  但確沒有筆號 !!  要刪除 !!!")
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.Seek(CDbl(PKREC))
                        ' If the record being removed carries NMK "L", the mark moves to the
                        ' record before it, provided that record has NMK "Y". With only one
                        ' record, or when the removed one is first, it stays on the same record.
                        If Rs1!NMK.Value = "L" Then
                            Rs1.Requery()
                            Rs1.Index = "ITMREC"
                            Rs1.Seek(CDbl(PKREC))
                            If Rs1.RecordCount > 1 Then
                                Rs1.MovePrevious()
                                If Rs1.BOF = True Then
                                    Rs1.MoveNext()

                                End If
                            End If
                            If Rs1!NMK.Value = "Y" Then
                                Rs1!NMK.Value = "L"
                                Rs1.Update()
                            End If

                        End If
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.Seek(CDbl(PKREC))
                        Rs1.Delete()
                        Rs1.Update()

                        ' After the delete, ITMREC is renumbered from RecordCount down to 1,
                        ' walking backwards, so the numbers stay contiguous. For example, deleting
                        ' item 3 of 5 leaves four records numbered 1 to 4.
                        PKRECNO = Rs1.RecordCount
                        Rs1.MoveLast()
                        Do While Rs1.BOF = False
                            Rs1!ITMREC.Value = PKRECNO
                            PKRECNO = PKRECNO - 1
                            Rs1.MovePrevious()
                        Loop

                    Else
                        ' A record tied to an order takes its department from OTR5, or from
                        ' ProSinMdl01.DptChoose when OTR5 is blank or null. It keeps the order
                        ' number and RCN, and clears the description boxes Text18 to Text117.
                        If IsDBNull(Rs1!PIODNB.Value) = False AndAlso Trim(Rs1!PIODNB.Value) <> "" Then

                            If IsDBNull(Rs1!OTR5.Value) = True OrElse Trim(Rs1!OTR5.Value) = "" Then
                                DEPTCODE = ProSinMdl01.DptChoose
                            Else
                                DEPTCODE = Trim(Rs1!OTR5.Value)
                            End If
                            ExpTableStru.PINO = Rs1!PIODNB.Value
                            PIRCN = Rs1!RCN.Value
                            RECN = Rs1!RCN.Value
                            For I As Integer = 8 To 17
                                PanelRs1Pk.Controls("Text1" & I).Text = ""
                            Next


                        Else
                            ' A record with no order number clears PINO, PIRCN and RECN. Its ten
                            ' descriptions DESP1 to DESP10 fill Text18 to Text117.
                            ExpTableStru.PINO = ""
                            PIRCN = 0
                            RECN = 0

                            Text18.Text = Rs1!DESP1.Value
                            Text19.Text = Rs1!DESP2.Value
                            Text110.Text = Rs1!DESP3.Value
                            Text111.Text = Rs1!DESP4.Value
                            Text112.Text = Rs1!DESP5.Value
                            Text113.Text = Rs1!DESP6.Value
                            Text114.Text = Rs1!DESP7.Value
                            Text115.Text = Rs1!DESP8.Value
                            Text116.Text = Rs1!DESP9.Value
                            Text117.Text = Rs1!DESP10.Value

                        End If

                        Text10.Text = Rs1!PK1.Value

                        ' The O-prefixed fields copy the stored values, so the totals below come
                        ' from the record and not from the editable text.
                        OPK1 = Rs1!PK1.Value
                        Text11.Text = Rs1!PK2.Value
                        OPK2 = Rs1!PK2.Value

                        Text12.Text = Rs1!SQ.Value
                        OPKSQ = Rs1!SQ.Value
                        Text13.Text = Rs1!NW.Value
                        ONW = Rs1!NW.Value
                        Text14.Text = Rs1!GW.Value
                        OGW = Rs1!GW.Value
                        Text15.Text = Rs1!MEA.Value
                        OMEA = Rs1!MEA.Value
                        Text16.Text = Rs1!PKTL.Value

                        ' OCTN1 is replaced just below by the box count taken from the range.
                        OCTN1 = Rs1!CTN1.Value
                        Text17.Text = Rs1!HSCODE.Value

                        ' Totals are multiplied by the number of boxes in the range. With PK1 = 3
                        ' and PK2 = 7 there are 5 boxes, so SQ 10 gives OPKTQ 50. PK2 = 0 counts
                        ' as one box.
                        If OPK2 <> 0 Then
                            OPKTQ = OPKSQ * (OPK2 - OPK1 + 1)
                            OTGW = OGW * (OPK2 - OPK1 + 1)
                            OTMEA = OMEA * (OPK2 - OPK1 + 1)
                            OCTN1 = OPK2 - OPK1 + 1
                        Else
                            OPKTQ = OPKSQ * 1
                            OTGW = OGW * 1
                            OTMEA = OMEA * 1
                            OCTN1 = 1
                        End If


                    End If
                End If
                ' In IN mode, an item whose ITMREC equals RecordCount is the last one. Inserting
                ' after it is refused, and PkItemChoose runs again.
                If ProSinMdl01.Para2 = "IN" Then
                    If Trim(InsertType) = "" Then
                        If Rs1!ITMREC.Value = Rs1.RecordCount Then

                            MsgBox("插在最後一項的後面請用新增模式加到最後一項 !!!")
                            PkItemChoose()

                        Else
                            ProSinMdl01.MSG = "你是否要在這一項後面插入資料 !!"
                            ProSinMdl01.STYLE = vbYesNo + vbMsgBoxSetForeground
                            ProSinMdl01.MSGREPLY = MsgBox(ProSinMdl01.MSG, ProSinMdl01.STYLE)

                            ' After a Yes, the new item goes after the current item's last box
                            ' number: PK2, or PK1 when PK2 is 0. A No leaves InsertAfterPkno
                            ' unchanged.
                            If ProSinMdl01.MSGREPLY = vbYes Then
                                If Rs1!PK2.Value <> 0 Then
                                    InsertAfterPkno = Rs1!PK2.Value
                                Else
                                    InsertAfterPkno = Rs1!PK1.Value
                                End If
                            Else
                            End If
                        End If

                    Else
                        ' When InsertType is set, the user must confirm that the insert is a parts
                        ' item. A pending "L" marks the current record NMK "Y".
                        ProSinMdl01.II1 = MsgBox("這筆是零件分裝的項目 ! 你確定要插入的項目是零件分裝的項目嗎 !!", vbYesNo)
                        If ProSinMdl01.II1 = vbYes Then
                            If InsertType = "L" Then
                                Rs1!NMK.Value = "Y"
                                Rs1.Update()
                                InsertType = "Y"

                            End If

                            ' Moving the mode to Para3 and clearing Para2 means that later calls
                            ' skip the AM, DL and IN branches of this method.
                            ProSinMdl01.Para3 = "IN"
                            ProSinMdl01.Para2 = ""

                            InsertType = "Y"


                        Else

                        End If

                    End If

                End If
            End If

        End If
    End Sub
End Class
