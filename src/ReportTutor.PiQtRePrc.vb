' Recalculates the item prices held in the Rs1 recordset from a percentage typed into TextPcnt,
' then closes the recordsets and connections and returns to the EXPALL form. The settings and
' intermediate results all live in the shared ExpTableStru structure, and each row's cost and
' measure pass through the Text113 and Text115 text boxes before the math runs. OptIndex0 scales
' each existing QUP by the percentage. OptIndex1 and OptIndex2 instead rebuild UP and QUP from the
' PICST or CST cost, using a currency rate, freight and insurance. OptDes0 chooses whether every
' row is repriced or only rows whose QUP is zero.
Imports ADODB

Partial Public Class ReportTutor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Calling this ends the form: on success it closes Me and shows EXPALL. On a non-numeric
    ''' percentage it changes nothing, shows a message, calls PiQtRcdShow and returns.
    ''' </summary>
    Public Sub PiQtRePrc()
        ' The message text depends on OptIndex0, because that option reads the number as a plain
        ' multiplier and the others read it as a profit margin.
        If IsNumeric(TextPcnt.Text) = False Then
            If OptIndex0.Checked = True Then
                MsgBox("你沒有輸入要以幾 % 來算 !!")
            Else
                MsgBox("你沒有輸入利潤要幾 %  !!")
            End If
            PiQtRcdShow()
            Exit Sub
        End If
        ' MPFT holds the percentage for the rest of the method. MCAC records which of
        ' OptKind0..OptKind2 is checked as "1" to "3", and falls back to "4" when none is, which
        ' selects the price formula later on.
        ExpTableStru.MPFT = CDbl(TextPcnt.Text)
        If OptKind0.Checked = True Then
            ExpTableStru.MCAC = "1"
        Else
            If OptKind1.Checked = True Then
                ExpTableStru.MCAC = "2"
            Else
                If OptKind2.Checked = True Then
                    ExpTableStru.MCAC = "3"
                Else
                    ExpTableStru.MCAC = "4"
                End If
            End If
        End If
        ' Requery reloads the rows. Setting the ITMREC index then fixes the order they are walked
        ' in, and MoveFirst puts the cursor on the first row, which the rate lookups below read
        ' from.
        Rs1.Requery()
        Rs1.Index = "ITMREC"
        Rs1.MoveFirst()
        ' With OptIndex0 the price is just QUP times MPFT/100. This happens only when OptDes0 is
        ' checked; with OptDes0 unchecked this branch updates nothing.
        If OptIndex0.Checked = True Then
            If OptDes0.Checked = True Then
                Do While Rs1.EOF = False
                    ' Rows whose QUP is null are skipped and not updated. Example: QUP 12.40 with
                    ' MPFT 110 gives 13.64, and MDCI "1" stores 13.6.
                    If IsDBNull(Rs1.Fields("QUP").Value) = False Then
                    If ExpTableStru.MDCI = "1" Then
                        Rs1.Fields("QUP").Value = CDbl(Format((Rs1.Fields("QUP").Value * ExpTableStru.MPFT) / 100, "#######0.0"))
                    Else
                        If ExpTableStru.MDCI = "3" Then
                            Rs1.Fields("QUP").Value = CDbl(Format((Rs1.Fields("QUP").Value * ExpTableStru.MPFT) / 100, "#####0.000"))
                        Else
                            If ExpTableStru.MDCI = "4" Then
                                Rs1.Fields("QUP").Value = CDbl(Format((Rs1.Fields("QUP").Value * ExpTableStru.MPFT) / 100, "####0.0000"))
                            Else
                                ' Any MDCI other than "1", "3" or "4" rounds to two decimals here,
                                ' while the cost-based branch below defaults to three.
                                Rs1.Fields("QUP").Value = CDbl(Format((Rs1.Fields("QUP").Value * ExpTableStru.MPFT) / 100, "######0.00"))
                            End If
                        End If
                    End If
                    Rs1.Update()
                    End If
                    Rs1.MoveNext()
                Loop
            End If
        Else
            ' Currency and measure settings are read once, from the first row only, and then
            ' applied to every row the loops below reprice.
            If Trim(Rs1.Fields("CSTDLR").Value) <> "" Then
                ExpTableStru.PiQtMfaDlr = Rs1.Fields("CSTDLR").Value
                ' A nonzero CRUSD on the row wins. Otherwise the rate comes from Rs100 by currency
                ' code, and a code that is not found there gives a rate of 1.
                If Rs1.Fields("CRUSD").Value <> 0 Then
                    ExpTableStru.PiQtMfaRate = Rs1.Fields("CRUSD").Value
                Else
                    Rs100.Requery()
                    ' The DLR index must be set before Seek, which searches on that index; EOF
                    ' after the Seek means no match.
                    Rs100.Index = "DLR"
                    Rs100.Seek(Trim(Rs1.Fields("CSTDLR").Value))
                    If Rs100.EOF = False Then
                        ExpTableStru.PiQtMfaRate = Rs100.Fields("RATE").Value
                    Else
                        ExpTableStru.PiQtMfaRate = 1
                    End If
                End If
            Else
                ' A blank CSTDLR means the local currency from ProSinMdl01.LocUseDolr, at rate 1.
                ExpTableStru.PiQtMfaDlr = ProSinMdl01.LocUseDolr
                ExpTableStru.PiQtMfaRate = 1
            End If
            ' PiQtMeaRate converts between the row's measure unit (CFTCBM) and the freight unit
            ' (FRTCAC). When both are "2", or neither is, the rate is 1. A mismatch uses
            ' CbmToCftRate or CftToCbmRate. A blank CFTCBM is treated as "1" with rate 1.
            If Trim(Rs1.Fields("CFTCBM").Value) <> "" Then
                ExpTableStru.PiQtMFaMea = Rs1.Fields("CFTCBM").Value
                If Rs1.Fields("CFTCBM").Value = "2" Then
                    If ExpTableStru.FRTCAC = "2" Then
                        ExpTableStru.PiQtMeaRate = 1
                    Else
                        ExpTableStru.PiQtMeaRate = ExpTableStru.CbmToCftRate
                    End If
                Else
                    If ExpTableStru.FRTCAC = "2" Then
                        ExpTableStru.PiQtMeaRate = ExpTableStru.CftToCbmRate
                    Else
                        ExpTableStru.PiQtMeaRate = 1
                    End If
                End If
            Else
                ExpTableStru.PiQtMFaMea = "1"
                ExpTableStru.PiQtMeaRate = 1
            End If
            ' PiQtUseMfrt is the freight rate MFRT expressed in the row's measure unit. It is
            ' multiplied by MEA for each row.
            ExpTableStru.PiQtUseMfrt = ExpTableStru.MFRT * ExpTableStru.PiQtMeaRate
            If OptDes0.Checked = True Then
                ' Every row is repriced in this loop, whatever its current QUP.
                Do While Rs1.EOF = False
                    ' Text115 and Text113 hold the row's measure and cost as text. A null or zero
                    ' value becomes "0", and CDbl reads both back for the formulas.
                    If IsDBNull(Rs1.Fields("MEA").Value) = False AndAlso Rs1.Fields("MEA").Value <> 0 Then
                        Text115.Text = Rs1.Fields("MEA").Value
                    Else
                        Text115.Text = "0"
                    End If
                    ' OptIndex1 takes the cost from PICST and OptIndex2 from CST. If neither is
                    ' checked the cost is 0, so the row is left alone.
                    If OptIndex1.Checked = True Then
                        If IsDBNull(Rs1.Fields("PICST").Value) = False AndAlso Rs1.Fields("PICST").Value <> 0 Then
                            Text113.Text = Rs1.Fields("PICST").Value
                        Else
                            Text113.Text = "0"
                        End If
                    Else
                        If OptIndex2.Checked = True Then
                            If IsDBNull(Rs1.Fields("CST").Value) = False AndAlso Rs1.Fields("CST").Value <> 0 Then
                                Text113.Text = Rs1.Fields("CST").Value
                            Else
                                Text113.Text = "0"
                            End If
                        Else
                            Text113.Text = "0"
                        End If
                    End If
                    ' The row is written only when both the percentage and the cost are nonzero,
                    ' so zero-cost rows keep their old UP and QUP.
                    If ExpTableStru.MPFT <> 0 And CDbl(Text113.Text) <> 0 Then
                        ' MUP divides by MRATE and MQUP by MQRAT; otherwise each pair of lines is
                        ' identical. With p = MPFT/100 and base = cost*rate/divisor: "1" gives
                        ' base*(1+p); "2" gives (base*(1+p) + freight)*(1+MINS); "3" gives (base +
                        ' freight)*(1+p+MINS).
                        If ExpTableStru.MCAC = "1" Then
                            ExpTableStru.MUP = ((((CDbl(Text113.Text) * ExpTableStru.PiQtMfaRate) / ExpTableStru.MRATE) * (1 + (ExpTableStru.MPFT / 100))) * 1)
                            ExpTableStru.MQUP = ((((CDbl(Text113.Text) * ExpTableStru.PiQtMfaRate) / ExpTableStru.MQRAT) * (1 + (ExpTableStru.MPFT / 100))) * 1)
                        Else
                            If ExpTableStru.MCAC = "2" Then
                                ExpTableStru.MUP = ((((CDbl(Text113.Text) * ExpTableStru.PiQtMfaRate) / ExpTableStru.MRATE) * (1 + (ExpTableStru.MPFT / 100))) + (ExpTableStru.PiQtUseMfrt * CDbl(Text115.Text))) * (1 + ExpTableStru.MINS)
                                ExpTableStru.MQUP = ((((CDbl(Text113.Text) * ExpTableStru.PiQtMfaRate) / ExpTableStru.MQRAT) * (1 + (ExpTableStru.MPFT / 100))) + (ExpTableStru.PiQtUseMfrt * CDbl(Text115.Text))) * (1 + ExpTableStru.MINS)
                            Else
                                If ExpTableStru.MCAC = "3" Then
                                    ExpTableStru.MUP = ((((CDbl(Text113.Text) * ExpTableStru.PiQtMfaRate) / ExpTableStru.MRATE) + (ExpTableStru.PiQtUseMfrt * CDbl(Text115.Text))) * ((1 + (ExpTableStru.MPFT / 100)) + ExpTableStru.MINS))
                                    ExpTableStru.MQUP = ((((CDbl(Text113.Text) * ExpTableStru.PiQtMfaRate) / ExpTableStru.MQRAT) + (ExpTableStru.PiQtUseMfrt * CDbl(Text115.Text))) * ((1 + (ExpTableStru.MPFT / 100)) + ExpTableStru.MINS))
                                Else
                                    ' MCAC "4" treats profit and insurance as shares of the
                                    ' selling price. Example: cost 100, rates 1, freight 5 x MEA
                                    ' 2, MPFT 20, MINS 0.01 gives 110/0.79 = 139.2405, stored as
                                    ' 139.24 when MDCI is "2". The same inputs give 131.3 for "2"
                                    ' and 133.1 for "3".
                                    ExpTableStru.MUP = ((((CDbl(Text113.Text) * ExpTableStru.PiQtMfaRate) / ExpTableStru.MRATE) + (ExpTableStru.PiQtUseMfrt * CDbl(Text115.Text))) / ((1 - (ExpTableStru.MPFT / 100)) - ExpTableStru.MINS))
                                    ExpTableStru.MQUP = ((((CDbl(Text113.Text) * ExpTableStru.PiQtMfaRate) / ExpTableStru.MQRAT) + (ExpTableStru.PiQtUseMfrt * CDbl(Text115.Text))) / ((1 - (ExpTableStru.MPFT / 100)) - ExpTableStru.MINS))
                                End If
                            End If
                        End If
                        ' MDCI sets how many decimals are stored in UP and QUP: "0" none, "1" one,
                        ' "2" two, "4" four, and anything else three. Format rounds the value, and
                        ' CDbl turns the string back into a number.
                        If ExpTableStru.MDCI = "2" Then
                            Rs1.Fields("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.00"))
                            Rs1.Fields("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))
                        Else
                            If ExpTableStru.MDCI = "4" Then
                                Rs1.Fields("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.0000"))
                                Rs1.Fields("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))
                            Else
                                If ExpTableStru.MDCI = "1" Then
                                    Rs1.Fields("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.0"))
                                    Rs1.Fields("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))
                                Else
                                    If ExpTableStru.MDCI = "0" Then
                                        Rs1.Fields("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0"))
                                        Rs1.Fields("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))
                                    Else
                                        Rs1.Fields("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.000"))
                                        Rs1.Fields("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))
                                    End If
                                End If
                            End If
                        End If
                        ' Update is reached only inside the nonzero check, so untouched rows are
                        ' never written.
                        Rs1.Update()
                    End If
                    Rs1.MoveNext()
                Loop
            Else
                ' Without OptDes0, only rows whose QUP is present and exactly 0 are priced. Rows
                ' that already have a price, or a null QUP, are skipped.
                Do While Rs1.EOF = False
                    If IsDBNull(Rs1.Fields("QUP").Value) = False AndAlso Rs1.Fields("QUP").Value = 0 Then
                        If IsDBNull(Rs1.Fields("MEA").Value) = False AndAlso Rs1.Fields("MEA").Value <> 0 Then
                            Text115.Text = Rs1.Fields("MEA").Value
                        Else
                            Text115.Text = "0"
                        End If
                        If OptIndex1.Checked = True Then
                            If IsDBNull(Rs1.Fields("PICST").Value) = False AndAlso Rs1.Fields("PICST").Value <> 0 Then
                                Text113.Text = Rs1.Fields("PICST").Value
                            Else
                                Text113.Text = "0"
                            End If
                        Else
                            If OptIndex2.Checked = True Then
                                If IsDBNull(Rs1.Fields("CST").Value) = False AndAlso Rs1.Fields("CST").Value <> 0 Then
                                    Text113.Text = Rs1.Fields("CST").Value
                                Else
                                    Text113.Text = "0"
                                End If
                            Else
                                Text113.Text = "0"
                            End If
                        End If
                        ' Same formulas and rounding as the loop above; only the row filter
                        ' differs.
                        If ExpTableStru.MPFT <> 0 And CDbl(Text113.Text) <> 0 Then
                            If ExpTableStru.MCAC = "1" Then
                                ExpTableStru.MUP = ((((CDbl(Text113.Text) * ExpTableStru.PiQtMfaRate) / ExpTableStru.MRATE) * (1 + (ExpTableStru.MPFT / 100))) * 1)
                                ExpTableStru.MQUP = ((((CDbl(Text113.Text) * ExpTableStru.PiQtMfaRate) / ExpTableStru.MQRAT) * (1 + (ExpTableStru.MPFT / 100))) * 1)
                            Else
                                If ExpTableStru.MCAC = "2" Then
                                    ExpTableStru.MUP = ((((CDbl(Text113.Text) * ExpTableStru.PiQtMfaRate) / ExpTableStru.MRATE) * (1 + (ExpTableStru.MPFT / 100))) + (ExpTableStru.PiQtUseMfrt * CDbl(Text115.Text))) * (1 + ExpTableStru.MINS)
                                    ExpTableStru.MQUP = ((((CDbl(Text113.Text) * ExpTableStru.PiQtMfaRate) / ExpTableStru.MQRAT) * (1 + (ExpTableStru.MPFT / 100))) + (ExpTableStru.PiQtUseMfrt * CDbl(Text115.Text))) * (1 + ExpTableStru.MINS)
                                Else
                                    If ExpTableStru.MCAC = "3" Then
                                        ExpTableStru.MUP = ((((CDbl(Text113.Text) * ExpTableStru.PiQtMfaRate) / ExpTableStru.MRATE) + (ExpTableStru.PiQtUseMfrt * CDbl(Text115.Text))) * ((1 + (ExpTableStru.MPFT / 100)) + ExpTableStru.MINS))
                                        ExpTableStru.MQUP = ((((CDbl(Text113.Text) * ExpTableStru.PiQtMfaRate) / ExpTableStru.MQRAT) + (ExpTableStru.PiQtUseMfrt * CDbl(Text115.Text))) * ((1 + (ExpTableStru.MPFT / 100)) + ExpTableStru.MINS))
                                    Else
                                        ExpTableStru.MUP = ((((CDbl(Text113.Text) * ExpTableStru.PiQtMfaRate) / ExpTableStru.MRATE) + (ExpTableStru.PiQtUseMfrt * CDbl(Text115.Text))) / ((1 - (ExpTableStru.MPFT / 100)) - ExpTableStru.MINS))
                                        ExpTableStru.MQUP = ((((CDbl(Text113.Text) * ExpTableStru.PiQtMfaRate) / ExpTableStru.MQRAT) + (ExpTableStru.PiQtUseMfrt * CDbl(Text115.Text))) / ((1 - (ExpTableStru.MPFT / 100)) - ExpTableStru.MINS))
                                    End If
                                End If
                            End If
                            If ExpTableStru.MDCI = "2" Then
                                Rs1.Fields("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.00"))
                                Rs1.Fields("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.00"))
                            Else
                                If ExpTableStru.MDCI = "4" Then
                                    Rs1.Fields("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.0000"))
                                    Rs1.Fields("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0000"))
                                Else
                                    If ExpTableStru.MDCI = "1" Then
                                        Rs1.Fields("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.0"))
                                        Rs1.Fields("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.0"))
                                    Else
                                        If ExpTableStru.MDCI = "0" Then
                                            Rs1.Fields("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0"))
                                            Rs1.Fields("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0"))
                                        Else
                                            Rs1.Fields("UP").Value = CDbl(Format(CDbl(ExpTableStru.MUP), "####0.000"))
                                            Rs1.Fields("QUP").Value = CDbl(Format(CDbl(ExpTableStru.MQUP), "####0.000"))
                                        End If
                                    End If
                                End If
                            End If
                            Rs1.Update()
                        End If
                    End If
                    Rs1.MoveNext()
                Loop
            End If
        End If

        ' For GoVer values other than "LOCAL" and "AZURE", the connections Conn1 and Conn2 are
        ' closed as well, each after its recordset. In both paths RsOp1 and RsOp2 are set to "N"
        ' once their recordset is closed.
        If GoVer <> "LOCAL" And GoVer <> "AZURE" Then
            Rs1.Close()
            Conn1.Close()
            RsOp1 = "N"
            Rs2.Close()
            Conn2.Close()
            RsOp2 = "N"
        Else
            Rs1.Close()
            RsOp1 = "N"
            Rs2.Close()
            RsOp2 = "N"
        End If
        ' After the remaining cleanup in CloseRsConn, the user is told the prices are done. The
        ' form then closes and hands control back to EXPALL.
        CloseRsConn()
        MsgBox("價錢已經根據你的設定算好了 !!!! ")
        Me.Close()
        EXPALL.Show()
    End Sub
End Class
