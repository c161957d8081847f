' Saves the invoice and adjustment figures typed into the ExpModule1 text box array onto the item
' record at PiRec in Rs5. It then copies the saved values to the matching rows of Rs6 (same CODE
' and PKNO) and Rs7 (same PINUMBER and PKNO). Rs5 is updated first because both copy loops read
' their values back from Rs5's fields. PKBT, PKPI and ExpTableStru.MFA carry the match keys
' between the steps, and RsOp6 and RsOp7 record whether the second and third recordsets are open.
' Finally the 17 label and text box pairs are laid out and refilled from a fresh read of the same
' Rs5 record.
Imports ADODB

Partial Public Class ExpAcntToExcel
    Inherits System.Windows.Forms.Form

    Sub OdFaAcntSave()
        ' Requery refreshes Rs5 before the seek on the ITMREC index, so the record edited below is
        ' the current stored one for PiRec.
        Rs5.Requery()
        Rs5.Index = "ITMREC"
        Rs5.Seek(PiRec)

        ' PKBT and PKPI are kept here because they are the keys the Rs6 and Rs7 loops use to pick
        ' which rows to overwrite.
        PKBT = Rs5.Fields("PKNO").Value

        PKPI = Rs5.Fields("PINUMBER").Value
        ExpTableStru.PINO2 = Rs5.Fields("PINUMBER").Value

        ExpTableStru.MFA = Rs5.Fields("CODE").Value
        ' Only a trimmed value of exactly "N" in Text1(2) takes the no-invoice branch. Any other
        ' value, including lowercase "n" or blank, computes the invoice figures.
        If Trim(ExpModule1.Text1(2).Text) <> "N" Then
            ' A nonblank, nonzero percent in Text1(0) takes priority, and the amount in Text1(1)
            ' is then ignored.
            If Trim(ExpModule1.Text1(0).Text) <> "" And Trim(ExpModule1.Text1(0).Text) <> "0" Then
                Rs5.Fields("UNPCNT").Value = CDbl(ExpModule1.Text1(0).Text)
                ' The net is PSHAMT less the DSCNT percent, times the entered percent, rounded to
                ' a whole number by Format. Example: PSHAMT 10000, DSCNT 10 and percent 50 give
                ' 10000 × 0.9 × 0.5 = 4500.
                Rs5.Fields("UNNETAMT").Value = CDbl(Format(Rs5.Fields("PSHAMT").Value * (1 - Rs5.Fields("DSCNT").Value / 100) * (ExpModule1.Text1(0).Text / 100), "#########0"))
                ' The tax is 5 percent of the already rounded net, rounded again. With a net of
                ' 4500 this gives 225.
                Rs5.Fields("UNTAXAMT").Value = CDbl(Format(Format(Rs5.Fields("PSHAMT").Value * (1 - Rs5.Fields("DSCNT").Value / 100) * (ExpModule1.Text1(0).Text / 100), "#########0") * 0.05, "#########0"))
                ' The total repeats both computations and adds them, so it always equals UNNETAMT
                ' plus UNTAXAMT. In the example this is 4725.
                Rs5.Fields("UNINVAMT").Value = CDbl(Format(Rs5.Fields("PSHAMT").Value * (1 - Rs5.Fields("DSCNT").Value / 100) * (ExpModule1.Text1(0).Text / 100), "#########0")) + CDbl(Format(Format(Rs5.Fields("PSHAMT").Value * (1 - Rs5.Fields("DSCNT").Value / 100) * (ExpModule1.Text1(0).Text / 100), "#########0") * 0.05, "#########0"))
                Rs5.Fields("UNINVNBR").Value = ExpModule1.Text1(16).Text
            Else
                ' When both the percent and the amount are blank or "0", every figure is zeroed
                ' and UNINVNBR keeps its stored value.
                If Trim(ExpModule1.Text1(1).Text) = "" Or Trim(ExpModule1.Text1(1).Text) = "0" Then
                    Rs5.Fields("UNPCNT").Value = 0
                    Rs5.Fields("UNNETAMT").Value = 0
                    Rs5.Fields("UNTAXAMT").Value = 0
                    Rs5.Fields("UNINVAMT").Value = 0
                Else
                    ' The entered amount becomes the net as is. Example: 3001 gives a tax of
                    ' 150.05, which rounds to 150, and a total of 3151.
                    Rs5.Fields("UNNETAMT").Value = CDbl(ExpModule1.Text1(1).Text)
                    Rs5.Fields("UNTAXAMT").Value = CDbl(Format(ExpModule1.Text1(1).Text * 0.05, "#########0"))
                    Rs5.Fields("UNINVAMT").Value = CDbl(ExpModule1.Text1(1).Text) + CDbl(Format(ExpModule1.Text1(1).Text * 0.05, "#########0"))
                    ' The percent is taken of PSHAMT less the DSCNT percent, as above; when that is
                    ' zero, UNPCNT keeps its stored value.
                    If (Rs5.Fields("PSHAMT").Value * (1 - Rs5.Fields("DSCNT").Value / 100)) <> 0 Then Rs5.Fields("UNPCNT").Value = CDbl(Format(CDbl(ExpModule1.Text1(1).Text) / (Rs5.Fields("PSHAMT").Value * (1 - Rs5.Fields("DSCNT").Value / 100)) * 100, "##0.00"))
                    Rs5.Fields("UNINVNBR").Value = ExpModule1.Text1(16).Text
                End If
            End If
            ' TFRMRK is cleared on every invoiced save, so an earlier "N" mark is removed.
            Rs5.Fields("TFRMRK").Value = ""
        Else
            ' In the no-invoice branch UNINVNBR is left unchanged; only the amounts are zeroed.
            Rs5.Fields("UNPCNT").Value = 0
            Rs5.Fields("UNNETAMT").Value = 0
            Rs5.Fields("UNTAXAMT").Value = 0
            Rs5.Fields("UNINVAMT").Value = 0
            Rs5.Fields("TFRMRK").Value = "N"
        End If

        ' Each of the four remark and amount pairs stores a blank amount as 0. A nonblank amount
        ' goes through CDbl, which throws on non-numeric text before Update is reached.
        Rs5.Fields("INARMK").Value = Trim(ExpModule1.Text1(3).Text)
        If Trim(ExpModule1.Text1(4).Text) <> "" Then
            Rs5.Fields("OTINA").Value = CDbl(ExpModule1.Text1(4).Text)
        Else
            Rs5.Fields("OTINA").Value = 0
        End If

        Rs5.Fields("INBRMK").Value = Trim(ExpModule1.Text1(5).Text)
        If Trim(ExpModule1.Text1(6).Text) <> "" Then
            Rs5.Fields("OTINB").Value = CDbl(ExpModule1.Text1(6).Text)
        Else
            Rs5.Fields("OTINB").Value = 0
        End If

        Rs5.Fields("OUTARMK").Value = Trim(ExpModule1.Text1(7).Text)
        If Trim(ExpModule1.Text1(8).Text) <> "" Then
            Rs5.Fields("OTOUTA").Value = CDbl(ExpModule1.Text1(8).Text)
        Else
            Rs5.Fields("OTOUTA").Value = 0
        End If

        Rs5.Fields("OUTBRMK").Value = Trim(ExpModule1.Text1(9).Text)
        If Trim(ExpModule1.Text1(10).Text) <> "" Then
            Rs5.Fields("OTOUTB").Value = CDbl(ExpModule1.Text1(10).Text)
        Else
            Rs5.Fields("OTOUTB").Value = 0
        End If

        ' SENDDATE is written only when Text5(7) holds a valid date; otherwise the stored date
        ' stays.
        If IsDate(ExpModule1.Text5(7).Text) Then
            Rs5.Fields("SENDDATE").Value = ExpModule1.Text5(7).Text
        End If

        ' Update commits the Rs5 edits. Rs5 stays on this record, and the copy loops below read
        ' its fields.
        Rs5.Update()
        MUNIB = Rs5.Fields("UNINVNBR").Value
        ' When RsOp6 is "N", OpenRs6 is called before Rs6 is used; the flag is checked again after
        ' the loop to close Rs6 and Conn6.
        If RsOp6 = "N" Then
            ExpTableStru.PINO2 = ExpTableStru.PINO2
            OpenRs6()
        End If
        Rs6.Requery()
        Rs6.Index = "CODE"
        Rs6.Seek(ExpTableStru.MFA)
        ' Starting from the seek position, rows with the same CODE are walked in index order. Only
        ' those whose PKNO equals PKBT are overwritten.
        Do While Rs6.EOF <> True

            If Rs6.Fields("CODE").Value = ExpTableStru.MFA Then
                If Rs6.Fields("PKNO").Value = PKBT Then
                    Rs6.Fields("UNPCNT").Value = Rs5.Fields("UNPCNT").Value
                    Rs6.Fields("UNNETAMT").Value = Rs5.Fields("UNNETAMT").Value
                    Rs6.Fields("UNTAXAMT").Value = Rs5.Fields("UNTAXAMT").Value
                    Rs6.Fields("UNINVAMT").Value = Rs5.Fields("UNINVAMT").Value
                    Rs6.Fields("UNINVNBR").Value = Rs5.Fields("UNINVNBR").Value
                    Rs6.Fields("TFRMRK").Value = Rs5.Fields("TFRMRK").Value
                    Rs6.Fields("INARMK").Value = Rs5.Fields("INARMK").Value
                    Rs6.Fields("OTINA").Value = Rs5.Fields("OTINA").Value
                    Rs6.Fields("INBRMK").Value = Rs5.Fields("INBRMK").Value
                    Rs6.Fields("OTINB").Value = Rs5.Fields("OTINB").Value
                    Rs6.Fields("OUTARMK").Value = Rs5.Fields("OUTARMK").Value
                    Rs6.Fields("OTOUTA").Value = Rs5.Fields("OTOUTA").Value
                    Rs6.Fields("OUTBRMK").Value = Rs5.Fields("OUTBRMK").Value
                    Rs6.Fields("OTOUTB").Value = Rs5.Fields("OTOUTB").Value
                    If IsDate(ExpModule1.Text5(7).Text) Then
                        Rs6.Fields("SENDDATE").Value = ExpModule1.Text5(7).Text
                    End If
                    Rs6.Update()
                    Rs6.MoveNext()
                Else
                    Rs6.MoveNext()
                End If
            Else
                ' The first row with a different CODE ends the scan: MoveLast then MoveNext puts
                ' the cursor at EOF, so the loop exits.
                Rs6.MoveLast()
                Rs6.MoveNext()
            End If

        Loop
        If RsOp6 = "Y" Then
            Rs6.Close()
            Conn6.Close()
            RsOp6 = "N"
        End If
        ' OpenFaAcnt is called without checking RsOp7; the block after the loop closes Rs7 and
        ' Conn7 when RsOp7 is "Y".
        OpenFaAcnt()

        Rs7.Requery()
        Rs7.Index = "PINUMBER"
        Rs7.Seek(PKPI)
        ' If the seek for PKPI lands at EOF, no Rs7 row is touched.
        If Rs7.EOF = False Then

            Do While Rs7.EOF <> True

                If Rs7.Fields("PKNO").Value = PKBT And Rs7.Fields("PINUMBER").Value = PKPI Then
                    Rs7.Fields("UNPCNT").Value = Rs5.Fields("UNPCNT").Value
                    Rs7.Fields("UNNETAMT").Value = Rs5.Fields("UNNETAMT").Value
                    Rs7.Fields("UNTAXAMT").Value = Rs5.Fields("UNTAXAMT").Value
                    Rs7.Fields("UNINVAMT").Value = Rs5.Fields("UNINVAMT").Value
                    Rs7.Fields("UNINVNBR").Value = Rs5.Fields("UNINVNBR").Value
                    Rs7.Fields("TFRMRK").Value = Rs5.Fields("TFRMRK").Value
                    Rs7.Fields("INARMK").Value = Rs5.Fields("INARMK").Value
                    Rs7.Fields("OTINA").Value = Rs5.Fields("OTINA").Value
                    Rs7.Fields("INBRMK").Value = Rs5.Fields("INBRMK").Value
                    Rs7.Fields("OTINB").Value = Rs5.Fields("OTINB").Value
                    Rs7.Fields("OUTARMK").Value = Rs5.Fields("OUTARMK").Value
                    Rs7.Fields("OTOUTA").Value = Rs5.Fields("OTOUTA").Value
                    Rs7.Fields("OUTBRMK").Value = Rs5.Fields("OUTBRMK").Value
                    Rs7.Fields("OTOUTB").Value = Rs5.Fields("OTOUTB").Value
                    If IsDate(ExpModule1.Text5(7).Text) Then
                        Rs7.Fields("SENDDATE").Value = ExpModule1.Text5(7).Text
                    End If
                    Rs7.Update()
                    Rs7.MoveNext()
                Else
                    ' A row with the same PINUMBER but another PKNO is skipped. The first row with
                    ' a different PINUMBER ends the scan by moving to EOF.
                    If Rs7.Fields("PINUMBER").Value <> PKPI Then
                        Rs7.MoveLast()
                        Rs7.MoveNext()
                    Else
                        Rs7.MoveNext()
                    End If
                End If
            Loop

        End If
        If RsOp7 = "Y" Then
            Rs7.Close()
            Conn7.Close()
            RsOp7 = "N"
        End If
        ' Rows are spaced 280 units apart starting at 300, scaled vertically by ScrRate. For
        ' example, I = 2 is placed at ScrRate × 860. Each text box starts where its label ends and
        ' stretches to ScrRate2 × 9600.
        For I = 0 To 16
            ExpModule1.Label1(I).Visible = True

            ExpModule1.Label1(I).Top = ScrRate * (300 + I * 280)
            ExpModule1.Label1(I).Left = ScrRate2 * 3700
            ExpModule1.Label1(I).Height = ScrRate * 280
            ExpModule1.Label1(I).Width = ScrRate2 * 1900
            ' Boxes 0–10 and 16 are editable inputs. Boxes 11–15 only display stored or computed
            ' values.
            If I <= 10 Or I = 16 Then
                ExpModule1.Text1(I).Enabled = True
            Else
                ExpModule1.Text1(I).Enabled = False
            End If
            ExpModule1.Text1(I).Visible = True
            ExpModule1.Text1(I).Top = ExpModule1.Label1(I).Top
            ExpModule1.Text1(I).Left = ExpModule1.Label1(I).Left + ExpModule1.Label1(I).Width
            ExpModule1.Text1(I).Height = ScrRate * 280
            ExpModule1.Text1(I).Width = ScrRate2 * 9600 - ExpModule1.Text1(I).Left
        Next I
        ExpModule1.Label1(0).Text = "發票開百分之幾"
        ExpModule1.Label1(1).Text = "或者開多少金額"
        ExpModule1.Label1(2).Text = "不開發票註記"
        ExpModule1.Label1(3).Text = "扣除費用名目一"
        ExpModule1.Label1(4).Text = "扣除費用金額一"
        ExpModule1.Label1(5).Text = "扣除費用名目二"
        ExpModule1.Label1(6).Text = "扣除費用金額二"
        ExpModule1.Label1(7).Text = "貼補費用名目一"
        ExpModule1.Label1(8).Text = "貼補費用金額一"
        ExpModule1.Label1(9).Text = "貼補費用名目二"
        ExpModule1.Label1(10).Text = "貼補費用金額二"
        ExpModule1.Label1(11).Text = "本批出貨金額"
        ExpModule1.Label1(12).Text = "折扣及折扣額"
        ExpModule1.Label1(13).Text = "應開發票淨額"
        ExpModule1.Label1(14).Text = "發票營業稅額"
        ExpModule1.Label1(15).Text = "應開發票總額"
        ExpModule1.Label1(16).Text = "統一發票號碼"

        ' Rs5 is requeried and sought again so that the boxes show the values as stored, including
        ' the computed UNNETAMT, UNTAXAMT and UNINVAMT. A DBNull field shows as blank.
        Rs5.Requery()
        Rs5.Index = "ITMREC"
        Rs5.Seek(PiRec)
        If IsDBNull(Rs5.Fields("UNPCNT").Value) = False Then
            ExpModule1.Text1(0).Text = Rs5.Fields("UNPCNT").Value
        Else
            ExpModule1.Text1(0).Text = ""
        End If
        If IsDBNull(Rs5.Fields("UNNETAMT").Value) = False Then
            ExpModule1.Text1(1).Text = Rs5.Fields("UNNETAMT").Value
        Else
            ExpModule1.Text1(1).Text = ""
        End If
        If IsDBNull(Rs5.Fields("TFRMRK").Value) = False Then
            ExpModule1.Text1(2).Text = Rs5.Fields("TFRMRK").Value
        Else
            ExpModule1.Text1(2).Text = ""
        End If
        ExpModule1.Text1(3).Text = ""
        If IsDBNull(Rs5.Fields("INARMK").Value) = False Then
            ExpModule1.Text1(3).Text = Rs5.Fields("INARMK").Value
        Else
            ExpModule1.Text1(3).Text = ""
        End If
        If IsDBNull(Rs5.Fields("OTINA").Value) = False Then
            ExpModule1.Text1(4).Text = Rs5.Fields("OTINA").Value
        Else
            ExpModule1.Text1(4).Text = ""
        End If
        If IsDBNull(Rs5.Fields("INBRMK").Value) = False Then
            ExpModule1.Text1(5).Text = Rs5.Fields("INBRMK").Value
        Else
            ExpModule1.Text1(5).Text = ""
        End If
        If IsDBNull(Rs5.Fields("OTINB").Value) = False Then
            ExpModule1.Text1(6).Text = Rs5.Fields("OTINB").Value
        Else
            ExpModule1.Text1(6).Text = ""
        End If
        If IsDBNull(Rs5.Fields("OUTARMK").Value) = False Then
            ExpModule1.Text1(7).Text = Rs5.Fields("OUTARMK").Value
        Else
            ExpModule1.Text1(7).Text = ""
        End If
        If IsDBNull(Rs5.Fields("OTOUTA").Value) = False Then
            ExpModule1.Text1(8).Text = Rs5.Fields("OTOUTA").Value
        Else
            ExpModule1.Text1(8).Text = ""
        End If
        If IsDBNull(Rs5.Fields("OUTBRMK").Value) = False Then
            ExpModule1.Text1(9).Text = Rs5.Fields("OUTBRMK").Value
        Else
            ExpModule1.Text1(9).Text = ""
        End If
        If IsDBNull(Rs5.Fields("OTOUTB").Value) = False Then
            ExpModule1.Text1(10).Text = Rs5.Fields("OTOUTB").Value
        Else
            ExpModule1.Text1(10).Text = ""
        End If
        If IsDBNull(Rs5.Fields("PSHAMT").Value) = False Then
            ExpModule1.Text1(11).Text = Rs5.Fields("PSHAMT").Value
        Else
            ExpModule1.Text1(11).Text = ""
        End If
        ' Box 12 shows DSCNT and PDCNTAMT joined by "  =  ", but only when both fields are
        ' non-null.
        If IsDBNull(Rs5.Fields("DSCNT").Value) = False And IsDBNull(Rs5.Fields("PDCNTAMT").Value) = False Then
            ExpModule1.Text1(12).Text = Rs5.Fields("DSCNT").Value & "  =  " & Rs5.Fields("PDCNTAMT").Value
        Else
            ExpModule1.Text1(12).Text = ""
        End If
        ' Box 13 shows the same UNNETAMT value as box 1, as a read-only copy beside the editable
        ' one.
        If IsDBNull(Rs5.Fields("UNNETAMT").Value) = False Then
            ExpModule1.Text1(13).Text = Rs5.Fields("UNNETAMT").Value
        Else
            ExpModule1.Text1(13).Text = ""
        End If
        If IsDBNull(Rs5.Fields("UNTAXAMT").Value) = False Then
            ExpModule1.Text1(14).Text = Rs5.Fields("UNTAXAMT").Value
        Else
            ExpModule1.Text1(14).Text = ""
        End If
        If IsDBNull(Rs5.Fields("UNINVAMT").Value) = False Then
            ExpModule1.Text1(15).Text = Rs5.Fields("UNINVAMT").Value
        Else
            ExpModule1.Text1(15).Text = ""
        End If
        If IsDBNull(Rs5.Fields("UNINVNBR").Value) = False Then
            ExpModule1.Text1(16).Text = Rs5.Fields("UNINVNBR").Value
        Else
            ExpModule1.Text1(16).Text = ""
        End If
    End Sub

End Class
