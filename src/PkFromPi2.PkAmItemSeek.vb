' Drives the packing-list item panel of PkFromPi2 over the record set Rs1. PkAmItemSeek re-finds
' the item chosen in Rs1 and, depending on Para2, deletes it and renumbers the rest, loads its
' values into the edit boxes, or records where a new item goes. The key handler and BtnCfmDo then
' move focus between those boxes and submit them. All three branch on the shared values NowPkgType
' and Para2. In AM mode, PkAmItemSeek fills OPK1, OPKTQ, OTGW and the other O-prefixed fields from
' the record, ahead of the edits that the handlers pass on to ChkQty, Pk2orMorePiLoop,
' PkMToMPiLoop or PkItemAddForParts.
Imports PELNEREX.ProSinMdl01
Partial Public Class PkFromPi2
    Inherits Form

    ''' <summary>
    ''' Works only when TxtR1Show is PKAM or PKAD. Para2 picks the action: AM loads the item for
    ''' editing, DL loads it for deletion, and IN prepares an insertion after it. AM and DL also
    ''' delete on the spot any item that has an order number but an RCN of 0.
    ''' </summary>
    Sub PkAmItemSeek()
        If TxtR1Show = "PKAM" Or TxtR1Show = "PKAD" Then
            ' Requery moves to the first record, so the chosen item is sought again by its ITMREC.
            Dim hadRec As Boolean = Not (Rs1.BOF Or Rs1.EOF)
            If hadRec Then PKREC = Rs1.Fields("ITMREC").Value
            Rs1.Requery()
            ' The index is set again after each Requery so that Seek can find the row by ITMREC.
            Rs1.Index = "ITMREC"
            If hadRec Then Rs1.Seek(CDbl(PKREC))
            ' When the set was empty before the requery, no seek runs, and an EOF position here
            ' ends the method with a message.
            If Rs1.EOF Then
                MsgBox("Not FOUND !!")
                Exit Sub
            End If
            PKREC = Rs1.Fields("ITMREC").Value
            If Para2 = "AM" Or Para2 = "DL" Then
                ' An item that carries PIODNB text but has RCN 0 is removed at once, whatever mode
                ' of AM or DL was asked for.
                If Rs1.Fields("PIODNB").Value <> "" And Rs1.Fields("RCN").Value = 0 Then
                    MsgBox("此項有訂單號碼,  但確沒有筆號 !!  要刪除 !!!")
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.Seek(CDbl(PKREC))
                    ' When the item to delete holds the "L" mark, the record before it gets that
                    ' mark back if its mark is "Y". With only one record, or at the first record,
                    ' the check falls on the item itself.
                    If Rs1.Fields("NMK").Value = "L" Then
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.Seek(CDbl(PKREC))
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
                    ' Renumbers from the end backwards so that ITMREC runs 1..N again. For
                    ' example, deleting item 3 of 5 leaves 4 records, which get 4, 3, 2 and 1
                    ' walking from the last.
                    PKRECNO = Rs1.RecordCount
                    Rs1.MoveLast()
                    Do While Not Rs1.BOF
                        Rs1.Fields("ITMREC").Value = PKRECNO
                        PKRECNO = PKRECNO - 1
                        Rs1.MovePrevious()
                    Loop
                Else
                    ' An item tied to an order number takes its descriptions from elsewhere, so
                    ' the ten description boxes are cleared. DEPTCODE falls back to DptChoose when
                    ' OTR5 is null or blank.
                    If IsDBNull(Rs1.Fields("PIODNB").Value) = False AndAlso Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                        If IsDBNull(Rs1.Fields("OTR5").Value) = True OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                            DEPTCODE = DptChoose
                        Else
                            DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                        End If
                        ExpTableStru.PINO = Rs1.Fields("PIODNB").Value
                        PIRCN = Rs1.Fields("RCN").Value
                        RECN = Rs1.Fields("RCN").Value
                        ' The box name is built by concatenation, so X = 8 gives Text18 and X = 10
                        ' gives Text110, covering Text18..Text117.
                        For X As Integer = 8 To 17
                            PanelRs1Pk.Controls("Text1" & X).Text = ""
                        Next
                    Else
                        ExpTableStru.PINO = ""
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
                    ' A PK2 of 0 means a single carton. Otherwise the range is inclusive: PK1 5
                    ' and PK2 8 give 4 cartons, so OPKTQ = SQ × 4, and OTGW and OTMEA are likewise
                    ' four times GW and MEA.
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
            If Para2 = "IN" Then
                If Trim(InsertType) = "" Then
                    ' Because ITMREC is kept as 1..N, an item whose ITMREC equals RecordCount is
                    ' the last one. Inserting after it is refused, and the item chooser is
                    ' reopened.
                    If Rs1.Fields("ITMREC").Value = Rs1.RecordCount Then
                        MsgBox("插在最後一項的後面請用新增模式加到最後一項 !!!")
                        PkItemChoose()
                        Exit Sub
                    End If
                    MSG = "你是否要在這一項後面插入資料 !!"
                    STYLE = vbMsgBoxRight + vbYesNo
                    MSGREPLY = MsgBox(MSG, STYLE)
                    If MSGREPLY = vbYes Then
                        ' The new item goes after the last carton number of this item: PK2 when it
                        ' is a range, otherwise PK1.
                        If Rs1.Fields("PK2").Value <> 0 Then
                            InsertAfterPkno = Rs1.Fields("PK2").Value
                        Else
                            InsertAfterPkno = Rs1.Fields("PK1").Value
                        End If
                    Else
                        Exit Sub
                    End If
                Else
                    ' A non-blank InsertType makes this a parts insertion, confirmed by the user.
                    ' An "L" mark on the current record becomes "Y". Para2 is then cleared and
                    ' Para3 set to IN, so later code sees the insert through Para3.
                    II1 = MsgBox("這筆是零件分裝的項目 ! 你確定要插入的項目是零件分裝的項目嗎 !!", MsgBoxStyle.YesNo)
                    If II1 = vbYes Then
                        If InsertType = "L" Then
                            Rs1.Fields("NMK").Value = "Y"
                            Rs1.Update()
                            InsertType = "Y"
                        End If
                        Para3 = "IN"
                        Para2 = ""
                        InsertType = "Y"
                    Else
                        Exit Sub
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Shared KeyDown handler for Text10..Text17. The target control is found by the name "Text1"
    ''' plus a number, so the reach of Enter, Up and Down differs for each NowPkgType. In PARTS
    ''' mode, no key does anything here.
    ''' </summary>
    Private Sub Text10_KeyDown(sender As Object, e As KeyEventArgs) Handles Text10.KeyDown, Text17.KeyDown, Text16.KeyDown, Text15.KeyDown, Text14.KeyDown, Text13.KeyDown, Text12.KeyDown, Text11.KeyDown
        T1 = T1
        If NowPkgType <> "2TO1" And NowPkgType <> "MTOM" And NowPkgType <> "PARTS" Then
            If Para2 = "AM" Then
                If e.KeyCode = Keys.Enter Then
                    ' Enter cycles Text10..Text17 and wraps from Text17 back to Text10. Up stops
                    ' at Text10.
                    If T1 < 7 Then
                        PanelRs1Pk.Controls("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text10.Focus()
                        T1 = 0
                    End If
                End If
                If e.KeyCode = Keys.Up Then
                    If T1 > 0 Then
                        PanelRs1Pk.Controls("Text1" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text10.Focus()
                        T1 = 0
                    End If
                End If
                If e.KeyCode = Keys.Down Then
                    ' Down stops at Text16 and does not go on to Text17.
                    If T1 < 6 Then
                        PanelRs1Pk.Controls("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text16.Focus()
                        T1 = 6
                    End If
                End If
                ' PageDown submits the item, with the same checks as BtnCfmDo before ChkQty.
                If e.KeyCode = Keys.PageDown Then
                    If Para2 = "AM" Then
                        If IsNumeric(Text10.Text) = False Or IsNumeric(Text11.Text) = False Or IsNumeric(Text12.Text) = False Then
                            MsgBox("箱號數量要輸 [數字], 重新來吧 !!!")
                            Exit Sub
                        End If
                        ' An end carton of 0 stands for a single carton. Otherwise the end must
                        ' not be below the start, so 5 to 3 is refused, while 5 to 0 and 5 to 5
                        ' pass.
                        If Text11.Text <> 0 And Text11.Text < CDbl(Text10.Text) Then
                            MsgBox("後面的箱號 不能比 前面的箱號 小 , 重新來吧 !!!")
                            Exit Sub
                        End If
                        If Text10.Text < 0 Or Text11.Text < 0 Or Text12.Text < 0 Then
                            MsgBox("箱號, 數量 都不能小於 0  , 重新來吧 !!!")
                            Exit Sub
                        End If
                        ' A nonzero end carton needs a start above 0, so 0 to 4 is refused.
                        If Text11.Text <> 0 And Text10.Text <= 0 Then
                            MsgBox(" 後面的箱號不是0,前面箱號不能是0 !!! , 重新來吧 !!!")
                            Exit Sub
                        End If
                        ChkQty()
                    Else
                        ChkQty()
                    End If
                End If
            End If
            If Para2 = "DL" Then
                If e.KeyCode = Keys.PageDown Then
                    ChkQty()
                End If
            End If
        Else
            If NowPkgType = "2TO1" Then
                ' In 2TO1 mode, Enter cycles only Text10..Text16, and Down stops at Text15.
                If e.KeyCode = Keys.Enter Then
                    If T1 < 6 Then
                        PanelRs1Pk.Controls("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text10.Focus()
                        T1 = 0
                    End If
                End If
                If e.KeyCode = Keys.Up Then
                    If T1 > 0 Then
                        PanelRs1Pk.Controls("Text1" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text10.Focus()
                        T1 = 0
                    End If
                End If
                If e.KeyCode = Keys.Down Then
                    If T1 < 5 Then
                        PanelRs1Pk.Controls("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text15.Focus()
                        T1 = 5
                    End If
                End If
                If e.KeyCode = Keys.PageDown Then
                    Pk2orMorePiLoop()
                End If
            End If
            If NowPkgType = "MTOM" Then
                If e.KeyCode = Keys.Enter Then
                    ' In MTOM mode, the number runs up to 17 and the name is concatenated, so
                    ' after Text17 come Text18, Text19, Text110 and on to Text117. Enter and Down
                    ' therefore also walk the ten description boxes.
                    If T1 < 17 Then
                        PanelRs1Pk.Controls("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text10.Focus()
                        T1 = 0
                    End If
                End If
                If e.KeyCode = Keys.Up Then
                    If T1 > 0 Then
                        PanelRs1Pk.Controls("Text1" & T1 - 1).Focus()
                        T1 = T1 - 1
                    Else
                        Text10.Focus()
                        T1 = 0
                    End If
                End If
                If e.KeyCode = Keys.Down Then
                    If T1 < 17 Then
                        PanelRs1Pk.Controls("Text1" & T1 + 1).Focus()
                        T1 = T1 + 1
                    Else
                        Text117.Focus()
                        T1 = 17
                    End If
                End If
                If e.KeyCode = Keys.PageDown Then
                    PkMToMPiLoop()
                End If
            End If
            If NowPkgType = "PARTS" Then
            End If
        End If
    End Sub
    ''' <summary>
    ''' Click path for submitting the panel. In normal mode, AM input is checked the same way as
    ''' PageDown before ChkQty, and DL goes straight to ChkQty. 2TO1 and MTOM hand off to their own
    ''' loops, and PARTS adds a part or backs out.
    ''' </summary>
    Private Sub BtnCfmDo_Click(sender As Object, e As EventArgs) Handles BtnCfmDo.Click
        If NowPkgType <> "2TO1" And NowPkgType <> "MTOM" And NowPkgType <> "PARTS" Then
            If Para2 = "AM" Then
                If Para2 = "AM" Then
                    If IsNumeric(Text10.Text) = False Or IsNumeric(Text11.Text) = False Or IsNumeric(Text12.Text) = False Then
                        MsgBox("箱號數量要輸 [數字], 重新來吧 !!!")
                        Exit Sub
                    End If
                    If Text11.Text <> 0 And Text11.Text < CDbl(Text10.Text) Then
                        MsgBox("後面的箱號 不能比 前面的箱號 小 , 重新來吧 !!!")
                        Exit Sub
                    End If
                    If Text10.Text < 0 Or Text11.Text < 0 Or Text12.Text < 0 Then
                        MsgBox("箱號, 數量 都不能小於 0  , 重新來吧 !!!")
                        Exit Sub
                    End If
                    If Text11.Text <> 0 And Text10.Text <= 0 Then
                        MsgBox(" 後面的箱號不是0,前面箱號不能是0 !!! , 重新來吧 !!!")
                        Exit Sub
                    End If
                    ChkQty()
                Else
                    ChkQty()
                End If
            End If
            If Para2 = "DL" Then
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
                ' A non-numeric carton number is treated as 0, so the empty-panel test below can
                ' compare it.
                If IsNumeric(Text10.Text) = False Then
                    Text10.Text = 0
                End If
                ' A zero carton number together with ten blank description boxes means nothing was
                ' entered. If PkBackRec is above 0, the item list is shown again from an earlier
                ' record, and in every case nothing is added.
                If Text10.Text = 0 And Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then
                    If PkBackRec > 0 Then
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.MoveLast()
                        ' Steps back PkBackRec records from the last and leaves PkBackRec at 0.
                        ' With 10 records and PkBackRec 2, the start is the 8th record.
                        Do While PkBackRec > 0
                            Rs1.MovePrevious()
                            PkBackRec = PkBackRec - 1
                        Loop
                        BgnItemRs1 = Rs1.Fields("ITMREC")
                        NowRs1Size = "SMALL"
                        BeginShowRs1 = "N"
                        PkItemChoose()
                        PiItemShowForPkaddIn()
                    End If
                    Exit Sub
                End If
                ' Anything else in the panel is added as a parts item, with TXT1SHOW set to 2 just
                ' before the call.
                TXT1SHOW = "2"
                PkItemAddForParts()
            End If
        End If
    End Sub
End Class
