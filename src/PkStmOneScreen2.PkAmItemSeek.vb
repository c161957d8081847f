' Finds the current packing item in Rs1 by its ITMREC key and, depending on Para2, either deletes
' an order-linked item that has no row number and renumbers the rest, loads the item into the text
' boxes and the O-prefixed variables, or prepares an insert after it. Before each Seek, Rs1 is
' requeried and the ITMREC index is set again. BtnCfmDo_Clickold checks the box-number entries
' before ChkQty. For PARTS packing it steps Rs1 back from the last record. CallPiFileOnly opens an
' order's own Jet database as Rs5, with Seek access on ITMREC.
Imports ADODB

Partial Public Class PkStmOneScreen2
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs only while TxtR1Show is PKAM or PKAD. It reads Para2 and InsertType and writes shared
    ''' fields such as PKREC, PIRCN, RECN, DEPTCODE and the O-prefixed values.
    ''' </summary>
    Public Sub PkAmItemSeek()

        If TxtR1Show = "PKAM" Or TxtR1Show = "PKAD" Then

            ' Requery refreshes Rs1 from the table and setting the index again lets the later Seek
            ' calls work on ITMREC. The chosen item is found again after the requery.
            Dim hadRec As Boolean = Not (Rs1.BOF Or Rs1.EOF)
            ' ITMREC is saved before the requery because Requery moves the cursor back to the
            ' first record, and the chosen item would otherwise be lost.
            If hadRec Then PKREC = Rs1.Fields("ITMREC").Value
            Rs1.Requery()
            Rs1.Index = "ITMREC"
            If hadRec Then Rs1.Seek(CDbl(PKREC), SeekEnum.adSeekFirstEQ)

            ' An empty recordset, or a Seek that finds no match, leaves EOF true, so the routine
            ' stops here before any field is read.
            If Rs1.EOF = True Then
                MsgBox("Not FOUND !!")
                Exit Sub
            End If

            PKREC = Rs1.Fields("ITMREC").Value
            If Para2 = "AM" Or Para2 = "DL" Then
                If Not IsDBNull(Rs1.Fields("PIODNB").Value) AndAlso Rs1.Fields("PIODNB").Value <> "" And Rs1.Fields("RCN").Value = 0 Then
                    MsgBox("此項有訂單號碼,  但確沒有筆號 !!  要刪除 !!!")
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.Seek(CDbl(PKREC), SeekEnum.adSeekFirstEQ)

                    ' If the item is marked "L", the record just before it is checked, and a "Y"
                    ' mark there is changed to "L". With more than one record, the cursor steps
                    ' back one; if that hits BOF (the item is first), it steps forward again onto
                    ' the item itself, whose mark is not "Y".
                    If Rs1.Fields("NMK").Value = "L" Then
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.Seek(CDbl(PKREC), SeekEnum.adSeekFirstEQ)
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
                    ' modify itmrec no for following
                    Rs1.Requery()
                    Rs1.Index = "ITMREC"
                    Rs1.Seek(CDbl(PKREC), SeekEnum.adSeekFirstEQ)
                    ' After the delete, ITMREC is rewritten downward from the new record count in
                    ' index order, which closes the gap. Example: keys 1,2,4,5 with a count of 4
                    ' become 4,3,2,1 from last to first.
                    Rs1.Delete()
                    Rs1.Update()
                    PKRECNO = Rs1.RecordCount
                    Rs1.MoveLast()

                    Do Until Rs1.BOF = True
                        Rs1.Fields("ITMREC").Value = PKRECNO
                        PKRECNO -= 1
                        Rs1.MovePrevious()
                    Loop
                Else
                    ' This branch handles items that are not deleted. For an item with an order
                    ' number, the department comes from OTR5, falling back to DptChoose when OTR5
                    ' is null or blank.
                    If Not IsDBNull(Rs1.Fields("PIODNB").Value) AndAlso Trim(Rs1.Fields("PIODNB").Value) <> "" Then
                        If IsDBNull(Rs1.Fields("OTR5").Value) OrElse Trim(Rs1.Fields("OTR5").Value) = "" Then
                            DEPTCODE = DptChoose
                        Else
                            DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                        End If
                        ExpTableStru.PINO = Rs1.Fields("PIODNB").Value
                        PIRCN = Rs1.Fields("RCN").Value
                        RECN = Rs1.Fields("RCN").Value
                        ' The built names run Text18, Text19, Text110 … Text117. For example, 10
                        ' gives "Text110". These are the same ten boxes that the other branch
                        ' fills with DESP1 to DESP10.
                        For iLoop10 As Integer = 8 To 17
                            PanelText1.Controls("Text1" & iLoop10).Text = ""
                        Next iLoop10
                    Else
                        ' An item with no order number has no order row, so PINO is blanked, both
                        ' row numbers are set to zero, and its own ten description lines are
                        ' shown.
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

                    ' Each value is shown in its box and also copied into an O-prefixed variable,
                    ' keeping the values as they were loaded.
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

                    ' A nonzero PK2 means a box range of PK2-PK1+1 boxes, and zero means a single
                    ' box. Example: PK1=3, PK2=7, SQ=12 gives 5 boxes, OPKTQ=60 and OTGW=GW*5.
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
                    ' Because ITMREC runs 1 to RecordCount, only the last item matches the count,
                    ' so an insert after it is refused and the user is sent back to PkItemChoose.
                    If Rs1.Fields("ITMREC").Value = Rs1.RecordCount Then
                        MsgBox("插在最後一項的後面請用新增模式加到最後一項 !!!")
                        PkItemChoose()
                        Exit Sub
                    End If
                    MSG = "你是否要在這一項後面插入資料 !!"
                    STYLE = vbYesNo + vbMsgBoxRight
                    MSGREPLY = MsgBox(MSG, STYLE)
                    ' The insert point is the item's last box number, or its first box number when
                    ' it is a single box. InputTrn is set to "1" on both answers.
                    If MSGREPLY = vbYes Then
                        ' DON'T REQUERY, USE THE NOW POSISTION 

                        If Rs1.Fields("PK2").Value <> 0 Then
                            InsertAfterPkno = Rs1.Fields("PK2").Value
                        Else
                            InsertAfterPkno = Rs1.Fields("PK1").Value
                        End If
                        InputTrn = "1"
                        PiodrItemInput()
                    Else
                        InputTrn = "1"
                        PkItemChoose()
                    End If
                Else
                    ' A nonblank InsertType marks a parts-packing item. On Yes, an "L" mark on the
                    ' current record becomes "Y", Para3 takes over the insert mode, and Para2 is
                    ' cleared.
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
    ''' For packing types other than 2TO1, MTOM and PARTS, in AM mode the first box (Text10), last
    ''' box (Text11) and quantity (Text12) must be numeric, nonnegative and in order, and a nonzero
    ''' last box needs a first box above 0, before ChkQty runs. DL mode goes straight to ChkQty.
    ''' </summary>
    Private Sub BtnCfmDo_Clickold(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If NowPkgType <> "2TO1" And NowPkgType <> "MTOM" And NowPkgType <> "PARTS" Then
            If Para2 = "AM" Then
                If Para2 = "AM" Then
                    If Not IsNumeric(Text10.Text) Or Not IsNumeric(Text11.Text) Or Not IsNumeric(Text12.Text) Then
                        MsgBox("箱號數量要輸 [數字], 重新來吧 !!!")
                        Exit Sub
                    Else
                        ' The numeric check above comes first so these implicit text-to-number
                        ' comparisons can convert. Example: first 5, last 3 is rejected, while a
                        ' last box of 0 skips the order check.
                        If Text11.Text <> 0 And CDbl(Text11.Text) < CDbl(Text10.Text) Then
                            MsgBox("後面的箱號 不能比 前面的箱號 小 , 重新來吧 !!!")
                            Exit Sub
                        Else
                            If Text10.Text < 0 Or _
                                Text11.Text < 0 Or _
                                Text12.Text < 0 Then
                                MsgBox("箱號, 數量 都不能小於 0  , 重新來吧 !!!")
                                Exit Sub
                            Else
                                If Text11.Text <> 0 And _
                                Text10.Text <= 0 Then
                                    MsgBox(" 後面的箱號不是0,前面箱號不能是0 !!! , 重新來吧 !!!")
                                    Exit Sub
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
            If Para2 = "DL" Then
                ChkQty()
            End If
        Else
            If NowPkgType = "2TO1" Then
            End If
            If NowPkgType = "MTOM" Then
            End If
            ' In PARTS mode, a non-numeric first box counts as 0. When the first box is 0 and all
            ' ten description boxes are blank, the cursor moves PkBackRec records back from the
            ' last record: for example, with 10 records and PkBackRec=3 it lands on the 7th.
            ' Otherwise TXT1SHOW becomes "2".
            If NowPkgType = "PARTS" Then
                If Not IsNumeric(Text10.Text) Then
                    Text10.Text = 0
                End If
                If Text10.Text = 0 And _
                    Trim(Text18.Text) = "" And _
                    Trim(Text19.Text) = "" And _
                    Trim(Text110.Text) = "" And _
                    Trim(Text111.Text) = "" And _
                    Trim(Text112.Text) = "" And _
                    Trim(Text113.Text) = "" And _
                    Trim(Text114.Text) = "" And _
                    Trim(Text115.Text) = "" And _
                    Trim(Text116.Text) = "" And _
                    Trim(Text117.Text) = "" Then
                    If PkBackRec > 0 Then
                        Rs1.Requery()
                        Rs1.Index = "ITMREC"
                        Rs1.MoveLast()
                        Do Until PkBackRec <= 0
                            Rs1.MovePrevious()
                            PkBackRec -= 1
                        Loop
                        BgnItemRs1 = Rs1.Fields("ITMREC")
                        NowRs1Size = "SMALL"
                        BeginShowRs1 = "N"
                    End If
                Else
                    TXT1SHOW = "2"
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' AdoPiFile runs first, before PINO is read to name the file. The trailing semicolon after
    ''' ".MDB" ends the Data Source part, so the password part follows directly. The index is set
    ''' before Open, and a server-side cursor with adCmdTableDirect is what allows Seek on ITMREC.
    ''' RsOp5 becomes "Y" only if Open does not raise an error.
    ''' </summary>
    Public Sub CallPiFileOnly()
        ExpTableStru.AdoPiFile()
        Mdb5 = OPIDIR & ExpTableStru.PINO & ".MDB;"
        SqlString5 = "TABLE1"
        Conn5 = New ADODB.Connection
        Rs5 = New ADODB.Recordset
        Conn5.Open("Provider=microsoft.jet.oledb.4.0; Data Source=" & Mdb5 & "Jet OLEDB:Database Password=" & PSWD & ";")
        Rs5.CursorLocation = CursorLocationEnum.adUseServer
        Rs5.Index = "ITMREC"
        Rs5.Open(SqlString5, Conn5, CursorTypeEnum.adOpenKeyset, LockTypeEnum.adLockOptimistic, CommandTypeEnum.adCmdTableDirect)
        RsOp5 = "Y"
    End Sub
End Class
