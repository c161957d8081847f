' Saves the invoice and fee entries typed into the Text1 boxes to the Rs5 row found at PiRec, then
' copies the same values to matching rows in two other recordsets. Rs6 rows are matched by the
' row's CODE and PKNO, and Rs7 rows by its PINUMBER and PKNO. The key values are first kept in the
' shared fields MFA, PKBT and PKPI. The flags RsOp6 and RsOp7 decide whether those recordsets are
' closed again afterwards. Last, the form's labels and boxes are laid out again and refilled from
' the saved Rs5 row, so the user sees the stored, rounded results.
Partial Public Class ExpAcntToExcelRt
    Inherits System.Windows.Forms.Form

    Public Sub OdFaAcntSave()
        Rs5.Requery()
        ' Seek on the ITMREC index puts Rs5 on the row being edited, and every field read and
        ' written below belongs to that row.
        Rs5.Index = "ITMREC"
        Rs5.Seek(PiRec)
        PKBT = Rs5.Fields("PKNO").Value
        PKPI = Rs5.Fields("PINUMBER").Value
        PINO2 = Rs5.Fields("PINUMBER").Value
        MFA = Rs5.Fields("CODE").Value
        ' If Text1(2) holds "N", no invoice is issued: the four amounts are zeroed and TFRMRK is
        ' set to "N". Any other value takes the invoice path and clears TFRMRK.
        If Trim(Text1(2).Text) <> "N" Then
            ' A percent in Text1(0) wins over an amount in Text1(1). A blank entry or "0" counts
            ' as no percent.
            If Trim(Text1(0).Text) <> "" And Trim(Text1(0).Text) <> "0" Then
                Rs5.Fields("UNPCNT").Value = CDbl(Text1(0).Text)
                ' The net is the discounted push amount times the percent, rounded to a whole
                ' number by the format. For example, PSHAMT 10000 with DSCNT 10 and a percent of
                ' 50 gives 10000 × 0.9 × 0.5 = 4500.
                Rs5.Fields("UNNETAMT").Value = CDbl(Format(Rs5.Fields("PSHAMT").Value * (1 - Rs5.Fields("DSCNT").Value / 100) * (CDbl(Text1(0).Text) / 100), "#########0"))
                ' The 5% tax is taken from the already rounded net and then rounded again, so with
                ' a net of 4500 the tax is 225.
                Rs5.Fields("UNTAXAMT").Value = CDbl(Format(Format(Rs5.Fields("PSHAMT").Value * (1 - Rs5.Fields("DSCNT").Value / 100) * (CDbl(Text1(0).Text) / 100), "#########0") * 0.05, "#########0"))
                ' The total repeats the net and tax expressions above, giving 4500 + 225 = 4725 in
                ' the example.
                Rs5.Fields("UNINVAMT").Value = CDbl(Format(Rs5.Fields("PSHAMT").Value * (1 - Rs5.Fields("DSCNT").Value / 100) * (CDbl(Text1(0).Text) / 100), "#########0")) + CDbl(Format(Format(Rs5.Fields("PSHAMT").Value * (1 - Rs5.Fields("DSCNT").Value / 100) * (CDbl(Text1(0).Text) / 100), "#########0") * 0.05, "#########0"))
                Rs5.Fields("UNINVNBR").Value = Text1(16).Text
            Else
                ' With neither a percent nor an amount, all four amounts become 0, but UNINVNBR
                ' keeps its stored value because this branch does not write it.
                If Trim(Text1(1).Text) = "" Or Trim(Text1(1).Text) = "0" Then
                    Rs5.Fields("UNPCNT").Value = 0
                    Rs5.Fields("UNNETAMT").Value = 0
                    Rs5.Fields("UNTAXAMT").Value = 0
                    Rs5.Fields("UNINVAMT").Value = 0
                Else
                    Rs5.Fields("UNNETAMT").Value = CDbl(Text1(1).Text)
                    ' The tax is 5% of the entered amount rounded to a whole number, so 4500 gives
                    ' 225 and a total of 4725.
                    Rs5.Fields("UNTAXAMT").Value = CDbl(Format(CDbl(Text1(1).Text * 0.05), "#########0"))
                    Rs5.Fields("UNINVAMT").Value = CDbl(Text1(1).Text) + CDbl(Format(CDbl(Text1(1).Text * 0.05), "#########0"))
                    ' The percent is taken of PSHAMT less the DSCNT percent, as above. When that is
                    ' 0, UNPCNT keeps its earlier value.
                    If (Rs5.Fields("PSHAMT").Value * (1 - Rs5.Fields("DSCNT").Value / 100)) <> 0 Then
                        ' Stored as a percentage to two decimals, for example 4500 / (10000 × 0.9) ×
                        ' 100 gives 50.
                        Rs5.Fields("UNPCNT").Value = CDbl(Format(CDbl(Text1(1).Text) / (Rs5.Fields("PSHAMT").Value * (1 - Rs5.Fields("DSCNT").Value / 100)) * 100, "##0.00"))
                    End If
                    Rs5.Fields("UNINVNBR").Value = Text1(16).Text
                End If
            End If
            Rs5.Fields("TFRMRK").Value = ""

        Else
            Rs5.Fields("UNPCNT").Value = 0
            Rs5.Fields("UNNETAMT").Value = 0
            Rs5.Fields("UNTAXAMT").Value = 0
            Rs5.Fields("UNINVAMT").Value = 0

            Rs5.Fields("TFRMRK").Value = "N"
        End If
        ' Each fee name is stored trimmed. A blank fee amount is stored as 0, and a non-blank one
        ' must convert with CDbl.
        Rs5.Fields("INARMK").Value = Trim(Text1(3).Text)
        If Trim(Text1(4).Text) <> "" Then
            Rs5.Fields("OTINA").Value = CDbl(Text1(4).Text)
        Else
            Rs5.Fields("OTINA").Value = 0
        End If
        Rs5.Fields("INBRMK").Value = Trim(Text1(5).Text)
        If Trim(Text1(6).Text) <> "" Then
            Rs5.Fields("OTINB").Value = CDbl(Text1(6).Text)
        Else
            Rs5.Fields("OTINB").Value = 0
        End If
        Rs5.Fields("OUTARMK").Value = Trim(Text1(7).Text)
        If Trim(Text1(8).Text) <> "" Then
            Rs5.Fields("OTOUTA").Value = CDbl(Text1(8).Text)
        Else
            Rs5.Fields("OTOUTA").Value = 0
        End If
        Rs5.Fields("OUTBRMK").Value = Trim(Text1(9).Text)
        If Trim(Text1(10).Text) <> "" Then
            Rs5.Fields("OTOUTB").Value = CDbl(Text1(10).Text)
        Else
            Rs5.Fields("OTOUTB").Value = 0
        End If
        ' SENDDATE is written only when the text parses as a date; otherwise the stored date stays
        ' unchanged.
        If IsDate(Text5(7).Text) Then
            Rs5.Fields("SENDDATE").Value = Text5(7).Text
        End If
        ' Update commits the Rs5 row before its values are copied, so the Rs6 and Rs7 rows receive
        ' exactly what was saved.
        Rs5.Update()
        MUNIB = Rs5.Fields("UNINVNBR").Value
        ' An "N" in RsOp6 means Rs6 is not open yet, so OpenRs6 is called before Rs6 is used.
        If RsOp6 = "N" Then
            PINO2 = PINO2
            OpenRs6()
        End If
        Rs6.Requery()
        Rs6.Index = "CODE"
        ' Seek on the CODE index puts the cursor on the first row with this item code. The loop
        ' then walks forward through the rows with the same code.
        Rs6.Seek(MFA)
        Do While Rs6.EOF = False
            If Rs6.Fields("CODE").Value = MFA Then 'MFA  LR-raw  LR-purchase 的品號
                If Rs6.Fields("PKNO").Value = PKBT Then
                    '         PKNO 好像是出貨批號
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
                    If IsDate(Text5(7).Text) Then
                        Rs6.Fields("SENDDATE").Value = Text5(7).Text
                    End If
                    Rs6.Update()
                    Rs6.MoveNext()
                Else
                    Rs6.MoveNext() '當出貨批號不相同
                End If
            Else
                ' Once CODE differs, MoveLast followed by MoveNext pushes the cursor past the end,
                ' so EOF becomes true and the loop ends.
                Rs6.MoveLast()
                Rs6.MoveNext()
            End If
        Loop
        ' Rs6 and its connection are closed only when RsOp6 reads "Y", and the flag is reset to
        ' "N" so the next call reopens them.
        If RsOp6 = "Y" Then
            Rs6.Close()
            Conn6.Close()
            RsOp6 = "N"
        End If
        OpenFaAcnt()
        Rs7.Requery()
        Rs7.Index = "PINUMBER"
        Rs7.Seek(PKPI)
        ' If the Seek on PINUMBER leaves the cursor at EOF, no Rs7 row is updated.
        If Rs7.EOF = False Then
            Do While Rs7.EOF = False
                ' Only rows that match both the lot number PKBT and the number PKPI receive the
                ' copied values.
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
                    If IsDate(Text5(7).Text) Then
                        Rs7.Fields("SENDDATE").Value = Text5(7).Text
                    End If
                    Rs7.Update()
                    Rs7.MoveNext()
                Else
                    ' Rows with the same PINUMBER but another PKNO are stepped over. The first row
                    ' with a different PINUMBER forces EOF in the same way as the Rs6 loop.
                    If Rs7.Fields("PINUMBER").Value <> PKPI Then
                        Rs7.MoveLast()
                        Rs7.MoveNext()
                    Else
                        Rs7.MoveNext()
                    End If    'PINUMBER 要一樣
                End If
            Loop
        End If
        ' Rs7 and Conn7 are closed only when RsOp7 reads "Y", and the flag is reset to "N".
        If RsOp7 = "Y" Then
            Rs7.Close()
            Conn7.Close()
            RsOp7 = "N"
        End If
        ' The 17 rows are 280 units apart, starting at 300, with heights scaled by ScrRate and
        ' horizontal sizes by ScrRate2. Row 2, for example, has its top at ScrRate × 860. Each box
        ' starts where its label ends, at ScrRate2 × 5600, and reaches ScrRate2 × 9600, so its
        ' width is ScrRate2 × 4000.
        For i As Integer = 0 To 16
            Label1(i).Visible = True
            Label1(i).Top = ScrRate * (300 + i * 280)
            Label1(i).Left = ScrRate2 * 3700
            Label1(i).Height = ScrRate * 280
            Label1(i).Width = ScrRate2 * 1900

            ' Boxes 0 to 10 and 16 are entry fields. Boxes 11 to 15 only show stored or computed
            ' amounts, so they are disabled.
            If i <= 10 Or i = 16 Then
                Text1(i).Enabled = True
            Else
                Text1(i).Enabled = False
            End If
            Text1(i).Visible = True
            Text1(i).Top = Label1(i).Top
            Text1(i).Left = Label1(i).Left + Label1(i).Width
            Text1(i).Height = ScrRate * 280
            Text1(i).Width = ScrRate2 * 9600 - Text1(i).Left
        Next
        Label1(0).Text = "發票開百分之幾"
        Label1(1).Text = "或者開多少金額"
        Label1(2).Text = "不開發票註記"
        Label1(3).Text = "扣除費用名目一"
        Label1(4).Text = "扣除費用金額一"
        Label1(5).Text = "扣除費用名目二"
        Label1(6).Text = "扣除費用金額二"
        Label1(7).Text = "貼補費用名目一"
        Label1(8).Text = "貼補費用金額一"
        Label1(9).Text = "貼補費用名目二"
        Label1(10).Text = "貼補費用金額二"
        Label1(11).Text = "本批出貨金額"
        Label1(12).Text = "折扣及折扣額"
        Label1(13).Text = "應開發票淨額"
        Label1(14).Text = "發票營業稅額"
        Label1(15).Text = "應開發票總額"
        Label1(16).Text = "統一發票號碼"
        ' Rs5 is found again at PiRec so that the boxes show the values just stored, including the
        ' rounded amounts and the UNPCNT worked out from an entered amount.
        Rs5.Requery()
        Rs5.Index = "ITMREC"
        Rs5.Seek(PiRec)
        ' A null field is shown as an empty box, and the same holds for each field below.
        If Not IsDBNull(Rs5.Fields("UNPCNT").Value) Then
            Text1(0).Text = Rs5.Fields("UNPCNT").Value
        Else
            Text1(0).Text = ""
        End If
        If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) Then
            Text1(1).Text = Rs5.Fields("UNNETAMT").Value
        Else
            Text1(1).Text = ""
        End If
        If Not IsDBNull(Rs5.Fields("TFRMRK").Value) Then
            Text1(2).Text = Rs5.Fields("TFRMRK").Value
        Else
            Text1(2).Text = ""
        End If
        Text1(3).Text = ""
        If Not IsDBNull(Rs5.Fields("INARMK").Value) Then
            Text1(3).Text = Rs5.Fields("INARMK").Value
        Else
            Text1(3).Text = ""
        End If
        If Not IsDBNull(Rs5.Fields("OTINA").Value) Then
            Text1(4).Text = Rs5.Fields("OTINA").Value
        Else
            Text1(4).Text = ""
        End If
        If Not IsDBNull(Rs5.Fields("INBRMK").Value) Then
            Text1(5).Text = Rs5.Fields("INBRMK").Value
        Else
            Text1(5).Text = ""
        End If
        If Not IsDBNull(Rs5.Fields("OTINB").Value) Then
            Text1(6).Text = Rs5.Fields("OTINB").Value
        Else
            Text1(6).Text = ""
        End If
        If Not IsDBNull(Rs5.Fields("OUTARMK").Value) Then
            Text1(7).Text = Rs5.Fields("OUTARMK").Value
        Else
            Text1(7).Text = ""
        End If
        If Not IsDBNull(Rs5.Fields("OTOUTA").Value) Then
            Text1(8).Text = Rs5.Fields("OTOUTA").Value
        Else
            Text1(8).Text = ""
        End If
        If Not IsDBNull(Rs5.Fields("OUTBRMK").Value) Then
            Text1(9).Text = Rs5.Fields("OUTBRMK").Value
        Else
            Text1(9).Text = ""
        End If
        If Not IsDBNull(Rs5.Fields("OTOUTB").Value) Then
            Text1(10).Text = Rs5.Fields("OTOUTB").Value
        Else
            Text1(10).Text = ""
        End If
        If Not IsDBNull(Rs5.Fields("PSHAMT").Value) Then
            Text1(11).Text = Rs5.Fields("PSHAMT").Value
        Else
            Text1(11).Text = ""
        End If
        ' Box 12 shows the discount percent and the discount amount joined by "=", and it stays
        ' empty unless both fields are non-null.
        If Not IsDBNull(Rs5.Fields("DSCNT").Value) And Not IsDBNull(Rs5.Fields("PDCNTAMT").Value) Then
            Text1(12).Text = Rs5.Fields("DSCNT").Value & "  =  " & Rs5.Fields("PDCNTAMT").Value
        Else
            Text1(12).Text = ""
        End If
        ' Box 13 shows the same stored net as box 1, next to the tax and total in boxes 14 and 15.
        If Not IsDBNull(Rs5.Fields("UNNETAMT").Value) Then
            Text1(13).Text = Rs5.Fields("UNNETAMT").Value
        Else
            Text1(13).Text = ""
        End If
        If Not IsDBNull(Rs5.Fields("UNTAXAMT").Value) Then
            Text1(14).Text = Rs5.Fields("UNTAXAMT").Value
        Else
            Text1(14).Text = ""
        End If
        If Not IsDBNull(Rs5.Fields("UNINVAMT").Value) Then
            Text1(15).Text = Rs5.Fields("UNINVAMT").Value
        Else
            Text1(15).Text = ""
        End If
        If Not IsDBNull(Rs5.Fields("UNINVNBR").Value) Then
            Text1(16).Text = Rs5.Fields("UNINVNBR").Value
        Else
            Text1(16).Text = ""
        End If


    End Sub
End Class
