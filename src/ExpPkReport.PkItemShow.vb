' Shows one packing-list item on the ExpPkReport form and lays out the screen for editing or
' deleting it. When PINO is set, it picks a data directory from the department code. It reopens
' the PI file through CallPiFileOnly only if the PI number or directory changed, then seeks the
' item row in Rs5. It writes the item's quantity for the current packing number into PSHQTY and
' copies the row into labels, text boxes and shared variables. If PIRCN is not found it returns to
' PkItemChoose; with an empty PINO the item is shown as a note line with blank headings. The
' controls are then placed with ScrRate and ScrRate2 scaling, and their captions, enabled state
' and focus follow Para2 and CaseType.
Imports ADODB
Imports System.IO
Imports ADOX
Imports PELNEREX.ProSinMdl01
Imports PELNEREX.ExpTableStru
Imports PELNEREX.ExpPkReportAbt
Partial Public Class ExpPkReport
    Inherits Form


    ''' <summary>
    ''' Reads shared state it does not set: PINO, PIRCN, RECN, PKNO, DEPTCODE, NETORSIN, Para2,
    ''' CaseType and the totals TTMEA, TTGW, LASTPKG and TTPKG.
    ''' </summary>
    Sub PkItemShow()
        ' Both hide routines run first so controls from an earlier screen do not stay visible; the
        ' layout code below turns on only the controls this screen uses.
        ControlHide()
        ControlHide2()

        ' An empty PINO marks a note line with no PI row, and every Rs5 access is inside this
        ' branch.
        If PINO <> "" Then
            If NETORSIN <> "SIN" Then
                ' Codes "2" to "10" are trimmed before comparing, while "1" is compared as stored;
                ' any other value, and every "SIN" case, falls back to DistDir.
                If Trim(DEPTCODE) = "2" Then
                    DEPTDIR = DistDir2
                ElseIf Trim(DEPTCODE) = "3" Then
                    DEPTDIR = DistDir3
                ElseIf Trim(DEPTCODE) = "4" Then
                    DEPTDIR = DistDir4
                ElseIf Trim(DEPTCODE) = "5" Then
                    DEPTDIR = DistDir5
                ElseIf Trim(DEPTCODE) = "6" Then
                    DEPTDIR = DistDir6
                ElseIf Trim(DEPTCODE) = "7" Then
                    DEPTDIR = DistDir7
                ElseIf Trim(DEPTCODE) = "8" Then
                    DEPTDIR = DistDir8
                ElseIf Trim(DEPTCODE) = "9" Then
                    DEPTDIR = DistDir9
                ElseIf Trim(DEPTCODE) = "10" Then
                    DEPTDIR = DistDir10
                ElseIf DEPTCODE = "1" Then
                    DEPTDIR = DistDir1
                Else
                    DEPTDIR = DistDir
                End If
            Else
                DEPTDIR = DistDir
            End If
            ' When the same PI number and directory come again, the open Rs5 is reused; a change
            ' in either closes it so CallPiFileOnly can reopen it.
            If OPINO <> PINO Or OPIDIR <> DEPTDIR Then
                Rs5.Close()
                ' Conn5 is closed only when GoVer is neither "LOCAL" nor "AZURE"; in those two
                ' modes the connection stays open across the reopen.
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then Conn5.Close()   '' 2006/02/20
                RsOp5 = "N"
                OPIDIR = DEPTDIR
                OPINO = PINO
                ' The final OPIDIR is the department directory plus the OPERATE\PI-FILE\
                ' subfolder, and it replaces the value assigned two lines above. OPINO and OPIDIR
                ' are both updated before CallPiFileOnly runs.
                OPIDIR = DEPTDIR & "OPERATE\PI-FILE\"   '' 2006/02/20
                CallPiFileOnly() '' 2006/02/20
            End If
            ' Requery refreshes Rs5 before the indexed seek, and ITMREC is the index used for both
            ' lookups in this method.
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            ' This first seek only checks that PIRCN exists in the PI; the row actually displayed
            ' is found by the second seek on RECN.
            Rs5.Seek(PIRCN)
            If Rs5.EOF = True Then
                ' On a missing number the message names the PI and the number, the item controls
                ' are hidden and control passes to PkItemChoose. The flag and layout code at the
                ' end of this method do not run on this path.
                MsgBox("官票 " & PINO & " 中沒有 " & PIRCN & " 這個序號 !!")
                ControlHide()
                ControlHide2()   '' 10/04/2005
                PkItemChoose()
                Exit Sub
            Else
                Rs5.Requery()
                Rs5.Index = "ITMREC"
                Rs5.Seek(CDbl(RECN))
                ' The row holds ten pairs, PK01 to PK10 and BQ01 to BQ10, and the first PKnn equal
                ' to PKNO supplies its BQnn. For example, if PK01 and PK02 differ and PK03
                ' matches, PSHQTY becomes BQ03 even when a later PKnn also matches. No match
                ' writes 0, and every branch calls Update, so the value is saved as well as shown.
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

                ' The "00000" pattern pads to five digits, so ITMREC 7 and CSREC 12 show as "00007
                ' / 00012".
                Label210.Text = "訂單/客序 " & Format(Rs5.Fields("ITMREC").Value, "00000") & " / " & Format(Rs5.Fields("CSREC").Value, "00000")
                Label211.Text = "原廠編號: " & Rs5.Fields("NBR").Value
                Label212.Text = "公司編號: " & Rs5.Fields("OURNBR").Value
                Label213.Text = "客戶編號: " & Rs5.Fields("PINBR").Value
                Label214.Text = "工廠編號: " & Rs5.Fields("FCTYNBR").Value
                ' The "#" positions drop leading zeros but the final "0" keeps one digit, so 0
                ' shows as "0" and 1500 as "1500".
                Label215.Text = "訂購數量: " & Format(Rs5.Fields("QTY").Value, "######0")
                Label216.Text = "總出貨量: " & Format(Rs5.Fields("TSHQTY").Value, "######0")
                Label217.Text = "此裝箱出: " & Format(Rs5.Fields("PSHQTY").Value, "######0")
                Label218.Text = "一箱數量: " & Format(Rs5.Fields("QNTY").Value, "####0")
                Label219.Text = "一箱淨重: " & Format(Rs5.Fields("NW").Value, "##0.00")
                Label220.Text = "一箱毛重: " & Format(Rs5.Fields("GW").Value, "##0.00")
                Label221.Text = "一箱材積: " & Format(Rs5.Fields("PACK").Value, "##0.00")
                ' When FRTCAC is "2" the total volume is labelled CBM, and any other value uses
                ' the other unit caption. The totals row shows shared running totals, not values
                ' from this row.
                If FRTCAC = "2" Then
                    Label222.Text = "總材積: " & Format(TTMEA, "##,##0.00") & " CBM"
                Else
                    Label222.Text = "總材積: " & Format(TTMEA, "##,##0.00") & " 材"
                End If
                Label223.Text = "總毛重: " & Format(TTGW, "###,##0.00") & " KGS"
                Label224.Text = "尾箱號/總箱數: " & Format(LASTPKG, "##,##0") & " / " & TTPKG     '### 2011/10/27 SCAN
                ' These shared copies are taken after the PSHQTY update above, so OPSHQ holds the
                ' value just written.
                PIODQ = Rs5.Fields("QTY").Value
                OTARQ = Rs5.Fields("TARQTY").Value
                OPARQ = Rs5.Fields("PARQTY").Value
                OTSHQ = Rs5.Fields("TSHQTY").Value
                OPSHQ = Rs5.Fields("PSHQTY").Value
                Text1147.Text = Rs5.Fields("ITMREC").Value
                ' When CSREC is null, the sequence box falls back to ITMREC without zero padding.
                If IsDBNull(Rs5.Fields("CSREC").Value) Then
                    Text118.Text = Format(Rs5.Fields("ITMREC").Value, "####0")
                Else
                    Text118.Text = Rs5.Fields("CSREC").Value
                End If
                Text119.Text = Rs5.Fields("NBR").Value
                Text120.Text = Rs5.Fields("OURNBR").Value
                ' PINBR, FCTYNBR, BRAND, MODELA, MODELB, YEA and FCTY are shown as empty text when
                ' null.
                If IsDBNull(Rs5.Fields("PINBR").Value) = True Then
                    Text121.Text = ""
                Else
                    Text121.Text = Rs5.Fields("PINBR").Value
                End If
                If IsDBNull(Rs5.Fields("FCTYNBR").Value) = True Then
                    Text122.Text = ""
                Else
                    Text122.Text = Rs5.Fields("FCTYNBR").Value
                End If
                ' Text123, Text124, Text128 and Text171 are always cleared rather than filled from
                ' the row.
                Text123.Text = ""
                Text124.Text = ""
                If IsDBNull(Rs5.Fields("BRAND").Value) = True Then
                    Text125.Text = ""
                Else
                    Text125.Text = Rs5.Fields("BRAND").Value
                End If
                If IsDBNull(Rs5.Fields("MODELA").Value) = True Then
                    Text126.Text = ""
                Else
                    Text126.Text = Rs5.Fields("MODELA").Value
                End If
                If IsDBNull(Rs5.Fields("MODELB").Value) = True Then
                    Text127.Text = ""
                Else
                    Text127.Text = Rs5.Fields("MODELB").Value
                End If
                Text128.Text = ""
                If IsDBNull(Rs5.Fields("YEA").Value) = True Then
                    Text129.Text = ""
                Else
                    Text129.Text = Rs5.Fields("YEA").Value
                End If
                ' The forty description fields DES, DESP, DESC and DESE, each numbered 1 to 10,
                ' fill Text130 to Text169 in that order.
                Text130.Text = Rs5.Fields("DES1").Value
                Text131.Text = Rs5.Fields("DES2").Value
                Text132.Text = Rs5.Fields("DES3").Value
                Text133.Text = Rs5.Fields("DES4").Value
                Text134.Text = Rs5.Fields("DES5").Value
                Text135.Text = Rs5.Fields("DES6").Value
                Text136.Text = Rs5.Fields("DES7").Value
                Text137.Text = Rs5.Fields("DES8").Value
                Text138.Text = Rs5.Fields("DES9").Value
                Text139.Text = Rs5.Fields("DES10").Value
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
                If Not (IsDBNull(Rs5.Fields("FCTY").Value)) Then
                    Text172.Text = Rs5.Fields("FCTY").Value
                Else
                    Text172.Text = ""
                End If
                ' MQUP keeps the row's QUP in shared state; it is not displayed on this screen.
                MQUP = Rs5.Fields("QUP").Value
            End If
        Else
            ' For a note line the headings are shown without values, while the totals row still
            ' shows the current totals. Label217 uses a different heading here than in the item
            ' branch.
            Label210.Text = "訂單筆號:  此筆屬附註說明"
            Label211.Text = "原廠編號: "
            Label212.Text = "公司編號: "
            Label213.Text = "客戶編號: "
            Label214.Text = "工廠編號: "
            Label215.Text = "訂購數量: "
            Label216.Text = "總出貨量: "
            Label217.Text = "本批出貨: "
            Label218.Text = "一箱數量: "
            Label219.Text = "一箱淨重: "
            Label220.Text = "一箱毛重: "
            Label221.Text = "一箱材積: "
            If FRTCAC = "2" Then
                Label222.Text = "總材積: " & Format(TTMEA, "##,##0.00") & " CBM"
            Else
                Label222.Text = "總材積: " & Format(TTMEA, "##,##0.00") & " 材"
            End If
            Label223.Text = "總毛重: " & Format(TTGW, "###,##0.00") & " KGS"
            Label224.Text = "尾箱號/總箱數: " & Format(LASTPKG, "##,##0") & " / " & TTPKG
        End If

        ' Everything from here runs for both item and note lines. Sizes are base units multiplied
        ' by ScrRate vertically and ScrRate2 horizontally, with the form at the top-left and a
        ' base size of 9600 by 7200.
        TXT1SHOW = "1"
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * 7200
        Me.Width = ScrRate2 * 9600
        FrameItemType.Top = ScrRate * 200
        FrameItemType.Left = ScrRate2 * 0
        FrameItemType.Height = ScrRate * 6000
        FrameItemType.Width = ScrRate2 * 2100

        ' Controls are found by a name built from a prefix and the counter, so "Label2" & 12 gives
        ' Label212; renaming any of these controls breaks the lookup at run time.
        Dim e As Integer
        For e = 10 To 14
            Me.Controls("Label2" & e).Visible = True
            ' Rows are 300 apart, so Label213 gets a top of ScrRate*(300 + 3*300) = ScrRate*1200.
            Me.Controls("Label2" & e).Top = ScrRate * 300 + ScrRate * (e - 10) * 300
            Me.Controls("Label2" & e).Left = FrameItemType.Left + FrameItemType.Width + ScrRate2 * 150
            Me.Controls("Label2" & e).Height = ScrRate * 300
            Me.Controls("Label2" & e).Width = ScrRate2 * 3000
        Next
        For e = 15 To 17
            Me.Controls("Label2" & e).Visible = True
            Me.Controls("Label2" & e).Top = ScrRate * 300 + ScrRate * (e - 15) * 300
            ' The second column starts to the right of the 3000-wide first column, and the next
            ' loop places the third column the same way from Label215.
            Me.Controls("Label2" & e).Left = Label210.Left + ScrRate2 * 150 + Label210.Width + ScrRate2 * 50
            Me.Controls("Label2" & e).Height = ScrRate * 300
            Me.Controls("Label2" & e).Width = ScrRate2 * 1500
        Next
        For e = 18 To 21
            Me.Controls("Label2" & e).Visible = True
            Me.Controls("Label2" & e).Top = ScrRate * 300 + ScrRate * (e - 18) * 300
            Me.Controls("Label2" & e).Left = Label215.Left + ScrRate2 * 150 + Label215.Width + ScrRate2 * 100
            Me.Controls("Label2" & e).Height = ScrRate * 300
            Me.Controls("Label2" & e).Width = ScrRate2 * 1500
        Next
        For e = 22 To 24
            Me.Controls("Label2" & e).Visible = True
            ' Label221 sits at ScrRate*1200, so Label222 to Label224 share one row at
            ' ScrRate*(300+1200+600) = ScrRate*2100. Their lefts are 0, 2300 and 4600 past
            ' Label210, which puts the three 2300-wide labels side by side.
            Me.Controls("Label2" & e).Top = ScrRate * 300 + Label221.Top + ScrRate * 600
            Label222.Left = Label210.Left
            Label223.Left = Label210.Left + ScrRate2 * 2300
            Label224.Left = Label210.Left + ScrRate2 * 4600
            Me.Controls("Label2" & e).Height = ScrRate * 280
            Me.Controls("Label2" & e).Width = ScrRate2 * 2300
        Next

        Label10.Text = "從那一箱開始"
        Label11.Text = "到那一箱為止"
        Label12.Text = "每一箱裝多少"
        Label13.Text = "每一箱的淨重"
        Label14.Text = "每一箱的毛重"
        Label15.Text = "每一箱的材積"
        Label16.Text = "箱號附加字母"
        ' Only CaseType "RT" gives Label17 the remark caption.
        If CaseType = "RT" Then
            Label17.Text = "裝箱單REMARK"
        Else
            Label17.Text = "無用途"
        End If

        ' Label10 to Label17 are paired with Text10 to Text17 in rows 300 apart, starting 1500
        ' below Label221, with each box just right of its label. In "DL" mode all eight boxes end
        ' up disabled. MaxLength caps input, for example five characters for the start and end
        ' carton numbers.
        For e = 0 To 7
            Me.Controls("Label1" & e).Visible = True
            Me.Controls("Label1" & e).Enabled = True
            Me.Controls("Label1" & e).Top = Label221.Top + ScrRate * 1500 + ScrRate * e * 300
            Me.Controls("Label1" & e).Left = Label210.Left
            Me.Controls("Label1" & e).Height = ScrRate * 300
            Me.Controls("Label1" & e).Width = ScrRate2 * 1500
            Me.Controls("Text1" & e).Visible = True
            Me.Controls("Text1" & e).Enabled = True
            If Para2 = "DL" Then
                Me.Controls("Text1" & e).Enabled = False
            Else
                Me.Controls("Text1" & e).Enabled = True
            End If
            Me.Controls("Text1" & e).Top = Me.Controls("Label1" & e).Top
            Me.Controls("Text1" & e).Left = Me.Controls("Label1" & e).Left + Me.Controls("Label1" & e).Width + ScrRate2 * 20
            Me.Controls("Text1" & e).Height = ScrRate * 300
            Me.Controls("Text1" & e).Width = ScrRate2 * 1500
            Text10.MaxLength = 5
            Text11.MaxLength = 5
            Text12.MaxLength = 7
            Text13.MaxLength = 6
            Text14.MaxLength = 6
            Text15.MaxLength = 7
            Text16.MaxLength = 2
            Text17.MaxLength = 12
        Next

        ' The delivery frame and both options are disabled, with the factory option checked, so
        ' the delivery source cannot be changed on this screen.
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
        ' "SAYO" preselects the standard packing option and every other CaseType preselects
        ' non-standard; the frame stays enabled so the user can change it.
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
        ' The description heading and lines are editable only for a note line, meaning an empty
        ' PINO; item lines keep them read-only.
        If PINO <> "" Then
            Label18.Enabled = False
        Else
            Label18.Enabled = True
        End If
        ' The built names give Text18, Text19, then Text110 to Text117. These are ten 4500-wide
        ' lines below Label18 and right of Text10, separate from the boxes Text10 to Text17.
        For e = 8 To 17
            Me.Controls("Text1" & e).Visible = True
            Me.Controls("Text1" & e).Top = Label18.Top + ScrRate * 300 + ScrRate * (e - 8) * 300
            Me.Controls("Text1" & e).Left = Text10.Left + Text10.Width + ScrRate2 * 50
            Me.Controls("Text1" & e).Height = ScrRate * 300
            Me.Controls("Text1" & e).Width = ScrRate2 * 4500
            If PINO <> "" Then
                Me.Controls("Text1" & e).Enabled = False
            Else
                Me.Controls("Text1" & e).Enabled = True
            End If
        Next

        CmdReturn3.Visible = True
        ' The button is placed under Text117, the last description line, so that box must already
        ' be positioned by the loop above.
        CmdReturn3.Top = Text117.Top + ScrRate * 400
        CmdReturn3.Left = Text116.Left
        CmdReturn3.Width = Text116.Width
        CmdReturn3.Height = ScrRate * 600
        ' In "AM" mode the caption asks for PAGEDOWN to finish, BgnPinbrChs is reset to "N", and
        ' focus goes to Text10.
        If Para2 = "AM" Then
            CmdReturn3.Text = "請按 PAGEDOWN 完成修改 !!!  點此處返回前一畫面 !!"
            BgnPinbrChs = "N"
            Text10.Focus()
        End If
        ' In "DL" mode only Text16 is re-enabled and takes focus. Text10 to Text15 have their
        ' Modified flags cleared so they report no user change, and Text17 stays disabled from the
        ' loop.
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

        ' Cmd21 copies CmdReturn3's left, width and height and sits 50 below it. Its bold red font
        ' scales with FontRate, and its caption depends on whether Para2 is "DL".
        Cmd21.Visible = True
        Cmd21.Top = CmdReturn3.Top + CmdReturn3.Height + ScrRate * 50
        Cmd21.Left = CmdReturn3.Left
        Cmd21.Height = CmdReturn3.Height
        Cmd21.Width = CmdReturn3.Width
        Cmd21.Font = New Font("細明體", CSng(FontRate * 10), FontStyle.Bold)
        Cmd21.ForeColor = Color.Red
        If Para2 = "DL" Then
            Cmd21.Text = "或點此或點此刪除此項"
        Else
            Cmd21.Text = "或點此或點此存檔"
        End If
    End Sub     '' VB6.0 Copy To VB2010: 2015/10/23
End Class
