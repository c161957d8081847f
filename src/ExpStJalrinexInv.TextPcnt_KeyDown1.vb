' Recalculates unit prices in Rs1 as a percentage of each row's QUP once the user confirms a
' number in TextPcnt. The result goes to UPINV when VOTP1 is INVPCNT and to UPCBC when it is
' CBCPCNT, and the handler reports the new total of price times PSHQTY. MDCI sets how many
' decimals are kept. When PIQT is DOCA only Rs1 changes; otherwise each new price is also copied
' into the matching Rs11 row, which is reopened through OpenInvEachPi whenever PINO changes, and
' RsOp11 tracks whether Rs11 and Conn11 are open.
Imports ADODB
Imports Microsoft.VisualBasic.FileIO.FileSystem

Partial Public Class ExpStJalrinexInv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Running total of recalculated price times PSHQTY, shown in the closing message; as a form
    ''' field it must be reset at the start of each run.
    ''' </summary>
    Dim TAMT As Double
    ''' <summary>
    ''' PINO of the current Rs1 row, compared with OCMPI to detect when the rows move on to another
    ''' P/I.
    ''' </summary>
    Dim CMPI As String
    ''' <summary>
    ''' SRCN of the current Rs1 row, used as the key when seeking the matching Rs11 row.
    ''' </summary>
    Dim MPIN As Double
    ''' <summary>
    ''' Does nothing unless VOTP1 is INVPCNT or CBCPCNT, so the percentage box only acts while one
    ''' of those modes has been set.
    ''' </summary>
    Private Sub TextPcnt_KeyDown1(sender As Object, e As KeyEventArgs) Handles TextPcnt.KeyDown
        ' Without this reset, the total from an earlier run would be added to the new one.
        TAMT = 0
        T1 = T1

        ' DOCA path: prices are recomputed and saved in Rs1 only, with no per-P/I copy.
        If PIQT = "DOCA" Then   '配貨單 ------------------------------------------
            If VOTP1 = "INVPCNT" Or VOTP1 = "CBCPCNT" Then
                ' Only Enter or PageDown start the work; other keys leave the box open for
                ' editing.
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.PageDown Then
                    ' Text that is not numeric, including empty text, skips the work and goes to
                    ' the message at the end, which also cancels the mode.
                    If IsDBNull(Trim(TextPcnt.Text)) = False And IsNumeric(TextPcnt.Text) = True Then

                        Rs1.MoveFirst()
                        Do Until Rs1.EOF()
                            ' With exactly 100 the price is copied unchanged, so no decimals are
                            ' cut by the Format patterns below.
                            If TextPcnt.Text = 100 Then
                                If VOTP1 = "INVPCNT" Then
                                    Rs1.Fields("UPINV").Value = Rs1.Fields("QUP").Value
                                Else
                                    Rs1.Fields("UPCBC").Value = Rs1.Fields("QUP").Value
                                End If
                            Else
                                ' The Format pattern sets the decimals kept, e.g. QUP 3 at 70.37
                                ' gives 2.1111, stored as 2.1111 for "4", 2.111 for "3", 2.1 for
                                ' "1" and 2.11 for any other MDCI.
                                If MDCI = "4" Then  '四捨五入
                                    If VOTP1 = "INVPCNT" Then
                                        Rs1.Fields("UPINV").Value = CDbl(Format(Rs1.Fields("QUP").Value * CDbl(TextPcnt.Text) / 100, "####0.####"))
                                    Else
                                        Rs1.Fields("UPCBC").Value = CDbl(Format(Rs1.Fields("QUP").Value * CDbl(TextPcnt.Text) / 100, "####0.####"))
                                    End If
                                ElseIf MDCI = "3" Then  '捨去不計
                                    If VOTP1 = "INVPCNT" Then
                                        Rs1.Fields("UPINV").Value = CDbl(Format(Rs1.Fields("QUP").Value * CDbl(TextPcnt.Text) / 100, "#####0.###"))
                                    Else
                                        Rs1.Fields("UPCBC").Value = CDbl(Format(Rs1.Fields("QUP").Value * CDbl(TextPcnt.Text) / 100, "#####0.###"))
                                    End If
                                ElseIf MDCI = "1" Then  '無條件進位
                                    If VOTP1 = "INVPCNT" Then
                                        Rs1.Fields("UPINV").Value = CDbl(Format(Rs1.Fields("QUP").Value * CDbl(TextPcnt.Text) / 100, "#######0.#"))
                                    Else
                                        Rs1.Fields("UPCBC").Value = CDbl(Format(Rs1.Fields("QUP").Value * CDbl(TextPcnt.Text) / 100, "#######0.#"))
                                    End If
                                Else
                                    If VOTP1 = "INVPCNT" Then
                                        Rs1.Fields("UPINV").Value = CDbl(Format(Rs1.Fields("QUP").Value * CDbl(TextPcnt.Text) / 100, "######0.##"))
                                    Else
                                        Rs1.Fields("UPCBC").Value = CDbl(Format(Rs1.Fields("QUP").Value * CDbl(TextPcnt.Text) / 100, "######0.##"))
                                    End If
                                End If
                            End If
                            ' Each row is saved before moving on, and the total below reads the
                            ' stored, already rounded price.
                            Rs1.Update()
                            If VOTP1 = "INVPCNT" Then
                                ' Total is price times PSHQTY, e.g. 2.11 times 500 adds 1055 to
                                ' TAMT.
                                TAMT = TAMT + Rs1.Fields("UPINV").Value * Rs1.Fields("PSHQTY").Value
                            Else
                                TAMT = TAMT + Rs1.Fields("UPCBC").Value * Rs1.Fields("PSHQTY").Value
                            End If
                            Rs1.MoveNext()
                        Loop
                        ' Clearing VOTP1 makes later key presses in TextPcnt do nothing until a
                        ' mode is chosen again.
                        If VOTP1 = "INVPCNT" Then
                            MsgBox("算好了, 各 P/I 的 押匯價也改好了 !!!!!!!!  重算後金額 : " & Format(TAMT, "###,###,##0.00"))
                            VOTP1 = ""
                            Label10.Visible = False
                            TextPcnt.Visible = False
                        Else
                            MsgBox("算好了, 各 P/I 的 JALRINEX 價也改好了 !!!!!!!!  重算後金額 : " & Format(TAMT, "###,###,##0.00"))
                            VOTP1 = ""
                            Label10.Visible = False
                            TextPcnt.Visible = False
                        End If
                        Label10.Visible = False
                        TextPcnt.Visible = False
                    Else
                        ' Reached for non-numeric text; the mode is cancelled and no row is
                        ' changed.
                        MsgBox("您沒有輸入任何數字 !!!")
                        VOTP1 = ""
                        Label10.Visible = False
                        TextPcnt.Visible = False
                    End If
                End If
            End If
        Else
            ' Non-DOCA path: same price calculation, plus a copy of each new price into the
            ' matching Rs11 row.
            If VOTP1 = "INVPCNT" Or VOTP1 = "CBCPCNT" Then
                If e.KeyCode = Keys.Enter Or e.KeyCode = Keys.PageDown Then
                    If IsDBNull(Trim(TextPcnt.Text)) = False And IsNumeric(TextPcnt.Text) = True Then
                        TAMT = 0
                        Rs1.MoveFirst()
                        ' OCMPI is seeded from the first row so that row does not count as a P/I
                        ' change and trigger a second open.
                        OCMPI = Trim(Rs1.Fields("PINO").Value)
                        DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                        ' With a blank PINO on the first row nothing is opened here, and writes to
                        ' Rs11 then depend only on the current RsOp11.
                        If Trim(OCMPI) <> "" Then
                            Call OpenInvEachPi()
                        End If
                        Do Until Rs1.EOF()
                            If TextPcnt.Text = 100 Then
                                If VOTP1 = "INVPCNT" Then
                                    Rs1.Fields("UPINV").Value = Rs1.Fields("QUP").Value
                                Else
                                    Rs1.Fields("UPCBC").Value = Rs1.Fields("QUP").Value
                                End If
                            Else
                                If MDCI = "4" Then  '四捨五入
                                    If VOTP1 = "INVPCNT" Then
                                        Rs1.Fields("UPINV").Value = CDbl(Format(Rs1.Fields("QUP").Value * CDbl(TextPcnt.Text) / 100, "####0.####"))
                                    Else
                                        Rs1.Fields("UPCBC").Value = CDbl(Format(Rs1.Fields("QUP").Value * CDbl(TextPcnt.Text) / 100, "####0.####"))
                                    End If
                                ElseIf MDCI = "3" Then  '捨去不計
                                    If VOTP1 = "INVPCNT" Then
                                        Rs1.Fields("UPINV").Value = CDbl(Format(Rs1.Fields("QUP").Value * CDbl(TextPcnt.Text) / 100, "#####0.###"))
                                    Else
                                        Rs1.Fields("UPCBC").Value = CDbl(Format(Rs1.Fields("QUP").Value * CDbl(TextPcnt.Text) / 100, "#####0.###"))
                                    End If
                                ElseIf MDCI = "1" Then  '無條件進位
                                    If VOTP1 = "INVPCNT" Then
                                        Rs1.Fields("UPINV").Value = CDbl(Format(Rs1.Fields("QUP").Value * CDbl(TextPcnt.Text) / 100, "#######0.#"))
                                    Else
                                        Rs1.Fields("UPCBC").Value = CDbl(Format(Rs1.Fields("QUP").Value * CDbl(TextPcnt.Text) / 100, "#######0.#"))
                                    End If
                                Else
                                    If VOTP1 = "INVPCNT" Then
                                        Rs1.Fields("UPINV").Value = CDbl(Format(Rs1.Fields("QUP").Value * CDbl(TextPcnt.Text) / 100, "######0.##"))
                                    Else
                                        Rs1.Fields("UPCBC").Value = CDbl(Format(Rs1.Fields("QUP").Value * CDbl(TextPcnt.Text) / 100, "######0.##"))
                                    End If
                                End If
                            End If
                            Rs1.Update()
                            If VOTP1 = "INVPCNT" Then
                                TAMT = TAMT + Rs1.Fields("UPINV").Value * Rs1.Fields("PSHQTY").Value
                            Else
                                TAMT = TAMT + Rs1.Fields("UPCBC").Value * Rs1.Fields("PSHQTY").Value
                            End If
                            ' These values are read after Rs1.Update so the copy below uses the
                            ' price just saved.
                            CMPI = Trim(Rs1.Fields("PINO").Value)
                            DEPTCODE = Trim(Rs1.Fields("OTR5").Value)
                            MPIN = Rs1.Fields("SRCN").Value
                            ' A reopen happens each time PINO differs from the previous row, so
                            ' rows grouped by P/I open each P/I's set once.
                            If Trim(CMPI) <> Trim(OCMPI) Then
                                OCMPI = Trim(CMPI)
                                If RsOp11 = "Y" Then
                                    ' The old Rs11 and Conn11 are closed and RsOp11 set to N
                                    ' first, so if the reopen does not set it back to Y, no writes
                                    ' are made for that P/I.
                                    Rs11.Close()
                                    Conn11.Close()
                                End If
                                RsOp11 = "N"
                                Call OpenInvEachPi()
                            End If
                            If RsOp11 = "Y" Then
                                ' Rs11 is requeried and given the ITMREC index before Seek,
                                ' because ADO Seek searches on the recordset's current index for
                                ' the first row equal to MPIN.
                                Rs11.Requery()
                                Rs11.Index = "ITMREC"
                                Rs11.Seek(MPIN, SeekEnum.adSeekFirstEQ)
                            End If
                            ' AndAlso keeps EOF from being read on a closed Rs11; when no row
                            ' matches SRCN, that Rs11 row is skipped without a message.
                            If RsOp11 = "Y" AndAlso Rs11.EOF = False Then
                                If VOTP1 = "INVPCNT" Then
                                    Rs11.Fields("UPINV").Value = Rs1.Fields("UPINV").Value
                                Else
                                    Rs11.Fields("UPCBC").Value = Rs1.Fields("UPCBC").Value
                                End If
                                Rs11.Update()
                            End If
                            Rs1.MoveNext()
                        Loop
                        ' Releases the last P/I's recordset and connection and resets RsOp11 for
                        ' the next run.
                        If RsOp11 = "Y" Then
                            Rs11.Close()
                            Conn11.Close()
                            RsOp11 = "N"
                        End If
                        ' The total shown covers all Rs1 rows, whether or not a matching Rs11 row
                        ' was found.
                        If VOTP1 = "INVPCNT" Then
                            MsgBox("算好了, 各 P/I 的 押匯價也改好了 !!!!!!!! 重算後金額 : " & Format(TAMT, "###,###,##0.00"))
                            VOTP1 = ""
                            Label10.Visible = False
                            TextPcnt.Visible = False
                        Else
                            MsgBox("算好了, 各 P/I 的 JALRINEX 價也改好了 !!!!!!!! 重算後金額 : " & Format(TAMT, "###,###,##0.00"))
                            VOTP1 = ""
                            Label10.Visible = False
                            TextPcnt.Visible = False
                        End If
                    Else
                        MsgBox("您沒有輸入任何數字 !!!")
                        VOTP1 = ""
                        Label10.Visible = False
                        TextPcnt.Visible = False
                    End If
                End If
            End If
        End If
    End Sub
End Class
