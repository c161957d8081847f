' Loads one packing-list item into the editing screen and lays the screen out for it. When
' ExpTableStru.PINO is set, it picks a department data directory from NETORSIN and DEPTCODE,
' reopens the PI file through CallPiFileOnly under the condition shown, and seeks the item in Rs5.
' It then writes the quantity shipped under the current packing number into PSHQTY and copies the
' record's fields into labels, text boxes and module-level variables. When PINO is blank, the item
' is treated as a free-text note line, and only headings and running totals are shown. A negative
' per-shipment quantity sets WrongQty, which closes the form before any layout runs. Otherwise
' every control is positioned from base sizes scaled by ScrRate and ScrRate2, and Para2 switches
' captions and input states between "AM" and "DL".
Partial Class ExpPkStm1
    Inherits System.Windows.Forms.Form

    Sub PkItemShow()
        ' The two hide calls run before anything is filled in; the layout code further down sets
        ' Visible = True on each control this screen needs.
        Call ControlHide()
        Call ControlHide2()
        If ExpTableStru.PINO <> "" Then
            ' A NETORSIN of "SIN" uses the shared DistDir. Any other value picks a directory by
            ' the trimmed DEPTCODE, so " 3 " selects DistDir3, and a code outside "1" to "10",
            ' blank included, falls back to DistDir.
            If NETORSIN <> "SIN" Then
                If Trim(DEPTCODE) = "2" Then
                    DEPTDIR = DistDir2
                Else
                    If Trim(DEPTCODE) = "3" Then
                        DEPTDIR = DistDir3
                    Else
                        If Trim(DEPTCODE) = "4" Then
                            DEPTDIR = DistDir4
                        Else
                            If Trim(DEPTCODE) = "5" Then
                                DEPTDIR = DistDir5
                            Else
                                If Trim(DEPTCODE) = "6" Then
                                    DEPTDIR = DistDir6
                                Else
                                    If Trim(DEPTCODE) = "7" Then
                                        DEPTDIR = DistDir7
                                    Else
                                        If Trim(DEPTCODE) = "8" Then
                                            DEPTDIR = DistDir8
                                        Else
                                            If Trim(DEPTCODE) = "9" Then
                                                DEPTDIR = DistDir9
                                            Else
                                                If Trim(DEPTCODE) = "10" Then
                                                    DEPTDIR = DistDir10
                                                Else
                                                    If Trim(DEPTCODE) = "1" Then
                                                        DEPTDIR = DistDir1
                                                    Else
                                                        DEPTDIR = DistDir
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
            Else
                DEPTDIR = DistDir
            End If
            ' The PI file is reopened when either the PI number or the directory differs from what
            ' was last recorded. Rs5 is closed first, and Conn5 is also closed except under the
            ' LOCAL and AZURE GoVer settings. RsOp5 is then reset to "N" before CallPiFileOnly
            ' runs.
            If ExpTableStru.OPINO <> ExpTableStru.PINO Or OPIDIR <> DEPTDIR Then
                Rs5.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Conn5.Close()
                End If
                RsOp5 = "N"
                OPIDIR = DEPTDIR
                ExpTableStru.OPINO = ExpTableStru.PINO
                ' OPIDIR is overwritten here, so after this block it holds DEPTDIR plus the
                ' OPERATE\PI-FILE\ subfolder rather than DEPTDIR itself; OPINO and OPIDIR are both
                ' set before CallPiFileOnly is called.
                OPIDIR = DEPTDIR + "OPERATE\PI-FILE\"
                Call CallPiFileOnly()
            End If
            ' Requery refreshes Rs5 before the indexed Seek, and Index must be set before Seek.
            ' The existence check uses PIRCN, while the record loaded below is found by RECN.
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(PIRCN)
            ' EOF after the Seek means no record with that sequence number exists in this PI. The
            ' user is told, the screen is hidden again, and PkItemChoose is called; execution then
            ' continues past this block to the WrongQty check and layout.
            If Rs5.EOF Then
                MsgBox("官票 " & ExpTableStru.PINO & " 中沒有 " & PIRCN & " 這個序號 !!")
                Call ControlHide()
                Call ControlHide2()
                Call PkItemChoose()
            Else
                Rs5.Requery()
                Rs5.Index = "ITMREC"
                ' CDbl turns RECN into a number for the Seek, so a non-numeric RECN raises a
                ' conversion error here.
                Rs5.Seek(CDbl(RECN))
                ' Any of the ten per-shipment quantities BQ01 to BQ10 below zero marks the record
                ' as inconsistent. The message names the PI and record, and WrongQty is set, which
                ' skips all field loading and closes the form further down.
                If Rs5!BQ01 < 0 Or Rs5!BQ02 < 0 Or Rs5!BQ03 < 0 Or Rs5!BQ04 < 0 Or Rs5!BQ05 < 0 _
                Or Rs5!BQ06 < 0 Or Rs5!BQ07 < 0 Or Rs5!BQ08 < 0 Or Rs5!BQ09 < 0 Or Rs5!BQ10 < 0 Then
                    MsgBox("這個項目的出貨數量有問題 " & ExpTableStru.PINO & " 第 " & RECN & " 筆 !! 請去[訂單狀況查詢] 將這張 P/I 重整一次再來輸入 !!")
                    WrongQty = "Y"
                Else
                    ' Slots PK01 to PK10 each hold a packing number paired with quantity BQnn, and
                    ' the first slot equal to PKNO decides PSHQTY. For example, if PK01 and PK02
                    ' differ but PK03 matches, PSHQTY = BQ03. With no match, PSHQTY becomes 0.
                    ' Every branch calls Update, so the value is saved to the record, not only
                    ' displayed.
                    If Rs5!PK01 = ExpTableStru.PKNO Then
                        Rs5!PSHQTY = Rs5!BQ01
                        Rs5.Update()
                    ElseIf Rs5!PK02 = ExpTableStru.PKNO Then
                        Rs5!PSHQTY = Rs5!BQ02
                        Rs5.Update()
                    ElseIf Rs5!PK03 = ExpTableStru.PKNO Then
                        Rs5!PSHQTY = Rs5!BQ03
                        Rs5.Update()
                    ElseIf Rs5!PK04 = ExpTableStru.PKNO Then
                        Rs5!PSHQTY = Rs5!BQ04
                        Rs5.Update()
                    ElseIf Rs5!PK05 = ExpTableStru.PKNO Then
                        Rs5!PSHQTY = Rs5!BQ05
                        Rs5.Update()
                    ElseIf Rs5!PK06 = ExpTableStru.PKNO Then
                        Rs5!PSHQTY = Rs5!BQ06
                        Rs5.Update()
                    ElseIf Rs5!PK07 = ExpTableStru.PKNO Then
                        Rs5!PSHQTY = Rs5!BQ07
                        Rs5.Update()
                    ElseIf Rs5!PK08 = ExpTableStru.PKNO Then
                        Rs5!PSHQTY = Rs5!BQ08
                        Rs5.Update()
                    ElseIf Rs5!PK09 = ExpTableStru.PKNO Then
                        Rs5!PSHQTY = Rs5!BQ09
                        Rs5.Update()
                    ElseIf Rs5!PK10 = ExpTableStru.PKNO Then
                        Rs5!PSHQTY = Rs5!BQ10
                        Rs5.Update()
                    Else
                        Rs5!PSHQTY = 0
                        Rs5.Update()
                    End If
                    ' Captions are built from the record just updated, so Label217 shows the
                    ' PSHQTY written above. Format pads ITMREC and CSREC to five digits, so 42
                    ' shows as 00042.
                    Label210.Text = "訂單/客序 " + Format(Rs5!ITMREC, "00000") + " / " + Format(Rs5!CSREC, "00000")
                    Label211.Text = "原廠編號: " & Rs5!NBR
                    Label212.Text = "公司編號: " & Rs5!OURNBR
                    Label213.Text = "客戶編號: " & Rs5!PINBR
                    Label214.Text = "工廠編號: " & Rs5!FCTYNBR
                    Label215.Text = "訂購數量: " + Format(Rs5!QTY, "######0")
                    Label216.Text = "總出貨量: " + Format(Rs5!TSHQTY, "######0")
                    Label217.Text = "此裝箱出: " + Format(Rs5!PSHQTY, "######0")
                    Label218.Text = "一箱數量: " + Format(Rs5!QNTY, "####0")
                    Label219.Text = "一箱淨重: " + Format(Rs5!NW, "##0.00")
                    Label220.Text = "一箱毛重: " + Format(Rs5!GW, "##0.00")
                    Label221.Text = "一箱材積: " + Format(Rs5!PACK, "##0.00")
                    ' FRTCAC "2" labels the total volume in CBM; any other value uses the other
                    ' unit text. TTMEA, TTGW, LASTPKG and TTPKG are not read from Rs5, and are
                    ' shown as they stand when this method runs.
                    If ExpTableStru.FRTCAC = "2" Then
                        Label222.Text = "總材積: " + Format((TTMEA), "##,##0.00") + " CBM"
                    Else
                        Label222.Text = "總材積: " + Format((TTMEA), "##,##0.00") + " 材"
                    End If
                    Label223.Text = "總毛重: " + Format((TTGW), "###,##0.00") + " KGS"
                    Label224.Text = "尾箱號/總箱數: " + Format(LASTPKG, "##,##0") + " / " & TTPKG
                    ' These module-level copies capture the ordered, allocated and shipped
                    ' quantities. OPSHQ is taken after the PSHQTY update, so it holds the value
                    ' this method wrote.
                    PIODQ = Rs5!QTY
                    OTARQ = Rs5!TARQTY
                    OPARQ = Rs5!PARQTY
                    OTSHQ = Rs5!TSHQTY
                    OPSHQ = Rs5!PSHQTY
                    Text1147.Text = Rs5.Fields("ITMREC").Value
                    ' A null CSREC falls back to ITMREC formatted without padding, so item 42
                    ' shows as "42".
                    If IsDBNull(Rs5.Fields("CSREC").Value) Then
                        Text118.Text = Format(Rs5!ITMREC, "####0")
                    Else
                        Text118.Text = Rs5!CSREC
                    End If
                    Text119.Text = Rs5!NBR
                    Text120.Text = Rs5!OURNBR
                    ' Optional columns are tested with IsDBNull and shown as empty text when null;
                    ' the description columns from DES1 onward are assigned without that test.
                    If IsDBNull(Rs5.Fields("PINBR").Value) Then
                        Text121.Text = ""
                    Else
                        Text121.Text = Rs5!PINBR
                    End If
                    If IsDBNull(Rs5.Fields("FCTYNBR").Value) Then
                        Text122.Text = ""
                    Else
                        Text122.Text = Rs5!FCTYNBR
                    End If
                    ' Text123, Text124, Text128 and Text171 are blanked rather than loaded from
                    ' the record.
                    Text123.Text = ""
                    Text124.Text = ""
                    If IsDBNull(Rs5.Fields("BRAND").Value) Then
                        Text125.Text = ""
                    Else
                        Text125.Text = Rs5!BRAND
                    End If
                    If IsDBNull(Rs5.Fields("MODELA").Value) Then
                        Text126.Text = ""
                    Else
                        Text126.Text = Rs5!MODELA
                    End If
                    If IsDBNull(Rs5.Fields("MODELB").Value) Then
                        Text127.Text = ""
                    Else
                        Text127.Text = Rs5!MODELB
                    End If
                    Text128.Text = ""
                    If IsDBNull(Rs5.Fields("YEA").Value) Then
                        Text129.Text = ""
                    Else
                        Text129.Text = Rs5!YEA
                    End If
                    Text130.Text = Rs5!DES1
                    Text131.Text = Rs5!DES2
                    Text132.Text = Rs5!DES3
                    Text133.Text = Rs5!DES4
                    Text134.Text = Rs5!DES5
                    Text135.Text = Rs5!DES6
                    Text136.Text = Rs5!DES7
                    Text137.Text = Rs5!DES8
                    Text138.Text = Rs5!DES9
                    Text139.Text = Rs5!DES10
                    Text140.Text = Rs5.Fields("DESP1").Value
                    Text141.Text = Rs5.Fields("DESP2").Value
                    Text142.Text = Rs5.Fields("DESP3").Value
                    Text143.Text = Rs5.Fields("DESP4").Value
                    Text144.Text = Rs5.Fields("DESP5").Value
                    Text145.Text = Rs5.Fields("DESP6").Value
                    Text146.Text = Rs5.Fields("DESP7").Value
                    Text147.Text = Rs5.Fields("DESP8").Value
                    Text148.Text = Rs5.Fields("DESP9").Value
                    Text149.Text = Rs5.Fields("DESP10").Value
                    Text150.Text = Rs5.Fields("DESC1").Value
                    Text151.Text = Rs5.Fields("DESC2").Value
                    Text152.Text = Rs5.Fields("DESC3").Value
                    Text153.Text = Rs5.Fields("DESC4").Value
                    Text154.Text = Rs5.Fields("DESC5").Value
                    Text155.Text = Rs5.Fields("DESC6").Value
                    Text156.Text = Rs5.Fields("DESC7").Value
                    Text157.Text = Rs5.Fields("DESC8").Value
                    Text158.Text = Rs5.Fields("DESC9").Value
                    Text159.Text = Rs5.Fields("DESC10").Value
                    Text160.Text = Rs5.Fields("DESE1").Value
                    Text161.Text = Rs5.Fields("DESE2").Value
                    Text162.Text = Rs5.Fields("DESE3").Value
                    Text163.Text = Rs5.Fields("DESE4").Value
                    Text164.Text = Rs5.Fields("DESE5").Value
                    Text165.Text = Rs5.Fields("DESE6").Value
                    Text166.Text = Rs5.Fields("DESE7").Value
                    Text167.Text = Rs5.Fields("DESE8").Value
                    Text168.Text = Rs5.Fields("DESE9").Value
                    Text169.Text = Rs5.Fields("DESE10").Value
                    Text170.Text = Rs5.Fields("UNIT").Value
                    Text171.Text = ""
                    If Not IsDBNull(Rs5.Fields("FCTY").Value) Then
                        Text172.Text = Rs5!FCTY
                    Else
                        Text172.Text = ""
                    End If
                    ' The record's QUP is kept in ExpTableStru.MQUP, alongside the other per-PI
                    ' state held in that structure.
                    ExpTableStru.MQUP = Rs5!QUP
                End If
            End If
        Else
            ' A blank PINO means a note line with no PI record. The item captions show headings
            ' only, but the volume, weight and carton totals are still shown, using the same unit
            ' rule as above.
            Label210.Text = "訂單筆號:  此筆屬附註說明"
            Label211.Text = "原廠編號: "
            Label212.Text = "公司編號: "
            Label213.Text = "客戶編號: "
            Label214.Text = "工廠編號: "
            Label215.Text = "訂購數量: "
            Label216.Text = "總出貨量: "
            Label217.Text = "本批出貨: "
            Label218.Text = "一箱數量: "
            Label219.Text = "一箱材積: "
            Label220.Text = "一箱淨重: "
            Label221.Text = "一箱毛重: "
            If ExpTableStru.FRTCAC = "2" Then
                Label222.Text = "總材積: " + Format((TTMEA), "##,##0.00") + " CBM"
            Else
                Label222.Text = "總材積: " + Format((TTMEA), "##,##0.00") + " 材"
            End If
            Label223.Text = "總毛重: " + Format((TTGW), "###,##0.00") + " KGS"
            Label224.Text = "尾箱號/總箱數: " + Format(LASTPKG, "##,##0") + " / " & TTPKG
        End If
        ' A bad-quantity record ends the screen here: CloseRsConn runs, this form closes and
        ' EXPALL is shown, so none of the layout below runs.
        If WrongQty = "Y" Then
            Call CloseRsConn()
            Me.Close()
            EXPALL.Show()
            Exit Sub
        End If
        TXT1SHOW = "1"
        ' Every size below is a base number multiplied by ScrRate for vertical values and ScrRate2
        ' for horizontal ones. The form sits at the top-left corner, 7200 by 9600 base units.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        FrameItemType.Top = ScrRate * 200
        FrameItemType.Left = ScrRate2 * 0
        FrameItemType.Height = ScrRate * 6000
        FrameItemType.Width = ScrRate2 * 2100
        Dim J As Integer
        ' Controls are fetched by name, so "Label2" & 10 is Label210. Labels 210 to 214 form a
        ' column right of FrameItemType, one row per 300 units; J = 12 gives Top = ScrRate*300 +
        ' ScrRate*2*300 = ScrRate*900.
        For J = 10 To 14
            Me.Controls("Label2" & J).Visible = True
            Me.Controls("Label2" & J).Top = ScrRate * 300 + (ScrRate * (J - 10) * 300)
            Me.Controls("Label2" & J).Left = FrameItemType.Left + FrameItemType.Width + ScrRate2 * 150
            Me.Controls("Label2" & J).Height = ScrRate * 300
            Me.Controls("Label2" & J).Width = ScrRate2 * 3000
        Next
        ' Labels 215 to 217 form a second column whose left edge comes from Label210's position
        ' and width, set by the loop above, so this loop must run after it.
        For J = 15 To 17
            Me.Controls("Label2" & J).Visible = True
            Me.Controls("Label2" & J).Top = ScrRate * 300 + (ScrRate * (J - 15) * 300)
            Me.Controls("Label2" & J).Left = Label210.Left + ScrRate2 * 150 + Label210.Width + ScrRate2 * 50
            Me.Controls("Label2" & J).Height = ScrRate * 300
            Me.Controls("Label2" & J).Width = ScrRate2 * 1500
        Next
        ' Labels 218 to 221 form a third column placed from Label215, so it likewise depends on
        ' the previous loop.
        For J = 18 To 21
            Me.Controls("Label2" & J).Visible = True
            Me.Controls("Label2" & J).Top = ScrRate * 300 + (ScrRate * (J - 18) * 300)
            Me.Controls("Label2" & J).Left = Label215.Left + ScrRate2 * 150 + Label215.Width + ScrRate2 * 100
            Me.Controls("Label2" & J).Height = ScrRate * 300
            Me.Controls("Label2" & J).Width = ScrRate2 * 1500
        Next
        ' The three totals share one row below Label221, at 0, 2300 and 4600 units from Label210's
        ' left edge. The Left assignments repeat on every pass with the same result.
        For J = 22 To 24
            Me.Controls("Label2" & J).Visible = True
            Me.Controls("Label2" & J).Top = ScrRate * 300 + Label221.Top + ScrRate * 600
            Label222.Left = Label210.Left
            Label223.Left = Label210.Left + ScrRate2 * 2300
            Label224.Left = Label210.Left + ScrRate2 * 4600
            Me.Controls("Label2" & J).Height = ScrRate * 280
            Me.Controls("Label2" & J).Width = ScrRate2 * 2300
        Next
        Label10.Text = "從那一箱開始"
        Label11.Text = "到那一箱為止"
        Label12.Text = "每一箱裝多少"
        Label13.Text = "每一箱的淨重"
        Label14.Text = "每一箱的毛重"
        Label15.Text = "每一箱的材積"
        Label16.Text = "箱號附加字母"
        ' Label17's caption depends on CaseType: "RT" gives it the remark caption, and every other
        ' case marks it unused.
        If CaseType = "RT" Then
            Label17.Text = "裝箱單REMARK"
        Else
            Label17.Text = "無用途"
        End If
        ' Pairs Label10 to Label17 with Text10 to Text17, stacked 300 units apart starting 1500
        ' units below Label221, with each text box 20 units right of its label. Under Para2 "DL"
        ' the boxes end up disabled. The MaxLength values are fixed per box and are simply
        ' reassigned on each pass.
        For J = 0 To 7
            Me.Controls("Label1" & J).Visible = True
            Me.Controls("Label1" & J).Enabled = True
            Me.Controls("Label1" & J).Top = Label221.Top + ScrRate * 1500 + (ScrRate * J * 300)
            Me.Controls("Label1" & J).Left = Label210.Left
            Me.Controls("Label1" & J).Height = ScrRate * 300
            Me.Controls("Label1" & J).Width = ScrRate2 * 1500
            Me.Controls("Text1" & J).Visible = True
            Me.Controls("Text1" & J).Enabled = True
            If Para2 = "DL" Then
                Me.Controls("Text1" & J).Enabled = False
            Else
                Me.Controls("Text1" & J).Enabled = True
            End If
            Me.Controls("Text1" & J).Top = Me.Controls("Label1" & J).Top
            Me.Controls("Text1" & J).Left = Me.Controls("Label1" & J).Left + Me.Controls("Label1" & J).Width + ScrRate2 * 20
            Me.Controls("Text1" & J).Height = ScrRate * 300
            Me.Controls("Text1" & J).Width = ScrRate2 * 1500
            Text10.MaxLength = 5
            Text11.MaxLength = 5
            Text12.MaxLength = 7
            Text13.MaxLength = 6
            Text14.MaxLength = 6
            Text15.MaxLength = 7
            Text16.MaxLength = 2
            Text17.MaxLength = 12
        Next
        ' The delivery frame and both of its options are disabled with OptFcty preselected, so the
        ' factory choice is shown but can't be changed here.
        FrameDelivery.Visible = True
        FrameDelivery.Top = Label17.Top + ScrRate * 300
        FrameDelivery.Left = Label17.Left
        FrameDelivery.Height = ScrRate * 900
        FrameDelivery.Width = Label17.Width + Text17.Width + ScrRate2 * 50
        FrameDelivery.Enabled = False
        FrameDelivery.Text = "由何處出貨"
        OptWhouse.Visible = True
        OptWhouse.Top = ScrRate * 200
        OptWhouse.Left = ScrRate2 * 100
        OptWhouse.Height = ScrRate * 250
        OptWhouse.Width = FrameDelivery.Width - ScrRate2 * 200
        OptWhouse.Enabled = False
        OptWhouse.Text = "從我方倉庫出"
        OptFcty.Checked = True
        OptFcty.Visible = True
        OptFcty.Top = OptWhouse.Top + ScrRate * 300
        OptFcty.Left = ScrRate2 * 100
        OptFcty.Height = ScrRate * 250
        OptFcty.Width = FrameDelivery.Width - ScrRate2 * 200
        OptFcty.Enabled = False
        OptFcty.Text = "由工廠直接出"
        ' The standard-packing frame copies the delivery frame's size and stays editable. CaseType
        ' "SAYO" preselects OptStdPk; any other case preselects OptNoStd.
        FrameStdPk.Visible = True
        FrameStdPk.Top = FrameDelivery.Top + FrameDelivery.Height + ScrRate * 50
        FrameStdPk.Left = FrameDelivery.Left
        FrameStdPk.Width = FrameDelivery.Width
        FrameStdPk.Height = FrameDelivery.Height
        FrameStdPk.Enabled = True
        FrameStdPk.Text = "標準包裝選定"
        OptStdPk.Visible = True
        OptStdPk.Top = ScrRate * 200
        OptStdPk.Left = ScrRate2 * 100
        OptStdPk.Height = ScrRate * 250
        OptStdPk.Width = FrameStdPk.Width - ScrRate2 * 200
        OptStdPk.Enabled = True
        OptStdPk.Text = "是標準包裝"
        OptNoStd.Visible = True
        OptNoStd.Top = OptStdPk.Top + ScrRate * 300
        OptNoStd.Left = ScrRate2 * 100
        OptNoStd.Height = ScrRate * 250
        OptNoStd.Width = FrameStdPk.Width - ScrRate2 * 200
        OptNoStd.Enabled = True
        OptNoStd.Text = "非標準包裝"
        If CaseType = "SAYO" Then
            OptStdPk.Checked = True
        Else
            OptNoStd.Checked = True
        End If
        Label18.Visible = True
        Label18.Top = Label10.Top
        Label18.Left = Text10.Left + Text10.Width + ScrRate2 * 50
        Label18.Width = ScrRate2 * 4500
        Label18.Height = ScrRate * 300
        Label18.Text = "零件分裝或多樣多箱之敘述欄位:"
        ' The description column, Label18 with Text18 to Text117 (the names "Text1" & 8 through
        ' "Text1" & 17), is editable only for note lines; items loaded from a PI show it disabled.
        If ExpTableStru.PINO <> "" Then
            Label18.Enabled = False
        Else
            Label18.Enabled = True
        End If
        For J = 8 To 17
            Me.Controls("Text1" & J).Visible = True
            Me.Controls("Text1" & J).Top = Label18.Top + ScrRate * 300 + (ScrRate * (J - 8) * 300)
            Me.Controls("Text1" & J).Left = Text10.Left + Text10.Width + ScrRate2 * 50
            Me.Controls("Text1" & J).Height = ScrRate * 300
            Me.Controls("Text1" & J).Width = ScrRate2 * 4500
            If ExpTableStru.PINO <> "" Then
                Me.Controls("Text1" & J).Enabled = False
            Else
                Me.Controls("Text1" & J).Enabled = True
            End If
        Next
        CmdReturn3.Visible = True
        ' The return button is anchored under Text117, so it follows the description column.
        CmdReturn3.Top = Text117.Top + ScrRate * 400
        CmdReturn3.Left = Text116.Left
        CmdReturn3.Width = Text116.Width
        CmdReturn3.Height = ScrRate * 600
        ' Para2 "AM" resets BgnPinbrChs to "N" and puts focus on the first input box.
        If Para2 = "AM" Then
            CmdReturn3.Text = "請按 PAGEDOWN 完成修改 !!!  點此處返回前一畫面 !!"
            BgnPinbrChs = "N"
            Text10.Focus()
        End If
        ' Under Para2 "DL", only Text16 stays enabled and gets focus. Text10 to Text15 are
        ' disabled, and their Modified flags are cleared so they read as unedited.
        If Para2 = "DL" Then
            CmdReturn3.Text = "請按 PAGEDOWN 刪掉此項 !!!  點此處返回前一畫面 !!"
            Text10.Enabled = False
            Text11.Enabled = False
            Text12.Enabled = False
            Text13.Enabled = False
            Text14.Enabled = False
            Text15.Enabled = False
            Text16.Enabled = True
            Text11.Modified = False
            Text12.Modified = False
            Text13.Modified = False
            Text14.Modified = False
            Text10.Modified = False
            Text15.Modified = False
            Text16.Focus()
        End If
        ' Cmd21 sits just below CmdReturn3 with the same size. Its bold red font scales with
        ' FontRate, so a FontRate of 1.2 gives 12 points.
        Cmd21.Visible = True
        Cmd21.Top = CmdReturn3.Top + CmdReturn3.Height + ScrRate * 50
        Cmd21.Left = CmdReturn3.Left
        Cmd21.Height = CmdReturn3.Height
        Cmd21.Width = CmdReturn3.Width
        Cmd21.Font = New System.Drawing.Font("細明體", CSng(FontRate * 10), System.Drawing.FontStyle.Bold)
        Cmd21.ForeColor = Color.Red
        ' Its caption follows Para2: "DL" offers deletion, and any other value offers saving.
        If Para2 = "DL" Then
            Cmd21.Text = "或點此或點此刪除此項"
        Else
            Cmd21.Text = "或點此或點此存檔"
        End If
    End Sub

End Class
