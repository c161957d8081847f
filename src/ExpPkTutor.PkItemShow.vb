' Loads one line item of the current order into the packing form, records its shipped quantity for
' the chosen carton group, and lays out the item panel. PkItemShow relies on form-wide state:
' PINO, PIRCN, RECN, PKNO, DEPTCODE and NETORSIN say what to show and where it lives, and OPINO,
' OPIDIR, Rs5, Conn5 and RsOp5 carry the open recordset between calls. Control first picks a
' department directory. It reopens Rs5 through CallPiFileOnly when the order or directory changed,
' then seeks the item and writes PSHQTY back. Last, it fills labels and text boxes, or blank
' captions when PINO is empty, and positions every control by ScrRate and ScrRate2.
Imports System.Data.OleDb
Imports ADODB
Imports System.DirectoryServices
Imports System.IO


Partial Public Class ExpPkTutor
    Inherits System.Windows.Forms.Form

#Region "PkItemShow()"
    ''' <summary>
    ''' Shows the item for the current PINO and RECN in edit (Para2 "AM") or delete (Para2 "DL")
    ''' mode. When PIRCN is not found, it shows a message and returns to PkItemChoose instead of
    ''' filling the form.
    ''' </summary>
    Sub PkItemShow()
        ' Both hide calls run first, so only the controls this method sets Visible afterwards are
        ' shown.
        Call ControlHide()
        Call ControlHide2()
        ' An empty PINO means the entry is a free-text note with no order row. It skips every
        ' recordset access and jumps to the blank-caption branch below.
        If PINO <> "" Then
            ' Only non-"SIN" runs look at DEPTCODE. The trimmed code must equal "1" to "10"
            ' exactly, so " 3 " maps to DistDir3, while "03" or "11" fall through to the default
            ' DistDir, as every "SIN" run does.
            If NETORSIN <> "SIN" Then
                If Trim(DEPTCODE) = "2" Then
                    DEPTDIR = ProSinMdl01.DistDir2
                Else
                    If Trim(DEPTCODE) = "3" Then
                        DEPTDIR = ProSinMdl01.DistDir3
                    Else
                        If Trim(DEPTCODE) = "4" Then
                            DEPTDIR = ProSinMdl01.DistDir4
                        Else
                            If Trim(DEPTCODE) = "5" Then
                                DEPTDIR = ProSinMdl01.DistDir5
                            Else
                                If Trim(DEPTCODE) = "6" Then
                                    DEPTDIR = ProSinMdl01.DistDir6
                                Else
                                    If Trim(DEPTCODE) = "7" Then
                                        DEPTDIR = ProSinMdl01.DistDir7
                                    Else
                                        If Trim(DEPTCODE) = "8" Then
                                            DEPTDIR = ProSinMdl01.DistDir8
                                        Else
                                            If Trim(DEPTCODE) = "9" Then
                                                DEPTDIR = ProSinMdl01.DistDir9
                                            Else
                                                If Trim(DEPTCODE) = "10" Then
                                                    DEPTDIR = ProSinMdl01.DistDir10
                                                Else
                                                    If Trim(DEPTCODE) = "1" Then
                                                        DEPTDIR = ProSinMdl01.DistDir1
                                                    Else
                                                        DEPTDIR = ProSinMdl01.DistDir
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
                DEPTDIR = ProSinMdl01.DistDir
            End If

            ' Rs5 is reopened when the order number differs from OPINO or OPIDIR differs from
            ' DEPTDIR. Otherwise the already open recordset is reused as is.
            If OPINO <> PINO Or OPIDIR <> DEPTDIR Then
                ' This assumes Rs5 was left open by an earlier call. Conn5 is closed as well
                ' except under GoVer "LOCAL" or "AZURE", where the connection stays open.
                Rs5.Close()
                If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
                    Conn5.Close()
                End If
                ' RsOp5 = "N" marks the recordset as closed before CallPiFileOnly opens it again
                ' from OPIDIR.
                RsOp5 = "N"
                OPIDIR = DEPTDIR
                OPINO = PINO
                ' OPIDIR ends as the PI-FILE folder under the department directory. Plain
                ' concatenation means DEPTDIR must already end with a path separator.
                OPIDIR = DEPTDIR & "OPERATE\PI-FILE\"
                Call CallPiFileOnly()
            End If

            ' Requery refreshes Rs5 before the indexed Seek on ITMREC. EOF after the seek means no
            ' row has the key PIRCN.
            Rs5.Requery()
            Rs5.Index = "ITMREC"
            Rs5.Seek(PIRCN)
            If Rs5.EOF Then
                ' Tells the user the order PINO has no serial PIRCN, clears the panel again and
                ' hands control back to the item chooser. Nothing is written in this branch.
                MsgBox("官票 " & PINO & " 中沒有 " & PIRCN & " 這個序號 !!")
                Call ControlHide()
                Call ControlHide2()
                Call PkItemChoose()
            Else
                ' A second requery and seek positions on CDbl(RECN), not PIRCN. The row actually
                ' edited and displayed below is the one keyed by RECN.
                Rs5.Requery()
                Rs5.Index = "ITMREC"
                Rs5.Seek(CDbl(RECN))

                ' PK01 to PK10 are checked in order, and the first slot equal to PKNO copies its
                ' matching BQ quantity into PSHQTY. For example, PK03 = PKNO gives PSHQTY = BQ03,
                ' even if PK07 also matches. No match stores 0. Each branch calls Update, so
                ' merely showing an item saves PSHQTY.
                If Rs5.Fields("PK01").Value = PKNO Then
                    Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ01").Value
                    Rs5.Update()
                Else
                    If Rs5.Fields("PK02").Value = PKNO Then
                        Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ02").Value
                        Rs5.Update()
                    Else
                        If Rs5.Fields("PK03").Value = PKNO Then
                            Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ03").Value
                            Rs5.Update()
                        Else
                            If Rs5.Fields("PK04").Value = PKNO Then
                                Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ04").Value
                                Rs5.Update()
                            Else
                                If Rs5.Fields("PK05").Value = PKNO Then
                                    Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ05").Value
                                    Rs5.Update()
                                Else
                                    If Rs5.Fields("PK06").Value = PKNO Then
                                        Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ06").Value
                                        Rs5.Update()
                                    Else
                                        If Rs5.Fields("PK07").Value = PKNO Then
                                            Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ07").Value
                                            Rs5.Update()
                                        Else
                                            If Rs5.Fields("PK08").Value = PKNO Then
                                                Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ08").Value
                                                Rs5.Update()
                                            Else
                                                If Rs5.Fields("PK09").Value = PKNO Then
                                                    Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ09").Value
                                                    Rs5.Update()
                                                Else
                                                    If Rs5.Fields("PK10").Value = PKNO Then
                                                        Rs5.Fields("PSHQTY").Value = Rs5.Fields("BQ10").Value
                                                        Rs5.Update()
                                                    Else
                                                        Rs5.Fields("PSHQTY").Value = 0
                                                        Rs5.Update()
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
                ' The "00000" format zero-pads record numbers, so ITMREC 12 and CSREC 7 display as
                ' "00012 / 00007".
                Label210.Text = "訂單/客序 " & Format(Rs5.Fields("ITMREC").Value, "00000") & " / " & Format(Rs5.Fields("CSREC").Value, "00000")
                Label211.Text = "原廠編號: " & Rs5.Fields("NBR").Value
                Label212.Text = "公司編號: " & Rs5.Fields("OURNBR").Value
                Label213.Text = "客戶編號: " & Rs5.Fields("PINBR").Value
                Label214.Text = "工廠編號: " & Rs5.Fields("FCTYNBR").Value
                ' "######0" always shows at least one digit, so a zero quantity reads "0" rather
                ' than an empty string.
                Label215.Text = "訂購數量: " & Format(Rs5.Fields("QTY").Value, "######0")
                Label216.Text = "總出貨量: " & Format(Rs5.Fields("TSHQTY").Value, "######0")
                Label217.Text = "此裝箱出: " & Format(Rs5.Fields("PSHQTY").Value, "######0")
                Label218.Text = "一箱數量: " & Format(Rs5.Fields("QNTY").Value, "####0")
                Label219.Text = "一箱淨重: " & Format(Rs5.Fields("NW").Value, "##0.00")
                Label220.Text = "一箱毛重: " & Format(Rs5.Fields("GW").Value, "##0.00")
                Label221.Text = "一箱材積: " & Format(Rs5.Fields("PACK").Value, "##0.00")
                ' FRTCAC "2" labels the volume total in CBM, and any other value uses the
                ' alternative unit. TTMEA, TTGW, LASTPKG and TTPKG are displayed as held and are
                ' not recomputed here.
                If FRTCAC = "2" Then
                    Label222.Text = "總材積: " & Format(TTMEA, "##,##0.00") & " CBM"
                Else
                    Label222.Text = "總材積: " & Format(TTMEA, "##,##0.00") & " 材"
                End If
                Label223.Text = "總毛重: " & Format(TTGW, "###,##0.00") & " KGS"
                Label224.Text = "尾箱號/總箱數: " & Format(LASTPKG, "##,##0") & " / " & TTPKG
                ' These variables keep the row's quantities as they stood when shown, including
                ' the PSHQTY just written. The values stay available after Rs5 moves to another
                ' row.
                PIODQ = Rs5.Fields("QTY").Value
                OTARQ = Rs5.Fields("TARQTY").Value
                OPARQ = Rs5.Fields("PARQTY").Value
                OTSHQ = Rs5.Fields("TSHQTY").Value
                OPSHQ = Rs5.Fields("PSHQTY").Value
                Text1147.Text = Rs5.Fields("ITMREC").Value
                ' A null CSREC falls back to ITMREC formatted with no padding, so ITMREC 12 shows
                ' "12". Null PINBR, FCTYNBR, BRAND, MODELA, MODELB and YEA below become empty text
                ' instead.
                If IsDBNull(Rs5.Fields("CSREC").Value) Then
                    Text118.Text = Format(Rs5.Fields("ITMREC").Value, "####0")
                Else
                    Text118.Text = Rs5.Fields("CSREC").Value
                End If

                Text119.Text = Rs5.Fields("NBR").Value
                Text120.Text = Rs5.Fields("OURNBR").Value
                If IsDBNull(Rs5.Fields("PINBR").Value) Then
                    Text121.Text = ""
                Else
                    Text121.Text = Rs5.Fields("PINBR").Value
                End If
                If IsDBNull(Rs5.Fields("FCTYNBR").Value) Then
                    Text122.Text = ""
                Else
                    Text122.Text = Rs5.Fields("FCTYNBR").Value
                End If
                ' Text123, Text124 and Text128 are always cleared and never read from the row.
                Text123.Text = ""
                Text124.Text = ""
                If IsDBNull(Rs5.Fields("BRAND").Value) Then
                    Text125.Text = ""
                Else
                    Text125.Text = Rs5.Fields("BRAND").Value
                End If
                If IsDBNull(Rs5.Fields("MODELA").Value) Then
                    Text126.Text = ""
                Else
                    Text126.Text = Rs5.Fields("MODELA").Value
                End If
                If IsDBNull(Rs5.Fields("MODELB").Value) Then
                    Text127.Text = ""
                Else
                    Text127.Text = Rs5.Fields("MODELB").Value
                End If
                Text128.Text = ""
                If IsDBNull(Rs5.Fields("YEA").Value) Then
                    Text129.Text = ""
                Else
                    Text129.Text = Rs5.Fields("YEA").Value
                End If
                ' The DES, DESP, DESC and DESE fields, plus NBR, OURNBR and UNIT, are assigned
                ' without an IsDBNull check. The row must hold non-null values there, because VB
                ' cannot convert DBNull to a String.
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
                If IsDBNull(Rs5.Fields("FCTY").Value) = False Then
                    Text172.Text = Rs5.Fields("FCTY").Value
                Else
                    Text172.Text = ""
                End If
                ' MQUP takes QUP from the same row, so it matches the item now displayed.
                MQUP = Rs5.Fields("QUP").Value

            End If
        Else
            ' In note mode the item captions stay empty, but the shipment totals are still shown,
            ' with the same unit rule as the item branch.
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

        ' TXT1SHOW = "1" flags that the item panel layout below is active.
        TXT1SHOW = "1"
        ' Vertical sizes scale by ScrRate and horizontal ones by ScrRate2. The form sits at the
        ' origin with base dimensions 7200 high and 9600 wide before scaling.
        Me.Top = ScrRate * 0
        Me.Left = ScrRate2 * 0
        Me.Height = ScrRate * (8 * 900)
        Me.Width = ScrRate2 * (8 * 1200)


        FrameItemType.Top = ScrRate * (200)
        FrameItemType.Left = ScrRate2 * (0)
        FrameItemType.Height = ScrRate * (8000 - 2000)
        FrameItemType.Width = ScrRate2 * (1750 + 350)

        ' Controls are found by built names: i = 10 gives "Label210". Rows start at 300 and step
        ' 300, so Label212 is placed at ScrRate * 900, to the right of FrameItemType.
        For i = 10 To 14
            Me.Controls("Label2" & i).Visible = True
            Me.Controls("Label2" & i).Top = ScrRate * (300) + ScrRate * (i - 10) * 300
            Me.Controls("Label2" & i).Left = FrameItemType.Left + FrameItemType.Width + ScrRate2 * 150
            Me.Controls("Label2" & i).Height = ScrRate * 300
            Me.Controls("Label2" & i).Width = ScrRate2 * (10 * 300)
        Next i


        ' Labels 215 to 217 form a second column beginning one gap right of Label210's width.
        ' Their row index restarts at i - 15, so they sit level with Label210 to Label212.
        For i = 15 To 17
            Me.Controls("Label2" & i).Visible = True
            Me.Controls("Label2" & i).Top = ScrRate * (300) + ScrRate * (i - 15) * 300
            Me.Controls("Label2" & i).Left = Label210.Left + ScrRate * 150 + Label210.Width + ScrRate2 * 50
            Me.Controls("Label2" & i).Height = ScrRate * 300
            Me.Controls("Label2" & i).Width = ScrRate2 * (5 * 300)

        Next i

        ' Labels 218 to 221 form a third column to the right of Label215. This puts Label221 on
        ' the fourth row, and later controls are positioned from its Top.
        For i = 18 To 21
            Me.Controls("Label2" & i).Visible = True
            Me.Controls("Label2" & i).Top = ScrRate * (300) + ScrRate * (i - 18) * 300
            Me.Controls("Label2" & i).Left = Label215.Left + ScrRate * 150 + Label215.Width + ScrRate2 * 100
            Me.Controls("Label2" & i).Height = ScrRate * 300
            Me.Controls("Label2" & i).Width = ScrRate2 * (5 * 300)

        Next i

        ' The three totals labels share one row, 900 scaled units below Label221. They are spaced
        ' 2300 apart from Label210's left edge, matching their 2300 width.
        For i = 22 To 24
            Me.Controls("Label2" & i).Visible = True
            Me.Controls("Label2" & i).Top = ScrRate * (300) + Label221.Top + ScrRate * (600)
            Label222.Left = Label210.Left
            Label223.Left = Label210.Left + ScrRate2 * (2300)
            Label224.Left = Label210.Left + ScrRate2 * (4600)

            Me.Controls("Label2" & i).Height = ScrRate * 280
            Me.Controls("Label2" & i).Width = ScrRate2 * (2300)

        Next i


        Label10.Text = "從那一箱開始"
        Label11.Text = "到那一箱為止"
        Label12.Text = "每一箱裝多少"
        Label13.Text = "每一箱的淨重"
        Label14.Text = "每一箱的毛重"
        Label15.Text = "每一箱的材積"
        Label16.Text = "箱號附加字母"
        ' Only CaseType "RT" gives Text17 a use as the packing-list remark. Otherwise its caption
        ' says it has no purpose.
        If CaseType = "RT" Then
            Label17.Text = "裝箱單REMARK"
        Else
            Label17.Text = "無用途"

        End If
        ' Rows pair "Label1" & i with "Text1" & i, so i = 0 pairs Label10 with Text10. Each row
        ' starts 1500 plus i * 300 below Label221, with the box just right of its caption.
        For i = 0 To 7
            Me.Controls("Label1" & i).Visible = True
            Me.Controls("Label1" & i).Enabled = True
            Me.Controls("Label1" & i).Top = Label221.Top + ScrRate * (1500) + ScrRate * i * 300
            Me.Controls("Label1" & i).Left = Label210.Left
            Me.Controls("Label1" & i).Height = ScrRate * 300
            Me.Controls("Label1" & i).Width = ScrRate2 * (5 * 300)

            Me.Controls("Text1" & i).Visible = True
            Me.Controls("Text1" & i).Enabled = True
            ' In delete mode (Para2 "DL") every input row is disabled here. Text16 alone is
            ' re-enabled further down.
            If Para2 = "DL" Then
                Me.Controls("Text1" & i).Enabled = False
            Else
                Me.Controls("Text1" & i).Enabled = True
            End If

            Me.Controls("Text1" & i).Top = Me.Controls("Label1" & i).Top
            Me.Controls("Text1" & i).Left = Me.Controls("Label1" & i).Left + Me.Controls("Label1" & i).Width + ScrRate2 * 20
            Me.Controls("Text1" & i).Height = ScrRate * 300
            Me.Controls("Text1" & i).Width = ScrRate2 * (5 * 300)

            ' The MaxLength limits are identical on each pass. They cap carton numbers at 5
            ' characters, the per-carton quantity at 7, weights at 6, volume at 7, the suffix
            ' letter at 2 and the remark at 12.
            Text10.MaxLength = 5
            Text11.MaxLength = 5
            Text12.MaxLength = 7
            Text13.MaxLength = 6
            Text14.MaxLength = 6
            Text15.MaxLength = 7
            Text16.MaxLength = 2
            Text17.MaxLength = 12
        Next i

        ' FrameDelivery and both of its options are disabled, so the factory-direct choice checked
        ' below is shown but cannot be changed here.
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

        ' FrameStdPk gets the same size as FrameDelivery and sits just under it, aligning the two
        ' option groups.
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

        ' The standard-pack choice stays editable. It defaults to standard only for CaseType
        ' "ELBEFEN".
        If CaseType = "ELBEFEN" Then
            OptStdPk.Checked = True
        Else
            OptNoStd.Checked = True

        End If

        Label18.Visible = True
        Label18.Top = Label10.Top
        Label18.Left = Text10.Left + Text10.Width + ScrRate2 * 50
        Label18.Width = ScrRate2 * (4500)
        Label18.Height = ScrRate * (300)
        Label18.Text = "零件分裝或多樣多箱之敘述欄位:"
        ' The description caption and the Text18 to Text117 boxes are enabled only for note
        ' entries, where PINO is empty. For order items they are read-only.
        If PINO <> "" Then
            Label18.Enabled = False
        Else
            Label18.Enabled = True
        End If

        ' "Text1" & i with i from 8 to 17 yields Text18 through Text117. They are stacked 300
        ' apart under Label18, right of the Text10 column, with the wide 4500 width for free text.
        For i = 8 To 17
            Me.Controls("Text1" & i).Visible = True
            Me.Controls("Text1" & i).Top = Label18.Top + ScrRate * 300 + ScrRate * (i - 8) * 300
            Me.Controls("Text1" & i).Left = Text10.Left + Text10.Width + ScrRate2 * 50
            Me.Controls("Text1" & i).Height = ScrRate * 300
            Me.Controls("Text1" & i).Width = ScrRate2 * 4500
            If PINO <> "" Then
                Me.Controls("Text1" & i).Enabled = False
            Else
                Me.Controls("Text1" & i).Enabled = True
            End If

        Next i
        ' The return button is placed 400 below Text116 and takes its width, so it lines up under
        ' the description boxes.
        CmdReturn3.Visible = True
        CmdReturn3.Top = Text116.Top + ScrRate * 400
        CmdReturn3.Left = Text116.Left
        CmdReturn3.Width = Text116.Width
        CmdReturn3.Height = ScrRate * 600
        ' Edit mode resets BgnPinbrChs to "N" and starts input at Text10, the first carton number.
        If Para2 = "AM" Then
            CmdReturn3.Text = "請按 PAGEDOWN 完成修改 !!!  點此處返回前一畫面 !!"
            BgnPinbrChs = "N"
            Text10.Focus()
        End If
        ' Delete mode leaves only Text16 editable and gives it focus. Modified is cleared on
        ' Text10 to Text15, so those boxes read as unchanged.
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

        ' Cmd21 stacks directly under CmdReturn3 with the same size. Its bold font size scales by
        ' FontRate from a base of 10.
        Cmd21.Visible = True
        Cmd21.Top = CmdReturn3.Top + CmdReturn3.Height + ScrRate * 50
        Cmd21.Left = CmdReturn3.Left
        Cmd21.Height = CmdReturn3.Height
        Cmd21.Width = CmdReturn3.Width
        Cmd21.Font = New System.Drawing.Font("細明體", CSng(FontRate * 10), System.Drawing.FontStyle.Bold)
        Cmd21.ForeColor = System.Drawing.Color.Red
        Cmd21.Text = "或點此或點此存檔"

    End Sub
#End Region

End Class
