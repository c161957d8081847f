' Finds the packing item currently chosen in Rs1 again and, depending on the mode in Para2, does
' one of three things: deletes it and renumbers the rest, loads its fields into the edit boxes
' with derived totals, or prepares an insertion after it. BtnCfmDo_Click checks the carton-number
' and quantity boxes for ordinary package types before ChkQty runs, and sends other package types
' to their own loops or to the parts add routine. CallPiFileOnly opens the database named by PINO
' as Rs5; PkAmItemSeek sets PINO from the sought item, or clears it when the item has no order
' number.
Partial Public Class PkStmOneScreen
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to "2" here just before PkItemAddForParts runs; no other value is written in this class.
    ''' </summary>
    Dim TXT1SHOW As Object

    '=========================================================PkAmItemSeek

    Sub PkAmItemSeek()

        ' Only the PKAM and PKAD screens are handled; for any other value the sub does nothing.
        If TxtR1Show = "PKAM" Or TxtR1Show = "PKAD" Then

            ' Requery moves to the first record, so the chosen item is sought again by its ITMREC.
            Dim hadRec As Boolean = Not (Rs1.BOF Or Rs1.EOF)
            ' ITMREC is saved before Requery because Requery moves the cursor to the first record;
            ' with no current record the cursor simply stays there.
            If hadRec Then PKREC = Rs1.Fields("ITMREC").Value
            Rs1.Requery
            Rs1.Index = "ITMREC"
            ' Seek option 1 is adSeekFirstEQ, so it lands on the first record whose ITMREC equals
            ' PKREC.
            If hadRec Then Rs1.Seek(CDbl(PKREC), 1)

            ' EOF after the seek means no record has that ITMREC, so nothing below runs.
            If Rs1.EOF = True Then

                MsgBox("Not FOUND !!")
                Exit Sub

            End If


            PKREC = Rs1.Fields("ITMREC").Value

            '================================================================================================================
            '************* KEY EDIT CHECK 2008/11/09



            If Para2 = "AM" Or Para2 = "DL" Then


                ' An item with an order number but an RCN of 0 is deleted, after its NMK marker
                ' has been dealt with.
                If Rs1.Fields("PIODNB").Value <> "" And Rs1.Fields("RCN").Value = 0 Then
                    MsgBox("此項有訂單號碼,  但確沒有筆號 !!  要刪除 !!!")

                    Rs1.Requery
                    Rs1.Index = "ITMREC"

                    Rs1.Seek(CDbl(PKREC), 1)

                    ' When the item's NMK is "L", the record before it gets "L" if it holds "Y".
                    ' When the item is first, MovePrevious reaches BOF and MoveNext returns to the
                    ' item itself, whose "L" fails the "Y" test, so nothing changes.
                    If Rs1.Fields("NMK").Value = "L" Then

                        Rs1.Requery
                        Rs1.Index = "ITMREC"

                        Rs1.Seek(CDbl(PKREC), 1)

                        If Rs1.RecordCount > 1 Then
                            Rs1.MovePrevious()

                            If Rs1.BOF = True Then
                                Rs1.MoveNext()
                            End If
                        End If

                        If Rs1.Fields("NMK").Value = "Y" Then
                            Rs1.Fields("NMK").Value = "L"
                            Rs1.Update()
                        End If

                    End If

                    Rs1.Requery
                    Rs1.Index = "ITMREC"

                    Rs1.Seek(CDbl(PKREC), 1)

                    ' After the delete, ITMREC values are rewritten so they run from 1 to
                    ' RecordCount without a gap.
                    Rs1.Delete()
                    Rs1.Update()

                    PKRECNO = Rs1.RecordCount
                    Rs1.MoveLast()

                    ' Walks backward from the last record, counting down from RecordCount.
                    ' Example: with ITMREC 1,2,4,5 left, the records get 4, 3, 2, 1 from last to
                    ' first.
                    Do Until Rs1.BOF = True


                        Rs1.Fields("ITMREC").Value = PKRECNO

                        PKRECNO = PKRECNO - 1

                        Rs1.MovePrevious()

                    Loop

                Else

                    ' When the item has an order number, the department comes from OTR5, or from
                    ' DptChoose if OTR5 is null or blank, and the ten description boxes are
                    ' emptied. Otherwise the boxes are filled from DESP1 to DESP10.
                    If Not IsDBNull(Rs1.Fields("PIODNB").Value) AndAlso Not Trim(Rs1.Fields("PIODNB").Value) = "" Then
                        If IsDBNull(Rs1.Fields("OTR5").Value) = True OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                            DEPTCODE = DptChoose
                        Else
                            DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                        End If
                        PINO = Rs1.Fields("PIODNB").Value
                        PIRCN = Rs1.Fields("RCN").Value
                        RECN = Rs1.Fields("RCN").Value

                        For I As Integer = 8 To 17
                            ' Names built for I = 8 to 17 are Text18, Text19 and Text110 to
                            ' Text117, the same ten boxes filled in the other branch.
                            PanelText1.Controls("Text1" & I).Text = ""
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


                    ' Each field is written both to its text box and to a matching variable.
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
                    ' Both branches below overwrite OCTN1 with a count derived from the carton
                    ' numbers.
                    OCTN1 = Rs1.Fields("CTN1").Value
                    Text17.Text = Rs1.Fields("HSCODE").Value

                    ' A non-zero PK2 means a carton range from PK1 to PK2. Example: PK1 = 3, PK2 =
                    ' 7 and SQ = 10 give 5 cartons, OPKTQ = 50, and GW and MEA each multiplied by
                    ' 5. A PK2 of 0 means a single carton.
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

                    ' An ITMREC equal to RecordCount means the item is last; insertion is refused
                    ' and control returns to item selection.
                    If Rs1.Fields("ITMREC").Value = Rs1.RecordCount Then

                        MsgBox("插在最後一項的後面請用新增模式加到最後一項 !!!")
                        PkItemChoose()
                        '2011/04/13
                        Exit Sub

                    End If

                    MSG = "你是否要在這一項後面插入資料 !!"
                    STYLE = MsgBoxStyle.YesNo + MsgBoxStyle.MsgBoxSetForeground
                    MsgReply = MsgBox(MSG, STYLE)

                    ' Insertion goes after the item's last carton number, which is PK2 for a range
                    ' and PK1 for a single carton.
                    If MsgReply = MsgBoxResult.Yes Then
                        '2017/02/17
                        If Rs1.Fields("PK2").Value <> 0 Then
                            InsertAfterPkno = Rs1.Fields("PK2").Value
                        Else
                            InsertAfterPkno = Rs1.Fields("PK1").Value
                        End If

                        InputTrn = "1"

                        PiodrItemInput()

                    Else

                        ' Declining returns to item selection with InputTrn set to "1".
                        InputTrn = "1"

                        PkItemChoose()

                        '2011/04/13
                        Exit Sub

                    End If

                Else
                    '2011/03/29 
                    '2011/07/21

                    II1 = MsgBox("這筆是零件分裝的項目 ! 你確定要插入的項目是零件分裝的項目嗎 !!", MsgBoxStyle.YesNo)

                    ' On Yes, a record whose InsertType is "L" gets NMK "Y". Para3 and Para2 then
                    ' switch from insert mode, and InsertType becomes "Y".
                    If II1 = MsgBoxResult.Yes Then


                        If InsertType = "L" Then

                            Rs1.Fields("NMK").Value = "Y"
                            Rs1.Update()

                            InsertType = "Y"

                        End If

                        '2011/07/21
                        Para3 = "IN"
                        Para2 = ""
                        InsertType = "Y"
                    Else


                    End If

                End If

            End If

        End If

        '==============2016/08/02

    End Sub



    Private Sub BtnCfmDo_Click(sender As Object, e As EventArgs)

        ' The 2TO1, MTOM and PARTS package types skip the validation below and go to their own
        ' routines.
        If NowPkgType <> "2TO1" And NowPkgType <> "MTOM" And NowPkgType <> "PARTS" Then

            '2008/12/08
            ''''2008/12/06 要決定這一行的動作
            If Para2 = "AM" Then

                If Para2 = "AM" Then

                    ' All three of Text10, Text11 and Text12 must be numeric before the range
                    ' checks compare them.
                    If Not IsNumeric(Text10.Text) Or Not IsNumeric(Text11.Text) Or Not IsNumeric(Text12.Text) Then

                        MsgBox("箱號數量要輸 [數字], 重新來吧 !!!")
                        '2017/02 
                        Exit Sub

                    End If

                    ' A second carton number of 0 means a single carton, so the order check is
                    ' skipped. Example: 5 then 3 is rejected.
                    If Text11.Text <> 0 And CDbl(Text11.Text) < CDbl(Text10.Text) Then
                        MsgBox("後面的箱號 不能比 前面的箱號 小 , 重新來吧 !!!")
                        Exit Sub

                    End If

                    If Text10.Text < 0 Or Text11.Text < 0 Or Text12.Text < 0 Then
                        MsgBox("箱號, 數量 都不能小於 0  , 重新來吧 !!!")
                        Exit Sub
                    End If

                    ' A range needs a first carton number of at least 1.
                    If Text11.Text <> 0 And Text10.Text <= 0 Then
                        MsgBox(" 後面的箱號不是0,前面箱號不能是0 !!! , 重新來吧 !!!")
                        Exit Sub

                    End If

                    ChkQty()

                Else

                    ChkQty()

                End If

            End If

            ' Delete mode calls ChkQty without checking the boxes.
            If Para2 = "DL" Then
                ChkQty()
            End If
        Else


            If NowPkgType = "2TO1" Then Pk2orMorePiLoop()

            If NowPkgType = "MTOM" Then PkMToMPiLoop()

            If NowPkgType = "PARTS" Then

                ' A non-numeric first carton number is treated as 0, so that an all-empty entry is
                ' caught by the test below.
                If Not IsNumeric(Text10.Text) Then Text10.Text = 0

                ' A completely empty entry steps back PkBackRec records from the last one and
                ' restarts item selection from there. Example: 10 records and a PkBackRec of 3
                ' take the ITMREC of the seventh record. PkBackRec ends at 0.
                If Text10.Text = 0 And Trim(Text18.Text) = "" And Trim(Text19.Text) = "" And Trim(Text110.Text) = "" And Trim(Text111.Text) = "" And _
                    Trim(Text112.Text) = "" And Trim(Text113.Text) = "" And Trim(Text114.Text) = "" And Trim(Text115.Text) = "" And _
                    Trim(Text116.Text) = "" And Trim(Text117.Text) = "" Then


                    If PkBackRec > 0 Then

                        Rs1.Requery()
                        Rs1.Index = "ITMREC"

                        Rs1.MoveLast()

                        Do Until PkBackRec <= 0

                            Rs1.MovePrevious()

                            PkBackRec = PkBackRec - 1

                        Loop

                        BgnItemRs1 = Rs1.Fields("ITMREC").Value

                        NowRs1Size = "SMALL"

                        BeginShowRs1 = "N"

                        PkItemChoose()

                        PiItemShowForPkaddIn()

                        '2011/06/23
                        Exit Sub


                    End If


                Else

                    ' Any entered value adds a parts item instead.
                    TXT1SHOW = "2"

                    PkItemAddForParts()

                End If

            End If

        End If

    End Sub

    Sub CallPiFileOnly()

        AdoPiFile()

        ' The trailing semicolon ends Data Source in the connection string, so the password key
        ' can follow directly.
        Mdb5 = OPIDIR + PINO + ".MDB;"

        SqlString5 = "TABLE1"

        Conn5 = New ADODB.Connection

        Rs5 = New ADODB.Recordset

        Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" + Mdb5 + "Jet OLEDB:Database Password=" + PSWD + ";")

        Rs5.CursorLocation = ADODB.CursorLocationEnum.adUseServer

        Rs5.Index = "ITMREC"

        ' Cursor type 1 is adOpenKeyset and lock type 3 is adLockOptimistic. A table-direct open
        ' with a server-side cursor is what allows Seek on the ITMREC index.
        Rs5.Open(SqlString5, Conn5, 1, 3, ADODB.CommandTypeEnum.adCmdTableDirect)

        ' RsOp5 set to "Y" records that Rs5 is now open.
        RsOp5 = "Y"

    End Sub



End Class
